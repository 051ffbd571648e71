Imports Microsoft.Office.Interop
Imports Redemption
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices

Imports TaltaNor.modEMPlaner
Imports TaltaNor.modOBVATOSubs
Imports TaltaNor.modMsgBoxExInpBoxEx

Partial Public Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Insert scheduled games in calendar
    Public Sub InsToCal(UpdatesOnly As Boolean)
        ' Called with UpdatesOnly False from the button and with True from CheckForUpdate; in
        ' update mode only calendar entries that already exist are refreshed and no summary
        ' appears.
        Dim Oap As RDOAppointmentItem = Nothing
        Dim strTmp As String
        Dim arrGame As Object
        Dim NewApps As Integer
        Dim UpdatedApps As Integer
        Dim Selected As Boolean
        Dim i As Integer
        Dim IDSuff As String
        Dim AppLen As Integer
        Dim strTXbegins As String

        ' With On Error Resume Next a failing statement is skipped and the next one runs, so one
        ' bad game record or calendar call does not end the loop.
        On Error Resume Next

        Selected = False

        ' Nothing is written unless at least one game's check box is set; otherwise the user is
        ' told which button to click again and the method returns.
        For i = 0 To UBound(arrSelected)
            If arrSelected(i) Then
                Selected = True
                Exit For
            End If
        Next i

        If Not Selected Then
            Beep()

            MsgBoxEx("Keine Spiele markiert - aktivieren Sie die Kontrollkästchen vor den Spielen, deren Termine in den Kalender eingetragen werden sollen" & _
            " und klicken Sie erneut auf '" & Trim(Replace(btnInsToCal.Text, vbCrLf, "")) & "'...", , eIcons.vbExclamation, , , , txtTitel)
            Exit Sub
        End If

        'Prepare progressBar
        With pbStatus
            ' The bar runs from 1 to the game count because the loop sets Value to i + 1 for a
            ' zero-based index.
            .Minimum = 1
            .Maximum = arrGames.Count
            .Visible = True
        End With

        lblStatus.Text = "Termine prüfen/eintragen..."
        Cursor.Current = Cursors.WaitCursor
        DoEvents()

        NewApps = 0 : UpdatedApps = 0

        For i = 0 To arrGames.Count - 1
            pbStatus.Value = i + 1
            DoEvents()

            If Not arrSelected(i) Then GoTo lblContinue

            strTmp = arrGames.Item(i)

            ' Fields as used here: 1 is the kick-off in UTC, 2 and 3 the team codes, 5 the
            ' broadcaster code ("?" if unknown) and 6 the result ("-:-" while unplayed).
            arrGame = Split(strTmp, "|")

            dtUTC = arrGame(1)

            ' The spinner holds an offset in minutes, so 120 moves a kick-off of 18:00 UTC to
            ' 20:00.
            If cbTimeZone.Checked Then
                'dtUTC expects time in UTC-0, convert to local time
                dtLocal = DateAdd(DateInterval.Minute, Convert.ToDouble(spnTimeZone.Value), dtUTC)
            Else
                dtLocal = dtUTC
            End If

            'Search for existing appointment with same ID
            IDSuff = "_" & Format(i + 1, "00")
            ' The key is "EMPlaner" plus the one-based game number in two digits, so index 4 gives
            ' "EMPlaner_05"; the same text is written to BillingInformation below.
            Oap = FindApp(dtLocal, "EMPlaner" & IDSuff)

            ' A game with no entry gets a new appointment in the chosen calendar folder only on a
            ' full run; in update mode it is skipped.
            If Oap Is Nothing Then
                'no appointment yet -> continue only if not just updates should be checked
                If UpdatesOnly Then
                    GoTo lblContinue
                End If

                Oap = objCalFolder.Items.Add(Outlook.OlItemType.olAppointmentItem)
                NewApps += 1
            Else
                'appointment found, count
                UpdatedApps += 1
            End If

            ' New and found entries are both fully rewritten, so a changed kick-off, pairing or
            ' broadcaster replaces the earlier values.
            With Oap
                .Categories = cstrCategories
                .Mileage = cstrMileage
                .BillingInformation = "EMPlaner_" & Format(i + 1, "00")

                .Start = dtLocal
                ' Duration is in minutes, so every entry spans 105 minutes from its start.
                .Duration = 105
                .Subject = "EM-Spiel " & GetPlayersName(arrGame(2)) & " - " & GetPlayersName(arrGame(3))
                .Location = GetGameLocation(i + 1)
                WriteLOG("InsCal: " & .Subject & ", " & Format(.Start, "General Date") & ", " & .Mileage & ", " & .BillingInformation)

                strTXbegins = ""
                ' A known result takes precedence over the broadcast line; with no result and an
                ' unknown broadcaster strTXbegins stays empty.
                If arrGame(6) <> "-:-" Then
                    strTXbegins = vbCrLf & "Ergebnis der Begegnung: " & arrGame(6)
                Else
                    If arrGame(5) <> "?" Then
                        ' Each listed broadcaster code gets the German preposition that fits its
                        ' name, and any other code gets "auf".
                        Select Case arrGame(5)
                            Case "ARD"
                                strTXbegins = "von der"
                            Case "ZDF"
                                strTXbegins = "vom"
                            Case "RTL"
                                strTXbegins = "von"
                            Case Else
                                strTXbegins = "auf"
                        End Select

                        strTXbegins = vbCrLf & "Das Spiel wird " & strTXbegins & " " & arrGame(5) & " übertragen."
                    End If
                End If

                ' The body is replaced only when there is text, so an existing entry keeps its
                ' body when the game has neither a result nor a known broadcaster.
                If strTXbegins <> "" Then .Body = strTXbegins

                If cbReminder.Checked Then
                    strTmp = clReminder.Text
                    ' The reminder text starts with a number and a space, and the first letter of
                    ' the unit word picks the factor: "2 Stunden" gives 2 and "S", so 120 minutes;
                    ' "1 Tag" gives 1440; any other letter leaves the number as minutes.
                    AppLen = Val(Strings.Left(strTmp, InStr(strTmp, " ") - 1))
                    strTmp = Mid(strTmp, InStr(strTmp, " ") + 1, 1)
                    'convert to minutes
                    If strTmp = "S" Then
                        AppLen *= 60
                    ElseIf strTmp = "T" Then
                        AppLen *= (24 * 60)
                    End If
                    .ReminderMinutesBeforeStart = AppLen
                    .ReminderSet = True
                    .ReminderPlaySound = True
                Else
                    .ReminderMinutesBeforeStart = 0
                    .ReminderSet = False
                    .ReminderPlaySound = False
                End If

                ' The combo box's item index is used directly as the busy status value, so its
                ' entries have to follow that enumeration's order.
                .BusyStatus = clDispAs.SelectedIndex
                If cbPrivate.Checked Then
                    .Sensitivity = Outlook.OlSensitivity.olPrivate
                Else
                    .Sensitivity = Outlook.OlSensitivity.olNormal
                End If

                ' Save commits all the property changes above; a found entry is updated, not added
                ' a second time.
                .Save()
            End With
' Unselected and skipped games jump here and go straight on to the next index.
lblContinue:
            DoEvents()
        Next

        pbStatus.Visible = False
        lblStatus.Text = ""
        Cursor.Current = Cursors.Default
        DoEvents()

        ' Releases the COM reference still held in Oap from the last game handled.
        If Oap IsNot Nothing Then
            Marshal.ReleaseComObject(Oap)
        End If

        ' The summary appears only on a full run; the branches cover every combination of counts,
        ' the Else being new entries with none updated.
        If Not UpdatesOnly Then
            If NewApps = 0 And UpdatedApps = 0 Then
                strTmp = "Keine EM-Termine hinzugefügt oder aktualisiert..."
            ElseIf NewApps = 0 And UpdatedApps > 0 Then
                strTmp = "Keine EM-Termine hinzugefügt, " & UpdatedApps & " EM-Termin(e) aktualisiert..."
            ElseIf NewApps > 0 And UpdatedApps > 0 Then
                strTmp = NewApps & " EM-Termin(e) hinzugefügt, " & UpdatedApps & " EM-Termin(e) aktualisiert..."
            Else
                strTmp = NewApps & " EM-Termin(e) hinzugefügt..."
            End If

            Beep()

            MsgBoxEx(strTmp, , eIcons.vbInfo, , , , txtTitel)
        End If
    End Sub

    ''' <summary>
    ''' A click always runs a full pass, which may add new entries and ends with a summary message.
    ''' </summary>
    Private Sub btnInsToCal_Click(sender As System.Object, e As System.EventArgs) Handles btnInsToCal.Click
        InsToCal(False)
    End Sub

    ''' <summary>
    ''' Removes the calendar entries of the selected games, looking each up with the same key and
    ''' local time that InsToCal computes.
    ''' </summary>
    Private Sub btnDelFromCal_Click(sender As System.Object, e As System.EventArgs) Handles btnDelFromCal.Click
        Dim Oap As RDOAppointmentItem = Nothing
        Dim strTmp As String
        Dim arrGame As Object
        Dim AppsDeleted As Integer
        Dim Selected As Boolean
        Dim i As Integer
        Dim IDSuff As String

        On Error Resume Next

        Selected = False

        For i = 0 To UBound(arrSelected)
            If arrSelected(i) Then
                Selected = True
                Exit For
            End If
        Next i

        If Not Selected Then
            Beep()

            MsgBoxEx("Keine Spiele markiert - aktivieren Sie die Kontrollkästchen vor den Spielen, deren Termine aus dem Kalender gelöscht werden sollen" & _
            " und klicken Sie erneut auf '" & Trim(Replace(btnDelFromCal.Text, vbCrLf, "")) & "'...", , eIcons.vbExclamation, , , , txtTitel)
            Exit Sub
        End If

        'Prepare progressBar
        With pbStatus
            .Minimum = 1
            .Maximum = arrGames.Count
            .Visible = True
        End With

        lblStatus.Text = "Termine prüfen/löschen..."
        Cursor.Current = Cursors.WaitCursor
        DoEvents()

        AppsDeleted = 0

        For i = 0 To arrGames.Count - 1
            pbStatus.Value = i + 1
            DoEvents()

            If Not arrSelected(i) Then GoTo lblContinue

            strTmp = arrGames.Item(i)

            arrGame = Split(strTmp, "|")

            dtUTC = arrGame(1)

            ' The local time is derived exactly as in InsToCal, so the lookup uses the same start
            ' time only while the time-zone options are unchanged since the entry was written.
            If cbTimeZone.Checked Then
                'dtUTC expects time in UTC-0, convert to local time
                dtLocal = DateAdd(DateInterval.Minute, Convert.ToDouble(spnTimeZone.Value), dtUTC)
            Else
                dtLocal = dtUTC
            End If

            IDSuff = "_" & Format(i + 1, "00")
            Oap = FindApp(dtLocal, "EMPlaner" & IDSuff)

            ' Games with no entry are skipped, so AppsDeleted counts only actual deletions.
            If Oap Is Nothing Then GoTo lblContinue

            Oap.Delete()
            AppsDeleted += 1
lblContinue:
            DoEvents()
        Next

        pbStatus.Visible = False
        lblStatus.Text = ""
        Cursor.Current = Cursors.Default
        DoEvents()

        If Oap IsNot Nothing Then
            Marshal.ReleaseComObject(Oap)
        End If

        If AppsDeleted = 0 Then
            strTmp = "Keine EM-Termine gefunden/gelöscht..."
        Else
            strTmp = AppsDeleted & " EM-Termin(e) gelöscht..."
        End If

        Beep()

        MsgBoxEx(strTmp, , eIcons.vbInfo, , , , txtTitel)
    End Sub

    ''' <summary>
    ''' Builds Update.dat from the current game list and uploads it by FTP after asking for the
    ''' server password, which is prefilled from the settings and saved back to them.
    ''' </summary>
    Private Sub btnSendUpdate_Click(sender As System.Object, e As System.EventArgs) Handles btnSendUpdate.Click
        Dim FTPupdate As String = "ftp://www.upload-server.example/EMPlaner2012/Update.dat"
        Dim FTPserver As String = "www.upload-server.example"
        Dim autoUpPW As String = ""
        Dim NewPW As String
        Dim sr As StreamWriter
        Dim i As Integer
        Dim UpdateExists As Boolean = False
        Dim strTmp As String
        Dim byteContents() As Byte
        Dim requestUpd As FtpWebRequest
        Dim requestStream As Stream

        On Error Resume Next

        autoUpPW = Decrypt(GetSetting("DranoNia", "OlEMPlaner2012", "PW", ""), "EMPlaner")

        NewPW = InpBoxEx("Kennwort für Server eingeben:", "Update bereitstellen", autoUpPW, eIcons.vbQuestion, "OK", , , , False)

        ' An empty entry ends the method before anything is saved, written or sent.
        If NewPW = "" Then Exit Sub

        SaveSetting("DranoNia", "OlEMPlaner2012", "PW", Encrypt(NewPW, "EMPlaner"))

        Cursor.Current = Cursors.WaitCursor

        lblStatus.Text = "Updatedatei erstellen..."
        With pbStatus
            .Minimum = 0
            ' Here the bar runs from 0 to Count - 1 because Value is set to the zero-based index.
            .Maximum = arrGames.Count - 1
            .Visible = True
        End With
        DoEvents()

        'Get the object used to communicate with the server.
        requestUpd = CType(WebRequest.Create(FTPupdate), FtpWebRequest)
        requestUpd.Credentials = New NetworkCredential(FTPserver, NewPW)
        requestUpd.Method = WebRequestMethods.Ftp.UploadFile

        strTmp = AppDataPath() & "Update.dat"

        If Dir(strTmp) <> "" Then Kill(strTmp)
        sr = New StreamWriter(strTmp)
        ' This layout is what CheckForUpdate reads back: first the creation time in General Date
        ' format, then one encrypted line per game in arrGames order, so line order must match the
        ' game index.
        sr.WriteLine(Format(Now, "General Date"))
        For i = 0 To arrGames.Count - 1
            pbStatus.Value = i
            DoEvents()
            sr.WriteLine(Encrypt(arrGames.Item(i), "EMPlaner"))
        Next
        sr.Close()

        'create byte array from contents of file to upload
        byteContents = File.ReadAllBytes(strTmp)

        'upload data file
        lblStatus.Text = "Updatedatei übertragen..."
        With pbStatus
            .Value = 0
            ' Marquee style, because the upload reports no progress.
            .Style = ProgressBarStyle.Marquee
            .Refresh()
        End With
        DoEvents()

        ' Err is cleared so that Err.Number afterwards reflects only the GetRequestStream call
        ' under On Error Resume Next.
        Err.Clear()
        requestStream = requestUpd.GetRequestStream()

        If Err.Number <> 0 Then
            MsgBoxError("Fehler beim Zugriff auf FTP-Server: " & Err.Description, txtTitel)
            If requestStream IsNot Nothing Then
                requestStream.Close()
                requestStream.Dispose()
            End If
            ' UpdateExists is set here when the upload fails; its only effect is to suppress the
            ' success message at the end.
            UpdateExists = True
        Else
            requestStream.Write(byteContents, 0, byteContents.Length)
            'done, close current stream and terminate the stream object
            requestStream.Close()
            requestStream.Dispose()
        End If

        DoEvents()
        sr = Nothing
        requestStream = Nothing
        requestUpd = Nothing

        With pbStatus
            .Visible = False
            .Style = ProgressBarStyle.Continuous
        End With
        lblStatus.Text = ""
        DoEvents()

        Beep()

        If Not UpdateExists Then
            MsgBoxEx("Datei wurde auf FTP-Server übertragen...", , eIcons.vbInfo, , , , txtTitel)
        End If
    End Sub

    ''' <summary>
    ''' Loads Update.dat from the download address or, with FromDisk, from a file the user picks,
    ''' and applies it only when its timestamp is later than the stored LastUpdate.
    ''' </summary>
    Public Sub CheckForUpdate(Optional ByVal FromDisk As Boolean = False)
        'check for updates
        Dim webFile As String = "http://www.download-server.example/EMPlaner2012/Update.dat"
        Dim localFile As String = ""
        Dim intProxyPort As Integer
        Dim strProxyURL As String = ""
        Dim strProxy As String
        Dim intAnswer As Integer
        Dim UpdateTime As Date
        Dim TimeLastUpdate As Date
        Dim MDsplash As Boolean
        Dim sr As StreamReader = Nothing
        Dim NewTime As String
        Dim i As Integer
        Dim iUpd As Integer
        Dim NewLine As String
        Dim LastUpdFromDisk As String
        Dim TmpArr As Object

        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor
        ' Both flags are set again only when the file changes some game; MatchUpdate makes the
        ' next FillList show only updated games, and MustSave makes closing the form save the
        ' data.
        MatchUpdate = False
        MustSave = False

        'hide splash form if it wasn't visible
        MDsplash = False

        ' MDsplash records that this call created the info bar, so the cleanup at the end closes
        ' only a bar it opened itself.
        If Not FromDisk Then
            If frmSplash Is Nothing Then
                frmSplash = New frmInfoBar
                MDsplash = True
            End If
            frmSplash.InfoText = "Auf aktualisierte Daten im Internet prüfen..."
            frmSplash.Show()
            DoEvents()

            ' iUpd starts at -1 on the download path and at 0 otherwise; either way a file that is
            ' not newer leaves it below 1, which selects the no-new-data message.
            iUpd = -1

            localFile = AppDataPath() & "Update.dat"

            ' The old copy is deleted so that the Dir check after the download passes only if the
            ' download produced the file.
            If Dir(localFile) <> "" Then Kill(localFile)

            DoEvents()

            Err.Clear()

            'get proxy infos
            strProxy = GetSetting("DranoNia", "OlEMPlaner2012", "ProxyData", "")

            If strProxy <> "" Then
                ' The proxy setting is "host:port" or "host:port,user,pw"; "host:8080,user,pw"
                ' gives port 8080 and credentials user and pw.
                If InStr(strProxy, ",") Then
                    'user/PW used
                    TmpArr = Split(strProxy, ",")
                    Dim strProxyUser As String = TmpArr(1)
                    Dim strProxyPW As String = TmpArr(2)
                    TmpArr = Split(TmpArr(0), ":")
                    strProxyURL = TmpArr(0)
                    intProxyPort = Val(TmpArr(1))
                    wc.Proxy = New WebProxy(strProxyURL, intProxyPort)
                    wc.Proxy.Credentials = New NetworkCredential(strProxyUser, strProxyPW)
                Else
                    'no user/PW
                    TmpArr = Split(strProxy, ":")
                    strProxyURL = TmpArr(0)
                    intProxyPort = Val(TmpArr(1))
                    wc.Proxy = New WebProxy(strProxyURL, intProxyPort)
                End If
            End If

            If strProxyURL <> "" Then
                frmSplash.InfoText = "Auf aktualisierte Daten im Internet prüfen..." & vbCrLf & "(via " & strProxyURL & ":" & intProxyPort & ")"
            End If

            DoEvents()

            wc.DownloadFile(webFile, localFile)

            ' Comparison binds tighter than Or, so this is true when an error number is set or the
            ' file is missing; the list is still filled before jumping to the cleanup.
            If Err.Number Or Dir(localFile) = "" Then
                Beep()
                MsgBoxEx("Fehler beim Updatecheck: " & Err.Description, , eIcons.vbExclamation, , , , txtTitel)
                FillList()
                GoTo lblFinish
            End If
        Else
            LastUpdFromDisk = GetSetting("DranoNia", "OlEMPlaner2012", "LastFromDisk")

            ' The file dialog starts in the folder stored under LastFromDisk, or in the
            ' application data folder when none is stored.
            If LastUpdFromDisk = "" Then LastUpdFromDisk = AppDataPath()

            localFile = "Update.dat"

            Beep()
            localFile = OpenFile("Update aus Datei einlesen:", LastUpdFromDisk, localFile, "dat")

            If localFile = "" Then Exit Sub
        End If

        DoEvents()

        sr = New StreamReader(localFile)

        NewTime = sr.ReadLine()
        UpdateTime = CDate(NewTime)

        ' The stored time defaults to 1.1.1980, so the first file read always counts as newer; the
        ' file's time is stored before the comparison, so it is kept even when the file is older.
        TimeLastUpdate = CDate(GetSetting("DranoNia", "OlEMPlaner2012", "LastUpdate", "1.1.1980"))
        SaveSetting("DranoNia", "OlEMPlaner2012", "LastUpdate", Format(UpdateTime, "General Date"))

        lblLastUpdate.Text = Format(UpdateTime, "General Date")
        DoEvents()

        ' Only a strictly later time is applied, so reading the same file twice changes nothing
        ' the second time.
        If UpdateTime > TimeLastUpdate Then
            'check read file
            If frmSplash IsNot Nothing Then frmSplash.InfoText = "Aktuelle Daten integrieren..."
            DoEvents()

            ' All selections are cleared so that afterwards only games changed by this file are
            ' selected, which is what InsToCal(True) works on.
            For i = 0 To MaxGames - 1
                DoEvents()
                arrSelected(i) = False
            Next

            iUpd = 0
            For i = 0 To arrGames.Count - 1
                DoEvents()
                ' Line i + 1 of the file, counting after the timestamp, is compared with game i;
                ' an empty decrypted line leaves the game unchanged.
                NewLine = sr.ReadLine()
                NewLine = Decrypt(NewLine, "EMPlaner")
                If NewLine <> "" And NewLine <> arrGames.Item(i) Then
                    arrGames.Item(i) = NewLine
                    arrUpdated(i) = True
                    arrSelected(i) = True
                    iUpd += 1
                End If
                DoEvents()
            Next i
            sr.Close()
            MatchUpdate = iUpd > 0
            MustSave = iUpd > 0

            ' With the automatic calendar option, InsToCal runs in update mode and refreshes only
            ' the existing entries of changed games, without its own summary.
            If iUpd > 0 And cbAutoUpdateCal.Checked Then
                If frmSplash IsNot Nothing Then frmSplash.InfoText = "Kalender aktualisieren..."
                DoEvents()
                InsToCal(True)
            End If

            If frmSplash IsNot Nothing Then frmSplash.InfoText = "Update abgeschlossen..."
            DoEvents()
        End If

        DoEvents()

        ' FillList runs on both outcomes; after an applied update it lists only the changed games
        ' and then resets MatchUpdate.
        FillList()

        DoEvents()

        If iUpd > 0 Then
            DoEvents()
            'receipt message if updated data found
            If cbConfirmUpdates.Checked Then
                NewLine = "Die neuesten EM-Daten wurden übernommen, " & vbCrLf & iUpd & " Aktualisierung(en) integriert"
                If cbAutoUpdateCal.Checked Then
                    NewLine &= ", " & vbCrLf & "Kalender aktualisiert..."
                Else
                    NewLine &= "..."
                End If

                Beep()

                intAnswer = MsgBoxEx(NewLine, , eIcons.vbInfo, , , True, txtTitel)

                ' An answer above 256 is taken as opting out: the box is cleared and "0" is stored
                ' under ConfirmUpdates, so later checks show no confirmation.
                If intAnswer > 256 Then
                    cbConfirmUpdates.Checked = False
                    SaveSetting("DranoNia", "OlEMPlaner2012", "ConfirmUpdates", "0")
                End If
            End If

            ' After applied updates the planner page is brought to the front.
            regMain.SelectedPage = pgPlaner
        Else
            DoEvents()
            'receipt message if no updates
            If cbConfirmUpdates.Checked Then
                Beep()

                intAnswer = MsgBoxEx("Es wurden keine neuen EM-Daten gefunden, " & vbCrLf & "Ihre Daten sind auf dem aktuellsten Stand...", , eIcons.vbInfo, , , True, txtTitel)

                If intAnswer > 256 Then
                    cbConfirmUpdates.Checked = False
                    SaveSetting("DranoNia", "OlEMPlaner2012", "ConfirmUpdates", "0")
                End If
            End If
        End If

lblFinish:
        ' Reached normally and from a failed download, where no reader was ever opened, hence the
        ' Nothing check.
        If sr IsNot Nothing Then sr.Close()
        sr = Nothing

        If MDsplash And frmSplash IsNot Nothing Then
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
        End If

        Cursor.Current = Cursors.Default
        DoEvents()
    End Sub

End Class
