' The planner's list (issue 4): games, the display and team menus, marking, sorting, countdown, and
' the program's message and input dialogs with the splash of the update check.
Imports Xunit
Imports TaltaNor

Public Class PlannerListTests
    Private Shared Function Column(ByVal f As frmEMPlaner, ByVal name As String) As String()
        ' Each row's cell value goes through CStr, so an empty cell reads as "".
        Return f.dgvGames.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(name).Value)).ToArray()
    End Function

    ''' <summary>Opens the display drop button's menu and clicks one of its entries.</summary>
    Private Shared Sub Display(ByVal f As frmEMPlaner, ByVal item As ToolStripItem)
        ' The drop button is clicked first, so its menu is open when the entry is clicked.
        f.dbtnDisplay.PerformClick()
        UserActions.ClickMenuItem(item)
    End Sub

    ''' <summary>Opens the display menu and clicks the entry built at opening under parent with that text.</summary>
    Private Shared Sub DisplayBuilt(ByVal f As frmEMPlaner, ByVal parent As ToolStripMenuItem, ByVal text As String)
        f.dbtnDisplay.PerformClick()
        ' The first entry with that text under the parent is clicked. The entry is looked up after
        ' opening because the items are built then.
        UserActions.ClickMenuItem(parent.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = text))
    End Sub

    ''' <summary>Clicks entries of the team menu (opened by the teams drop button) by their texts.</summary>
    Private Shared Function Teams(ByVal f As frmEMPlaner, ParamArray texts As String()) As ToolStrip
        ' Clicking the drop button opens the team menu. Each text is clicked in order, and the
        ' strip is returned so callers can read its state. With no texts, the menu is only opened.
        f.dbtnPlayers.PerformClick()
        Dim strip As ToolStrip = f.kcmsPlayers.ContextMenuStrip
        For Each t As String In texts
            UserActions.ClickMenuItem(strip.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = t))
        Next
        Return strip
    End Function

    Private Shared Sub ClickCell(ByVal g As DataGridView, ByVal row As Integer, ByVal col As String)
        ' The click lands in the middle of the cell's displayed rectangle. A cell scrolled out of
        ' view has an empty rectangle, so the click would land near the grid's corner.
        Dim r As Rectangle = g.GetCellDisplayRectangle(g.Columns(col).Index, row, False)
        UserActions.MouseClick(g, New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
    End Sub

    Private Shared Function Marked(ByVal f As frmEMPlaner) As Integer
        ' CBool of an empty check cell is False, so only marked rows count.
        Return f.dgvGames.Rows.Cast(Of DataGridViewRow)().Count(Function(r) CBool(r.Cells("dgvSelected").Value))
    End Function

    <Fact>
    Public Sub GameListShowsEachGameAndTheTogglesHideDoneAndOpenGames()
        TestHost.Start()
        ' The opening game is saved, because UpdateGameData below changes the shared schedule.
        Dim opening As String = modEMPlaner.arrGames(0)
        Try
            TestHost.WithPlanner(
                Sub(f)
                    Dim c As DataGridViewCellCollection = f.dgvGames.Rows(0).Cells
                    ' The full schedule shows 31 games.
                    Assert.Equal(31, f.dgvGames.Rows.Count)
                    Assert.Equal({"A", "Polen", "-:-", "Griechenland", "Fr, 8. Juni, 18:00 Uhr, Nationalstadion, Warschau"},
                                 {c("dgvGroup").Value, c("dgvPlayers1").Value, c("dgvResults").Value, c("dgvPlayers2").Value, c("dgvDateTime").Value})
                    Assert.IsAssignableFrom(Of Image)(c("dgvImg1").Value)
                    Assert.IsAssignableFrom(Of Image)(c("dgvTV").Value)
                    ' The TV cell shows an image, and its Tag holds the station.
                    Assert.Equal("ARD", c("dgvTV").Tag)
                    c = f.dgvGames.Rows(30).Cells
                    Assert.Equal({"Finale 1./2.", "Sieger Halbfinale 1", "Sieger Halbfinale 2", "So, 1. Juli, 20:45 Uhr, Olympiastadion, Kiew"},
                                 {c("dgvGroup").Value, c("dgvPlayers1").Value, c("dgvPlayers2").Value, c("dgvDateTime").Value})
                    ' The opening match gets its result, as an update would bring it.
                    f.UpdateGameData(0, 6, "2:1")
                    Display(f, f.cmsDispOpenGames)
                    ' With the open-games entry chosen, 24 rows remain, and the updated opening
                    ' game heads them with its result.
                    Assert.Equal(24, f.dgvGames.Rows.Count)
                    Assert.Equal("2:1", Column(f, "dgvResults")(0))
                    Display(f, f.cmsDispGamesDone)
                    ' Choosing the done-games entry removes the opening game, leaving 23 rows.
                    Assert.Equal(23, f.dgvGames.Rows.Count)
                    Assert.DoesNotContain("Polen", Column(f, "dgvPlayers1")(0))
                    ' The menu is opened without a click, so the check states can be read. Neither
                    ' entry shows as checked at this point.
                    f.dbtnDisplay.PerformClick()
                    Assert.False(f.cmsDispGamesDone.Checked Or f.cmsDispOpenGames.Checked)
                    ' The menu is already open, so this entry is clicked directly. The open-games
                    ' entry then goes through Display.
                    UserActions.ClickMenuItem(f.cmsDispGamesDone)
                    Display(f, f.cmsDispOpenGames)
                    ' After clicking both entries again, all 31 games show.
                    Assert.Equal(31, f.dgvGames.Rows.Count)
                End Sub)
        Finally
            modEMPlaner.arrGames(0) = opening
        End Try
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub DisplayMenuFiltersByGroupRoundDayAndTeamPath()
        TestHost.Start()
        TestHost.WithPlanner(
            Sub(f)
                Display(f, f.cmsGrp_A)
                Assert.Equal("Gruppe 'A'", f.dbtnDisplay.Text)
                ' Group A has six games.
                Assert.Equal(Enumerable.Repeat("A", 6), Column(f, "dgvGroup"))
                Display(f, f.cmsGrp_All)
                Assert.Equal("Alle Gruppen", f.dbtnDisplay.Text)
                ' Group games are the rows whose group text is one letter, and all 24 rows are
                ' such games.
                Assert.Equal(24, Column(f, "dgvGroup").Count(Function(g) g.Length = 1))
                Assert.Equal(24, f.dgvGames.Rows.Count)
                Display(f, f.cmsGrp_4F)
                ' The quarter-final label is shown on the button, with rows labelled 1 through 4,
                ' so index 3 is the fourth.
                Assert.Equal({"Viertelfinale", "Viertelfinale 1", "Viertelfinale 4"}, {f.dbtnDisplay.Text, Column(f, "dgvGroup")(0), Column(f, "dgvGroup")(3)})
                Display(f, f.cmsGrp_2F)
                Assert.Equal({"Halbfinale", "Halbfinale 1", "Halbfinale 2"}, {f.dbtnDisplay.Text}.Concat(Column(f, "dgvGroup")))
                Display(f, f.cmsGrp_1F)
                Assert.Equal({"Finale", "Finale 1./2."}, {f.dbtnDisplay.Text}.Concat(Column(f, "dgvGroup")))
                ' The days are built as the menu opens: 12 of group games, 4, 2 and 1 of the rounds.
                DisplayBuilt(f, f.cmsDates, "Sonntag, 10. Juni 2012 (Gruppenspiele)")
                ' 12 + 4 + 2 + 1 = 19 day entries.
                Assert.Equal(19, f.cmsDates.DropDownItems.Count)
                ' The button takes the entry's text up to the bracketed round, including the
                ' trailing space.
                Assert.Equal("Sonntag, 10. Juni 2012 ", f.dbtnDisplay.Text)
                Assert.Equal({"Spanien", "Irland"}, Column(f, "dgvPlayers1"))
                ' A team's games and every knockout game its group can lead to.
                DisplayBuilt(f, f.cmsAllForPlayersX, "Deutschland")
                Assert.Equal("Alle Spiele 'Deutschland'", f.dbtnDisplay.Text)
                ' The expected rows are the three group B games, the two quarter-finals that group
                ' B's places can reach, both semi-finals and the final.
                Dim path As String() = {"B", "B", "B", "Viertelfinale 1", "Viertelfinale 2", "Halbfinale 1", "Halbfinale 2", "Finale 1./2."}
                Assert.Equal(path, Column(f, "dgvGroup"))
                ' Placed in the final while the other finalist is open: the final is found from its own code too.
                Dim final As String = modEMPlaner.arrGames(30)
                ' The final's line puts Germany's code in the second-team field, while the first
                ' keeps a placeholder code. The path must still include the final.
                modEMPlaner.arrGames(30) = "31|1.7.2012 20:45|~S2F1|GER|12F|?|-:-"
                Try
                    DisplayBuilt(f, f.cmsAllForPlayersX, "Deutschland")
                    Assert.Equal(path, Column(f, "dgvGroup"))
                Finally
                    ' The original final is restored even if the assertion fails.
                    modEMPlaner.arrGames(30) = final
                End Try
                Display(f, f.cmsDispOpenGames)
                ' Within Germany's games, the open-games entry leaves three rows: Germany's group
                ' games.
                Assert.Equal({"Deutschland", "Niederlande", "Dänemark"}, Column(f, "dgvPlayers1"))
                Display(f, f.cmsDispAll)
                Assert.Equal("<Alles>", f.dbtnDisplay.Text)
                ' The all entry shows 24 rows after the team path.
                Assert.Equal(24, f.dgvGames.Rows.Count)
            End Sub)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub DayMenuAndDayFilterUseTheTimeZoneCorrectedDate()
        TestHost.Start()
        TestHost.SetOption("TimeZone", "1")
        ' The correction of 240 minutes is applied when TimeZone is on.
        TestHost.SetOption("TimeZoneCorr", "240")
        TestHost.WithPlanner(
            Sub(f)
                ' Row 1 now shows 00:45 on 9 June, meaning 20:45 on 8 June before the 4-hour
                ' correction.
                Assert.Equal("Sa, 9. Juni, 00:45 Uhr, Stadtstadion, Breslau", Column(f, "dgvDateTime")(1))
                DisplayBuilt(f, f.cmsDates, "Samstag, 9. Juni 2012 (Gruppenspiele)")
                Assert.Equal({"Russland", "Niederlande"}, Column(f, "dgvPlayers1"))
                ' The final, at 20:45 on 1 July, moves to 00:45 on Monday 2 July, and the day menu
                ' follows the corrected date.
                Assert.Contains("Montag, 2. Juli 2012 (Finale 1./2.)", f.cmsDates.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
            End Sub)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub TeamMenuInColumnsFiltersByTheCheckedTeams()
        TestHost.Start()
        TestHost.WithPlanner(
            Sub(f)
                Display(f, f.cmsGrp_A)
                ' "<Keine>" clears every box first, so exactly the two named teams end up checked.
                Dim strip As ToolStrip = Teams(f, "<Keine>", "Deutschland", "Polen")
                Dim boxes As ToolStripMenuItem() = strip.Items.OfType(Of ToolStripMenuItem)().Where(Function(i) i.CheckOnClick).ToArray()
                Assert.True(strip.Visible)
                Assert.Equal({"Deutschland", "Polen"}, boxes.Where(Function(b) b.Checked).Select(Function(b) b.Text))
                ' Eight boxes a column; the buttons start a third column.
                Assert.Equal(3, strip.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available).Select(Function(i) i.Bounds.Left).Distinct().Count())
                ' Boxes 0 and 7 share a left edge (one column of eight), and box 8 starts the next
                ' column at box 0's top.
                Assert.Equal({boxes(0).Bounds.Left, boxes(0).Bounds.Top}, {boxes(7).Bounds.Left, boxes(8).Bounds.Top})
                ' The last strip item is the OK button, and clicking it applies the filter and
                ' closes the menu.
                Dim ok As ToolStripItem = strip.Items.Cast(Of ToolStripItem)().Last()
                UserActions.ClickMenuItem(ok)
                Assert.False(strip.Visible)
                ' Applying the team filter resets the display choice from group A to "<Alles>".
                Assert.Equal({"<Ausgewählte>", "<Alles>"}, {f.dbtnPlayers.Text, f.dbtnDisplay.Text})
                ' The team codes in the cell Tags show the six games involving Germany or Poland.
                Assert.Equal({"POL-GRE", "GER-POR", "POL-RUS", "NED-GER", "CZE-POL", "DEN-GER"},
                             f.dgvGames.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("dgvPlayers1").Tag & "-" & r.Cells("dgvPlayers2").Tag))
                ' Abbrechen keeps the filter; the menu opens with the filter's teams checked.
                Teams(f, "Irland", "Abbrechen")
                Assert.Equal(6, f.dgvGames.Rows.Count)
                ' Opening the menu with no texts shows the filter's teams still checked.
                Assert.Equal({"Deutschland", "Polen"}, Teams(f).Items.OfType(Of ToolStripMenuItem)().Where(Function(b) b.Checked).Select(Function(b) b.Text))
                ' All checked or none checked: no filter.
                Teams(f, "<Alle>", "OK")
                ' Checking all teams removes the filter, so the button reads "<Alle>" and 31 rows
                ' show.
                Assert.Equal({"<Alle>", "31"}, {f.dbtnPlayers.Text, CStr(f.dgvGames.Rows.Count)})
                Teams(f, "<Keine>", "Irland", "OK")
                ' Ireland alone gives its three group games.
                Assert.Equal(3, f.dgvGames.Rows.Count)
                Teams(f, "<Keine>", "OK")
                Assert.Equal({"<Alle>", "31"}, {f.dbtnPlayers.Text, CStr(f.dgvGames.Rows.Count)})
            End Sub)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub MarkingGamesByTheCheckColumnAndTheSelectionMenu()
        TestHost.Start()
        TestHost.WithPlanner(
            Sub(f)
                Dim g As DataGridView = f.dgvGames
                ' The grid's context menu is shown at a fixed point before the item is clicked, as
                ' a right-click would open it.
                Dim menu = Sub(item As ToolStripItem)
                               g.ContextMenuStrip.Show(g, New Point(100, 100))
                               UserActions.ClickMenuItem(item)
                           End Sub
                ' Clicking row 2's check cell marks that game alone.
                ClickCell(g, 2, "dgvSelected")
                Assert.Equal({1, 1}, {Marked(f), If(CBool(g.Rows(2).Cells("dgvSelected").Value), 1, 0)})
                menu(f.cmsSelectRevert)
                ' Reverting the marks gives 31 - 1 = 30 marked rows, with row 2 now unmarked.
                Assert.Equal({30, 0}, {Marked(f), If(CBool(g.Rows(2).Cells("dgvSelected").Value), 1, 0)})
                menu(f.cmsSelectNone)
                Assert.Equal(0, Marked(f))
                menu(f.cmsSelectAll)
                Assert.Equal(31, Marked(f))
                ' Another display choice clears the marks.
                Display(f, f.cmsGrp_B)
                Display(f, f.cmsDispAll)
                Assert.Equal(0, Marked(f))
            End Sub)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub HeadersSortByGroupThenDateAndByDate()
        TestHost.Start()
        TestHost.WithPlanner(
            Sub(f)
                Dim g As DataGridView = f.dgvGames
                ' Sort keys are read from the cells' Tags and compared ordinally.
                Dim keys = Function(col As String) g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(col).Tag)).ToArray()
                Dim header = Sub(col As String)
                                 Dim r As Rectangle = g.GetCellDisplayRectangle(g.Columns(col).Index, -1, False)
                                 UserActions.MouseClick(g, New Point(r.X + 5, r.Y + 5))
                             End Sub
                header("dgvGroup")
                ' The group header sorts by group and then by date, so the joined "group date"
                ' keys must be in ordinal order.
                Dim byGroup = keys("dgvGroup").Zip(keys("dgvDateTime"), Function(a, b) a & " " & b).ToArray()
                Assert.Equal(byGroup.OrderBy(Function(k) k, StringComparer.Ordinal), byGroup)
                ' Rows 0 and 5 are group A, row 6 starts group B, row 24 is the first
                ' quarter-final and row 30 is the final.
                Assert.Equal({"A", "A", "B", "Viertelfinale 1", "Finale 1./2."}, {0, 5, 6, 24, 30}.Select(Function(i) CStr(g.Rows(i).Cells("dgvGroup").Value)))
                header("dgvDateTime")
                ' The date header sorts by the date Tags alone. The first three games are then in
                ' groups A, A and B.
                Assert.Equal(keys("dgvDateTime").OrderBy(Function(k) k, StringComparer.Ordinal), keys("dgvDateTime"))
                Assert.Equal({"A", "A", "B"}, Column(f, "dgvGroup").Take(3))
                header("dgvDateTime")
                ' A second click on the date header reverses the order, putting the final first.
                Assert.Equal("Finale 1./2.", Column(f, "dgvGroup")(0))
            End Sub)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub CountdownShowsTheTimeToTheOpeningMatch()
        TestHost.Start()
        ' With the built-in schedule, the countdown label is empty and its timer is off.
        TestHost.WithPlanner(Sub(f) Assert.Equal({"", "False"}, {f.lblCD.Text, CStr(f.tmrCountDown.Enabled)}))
        Dim opening As String = modEMPlaner.arrGames(0)
        Try
            ' An update moves the opening match three days and 90 minutes ahead.
            modEMPlaner.arrGames(0) = "01|" & Format(Now.AddMinutes(3 * 1440 + 90), "d.M.yyyy HH:mm") & "|POL|GRE|A|ARD|-:-"
            TestHost.WithPlanner(
                Sub(f)
                    ' Only the start of the text is checked, because the minutes depend on how
                    ' much time passes before the form opens.
                    Assert.StartsWith("Noch 3 Tag(e), 1 Stunde(n) und ", f.lblCD.Text)
                    Assert.True(f.tmrCountDown.Enabled)
                End Sub)
        Finally
            modEMPlaner.arrGames(0) = opening
        End Try
        TestHost.Shutdown()
    End Sub

    Private Shared Sub Press(ByVal f As Form, ByVal key As Keys)
        ' The protected ProcessDialogKey is invoked through reflection, so Escape and Enter reach
        ' the form as a key press would.
        f.GetType().GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {key})
    End Sub

    <Fact>
    Public Sub MessageBoxButtonsFromTheRightAnswerTheirNumber()
        TestHost.Start()
        Dim four As Object() = {"Schaltfläche 1", "Schaltfläche 2", "Schaltfläche 3", "Abbrechen"}
        UserActions.Answer(Of frmMsgBoxEx)(
            Sub(d)
                Dim b = {d.btn1, d.btn2, d.btn3, d.btn4}
                Assert.All(b, Sub(x) Assert.True(x.Visible))
                ' The buttons sit 8 pixels apart from left to right, and the last one ends 8
                ' pixels left of the prompt's right edge.
                Assert.Equal({b(0).Right + 8, b(1).Right + 8, b(2).Right + 8, d.lblPrompt.Right - 8}, {b(1).Left, b(2).Left, b(3).Left, b(3).Right})
                Assert.True(d.lblPrompt.Bottom < d.cbDontShow.Top And d.cbDontShow.Bottom < d.btn1.Top)
                ' Default 2 and cancel 3 map to the form's accept and cancel buttons.
                Assert.Same(d.btn2, d.AcceptButton)
                Assert.Same(d.btn3, d.CancelButton)
                d.cbDontShow.Checked = True
                UserActions.ClickButton(d, "Schaltfläche 1")
            End Sub)
        ' Button 1 with the don't-show box checked returns 1 + 256 = 257.
        Assert.Equal(1 + 256, modMsgBoxExInpBoxEx.MsgBoxEx("Frage", four, eIcons.vbQuestion, 2, 3, True, "Titel"))
        UserActions.Answer(Of frmMsgBoxEx)(Sub(d) Press(d, Keys.Escape))
        ' Escape presses the cancel button, returning 3 when the box is unchecked.
        Assert.Equal(3, modMsgBoxExInpBoxEx.MsgBoxEx("Frage", four, eIcons.vbQuestion, 2, 3, False, "Titel"))
        UserActions.Answer(Of frmMsgBoxEx)(
            Sub(d)
                ' Called with the prompt alone, the box shows a single " OK " button.
                Assert.Equal({True, False}, {d.btn1.Visible, d.btn2.Visible})
                Assert.Equal(" OK ", d.btn1.Text)
                Press(d, Keys.Enter)
            End Sub)
        Assert.Equal(1, modMsgBoxExInpBoxEx.MsgBoxEx("Info"))
        ' Unanswered, the box presses its default button after the given seconds.
        Assert.Equal(2, modMsgBoxExInpBoxEx.MsgBoxEx("Info", {"A", "B"}, eIcons.vbInfo, 2, 0, False, "Titel", "", "", -1, -1, 1))
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub InputBoxAnswersTextCheckBoxOrNothing()
        TestHost.Start()
        UserActions.Answer(Of frmInpBoxEx)(
            Sub(d)
                Assert.Equal("alt", d.txtInput.Text)
                ' The prompt, text box, check box and buttons are stacked top to bottom.
                Assert.True(d.txtInput.Top > d.lblPrompt.Bottom And d.cbCheckbox.Top > d.txtInput.Bottom And d.btnOK.Top > d.cbCheckbox.Bottom)
                ' OK ends 5 pixels left of Cancel, and Cancel ends 16 pixels inside the panel's
                ' width.
                Assert.Equal({d.btnCancel.Left - 5, d.pnlMain.Width - 16}, {d.btnOK.Right, d.btnCancel.Right})
                d.txtInput.Text = "neu"
                d.cbCheckbox.Checked = True
                UserActions.ClickButton(d, "Übernehmen")
            End Sub)
        ' With the check box shown and checked, the result is the text plus "|1".
        Assert.Equal("neu|1", modMsgBoxExInpBoxEx.InpBoxEx("Eingabe?", "Titel", "alt", eIcons.vbQuestion, "Übernehmen", "", True, "Merken", False))
        UserActions.Answer(Of frmInpBoxEx)(Sub(d) UserActions.ClickButton(d, "OK"))
        ' Without a check box, OK on unchanged text returns the default "alt" with no suffix.
        Assert.Equal("alt", modMsgBoxExInpBoxEx.InpBoxEx("Eingabe?", "Titel", "alt"))
        UserActions.Answer(Of frmInpBoxEx)(Sub(d) UserActions.ClickButton(d, "Abbrechen"))
        ' Cancel returns "" even with a check box shown.
        Assert.Equal("", modMsgBoxExInpBoxEx.InpBoxEx("Eingabe?", "Titel", "alt", eIcons.vbQuestion, "OK", "", True, "Merken", True))
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub SplashShowsWhileTheUpdateCheckRuns()
        TestHost.Start()
        TestHost.SetOption("AutoUpdate", "1")
        ' The proxy points at port 1 on localhost, so the update check ends in an error message
        ' that can be answered.
        TestHost.SetOption("ProxyData", "localhost:1")
        Dim splash As String = Nothing
        UserActions.Answer(Of frmMsgBoxEx)(
            Sub(d)
                ' The splash is looked up while the error box is open, so it must still be shown
                ' at that point, and exactly one must exist.
                Dim bar As frmInfoBar = Application.OpenForms.OfType(Of frmInfoBar)().Single()
                splash = bar.Visible & ": " & bar.lblInfo.Text
                UserActions.ClickButton(d, "OK")
            End Sub)
        TestHost.WithPlanner(Sub(f) Assert.Equal(31, f.dgvGames.Rows.Count))
        ' The splash text includes the proxy used, on its own line.
        Assert.Equal("True: Auf aktualisierte Daten im Internet prüfen..." & vbCrLf & "(via localhost:1)", splash)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Fehler beim Updatecheck"))
        ' After the check, the splash reference is cleared.
        Assert.Null(modEMPlaner.frmSplash)
        TestHost.Shutdown()
    End Sub
End Class
