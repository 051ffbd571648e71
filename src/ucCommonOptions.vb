' Implements an options panel that loads saved preferences, shows them in its selectors and
' applies them at once, and offers tools for the error log file. Load reads each value with
' GetSetting and sets the matching control, which fires that control's change handler. The Startup
' flag stays True until Load ends, so those handler runs apply the value without writing it back.
' Later user changes go through the same handlers, which apply the value to the global Krypton
' manager, the group boxes, the host's task panes or the host form's pnlMain, then save it with
' SaveSetting. The host hears of changes through the ucCO_ events.
Option Explicit On

Imports System.IO

Public Class ucCommonOptions

    ''' <summary>
    ''' True while Load runs; every handler that checks it returns before SaveSetting, so values
    ''' read at startup are not saved again.
    ''' </summary>
    Private Startup As Boolean = True
    ''' <summary>
    ''' Filled by the host through theTaskpanes; each element is used late-bound and needs a
    ''' PaletteMode property and a Refresh method.
    ''' </summary>
    Private m_Taskpanes() As Object

    ''' <summary>
    ''' Host form, found in Load; the gradient handlers look up "pnlMain" on it by name.
    ''' </summary>
    Private MyForm As Object

    Public Property theTaskpanes() As Object
        Get
            theTaskpanes = m_Taskpanes
        End Get
        Set(ByVal value As Object)
            m_Taskpanes = value
        End Set
    End Property

    Public Event ucCO_QuickInfoStateChanged(ByVal blnFlag As Boolean)
    Public Event ucCO_TaskPalChanged(ByVal pm As ComponentFactory.Krypton.Toolkit.PaletteMode)
    Public Event ucCO_LanguageChanged(ByVal strLang As String)
    Public Event ucCO_BackSettingsChanged(ByVal iVariant As Integer, ByVal iDegrees As Integer)

    ''' <summary>
    ''' Each step's errors are skipped, so a setting that cannot be read or applied leaves that
    ''' control as it was and Load goes on.
    ''' </summary>
    Private Sub ucCommonOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        Dim strLang, strSetting As String
        Dim intTheme As Integer

        ' Uses whatever value CurrLang holds on entry; it is read from the saved settings further
        ' down.
        If CurrLang Then
            strLang = GetSetting("DranoNia", "OlEMPlaner2012", "LangCode", "de-DE")
            SwitchToLanguage(Me, strLang, ttForm)
        End If

        ' Fits the control to the right edge of grpProto and the bottom edge of grpOptics.
        Me.Width = grpProto.Left + grpProto.Width
        Me.Height = grpOptics.Top + grpOptics.Height

        ' Must be set before clGradients gets its index below, because that handler returns at
        ' once while MyForm is Nothing.
        MyForm = Me.ParentForm
        If MyForm Is Nothing Then MyForm = Me.FindForm

        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "PaletteMode", "-1")
        ' With no saved palette, picks a default from GetApplicationVersion() - 10: 0 and 1 give
        ' "0" and "1", and other results outside 0, 1, 2 and 4 give "2". For 2 and 4, the Theme
        ' registry value under the 12.0 or 14.0 Common key picks one of three values, e.g. Theme 2
        ' with result 4 gives "6".
        If strSetting = "-1" Then
            Select Case GetApplicationVersion() - 10
                Case 0
                    strSetting = "0"
                Case 1
                    strSetting = "1"
                Case 2
                    intTheme = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Office\12.0\Common", "Theme", "1")
                    strSetting = Choose(intTheme, "2", "3", "4")
                Case 4
                    intTheme = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Office\14.0\Common", "Theme", "1")
                    strSetting = Choose(intTheme, "5", "6", "7")
                Case Else
                    strSetting = "2"
            End Select
        End If
        ' Raises clPaletteMode_SelectedIndexChanged, which sets the global palette and also moves
        ' clTaskPal. The task palette lines below therefore come after this one, so they can set
        ' clTaskPal again.
        clPaletteMode.SelectedIndex = Val(strSetting)

        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "Gradient", "-1")
        If strSetting = "-1" Then strSetting = "4"
        clGradients.SelectedIndex = CInt(strSetting)

        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "GradientAngle", "-135")
        btnCurrAngle.Text = strSetting

        ' With no saved task palette, the default comes from the general palette index. The value
        ' is shifted by one because clTaskPal entry 0 means "follow the general theme". Example:
        ' palette index 3 gives "2" and then clTaskPal index 3.
        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "TaskpanesPalette", "-1")
        If strSetting = "-1" Then
            Select Case clPaletteMode.SelectedIndex
                Case 0
                    strSetting = "5"
                Case 1
                    strSetting = "0"
                Case 2
                    strSetting = "5"
                Case 3
                    strSetting = "2"
                Case 4
                    strSetting = "3"
                Case 5
                    strSetting = "5"
                Case 6
                    strSetting = "2"
                Case 7
                    strSetting = "3"
                Case 8
                    strSetting = "0"
                Case 9
                    strSetting = "0"
            End Select
            clTaskPal.SelectedIndex = Val(strSetting) + 1
        Else
            If CDbl(strSetting) = 0 Then
                clTaskPal.SelectedIndex = Val(strSetting)
            Else
                clTaskPal.SelectedIndex = Val(strSetting)
            End If
        End If

        ' The default is Moccasin's ARGB integer. Int(Val(...)) turns the stored text back into
        ' that number, and negative ARGB values keep their sign.
        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "SelectTextColor", Drawing.Color.Moccasin.ToArgb)
        clrbtnTextboxes.SelectedColor = Drawing.Color.FromArgb(Int(Val(strSetting)))
        txtTest.StateActive.Back.Color1 = SelectTextColor

        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "CurrLang", "0")
        CurrLang = Val(strSetting)
        ' English is disabled and German is always checked. The CheckedChanged this raises returns
        ' early because Startup is still True.
        rbEnglish.Enabled = False
        rbGerman.Checked = True

        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "DoProto", "0")
        DoProto = (strSetting = "1")
        cbDoProto.Checked = DoProto

        ' The tooltip shows the full log path and the label shows only the file name.
        ttForm.SetToolTip(lblLOGPath, AppDataPath() & "ErrorLOG.txt")
        lblLOGPath.Text = "ErrorLOG.txt"

        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "ShowQuickInfos", "1")
        DoQuickInfos = (strSetting = "1")
        cbShowQuickInfos.Checked = DoQuickInfos

        ' Tooltips follow the same saved ShowQuickInfos flag.
        ttForm.Active = (strSetting = "1")

        ' Called directly because the selector's event does not fire when the index set above
        ' equals the current one. Without it the groups and task panes would not get the palette.
        clTaskPal_SelectedIndexChanged(clTaskPal, Nothing)

        ' Cleared last, so from here on every handler saves its value.
        Startup = False
    End Sub

    Private Sub SwitchLanguage()

        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Both radio buttons raise this on each switch, one unchecking and one checking. The Checked
    ''' test lets only the newly checked one through. sender is late-bound.
    ''' </summary>
    Private Sub rbDEEN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGerman.CheckedChanged, rbEnglish.CheckedChanged

        If Startup Or Not sender.Checked Then Exit Sub

        SwitchLanguage()

    End Sub

    Private Sub lblLOGPath_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLOGPath.LinkClicked

        btnLOGNotepad_Click(btnLOGNotepad, Nothing)

    End Sub
    ''' <summary>
    ''' Lists every COM add-in of gobjApplication as description and On/Off, copies the list to the
    ''' clipboard and shows it. The messages use German when CurrLang is 0 and English otherwise.
    ''' </summary>
    Private Sub btnAddIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddIns.Click

        On Error Resume Next

        Dim app, aItem As Object, theMsg As String

        app = gobjApplication
        ' Under On Error Resume Next, Err.Number is the only signal that the application object
        ' could not be obtained.
        If Err.Number <> 0 Then
            Beep()
            MsgBox(GetApplicationName() & IIf(CurrLang = 0, " nicht gefunden...", " not running..."), _
                MsgBoxStyle.Exclamation, txtTitel)
        Else

            theMsg = GetApplicationName() & "-Add-Ins:" & vbCrLf & vbCrLf
            For Each aItem In app.COMAddIns

                theMsg = theMsg & aItem.Description & " (" & IIf(aItem.Connect, "On", "Off") & ")" & vbCrLf

            Next

            My.Computer.Clipboard.SetText(theMsg)
            Beep()
            MsgBox(theMsg & vbCrLf & IIf(CurrLang = 0, "Aufstellung wurde in die Zwischenablage kopiert und kann nun in eine Nachricht an den Kundenservice eingefügt werden...", _
                "List was copied to clipboard and may now be inserted into a mail to customer service..."), MsgBoxStyle.Information, txtTitel)

        End If

        ' Releases the late-bound COM references.
        aItem = Nothing
        app = Nothing

    End Sub
    Private Sub btnLOGExplorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLOGExplorer.Click

        On Error Resume Next

        Dim strAppPath As String

        ' Sends the button WM_KILLFOCUS so it handles losing focus before the external program
        ' opens.
        SendMessage(btnLOGExplorer.Handle, WM_KILLFOCUS, 0, 0)

        strAppPath = AppDataPath()

        Shell("explorer.exe """ & strAppPath & """", AppWinStyle.NormalFocus)

    End Sub
    Private Sub btnLOGNotepad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLOGNotepad.Click

        On Error Resume Next

        Dim strAppPath As String, strLogPath As String

        SendMessage(btnLOGNotepad.Handle, WM_KILLFOCUS, 0, 0)

        strAppPath = AppDataPath()
        strLogPath = strAppPath & "ErrorLOG.txt"
        ' Dir returns an empty string when the file does not exist.
        If Dir(strLogPath) = "" Then
            MsgBoxError(IIf(CurrLang = 0, "LOG-Datei nicht gefunden...", "LOG file not found..."), "")
        Else
            Shell("notepad.exe """ & strLogPath & """", AppWinStyle.MaximizedFocus)
        End If

    End Sub
    Private Sub btnLOGClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLOGClipboard.Click

        On Error Resume Next

        Dim fs As FileStream, sr As StreamReader
        Dim strAppPath As String, strLogPath As String, theContents As String

        SendMessage(btnLOGClipboard.Handle, WM_KILLFOCUS, 0, 0)

        strAppPath = AppDataPath()
        strLogPath = strAppPath & "ErrorLOG.txt"
        If Dir(strLogPath) = "" Then
            MsgBoxError(IIf(CurrLang = 0, "LOG-Datei nicht gefunden...", "LOG file not found..."), "")
            Exit Sub
        End If

        ' Reads the whole log. Closing the StreamReader also closes the FileStream it wraps.
        fs = New FileStream(strLogPath, FileMode.Open, FileAccess.Read)
        sr = New StreamReader(fs)
        theContents = sr.ReadToEnd
        sr.Close()

        With My.Computer.Clipboard
            ' Clipboard.SetText raises an error for an empty string. With an empty log, that error
            ' is skipped and the info message still appears.
            .SetText(theContents)
        End With

        MsgBoxInfo(IIf(CurrLang = 0, "Inhalt aus LOG-Datei wurde in Zwischenablage kopiert...", "Contents of LOG file copied to clipboard..."), "", 0)

    End Sub
    Private Sub btnLOGDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLOGDelete.Click

        On Error Resume Next

        Dim strAppPath As String, strLogPath As String, theMsg As String

        SendMessage(btnLOGDelete.Handle, WM_KILLFOCUS, 0, 0)

        strAppPath = AppDataPath()
        strLogPath = strAppPath & "ErrorLOG.txt"
        If Dir(strLogPath) = "" Then
            MsgBoxError(IIf(CurrLang = 0, "LOG-Datei nicht gefunden...", "LOG file not found..."), "")
            Exit Sub
        End If
        theMsg = IIf(CurrLang = 0, "LOG-Datei wirklich löschen?", "Realy delete LOG file?") & vbCrLf & vbCrLf & strLogPath
        ' Deletes only after the user confirms.
        If Not MsgBoxJN(theMsg, eIcons.vbQuestion) Then Exit Sub

        Kill(strLogPath)
        ' Kill errors are skipped, so the file is checked again. The sound plays only if the file
        ' is really gone.
        If Dir(strLogPath) = "" Then PlayWave("SystemAsterisk", SND_ASYNC)

    End Sub

    Private Sub cbDoProto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDoProto.CheckedChanged

        If Startup Then Exit Sub
        SaveSetting("DranoNia", "OlEMPlaner2012", "DoProto", IIf(cbDoProto.Checked, "1", "0"))
        DoProto = cbDoProto.Checked

    End Sub

    ''' <summary>
    ''' Moves the selection by theDirection and wraps at both ends. Example: with 11 items, index 10
    ''' plus 1 goes to 0, and index 0 minus 1 goes to 10. An empty list gives an index that cannot
    ''' be set; the error is skipped.
    ''' </summary>
    Public Sub SpinCombo(ByVal aCombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox, ByVal theDirection As Integer)
        On Error Resume Next

        Dim intIndex As Integer

        intIndex = aCombo.SelectedIndex
        intIndex += theDirection
        If intIndex < 0 Then
            intIndex = aCombo.Items.Count - 1
        Else
            If intIndex > aCombo.Items.Count - 1 Then
                intIndex = 0
            End If
        End If
        aCombo.SelectedIndex = intIndex

    End Sub
    Private Sub clPaletteMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clPaletteMode.SelectedIndexChanged
        On Error Resume Next

        Dim intPalMode As Integer
        Dim pmm As ComponentFactory.Krypton.Toolkit.PaletteModeManager

        intPalMode = clPaletteMode.SelectedIndex

        ' Maps list positions 0 to 10 to PaletteModeManager values. Any other index leaves pmm at
        ' its default value.
        Select Case intPalMode
            Case 0
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.ProfessionalSystem
            Case 1
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.ProfessionalOffice2003
            Case 2
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Office2007Blue
            Case 3
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Office2007Silver
            Case 4
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Office2007Black
            Case 5
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Office2010Blue
            Case 6
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Office2010Silver
            Case 7
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Office2010Black
            Case 8
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.SparkleBlue
            Case 9
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.SparkleOrange
            Case 10
                pmm = ComponentFactory.Krypton.Toolkit.PaletteModeManager.SparklePurple
        End Select
        gobjKryptonManager.GlobalPaletteMode = pmm
        ' PaletteMode counts one higher than PaletteModeManager, so this selects the matching
        ' explicit entry in clTaskPal. Changing the general theme therefore resets the task
        ' palette and runs its handler.
        clTaskPal.SelectedIndex = pmm + 1

        If Startup Then Exit Sub
        SaveSetting("DranoNia", "OlEMPlaner2012", "PaletteMode", intPalMode)

    End Sub
    Private Sub btnPrevPal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevPal.Click

        SpinCombo(clPaletteMode, -1)

    End Sub
    Private Sub btnNextPal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextPal.Click

        SpinCombo(clPaletteMode, 1)

    End Sub
    Private Sub clTaskPal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clTaskPal.SelectedIndexChanged

        On Error Resume Next

        Dim intTaskPal As Integer, pm As ComponentFactory.Krypton.Toolkit.PaletteMode
        Dim grps(), aGroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
        Dim aPanel As Object


        intTaskPal = clTaskPal.SelectedIndex

        Select Case intTaskPal
            Case 0
                ' Entry 0 follows the current general theme instead of fixing a palette. PaletteMode
                ' counts one higher than PaletteModeManager (its 0 is Global).
                pm = gobjKryptonManager.GlobalPaletteMode + 1
            Case 1
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.ProfessionalSystem
            Case 2
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.ProfessionalOffice2003
            Case 3
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2007Blue
            Case 4
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2007Silver
            Case 5
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2007Black
            Case 6
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2010Blue
            Case 7
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2010Silver
            Case 8
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2010Black
            Case 9
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.SparkleBlue
            Case 10
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.SparkleOrange
            Case 11
                pm = ComponentFactory.Krypton.Toolkit.PaletteMode.SparklePurple
        End Select

        ' The host is told before this control's own groups and the task panes are updated.
        RaiseEvent ucCO_TaskPalChanged(pm)

        grps = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox() {grpLanguage, grpProto, grpOptics}
        For Each aGroup In grps
            aGroup.PaletteMode = pm
            aGroup.Refresh()
        Next

        ' Task panes are only updated once the host has assigned them.
        If Not theTaskpanes Is Nothing Then
            For Each aPanel In theTaskpanes
                aPanel.PaletteMode = pm
                aPanel.Refresh()
            Next
        End If

        If Startup Then Exit Sub
        ' Saves the index itself; Load reads it back and uses it without a shift.
        SaveSetting("DranoNia", "OlEMPlaner2012", "TaskpanesPalette", clTaskPal.SelectedIndex)

    End Sub
    Private Sub btnPrevTaskPal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevTaskPal.Click

        SpinCombo(clTaskPal, -1)

    End Sub
    Private Sub btnNextTaskPal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextTaskPal.Click

        SpinCombo(clTaskPal, 1)

    End Sub

    ''' <summary>
    ''' Applies one of six fixed PaletteColorStyle values to the host's pnlMain, found by name and
    ''' used late-bound. It then shows the panel's current angle on btnCurrAngle.
    ''' </summary>
    Private Sub clGradients_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clGradients.SelectedIndexChanged
        On Error Resume Next

        If MyForm Is Nothing Then Exit Sub

        With MyForm.Controls("pnlMain")
            Select Case clGradients.SelectedIndex
                Case 0
                    .StateNormal.ColorStyle = CType(0, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
                Case 1
                    .StateNormal.ColorStyle = CType(13, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
                Case 2
                    .StateNormal.ColorStyle = CType(15, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
                Case 3
                    .StateNormal.ColorStyle = CType(17, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
                Case 4
                    .StateNormal.ColorStyle = CType(26, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
                Case 5
                    .StateNormal.ColorStyle = CType(20, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)

            End Select
            btnCurrAngle.Text = .StateNormal.ColorAngle
            .Refresh()

            ' Exit Sub inside the With block also skips both saves while loading.
            If Startup Then Exit Sub
            SaveSetting("DranoNia", "OlEMPlaner2012", "Gradient", clGradients.SelectedIndex)
            SaveSetting("DranoNia", "OlEMPlaner2012", "GradientAngle", .StateNormal.ColorAngle)

        End With

    End Sub
    ''' <summary>
    ''' Turns the gradient by 45 degrees. Below -360 it wraps to 360, e.g. -360 becomes -405 and
    ''' then 360. This is not guarded by Startup, so each click is saved.
    ''' </summary>
    Private Sub btnPrevGradient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevGradient.Click

        On Error Resume Next

        Dim intAngle As Integer

        With MyForm.Controls("pnlMain")
            intAngle = .StateNormal.ColorAngle - 45
            If intAngle < -360 Then
                intAngle = 360
            End If
            .StateNormal.ColorAngle = intAngle
            .Refresh()
            btnCurrAngle.Text = .StateNormal.ColorAngle
            SaveSetting("DranoNia", "OlEMPlaner2012", "GradientAngle", .StateNormal.ColorAngle)
        End With

    End Sub
    ''' <summary>
    ''' Turns the gradient by 45 degrees. Above 360 it wraps to -360, e.g. 360 becomes 405 and then
    ''' -360. Each click is saved.
    ''' </summary>
    Private Sub btnNextGradient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextGradient.Click

        On Error Resume Next

        Dim intAngle As Integer

        With MyForm.Controls("pnlMain")
            intAngle = .StateNormal.ColorAngle + 45
            If intAngle > 360 Then
                intAngle = -360
            End If
            .StateNormal.ColorAngle = intAngle
            .Refresh()
            btnCurrAngle.Text = .StateNormal.ColorAngle
            SaveSetting("DranoNia", "OlEMPlaner2012", "GradientAngle", .StateNormal.ColorAngle)
        End With

    End Sub
    ''' <summary>
    ''' Updates the global SelectTextColor and previews it on txtTest. Giving txtTest focus shows
    ''' its active state, which carries the new back color.
    ''' </summary>
    Private Sub clrbtnTextboxes_SelectedColorChanged(ByVal sender As Object, ByVal e As ComponentFactory.Krypton.Toolkit.ColorEventArgs) Handles clrbtnTextboxes.SelectedColorChanged

        On Error Resume Next

        SelectTextColor = e.Color

        txtTest.StateActive.Back.Color1 = SelectTextColor
        txtTest.Focus()

        If Startup Then Exit Sub
        SaveSetting("DranoNia", "OlEMPlaner2012", "SelectTextColor", e.Color.ToArgb)

    End Sub

    ''' <summary>
    ''' Updates the global flag, the tooltips and the host even while loading. Only saving waits for
    ''' Startup to end.
    ''' </summary>
    Private Sub cbShowQuickInfos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbShowQuickInfos.CheckedChanged
        On Error Resume Next

        DoQuickInfos = cbShowQuickInfos.Checked
        ttForm.Active = cbShowQuickInfos.Checked
        RaiseEvent ucCO_QuickInfoStateChanged(cbShowQuickInfos.Checked)

        If Startup Then Exit Sub
        SaveSetting("DranoNia", "OlEMPlaner2012", "ShowQuickInfos", IIf(cbShowQuickInfos.Checked, "1", "0"))

    End Sub
End Class
