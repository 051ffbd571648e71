#Region " Options "
' ----------------------------------------------------------------------------------------
Option Strict On
Option Explicit On
Option Infer Off
' ----------------------------------------------------------------------------------------
#End Region

#Region " Imports "
' ----------------------------------------------------------------------------------------
Imports System.Windows.Forms
' ----------------------------------------------------------------------------------------
#End Region


''' <summary>
''' Builds, shows and reads back custom modal message and input dialogs. Each call creates a fresh
''' form and localizes it. It then fills in the prompt, title, icon, optional checkbox and info
''' picture, and stacks the controls downward from the prompt label's height. After optionally
''' playing a sound, it shows the form modally and reads the answer from the form's Tag before
''' disposing it. MsgBoxJN, MsgBoxError and MsgBoxInfo only call MsgBoxEx with fixed buttons, icon,
''' default button or title, and the Test subs call both dialogs with sample text.
''' </summary>
Module modMsgBoxExInpBoxEx
  ' ----------------------------------------------------------------------------------------
  Public Enum eIcons As Integer
    vbInfo = 0
    vbQuestion = 1
    vbExclamation = 2
    vbStop = 3
    ''' <summary>
    ''' No Select Case branch in either dialog handles 4 or 5, so these values leave picIcon with
    ''' whatever image the form already has.
    ''' </summary>
    vbPCSec = 4
    vbLocker = 5
  End Enum

#Region " InpBoxEx "
  ' ----------------------------------------------------------------------------------------
  Public Function InpBoxEx(strPrompt As String, Optional strTitle As String = "Eingabe:", _
                   Optional strDefault As String = "", Optional intIcon As eIcons = eIcons.vbQuestion, _
                   Optional strOKText As String = "OK", Optional strInfos As String = "", _
                   Optional ShowCheckbox As Boolean = False, Optional CheckboxText As String = "", _
                   Optional CheckboxState As Boolean = False) As String

    ' Any runtime error skips to the next statement, so a failing step leaves that part of the
    ' dialog unchanged instead of aborting the call.
    On Error Resume Next
    Dim frmIpt As New frmInpBoxEx
    ' Localization runs first, so the caller's texts assigned below are applied after it.
    SwitchToLanguage(frmIpt, GlobalResources.LangCode, frmIpt.ttForm) 'Sprache anpassen

    With frmIpt
      .lblPrompt.Text = strPrompt
      ' A lone '&' is doubled so it displays literally, but only if no '&&' occurs anywhere: 'A &
      ' B' becomes 'A && B', while 'A && B & C' stays unchanged.
      If InStr(strTitle, "&") <> 0 And InStr(strTitle, "&&") = 0 Then
        strTitle = Replace$(strTitle, "&", "&&")
      End If
      .Text = strTitle
      .txtInput.Text = strDefault
      .btnOK.Text = " " & strOKText & " "
      ' The info picture is shown only for a non-empty strInfos, and the text is kept in its Tag
      ' for the form's own use.
      .picInfo.Visible = (strInfos <> "")
      .picInfo.Tag = strInfos

      Select Case intIcon
        Case eIcons.vbQuestion : .picIcon.Image = .ilIcons.Images("Question")
        Case eIcons.vbInfo : .picIcon.Image = .ilIcons.Images("Info")
        Case eIcons.vbExclamation : .picIcon.Image = .ilIcons.Images("Exclamation")
        Case eIcons.vbStop : .picIcon.Image = .ilIcons.Images("Critical")
      End Select

      If ShowCheckbox Then
        .cbCheckbox.Text = CheckboxText
        .cbCheckbox.Checked = CheckboxState
        .cbCheckbox.Visible = True
      End If

      'Positionen festlegen
      .txtInput.Top = .lblPrompt.Top + .lblPrompt.Height + 16
      ' Everything is stacked with 16-pixel gaps: the textbox goes below the prompt, the checkbox
      ' (if shown) below the textbox, and the buttons at nY. For example, a prompt at Top 10 with
      ' Height 40 puts the textbox at 66.
      Dim nY As Integer

      If ShowCheckbox Then
        .cbCheckbox.Top = .txtInput.Top + .txtInput.Height + 16
        nY = .cbCheckbox.Top + .cbCheckbox.Height + 16
      Else
        nY = .txtInput.Top + .txtInput.Height + 16
      End If

      .btnCancel.Top = nY
      ' Buttons are right-aligned: Cancel sits 16 px from pnlMain's right edge, OK sits 5 px left
      ' of Cancel, and the info picture shares their row.
      .btnCancel.Left = (.pnlMain.Width - 16) - .btnCancel.Width
      .btnOK.Top = .btnCancel.Top
      .btnOK.Left = .btnCancel.Left - .btnOK.Width - 5
      .picInfo.Top = .btnOK.Top

      Dim strSound As String
      ' The sound setting defaults to "1", so sound is on when unset. Boing.wav is played
      ' asynchronously if it exists in the install folder; a missing file or an empty install path
      ' falls back to a system beep.
      strSound = GetSetting("DranoNia", "OlEMPlaner2012", "MsgSounds", "1")
      If strSound = "1" Then
        Dim strTmp As String
        strTmp = GetSetting("DranoNia", "OlEMPlaner2012", "InstallPath", "")
        If strTmp <> "" Then
          strTmp = AddSlash(strTmp) & "Boing.wav"
          If Dir(strTmp) <> "" Then PlayWave(strTmp, SND_ASYNC) Else Beep()
        Else
          Beep()
        End If
      End If

      ' ShowDialog blocks until the form closes, and the form itself puts the entered text into
      ' its Tag. Tag is read before Dispose.
      .ShowDialog()
      InpBoxEx = CStr(.Tag)
      .Dispose()
    End With
  End Function
#End Region

#Region " MsgBoxEx "
  ' ----------------------------------------------------------------------------------------
  Public Function MsgBoxEx(strPrompt As String, Optional arrButtons As Object() = Nothing, _
                   Optional intIcon As eIcons = eIcons.vbInfo, Optional DefBtn As Integer = 0, _
                   Optional EscBtn As Integer = 0, Optional ShowCheckbox As Boolean = False, _
                   Optional strTitle As String = "", Optional strInfos As String = "", _
                   Optional CheckBoxText As String = "", Optional XPos As Integer = -1, _
                   Optional YPos As Integer = -1, Optional TimeOutSeconds As Integer = 0) As Integer

    On Error Resume Next
    Dim btn As ComponentFactory.Krypton.Toolkit.KryptonButton
    ' Without a button list, a single "OK" button is shown.
    If arrButtons Is Nothing Then arrButtons = New Object() {"OK"}
    Dim frm As New frmMsgBoxEx
    SwitchToLanguage(frm, GlobalResources.LangCode, frm.ttForm) 'Sprache anpassen

    With frm
      ' Manual placement applies if either coordinate is given, and the missing one is centered on
      ' the primary screen's working area. For example, a working-area width of 1920 and a form
      ' width of 400 give XPos 760.
      If XPos <> -1 Or YPos <> -1 Then
        .StartPosition = FormStartPosition.Manual
        If XPos = -1 Then XPos = (Screen.PrimaryScreen.WorkingArea.Width - .Width) \ 2
        If YPos = -1 Then YPos = (Screen.PrimaryScreen.WorkingArea.Height - .Height) \ 2
        .Left = XPos
        .Top = YPos
      End If

      If strTitle <> "" Then
        If InStr(strTitle, "&") <> 0 And InStr(strTitle, "&&") = 0 Then
          strTitle = Replace$(strTitle, "&", "&&")
        End If
        .Text = strTitle
      End If
      .lblPrompt.Text = strPrompt
      If CheckBoxText <> "" Then .cbDontShow.Text = CheckBoxText
      ' The checkbox is placed below the prompt even when it stays hidden.
      .cbDontShow.Top = .lblPrompt.Top + .lblPrompt.Height + 16

      .cbDontShow.Visible = ShowCheckbox

      .picInfo.Visible = (strInfos <> "")
      .picInfo.Tag = strInfos

      Select Case intIcon
        Case eIcons.vbQuestion : .picIcon.Image = .ilIcons.Images("Question")
        Case eIcons.vbInfo : .picIcon.Image = .ilIcons.Images("Info")
        Case eIcons.vbExclamation : .picIcon.Image = .ilIcons.Images("Exclamation")
        Case eIcons.vbStop : .picIcon.Image = .ilIcons.Images("Critical")
      End Select

      Dim co As Integer
      ' The button row starts 8 px below a visible checkbox, or 32 px below the prompt otherwise.
      If ShowCheckbox Then co = .cbDontShow.Top + .cbDontShow.Height + 8 Else co = .lblPrompt.Top + .lblPrompt.Height + 32
      Dim pnlMain As Panel = .pnlMain
      Dim nXPos As Integer = .lblPrompt.Left + .lblPrompt.Width
      ' Buttons are laid out right to left, starting at the prompt label's right edge. Entry i
      ' fills the control named "btn" & (i+1), so each entry needs a matching btnN on pnlMain.
      ' Each width is text width + 24, at least 60, with 8 px gaps. For example, an edge at 350
      ' with widths 70 and 60 gives Lefts 272 and 204.
      For i As Integer = UBound(arrButtons) To LBound(arrButtons) Step -1
        btn = CType(pnlMain.Controls("btn" & CStr(i + 1)), ComponentFactory.Krypton.Toolkit.KryptonButton)
        With btn
          .Visible = True
          .Text = " " & arrButtons(i).ToString & " "
          Dim w As Integer = CInt(GetTextWidth(.Text, btn) + 24.0F)
          If w < 60 Then w = 60
          .Width = w
          nXPos = nXPos - w - 8
          .Top = co
          .Left = nXPos
        End With
      Next i

      ' The info picture is aligned with the button row, taken from btn1.
      .picInfo.Top = pnlMain.Controls("btn1").Top

      Dim strFN As String
      ' DefBtn and EscBtn are 1-based button numbers, and 0 means none. The default button becomes
      ' AcceptButton and gets the focus, and the Esc button becomes CancelButton.
      If DefBtn <> 0 Then
        btn = CType(pnlMain.Controls("btn" & CStr(DefBtn)), ComponentFactory.Krypton.Toolkit.KryptonButton)
        .AcceptButton = btn
        btn.Select()
        btn.Focus()
      End If

      If EscBtn <> 0 Then
        btn = CType(pnlMain.Controls("btn" & CStr(EscBtn)), ComponentFactory.Krypton.Toolkit.KryptonButton)
        .CancelButton = btn
      End If

      Dim strSound As String
      strSound = GetSetting("DranoNia", "OlEMPlaner2012", "MsgSounds", "1")
      If strSound = "1" Then
        strFN = GetSetting("DranoNia", "OlEMPlaner2012", "InstallPath", "")
        If strFN <> "" Then
          ' Info and question icons play Boing.wav, and every other icon plays Oops.wav.
          If intIcon = eIcons.vbInfo Or intIcon = eIcons.vbQuestion Then
            strFN = AddSlash(strFN) & "Boing.wav"
          Else
            strFN = AddSlash(strFN) & "Oops.wav"
          End If
          If Dir(strFN) <> "" Then PlayWave(strFN, SND_ASYNC) Else Beep()
        Else
          Beep()
        End If
      End If

      ' The interval is set only for a positive timeout; otherwise tmrAutoClose keeps the form's
      ' own setting.
      If TimeOutSeconds > 0 Then .tmrAutoClose.Interval = TimeOutSeconds * 1000
      .ShowDialog()
      ' Tag is parsed with Val, so a Tag without a leading number gives 0.
      MsgBoxEx = CInt(Val(.Tag))
      .Dispose()
    End With
  End Function
#End Region

#Region " MsgBoxJN "
  ' ----------------------------------------------------------------------------------------
  Public Function MsgBoxJN(strQuestion As String, Optional ICO As eIcons = eIcons.vbQuestion) As Boolean
    On Error Resume Next
    ' "Ja" is button 1 and "Nein" is button 2. Both Enter and Esc map to button 2, so the result
    ' is True only when button 1 is returned.
    MsgBoxJN = (MsgBoxEx(strQuestion, New Object() {"Ja", "Nein"}, ICO, 2, 2, , txtTitel) = 1)
  End Function
#End Region

#Region " MsgBoxError "
  ' ----------------------------------------------------------------------------------------
  Public Sub MsgBoxError(strMsg As String, Optional strTitle As String = "")
    On Error Resume Next
    ' An empty title falls back to txtTitel. DoEvents lets pending window messages be processed
    ' after the dialog closes.
    If strTitle = "" Then strTitle = txtTitel
    MsgBoxEx(strMsg, , eIcons.vbExclamation, , , , strTitle)
    DoEvents()
  End Sub
#End Region

#Region " MsgBoxInfo "
  ' ----------------------------------------------------------------------------------------
  Public Sub MsgBoxInfo(strMsg As String, Optional strTitle As String = "", Optional TimeOutSeconds As Integer = 0)
    On Error Resume Next
    If strTitle = "" Then strTitle = txtTitel
    ' Shows a single OK button as the default, uses the default position (-1, -1) and passes the
    ' optional auto-close timeout through.
    MsgBoxEx(strMsg, , , 1, , , strTitle, , , -1, -1, TimeOutSeconds)
    DoEvents()
  End Sub
#End Region

#Region " Tests "
  ' ----------------------------------------------------------------------------------------
  Public Sub TestIPE()
    On Error Resume Next
    Dim strAntwort As String

    ' An empty result is reported as either nothing entered or Cancel, so the two cases are not
    ' told apart here.
    strAntwort = InpBoxEx("Bitte geben Sie irgendwas ein - dies ist nur ein Test, der im Final Release wieder rausfliegt!", _
                        txtTitel,
                        "Testeingabe",
                        eIcons.vbQuestion,
                        "Fein!",
                        )
    If strAntwort = "" Then
      MsgBoxEx("Sie haben nichts eingegeben oder auf 'Abbrechen' geklickt...")
    Else
      MsgBoxEx("Sie haben '" & strAntwort & "' eingegeben und auf OK geklickt...")
    End If
  End Sub

  ' ----------------------------------------------------------------------------------------
  Public Sub TestMBE()
    On Error Resume Next
    Dim i As Integer
    Dim arrButtons As Object() = New Object() {"Schaltfläche 1", "Schaltfläche 2", "Schaltfläche 3", "Abbrechen"}
    ' Shows four buttons, with button 1 as the default and button 4 bound to Esc.
    i = MsgBoxEx("Dies ist nur ein Test, der im Final Release wieder rausfliegt!", arrButtons, eIcons.vbExclamation, 1, 4, , txtTitel)
    i = MsgBoxEx("Es wurde auf Button " & CStr(i) & " geklickt...", New Object() {"OK", "Abbrechen"}, eIcons.vbInfo, 1, 2, True, txtTitel)
    ' Results above 256 are treated as the checkbox being checked, with the button number being i
    ' - 256.
    If i > 256 Then MsgBox("Checkbox aktiviert, btn= " & CStr(i - 256))

    ' Values 0 to 3 cover every icon the Select Case handles.
    For i = 0 To 3
      MsgBoxEx("Test für die Icons...", arrButtons, CType(i, eIcons), 1, 4, , txtTitel)
    Next i
  End Sub
#End Region


  ' ----------------------------------------------------------------------------------------
End Module
'--------------------------------------------------------------------------------------------
'--------------------------------------------------------------------------------------------
'--------------------------------------------------------------------------------------------
'--------------------------------------------------------------------------------------------
'--------------------------------------------------------------------------------------------
'--------------------------------------------------------------------------------------------
' EOF 
