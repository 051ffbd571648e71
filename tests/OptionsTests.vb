' Common options (issue 8): ucCommonOptions on the planner's options page, opened from the ribbon's
' "Optionen": themes, gradient, text-box colour, quick infos, logging and its log-file buttons, language.
Imports Xunit
Imports ComponentFactory.Krypton.Toolkit
Imports TaltaNor

Public Class OptionsTests
    ''' <summary>
    ''' A shared read-only field is evaluated once, when the class is first used, so AppDataPath
    ''' must already return its final value then.
    ''' </summary>
    Private Shared ReadOnly LogFile As String = modOBVATOSubs.AppDataPath() & "ErrorLOG.txt"

    ''' <summary>Opens the options page and runs check on the planner and its common options control.</summary>
    Private Shared Sub WithOptions(ByVal check As Action(Of frmEMPlaner, ucCommonOptions))
        ' The planner is opened through the ribbon's options control, and the check receives the
        ' form together with its common options control.
        TestHost.WithPlanner(Sub(f) check(f, f.ucCommOptions), "rbtnOptions")
    End Sub

    ''' <summary>Clicks a ButtonSpec (previous/next) beside a combo box as a user would.</summary>
    Private Shared Sub ClickSpec(ByVal combo As KryptonComboBox, ByVal name As String)
        ' The button is found by name among the combo box's child controls. The cast fails if that
        ' name is missing or is not a Button.
        DirectCast(combo.Controls(name), Button).PerformClick()
    End Sub

    Private Shared Function Setting(ByVal key As String) As String
        ' A missing setting reads as "", so an unsaved value fails the equality checks.
        Return GetSetting("DranoNia", "OlEMPlaner2012", key, "")
    End Function

    <Fact>
    Public Sub GeneralThemeFromOutlookVersionIsSetSavedAndLoaded()
        TestHost.Start()
        WithOptions(Sub(f, uc)
                        ' Index 5 is selected from the reported application version.
                        Assert.Equal(5, uc.clPaletteMode.SelectedIndex)   ' Outlook 2010: Office 2010 Blau
                        ' One step forward from 5 to 6 switches the global manager, the options
                        ' group and the planner's grid to Office 2010 silver.
                        ClickSpec(uc.clPaletteMode, "btnNextPal")
                        Assert.Equal(PaletteModeManager.Office2010Silver, modKrypton.gobjKryptonManager.GlobalPaletteMode)
                        Assert.Equal(PaletteMode.Office2010Silver, uc.grpOptics.PaletteMode)
                        Assert.Equal(PaletteMode.Office2010Silver, f.dgvGames.PaletteMode)
                    End Sub)
        ' The palette is saved as its list index, "6".
        Assert.Equal("6", Setting("PaletteMode"))
        ' Reopening the planner selects the saved index again.
        WithOptions(Sub(f, uc) Assert.Equal(6, uc.clPaletteMode.SelectedIndex))
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub TaskPaneThemeReachesGroupsAndPlanner()
        TestHost.Start()
        WithOptions(Sub(f, uc)
                        ' Stepping back in the task-pane list applies the black theme to the
                        ' listed groups and the grid, while the global palette stays Office 2010
                        ' blue.
                        ClickSpec(uc.clTaskPal, "btnPrevTaskPal")
                        Assert.Equal("Office 2007 Schwarz", uc.clTaskPal.Text)
                        For Each pm In {uc.grpProto.PaletteMode, f.dgvGames.PaletteMode, f.grpUpdates.PaletteMode, f.grpMisc.PaletteMode}
                            Assert.Equal(PaletteMode.Office2007Black, pm)
                        Next
                        Assert.Equal(PaletteModeManager.Office2010Blue, modKrypton.gobjKryptonManager.GlobalPaletteMode)
                    End Sub)
        ' The task-pane palette is saved as its index, "5".
        Assert.Equal("5", Setting("TaskpanesPalette"))
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub GradientAndAngleOnPlannerAndOtherForms()
        TestHost.Start()
        Dim inp As KryptonPanel = Nothing
        WithOptions(Sub(f, uc)
                        ' Index 2 is selected directly. The next-gradient button then steps the
                        ' angle to -90, and the selected style is applied as well.
                        uc.clGradients.SelectedIndex = 2
                        ClickSpec(uc.clGradients, "btnNextGradient")
                        Assert.Equal(CType(15, PaletteColorStyle), f.pnlMain.StateNormal.ColorStyle)
                        Assert.Equal(-90.0!, f.pnlMain.StateNormal.ColorAngle)
                        Assert.Equal("-90", uc.btnCurrAngle.Text)
                        UserActions.Answer(Of frmInpBoxEx)(Sub(d)
                                                               inp = d.pnlMain
                                                               ClickButton(d, "Abbrechen")
                                                           End Sub)
                        ' The proxy button opens the input dialog, whose panel is captured to
                        ' check that other forms take the same gradient.
                        f.btnProxy.PerformClick()
                    End Sub)
        Assert.Equal("2", Setting("Gradient"))
        Assert.Equal("-90", Setting("GradientAngle"))
        ' The panel captured inside the dialog keeps the applied style and angle after the dialog
        ' closes.
        Assert.Equal(CType(15, PaletteColorStyle), inp.StateNormal.ColorStyle)
        Assert.Equal(-90.0!, inp.StateNormal.ColorAngle)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub AnglesAndThemeListsWrapAround()
        ' The options are cleared and preset before Start with clear:=False, so the preset values
        ' survive startup.
        TestHost.ClearAll()
        TestHost.SetOption("AutoUpdate", "0")
        ' An angle of 360 and palette index 10 sit at the ends of their lists, so the next step
        ' has to wrap around.
        TestHost.SetOption("GradientAngle", "360")
        TestHost.SetOption("PaletteMode", "10")
        TestHost.Start(clear:=False)
        WithOptions(Sub(f, uc)
                        ClickSpec(uc.clGradients, "btnNextGradient")
                        ' Stepping forward from 360 wraps to -360, and stepping back returns to
                        ' 360.
                        Assert.Equal(-360.0!, f.pnlMain.StateNormal.ColorAngle)
                        ClickSpec(uc.clGradients, "btnPrevGradient")
                        Assert.Equal(360.0!, f.pnlMain.StateNormal.ColorAngle)
                        ClickSpec(uc.clPaletteMode, "btnNextPal")
                        ' Forward from the preset palette wraps to ProfessionalSystem, and back
                        ' wraps to SparklePurple.
                        Assert.Equal(PaletteModeManager.ProfessionalSystem, modKrypton.gobjKryptonManager.GlobalPaletteMode)
                        ClickSpec(uc.clPaletteMode, "btnPrevPal")
                        Assert.Equal(PaletteModeManager.SparklePurple, modKrypton.gobjKryptonManager.GlobalPaletteMode)
                        ' The task-pane list wraps from its last entry to "Wie generelle Optik" and back.
                        ClickSpec(uc.clTaskPal, "btnNextTaskPal")
                        ' Index 0 means following the general look, so the grid takes the global
                        ' SparklePurple.
                        Assert.Equal(0, uc.clTaskPal.SelectedIndex)
                        Assert.Equal(PaletteMode.SparklePurple, f.dgvGames.PaletteMode)
                        ClickSpec(uc.clTaskPal, "btnPrevTaskPal")
                        ' Back from 0 wraps to the last entry, index 11.
                        Assert.Equal(11, uc.clTaskPal.SelectedIndex)
                    End Sub)
        ' The angle saved is the value after wrapping back, "360".
        Assert.Equal("360", Setting("GradientAngle"))
        ' No shown message may start with "UNANSWERED", so every dialog opened during the checks
        ' had an answer.
        Assert.Empty(UserActions.Shown.Where(Function(s) s.StartsWith("UNANSWERED")))
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub TextboxColourPickedAndTakenByInputDialog()
        TestHost.Start()
        Dim entered As Color
        WithOptions(Sub(f, uc)
                        ' The user picks light green in the colour dialog (Mono's form of the ColorDialog) and confirms.
                        Dim owner = Function(d As Form) d.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(d)
                        ' The answer is chosen by a predicate, because the colour dialog's form is
                        ' identified only by its owner.
                        UserActions.Answer(Function(d) TypeOf owner(d) Is ColorDialog,
                                           Sub(d)
                                               CType(owner(d), ColorDialog).Color = Color.LightGreen
                                               ClickButton(d, "OK")
                                           End Sub)
                        uc.clrbtnTextboxes.PerformClick()
                        ' Colours are compared by ARGB value, since a named Color and an equal
                        ' ARGB Color are not Equal.
                        Assert.Equal(Color.LightGreen.ToArgb, modKrypton.SelectTextColor.ToArgb)
                        Assert.Equal(Color.LightGreen.ToArgb, uc.txtTest.StateActive.Back.Color1.ToArgb)
                        UserActions.Answer(Of frmInpBoxEx)(Sub(d)
                                                               ' The back colour of the input dialog's inner
                                                               ' TextBox shows whether the dialog took the picked
                                                               ' colour.
                                                               entered = d.txtInput.TextBox.BackColor
                                                               ClickButton(d, "Abbrechen")
                                                           End Sub)
                        f.btnProxy.PerformClick()
                    End Sub)
        ' The colour is saved as its ARGB integer in text form.
        Assert.Equal(CStr(Color.LightGreen.ToArgb), Setting("SelectTextColor"))
        Assert.Equal(Color.LightGreen.ToArgb, entered.ToArgb)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub QuickInfosOffForControlAndPlanner()
        TestHost.Start()
        WithOptions(Sub(f, uc)
                        ' Quick infos start active. Unchecking the box turns off both the
                        ' control's tooltip and the planner's.
                        Assert.True(f.ttForm.Active)
                        uc.cbShowQuickInfos.Checked = False
                        Assert.False(uc.ttForm.Active)
                        Assert.False(f.ttForm.Active)
                    End Sub)
        Assert.Equal("0", Setting("ShowQuickInfos"))
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub LoggingAndLogFileButtons()
        TestHost.Start()
        IO.File.Delete(LogFile)
        Dim clip As String = ""
        WithOptions(Sub(f, uc)
                        ' Checking the box switches logging on, so the WriteLOG call that follows
                        ' writes to the file.
                        uc.cbDoProto.Checked = True
                        modOBVATOSubs.WriteLOG("Testeintrag")
                        ' Copying the log shows a confirmation message, which is answered with OK.
                        UserActions.AnswerMessage("OK")
                        uc.btnLOGClipboard.PerformClick()
                        clip = Clipboard.GetText()
                        ' Editor and folder: Windows programs, their calls fail quietly here.
                        uc.btnLOGNotepad.PerformClick()
                        uc.btnLOGExplorer.PerformClick()
                        ' The delete question is answered "Ja", so the file is removed.
                        UserActions.AnswerMessage("Ja")
                        uc.btnLOGDelete.PerformClick()
                    End Sub)
        Assert.Equal("1", Setting("DoProto"))
        ' The copied text holds the entry after " - ", so the clipboard received the log content.
        Assert.Contains(" - Testeintrag", clip)
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Inhalt aus LOG-Datei wurde in Zwischenablage kopiert..."))
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("LOG-Datei wirklich löschen?"))
        ' While the log existed, no button may report it as not found.
        Assert.DoesNotContain(UserActions.Shown, Function(s) s.Contains("nicht gefunden..."))
        Assert.False(IO.File.Exists(LogFile))
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub DeleteDeclinedAndMissingLogFile()
        TestHost.Start()
        ' A log with content is written, so the declined delete has a file to keep.
        IO.File.WriteAllText(LogFile, "Eintrag")
        WithOptions(Sub(f, uc)
                        ' Answering "Nein" must leave the file in place.
                        UserActions.AnswerMessage("Nein")
                        uc.btnLOGDelete.PerformClick()
                        Assert.True(IO.File.Exists(LogFile))
                        IO.File.Delete(LogFile)
                        ' With the file gone, each of the three buttons shows a not-found message,
                        ' and each needs its own OK answer.
                        For Each b In {uc.btnLOGNotepad, uc.btnLOGClipboard, uc.btnLOGDelete}
                            UserActions.AnswerMessage("OK")
                            b.PerformClick()
                        Next
                    End Sub)
        ' Exactly three not-found messages, one per button.
        Assert.Equal(3, UserActions.Shown.Where(Function(s) s.EndsWith(": LOG-Datei nicht gefunden...")).Count)
        TestHost.Shutdown()
    End Sub

    <Fact>
    Public Sub LanguageGermanOnly()
        TestHost.Start()
        WithOptions(Sub(f, uc)
                        ' German is checked and English cannot be chosen.
                        Assert.True(uc.rbGerman.Checked)
                        Assert.False(uc.rbEnglish.Enabled)
                    End Sub)
        TestHost.Shutdown()
    End Sub
End Class
