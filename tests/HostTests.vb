' Outlook host (issue 3): ribbon, classic menu on Outlook 12, reminder mail, add-in list, shutdown,
' each through AddinModule as the example host joins it.
Imports Xunit
Imports Microsoft.Office.Core
Imports Redemption
Imports TaltaNor

Public Class HostTests

    ''' <summary>Clicks the host window's ribbon or menu item with that text.</summary>
    Private Shared Sub ClickHost(ByVal host As OutlookHost.HostWindow, ByVal text As String)
        ' Buttons are searched first across every nested control of the host, and the first one
        ' whose text matches exactly is clicked. Only when no button matches is the classic menu
        ' strip searched.
        Dim b As Button = UserActions.AllControls(host).OfType(Of Button)().FirstOrDefault(Function(x) x.Text = text)
        If b IsNot Nothing Then b.PerformClick() : Return
        Dim strip As MenuStrip = host.MainMenuStrip
        ' Only top-level menu entries and their direct dropdown items are compared, so an entry
        ' inside a deeper submenu is never reached. Each top-level item must be a
        ' ToolStripMenuItem, or the loop's cast fails.
        For Each top As ToolStripMenuItem In strip.Items
            For Each item As ToolStripItem In top.DropDownItems
                If item.Text = text Then item.PerformClick() : Return
            Next
        Next
        ' If neither the buttons nor the menu hold the text, the caller's click fails loudly
        ' instead of passing without reaching any action.
        Throw New Exception("Nicht gefunden: " & text)
    End Sub

    ''' <summary>Answers the planner when it opens: notes its selected page and closes it.</summary>
    Private Shared Sub AnswerPlanner()
        ' The page name is reset before the answer is registered, so a value left by an earlier
        ' test cannot satisfy an assertion when the planner never opens.
        PlannerPage = ""
        ' The answer must be registered before the click that opens the planner. The handler
        ' records which page the planner selected and then closes the form, so the clicking code
        ' can continue.
        UserActions.Answer(Of frmEMPlaner)(Sub(f)
                                               PlannerPage = f.regMain.SelectedPage.Name
                                               f.Close()
                                           End Sub)
    End Sub

    ''' <summary>
    ''' Shared between the handler set up in AnswerPlanner and the assertions that run after the
    ''' click, which read it.
    ''' </summary>
    Private Shared PlannerPage As String

    Private Shared Function OpenHost() As OutlookHost.HostWindow
        ' A new host window is built over whatever application and add-in TestHost currently
        ' holds, so TestHost.Start (or an equivalent manual setup) has to run first.
        Dim host As New OutlookHost.HostWindow(TestHost.App, TestHost.Addin)
        host.Show()
        Return host
    End Function

    <Fact>
    Public Sub RibbonShowsGroupAndEachButtonReachesItsAction()
        TestHost.Start()
        Dim host As OutlookHost.HostWindow = OpenHost()
        ' Single fails the test unless exactly one tab page exists in the host window.
        Dim tab As TabPage = UserActions.AllControls(host).OfType(Of TabPage)().Single()
        Assert.Equal("DranoNia", tab.Text)
        Assert.Equal("EM 2012-Planer", UserActions.AllControls(tab).OfType(Of GroupBox)().Single().Text)
        ' The texts are compared as an ordered sequence, so the order in which the buttons appear
        ' in the control tree is part of the check.
        Assert.Equal({"EM 2012-Planer aufrufen", "Info", "Hilfe", "Optionen"}, UserActions.AllControls(tab).OfType(Of Button)().Select(Function(b) b.Text))
        AnswerPlanner()
        ClickHost(host, "EM 2012-Planer aufrufen")
        Assert.Equal("pgPlaner", PlannerPage)
        ' Each dialog-opening click needs its own registered answer. This one closes the info
        ' dialog that the next click opens.
        UserActions.Answer(Of frmKTKInfo)(Sub(f) f.Close())
        ClickHost(host, "Info")
        ' Unused is expected to be 0 here, meaning both answers registered above were taken by the
        ' dialogs the two clicks opened.
        Assert.Equal(0, UserActions.Unused)
        ' Hilfe: what ShowHelp then shows belongs to issue 7; its log line tells that the click got there.
        modOBVATOSubs.DoProto = True
        ' The log path is AppDataPath with the file name appended, the same file that the options
        ' tests read.
        Dim log As String = modOBVATOSubs.AppDataPath() & "ErrorLOG.txt"
        ' The log is deleted first, so the Contains check below can only match text written during
        ' the Help click.
        IO.File.Delete(log)
        ' Help shows a message box, which is answered before the click.
        UserActions.AnswerMessage("OK")
        ClickHost(host, "Hilfe")
        Assert.Contains("HKCU/Doku:", IO.File.ReadAllText(log))
        ' Logging is switched off again after the check.
        modOBVATOSubs.DoProto = False
        host.Close()
    End Sub

    <Fact>
    Public Sub OptionsOpensOptionsPageWithPlannerHidden()
        TestHost.Start()
        ' Both values start at the opposite of the expected result, so the assertions fail if the
        ' callback never runs.
        Dim page As String = "", plannerShown As Boolean = True
        ' The second argument names the ribbon control that opens the planner. Here it is the
        ' options button, which should select the options page and hide the planner page.
        TestHost.WithPlanner(Sub(f)
                                 page = f.regMain.SelectedPage.Name
                                 plannerShown = f.pgPlaner.Visible
                             End Sub, "rbtnOptions")
        Assert.Equal("pgOptions", page)
        Assert.False(plannerShown)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub ClassicMenuOwnPopupOnOutlook12HiddenFrom13()
        ' The version string passed to Start sets the reported application version. With version
        ' 13 the add-in's own classic popup must end up invisible.
        TestHost.Start("13.0.0.0")
        Assert.False(DirectCast(TestHost.Addin, AddinModule).adxPopupOBVATO.Visible)
        ' The add-in is shut down before starting again with version 12, so the two runs do not
        ' share add-in state.
        TestHost.Shutdown()
        TestHost.Start("12.0.0.0")
        Dim host As OutlookHost.HostWindow = OpenHost()
        ' Single asserts that the add-in added exactly one top-level menu entry to the host's menu
        ' strip.
        Dim top As ToolStripMenuItem = host.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().Single()
        Assert.Equal("DranoNia", top.Text)
        AnswerPlanner()
        ClickHost(host, "EM 2012-Planer...")
        Assert.Equal("pgPlaner", PlannerPage)
        host.Close()
    End Sub

    <Fact>
    Public Sub ClassicMenuButtonGoesIntoOtherAddinsPopup()
        ' The environment is built by hand instead of through TestHost.Start, so that a popup from
        ' another add-in can exist before this add-in connects. AutoUpdate is set to 0 beforehand.
        TestHost.ClearAll() : TestHost.SetOption("AutoUpdate", "0")
        TestHost.App = New Microsoft.Office.Interop.Outlook.Application With {.Version = "12.0.0.0"}
        ' A popup with the same caption as the add-in's own, but with a different tag, is placed
        ' on the menu bar before the add-in is created.
        Dim other As CommandBarPopup = TestHost.App.ActiveExplorer().CommandBars("Menu Bar").Controls.Add(Type:=MsoControlType.msoControlPopup)
        other.Caption = "DranoNia" : other.Tag = "anderes Add-In"
        TestHost.Addin = OutlookHost.Program.CreateObject("TaltaNor.AddinModule")
        ' The message box and the licence dialog that appear during connection are answered in
        ' advance. The licence dialog is closed with its "Schließen" button.
        UserActions.AnswerMessage("OK")
        UserActions.Answer(Of frmKTKLicense)(Sub(f) UserActions.ClickButton(f, "Schließen"))
        ' OnConnection runs before OnStartupComplete, the order in which the host normally calls
        ' an add-in.
        TestHost.Addin.OnConnection(TestHost.App)
        TestHost.Addin.OnStartupComplete()
        Dim host As OutlookHost.HostWindow = OpenHost()
        Dim top As ToolStripMenuItem = host.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().Single()
        ' The existing popup is used as the add-in's parent: exactly one top-level entry remains,
        ' and it holds exactly one item, the planner entry.
        Assert.Equal("EM 2012-Planer...", top.DropDownItems.Cast(Of ToolStripItem)().Single().Text)
        AnswerPlanner()
        ClickHost(host, "EM 2012-Planer...")
        Assert.Equal("pgPlaner", PlannerPage)
        host.Close()
    End Sub

    ''' <summary>An appointment with a due reminder, put into the calendar through RDO as the program does.</summary>
    Private Shared Function AddDueAppointment(ByVal subject As String) As RDOAppointmentItem
        ' Each call saves a new item in the default calendar through the shared RDO session, so
        ' gobjRDO must already be set by startup.
        Dim app As RDOAppointmentItem = modOutlookSubs.gobjRDO.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar).Items.Add(1)
        app.Subject = subject
        ' Start is 5 minutes ahead and the reminder fires 15 minutes before start, which puts the
        ' reminder time 10 minutes in the past, so the reminder is due.
        app.Start = Now.AddMinutes(5)
        app.ReminderMinutesBeforeStart = 15
        app.ReminderSet = True
        app.Save()
        Return app
    End Function

    Private Shared Function SentSubjects() As String()
        ' Each sent item is rendered as "To: Subject", so a single string comparison checks both
        ' the recipient and the subject.
        Return modOutlookSubs.gobjRDO.GetDefaultFolder(rdoDefaultFolders.olFolderSentMail).Items.Cast(Of RDOMail)().Select(Function(m) m.To & ": " & m.Subject).ToArray()
    End Function

    <Fact>
    Public Sub EMReminderSendsMailAndIsDismissed()
        TestHost.Start()
        TestHost.SetOption("SendMailAdr", "handy@example.org")
        TestHost.SetOption("SendMail", "1")
        Dim game As RDOAppointmentItem = AddDueAppointment("EM-Spiel Polen - Griechenland")
        Dim other As RDOAppointmentItem = AddDueAppointment("Zahnarzt")
        ' FireDue fires every due reminder, so both appointments added above are offered to the
        ' add-in.
        TestHost.App.Reminders.FireDue()
        ' Only the game appointment led to a mail. The other due appointment produced none.
        Assert.Equal({"handy@example.org: Erinnerung an EM-Spiel Polen - Griechenland"}, SentSubjects())
        ' The game's reminder was switched off after sending, while the unrelated appointment
        ' keeps its reminder.
        Assert.False(game.ReminderSet)
        Assert.True(other.ReminderSet)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub EMReminderWithoutAddressOptionOffOrSessionSendsNothing()
        TestHost.Start()
        TestHost.SetOption("SendMail", "1")
        ' At this point no mail address has been set in this run, so the first FireDue has
        ' SendMail on but no recipient.
        Dim noAddress As RDOAppointmentItem = AddDueAppointment("EM-Spiel Polen - Griechenland")
        TestHost.App.Reminders.FireDue()
        TestHost.SetOption("SendMailAdr", "handy@example.org")
        TestHost.SetOption("SendMail", "0")
        ' The second case has an address but SendMail set to 0. Both appointments stay due, so the
        ' later FireDue calls offer them again.
        Dim optionOff As RDOAppointmentItem = AddDueAppointment("EM-Spiel Russland - Tschechien")
        TestHost.App.Reminders.FireDue()
        ' Empty covers every FireDue above, including the repeated firing of the earlier
        ' appointments.
        Assert.Empty(SentSubjects())
        Assert.True(noAddress.ReminderSet)
        Assert.True(optionOff.ReminderSet)
        ' Without the RDO session the mail cannot be sent, and the reminder shows.
        TestHost.SetOption("SendMail", "1")
        Dim noSession As RDOAppointmentItem = AddDueAppointment("EM-Spiel Spanien - Italien")
        ' ResetRDOs drops the RDO session before the reminder fires, which covers the session-less
        ' case.
        modOutlookSubs.ResetRDOs()
        TestHost.App.Reminders.FireDue()
        Assert.True(noSession.ReminderSet)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub AddInsButtonListsHostAddinsAndCopiesThem()
        TestHost.Start()
        ' An add-in whose Connect is False should be listed with "(Off)".
        TestHost.App.COMAddIns.Add(New COMAddIn With {.Description = "Anderes Add-In", .Connect = False})
        ' The clipboard is cleared, so its check can only pass through the copy made by the
        ' Add-Ins button.
        Clipboard.Clear()
        UserActions.AnswerMessage("OK")
        TestHost.WithPlanner(Sub(f) f.ucCommOptions.btnAddIns.PerformClick(), "rbtnOptions")
        ' The list is expected to be the last message shown, the one answered with OK above.
        Dim shown As String = UserActions.Shown.Last()
        Assert.Contains("Outlook-Add-Ins:", shown)
        ' The add-in's own entry comes first, then the added one, each with its state, separated
        ' by CRLF.
        Assert.Contains("DranoNia Publishing · EM-Planer 2012 (On)" & vbCrLf & "Anderes Add-In (Off)", shown)
        Assert.Contains("DranoNia Publishing · EM-Planer 2012 (On)", Clipboard.GetText())
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub ClosingHostShutsDownAndReleasesObjects()
        ' Version 12 is used so that the classic menu exists and its removal at shutdown can be
        ' checked.
        TestHost.Start("12.0.0.0")
        Dim host As OutlookHost.HostWindow = OpenHost()
        Dim raised As New List(Of String)
        ' The handlers record the names in the order the events are raised.
        AddHandler TestHost.Addin.AddinBeginShutdown, Sub() raised.Add("BeginShutdown")
        AddHandler TestHost.Addin.AddinFinalize, Sub() raised.Add("Finalize")
        ' Closing the host window starts the add-in's shutdown, with no further call from the
        ' test.
        host.Close()
        ' BeginShutdown must come before Finalize, and each must be raised exactly once.
        Assert.Equal({"BeginShutdown", "Finalize"}, raised)
        ' After shutdown the shared RDO session, planner application and general application
        ' references must all be cleared.
        Assert.Null(modOutlookSubs.gobjRDO)
        Assert.Null(modEMPlaner.gobjOutlook)
        Assert.Null(modOBVATOSubs.gobjApplication)
        ' The menu bar must be left with no controls, so the add-in's popup was removed.
        Assert.Empty(TestHost.App.ActiveExplorer().CommandBars("Menu Bar").Controls)
    End Sub
End Class
