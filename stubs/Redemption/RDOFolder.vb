' Stand-in for Redemption's (RDO) RDOFolder, RDOFolders and RDOStore: wrappers around a folder of
' the stand-in message store (StoreFolder) and the store itself.
Imports Microsoft.Office.Interop.Outlook

Namespace Redemption

    Public Class RDOFolder
        Friend ReadOnly Folder As StoreFolder

        Friend Sub New(ByVal folder As StoreFolder)
            Me.Folder = folder
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Folder.Name
            End Get
        End Property

        Public ReadOnly Property FolderPath As String
            Get
                Return Folder.FolderPath
            End Get
        End Property

        Public ReadOnly Property EntryID As String
            Get
                Return Folder.EntryID
            End Get
        End Property

        Public ReadOnly Property StoreID As String
            Get
                Return Folder.Store.StoreID
            End Get
        End Property

        ''' <summary>The parent folder; Nothing for the store's top folder.</summary>
        Public ReadOnly Property Parent As RDOFolder
            Get
                If Folder.Parent Is Nothing Then Return Nothing
                Return New RDOFolder(Folder.Parent)
            End Get
        End Property

        Public ReadOnly Property Store As RDOStore
            Get
                Return New RDOStore(Folder.Store)
            End Get
        End Property

        Public ReadOnly Property Items As RDOItems
            Get
                Return New RDOItems(Folder, Folder.Items)
            End Get
        End Property

        Public ReadOnly Property Folders As RDOFolders
            Get
                Return New RDOFolders(Folder)
            End Get
        End Property
    End Class

    ''' <summary>The subfolders of a folder.</summary>
    Public Class RDOFolders
        Implements IEnumerable

        Private ReadOnly mParent As StoreFolder

        Friend Sub New(ByVal parent As StoreFolder)
            mParent = parent
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mParent.Folders.Select(Function(f) New RDOFolder(f)).ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>The store: the stand-in store is a personal folders file (PST).</summary>
    Public Class RDOStore
        Private ReadOnly mStore As MessageStore

        Friend Sub New(ByVal store As MessageStore)
            mStore = store
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mStore.Name
            End Get
        End Property

        Public ReadOnly Property StoreKind As TxStoreKind
            Get
                ' Fixed value in this stub: every store reports a Unicode PST, unlike Redemption,
                ' where StoreKind gives the kind of the actual store, such as an ANSI PST or an
                ' Exchange mailbox.
                Return TxStoreKind.skPstUnicode
            End Get
        End Property
    End Class

End Namespace
