' Stand-in for Redemption's (RDO) RDOSession: the session on the stand-in message store (the
' Outlook stand-in's MessageStore, kept as XML under the user's application data). Logon opens the
' default store file; MAPIOBJECT takes the store object Outlook's Session.MAPIOBJECT hands out.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Outlook

Namespace Redemption

    Public Class RDOSession
        Private mStore As MessageStore
        Private ReadOnly mAccounts As New List(Of RDOAccount)

        ''' <summary>The store the session works on; set it to Outlook's Session.MAPIOBJECT to share Outlook's session.</summary>
        Public Property MAPIOBJECT As Object
            Get
                Return mStore
            End Get
            Set(ByVal value As Object)
                If Not TypeOf value Is MessageStore Then Throw New COMException("MAPIOBJECT ist kein MAPI-Sitzungsobjekt.")
                mStore = value
            End Set
        End Property

        ''' <summary>Logs on to the default profile, that is the default store file.</summary>
        Public Sub Logon()
            mStore = MessageStore.Open()
        End Sub

        Private ReadOnly Property Store As MessageStore
            Get
                If mStore Is Nothing Then Throw New COMException("Die RDO-Sitzung ist nicht angemeldet.")
                Return mStore
            End Get
        End Property

        Public Function GetDefaultFolder(ByVal folderType As rdoDefaultFolders) As RDOFolder
            Return New RDOFolder(Store.DefaultFolder(folderType))
        End Function

        ''' <summary>The folder with the path "\\Store\Folder\Sub"; an error when there is none.</summary>
        Public Function GetFolderFromPath(ByVal folderPath As String) As RDOFolder
            Dim f As StoreFolder = Store.FolderFromPath(folderPath)
            If f Is Nothing Then Throw New COMException("Der Ordner """ & folderPath & """ wurde nicht gefunden.")
            Return New RDOFolder(f)
        End Function

        ''' <summary>The message with the entry ID (there is one store, so the store ID is not needed); an error when there is none.</summary>
        Public Function GetMessageFromID(ByVal entryID As String, Optional ByVal storeID As Object = Nothing) As RDOMail
            Dim it As StoreItem = Store.FindItem(entryID)
            If it Is Nothing Then Throw New COMException("Die Nachricht wurde nicht gefunden.")
            Return RDOMail.Wrap(it)
        End Function

        ''' <summary>
        ''' Shows a modal dialog listing the store's folders; folders holding another item type than
        ''' itemType (an OlItemType, -1 for any) cannot be chosen. Nothing when the user cancels.
        ''' </summary>
        Public Function PickFolder(Optional ByVal startFolder As RDOFolder = Nothing, Optional ByVal prompt As String = "",
                                   Optional ByVal parentWindow As Object = Nothing, Optional ByVal reserved As Object = Nothing,
                                   Optional ByVal itemType As Integer = -1) As RDOFolder
            Using dlg As New PickFolderDialog(Store, If(startFolder Is Nothing, Nothing, startFolder.Folder), prompt, itemType)
                Dim owner As Control = Nothing
                If TypeOf parentWindow Is IntPtr Then owner = Control.FromHandle(CType(parentWindow, IntPtr))
                If dlg.ShowDialog(owner) <> DialogResult.OK OrElse dlg.Chosen Is Nothing Then Return Nothing
                Return New RDOFolder(dlg.Chosen)
            End Using
        End Function

        ''' <summary>The profile's accounts (a store file alone brings none).</summary>
        Public ReadOnly Property Accounts As RDOAccounts
            Get
                Return New RDOAccounts(mAccounts)
            End Get
        End Property

        Public ReadOnly Property CurrentUser As RDOAddressEntry
            Get
                Return New RDOAddressEntry With {.Name = Environment.UserName, .Address = ""}
            End Get
        End Property
    End Class

    ''' <summary>An address entry (the session's current user).</summary>
    Public Class RDOAddressEntry
        Public Property Name As String
        Public Property Address As String
    End Class

End Namespace
