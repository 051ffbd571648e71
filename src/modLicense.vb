' Reads and enforces the add-in's license: a license file is located on disk, decoded through an
' external license engine DLL, and its fields are copied into the shared LICInfos structure and a
' set of edition flags. InitLICChecker is the entry point; it calls InitLICInfos, which calls
' FindLICFile and ReadLicenseInfos, and falls back to the license dialog when no usable file is
' found. For the evaluation edition, an encoded install date kept in the current user's registry
' drives a day countdown. CheckLicenses and Check30DaysPeriod are later gates that read the state
' InitLICInfos leaves behind, so they must run only after it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Module modLicense

    ''' <summary>
    ''' Created by InitLICChecker and released by ResetLICChecker; CheckLicenses does nothing while
    ''' it is Nothing.
    ''' </summary>
    Public LICChecker As clsLICCheck
    ''' <summary>
    ''' Holds the license dialog only while it is open; every path that shows it disposes it and
    ''' sets this back to Nothing.
    ''' </summary>
    Public frmLICCheck As frmKTKLicense

    ''' <summary>
    ''' Field values are copied from the license file by ReadLicenseInfos; strInstDate, strExpires
    ''' and intDaysLeft are also rewritten by the evaluation-date checks.
    ''' </summary>
    Structure tLICInfos
        Dim strProdName As String
        Dim strProdCode As String
        Dim strVers As String
        Dim strSerNum As String
        ''' <summary>
        ''' Edition code: -1 invalid, 0 evaluation, 1 single user, 2 to 250 network seat count, 251
        ''' light, 252 and 254 gratis, 253 developer, 255 enterprise, 256 individual.
        ''' </summary>
        Dim intLicType As Integer
        Dim strUserName As String
        Dim strUserCompany As String
        Dim strUserStreet As String
        Dim strUserCity As String
        Dim strExpires As String
        Dim strInstDate As String
        ''' <summary>
        ''' Days of evaluation left, counted in whole days; zero or less means expired.
        ''' </summary>
        Dim intDaysLeft As Integer
    End Structure

    Public LICInfos As tLICInfos

    Enum AgentTypes
        ''' <summary>
        ''' Same -1 value that InitLICInfos and InitLICChecker store in intLicType for an unusable
        ''' license.
        ''' </summary>
        atInvalid = -1      ' nicht lizenziert
    End Enum

    ''' <summary>
    ''' The edition flags below are cleared at the start of InitLICInfos and set again from
    ''' intLicType, so more than one can be True, for example DevVers together with NetVers.
    ''' </summary>
    Public LightVers As Boolean
    Public GratisVers As Boolean
    Public DemoVers As Boolean
    Public DevVers As Boolean
    Public SingleUserVers As Boolean
    Public NetVers As Boolean
    Public EnterpriseVers As Boolean
    Public IndivVers As Boolean
    Public NoTimerCheck As Boolean
    Public NoTimerSend As Boolean

    ''' <summary>
    ''' Status codes returned by ReadLicFile; only LIC_OKAY lets ReadLicenseInfos go on to read the
    ''' fields.
    ''' </summary>
    Private Const LIC_UNDEFINED As Integer = 0
    Private Const LIC_MISSING As Integer = 1
    Private Const LIC_INCOMPATIBLE As Integer = 2
    Private Const LIC_CORRUPTED As Integer = 3
    Private Const LIC_OKAY As Integer = 4
    Private Const LIC_FATAL As Integer = 5

    ''' <summary>
    ''' Return codes of InitLICInfos: -1 no file found, -2 file unreadable, -3 evaluation expired or
    ''' failed, -4 wrong license version. Only -1 opens the dialog, after which a quiet second
    ''' attempt runs; any nonzero result of that attempt, like -2 to -4, forces intLicType to -1.
    ''' </summary>
    Function InitLICChecker() As Boolean
        '--- check for version and compatibility (no crash due to missing methods...)

        On Error Resume Next
        Err.Clear()

        ' Created before the license is read so CheckLicenses can query it no matter how reading
        ' ends.
        LICChecker = New clsLICCheck
        Dim rc As Integer = InitLICInfos(False)
        If rc = -1 Then
            frmLICCheck = New frmKTKLicense
            frmLICCheck.ShowDialog()
            frmLICCheck.Dispose()
            frmLICCheck = Nothing
            ' BeQuiet is True here, so a file still missing after the dialog produces no second
            ' message box.
            If InitLICInfos(True) <> 0 Then
                LICInfos.intLicType = -1
            End If
        ElseIf rc = -2 Then
            LICInfos.intLicType = -1
        ElseIf rc = -3 Then
            LICInfos.intLicType = -1
        ElseIf rc = -4 Then
            LICInfos.intLicType = -1
        End If
    End Function

    ''' <summary>
    ''' NoTimerCheck and NoTimerSend are raised and pending messages are pumped before the checker
    ''' and any open license form are released.
    ''' </summary>
    Function ResetLICChecker() As Boolean
        On Error Resume Next

        NoTimerCheck = True
        NoTimerSend = True
        DoEvents()

        LICChecker = Nothing

        If Not frmLICCheck Is Nothing Then
            frmLICCheck.Close()
            frmLICCheck.Dispose()
        End If
        frmLICCheck = Nothing

    End Function

    ''' <summary>
    ''' f is late bound, so any form with a Text property works; Nothing shows the dialog with no
    ''' owner.
    ''' </summary>
    Sub ShowLICDialog(f)
        On Error Resume Next
        DoEvents()
        Cursor.Current = Cursors.WaitCursor
        DoEvents()
        frmLICCheck = New frmKTKLicense
        If Not f Is Nothing Then
            frmLICCheck.ShowDialog(f)
        Else
            frmLICCheck.ShowDialog()
        End If
        frmLICCheck.Dispose()
        frmLICCheck = Nothing
        ' After GetTitleText runs, txtTitel is split at its last space: for "Planer v1.60", the
        ' form text becomes "Planer" and, on a KryptonForm, TextExtra becomes "v1.60".
        GetTitleText()
        If Not f Is Nothing Then
            f.Text = Left(txtTitel, InStrRev(txtTitel, " ") - 1)
            If TypeOf (f) Is ComponentFactory.Krypton.Toolkit.KryptonForm Then
                f.TextExtra = Mid(txtTitel, InStrRev(txtTitel, " ") + 1)
            End If
        End If
        DoEvents()
        Cursor.Current = Cursors.Default
        DoEvents()
    End Sub

    ''' <summary>
    ''' Returns True when the add-in must be treated as unusable. It acts only if the checker
    ''' reports too few licenses, and chooses one message from intLicType.
    ''' </summary>
    Function CheckLicenses() As Boolean
        On Error Resume Next

        Dim Answer As VB.MsgBoxResult
        Dim strLangTxt As String
        Dim ThisIsFatal As Boolean

        CheckLicenses = False

        If LICChecker Is Nothing OrElse Not LICChecker.TooFewLICs Then
            Exit Function
        End If

        strLangTxt = ""

        ' intLicType -1 means InitLICChecker gave up on the license.
        If LICInfos.intLicType = -1 Then
            strLangTxt = IIf(CurrLang = 0, "Add-In ist nicht korrekt lizensiert...", "Add in not licensed correctly...")
            ThisIsFatal = True
        ElseIf LICInfos.intLicType = 0 Then
            ' The expired-evaluation message is shown here with a warning icon, then strLangTxt is
            ' cleared so the critical box below does not repeat it.
            If LICInfos.intDaysLeft <= 0 Then
                strLangTxt = IIf(CurrLang = 0, "Testphase abgelaufen...", "Evaluation period expired...")
                Beep()
                Answer = MsgBox(strLangTxt, vbExclamation, txtTitel)
                strLangTxt = ""
                ThisIsFatal = True
            Else
                strLangTxt = IIf(CurrLang = 0, "Sie setzen eine Test-Version des Add-Ins auf mehr als 3 Rechnern ein - diese Version kann nur mit maximal 3 Benutzern getestet werden...", "You are running a test version on more than 3 machines - this version can only be testet with a maximum of 3 users...")
                ThisIsFatal = True
            End If
        ElseIf LICInfos.intLicType = 251 Or LICInfos.intLicType = 252 Or LICInfos.intLicType = 254 Then
            strLangTxt = IIf(CurrLang = 0, "Sie setzen eine Light-/Gratis-Version des Add-Ins auf mehr als 3 Rechnern ein - bitte Administrator verständigen, dass eine Netzwerk-Lizenz benötigt wird!", "You are running a light/gratis version on more than 3 machines - please inform administrator that a network license is required!")
            ThisIsFatal = True
        ElseIf LICInfos.intLicType = 1 Then
            strLangTxt = IIf(CurrLang = 0, "Sie setzen eine Einzelplatz-Version des Add-Ins auf mehreren Rechnern ein - bitte Administrator verständigen, dass eine Netzwerk-Lizenz benötigt wird!", "You are running a single user version on different machines - please inform administrator that a network license is required!")
            ThisIsFatal = True
        Else
            strLangTxt = IIf(CurrLang = 0, "Es sind momentan " & LICChecker.UsedLICs & " Add-Ins im Einsatz, aber nur " & LICInfos.intLicType & " Lizenzen verfügbar - bitte Administrator informieren, dass mehr Lizenzen benötigt werden!", "There are " & LICChecker.UsedLICs & " add-ins running, but only " & LICInfos.intLicType & " licenses available - please inform administrator that more licenses are requiered!")
        End If

        If strLangTxt <> "" Then
            Beep()
            MsgBox(strLangTxt, vbCritical, txtTitel)
        End If

        CheckLicenses = ThisIsFatal

        Err.Clear()

    End Function

    ''' <summary>
    ''' Searches three places in a fixed order and returns the first full path that exists: the
    ''' application data folder, a vendor folder under the common application data folder, then an
    ''' InstallPath stored with GetSetting. Returns "" when none exist, and each probe is logged.
    ''' </summary>
    Function FindLICFile() As String
        On Error Resume Next

        Dim strFName As String

        GetTitleText()

        strFName = AppDataPath() & "OBVATO_OL-EMPLAN2012.lic"
        WriteLOG("FLF/Checking: " & strFName)
        If IO.File.Exists(strFName) Then
            WriteLOG("FLF/Found: " & strFName)
            Return strFName
        End If

        strFName = AddSlash(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData))
        strFName = strFName & "DranoNia\" & GetApplicationName() & " EM 2012-Planer"
        strFName = AddSlash(strFName) & "OBVATO_OL-EMPLAN2012.lic"
        WriteLOG("FLF/Checking: " & strFName)
        If IO.File.Exists(strFName) Then
            WriteLOG("FLF/Found: " & strFName)
            Return strFName
        End If

        ' GetSetting's default of "" is passed to AddSlash, so with no stored InstallPath the last
        ' probe depends on what AddSlash makes of an empty path.
        strFName = AddSlash(GetSetting("DranoNia", "OlEMPlaner2012", "InstallPath", ""))
        WriteLOG("InstallPath: " & strFName)
        strFName = strFName & "OBVATO_OL-EMPLAN2012.lic"
        WriteLOG("FLF/Checking: " & strFName)
        If IO.File.Exists(strFName) Then
            WriteLOG("FLF/Found: " & strFName)
            Return strFName
        End If

        WriteLOG("! FLF/Not found: OBVATO_OL-EMPLAN2012.lic")

        Return ""

    End Function

    ''' <summary>
    ''' Resets all license state to an unlicensed default, then fills it from the file. The result
    ''' starts at -1 and becomes 0 once an edition is assigned; a version check may then lower it to
    ''' -4. BeQuiet suppresses message boxes only for a missing file and a version mismatch;
    ''' evaluation and read errors always show.
    ''' </summary>
    Function InitLICInfos(ByVal BeQuiet As Boolean) As Integer
        On Error Resume Next

        Dim strFName As String
        Dim Answer As Long
        Dim strTmp As String
        Dim intVers As Integer
        Dim intMaj As Integer
        Dim intMin As Integer
        Dim intLicMin As Integer
        Dim strKey As String
        Dim strVal As String
        Dim datInst As Date
        Dim datExp As Date
        Dim datNow As Date
        Dim rc As Integer

        ' -1 is also what a caller sees when the file is missing.
        InitLICInfos = -1

        GratisVers = False
        LightVers = False
        DemoVers = False
        EnterpriseVers = False
        DevVers = False
        SingleUserVers = False
        NetVers = False
        IndivVers = False

        LICInfos.intLicType = -1
        LICInfos.strUserCity = ""
        LICInfos.strSerNum = ""
        LICInfos.strInstDate = ""
        LICInfos.strExpires = ""
        LICInfos.intDaysLeft = 0
        LICInfos.strProdCode = ""
        LICInfos.strProdName = ""
        LICInfos.strUserCompany = ""
        LICInfos.strUserName = ""
        LICInfos.strUserStreet = ""
        LICInfos.strVers = ""

        strFName = FindLICFile()
        If strFName = "" Then
            If Not BeQuiet Then
                strTmp = IIf(CurrLang = 0, "Lizenzdatei nicht gefunden - bitte Installation prüfen! Lizenzdatei 'OBVATO_OL-EMPLAN2012.lic' muss sich im unten angegebenen Verzeichnis befinden...", "License file not found - please check installation! License file 'OBVATO_OL-EMPLAN2012.lic' must be available in folder mentioned below...") & vbNewLine & vbNewLine & PathOnly(strFName)
                Beep()
                MsgBox(strTmp, vbCritical, txtTitel)
            End If
            GoTo ExitFunc
        End If

        ' ReadLicenseInfos shows its own error message, so none is shown here.
        If Not ReadLicenseInfos(strFName) Then
            InitLICInfos = -2
            GoTo ExitFunc
        End If

        If LICInfos.intLicType = 0 Then
            '--- note: initially w/o set minor error may occur!

            DemoVers = True

            ' Inside the evaluation block any runtime error jumps to errHandlerDemo, which returns
            ' -3; error handling goes back to Resume Next after the block.
            On Error GoTo errHandlerDemo
            strKey = "Software\Microsoft\Office\Common\QMSession" & UCase("PTS21MELO")
            strVal = My.Computer.Registry.CurrentUser.GetValue(strKey)
            ' A first run with no stored value records today as the install date. The code relies
            ' on Encr with key 69 undoing itself, so the stored text is passed through Encr again
            ' to get the date back.
            If strVal = "" Then
                strVal = Encr(Format(Now, "Short Date"), 69)
                My.Computer.Registry.CurrentUser.SetValue(strKey, strVal)
                strVal = Encr(strVal, 69)
            Else
                strVal = Encr(strVal, 69)
            End If

            ' Formatting as a short date and converting back to Date drops the time of day, so the
            ' comparisons below count whole days.
            datNow = Format(Now, "Short Date")
            datInst = Format(strVal, "Short Date")
            LICInfos.strInstDate = Format(datInst, "Short Date")

            ' An expiry that is empty or starts with "??" is treated as no fixed date, and the
            ' 30-day period from the install date applies instead.
            If LICInfos.strExpires <> "" And Left(LICInfos.strExpires, 2) <> "??" Then
                datExp = Format(LICInfos.strExpires, "Short Date")
                LICInfos.strExpires = Format(datExp, "Short Date")
                ' A clock set before the install date counts as expired, like a date past the end.
                If datNow < datInst Or datNow > datExp Then
                    LICInfos.intDaysLeft = 0
                Else
                    LICInfos.intDaysLeft = Int(datExp - datNow)
                End If
            Else
                If datNow < datInst Or datNow > DateAdd(DateInterval.Day, 30, datInst) Then
                    LICInfos.intDaysLeft = 0
                Else
                    ' DateDiff from now to the earlier install date is negative: installed 5 days
                    ' ago gives 1 + 30 - 5 = 26; installed today gives 31; 30 days ago gives 1.
                    LICInfos.intDaysLeft = 1 + 30 + DateDiff(DateInterval.Day, datNow, datInst)
                End If
            End If
            If LICInfos.intDaysLeft <= 0 Then
                strTmp = IIf(CurrLang = 0, "Testphase abgelaufen...", "Evaluation period expired...")
                ' MsgBoxEx returns the number of the chosen button: 1 opens the product info page,
                ' 2 the shop, and 3 (OK) only closes the box.
                Answer = MsgBoxEx(strTmp, IIf(CurrLang = 0, New Object() {"Infos", "Internet-Shop", "OK"}, New Object() {"Infos", "Internet Shop", "OK"}), eIcons.vbExclamation, 1, 3, False, txtTitel, "", "", -1, -1, 0)
                If Answer = 1 Then
                    runURL("http://www.shop.example/katalog/ol-emplan2012")
                ElseIf Answer = 2 Then
                    runURL("http://www.shop.example/bestellung/ol-emplan2012")
                End If
                InitLICInfos = -3
                GoTo ExitFunc
            ElseIf LICInfos.intDaysLeft <= 7 Then
                ' An evaluation that is still running is given network-edition rights; the warning
                ' is only added when 7 or fewer days remain.
                NetVers = True
                strTmp = IIf(CurrLang = 0, "Testphase läuft in " & LICInfos.intDaysLeft & " Tag(en) ab...", "Evaluation period will end in " & LICInfos.intDaysLeft & " day(s)...")
                Answer = MsgBoxEx(strTmp, IIf(CurrLang = 0, New Object() {"Infos", "Internet-Shop", "OK"}, New Object() {"Infos", "Internet Shop", "OK"}), eIcons.vbExclamation, 1, 3, False, txtTitel, "", "", -1, -1, 0)
                If Answer = 1 Then
                    runURL("http://www.shop.example/katalog/ol-emplan2012")
                ElseIf Answer = 2 Then
                    runURL("http://www.shop.example/bestellung/ol-emplan2012")
                End If
            Else
                NetVers = True
            End If

            On Error Resume Next

        ElseIf LICInfos.intLicType = 1 Then
            SingleUserVers = True
        ElseIf LICInfos.intLicType > 1 And LICInfos.intLicType <= 250 Then
            NetVers = True
        ElseIf LICInfos.intLicType = 251 Then
            LightVers = True
        ElseIf LICInfos.intLicType = 252 Or LICInfos.intLicType = 254 Then
            GratisVers = True
        ElseIf LICInfos.intLicType = 253 Then
            DevVers = True
            NetVers = True
        ElseIf LICInfos.intLicType = 255 Then
            EnterpriseVers = True
            NetVers = True
        ElseIf LICInfos.intLicType = 256 Then
            IndivVers = True
            NetVers = True
        End If

        ' Types outside every range above still return 0 here, with no edition flag set.
        InitLICInfos = 0

        ' Only paid editions are version-checked, and only if the license version starts with "!".
        ' A license for exactly "v1.60" passes at once.
        If SingleUserVers Or NetVers Or EnterpriseVers Or DevVers Or IndivVers Then
            strTmp = Trim(LICInfos.strVers)
            If Left(strTmp, 1) = "!" Then
                strTmp = Mid(strTmp, 2)
                If strTmp <> "v1.60" Then
                    '
                    strVal = Mid(strTmp, 2)
                    intMaj = Val(Left(strVal, InStr(strVal, ".") - 1))
                    intLicMin = Val(Left(strVal, InStr(strVal, ".") + 1))
                    '
                    strVal = Mid("v1.60", 2)
                    intVers = Val(Left(strVal, InStr(strVal, ".") - 1))
                    intMin = Val(Left(strVal, InStr(strVal, ".") + 1))
                    '
                    If intVers = intMaj Then
                        If intMin < 50 And intLicMin < 50 Then
                        ElseIf intMin >= 50 And intLicMin >= 50 Then
                        Else
                            InitLICInfos = -4
                            WriteLOG("Wrong LIC: " & strTmp & ", requiered: v1.60")
                            If Not BeQuiet Then
                                strTmp = IIf(CurrLang = 0, "Falsche Version der Lizenz (" & strTmp & ") - Sie benötigen eine Lizenz für die Version ", "Wrong version of license (" & strTmp & ") - you need a License for version ") & "v1.60..."
                                Answer = MsgBoxEx(strTmp, IIf(CurrLang = 0, New Object() {"Update-Infos", "OK"}, New Object() {"Update infos", "OK"}), eIcons.vbExclamation, 1, 3, False, txtTitel, "", "", -1, -1, 0)
                                If Answer = 1 Then
                                    runURL("http://www.shop.example/katalog/ol-emplan2012")
                                End If
                            End If
                            GoTo ExitFunc
                        End If
                    ElseIf intVers < intMaj Then
                    Else
                        InitLICInfos = -4
                        WriteLOG("Wrong LIC: " & strTmp & ", requiered: v1.60")
                        If Not BeQuiet Then
                            strTmp = IIf(CurrLang = 0, "Falsche Version der Lizenz (" & strTmp & ") - Sie benötigen eine Lizenz für die Version ", "Wrong version of license (" & strTmp & ") - you need a License for version ") & "v1.60..."
                            Answer = MsgBoxEx(strTmp, IIf(CurrLang = 0, New Object() {"Update-Infos", "OK"}, New Object() {"Update infos", "OK"}), eIcons.vbExclamation, 1, 3, False, txtTitel, "", "", -1, -1, 0)
                            If Answer = 1 Then
                                runURL("http://www.shop.example/katalog/ol-emplan2012")
                            End If
                        End If
                        GoTo ExitFunc
                    End If
                End If
            End If
        End If

' Every path ends here, so the title is rebuilt from whatever license state was reached.
ExitFunc:
        GetTitleText()
        Err.Clear()
        Exit Function

errHandlerDemo:
        strTmp = IIf(CurrLang = 0, "Demo-Version kann auf diesem System nicht eingesetzt werden - bitte Support verständigen...", "Demo version can't be initialized on this system - please contact support...")
        Beep()
        MsgBox(strTmp & vbNewLine & vbNewLine & Err.Description, vbExclamation, txtTitel)
        InitLICInfos = -3
        ' Resume clears the pending error and carries on at ExitFunc with -3 already set.
        Resume ExitFunc
    End Function

    ''' <summary>
    ''' Gate for gratis editions only: every other edition gets True at once. A gratis user is
    ''' offered a 30-day trial of the feature on first use; declining, or an expired trial, returns
    ''' False.
    ''' </summary>
    Function Check30DaysPeriod()
        On Error Resume Next

        Dim Answer As VB.MsgBoxResult
        Dim strTxt As String
        Dim strLngTxt As String
        Dim strFName As String
        Dim strKey As String
        Dim strVal As String
        Dim datInst As Date
        Dim datExp As Date
        Dim datNow As Date

        Check30DaysPeriod = True

        If Not GratisVers Then Exit Function

        '--- note: initially w/o set minor error may occur!

        strFName = "HKEY_CURRENT_USER\Software\Microsoft\Office\Common"
        ' An empty value means the trial was never started; the reply to the question decides
        ' whether it starts now.
        strVal = My.Computer.Registry.GetValue(strFName, "QMSession" & UCase("PTS21MELO"), "")
        If strVal = "" Then
            Beep()
            Answer = MsgBox("Diese Funktion steht nur in der Pro-Version von " & GetApplicationName() & " " & txtProgname & " zur Verfügung. Möchten Sie sie kostenlos für 30 Tage testen?", vbInformation + vbYesNo, txtTitel)
            If Answer = vbYes Then
                ' Today's date is stored encoded, then decoded again with the same Encr call, as
                ' in InitLICInfos.
                strVal = Encr(Format(Now, "Short Date"), 69)
                My.Computer.Registry.SetValue(strFName, "QMSession" & UCase("PTS21MELO"), strVal)
                strVal = Encr(strVal, 69)
            Else
                Check30DaysPeriod = False
                Exit Function
            End If
        Else
            strVal = Encr(strVal, 69)
        End If

        datNow = Format(Now, "Short Date")
        datInst = Format(strVal, "Short Date")
        LICInfos.strInstDate = Format(datInst, "Short Date")

        If LICInfos.strExpires <> "" And Left(LICInfos.strExpires, 2) <> "??" Then
            datExp = Format(LICInfos.strExpires, "Short Date")
            LICInfos.strExpires = Format(datExp, "Short Date")
            If datNow < datInst Or datNow > datExp Then
                LICInfos.intDaysLeft = 0
            Else
                LICInfos.intDaysLeft = Int(datExp - datNow)
            End If
        Else
            If datNow < datInst Then
                LICInfos.intDaysLeft = 0
            Else
                ' Math.Abs makes the order of the DateDiff arguments irrelevant: installed 3 days
                ' ago gives 30 + 1 - 3 = 28. With no upper check here, a start more than 31 days
                ' ago gives a negative count and falls into the expired branch.
                LICInfos.intDaysLeft = 30 + 1 - Math.Abs(DateDiff(DateInterval.Day, datNow, datInst))
            End If
        End If

        If LICInfos.intDaysLeft <= 0 Then
            strTxt = "Diese Funktion steht nur in der Pro-Version des DranoNia SheetPicker zur Verfügung. Sie haben sie bereits für 30 Tage kostenlos getestet. Zur Freischaltung können Sie den DranoNia SheetPicker für einen geringen Betrag in die Pro-Version umwandeln und damit die Weiterentwicklung dieses Tools unterstützen."
            Beep()
            Answer = MsgBox(strTxt, vbExclamation, txtTitel)
            runURL("http://www.shop.example/katalog/ol-emplan2012")
            Check30DaysPeriod = False
            Exit Function
        ElseIf LICInfos.intDaysLeft <= 7 Then
            If LICInfos.intDaysLeft = 1 Then
                strLngTxt = "einen weiteren Tag"
            Else
                strLngTxt = "weitere " & LICInfos.intDaysLeft & " Tage"
            End If
            strTxt = "Diese Funktion steht Ihnen noch für " & strLngTxt & " zum Testen zur Verfügung. Zur endgültigen Freischaltung können Sie den DranoNia SheetPicker für einen geringen Betrag in eine Pro-Version umwandeln und damit die Weiterentwicklung dieses Tools unterstützen. Bestellinformationen für Pro-Version anzeigen?"
            Beep()
            Answer = MsgBox(strTxt, vbCritical + vbQuestion + vbYesNo, txtTitel)
            If Answer = vbYes Then
                runURL("http://www.shop.example/katalog/ol-emplan2012")
            End If
        Else
            Check30DaysPeriod = True
        End If

    End Function

    ''' <summary>
    ''' Signature passed to the engine's UseLicScrambler.
    ''' </summary>
    Delegate Function ScramblerFunc(ByVal lngSignal As Integer) As Integer

    ''' <summary>
    ''' Maps an integer to another from fixed cosine and sine terms, so the same input always gives
    ''' the same output; the result stays within -64 to 64. For 0 it gives 47 * 1 + 17 * 0 = 47.
    ''' </summary>
    Function Scrambler(ByVal lngSignal As Integer) As Integer
        Scrambler = Math.Round(47 * Math.Cos(lngSignal / 97 * Math.PI) + 17 * Math.Sin(lngSignal / 7 * Math.PI), 0)
    End Function

#Region "License checking stuff"


#Region "External API calls"

    ''' <summary>
    ''' All engine functions take the integer handle returned by OpenLicEngine; ReadLicenseInfos
    ''' closes that handle on every exit.
    ''' </summary>
    Private Declare Function OpenLicEngine Lib "OBVATO_FuncLib.dll" _
                                            (ByVal Password As String) As Integer

    Private Declare Function UseLicScrambler Lib "OBVATO_FuncLib.dll" _
                                            (ByVal License As Integer, ByVal Scrambler As ScramblerFunc) As Boolean

    Private Declare Function ReadLicFile Lib "OBVATO_FuncLib.dll" _
                                            (ByVal License As Integer, ByVal Path As String) As Integer

    Private Declare Function GetLicStatus Lib "OBVATO_FuncLib.dll" _
                                            (ByVal License As Integer) As Integer

    Private Declare Function GetLicProperty Lib "OBVATO_FuncLib.dll" _
                                            (ByVal License As Integer, ByVal Key As String, ByVal Buffer As String, ByVal Size As Integer) As Integer

    Private Declare Function CloseLicEngine Lib "OBVATO_FuncLib.dll" _
                                            (ByVal License As Integer) As Boolean
#End Region


    ''' <summary>
    ''' The engine writes into a 255-character buffer prefilled with NUL characters and returns the
    ''' number of characters used; Left cuts the value to that length.
    ''' </summary>
    Private Function GetKeyValue(ByVal Lic As Integer, ByVal Key As String) As String

        Dim Buff As String
        Dim BufLen As Integer

        Buff = New String(Chr(0), 255)

        BufLen = GetLicProperty(Lic, Key, Buff, 255)

        GetKeyValue = Left(Buff, BufLen)

    End Function

    ''' <summary>
    ''' Same read as GetKeyValue, but returns "Key = value" text, for example "Version = !v1.60".
    ''' </summary>
    Private Function KeyValuePair(ByVal Lic As Integer, ByVal Key As String) As String

        Dim Buff As String
        Dim BufLen As Integer

        Buff = New String(Chr(0), 255)

        BufLen = GetLicProperty(Lic, Key, Buff, 255)

        KeyValuePair = Key & " = " & Left(Buff, BufLen)

    End Function

    ''' <summary>
    ''' Returns True only when the engine opens and reports LIC_OKAY for the file; the license
    ''' fields are then copied into LICInfos by their German key names. Every failure shows a
    ''' critical message and returns False.
    ''' </summary>
    Function ReadLicenseInfos(ByVal strFName As String) As Boolean

        Dim LicEngine As Integer
        Dim Stat As Integer
        Dim ErrLng As String
        Dim Res As VB.MsgBoxResult

        Dim Passwort As String = "<LICENSE_ENGINE_PASSWORD>"

        On Error Resume Next

        ReadLicenseInfos = False

        ErrLng = ""

        Err.Clear()

        LicEngine = OpenLicEngine(Passwort)

        ' Comparing with False treats a handle of 0 as failure; an error raised while calling into
        ' the DLL is also caught here through Err.Number.
        If Err.Number Or (LicEngine = False) Then

            ErrLng = IIf(CurrLang = 0, "Lizenz kann nicht verifiziert werden! Bitte Installation überprüfen...", "Can't verify license file! Check installtion..." & vbNewLine & vbNewLine & Err.Description)

            Beep()
            VB.MsgBox(ErrLng, vbCritical, txtTitel)
            CloseLicEngine(LicEngine)

            Exit Function

        End If

        Stat = ReadLicFile(LicEngine, strFName)

        If Stat <> LIC_OKAY Then

            Select Case Stat
                Case LIC_UNDEFINED
                    ErrLng = "Status undefined"
                Case LIC_MISSING
                    ErrLng = "License file missing"
                Case LIC_INCOMPATIBLE
                    ErrLng = "License file incompatible"
                Case LIC_CORRUPTED
                    ErrLng = "License file corrupted"
                Case LIC_OKAY
                    ErrLng = "License file okay"
                Case LIC_FATAL
                    ErrLng = "Fatal error"
            End Select

            Beep()
            VB.MsgBox("Can't read license file (" & ErrLng & ")!", vbCritical, txtTitel)
            CloseLicEngine(LicEngine)

            Exit Function

        End If

        LICInfos.strProdName = GetKeyValue(LicEngine, "Produktname")
        LICInfos.strProdCode = GetKeyValue(LicEngine, "Produktcode")
        LICInfos.strVers = GetKeyValue(LicEngine, "Version")
        LICInfos.strSerNum = GetKeyValue(LicEngine, "S/N#")
        ' Val turns the license text into the numeric edition code; text with no leading number
        ' gives 0, which InitLICInfos treats as evaluation.
        LICInfos.intLicType = Val(GetKeyValue(LicEngine, "Lizenz"))
        LICInfos.strUserName = GetKeyValue(LicEngine, "Name")
        LICInfos.strUserCompany = GetKeyValue(LicEngine, "Firma")
        LICInfos.strUserStreet = GetKeyValue(LicEngine, "Strasse")
        LICInfos.strUserCity = GetKeyValue(LicEngine, "PLZOrt")
        ' The expiry date is kept as raw text here; only the evaluation checks parse it.
        LICInfos.strExpires = GetKeyValue(LicEngine, "Gültig bis")

        CloseLicEngine(LicEngine)

        ReadLicenseInfos = True

    End Function

    ''' <summary>
    ''' Shows Prefix and the status text; a status with no matching case leaves Text empty, so only
    ''' the prefix and ": ..." appear.
    ''' </summary>
    Private Sub ReportStatus(ByVal Prefix As String, ByVal Status As Byte)

        Dim Text As String

        Select Case Status
            Case LIC_UNDEFINED
                Text = "Status undefined"
            Case LIC_MISSING
                Text = "License file missing"
            Case LIC_INCOMPATIBLE
                Text = "License file incompatible"
            Case LIC_CORRUPTED
                Text = "License file corrupted"
            Case LIC_OKAY
                Text = "License file okay"
            Case LIC_FATAL
                Text = "Fatal error"
        End Select

        MsgBox(Prefix & ": " & Text & "...")

    End Sub

#End Region

End Module
