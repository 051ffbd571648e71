' Stand-in for Redemption's (RDO) RDOMail and RDOAppointmentItem: wrappers around an item of the
' stand-in message store. Every value lives in the item's property bag (StoreItem), under Outlook's
' property names, so it is in the store file after Save and survives a restart. Send does what the
' spooler leaves behind: the mail gets its SentOn time and lies in the sent items folder.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Outlook

Namespace Redemption

    Public Class RDOMail
        Friend ReadOnly Msg As StoreItem

        Friend Sub New(ByVal msg As StoreItem)
            Me.Msg = msg
        End Sub

        ''' <summary>The wrapper that fits the item's message class.</summary>
        Friend Shared Function Wrap(ByVal it As StoreItem) As RDOMail
            If CStr(it("MessageClass")).StartsWith("IPM.Appointment", StringComparison.OrdinalIgnoreCase) Then Return New RDOAppointmentItem(it)
            Return New RDOMail(it)
        End Function

        Protected Function Text(ByVal name As String) As String
            Return CStr(If(Msg(name), ""))
        End Function

        Public ReadOnly Property EntryID As String
            Get
                Return Msg.EntryID
            End Get
        End Property

        Public ReadOnly Property MessageClass As String
            Get
                Return Text("MessageClass")
            End Get
        End Property

        Public Property [To] As String
            Get
                Return Text("To")
            End Get
            Set(ByVal value As String)
                Msg("To") = value
            End Set
        End Property

        Public Property Subject As String
            Get
                Return Text("Subject")
            End Get
            Set(ByVal value As String)
                Msg("Subject") = value
            End Set
        End Property

        Public Property Body As String
            Get
                Return Text("Body")
            End Get
            Set(ByVal value As String)
                Msg("Body") = value
            End Set
        End Property

        Public Property Categories As String
            Get
                Return Text("Categories")
            End Get
            Set(ByVal value As String)
                Msg("Categories") = value
            End Set
        End Property

        Public Property Mileage As String
            Get
                Return Text("Mileage")
            End Get
            Set(ByVal value As String)
                Msg("Mileage") = value
            End Set
        End Property

        Public Property BillingInformation As String
            Get
                Return Text("BillingInformation")
            End Get
            Set(ByVal value As String)
                Msg("BillingInformation") = value
            End Set
        End Property

        ''' <summary>The account the mail goes out through; the stand-in profile has no accounts.</summary>
        Public ReadOnly Property Account As RDOAccount
            Get
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property Store As MessageStore
            Get
                If Msg.Parent Is Nothing Then Throw New COMException("Das Element wurde gelöscht.")
                Return Msg.Parent.Store
            End Get
        End Property

        ''' <summary>Writes the item (and the whole store) to the store file.</summary>
        Public Sub Save()
            Store.Save()
        End Sub

        ''' <summary>Removes the item from its folder and the store file.</summary>
        Public Sub Delete()
            Store.DeleteItem(Msg)
        End Sub

        ''' <summary>Sends the mail: it gets its SentOn time and moves into the sent items folder.</summary>
        Public Sub Send()
            If Me.To = "" Then Throw New COMException("Die Nachricht hat keine Empfänger.")
            Dim st As MessageStore = Store
            Msg("SentOn") = Now
            Msg("Sent") = True
            st.MoveItem(Msg, st.DefaultFolder(rdoDefaultFolders.olFolderSentMail))
        End Sub
    End Class

    Public Class RDOAppointmentItem
        Inherits RDOMail

        Friend Sub New(ByVal msg As StoreItem)
            MyBase.New(msg)
        End Sub

        ''' <summary>The start; setting it keeps the duration (the end moves along).</summary>
        Public Property Start As Date
            Get
                Return CDate(If(Msg("Start"), Date.MinValue))
            End Get
            Set(ByVal value As Date)
                Dim minutes As Integer = Duration
                Msg("Start") = value
                Msg("End") = value.AddMinutes(minutes)
            End Set
        End Property

        ''' <summary>Minutes from start to end; setting it moves the end.</summary>
        Public Property Duration As Integer
            Get
                If Msg("Start") Is Nothing OrElse Msg("End") Is Nothing Then Return 0
                Return CInt((CDate(Msg("End")) - CDate(Msg("Start"))).TotalMinutes)
            End Get
            Set(ByVal value As Integer)
                Msg("End") = Start.AddMinutes(value)
            End Set
        End Property

        Public Property Location As String
            Get
                Return Text("Location")
            End Get
            Set(ByVal value As String)
                Msg("Location") = value
            End Set
        End Property

        Public Property ReminderSet As Boolean
            Get
                Return CBool(If(Msg("ReminderSet"), False))
            End Get
            Set(ByVal value As Boolean)
                Msg("ReminderSet") = value
            End Set
        End Property

        Public Property ReminderMinutesBeforeStart As Integer
            Get
                Return CInt(If(Msg("ReminderMinutesBeforeStart"), 0))
            End Get
            Set(ByVal value As Integer)
                Msg("ReminderMinutesBeforeStart") = value
            End Set
        End Property

        Public Property ReminderPlaySound As Boolean
            Get
                Return CBool(If(Msg("ReminderPlaySound"), False))
            End Get
            Set(ByVal value As Boolean)
                Msg("ReminderPlaySound") = value
            End Set
        End Property

        ''' <summary>Show as (OlBusyStatus: 0 free, 1 tentative, 2 busy, 3 out of office).</summary>
        Public Property BusyStatus As Integer
            Get
                Return CInt(If(Msg("BusyStatus"), 2))
            End Get
            Set(ByVal value As Integer)
                Msg("BusyStatus") = value
            End Set
        End Property

        ''' <summary>OlSensitivity: 0 normal, 2 private, ...</summary>
        Public Property Sensitivity As Integer
            Get
                Return CInt(If(Msg("Sensitivity"), 0))
            End Get
            Set(ByVal value As Integer)
                Msg("Sensitivity") = value
            End Set
        End Property
    End Class

End Namespace
