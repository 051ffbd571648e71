' The calendar jobs (issue 5): marked games into the calendar and out of it, the options that
' update existing entries, the calendar folder and the time-zone correction. Entries are read back
' from the store file through a new RDO session, as after a restart.
Imports Xunit
Imports Redemption
Imports Microsoft.Office.Interop.Outlook
Imports TaltaNor

''' <summary>
''' Drives the planner form through UserActions the way a user would: it marks list rows, presses
''' the calendar buttons and answers the messages those buttons show. It then checks the
''' appointments in the store file and the saved settings. Message answers are queued before the
''' action that opens the message, because the message blocks until it is answered. Stored reads
''' appointments through a fresh RDO session after closing all open stores. AssertShown checks the
''' program's messages in the order they appeared. Every test calls TestHost.Start, runs WithPlanner
''' once or twice, and relies on Dispose to shut the host down.
''' </summary>
Public Class CalendarTests
    Implements IDisposable
    ''' <summary>
    ''' Path of the default calendar in the form GetFolderFromPath takes; it is the default for
    ''' Stored and the label text expected while no folder was picked.
    ''' </summary>
    Private Const CalPath As String = "\\Persönliche Ordner\Kalender"

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit creates and disposes the class for each test, so this shutdown lets the next
        ' test's TestHost.Start begin with a fresh host.
        TestHost.Shutdown()
    End Sub

    ''' <summary>Shows the planner's page (Planer or Optionen).</summary>
    Private Shared Sub Page(ByVal f As frmEMPlaner, ByVal p As ComponentFactory.Krypton.Navigator.KryptonPage)
        ' Wait lets the events of the page switch run before the test acts on the page.
        f.regMain.SelectedPage = p
        UserActions.Wait()
    End Sub

    ''' <summary>Clicks the check box of the list row showing the game (0-based number).</summary>
    Private Shared Function Mark(ByVal f As frmEMPlaner, ByVal game As Integer) As DataGridViewRow
        ' The row is looked up by its Tag, which holds the game's 0-based number, not by row
        ' index; scrolling it to the top keeps the cell displayed, since GetCellDisplayRectangle
        ' returns an empty rectangle for a cell off screen.
        Dim row As DataGridViewRow = f.dgvGames.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Tag) = game)
        f.dgvGames.FirstDisplayedScrollingRowIndex = row.Index
        Dim rc As Rectangle = f.dgvGames.GetCellDisplayRectangle(f.dgvSelected.Index, row.Index, False)
        ' Clicks the middle of the check-box cell, e.g. a cell at (10, 40) sized 20×22 is clicked
        ' at (20, 51).
        UserActions.MouseClick(f.dgvGames, New Point(rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2))
        Return row
    End Function

    ''' <summary>Chooses an entry of the list's context menu (Alle/Keine auswählen).</summary>
    Private Shared Sub Menu(ByVal f As frmEMPlaner, ByVal item As ToolStripItem)
        ' The menu is opened over the list at a fixed point so its item can be clicked as a user
        ' would.
        f.cmsSelect.Show(f.dgvGames, New Point(60, 60))
        UserActions.ClickMenuItem(item)
    End Sub

    ''' <summary>The first listed game without result that the station broadcasts.</summary>
    Private Shared Function GameOn(ByVal f As frmEMPlaner, ByVal tv As String) As Integer
        ' "-:-" in the results column marks a game without result; the TV cell's Tag holds the
        ' station name, and the row Tag, the game number, is returned.
        Return f.dgvGames.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("dgvTV").Tag) = tv AndAlso CStr(r.Cells("dgvResults").Value) = "-:-").Tag
    End Function

    ''' <summary>Clicks a planner button; its closing message is answered with OK.</summary>
    Private Shared Sub Press(ByVal b As Button)
        ' The answer is queued first because the message opens modally inside PerformClick and
        ' would otherwise block the test.
        UserActions.AnswerMessage("OK")
        b.PerformClick()
    End Sub

    ''' <summary>The appointments in the store file (read anew, as after a restart).</summary>
    Private Shared Function Stored(Optional ByVal folderPath As String = CalPath) As List(Of RDOAppointmentItem)
        ' Closing every store first makes the new session read the file from disk; the cast
        ' assumes the folder holds only appointments.
        MessageStore.CloseAll()
        Dim s As RDOSession = RedemptionLoader.new_RDOSession()
        s.Logon()
        Return s.GetFolderFromPath(folderPath).Items.Cast(Of RDOAppointmentItem).ToList()
    End Function

    Private Shared Function Setting(ByVal key As String) As String
        ' Reads the program's saved setting; a missing key yields "", which the tests compare
        ' against.
        Return GetSetting("DranoNia", "OlEMPlaner2012", key, "")
    End Function

    Private Shared Sub AssertShown(ByVal ParamArray texts() As String)
        ' The program's messages, after the licence message and dialog and without the planner itself.
        Dim messages As String() = UserActions.Shown.Skip(2).Where(Function(s) Not s.StartsWith("DranoNia EM 2012-Planer:")).ToArray()
        Assert.Equal(texts.Length, messages.Length)
        For i As Integer = 0 To texts.Length - 1
            Assert.Contains(texts(i), messages(i))
        Next
    End Sub

    <Fact>
    Public Sub EnterMarkedGamesAddsThenUpdates()
        TestHost.Start()
        Dim ard, zdf As Integer, rowText, players As String
        WithPlanner(Sub(f)
                    ard = GameOn(f, "ARD") : zdf = GameOn(f, "ZDF")
                    Dim row As DataGridViewRow = Mark(f, ard)
                    rowText = row.Cells("dgvDateTime").Value
                    players = row.Cells("dgvPlayers1").Value & " - " & row.Cells("dgvPlayers2").Value
                    Press(f.btnInsToCal)
                    ' The ARD row stays marked, so the second press adds the ZDF entry and updates
                    ' the ARD one, as the second expected message says.
                    Mark(f, zdf)
                    Press(f.btnInsToCal)
                End Sub)
        AssertShown("1 EM-Termin(e) hinzugefügt...", "1 EM-Termin(e) hinzugefügt, 1 EM-Termin(e) aktualisiert...")
        Dim apps As List(Of RDOAppointmentItem) = Stored()
        Assert.Equal(2, apps.Count)
        ' Entries are keyed by the 1-based game number with two digits, e.g. game 0 is
        ' "EMPlaner_01".
        Dim a As RDOAppointmentItem = apps.Single(Function(x) x.BillingInformation = "EMPlaner_" & Format(ard + 1, "00"))
        Assert.Equal({"EM 2012", "STPEMPlaner2012", "EM-Spiel " & players, vbCrLf & "Das Spiel wird von der ARD übertragen."},
                     {a.Categories, a.Mileage, a.Subject, a.Body})
        ' The second "|"-separated field of the game record is its kickoff.
        Assert.Equal(Date.Parse(Split(arrGames(ard), "|")(1)), a.Start)
        Assert.Contains(Format(a.Start, "HH:mm") & " Uhr, " & a.Location, rowText)
        ' With default options: 105 minutes long, reminder 10 minutes before, busy status and
        ' sensitivity 0 (free, normal in the Outlook enums).
        Assert.Equal({105, 10, 0, 0}, {a.Duration, a.ReminderMinutesBeforeStart, a.BusyStatus, a.Sensitivity})
        Assert.True(a.ReminderSet AndAlso a.ReminderPlaySound)
        Assert.Contains("vom ZDF", apps.Single(Function(x) x.BillingInformation = "EMPlaner_" & Format(zdf + 1, "00")).Body)
    End Sub

    <Fact>
    Public Sub NothingMarkedWarnsAndDeleteRemovesMarkedEntries()
        TestHost.Start()
        WithPlanner(Sub(f)
                    Press(f.btnInsToCal)
                    Press(f.btnDelFromCal)
                    ' Selecting all and inserting gives 31 entries, one per listed game.
                    Menu(f, f.cmsSelectAll)
                    Press(f.btnInsToCal)
                    Menu(f, f.cmsSelectNone)
                    ' Games 0 and 30 map to EMPlaner_01 and EMPlaner_31; the rows stay marked, so
                    ' the second delete finds nothing, leaving 31 − 2 = 29 entries.
                    Mark(f, 0) : Mark(f, 30)
                    Press(f.btnDelFromCal)
                    Press(f.btnDelFromCal)
                End Sub)
        AssertShown("Keine Spiele markiert", "Keine Spiele markiert", "31 EM-Termin(e) hinzugefügt...",
                    "2 EM-Termin(e) gelöscht...", "Keine EM-Termine gefunden/gelöscht...")
        Dim left As List(Of String) = Stored().Select(Function(a) a.BillingInformation).ToList()
        Assert.Equal(29, left.Count)
        Assert.DoesNotContain("EMPlaner_01", left)
        Assert.DoesNotContain("EMPlaner_31", left)
    End Sub

    <Fact>
    Public Sub OptionsApplyToNewAndExistingEntries()
        ' Options are written before the planner starts so it reads them at start; ClearAll plus
        ' clear:=False keeps them.
        TestHost.ClearAll()
        TestHost.SetOption("AutoUpdate", "0")
        TestHost.SetOption("RTime", "9") ' 2 Tage vorher
        TestHost.SetOption("Private", "1")
        TestHost.SetOption("DispAs", "2") ' Gebucht
        TestHost.Start(clear:=False)
        Dim a As RDOAppointmentItem = Nothing
        ' Each option change asks whether existing entries should be updated; the custom box is
        ' answered with "Kalender aktualisieren" and the result message with OK, both queued
        ' before the change.
        Dim update As Action(Of Action) = Sub(change)
                                              UserActions.Answer(Of frmMsgBoxEx)(Sub(m) UserActions.ClickButton(m, "Kalender aktualisieren"))
                                              UserActions.AnswerMessage("OK")
                                              change()
                                          End Sub
        WithPlanner(Sub(f)
                    Mark(f, 3)
                    Press(f.btnInsToCal)
                    a = Stored().Single()
                    ' RTime 9 gives 2 × 24 × 60 = 2880 minutes; Private "1" and DispAs "2" both
                    ' appear as 2 in the entry.
                    Assert.Equal({2880, 2, 2}, {a.ReminderMinutesBeforeStart, a.Sensitivity, a.BusyStatus})
                    Page(f, f.pgOptions)
                    update(Sub() f.clReminder.SelectedIndex = 5) ' 2 Stunden vorher
                    a = Stored().Single()
                    Assert.Equal(120, a.ReminderMinutesBeforeStart)
                    update(Sub() f.clDispAs.SelectedIndex = 3) ' Abwesend
                    update(Sub() f.cbReminder.Checked = False)
                    ' The last question is declined, so the entry keeps sensitivity 2 while the
                    ' Private setting becomes "0".
                    UserActions.AnswerMessage("Nein")
                    f.cbPrivate.Checked = False
                End Sub)
        AssertShown("hinzugefügt", "Sollen bereits eingetragene Termine", "1 EM-Termin(e) wurden aktualisiert...",
                    "Sollen bereits", "1 EM-Termin(e) wurden aktualisiert", "Sollen bereits", "1 EM-Termin(e) wurden aktualisiert", "Sollen bereits")
        a = Stored().Single()
        ' Turning the reminder off stores 0 minutes and ReminderSet False; busy status 3 and the
        ' saved RTime "5" follow the list indexes chosen.
        Assert.Equal({0, 2, 3}, {a.ReminderMinutesBeforeStart, a.Sensitivity, a.BusyStatus})
        Assert.False(a.ReminderSet)
        Assert.Equal({"5", "3", "0", "0"}, {Setting("RTime"), Setting("DispAs"), Setting("RActive"), Setting("Private")})
    End Sub

    <Fact>
    Public Sub CalendarFolderPickedIsSavedAndUsedNextTime()
        TestHost.Start()
        Dim st As MessageStore = MessageStore.Open()
        ' The subfolder is created and saved directly in the store file before the planner opens
        ' it, so the dialog lists it.
        st.AddFolder(st.DefaultFolder(OlDefaultFolders.olFolderCalendar), "EM 2012", OlItemType.olAppointmentItem)
        st.Save()
        Dim pick As Action(Of String) = Sub(button)
                                            UserActions.Answer(Function(d) d.GetType().Name = "PickFolderDialog",
                                                               Sub(d)
                                                                   Dim tv As TreeView = UserActions.AllControls(d).OfType(Of TreeView).Single()
                                                                   ' The tree's root node is the store, "Kalender" its
                                                                   ' child, and the new folder that child's first node.
                                                                   tv.SelectedNode = tv.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Kalender").Nodes(0)
                                                                   ' At a user's pace: longer than the licence check's 3-second timer.
                                                                   If button = "OK" Then UserActions.Wait(4000)
                                                                   UserActions.ClickButton(d, button)
                                                               End Sub)
                                        End Sub
        Dim shown As New List(Of String)
        WithPlanner(Sub(f)
                    Page(f, f.pgOptions)
                    ' Clicking the label opens the dialog; a cancelled pick leaves the label at
                    ' CalPath.
                    pick("Abbrechen")
                    UserActions.MouseClick(f.lblCalFolderPath, New Point(30, 10))
                    shown.Add(f.lblCalFolderPath.Text)
                    pick("OK")
                    UserActions.MouseClick(f.lblCalFolderPath, New Point(30, 10))
                    shown.Add(f.lblCalFolderPath.Text)
                    Page(f, f.pgPlaner)
                    Mark(f, 0)
                    Press(f.btnInsToCal)
                End Sub)
        ' The second run reads the saved folder, so marking game 0 again updates its entry there
        ' instead of adding one.
        WithPlanner(Sub(f)
                    shown.Add(f.lblCalFolderPath.Text)
                    Mark(f, 0)
                    Press(f.btnInsToCal)
                End Sub)
        Assert.Equal({CalPath, CalPath & "\EM 2012", CalPath & "\EM 2012"}, shown)
        Assert.Equal(CalPath & "\EM 2012", Setting("CalFolder"))
        AssertShown("Ordner auswählen: Kalender für Spieltermine:", "Ordner auswählen", "1 EM-Termin(e) hinzugefügt...", "1 EM-Termin(e) aktualisiert...")
        Assert.Single(Stored(CalPath & "\EM 2012"))
        ' The default calendar stays empty, since both inserts went to the picked folder.
        Assert.Empty(Stored())
    End Sub

    <Fact>
    Public Sub TimeZoneCorrectionWarnsAndShiftsListAndEntries()
        TestHost.Start()
        Dim times As New List(Of String)
        WithPlanner(Sub(f)
                    Page(f, f.pgOptions)
                    ' Setting the check state raises the warning; cancelling keeps the box
                    ' unchecked and nothing saved.
                    UserActions.AnswerMessage("Abbrechen")
                    f.cbTimeZone.CheckState = CheckState.Checked ' as a click does it
                    Assert.False(f.cbTimeZone.Checked)
                    Assert.Equal("", Setting("TimeZone"))
                    UserActions.AnswerMessage("Weiter")
                    f.cbTimeZone.CheckState = CheckState.Checked ' as a click does it
                    f.spnTimeZone.Value = 120
                    Page(f, f.pgPlaner)
                    ' The cell Tag holds the kickoff as "yyyyMMddHHmm" after the correction, e.g.
                    ' 18:00 shifted by 120 minutes reads 20:00.
                    times.Add(Mark(f, 0).Cells("dgvDateTime").Tag)
                    Press(f.btnInsToCal)
                End Sub)
        Dim kickoff As Date = Date.Parse(Split(arrGames(0), "|")(1)).AddMinutes(120)
        Assert.Equal(kickoff, Stored().Single().Start)
        WithPlanner(Sub(f)
                    ' After a restart the saved correction still shifts the list, so both runs
                    ' show the same time.
                    times.Add(f.dgvGames.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Tag) = 0).Cells("dgvDateTime").Tag)
                    Mark(f, 0)
                    Press(f.btnDelFromCal)
                End Sub)
        Assert.Equal({Format(kickoff, "yyyyMMddHHmm"), Format(kickoff, "yyyyMMddHHmm")}, times)
        Assert.Equal({"1", "120"}, {Setting("TimeZone"), Setting("TimeZoneCorr")})
        AssertShown("Zeitzonenkorrektur", "Zeitzonenkorrektur", "1 EM-Termin(e) hinzugefügt...", "1 EM-Termin(e) gelöscht...")
    End Sub
End Class
