' Holds the planner form's options page and games grid. Each option control stores its state with
' SaveSetting under one registry section, and skips storing while Startup is set so that loading
' values does not write them back. Changes to reminders, privacy and availability ask the user,
' then walk arrGames, look up each game's calendar appointment through FindApp and rewrite that
' one property. Time-zone changes store the setting and raise TimesChanged instead of touching
' appointments. Grid handlers sort on cell Tag values, edit the result and TV station of a game,
' and then hand the change to UpdateGameData and SaveData.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports TaltaNor.modOutlookSubs
Imports TaltaNor.modMsgBoxExInpBoxEx
Imports TaltaNor.modOBVATOSubs
Imports TaltaNor.modEMPlaner
Imports TaltaNor.modLicense

Partial Public Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' Swaps the GratisVers and EnterpriseVers flags. The caption is set to the mode that the next
    ''' click will switch to, then the title and SwitchUpdateMode are refreshed.
    ''' </summary>
    Private Sub btnSwitchUpdateMode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSwitchUpdateMode.Click
        On Error Resume Next

        If GratisVers Then
            GratisVers = False
            EnterpriseVers = True
            btnSwitchUpdateMode.Text = "Normal-Modus"
        Else
            GratisVers = True
            EnterpriseVers = False
            btnSwitchUpdateMode.Text = "Update-Modus"
        End If

        GetTitleText()
        ' Splits txtTitel at its last space: "A B C" gives the caption "A B" and TextExtra "C".
        Me.Text = Strings.Left(txtTitel, InStrRev(txtTitel, " ") - 1)
        TextExtra = Mid(txtTitel, InStrRev(txtTitel, " ") + 1)

        ' Runs only after the flags and the title texts are updated.
        SwitchUpdateMode()
    End Sub

    Private Sub btnForceUpdate_Click(sender As Object, _
                                   e As EventArgs) Handles btnForceUpdate.Click, btnUpdateFromDisk.Click

        'Bei gedrückter Strg-Taste vom Klick auf "Jetzt prüfen" wird das Versionsdatum zurückgesetzt 
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            SaveSetting("DranoNia", "OlEMPlaner2012", "LastUpdate", "1.1.1980")
        End If

        'Führt Update-Check durch

        If sender.Equals(btnForceUpdate) Then
            ' One handler serves both buttons; the flag passed to CheckForUpdate is False for
            ' btnForceUpdate and True for btnUpdateFromDisk.
            CheckForUpdate(False)
        Else
            CheckForUpdate(True)
        End If

    End Sub

    ''' <summary>
    ''' strMode picks the property to rewrite: "Reminders", "Private" or "DispAs". Any other value
    ''' changes nothing, but each found appointment is still saved and counted.
    ''' </summary>
    Public Sub UpdateExistingApps(ByVal strMode As String)

        Dim intResp As Integer
        Dim appTMP As Redemption.RDOAppointmentItem = Nothing
        Dim strMsg As String
        Dim arrGame As Object
        Dim intMinutes As Integer
        Dim intItemCount As Integer = 0
        Dim lngCount As Integer

        On Error Resume Next

        strMsg = "Sollen bereits eingetragene Termine entsprechend aktualisiert werden?"

        intResp = MsgBoxEx(strMsg, _
                           New Object() {"Kalender aktualisieren", "Nein"}, _
                           eIcons.vbQuestion, 0, 0, False, txtTitel, "", "", -1, -1, 0)

        ' Button 2 is "Nein", so declining leaves every appointment unchanged.
        If intResp = 2 Then Exit Sub

        With pbStatus
            .Minimum = 1
            ' The bar runs from 1 to the game count, so the loop sets index + 1 as its value.
            .Maximum = arrGames.Count
            .Visible = True
        End With
        lblStatus.Text = "Termine prüfen/aktualisieren..."
        Cursor.Current = Cursors.WaitCursor
        DoEvents()

        For lngCount = 0 To arrGames.Count - 1
            pbStatus.Value = lngCount + 1
            DoEvents()

            strMsg = arrGames.Item(lngCount)

            ' Each arrGames entry is pipe-separated, and field 1 holds the game's UTC start time.
            arrGame = Split(strMsg, "|")
            dtUTC = arrGame(1)

            If cbTimeZone.Checked Then
                ' spnTimeZone is an offset in minutes: a value of 120 turns a UTC start of 18:00
                ' into 20:00 local time. That local time must match the start the appointment was
                ' saved with, or FindApp misses it.
                dtLocal = DateAdd(DateInterval.Minute, CDbl(spnTimeZone.Value), dtUTC)
            Else
                dtLocal = dtUTC
            End If

            ' The billing key is "EMPlaner_" plus the 1-based index padded to two digits: index 0
            ' gives "EMPlaner_01", index 9 gives "EMPlaner_10".
            appTMP = FindApp(dtLocal, "EMPlaner_" & Format(lngCount + 1, "00"))
            If Not appTMP Is Nothing Then
                intItemCount += 1
                With appTMP
                    Select Case strMode

                        Case "Reminders"
                            If cbReminder.Checked Then
                                strMsg = clReminder.Text

                                ' Takes the number before the first space, then the first letter
                                ' after it as the unit. "S" multiplies by 60 and "T" by 1440, and
                                ' any other letter means minutes. A text such as "2 Stunden" would
                                ' give 2 and "S", so 120 minutes.
                                intMinutes = CInt(Val(Strings.Left(strMsg, InStr(strMsg, " ") - 1)))
                                strMsg = Mid(strMsg, InStr(strMsg, " ") + 1, 1)

                                If strMsg = "S" Then
                                    intMinutes = intMinutes * 60
                                ElseIf strMsg = "T" Then
                                    intMinutes = intMinutes * 24 * 60
                                End If

                                .ReminderMinutesBeforeStart = intMinutes
                                .ReminderSet = True
                                .ReminderPlaySound = True
                            Else
                                ' With reminders off, the reminder, its lead time and its sound
                                ' are all cleared.
                                .ReminderSet = False
                                .ReminderMinutesBeforeStart = 0
                                .ReminderPlaySound = False
                            End If

                        Case "Private"
                            .Sensitivity = IIf(cbPrivate.Checked, _
                                                Microsoft.Office.Interop.Outlook.OlSensitivity.olPrivate, _
                                                Microsoft.Office.Interop.Outlook.OlSensitivity.olNormal)

                        Case "DispAs"
                            ' The list index is written directly as BusyStatus, so the item order
                            ' in clDispAs must follow the Outlook busy-status values (free 0,
                            ' tentative 1, busy 2, out of office 3).
                            .BusyStatus = clDispAs.SelectedIndex

                    End Select

                    ' Saves each appointment right away, whether or not strMode matched a case.
                    .Save()
                End With
            End If
            DoEvents()
        Next
        pbStatus.Visible = False
        lblStatus.Text = ""
        Cursor.Current = Cursors.Default
        DoEvents()

        ' Releases the COM reference still held from the last lookup in the loop.
        If Not appTMP Is Nothing Then Marshal.ReleaseComObject(appTMP)

        ' The count includes every appointment FindApp found, not only those whose value actually
        ' changed.
        If intItemCount > 0 Then
            strMsg = CStr(intItemCount) & " EM-Termin(e) wurden aktualisiert..."
        Else
            strMsg = "Keine passenden EM-Termine gefunden..."
        End If

        Beep()
        MsgBoxEx(strMsg, Nothing, eIcons.vbInfo, 0, 0, False, txtTitel, "", "", -1, -1, 0)

    End Sub

    ''' <summary>
    ''' The dependent controls are enabled or disabled even during Startup; only storing the setting
    ''' and updating appointments are skipped.
    ''' </summary>
    Private Sub cbReminder_CheckedChanged(sender As Object, _
                                          e As EventArgs) Handles cbReminder.CheckedChanged
        On Error Resume Next

        clReminder.Enabled = cbReminder.Checked
        cbSendMail.Enabled = cbReminder.Checked
        txtSendMailAdr.Enabled = cbReminder.Checked

        DoEvents()
        If Startup Then Exit Sub

        ' Stored as "1" or "0", like the other check-box settings in this form.
        SaveSetting("DranoNia", "OlEMPlaner2012", "RActive", IIf(cbReminder.Checked, "1", "0"))

        UpdateExistingApps("Reminders")

    End Sub

    Private Sub clReminder_SelectedIndexChanged(sender As Object, _
                                                e As EventArgs) Handles clReminder.SelectedIndexChanged
        On Error Resume Next

        If Startup Then Exit Sub

        ' Stores the selected index, not its text, so the list order must stay stable across runs.
        SaveSetting("DranoNia", "OlEMPlaner2012", "RTime", CStr(clReminder.SelectedIndex))

        UpdateExistingApps("Reminders")

    End Sub

    Private Sub cbSendMail_CheckedChanged(sender As Object, _
                                          e As EventArgs) Handles cbSendMail.CheckedChanged
        txtSendMailAdr.Enabled = cbSendMail.Checked

        If Startup Then Exit Sub

        SaveSetting("DranoNia", "OlEMPlaner2012", "SendMail", IIf(cbSendMail.Checked, "1", "0"))

        If cbSendMail.Checked Then

            ' Moves focus to the address box so the user can type an address once mail is switched
            ' on.
            txtSendMailAdr.Focus()

        End If
    End Sub

    Private Sub txtSendMail_TextChanged(sender As Object, _
                                        e As EventArgs)

    End Sub

    Private Sub txtSendMail_Validated(sender As Object, _
                                      e As EventArgs) Handles txtSendMailAdr.Validated
        If Startup Then Exit Sub
        ' Stored on Validated, i.e. when focus leaves the box, rather than on every keystroke.
        SaveSetting("DranoNia", "OlEMPlaner2012", "SendMailAdr", Me.txtSendMailAdr.Text)
    End Sub

    Private Sub cbTimeZone_CheckedChanged(sender As Object, _
                                          e As EventArgs) Handles cbTimeZone.CheckedChanged

    End Sub

    ''' <summary>
    ''' All time-zone logic lives in CheckStateChanged; the CheckedChanged handler above is empty.
    ''' </summary>
    Private Sub cbTimeZone_CheckStateChanged(sender As Object, _
                                             e As EventArgs) Handles cbTimeZone.CheckStateChanged
        On Error Resume Next

        spnTimeZone.Enabled = cbTimeZone.Checked
        lblTimeZone.Enabled = cbTimeZone.Checked

        DoEvents()

        If Startup Then Exit Sub

        If cbTimeZone.Checked Then

            Dim strMsg As String = "Wenn Sie bereits EM-Termine eingetragen haben, sollten Sie diese VOR der Aktivierung der Zeitzonenkorrektur löschen, " & _
                        "da sie sonst später nicht korrekt aktualisiert oder zuverlässig gelöscht werden können!"
            Dim rsp As Integer

            rsp = MsgBoxEx(strMsg, _
                           New Object() {"Weiter", "Abbrechen"}, _
                           eIcons.vbExclamation, 0, 0, False, txtTitel, "", "", -1, -1, 0)
            If rsp = 2 Then
                ' Unchecking the box raises this handler again. Setting Startup around the revert
                ' makes that nested call only disable the controls, without asking again or
                ' storing anything.
                Startup = True
                cbTimeZone.Checked = False
                Startup = False
                Exit Sub
            End If

        End If

        SaveSetting("DranoNia", "OlEMPlaner2012", "TimeZone", IIf(cbTimeZone.Checked, "1", "0"))

        ' Existing appointments are not moved here; TimesChanged only marks the times as changed.
        TimesChanged = True

    End Sub

    Private Sub spnTimeZone_ValueChanged(sender As Object, _
                                         e As EventArgs) Handles spnTimeZone.ValueChanged
        If Startup Then Exit Sub

        ' Stores the same minute offset that UpdateExistingApps adds to each UTC start.
        SaveSetting("DranoNia", "OlEMPlaner2012", "TimeZoneCorr", CStr(spnTimeZone.Value))

        TimesChanged = True
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. The stored value depends on which button raised the
    ''' event, not on its Checked state.
    ''' </summary>
    Private Sub rbAutoUpdate_CheckedChanged(sender As Object, _
                                        e As EventArgs) Handles rbAutoUpdate.CheckedChanged, _
                                                                rbManuUpdate.CheckedChanged
        On Error Resume Next

        btnForceUpdate.Enabled = rbManuUpdate.Checked
        btnUpdateFromDisk.Enabled = rbManuUpdate.Checked

        If Startup Then Exit Sub

        Dim strTMP As String

        If sender.Equals(rbAutoUpdate) Then
            strTMP = "1"
        Else
            strTMP = "0"
        End If

        SaveSetting("DranoNia", "OlEMPlaner2012", "AutoUpdate", strTMP)
    End Sub

    Private Sub btnProxy_Click(sender As Object, e As EventArgs) Handles btnProxy.Click
        Dim strCurr As String
        Dim strNew As String

        ' The stored proxy is read first so that it appears as the default in the prompt.
        strCurr = GetSetting("DranoNia", "OlEMPlaner2012", "ProxyData", "")

        On Error Resume Next

        ' Repeats until the input is empty, is "*" or contains a colon. An input without a colon
        ' is shown again as the new default.
        Do
            Beep()

            strNew = InpBoxEx("Servername und Portnummer im Format 'servername:port' " & _
                              "(Beispiel: www.meinproxy.de:8080) eingeben. " & _
                              "Erfordert der Proxyserver eine Anmeldung, fügen Sie Benutzername und Kennwort per Komma getrennt " & _
                              "(Beispiel: www.meinproxy.de:8080,JSchmidt,geheim) hinzu. " & _
                              "Soll kein Proxy verwendet werden, geben Sie ein Sternchen '*' ein:", _
                              txtTitel, strCurr, eIcons.vbQuestion, "Übernehmen", "", False, "", False)

            ' An empty input leaves without storing anything and without the confirmation sound.
            If strNew = "" Then Exit Sub

            If strNew = "*" Then
                ' "*" clears the proxy by storing an empty string.
                SaveSetting("DranoNia", "OlEMPlaner2012", "ProxyData", "")
                Exit Do

            ElseIf Not strNew.Contains(":") Then
                Beep()
                MsgBoxEx("Eingabe enthält keine Portnummer!", Nothing, eIcons.vbExclamation, 0, 0, False, txtTitel, "", "", -1, -1, 0)
                strCurr = strNew
                Continue Do
            End If

            ' Expected format is server:port, optionally followed by a comma, a user name, another
            ' comma and a password; only the colon is checked.
            SaveSetting("DranoNia", "OlEMPlaner2012", "ProxyData", strNew)

            Exit Do
        Loop
        PlayWave("SystemAsterisk", SND_ASYNC)

    End Sub

    Private Sub cbAutoUpdateCal_CheckedChanged(sender As Object, _
                                      e As EventArgs) Handles cbAutoUpdateCal.CheckedChanged
        On Error Resume Next
        If Startup Then Exit Sub

        SaveSetting("DranoNia", "OlEMPlaner2012", "AutoUpdateCal", IIf(cbAutoUpdateCal.Checked, "1", "0"))

    End Sub
    Private Sub cbConfirmUpdates_CheckedChanged(sender As Object, _
                                                e As EventArgs) Handles cbConfirmUpdates.CheckedChanged
        On Error Resume Next

        If Startup Then Exit Sub

        SaveSetting("DranoNia", "OlEMPlaner2012", "ConfirmUpdates", IIf(cbConfirmUpdates.Checked, "1", "0"))
    End Sub

    Private Sub lblCalFolderPath_LinkClicked(sender As Object, _
                                             e As EventArgs) Handles lblCalFolderPath.LinkClicked
        On Error Resume Next

        ' The picker opens at the current calendar folder.
        Dim olCalFolder As Redemption.RDOFolder = objCalFolder

        olCalFolder = gobjRDO.PickFolder(objCalFolder, _
                                         "Kalender für Spieltermine:", _
                                         Me.Handle, , Microsoft.Office.Interop.Outlook.OlItemType.olAppointmentItem)
        ' On any error or a cancelled picker, the old folder stays in use.
        If Err.Number Or olCalFolder Is Nothing Then Exit Sub

        ' Releases the previous folder's COM reference before objCalFolder takes the new one.
        If Not objCalFolder Is Nothing Then Marshal.ReleaseComObject(objCalFolder)

        objCalFolder = olCalFolder
        ' The folder path is built with backslash separators, and that same text is what gets
        ' stored as CalFolder.
        lblCalFolderPath.Text = GetFolderPath(objCalFolder, "\")

        SaveSetting("DranoNia", "OlEMPlaner2012", "CalFolder", lblCalFolderPath.Text)
    End Sub

    Private Sub clDispAs_SelectedIndexChanged(sender As Object, _
                                              e As EventArgs) Handles clDispAs.SelectedIndexChanged
        If Startup Then Exit Sub

        SaveSetting("DranoNia", "OlEMPlaner2012", "DispAs", CStr(clDispAs.SelectedIndex))

        UpdateExistingApps("DispAs")

    End Sub

    Private Sub cbPrivate_CheckedChanged(sender As Object, _
                                         e As EventArgs) Handles cbPrivate.CheckedChanged
        On Error Resume Next

        If Startup Then Exit Sub

        SaveSetting("DranoNia", "OlEMPlaner2012", "Private", IIf(cbPrivate.Checked, "1", "0"))

        UpdateExistingApps("Private")

    End Sub
    Private Sub cbSounds_CheckedChanged(sender As Object, _
                                        e As EventArgs) Handles cbSounds.CheckedChanged
        On Error Resume Next

        btnStopSound.Enabled = cbSounds.Checked
        btnPlaySound.Enabled = cbSounds.Checked
        lblVolumneTXT.Enabled = cbSounds.Checked
        tbVolumne.Enabled = cbSounds.Checked

        ' Playback stops on uncheck even during Startup, since this runs before the Startup check.
        If Not cbSounds.Checked Then My.Computer.Audio.Stop()

        If Startup Then Exit Sub

        SaveSetting("DranoNia", "OlEMPlaner2012", "DoSounds", IIf(cbSounds.Checked, "1", "0"))


    End Sub

    Private Sub tbVolumne_Scroll(sender As Object, _
                                 e As EventArgs) Handles tbVolumne.Scroll

        On Error Resume Next

        If Startup Then Exit Sub

        ' Scales OrgVol by the slider percentage: OrgVol 80 and slider 50 give 40. CurrVol is
        ' stored, not the slider position.
        CurrVol = OrgVol / 100 * tbVolumne.Value

        clsAudioControl.SetVolume(CurrVol)

        ttForm.SetToolTip(tbVolumne, _
                          "Aktuelle Laustärke: " & tbVolumne.Value & "%")

        SaveSetting("DranoNia", "OlEMPlaner2012", "SoundVol", CStr(CurrVol))

    End Sub

    Private Sub btnSounds_Click(sender As Object, _
                                e As EventArgs) Handles btnPlaySound.Click, btnStopSound.Click
        On Error Resume Next

        If sender.Equals(btnStopSound) Then
            My.Computer.Audio.Stop()
            Exit Sub
        End If

        ' AppDataPath() is joined directly to the file name, so its result has to end with a path
        ' separator.
        Dim strSound As String = AppDataPath() & "Fanfare.wav"

        If File.Exists(strSound) Then
            ' If the wave file is missing, a plain beep plays instead.
            PlayWave(strSound, SND_ASYNC)
        Else
            Beep()
        End If
    End Sub

    Private Sub ucCommOptions_ucCO_QuickInfoStateChanged(blnFlag As Boolean) _
                                                  Handles ucCommOptions.ucCO_QuickInfoStateChanged
        On Error Resume Next

        ' Switches all of the form's tooltips on or off together.
        ttForm.Active = blnFlag
    End Sub

    Private Sub ucCommOptions_ucCO_TaskPalChanged(pm As ComponentFactory.Krypton.Toolkit.PaletteMode) _
                                           Handles ucCommOptions.ucCO_TaskPalChanged
        On Error Resume Next

        ' The same palette goes to the grid and to all three groups, and each is refreshed so the
        ' change shows at once.
        dgvGames.PaletteMode = pm
        dgvGames.Refresh()

        grpUpdates.PaletteMode = pm
        grpUpdates.Refresh()

        grpCalender.PaletteMode = pm
        grpCalender.Refresh()

        grpMisc.PaletteMode = pm
        grpMisc.Refresh()
    End Sub

    Private Sub picLogo_Click(sender As Object, _
                              e As EventArgs) Handles picLogo.Click
        ' Opens a web page whose anchor is the lower-cased application name.
        runURL("http://shop.example/katalog#" & LCase(GetApplicationName()))
    End Sub

    Private Sub btnInfo_Click(sender As Object, _
                              e As EventArgs) Handles btnInfo.Click
        ShowInfo()
    End Sub

    Private Sub btnHelp_Click(sender As Object, _
                              e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub btnLicense_Click(sender As Object, _
                                 e As EventArgs) Handles btnLicense.Click
        On Error Resume Next

        ShowLICDialog(Me)

    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnDone.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sorts on cell Tag values, not on displayed text. For other columns Handled stays False, so
    ''' the grid's default comparison applies.
    ''' </summary>
    Private Sub dgvGames_SortCompare(sender As Object, _
                                     e As DataGridViewSortCompareEventArgs) Handles dgvGames.SortCompare
        On Error Resume Next

        ' Group column: compares group Tags first and breaks ties with the dgvDateTime Tag, so
        ' games within a group stay in time order.
        If e.Column Is dgvGroup Then
            If dgvGames.Rows(e.RowIndex1).Cells(e.Column.Index).Tag > _
                dgvGames.Rows(e.RowIndex2).Cells(e.Column.Index).Tag Then
                e.SortResult = 1

            ElseIf dgvGames.Rows(e.RowIndex1).Cells(e.Column.Index).Tag < _
                   dgvGames.Rows(e.RowIndex2).Cells(e.Column.Index).Tag Then
                e.SortResult = -1

            Else
                e.SortResult = 0
            End If
            ' If the row values are equal, sort by DateTime.
            If e.SortResult = 0 Then
                If dgvGames.Rows(e.RowIndex1).Cells(dgvDateTime.Index).Tag > _
                    dgvGames.Rows(e.RowIndex2).Cells(dgvDateTime.Index).Tag Then
                    e.SortResult = 1

                ElseIf dgvGames.Rows(e.RowIndex1).Cells(dgvDateTime.Index).Tag < _
                       dgvGames.Rows(e.RowIndex2).Cells(dgvDateTime.Index).Tag Then
                    e.SortResult = -1

                Else
                    e.SortResult = 0
                End If
            End If
            ' Specify that the cells have been sorted.
            e.Handled = True
        ElseIf e.Column Is dgvDateTime Then
            ' Sort according to DateTime.
            If dgvGames.Rows(e.RowIndex1).Cells(e.Column.Index).Tag > _
                dgvGames.Rows(e.RowIndex2).Cells(e.Column.Index).Tag Then
                e.SortResult = 1

            ElseIf dgvGames.Rows(e.RowIndex1).Cells(e.Column.Index).Tag < _
                   dgvGames.Rows(e.RowIndex2).Cells(e.Column.Index).Tag Then
                e.SortResult = -1
            Else
                e.SortResult = 0
            End If
            ' Specify that the cells have been sorted.
            e.Handled = True
        End If
    End Sub

    Private Sub dgvGames_CellDoubleClick(sender As Object, _
                                         e As DataGridViewCellEventArgs) Handles dgvGames.CellDoubleClick
        On Error Resume Next

        ' Editing results and stations works only in EnterpriseVers; otherwise the user just hears
        ' a beep.
        If Not EnterpriseVers Then
            Beep()
            Exit Sub
        End If

        ' The row Tag is the game's index in the underlying data, which stays correct even after
        ' the grid is re-sorted.
        Dim intGameIdx As Integer = dgvGames.CurrentRow.Tag
        Dim strX As String
        Dim strHomeTeam As String
        Dim strAwayTeam As String
        Dim strResult As String
        Dim strStation As String

        If e.ColumnIndex = dgvResults.Index Then

            strX = dgvGames.CurrentCell.Value
            strHomeTeam = dgvGames.CurrentRow.Cells("dgvPlayers1").Value
            strAwayTeam = dgvGames.CurrentRow.Cells("dgvPlayers2").Value

            ' Team names that still contain "..." are treated as not yet decided, so no result can
            ' be entered.
            If strHomeTeam.Contains("...") Or strAwayTeam.Contains("...") Then
                Beep()
                MsgBoxEx("Bitte zuerst Mannschaften festlegen...", Nothing, eIcons.vbExclamation, 0, 0, False, txtTitel, "", "", -1, -1, 0)
                Exit Sub
            End If

            strResult = InpBoxEx("Bitte das Ergebnis der Begegnung eingeben:" & vbNewLine & vbNewLine & _
                                 strHomeTeam & "-" & strAwayTeam, _
                                 txtTitel, strX, eIcons.vbQuestion, "OK", "", False, "", False)

            If strResult = "" Then Exit Sub

            dgvGames.CurrentCell.Value = strResult
            ' Field 6 of the game record holds the result; the station below goes into field 5.
            UpdateGameData(intGameIdx, 6, strResult)
            SaveData()

        ElseIf e.ColumnIndex = dgvTV.Index Then

            ' The station abbreviation lives in the cell Tag, while the cell Value shows the image
            ' from GetResImage.
            strX = dgvGames.CurrentCell.Tag
            strStation = InpBoxEx("Bitte das Kürzel des Senders eingeben:" & vbNewLine & vbNewLine & _
                                  "ARD, ZDF, RTL...", _
                                  txtTitel, strX, eIcons.vbQuestion, "OK", "", False, "", False)

            If strStation = "" Then Exit Sub

            dgvGames.CurrentCell.Tag = strStation
            dgvGames.CurrentCell.Value = GetResImage(strStation)
            UpdateGameData(intGameIdx, 5, strStation)
            SaveData()

        Else
            Beep()
        End If

    End Sub

    Private Sub dgvGames_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvGames.CellMouseDown

        If e.Button = MouseButtons.Right Then
            ' A right-click on the column header (row -1) is ignored.
            If e.RowIndex = -1 Then Exit Sub

            ' Deselect all rows.
            For Each dgvRow As DataGridViewRow In dgvGames.SelectedRows
                dgvRow.Selected = False
            Next

            dgvGames.Rows(e.RowIndex).Selected = True
            ' Making the clicked cell current lets later actions work on the row that was
            ' right-clicked.
            dgvGames.CurrentCell = dgvGames.Rows(e.RowIndex).Cells(e.ColumnIndex)
            dgvGames.Focus()
        End If
        DoEvents()
    End Sub

    Private Sub dgvGames_ColumnHeadersHeightChanged(sender As Object, _
                                                    e As EventArgs) Handles dgvGames.ColumnHeadersHeightChanged
        On Error Resume Next
        ' Pins the header height at 23 whenever anything changes it.
        dgvGames.ColumnHeadersHeight = 23
    End Sub

    Private Sub dgvGames_CellContentClick(sender As Object, _
                                          e As DataGridViewCellEventArgs) Handles dgvGames.CellContentClick
        On Error Resume Next

        'War anfangs als CurrentCellDirtyStateChanged ausgeführt, 
        'aber das führt zu Inkonsistenzen


        If e.ColumnIndex = dgvSelected.Index Then

            ' Toggles the check value by hand and mirrors it into arrSelected, indexed by the
            ' row's game index rather than the grid position.
            dgvGames.CurrentCell.Value = Not dgvGames.CurrentCell.Value
            arrSelected(dgvGames.CurrentRow.Tag) = dgvGames.CurrentCell.Value
        End If

    End Sub

    ''' <summary>
    ''' Returns the first appointment in objCalFolder whose start time and Mileage match, and
    ''' optionally the billing key too. Returns Nothing if there is no match or the lookup fails.
    ''' </summary>
    Public Function FindApp(dtDate As Date, _
                            Optional strBI As String = "") As Redemption.RDOAppointmentItem

        Dim strDate As String
        Dim appTMP As Redemption.RDOAppointmentItem
        Dim olItems1 As Redemption.RDOItems = Nothing
        Dim olItems2 As Redemption.RDOItems = Nothing

        Try
            appTMP = Nothing

            ' Seconds are always written as 00, so dtDate is matched to the minute, as "yyyy-MM-dd
            ' HH:mm:00" in Restrict syntax.
            strDate = "Start='" & Format(dtDate, "yyyy-MM-dd HH:mm:00") & "' and Mileage='" & cstrMileage & "'"

            ' The optional BillingInformation clause narrows the match to one game's appointment.
            If Not strBI = "" Then strDate += " and BillingInformation='" & strBI & "'"

            olItems1 = objCalFolder.Items

            olItems2 = olItems1.Restrict(strDate)

            If Not olItems2 Is Nothing Then
                If olItems2.Count > 0 Then
                    ' Items are 1-based, so this takes the first match.
                    appTMP = olItems2.Item(1)
                    WriteLOG("Filter/Found: " & strDate)
                Else
                    WriteLOG("Filter/0: " & strDate)
                End If
            Else
                WriteLOG("Filter/Nothing: " & strDate)
            End If

            ' Both collections are released here; the returned appointment is left for the caller
            ' to release.
            If Not olItems2 Is Nothing AndAlso Marshal.IsComObject(olItems2) Then Marshal.ReleaseComObject(olItems2)

            If Not olItems1 Is Nothing AndAlso Marshal.IsComObject(olItems1) Then Marshal.ReleaseComObject(olItems1)

        Catch ex As Exception
            ' The error is logged and Nothing is returned, so callers treat a failure the same as
            ' no match.
            WriteLOG("FindApp: " & ex.Message & If(ex.InnerException Is Nothing, "", ": " & ex.InnerException.Message))
            appTMP = Nothing
        End Try

        Return appTMP

    End Function
End Class
