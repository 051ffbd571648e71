' Stand-in for the Outlook object model (Microsoft.Office.Interop.Outlook): the application a host
' creates (Version, Name, Session/GetNamespace with MAPIOBJECT, ActiveExplorer with its command bars,
' COMAddIns, Reminders), the namespace and folder/item wrappers over the stand-in MessageStore,
' Reminder, and the enums the add-in names, with Outlook's numeric values.
' Written from the add-in's calls; the host drives reminders through Reminders.FireDue.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
    End Enum

    Public Enum OlSensitivity
        olNormal = 0
        olPrivate = 2
    End Enum

    Public Enum OlBusyStatus
        olFree = 0
        olTentative = 1
        olBusy = 2
        olOutOfOffice = 3
    End Enum

    Public Enum OlDefaultFolders
        olFolderOutbox = 4
        olFolderCalendar = 9
    End Enum

    ''' <summary>The application interface an add-in casts its host to.</summary>
    Public Interface _Application
        ReadOnly Property Version As String
        ReadOnly Property Name As String
        ReadOnly Property Session As [NameSpace]
        Function GetNamespace(ByVal Type As String) As [NameSpace]
        Function ActiveExplorer() As Explorer
        ReadOnly Property COMAddIns As COMAddIns
        ReadOnly Property Reminders As Reminders
    End Interface

    ''' <summary>Outlook itself. Version is settable so a host can run as Outlook 12 or older.</summary>
    Public Class Application
        Implements _Application
        Private mSession As [NameSpace]
        Private mReminders As Reminders
        Private ReadOnly mExplorer As New Explorer
        Private ReadOnly mAddIns As New COMAddIns

        Public Property Version As String = "14.0.0.0" Implements _Application.Version

        Public ReadOnly Property Name As String Implements _Application.Name
            Get
                Return "Outlook"
            End Get
        End Property

        ''' <summary>The MAPI session on the stand-in store (MessageStore.Open()).</summary>
        Public ReadOnly Property Session As [NameSpace] Implements _Application.Session
            Get
                If mSession Is Nothing Then mSession = New [NameSpace](MessageStore.Open())
                Return mSession
            End Get
        End Property

        Public Function GetNamespace(ByVal Type As String) As [NameSpace] Implements _Application.GetNamespace
            If UCase(Type) <> "MAPI" Then Throw New ArgumentException("Unbekannter Namespace: " & Type)
            Return Session
        End Function

        Public Function ActiveExplorer() As Explorer Implements _Application.ActiveExplorer
            Return mExplorer
        End Function

        Public ReadOnly Property COMAddIns As COMAddIns Implements _Application.COMAddIns
            Get
                Return mAddIns
            End Get
        End Property

        Public ReadOnly Property Reminders As Reminders Implements _Application.Reminders
            Get
                If mReminders Is Nothing Then mReminders = New Reminders(Session.MAPIOBJECT)
                Return mReminders
            End Get
        End Property
    End Class

    Public Class Explorer
        Public ReadOnly Property CommandBars As New CommandBars
    End Class

    Public Class [NameSpace]
        Private ReadOnly mStore As MessageStore

        Public Sub New(ByVal store As MessageStore)
            mStore = store
        End Sub

        ''' <summary>The store object that Redemption's RDOSession.MAPIOBJECT shares.</summary>
        Public ReadOnly Property MAPIOBJECT As Object
            Get
                Return mStore
            End Get
        End Property

        Public Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder
            Return New MAPIFolder(mStore.DefaultFolder(FolderType))
        End Function

        Public Function GetFolderFromID(ByVal EntryIDFolder As String, Optional ByVal EntryIDStore As Object = Nothing) As MAPIFolder
            Dim f As StoreFolder = mStore.FindFolder(EntryIDFolder)
            If f Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Der Ordner wurde nicht gefunden.")
            Return New MAPIFolder(f)
        End Function
    End Class

    Public Class MAPIFolder
        Private ReadOnly mFolder As StoreFolder

        Public Sub New(ByVal folder As StoreFolder)
            mFolder = folder
        End Sub

        Public ReadOnly Property EntryID As String
            Get
                Return mFolder.EntryID
            End Get
        End Property

        Public ReadOnly Property StoreID As String
            Get
                Return mFolder.Store.StoreID
            End Get
        End Property
    End Class

    Public Class MailItem
        Protected ReadOnly mItem As StoreItem

        Public Sub New(ByVal item As StoreItem)
            mItem = item
        End Sub

        Public ReadOnly Property EntryID As String
            Get
                Return mItem.EntryID
            End Get
        End Property

        Public ReadOnly Property MessageClass As String
            Get
                Return mItem("MessageClass")
            End Get
        End Property

        Public ReadOnly Property Parent As Object
            Get
                Return New MAPIFolder(mItem.Parent)
            End Get
        End Property
    End Class

    Public Class PostItem
        Inherits MailItem

        Public Sub New(ByVal item As StoreItem)
            MyBase.New(item)
        End Sub
    End Class

    ''' <summary>The reminder of a store item whose ReminderSet is True.</summary>
    Public Class Reminder
        Private ReadOnly mItem As StoreItem

        Public Sub New(ByVal item As StoreItem)
            mItem = item
        End Sub

        ''' <summary>The item's subject, as Outlook's reminder window shows it.</summary>
        Public ReadOnly Property Caption As String
            Get
                Return CStr(If(mItem("Subject"), ""))
            End Get
        End Property

        ''' <summary>When the reminder falls due: Start less ReminderMinutesBeforeStart.</summary>
        Public ReadOnly Property NextReminderDate As Date
            Get
                Return CDate(mItem("Start")).AddMinutes(-CInt(If(mItem("ReminderMinutesBeforeStart"), 0)))
            End Get
        End Property

        ''' <summary>Clears the item's reminder and saves the store.</summary>
        Public Sub Dismiss()
            mItem("ReminderSet") = False
            mItem.Parent.Store.Save()
        End Sub

        Friend ReadOnly Property Key As String
            Get
                Return mItem.EntryID & "|" & NextReminderDate.ToString("o")
            End Get
        End Property
    End Class

    ''' <summary>The reminders of the store's items (ReminderSet True, with a Start).</summary>
    Public Class Reminders
        Implements IEnumerable
        Private ReadOnly mStore As MessageStore
        Private ReadOnly mFired As New HashSet(Of String)

        Public Event ReminderFire(ByVal ReminderObject As Reminder)

        Public Sub New(ByVal store As MessageStore)
            mStore = store
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of Reminder)
            For Each f As StoreFolder In mStore.AllFolders()
                For Each it As StoreItem In f.Items
                    If CBool(If(it("ReminderSet"), False)) AndAlso it("Start") IsNot Nothing Then list.Add(New Reminder(it))
                Next
            Next
            Return list.GetEnumerator()
        End Function

        ''' <summary>What Outlook's reminder timer does (the host calls it): raises ReminderFire once
        ''' for each reminder that has fallen due and was not fired before.</summary>
        Public Sub FireDue()
            For Each r As Reminder In Me
                If r.NextReminderDate <= Now AndAlso mFired.Add(r.Key) Then RaiseEvent ReminderFire(r)
            Next
        End Sub
    End Class

End Namespace
