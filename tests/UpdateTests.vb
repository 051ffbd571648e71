' Updates (issue 6): the update at opening and "Jetzt aktualisieren" from the update server stand-in
' (directly through the hosts line or through the proxy setting), "Aus Datei...", the proxy dialog
' and the enterprise edition's edits and upload, ending in another user's update.
Imports Xunit
Imports TaltaNor
Imports System.Reflection

''' <summary>
''' xUnit makes a new instance for each test and disposes it afterwards, so the constructor and
''' Dispose bracket every test. The game list in modEMPlaner and the licence flags are shared, so
''' Dispose resets them.
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    ' The schedule as a new installation has it (only these tests change the games).
    Private Shared ReadOnly Schedule As New List(Of String)(modEMPlaner.arrGames)
    ''' <summary>
    ''' The GUID gives each test its own folder. UpdateServer serves from it and Publish writes
    ''' Update.dat into it. Dispose deletes it with all its contents.
    ''' </summary>
    Private ReadOnly DataDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "UpdateTests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Set only by Serve, so Dispose stops the server only in tests that started one.
    ''' </summary>
    Private Serving As Boolean

    Public Sub New()
        ' No proxy from the environment: only the program's own setting may route the download.
        Net.WebRequest.DefaultWebProxy = Nothing
        ' Created here rather than in Serve because Publish also writes here in the from-file
        ' test, where no server runs.
        IO.Directory.CreateDirectory(DataDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' TestHost.Shutdown returns at once when no add-in was started.
        TestHost.Shutdown()
        If Serving Then UpdateServer.Stop()
        ' Tests that integrate or edit games change this shared list in place. The copy taken when
        ' the class loaded puts the schedule back.
        modEMPlaner.arrGames.Clear()
        modEMPlaner.arrGames.AddRange(Schedule)
        modLicense.EnterpriseVers = False
        modLicense.GratisVers = False
        IO.Directory.Delete(DataDir, True)
    End Sub

    ''' <summary>Starts the update server stand-in on loopback: HTTP on httpPort, FTP on 21.</summary>
    Private Sub Serve(ByVal httpPort As Integer)
        ' DataDir is the server root, FTP is on port 21, and the password is the one the upload
        ' test types after a wrong try.
        UpdateServer.Start(DataDir, httpPort, 21, "www.upload-server.example", "geheim")
        Serving = True
    End Sub

    ''' <summary>Writes Update.dat as the enterprise upload does: its date, then every game, these changed.</summary>
    Private Function Publish(ByVal stamp As String, ParamArray games() As String) As String
        ' The first line is the stamp, unencrypted; one encrypted line per scheduled game follows,
        ' so the file always has one line more than the schedule.
        Dim lines As New List(Of String) From {stamp}
        For Each g As String In Schedule
            ' A replacement takes the place of the scheduled game whose first three characters it
            ' shares. For example "05|…" replaces the entry that starts with "05|", and games
            ' without a replacement are written unchanged. Each line is encrypted with the key
            ' "EMPlaner".
            lines.Add(modOBVATOSubs.Encrypt(If(games.FirstOrDefault(Function(x) x.StartsWith(g.Substring(0, 3))), g), "EMPlaner"))
        Next
        IO.File.WriteAllLines(IO.Path.Combine(DataDir, "Update.dat"), lines)
        ' The path is returned for the test that reads the update from a file.
        Return IO.Path.Combine(DataDir, "Update.dat")
    End Function

    ''' <summary>Opens the planner from the ribbon and runs check once its loading is over. (TestHost.WithPlanner can run
    ''' check from the message box that the update at opening shows inside Load; the planner's own Startup flag cannot.)</summary>
    Private Shared Sub Options(ByVal f As frmEMPlaner, ByVal button As Control)
        ' Shows the options page so that its button is on the visible page when clicked.
        f.regMain.SelectedPage = f.pgOptions
        DirectCast(button, IButtonControl).PerformClick()
        ' Going back to the planner page keeps the grid shown, because later cell rectangles and
        ' clicks need displayed rows.
        f.regMain.SelectedPage = f.pgPlaner
    End Sub

    ''' <summary>
    ''' Queues the answer for the next input box: it sets the text and clicks the named button.
    ''' Answers are used in the order the boxes appear, so Type calls must follow the program's
    ''' order of prompts.
    ''' </summary>
    Private Shared Sub Type(ByVal text As String, Optional ByVal button As String = "OK")
        UserActions.Answer(Of frmInpBoxEx)(Sub(d)
                                                d.txtInput.Text = text
                                                UserActions.ClickButton(d, button)
                                            End Sub)
    End Sub

    Private Shared Function Setting(ByVal key As String) As String
        ' Reads the same settings section that TestHost.SetOption writes; a missing key gives an
        ' empty string.
        Return GetSetting("DranoNia", "OlEMPlaner2012", key, "")
    End Function

    Private Shared Function Games(ByVal f As frmEMPlaner) As String()
        ' Each row becomes first team, result and the TV cell's Tag, not its Value, plus " x" when
        ' the row is selected, for example "Polen 1:1 ARD x".
        Return f.dgvGames.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("dgvPlayers1").Value) & " " & CStr(r.Cells("dgvResults").Value) & " " & CStr(r.Cells("dgvTV").Tag) & If(CBool(r.Cells("dgvSelected").Value), " x", "")).ToArray()
    End Function

    ''' <summary>Double-clicks a cell: a click, then the grid's double-click where the mouse is (Mono's grid hit-tests the mouse position).</summary>
    Private Shared Sub DoubleClick(ByVal g As DataGridView, ByVal row As Integer, ByVal column As String)
        Dim r As Rectangle = g.GetCellDisplayRectangle(g.Columns(column).Index, row, False)
        Dim pt As New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2)
        UserActions.MouseClick(g, pt)
        Cursor.Position = g.PointToScreen(pt)
        ' OnDoubleClick is protected, so it is reached through reflection, with plain EventArgs.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub UpdateAtOpeningIntegratesNewerData()
        ' Port 80 is reached directly, because the constructor removed the default proxy and no
        ' proxy setting is made.
        Serve(80)
        Publish("20.06.2012 10:00:00", "01|8.6.2012 18:00|POL|GRE|A|ARD|1:1", "05|10.6.2012 18:00|ESP|ITA|C|ZDF|1:1")
        TestHost.Start()
        ' Set after Start, because Start clears the settings and writes AutoUpdate as "0". The
        ' planner reads it when it opens.
        TestHost.SetOption("AutoUpdate", "1")
        Dim splash As Boolean
        ' Answers the message from the update at opening and records whether the splash was
        ' visible then. Ticking the box leads to ConfirmUpdates "0".
        UserActions.Answer(Of frmMsgBoxEx)(Sub(m)
                                               splash = modEMPlaner.frmSplash IsNot Nothing AndAlso modEMPlaner.frmSplash.Visible
                                               m.cbDontShow.Checked = True
                                               UserActions.ClickButton(m, "OK")
                                           End Sub)
        WithPlanner(Sub(f)
                      ' After integration the grid lists just the two changed games, both
                      ' selected.
                      Assert.Equal({"Polen 1:1 ARD x", "Spanien 1:1 ZDF x"}, Games(f))
                      Assert.True(f.lblUpdateHint.Visible)
                      Assert.Equal("20.06.2012 10:00:00", f.lblLastUpdate.Text)
                  End Sub)
        Assert.True(splash)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("2 Aktualisierung(en) integriert, " & vbCrLf & "Kalender aktualisiert"))
        Assert.Equal("0", Setting("ConfirmUpdates"))
        Assert.Equal("20.06.2012 10:00:00", Setting("LastUpdate"))
        ' WithPlanner closes the planner, and closing writes the data file.
        Assert.True(IO.File.Exists(modOBVATOSubs.AppDataPath() & modEMPlaner.DATFile)) ' saved on closing
    End Sub

    <Fact>
    Public Sub ManualUpdateThroughProxyWithUserUpdatesCalendar()
        ' The HTTP port is not 80, so a download succeeds only through the proxy setting below.
        Serve(18080) ' nothing on port 80: only the proxy reaches the server
        Publish("20.06.2012 10:00:00", "01|8.6.2012 18:00|POL|GRE|A|ARD|2:1")
        TestHost.Start()
        ' Given as host:port, then user and password separated by commas.
        TestHost.SetOption("ProxyData", "127.0.0.1:18080,JSchmidt,geheim")
        ' One message for the calendar insert and one for the update result, in that order.
        UserActions.AnswerMessage("OK")
        UserActions.AnswerMessage("OK")
        Dim body As String = ""
        WithPlanner(Sub(f)
                      Dim box As Rectangle = f.dgvGames.GetCellDisplayRectangle(f.dgvSelected.Index, 0, False)
                      ' Clicking the checkbox cell of row 0 selects the first game before it is
                      ' inserted into the calendar.
                      UserActions.MouseClick(f.dgvGames, New Point(box.X + box.Width \ 2, box.Y + box.Height \ 2))
                      f.btnInsToCal.PerformClick()
                      Options(f, f.btnForceUpdate)
                      Assert.Equal({"Polen 2:1 ARD x"}, Games(f))
                      ' The calendar item is found by the game's start and key; its body must show
                      ' the result integrated afterwards.
                      body = f.FindApp(CDate("8.6.2012 18:00"), "EMPlaner_01").Body
                  End Sub)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("1 EM-Termin(e) hinzugefügt"))
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("1 Aktualisierung(en) integriert"))
        Assert.Contains("Ergebnis der Begegnung: 2:1", body)
    End Sub

    <Fact>
    Public Sub NothingNewerThenCtrlResetsTheDate()
        Serve(80)
        Publish("20.06.2012 10:00:00", "01|8.6.2012 18:00|POL|GRE|A|ARD|3:0")
        TestHost.Start()
        ' The stored date equals the published stamp, so the first forced update finds nothing
        ' newer and the list keeps all rows.
        TestHost.SetOption("LastUpdate", "20.06.2012 10:00:00")
        UserActions.AnswerMessage("OK")
        UserActions.AnswerMessage("OK")
        Dim rows As Integer
        WithPlanner(Sub(f)
                      Options(f, f.btnForceUpdate)
                      rows = f.dgvGames.Rows.Count
                      ' The user holds Ctrl (a key press on the X display) while clicking.
                      Process.Start("xdotool", "keydown ctrl").WaitForExit()
                      Try
                          ' Lets the key press reach the program before the second click.
                          UserActions.Wait()
                          Options(f, f.btnForceUpdate)
                      Finally
                          Process.Start("xdotool", "keyup ctrl").WaitForExit()
                      End Try
                      ' With Ctrl held, the published game is integrated although its stamp is not
                      ' newer.
                      Assert.Equal({"Polen 3:0 ARD x"}, Games(f))
                  End Sub)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Es wurden keine neuen EM-Daten gefunden"))
        Assert.Equal(31, rows)
    End Sub

    <Fact>
    Public Sub FailedDownloadStillFillsList()
        ' Nothing listens, so the download at opening fails; the error message appears and the
        ' full list is still shown.
        TestHost.Start() ' no update server
        TestHost.SetOption("AutoUpdate", "1")
        UserActions.AnswerMessage("OK")
        Dim rows As Integer
        WithPlanner(Sub(f) rows = f.dgvGames.Rows.Count)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Fehler beim Updatecheck"))
        Assert.Equal(31, rows)
    End Sub

    <Fact>
    Public Sub UpdateFromFileCancelledThenPicked()
        ' Published before Start; reading from a file needs no server.
        Dim file As String = Publish("20.06.2012 10:00:00", "04|9.6.2012 20:45|GER|POR|B|ARD|1:0")
        TestHost.Start()
        ' Answers the file dialog by its title. A non-empty name is typed into the combo box that
        ' shows "Update.dat", then the given button is clicked.
        Dim pick = Sub(button As String, name As String)
                       UserActions.Answer(Function(d) d.Text = "Update aus Datei einlesen:",
                                          Sub(d)
                                              If name <> "" Then UserActions.AllControls(d).OfType(Of ComboBox).First(Function(c) c.Text = "Update.dat").Text = name
                                              UserActions.ClickButton(d, button)
                                          End Sub)
                   End Sub
        ' The first open is cancelled and the second picks the file; the queue order matches the
        ' two clicks.
        pick("Cancel", "")
        pick("Open", file)
        UserActions.AnswerMessage("OK")
        Dim cancelled As String() = Nothing
        WithPlanner(Sub(f)
                      Options(f, f.btnUpdateFromDisk)
                      cancelled = Games(f)
                      Options(f, f.btnUpdateFromDisk)
                      Assert.Equal({"Deutschland 1:0 ARD x"}, Games(f))
                  End Sub)
        ' Cancelling leaves the full list unchanged.
        Assert.Equal(31, cancelled.Length)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("1 Aktualisierung(en) integriert"))
        Assert.Equal("20.06.2012 10:00:00", Setting("LastUpdate"))
    End Sub

    <Fact>
    Public Sub ProxyDialogSavesRejectsAndClears()
        TestHost.Start()
        Dim offered As String = ""
        ' An entry without a port is rejected with a message. The next dialog then offers the
        ' rejected text, as the assertion on "offered" shows.
        Type("proxy.example", "Übernehmen")
        UserActions.AnswerMessage("OK")
        UserActions.Answer(Of frmInpBoxEx)(Sub(d)
                                                offered = d.txtInput.Text
                                                d.txtInput.Text = "proxy.example:8080,JSchmidt,geheim"
                                                UserActions.ClickButton(d, "Übernehmen")
                                            End Sub)
        Type("", "Abbrechen")
        Dim kept As String = ""
        WithPlanner(Sub(f)
                      Options(f, f.btnProxy)
                      Options(f, f.btnProxy)
                      kept = Setting("ProxyData")
                      ' Applying "*" ends with an empty ProxyData setting.
                      Type("*", "Übernehmen")
                      Options(f, f.btnProxy)
                  End Sub)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Eingabe enthält keine Portnummer!"))
        Assert.Equal("proxy.example", offered)
        Assert.Equal("proxy.example:8080,JSchmidt,geheim", kept)
        Assert.Equal("", Setting("ProxyData"))
    End Sub

    <Fact>
    Public Sub EnterpriseEditsAreSaved()
        TestHost.Start()
        ' Set after Start but before the planner opens; Dispose turns it off again.
        modLicense.EnterpriseVers = True
        ' These answer the input boxes from the result and TV double-clicks, in that order.
        Type("2:1")
        Type("RTL")
        Dim modes As New List(Of String), saves As New List(Of String)
        Dim dat As String = modOBVATOSubs.AppDataPath() & modEMPlaner.DATFile
        WithPlanner(Sub(f)
                      Assert.True(f.btnSwitchUpdateMode.Visible)
                      f.btnSwitchUpdateMode.PerformClick()
                      ' Records the button text, whether the players menu is attached and whether
                      ' the send button is visible, once after each switch.
                      modes.Add(f.btnSwitchUpdateMode.Text & " " & (f.dgvPlayers1.ContextMenuStrip Is f.cmsPlayers) & " " & f.btnSendUpdate.Visible)
                      f.btnSwitchUpdateMode.PerformClick()
                      modes.Add(f.btnSwitchUpdateMode.Text & " " & (f.dgvPlayers1.ContextMenuStrip Is f.cmsPlayers) & " " & f.btnSendUpdate.Visible)
                      DoubleClick(f.dgvGames, 0, "dgvResults")
                      ' Each edit saves the data file; three distinct contents show that every
                      ' edit changed it.
                      saves.Add(IO.File.ReadAllText(dat))
                      DoubleClick(f.dgvGames, 0, "dgvTV")
                      saves.Add(IO.File.ReadAllText(dat))
                      ' A row out of view has an empty display rectangle, so the game is scrolled
                      ' in before its cell is right-clicked.
                      f.dgvGames.CurrentCell = f.dgvGames.Rows(24).Cells("dgvGroup") ' scrolls the game into view
                      UserActions.Wait()
                      Dim r As Rectangle = f.dgvGames.GetCellDisplayRectangle(f.dgvPlayers1.Index, 24, False)
                      UserActions.RightClick(f.dgvGames, New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
                      Assert.True(f.cmsPlayers.Visible)
                      UserActions.ClickMenuItem(f.cmsPlayers.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Deutschland"))
                      Assert.Equal("Deutschland", Games(f)(24).Split(" "c)(0))
                      saves.Add(IO.File.ReadAllText(dat))
                  End Sub)
        Assert.Equal({"Update-Modus False False", "Normal-Modus True True"}, modes)
        Assert.Equal(3, saves.Distinct().Count())
        ' A new session reads the saved games.
        modEMPlaner.arrGames.Clear()
        modEMPlaner.arrGames.AddRange(Schedule)
        WithPlanner(Sub(f)
                      ' Reloaded edits keep result and TV, and the rows are not selected.
                      Assert.Equal("Polen 2:1 RTL", Games(f)(0))
                      Assert.Equal("Deutschland -:- ?", Games(f)(24))
                  End Sub)
    End Sub

    <Fact>
    Public Sub EnterpriseUploadRefusedThenAnotherUserIntegratesIt()
        ' Uploads go over FTP on port 21, and the second user later downloads over HTTP on this
        ' port.
        Serve(18080)
        TestHost.Start()
        modLicense.EnterpriseVers = True
        ' The queue holds the result edit, a wrong password with its error message, then the right
        ' password with its success message, matching the two sends.
        Type("0:4")
        Type("falsch")
        UserActions.AnswerMessage("OK")
        Type("geheim")
        UserActions.AnswerMessage("OK")
        WithPlanner(Sub(f)
                      DoubleClick(f.dgvGames, 1, "dgvResults")
                      f.btnSendUpdate.PerformClick()
                      f.btnSendUpdate.PerformClick()
                  End Sub)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Fehler beim Zugriff auf FTP-Server"))
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Datei wurde auf FTP-Server übertragen"))
        ' A password is stored, but not as typed.
        Assert.NotEqual("", Setting("PW"))
        Assert.NotEqual("geheim", Setting("PW"))
        ' Another user, through the proxy setting without a user.
        TestHost.Shutdown()
        modEMPlaner.arrGames.Clear()
        modEMPlaner.arrGames.AddRange(Schedule)
        modLicense.EnterpriseVers = False
        ' Start clears the settings again, so the stored password and other options are gone, as
        ' for another user.
        TestHost.Start()
        TestHost.SetOption("AutoUpdate", "1")
        ' A proxy entry with host and port only.
        TestHost.SetOption("ProxyData", "127.0.0.1:18080")
        UserActions.AnswerMessage("OK")
        ' The upload is now served over HTTP, and the edit of row 1 arrives as an integrated
        ' update.
        WithPlanner(Sub(f) Assert.Equal({"Russland 0:4 ARD x"}, Games(f)))
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("1 Aktualisierung(en) integriert"))
    End Sub
End Class
