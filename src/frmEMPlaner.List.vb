' Fills the games grid and sets up the planner form: each game is a pipe-separated record in
' arrGames, read by index, filtered, and written to one grid row. FillList reads the display
' flags, the time-zone controls and the match filters (strMatchGames, dtMatchDate,
' strMatchPlayers, strMatchGroup), and the update flags MatchUpdate and arrUpdated. Load restores
' the options from the registry and calls LoadData before either CheckForUpdate or FillList. The
' display menu's Opening handler rebuilds its date and player submenus from the same arrays. Every
' handler uses On Error Resume Next, so a failing statement is skipped and execution carries on
' with the next one.
Option Explicit On

Imports System.ComponentModel
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator

Partial Public Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Match-Update 

    Public Sub FillList()
        ' Errors do not abort the fill: a bad record or a failed cell write is skipped, and the
        ' loop continues with the next statement.
        On Error Resume Next
        Dim strKey As String
        Dim dtCurrDate As Date
        Dim i As Integer
        Dim j As Integer
        Dim strGroup As String
        Dim strPlayers As String
        Dim strPlayer As String
        Dim arrGame As Object
        Dim strGame As String
        Dim dgv As KryptonDataGridView

        dgv = dgvGames
        ' The grid is rebuilt from scratch on each call, so rows always reflect the current
        ' filters.
        dgv.Rows.Clear()
        ' Record fields used here are 1 = UTC date/time, 2 and 3 = player codes, 4 = group key, 5
        ' = TV code, 6 = result, where "-:-" counts as not yet played.
        For i = 0 To MaxGames - 1
            strGame = arrGames(i)
            arrGame = Split(strGame, "|")
            ' In update mode, only games flagged in arrUpdated are shown; the checks below exclude
            ' further rows.
            If MatchUpdate And Not arrUpdated(i) Then Continue For
            If arrGame(6) <> "-:-" And Not DispGamesDone Then Continue For
            ' A game is hidden if either player code contains "~", unless DispOpenGames is set.
            If (arrGame(2).Contains("~") Or arrGame(3).Contains("~")) And Not DispOpenGames Then Continue For

            If strMatchGames <> "*" Then
                ' strMatchGames is a semicolon-wrapped index list, or "*" for all; with ";3;7;",
                ' index 7 matches via ";7;", and index 1 cannot falsely match "17".
                If InStr(strMatchGames, ";" & i & ";") = 0 Then Continue For
            End If
            dtUTC = CDate(arrGame(1))
            If cbTimeZone.Checked Then
                ' spnTimeZone holds an offset in minutes; a value of 120 turns 16:00 UTC into
                ' 18:00.
                dtLocal = DateAdd(DateInterval.Minute, CDbl(spnTimeZone.Value), dtUTC)
            Else
                dtLocal = dtUTC
            End If

            ' The year 1980 means no date filter; DateSerial drops the time, so only the calendar
            ' day is compared.
            If dtMatchDate.Year <> 1980 Then
                dtCurrDate = DateSerial(dtLocal.Year, dtLocal.Month, dtLocal.Day)
                If dtCurrDate <> dtMatchDate Then Continue For
            End If
            If strMatchPlayers <> "*" Then
                If InStr(strMatchPlayers, ";" & arrGame(2) & ";") = 0 And InStr(strMatchPlayers, ";" & arrGame(3) & ";") = 0 Then Continue For
            End If
            strGroup = arrGame(4)
            If strMatchGroup <> "*" Then
                If InStr(strMatchGroup, ";" & strGroup & ";") = 0 Then Continue For
            End If
            ' The length test below checks the display name from GetGroupName, not the raw key in
            ' field 4.
            strGroup = GetGroupName(strGroup)
            j = dgv.Rows.Add()
            ' The row Tag keeps the index into arrGames, arrSelected and arrUpdated, so the row
            ' can be traced back to its record after sorting.
            dgv.Rows(j).Tag = i
            dgv.Rows(j).Cells("dgvSelected").Value = arrSelected(i)
            dgv.Rows(j).Cells("dgvGroup").Value = strGroup
            If Len(strGroup) > 1 Then
                strKey = CStr(arrGame(4))
                ' The prefixes build a sort key for the group column from the raw key: "8A"
                ' becomes "x08A", "4B" becomes "x14B", "2A" becomes "x22A", "34F" becomes "x31F"
                ' and "12F" becomes "x41F". Any other key is used unchanged.
                If strKey.StartsWith("8") Then
                    strKey = "x0" & strKey
                ElseIf strKey.StartsWith("4") Then
                    strKey = "x1" & strKey
                ElseIf strKey.StartsWith("2") Then
                    strKey = "x2" & strKey
                Else
                    Select Case strKey
                        Case "34F"
                            strKey = "x31F"
                        Case "12F"
                            strKey = "x41F"
                    End Select
                End If
            Else
                strKey = strGroup
            End If
            dgv.Rows(j).Cells("dgvGroup").Tag = strKey
            strPlayers = arrGame(2)
            strPlayer = GetPlayersName(strPlayers)
            dgv.Rows(j).Cells("dgvImg1").Value = GetResImage(strPlayers)
            dgv.Rows(j).Cells("dgvPlayers1").Value = strPlayer
            ' The cell Tag keeps the raw player code, while Value shows the resolved name.
            dgv.Rows(j).Cells("dgvPlayers1").Tag = strPlayers
            dgv.Rows(j).Cells("dgvResults").Value = arrGame(6)
            strPlayers = arrGame(3)
            strPlayer = GetPlayersName(strPlayers)
            dgv.Rows(j).Cells("dgvImg2").Value = GetResImage(strPlayers)
            dgv.Rows(j).Cells("dgvPlayers2").Value = strPlayer
            dgv.Rows(j).Cells("dgvPlayers2").Tag = strPlayers
            ' GetGameLocation takes a one-based game number, hence i + 1.
            dgv.Rows(j).Cells("dgvDateTime").Value = Format(dtLocal, "ddd, d. MMMM, HH:mm") & " Uhr, " & GetGameLocation(i + 1)
            ' A sortable stamp such as 201206081800 lets the grid order rows chronologically,
            ' because the displayed text starts with the weekday.
            dgv.Rows(j).Cells("dgvDateTime").Tag = Format(dtLocal, "yyyyMMddHHmm")

            strPlayers = arrGame(5)
            dgv.Rows(j).Cells("dgvTV").Value = GetResImage(strPlayers)
            dgv.Rows(j).Cells("dgvTV").Tag = arrGame(5)
        Next
        dgv = Nothing
        ' The hint label and the button caption mark a fill done in update mode.
        lblUpdateHint.Visible = MatchUpdate
        If MatchUpdate Then
            dbtnDisplay.Text = "Aktualisierungen"
        End If
        ' MatchUpdate is used for one fill only; the next FillList shows all games that pass the
        ' other filters.
        MatchUpdate = False
        dgvGames.Focus()

    End Sub

    Private Sub frmEMPlaner_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        dgvGames.Focus()

    End Sub

    Private Sub frmEMPlaner_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Pending changes are written before shutdown, then the calendar COM object is released
        ' and the original system volume is restored.
        If MustSave Then
            SaveData()
        End If

        If objCalFolder IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(objCalFolder)
        My.Computer.Audio.Stop()
        clsAudioControl.SetVolume(OrgVol)

    End Sub

    Private Sub frmEMPlaner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Startup stays True for the whole of Load and is cleared only at its end.
        Startup = True
        btnDiagram.Visible = (NetworkUserName() = "devuser")

        regMain.Width = pnlMain.Width - regMain.Left * 2
        regMain.Height = picLogo.Top - regMain.Top - regMain.Margin.Top * 2

        SetFormOptics(Me, pnlMain)
        ' The title is split at its last space: "A B C" gives the caption "A B" and TextExtra "C".
        Me.Text = Strings.Left(txtTitel, InStrRev(txtTitel, " ") - 1)
        TextExtra = Mid(txtTitel, InStrRev(txtTitel, " ") + 1)
        If regMain.SelectedPage IsNot pgPlaner Then regMain.SelectedPage = pgPlaner


        lblStatus.Text = ""
        btnSwitchUpdateMode.Visible = EnterpriseVers

        With lblCD
            .Text = ""
            .Top = regMain.Top + 3
        End With
        ' The tick handler is called directly so the countdown label is filled at once, without
        ' waiting for the timer.
        tmrCountDown_Tick(tmrCountDown, Nothing)

        SwitchUpdateMode()
        Dim str As String
        str = GetSetting("DranoNia", "OlEMPlaner2012", "CalFolder", "")
        ' An empty stored path means the default calendar folder is used.
        If str = "" Then
            objCalFolder = gobjRDO.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderCalendar)
        Else
            objCalFolder = gobjRDO.GetFolderFromPath(str)
        End If
        str = GetFolderPath(objCalFolder, "\")
        lblCalFolderPath.Text = str

        str = GetSetting("DranoNia", "OlEMPlaner2012", "Private", "0")
        cbPrivate.Checked = (str = "1")
        str = GetSetting("DranoNia", "OlEMPlaner2012", "DispAs", "0")
        clDispAs.SelectedIndex = Val(str)

        str = GetSetting("DranoNia", "OlEMPlaner2012", "RActive", "1")
        cbReminder.Checked = (str = "1")
        str = GetSetting("DranoNia", "OlEMPlaner2012", "RTime", "1")
        clReminder.SelectedIndex = Val(str)

        str = GetSetting("DranoNia", "OlEMPlaner2012", "SendMailAdr", "")
        txtSendMailAdr.Text = str
        str = GetSetting("DranoNia", "OlEMPlaner2012", "SendMail", "0")
        ' Sending mail is only enabled when an address is also stored.
        cbSendMail.Checked = (str = "1" And (txtSendMailAdr.Text & "" <> ""))

        str = GetSetting("DranoNia", "OlEMPlaner2012", "TimeZone", "0")
        cbTimeZone.Checked = (str = "1")
        str = GetSetting("DranoNia", "OlEMPlaner2012", "TimeZoneCorr", "0")
        spnTimeZone.Value = Val(str)
        ' The handler is called explicitly because setting Checked to its current value raises no
        ' change event, so dependent controls would otherwise not be synced.
        cbTimeZone_CheckStateChanged(cbTimeZone, Nothing)

        str = GetSetting("DranoNia", "OlEMPlaner2012", "DoSounds", "1")
        cbSounds.Checked = (str = "1")
        cbSounds_CheckedChanged(cbSounds, Nothing)

        str = GetSetting("DranoNia", "OlEMPlaner2012", "AutoUpdate", "1")
        If str = "1" Then
            rbAutoUpdate.Checked = True
        Else
            rbManuUpdate.Checked = True
        End If

        str = GetSetting("DranoNia", "OlEMPlaner2012", "AutoUpdateCal", "1")
        cbAutoUpdateCal.Checked = (str = "1")

        str = GetSetting("DranoNia", "OlEMPlaner2012", "ConfirmUpdates", "1")
        cbConfirmUpdates.Checked = (str = "1")

        str = GetSetting("DranoNia", "OlEMPlaner2012", "LastUpdate", "01.01.1980 00:00:00")
        lblLastUpdate.Text = str

        ' Data must be loaded before filling the grid or checking for updates, since both read
        ' arrGames.
        LoadData()


        ' With auto-update on, CheckForUpdate is responsible for the list; otherwise the grid is
        ' filled directly.
        If rbAutoUpdate.Checked Then
            CheckForUpdate(False)
        Else
            FillList()
        End If

        ' The default volume is a quarter of OrgVol, and larger stored values are clamped to
        ' OrgVol. With OrgVol 40000 and CurrVol 10000, the slider shows 25%.
        str = GetSetting("DranoNia", "OlEMPlaner2012", "SoundVol", CStr(OrgVol / 4))
        CurrVol = Val(str)
        If CurrVol > OrgVol Then CurrVol = OrgVol
        tbVolumne.Value = CInt(CurrVol / OrgVol * 100)
        ttForm.SetToolTip(tbVolumne, "Aktuelle Laustärke: " & tbVolumne.Value & "%")
        If cbSounds.Checked Then
            clsAudioControl.SetVolume(CurrVol)
            str = AppDataPath() & "Fanfare.wav"
            ' The fanfare plays only if the file exists in the application data folder.
            If Dir(str) <> "" Then
                PlayWave(str, SND_ASYNC)
            End If
        End If
        Startup = False

    End Sub

    Private Sub regMain_Selecting(sender As Object, e As KryptonPageCancelEventArgs) Handles regMain.Selecting
        On Error Resume Next
        With regMain
            ' The grid is refilled only when switching from the options page to the planner page
            ' after times were changed, such as a new time-zone offset.
            If .SelectedPage Is pgOptions And e.Item Is pgPlaner Then
                If TimesChanged Then
                    FillList()
                    TimesChanged = False
                End If
            End If
            
        End With
    End Sub

#Region "Display Button"

    Private Sub dbtnDisplay_Click(sender As Object, e As EventArgs) Handles dbtnDisplay.Click

    End Sub

    ''' <summary>
    ''' The menu items are rebuilt on each opening, so they reflect the current game and player data
    ''' and the current time-zone setting.
    ''' </summary>
    Private Sub cmsDisplay_Opening(sender As Object, e As CancelEventArgs) Handles cmsDisplay.Opening
        On Error Resume Next
        cmsDispGamesDone.Checked = DispGamesDone
        cmsDispOpenGames.Checked = DispOpenGames

        Dim dtDate As Date
        Dim bFound As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim strText As String
        Dim arrGame As Object
        Dim mnuItem As ToolStripMenuItem
        Dim strGame As String
        Dim strPlayer As String

        With cmsDates.DropDownItems
            .Clear()
            For i = 0 To arrGames.Count - 1
                strGame = arrGames(i)
                arrGame = Split(strGame, "|")
                dtUTC = CDate(arrGame(1))
                If cbTimeZone.Checked Then
                    dtLocal = DateAdd(DateInterval.Minute, CDbl(spnTimeZone.Value), dtUTC)
                Else
                    dtLocal = dtUTC
                End If
                ' The entry's date is taken from local time, so a game late in the UTC day can
                ' fall on the next local day.
                dtDate = DateSerial(dtLocal.Year, dtLocal.Month, dtLocal.Day)
                strText = Format(dtDate, "Long Date")
                ' Knockout keys contribute the group name of their first two characters;
                ' single-character keys are grouped under one "(Gruppenspiele)" label per day.
                If Len(arrGame(4)) > 1 Then
                    strText = strText & " (" & GetGroupName(Strings.Left(CStr(arrGame(4)), 2)) & ")"
                Else
                    strText &= " (Gruppenspiele)"
                End If
                bFound = False
                ' The linear search by text makes each date/label combination appear once. The Tag
                ' holds that day at midnight, and the item name records the first game index that
                ' created it.
                For j = 0 To .Count - 1
                    If .Item(j).Text = strText Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    mnuItem = DirectCast(.Add(strText), ToolStripMenuItem)
                    mnuItem.Tag = dtDate
                    mnuItem.Name = "cmsDay" & i
                End If
            Next
        End With

        ' Players are sorted in place with ComparePlayers, so arrPlayers keeps this order after
        ' the menu closes. Each entry is "code|name".
        arrPlayers.Sort(AddressOf ComparePlayers)
        With cmsAllForPlayersX.DropDownItems
            .Clear()
            For Each strPlayer In arrPlayers
                arrGame = Split(strPlayer, "|")
                mnuItem = DirectCast(.Add(CStr(arrGame(1)), GetResImage(CStr(arrGame(0)))), ToolStripMenuItem)
                mnuItem.Name = "cmsPlayersX" & arrGame(0)
                ' The Tag holds the player code; the name is shown with its unscaled image.
                mnuItem.Tag = arrGame(0)
                mnuItem.ImageScaling = ToolStripItemImageScaling.None
            Next
        End With
    End Sub

#End Region

End Class
