' Issue 7: licence at start and the licence dialog, info, help, sounds, group overview, logo and closing.
' The licence check stays in force: no licence file or key is written; the licence-file branch uses a
' junk file (the engine DLL is missing here), removed again afterwards.
Imports Xunit
Imports TaltaNor

Public Class LicenceTests
    ''' <summary>
    ''' AppDataPath is concatenated directly with the name, so it has to end with a path separator.
    ''' </summary>
    Private Shared Function DataFile(ByVal name As String) As String
        Return modOBVATOSubs.AppDataPath() & name
    End Function

    Private Shared Function NotLicensed() As Boolean
        ' The add-in counts as unlicensed only if the licence type is -1 and every one of the
        ' eight edition flags is False. Any single flag set makes this False.
        Return modLicense.LICInfos.intLicType = -1 AndAlso Not (modLicense.DemoVers Or modLicense.LightVers Or modLicense.GratisVers _
            Or modLicense.SingleUserVers Or modLicense.NetVers Or modLicense.EnterpriseVers Or modLicense.DevVers Or modLicense.IndivVers)
    End Function

    ''' <summary>runURL hands target to the shell; without a program to open it here, its error message names target.</summary>
    Private Shared Sub AssertOpened(ByVal target As String)
        ' PATH is split on ':', the Unix form. A directory holding any of the three opener
        ' programs counts as an opener being present.
        Dim opener As Boolean = Environment.GetEnvironmentVariable("PATH").Split(":"c).Any(
            Function(d) {"xdg-open", "gnome-open", "kfmclient"}.Any(Function(p) IO.File.Exists(IO.Path.Combine(d, p))))
        ' Without an opener, the run error message must be among the shown messages, with the
        ' target quoted and ending in an apostrophe.
        If Not opener Then Assert.Contains(UserActions.Shown, Function(s) s.Contains("Fehler beim Aufruf von '") AndAlso s.Contains(target & "'"))
        ' Every shown message must contain the target, so callers reset or trim Shown first.
        ' Otherwise an unrelated earlier message fails this check.
        Assert.All(UserActions.Shown, Sub(s) Assert.Contains(target, s))
    End Sub

    <Fact>
    Public Sub LicenceFileMissingOrPresentLeavesAddinUnlicensed()
        Dim lic As String = DataFile("OBVATO_OL-EMPLAN2012.lic")
        ' The licence file is removed first, so startup takes the file-not-found branch.
        IO.File.Delete(lic)
        TestHost.Start()
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Lizenzdatei nicht gefunden"))
        ' The missing-file branch also shows a licence summary that names the edition as
        ' unlicensed.
        Assert.Contains(UserActions.Shown, Function(s) s.StartsWith("Lizenz: ") AndAlso s.Contains("Edition: nicht lizenziert"))
        Assert.True(NotLicensed())
        TestHost.Shutdown()

        ' A file with junk content makes startup take the branch where the file exists but cannot
        ' be verified.
        IO.File.WriteAllText(lic, "junk")
        Try
            TestHost.Start()
            Assert.Contains(UserActions.Shown, Function(s) s.Contains("Lizenz kann nicht verifiziert werden"))
            ' In this branch no licence summary starting with "Lizenz: " may appear.
            Assert.DoesNotContain(UserActions.Shown, Function(s) s.StartsWith("Lizenz: "))
            Assert.True(NotLicensed())
            TestHost.Shutdown()
        Finally
            ' The junk file is removed even when an assertion fails, so later tests see no licence
            ' file.
            IO.File.Delete(lic)
        End Try
    End Sub

    <Fact>
    Public Sub LicenceButtonShowsDataAndUsersThenCaptionFollowsEdition()
        TestHost.Start()
        ' Reset clears the messages recorded during startup.
        UserActions.Reset()
        Dim info As String = "", users As Integer, caption As String = ""
        Try
            WithPlanner(
                Sub(f)
                    Assert.Equal("DranoNia EM 2012-Planer", f.Text)
                    ' The edition flag is set only after the first caption check, so that check
                    ' sees the unlicensed title.
                    modLicense.EnterpriseVers = True
                    UserActions.Answer(Of frmKTKLicense)(Sub(l)
                                                             ' The info text and the number of listed users are
                                                             ' read before the dialog is closed.
                                                             info = l.lblLICInfos.Text : users = l.lstUsers.Items.Count
                                                             UserActions.ClickButton(l, "Schließen")
                                                         End Sub)
                    f.btnLicense.PerformClick()
                    ' The caption is read after the licence dialog closes, when the title has
                    ' followed the edition: the base text plus TextExtra.
                    caption = f.Text & " " & f.TextExtra
                End Sub)
        Finally
            ' The flag is cleared and the title text rebuilt, so later tests start from the
            ' unlicensed caption even if an assertion above failed.
            modLicense.EnterpriseVers = False
            modOBVATOSubs.GetTitleText()
        End Try
        Assert.Contains("Produkt: EM 2012-Planer", info)
        Assert.Contains("Edition: Enterprise", info)
        Assert.True(users >= 1)
        ' The worked result is "DranoNia EM 2012-Planer" plus TextExtra "/Enterprise v1.60" with a
        ' joining space, as the expected string shows.
        Assert.Equal("DranoNia EM 2012-Planer/Enterprise v1.60", caption)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub InfoFromRibbonAndPlanner()
        TestHost.Start()
        UserActions.Reset()
        ' One answer is registered for each of the two info dialogs: the ribbon's and the
        ' planner's.
        UserActions.Answer(Of frmKTKInfo)(Sub(d) UserActions.ClickButton(d, "OK"))
        TestHost.ClickRibbon("rbtnInfo")
        UserActions.Answer(Of frmKTKInfo)(Sub(d) UserActions.ClickButton(d, "OK"))
        WithPlanner(Sub(f) f.btnInfo.PerformClick())
        ' Exactly two info messages with this start are counted, one per click.
        Assert.Equal(2, UserActions.Shown.Where(Function(s) s.StartsWith("Info: DranoNia EM 2012-Planer v1.60 Version v1.60")).Count())
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub HelpOpensShippedDocumentOrPointsToStartMenu()
        TestHost.Start()
        ' The help document is expected in the test binary's directory, named DOCFile plus ".txt".
        Dim doc As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, modEMPlaner.DOCFile & ".txt")
        Assert.True(IO.File.Exists(doc), "shipped: " & doc)
        UserActions.Reset()
        UserActions.AnswerMessage("OK")
        TestHost.ClickRibbon("rbtnHelp")
        ' Without an opener program, AssertOpened checks the error message that names the
        ' document.
        AssertOpened(modEMPlaner.DOCFile & ".txt")

        ' The document is renamed by replacing DOCFile in the path with "weg", so the help action
        ' no longer finds it.
        Dim away As String = doc.Replace(modEMPlaner.DOCFile, "weg")
        IO.File.Move(doc, away)
        Try
            UserActions.Reset()
            UserActions.AnswerMessage("OK")
            WithPlanner(Sub(f) f.btnHelp.PerformClick())
            ' With the document missing, the help message points to the start menu instead.
            Assert.Contains(UserActions.Shown, Function(s) s.Contains("Kurz-Anleitung zu diesem Add-In im Start-Menü"))
        Finally
            ' The document is moved back even on failure, so later help tests still find it.
            IO.File.Move(away, doc)
        End Try
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub SoundsSwitchAndVolumeAreSavedAndPlannerWorksWithoutWinmm()
        TestHost.Start()
        ' A junk wave file is written, so the fanfare at opening has a file to try to play.
        Dim fanfare As String = DataFile("Fanfare.wav")
        IO.File.WriteAllText(fanfare, "junk")
        Try
            WithPlanner(
                Sub(f)
                    ' The fanfare at opening ran up to the missing winmm; the planner is filled.
                    Assert.Equal(31, f.dgvGames.Rows.Count)
                    ' And does not short-circuit: all three must be True, or the assertion fails.
                    Assert.True(f.cbSounds.Checked And f.tbVolumne.Enabled And f.btnPlaySound.Enabled)
                    f.tbVolumne.Value = 60
                    ' Setting Value alone does not raise Scroll on a TrackBar, so OnScroll is
                    ' raised by hand to run the form's handler.
                    Raise(f.tbVolumne, "OnScroll")
                    Assert.Equal("Aktuelle Laustärke: 60%", f.ttForm.GetToolTip(f.tbVolumne))
                    ' The volume is stored on a 0 to 65535 scale: 65535 / 100 * 60 = 39321, saved
                    ' as "39321".
                    Assert.Equal(CStr(CInt(65535 / 100 * 60)), GetSetting("DranoNia", "OlEMPlaner2012", "SoundVol"))
                    f.btnPlaySound.PerformClick()
                    f.btnStopSound.PerformClick()
                    f.cbSounds.Checked = False
                    ' Or: any one of the four still enabled fails the assertion.
                    Assert.False(f.tbVolumne.Enabled Or f.btnPlaySound.Enabled Or f.btnStopSound.Enabled Or f.lblVolumneTXT.Enabled)
                    ' Unchecking sounds is saved at once as "0", before the planner closes.
                    Assert.Equal("0", GetSetting("DranoNia", "OlEMPlaner2012", "DoSounds"))
                End Sub)
            ' Sounds off: the next opening keeps them off; the volume comes back from the setting.
            WithPlanner(
                Sub(f)
                    ' The second opening reads DoSounds = "0", so the box stays unchecked and the
                    ' slider stays disabled.
                    Assert.False(f.cbSounds.Checked Or f.tbVolumne.Enabled)
                    ' The tooltip shows 60% again, recomputed from the stored 39321.
                    Assert.Equal("Aktuelle Laustärke: 60%", f.ttForm.GetToolTip(f.tbVolumne))
                    Assert.Equal(31, f.dgvGames.Rows.Count)
                End Sub)
        Finally
            IO.File.Delete(fanfare)
        End Try
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub GroupOverviewShowsTheFourGroups()
        TestHost.Start()
        ' Keyed by group letter, each value holds that group's rows as joined text.
        Dim groups As New Dictionary(Of String, String())
        Dim unsized As New List(Of String)
        WithPlanner(
            Sub(f)
                ' Only the developer user sees the button; the click does what it does for him.
                Assert.False(f.btnDiagram.Visible)
                ' PerformClick does nothing on a hidden button, so the button is made visible
                ' first.
                f.btnDiagram.Visible = True
                UserActions.AnswerLoaded(Of frmDiagram)(
                    Sub(d)
                        For Each g As String In {"A", "B", "C", "D"}
                            ' The grid is found by name anywhere under the diagram form, and the
                            ' first match is used.
                            Dim dgv = DirectCast(d.Controls.Find("dgvGroup" & g, True)(0), DataGridView)
                            ' Cells 1 to 3 of a row are joined with spaces, for example "Polen -:-
                            ' Griechenland".
                            groups(g) = dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value & " " & r.Cells(2).Value & " " & r.Cells(3).Value)).ToArray()
                            ' The columns fit their contents: sizing them to all cells again changes no width.
                            Dim widths = dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Width).ToArray()
                            ' The widths are recorded first. Any column whose width changes after
                            ' an all-cells autosize is listed as group letter, index and old
                            ' width.
                            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                            unsized.AddRange(dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Width <> widths(c.Index)).Select(Function(c) g & c.Index & ":" & widths(c.Index)))
                        Next
                        d.Close()
                    End Sub)
                f.btnDiagram.PerformClick()
            End Sub)
        Assert.Equal(4, groups.Count)
        ' Each of the four groups must have six rows.
        Assert.All(groups.Values, Sub(rows) Assert.Equal(6, rows.Length))
        Assert.Equal("Polen -:- Griechenland", groups("A")(0))
        Assert.Empty(unsized)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub LogoOpensShopAddress()
        TestHost.Start()
        UserActions.Reset()
        UserActions.AnswerMessage("OK")
        ' OnClick is raised on the logo through reflection, as a user's mouse click would.
        WithPlanner(Sub(f) Raise(f.picLogo, "OnClick"))
        ' The first shown message is removed, because AssertOpened requires every remaining
        ' message to contain the shop address.
        UserActions.Shown.RemoveAt(0)
        AssertOpened("http://shop.example/katalog#outlook")
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub CloseSavesDataChangedByAnUpdate()
        TestHost.Start()
        ' Both options are set to 0 before the planner opens, so loading the update file needs no
        ' further answers beyond the file dialog.
        TestHost.SetOption("AutoUpdateCal", "0")
        TestHost.SetOption("ConfirmUpdates", "0")
        ' A copy of the built-in schedule is kept, so it can be restored after the file changes
        ' it.
        Dim games As New List(Of String)(modEMPlaner.arrGames)
        Dim lines As New List(Of String) From {"1.6.2012 12:00"}
        ' The update file holds a timestamp line, then one encrypted line per game. Only the first
        ' game's "-:-" is replaced by "2:1".
        lines.AddRange(games.Select(Function(g, i) modOBVATOSubs.Encrypt(If(i = 0, Replace(g, "-:-", "2:1"), g), "EMPlaner")))
        IO.File.WriteAllLines(DataFile("Update.dat"), lines)
        Try
            WithPlanner(
                Sub(f)
                    f.regMain.SelectedPage = f.pgOptions
                    ' The file dialog is found by its title and answered with its "Open" button.
                    UserActions.Answer(Function(d) d.Text = "Update aus Datei einlesen:", Sub(d) UserActions.ClickButton(d, "Open"))
                    f.btnUpdateFromDisk.PerformClick()
                    ' The done button closes the planner and is expected to write the data file
                    ' checked below.
                    f.btnDone.PerformClick()
                End Sub)
            Assert.True(IO.File.Exists(DataFile(modEMPlaner.DATFile)))
            ' The next opening reads the saved data instead of the built-in schedule.
            modEMPlaner.arrGames.Clear() : modEMPlaner.arrGames.AddRange(games)
            Dim result As String = ""
            ' Row Tag 0 identifies the first game regardless of sorting or filtering.
            WithPlanner(Sub(f) result = f.dgvGames.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Tag) = 0).Cells("dgvResults").Value)
            Assert.Equal("2:1", result)
        Finally
            ' Both the schedule and the update file are restored even on failure, so later tests
            ' start from the built-in data.
            modEMPlaner.arrGames.Clear() : modEMPlaner.arrGames.AddRange(games)
            IO.File.Delete(DataFile("Update.dat"))
        End Try
        TestHost.Shutdown()
    End Sub

    ''' <summary>Raises a control's event as the control does for a user's mouse or slider action.</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal onEvent As String)
        ' The protected On method taking exactly one EventArgs is looked up. If none exists,
        ' GetMethod returns Nothing and Invoke throws.
        c.GetType().GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty})
    End Sub
End Class
