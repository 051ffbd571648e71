Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator

''' <summary>
''' Members of this module are shared by the whole add-in. Forms read CurrLang and gstrAppName, and
''' GetTitleText fills the title globals that messages, logging and help lookup use. The Win32
''' declarations sit beside the helpers that call them.
''' </summary>
Module modOBVATOSubs
    Private Declare Function GetSystemMenu Lib "user32" (ByVal hwnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function EnableMenuItem Lib "user32" (ByVal hMenu As IntPtr, ByVal wIDEnableItem As Integer, ByVal wEnable As Integer) As Integer
    Private Const SC_CLOSE As Integer = &HF060
    Private Const MF_GRAYED As Integer = &H1

    'http://www.activevb.de/cgi-bin/tipps/tipps.pl?key=0405

    Public Declare Function GetForegroundWindow Lib "user32" () As IntPtr
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As IntPtr
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Const SW_HIDE As Integer = 0
    Public Const SW_MAXIMIZE As Integer = 3
    Public Const SW_MINIMIZE As Integer = 6
    Public Const SW_NORMAL As Integer = 1
    Public Const SW_SHOW As Integer = 5
    Public Const SW_RESTORE As Integer = 9
    Public Const SW_SHOWMAXIMIZED As Integer = 3
    Public Const SW_SHOWMINIMIZED As Integer = 2
    Public Const SW_SHOWMINNOACTIVE As Integer = 7
    Public Const SW_SHOWNA As Integer = 8
    Public Const SW_SHOWNOACTIVATE As Integer = 4
    Public Const SW_SHOWNORMAL As Integer = 1
    Public Const SWP_NOSIZE As Integer = &H1S
    Public Const SWP_NOMOVE As Integer = &H2S
    Public Const SWP_NOZORDER As Integer = &H4S
    Public Const SWP_NOOWNERZORDER As Integer = &H200S
    Public Const SWP_SHOWWINDOW As Integer = &H40S
    Public Const HWND_TOP As Integer = 0
    Public Const HWND_BOTTOM As Integer = 1
    Public Const HWND_TOPMOST As Integer = -1
    Public Const HWND_NOTOPMOST As Integer = -2
    Public Const WM_KILLFOCUS As Long = &H8

    'Hide Main VBA Window with UserForm
    Public Declare Function IsWindowVisible Lib "user32" (ByVal hWnd As IntPtr) As Integer
    Public Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hWnd As IntPtr, ByVal prmstrString As String, ByVal nMaxCount As Integer) As Integer
    Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hWnd As IntPtr, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer
    Public Declare Function SetParent Lib "user32" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Integer

    Public Declare Function ShowWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal nCmdShow As Long) As Integer

    ' IP stuff
    Private Structure FIXED_INFO
        ''' <summary>
        ''' FIXED_INFO mirrors the record GetNetworkParams fills. VBFixedArray takes an upper bound,
        ''' so MAX_HOSTNAME_LEN + 3 = 131 means 132 bytes, the name length plus four. The arrays
        ''' stay Nothing until Initialize runs, so call it on a fresh instance before use.
        ''' </summary>
        <VBFixedArray(MAX_HOSTNAME_LEN + 3)> Public HostName() As Byte
        <VBFixedArray(MAX_DOMAIN_NAME_LEN + 3)> _
        Public DomainName() As Byte
        Public CurrentDnsServer As IP_ADDR_STRING
        Public DnsServerList As IP_ADDR_STRING
        Public NodeType As Integer
        <VBFixedArray(MAX_SCOPE_ID_LEN + 3)> Public ScopeId() As Byte
        Public EnableRouting As Integer
        Public EnableProxy As Integer
        Public EnableDns As Integer
        ''' <summary>
        ''' Re-creates only the three byte arrays at their declared bounds. The nested
        ''' IP_ADDR_STRING members are not initialized here and need their own Initialize call.
        ''' </summary>
        Public Sub Initialize()
            ReDim HostName(MAX_HOSTNAME_LEN + 3)
            ReDim DomainName(MAX_DOMAIN_NAME_LEN + 3)
            ReDim ScopeId(MAX_SCOPE_ID_LEN + 3)
        End Sub
    End Structure

    Private Structure IP_ADDR_STRING
        Public dwNext As Integer
        Public IpAddress As IP_ADDRESS_STRING
        Public IpMask As IP_MASK_STRING
        Public dwContext As Integer
        Public Sub Initialize()
            IpAddress.Initialize()
            IpMask.Initialize()
        End Sub
    End Structure

    Private Structure IP_MASK_STRING
        ''' <summary>
        ''' An upper bound of 15 gives 16 bytes, enough for a dotted IPv4 text of up to 15
        ''' characters plus its terminating zero.
        ''' </summary>
        <VBFixedArray(15)> Public IpMask() As Byte
        Public Sub Initialize()
            ReDim IpMask(15)
        End Sub
    End Structure
    Private Structure IP_ADDRESS_STRING
        <VBFixedArray(15)> Public IpAddr() As Byte
        Public Sub Initialize()
            ReDim IpAddr(15)
        End Sub
    End Structure
    Private Const MAX_HOSTNAME_LEN As Int16 = 128
    Private Const MAX_DOMAIN_NAME_LEN As Int16 = 128
    Private Const MAX_SCOPE_ID_LEN As Int16 = 256
    Private Const ERROR_SUCCESS As Int16 = 0

    Private Declare Function GetNetworkParams Lib "iphlpapi.dll" (ByRef pFixedInfo As FIXED_INFO, ByRef pOutBufLen As Integer) As Integer

    'UserNames
    Private Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Private Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    ''' <summary>
    ''' Win32 and SE_ERR error codes that the shell can return. ShellEx compares its result against
    ''' them to pick a VB error number and message.
    ''' </summary>
    Private Const ERROR_FILE_NOT_FOUND As Long = &H2&
    Private Const ERROR_PATH_NOT_FOUND As Long = &H3&
    Private Const ERROR_BAD_FORMAT As Long = &HB
    Private Const SE_ERR_ACCESSDENIED As Int32 = 5
    Private Const SE_ERR_ASSOCINCOMPLETE As Int32 = 27
    Private Const SE_ERR_DDEBUSY As Int32 = 30
    Private Const SE_ERR_DDEFAIL As Int32 = 29
    Private Const SE_ERR_DDETIMEOUT As Int32 = 28
    Private Const SE_ERR_DLLNOTFOUND As Int32 = 32
    Private Const SE_ERR_FNF As Int32 = 2
    Private Const SE_ERR_NOASSOC As Int32 = 31
    Private Const SE_ERR_PNF As Int32 = 3
    Private Const SE_ERR_OOM As Int32 = 8
    Private Const SE_ERR_SHARE As Int32 = 26

    Structure SHELLEXECUTEINFO
        Public cbSize As Integer
        Public fMask As Integer
        Public hwnd As Integer
        Public lpVerb As String
        Public lpFile As String
        Public lpParameters As String
        Public lpDirectory As String
        Public nShow As Integer
        Public hInstApp As Integer
        Public lpIDList As Integer
        Public lpClass As String
        Public hkeyClass As Integer
        Public dwHotKey As Integer
        Public hIcon As Integer
        Public hProcess As Integer
    End Structure

    Public Structure POINTAPI
        Public X As Integer
        Public Y As Integer
    End Structure

    Public Declare Function ShellExecuteEx Lib "shell32.dll" Alias "ShellExecuteExA" (ByRef lpExecInfo As SHELLEXECUTEINFO) As Integer
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    ''' <summary>
    ''' Second declaration of ShellExecuteA whose lpParameters is an IntPtr. This lets ShellEx pass
    ''' a null pointer instead of a string when there are no parameters.
    ''' </summary>
    Public Declare Function ShellExecuteForExplore Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As IntPtr, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer


    'Disable Window

    Public Declare Function GetDesktopWindow Lib "user32" () As IntPtr
    Public Declare Function GetActiveWindow Lib "user32" () As IntPtr
    Public Declare Function SetActiveWindow Lib "user32" (ByVal hWnd As IntPtr) As IntPtr
    'Play WAV files

    Public Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByVal lpszName As String, ByVal hModule As Integer, ByVal dwFlags As Integer) As Integer
    Public Const SND_ALIAS As Integer = &H10000          '{ name is a WIN.INI [sounds] entry }
    Public Const SND_ALIAS_ID As Integer = &H110000      '{ name is a WIN.INI [sounds] entry identifier }
    Public Const SND_APPLICATION As Integer = &H80       '{ look for application specific association }
    Public Const SND_ASYNC As Integer = &H1             '{ play asynchronously }
    Public Const SND_FILENAME As Integer = &H20000        '{ name is a file name }
    Public Const SND_LOOP As Integer = &H8              '{ loop the sound until next sndPlaySound }
    Public Const SND_MEMORY As Integer = &H4              '{ lpszSoundName points to a memory file }
    Public Const SND_NODEFAULT As Integer = &H2              '{ silence not default, if sound not found }
    Public Const SND_NOSTOP As Integer = &H10             '{ don't stop any currently playing sound }
    Public Const SND_NOWAIT As Integer = &H2000          '{ don't wait if the driver is busy }
    Public Const SND_PURGE As Integer = &H40             '{ purge non-static events for task }
    Public Const SND_RESOURCE As Integer = &H40004        '{ name is a resource name or atom }
    Public Const SND_SYNC As Integer = &H0              '{ play synchronously (default) }

    'GetWindowLong
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer

    ''' <summary>
    ''' Holds the host application object. Every use of it is late-bound (Version, Name, COMAddIns,
    ''' GetNamespace), so member errors appear only at run time, and all of its readers here run
    ''' under On Error Resume Next or Try.
    ''' </summary>
    Public gobjApplication As Object
    Public gobjAssy As Reflection.Assembly
    Public gstrProgID As String
    Public gstrOffBitness As String = "/32 Bit"
    ''' <summary>
    ''' Selects the UI language: 0 picks the first (German) text of every IIf and 1 the second
    ''' (English). It is also used as an index into '|'-separated Tag strings, so only these two
    ''' values fit those layouts.
    ''' </summary>
    Public CurrLang As Integer = 0
    Public LangChanged As Boolean = False
    ''' <summary>
    ''' Gates WriteLOG: while False, only messages starting with "!" are written. TranslateControls
    ''' sets it True for a moment to force an entry and then restores the old value.
    ''' </summary>
    Public DoProto As Boolean = False
    Public DoQuickInfos As Boolean = True
    Public HasHelp As Boolean = True

    ''' <summary>
    ''' Mirrors the SW_ show commands for ShellEx's eShowCmd. The value is passed unchanged as
    ''' nShowCmd.
    ''' </summary>
    Public Enum eShellShowConstants As Int32

        essSW_HIDE = 0
        '/* Hide
        essSW_MAXIMIZE = 3
        '/* Maximize Window
        essSW_MINIMIZE = 6
        '/* Minimize Window
        essSW_SHOWMAXIMIZED = 3
        '/* Show Maximized
        essSW_SHOWMINIMIZED = 2
        '/* Show Minimized
        essSW_SHOWNORMAL = 1
        '/* Show Normal
        essSW_SHOWNOACTIVATE = 4
        '/* Show but don't activate
        essSW_SHOWNA = 8
        '/* Don't Activate
        essSW_SHOWMINNOACTIVE = 7
        '/* Show Min but don't activate
        essSW_SHOWDEFAULT = 10
        '/* Show Default
        essSW_RESTORE = 9
        '/* Restore
        essSW_SHOW = 5
        '/* Show
    End Enum

    ''' <summary>
    ''' Grays the Close entry of the form's system menu, which also disables the caption's close
    ''' button. bRevert 0 returns the window's own copy of the menu, which can be changed. Reading
    ''' aForm.Handle creates the handle if the form has none yet.
    ''' </summary>
    Public Sub DisableCloseButton(ByVal aForm As Form)
        ' SC_Close entfernen bzw. deaktivieren
        Call EnableMenuItem(GetSystemMenu(aForm.Handle, 0), SC_CLOSE, MF_GRAYED)
    End Sub

    ''' <summary>
    ''' Opens sFile through the shell and returns True when the shell reports success. With neither
    ''' parameters nor a directory, the IntPtr overload passes a null parameter pointer; otherwise
    ''' the string overload is used. On failure the shell code is mapped to a VB error number and
    ''' message and raised under On Error Resume Next, so execution continues and False is returned.
    ''' </summary>
    Public Function ShellEx(ByVal sFile As String, Optional ByVal eShowCmd As eShellShowConstants = eShellShowConstants.essSW_SHOWNORMAL,
        Optional ByVal sParameters As String = "", Optional ByVal sDefaultDir As String = "", Optional ByVal sOperation As String = "open", Optional ByVal Owner As Integer = 0) As Boolean
        Dim lRtn1 As Long
        Dim lRtn2 As Long
        Dim sMsg As String
        On Error Resume Next

        ' Any name containing ".EXE", in any case and anywhere in the string, is launched hidden
        ' regardless of eShowCmd. InStr returns a position, so "setup.EXE" and
        ' "C:\Tools.exe\readme.txt" both match.
        If InStr(UCase(sFile), ".EXE") Then
            eShowCmd = eShellShowConstants.essSW_HIDE
        End If


        If sParameters = "" And sDefaultDir = "" Then
            lRtn1 = ShellExecuteForExplore(CType(Owner, IntPtr), sOperation, sFile, CType(0, IntPtr), vbNullString, CInt(eShowCmd))
        Else
            lRtn1 = ShellExecute(Owner, sOperation, sFile, sParameters, sDefaultDir, CInt(eShowCmd))
        End If

        ' The shell returns a value above 32 on success and 0 to 32 on failure. The result is
        ' handle-sized, so a large value read back as a signed Integer can be negative and is also
        ' counted as success. Example: 42 returns True, while 2 takes the error path.
        If (lRtn1 < 0) Or (lRtn1 > 32) Then
            'call succeeded!!
            Return True
        Else
            ' Default error number for codes without a specific mapping: vbObjectError + 1048 +
            ' code. Code 31 (no association) keeps this default and becomes vbObjectError + 1079.
            ' Mapped codes replace it with standard VB run-time numbers such as 7, 53, 75, 76, 48,
            ' 285 or 286.
            lRtn2 = vbObjectError + 1048 + lRtn1
            'call failed!  Return VB-friendly error object


            'The following code checks the return value against the known
            'ShellExecute API error codes and provides a more descriptive
            'error message


            Select Case lRtn1
                Case 0                          ' The operating system is out
                    lRtn2 = 7                   ' of memory or resources.
                    sMsg = "Out of memory"       '
                Case SE_ERR_FNF                 ' File not found.
                    lRtn2 = 53
                    sMsg = "File not found"   '
                Case SE_ERR_PNF                 ' Path not found.
                    lRtn2 = 76
                    sMsg = "Path not found"   '
                Case ERROR_BAD_FORMAT           ' The .EXE file is invalid.
                    'no change
                    sMsg = "Executable file invalid or corrupt"   '
                Case SE_ERR_ACCESSDENIED        ' The operating system denied
                    lRtn2 = 75                  ' access to the specified file.
                    sMsg = "Path/file access error"   '
                Case SE_ERR_ASSOCINCOMPLETE     ' The file name association is
                    'no change                 ' not valid.
                    sMsg = "File type does not have a valid executable association"   '
                Case SE_ERR_DDEBUSY             ' The Dynamic Data Exchange
                    lRtn2 = 285                 ' transaction could not be
                    sMsg = "File could not be opened, the target application is busy, try again later"    '
                    ' completed because other DDE transactions were being processed.
                Case SE_ERR_DDEFAIL             ' The DDE transaction failed.
                    lRtn2 = 285                 '
                    sMsg = "File could not be opened, DDE transaction failed, try again later"    '
                Case SE_ERR_DDETIMEOUT          ' The DDE transaction timed out.
                    lRtn2 = 286
                    sMsg = "File could not be opened, time out, try again later"    '
                Case SE_ERR_DLLNOTFOUND         ' The specified dynamic-link
                    lRtn2 = 48                  ' library was not found.
                    sMsg = "Specified DLL not found"   '
                Case SE_ERR_FNF                 ' DOUBLED - SEE ABOVE !
                    lRtn2 = 53
                    sMsg = "File not found"   '
                Case SE_ERR_NOASSOC             ' There is no application
                    'no change                 ' associated with the given
                    '                           ' file name extension.
                    sMsg = "No application is associated with this file type"    '
                Case SE_ERR_OOM                 ' There was not enough memory to
                    lRtn2 = 7                   ' complete the operation.
                    sMsg = "Out of memory"       '
                Case SE_ERR_PNF                 ' DOUBLED - SEE ABOVE !
                    lRtn2 = 76
                    sMsg = "Path not found"   '
                Case SE_ERR_SHARE               ' A sharing violation occurred.
                    lRtn2 = 75
                    sMsg = "Sharing violation occurred"   '
                Case Else
                    sMsg = "An error occurred when trying to open or print the selected file"                'Unknown error
            End Select


            'Raise an error
            Err.Raise(lRtn2, txtProgname, sMsg, sMsg)
            Return False
        End If

    End Function
    ''' <summary>
    ''' Reads the list view's window style (GWL_STYLE, index -16) and tests WS_HSCROLL
    ''' (&amp;H100000) when CheckHScrollBar is True, otherwise WS_VSCROLL (&amp;H200000). The answer
    ''' therefore reflects the native scroll bar the list view currently shows, not a child control.
    ''' </summary>
    Public Function LVScrollBarVisible(ByVal lv As ListView, ByVal CheckHScrollBar As Boolean) As Boolean
        On Error Resume Next
        Dim intStyle As Integer

        If CheckHScrollBar Then
            intStyle = GetWindowLong(lv.Handle, -16)
            If (intStyle And &H100000) <> 0 Then
                Return True
            Else
                Return False
            End If
        Else
            intStyle = GetWindowLong(lv.Handle, -16)
            If (intStyle And &H200000) <> 0 Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the Visible flag of the first direct child whose exact type is VScrollBar. Derived
    ''' scroll-bar classes and grandchildren are not examined, and a control without such a child
    ''' gives False.
    ''' </summary>
    Public Function IsScrollBarVisible(ByVal aControl As Control) As Boolean
        On Error Resume Next
        Dim thisScrollBar As Control
        ' iterate through a collection of scrollers
        For Each thisScrollBar In aControl.Controls
            ' if this scrollbar is a vertical scrollbar
            If (thisScrollBar.GetType() Is GetType(VScrollBar)) Then
                ' return current visibility of scrollbar
                Return thisScrollBar.Visible
            End If
        Next
        ' return false (no visibility) if no vertical scrollbar was found
        Return False
    End Function

    ''' <summary>
    ''' Builds "yyyy-MM-dd  HH-mm" with two spaces and hyphens instead of colons, so the text
    ''' contains none of the characters FileSysName replaces. In the pattern "MM" is the month and
    ''' "mm" the minutes. WithSeconds appends "-ss".
    ''' </summary>
    Public Function GetTimeStamp(Optional ByVal WithSeconds As Boolean = False) As String
        On Error Resume Next
        If WithSeconds Then
            GetTimeStamp = Format(Now, "yyyy-MM-dd  HH-mm-ss")
        Else
            GetTimeStamp = Format(Now, "yyyy-MM-dd  HH-mm")
        End If
    End Function

    ''' <summary>
    ''' Pumps the message queue so the UI can repaint during long work. An exception thrown by a
    ''' handler while pumping is swallowed with a beep instead of reaching the caller. Event
    ''' handlers may run re-entrantly inside any caller of this routine.
    ''' </summary>
    Public Sub DoEvents()
        Try
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    ''' <summary>
    ''' Sets NumLock to OnOff and returns early when the key already has that state. Otherwise it
    ''' synthesizes a key press followed by a key release: the press flips the toggle, and the
    ''' release keeps the key from appearing held. SwitchCapsLock and SwitchScrollLock below follow
    ''' the same pattern.
    ''' </summary>
    Public Sub SwitchNumLock(ByVal OnOff As Boolean)
        On Error Resume Next
        If OnOff = True Then
            If My.Computer.Keyboard.NumLock Then Exit Sub
        Else
            If My.Computer.Keyboard.NumLock = False Then Exit Sub
        End If
        Call keybd_event(VK_NUMLOCK, &H45, KEYEVENTF_EXTENDEDKEY, 0)
        Call keybd_event(VK_NUMLOCK, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
    End Sub

    Public Sub SwitchCapsLock(ByVal OnOff As Boolean)
        On Error Resume Next
        If OnOff Then
            If My.Computer.Keyboard.CapsLock Then Exit Sub
        Else
            If Not My.Computer.Keyboard.CapsLock Then Exit Sub
        End If
        Call keybd_event(VK_CAPSLOCK, &H45, KEYEVENTF_EXTENDEDKEY, 0)
        Call keybd_event(VK_CAPSLOCK, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
    End Sub

    Public Sub SwitchScrollLock(ByVal OnOff As Boolean)
        On Error Resume Next
        If OnOff Then
            If My.Computer.Keyboard.ScrollLock Then Exit Sub
        Else
            If Not My.Computer.Keyboard.ScrollLock Then Exit Sub
        End If
        Call keybd_event(VK_SCROLL, &H45, KEYEVENTF_EXTENDEDKEY, 0)
        Call keybd_event(VK_SCROLL, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
    End Sub

    Public Function EscKey() As Boolean
        On Error Resume Next
    End Function

    ''' <summary>
    ''' Trims spaces only (VB Trim leaves tabs) and returns "" when the first remaining character is
    ''' Chr(0). Nulls later in the string are kept, so "ab" &amp; Chr(0) is returned unchanged.
    ''' </summary>
    Public Function MyTrim(ByVal aStr As String) As String
        On Error Resume Next
        aStr = Microsoft.VisualBasic.Trim(aStr) 'trim all spaces
        If Len(aStr) <> 0 Then
            If Asc(aStr) = 0 Then aStr = ""  'Test for NULLS...
        End If
        MyTrim = aStr
    End Function

    ''' <summary>
    ''' Appends one backslash unless the path already ends with one, so "C:\Temp" becomes
    ''' "C:\Temp\". Empty or all-space input is returned as passed, untrimmed, so a lone "\" is
    ''' never produced.
    ''' </summary>
    Public Function AddSlash(ByVal aPath As String) As String
        AddSlash = aPath
        If Trim(aPath) = "" Then Exit Function
        If aPath.EndsWith("\") Then Exit Function
        AddSlash = aPath & "\"
    End Function

    ''' <summary>
    ''' Its return value is never set. Its work is to fill the globals txtTitel, txtCmdBar,
    ''' txtProgname and DOCFile from CurrLang and the edition flags, and AppDataPath and LICFilePath
    ''' call it first for that reason. Only the first true flag among LightVers, DemoVers,
    ''' GratisVers and EnterpriseVers adds a suffix, then NetVers or SingleUserVers adds a marker.
    ''' Example: GratisVers and NetVers with CurrLang 1 give "&lt;name&gt;/Free (N) v1.60".
    ''' </summary>
    Public Function GetTitleText() As String
        On Error Resume Next
        Dim strVersion As String

        strVersion = IIf(CurrLang = 0, "DranoNia EM 2012-Planer", "DranoNia EM 2012-Planer")
        If LightVers Then
            strVersion = strVersion & "/Light"
        ElseIf DemoVers Then
            strVersion = strVersion & "/Testversion"
        ElseIf GratisVers Then
            strVersion = strVersion & IIf(CurrLang = 0, "/Gratis", "/Free")
        ElseIf EnterpriseVers Then
            strVersion = strVersion & "/Enterprise"
        End If
        If NetVers Then
            strVersion = strVersion & " (N)"
        ElseIf SingleUserVers Then
            strVersion = strVersion & IIf(CurrLang = 0, " (E)", " (S)")
        End If

        txtTitel = strVersion & " v1.60"

        txtTitel = Replace(txtTitel, "&&", "&")  'if needed for display prepare double & first
        txtCmdBar = IIf(CurrLang = 0, "DranoNia EM 2012-Planer", "DranoNia EM 2012-Planer")
        txtProgname = IIf(CurrLang = 0, "EM 2012-Planer", "EM 2012-Planer")

        txtProgname = Replace(txtProgname, "&&", "&")  'if needed for display prepare double & first

        ' DOCFile is the help document's base name without an extension: the language word,
        ' txtProgname, the word for "for" and the host name from GetApplicationName. ShowHelp
        ' looks for it with ".*" in the program folder.
        DOCFile = IIf(CurrLang = 0, "Dokumentation", "Manual") & " DranoNia " & txtProgname & IIf(CurrLang = 0, " für ", " for ") & GetApplicationName()
    End Function

    ''' <summary>
    ''' Removes exactly one trailing backslash: "C:\Data\" gives "C:\Data", "C:\" gives "C:", and
    ''' "a\\" gives "a\". Other input, including "", is returned unchanged. Nothing throws, because
    ''' EndsWith is an instance call.
    ''' </summary>
    Public Function SubSlash(ByVal strPath As String) As String
        If strPath.EndsWith("\") Then
            SubSlash = Left(strPath, Len(strPath) - 1)
        Else
            SubSlash = strPath
        End If
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, so "C:\a\b.txt" gives "b.txt", and input without
    ''' a backslash comes back whole. When the only backslash is the first character, as in
    ''' "\b.txt", the result is "".
    ''' </summary>
    Public Function FilenameOnly(ByVal strFName As String) As String
        Dim strTemp As String
        Dim Pos As Integer
        FilenameOnly = ""
        strTemp = strFName
        If InStr(strTemp, "\") <> 0 Then
            'Has path, so strip it off!
            Pos = Len(strTemp)
            ' And evaluates both sides, so Mid would fail with a start of 0. The backslash that
            ' InStr found stops the scan before Pos can reach 0.
            Do While Mid(strTemp, Pos, 1) <> "\" And Pos > 0
                Pos = Pos - 1
            Loop
            If Pos = 1 Then Exit Function
            strTemp = Mid(strTemp, Pos + 1)
        End If
        FilenameOnly = strTemp
    End Function




    ''' <summary>
    ''' Returns the path without its last component: "C:\a\b\" gives "C:\a" and "C:\a" gives "C:".
    ''' The scan stops at position 1, so a path without any backslash yields Left(aPath, 0) = "".
    ''' "a\b" gives "a" here, whereas UpOneDir returns "" for it.
    ''' </summary>
    Public Function ParentDir(ByVal aPath As String) As String
        Dim Pos As Integer
        On Error Resume Next
        'Returns the path that owns this directory
        'Must fail if drive letter is passed

        If Right(aPath, 1) = "\" Then aPath = SubSlash(aPath)
        'Backup name component in path!!
        Pos = Len(aPath)
        Do While Mid(aPath, Pos, 1) <> "\" And Pos > 1
            Pos = Pos - 1
            If Err.Number Then Exit Do
        Loop
        Return Left(aPath, Pos - 1)
    End Function

    ''' <summary>
    ''' Returns the last component of a path, so "C:\a\b\" gives "b". When the trimmed input
    ''' contains no backslash, the input comes back exactly as passed, so "abc\" returns "abc\" with
    ''' its slash.
    ''' </summary>
    Public Function LastPathName(ByVal strPath As String) As String
        On Error Resume Next
        Dim retval As String
        Dim tPath
        LastPathName = strPath
        strPath = SubSlash(strPath)		'Makes sure it doesn't END with "\"
        If InStr(strPath, "\") = 0 Then Return (LastPathName) 'No slash?
        tPath = Split(strPath, "\")
        retval = CStr(tPath(UBound(tPath)))
        ' The last split element is empty for input ending in two backslashes: "C:\a\\" trims to
        ' "C:\a\". In that case the once-trimmed path is returned instead.
        If retval = "" Then retval = strPath
        LastPathName = retval
    End Function

    ''' <summary>
    ''' Works like ParentDir but returns "" unless the last backslash lies beyond position 2.
    ''' "C:\a\b" gives "C:\a" and "C:\a" gives "C:", while "\a", "a\b" and "abc" all give "".
    ''' </summary>
    Public Function UpOneDir(ByVal aPath As String) As String
        Dim Pos As Integer
        Dim aResult As String
        On Error Resume Next
        'Returns the path that owns this directory
        'Must fail if drive letter is passed
        aResult = ""

        aPath = SubSlash(aPath)
        'Backup name component in path!!
        Pos = Len(aPath)
        Do While Mid(aPath, Pos, 1) <> "\" And Pos > 1
            Pos = Pos - 1
        Loop
        If Pos > 2 Then aResult = Left(aPath, Pos - 1)
        Return aResult
    End Function

    ''' <summary>
    ''' Returns True when the folder already exists or CreateDirectory succeeded. CreateDirectory
    ''' builds every missing level, so "C:\x\y\z\" works even when "C:\x" does not exist. Failures
    ''' are swallowed by On Error Resume Next and read back through Err.Number.
    ''' </summary>
    Public Function CreatePathDirs(ByVal strPath As String) As Boolean
        On Error Resume Next
        If System.IO.Directory.Exists(SubSlash(strPath)) Then Return True
        strPath = SubSlash(strPath)		'Prepare
        System.IO.Directory.CreateDirectory(strPath)
        Return (Err.Number = 0)
    End Function
    ''' <summary>
    ''' Strips leading "0" digits, meaning the character zero, not Chr(0): "00720" gives "720" and
    ''' "000" gives "". Zeros elsewhere are kept, and a string without any zero returns at once.
    ''' </summary>
    Public Function KillNulls(ByVal aStr As String) As String
        On Error Resume Next
        If Not aStr.Contains("0") Then Return aStr

        Do While aStr.StartsWith("0")
            aStr = Mid(aStr, 2)
        Loop
        Return aStr
    End Function

    ''' <summary>
    ''' Keeps, in order, every character that Char.IsNumber accepts, so "a1-2b" gives "12". IsNumber
    ''' also accepts non-ASCII numerals such as superscript digits or fractions, so the result may
    ''' not parse with CInt.
    ''' </summary>
    Public Function NumbersOnly(ByVal aStr As String) As String
        On Error Resume Next
        Dim anum As String = ""
        For Each c As Char In aStr
            If Char.IsNumber(c) Then anum &= c
        Next
        Return anum
    End Function

    ''' <summary>
    ''' Returns the major version as an Integer: the host's Version string when gobjApplication is
    ''' set, otherwise the application's version from My.Application.Info. Only the text before the
    ''' first dot is kept, so "14.0.0.7015" gives 14. A late-bound failure yields -1, and Err is
    ''' cleared so the caller sees no pending error.
    ''' </summary>
    Public Function GetApplicationVersion() As Integer
        On Error Resume Next
        Dim intVersion As Integer
        Dim strVersion As String
        If gobjApplication Is Nothing Then strVersion = My.Application.Info.Version.ToString Else strVersion = gobjApplication.Version

        If Err.Number <> 0 Then
            intVersion = -1
        Else
            If InStr(strVersion, ".") <> 0 Then strVersion = Left(strVersion, InStr(strVersion, ".") - 1)
            intVersion = CInt(Val(strVersion))
        End If
        Err.Clear()
        Return intVersion
    End Function
    ''' <summary>
    ''' Maps the host's lowercased Name to a fixed display name by substring, testing the keywords
    ''' in the order written, so the first match wins. Without a host object, or when reading Name
    ''' fails, the value matches no keyword. The result then falls back to gstrAppName, or to a
    ''' fixed generic name when that is empty. AppDataPath, DOCFile and several messages depend on
    ''' this value.
    ''' </summary>
    Public Function GetApplicationName() As String
        On Error Resume Next
        Dim xret As String
        If gobjApplication Is Nothing Then xret = "" Else xret = LCase(gobjApplication.Name)
        If Err.Number <> 0 Then xret = "IDE"
        If InStr(xret, "outlook") <> 0 Then
            xret = "Outlook"
        ElseIf InStr(xret, "word") <> 0 Then
            xret = "Word"
        ElseIf InStr(xret, "excel") <> 0 Then
            xret = "Excel"
        ElseIf InStr(xret, "access") <> 0 Then
            xret = "Access"
        ElseIf InStr(xret, "frontpage") <> 0 Then
            xret = "FrontPage"
        ElseIf InStr(xret, "powerpoint") <> 0 Then
            xret = "PowerPoint"
        Else
            If gstrAppName <> "" Then
                xret = gstrAppName
            Else
                xret = "Office"
            End If
        End If
        Return xret
    End Function

    ''' <summary>
    ''' Shortens str for display in ctrl by cutting out its middle and inserting "[...]". It repeats
    ''' until the text plus the marker's width fits within ctrl.Width minus 40 pixels of padding.
    ''' For a 40-character path, p1 and p2 start at 40 \ 2 - 2 = 18, and the first attempt keeps 17
    ''' characters at each end. Text that already fits is returned unchanged.
    ''' </summary>
    Public Function AdjustedPath(ByVal str As String, ByVal ctrl As Control) As String
        Dim Pads As Integer = 40
        Dim Diffs As Integer
        Dim p1 As Integer
        Dim p2 As Integer
        Dim DotDotDot As String = "[...]"
        Dim dummy As String
        On Error Resume Next

        Diffs = GetTextWidth(DotDotDot, ctrl)

        If GetTextWidth(str, ctrl) + Diffs > ctrl.Width - Pads Then
            p1 = Len(str) \ 2 - 2
            p2 = Len(str) \ 2 - 2
            dummy = str
            ' p1 > 0 bounds the loop for very narrow controls, so the shortest result is "[...]"
            ' alone. Strings under six characters start with p1 at 0 or below and come back
            ' unchanged even if too wide.
            Do While GetTextWidth(dummy, ctrl) + Diffs > ctrl.Width - Pads And p1 > 0
                p1 = p1 - 1
                p2 = p2 - 1
                ' After the first round dummy already contains "[...]". Because p1 and p2 shrink
                ' by one each round, Left and Right exclude the old marker and exactly one new
                ' marker is inserted.
                dummy = Left(dummy, p1) & DotDotDot & Right(dummy, p2)
            Loop
            Return dummy
        Else
            Return str
        End If
    End Function

    ''' <summary>
    ''' Measures sStr in ctrl's Font with a Graphics created from the control, disposes it and
    ''' returns the width in pixels. CreateGraphics runs before On Error Resume Next, so an
    ''' exception from it, for example on a disposed control, reaches the caller, while a failure in
    ''' MeasureString returns 0.
    ''' </summary>
    Public Function GetTextWidth(ByVal sStr As String, ByVal ctrl As Control) As Single
        Dim objGraphics As System.Drawing.Graphics 'Refers to GDI+ Graphics
        objGraphics = ctrl.CreateGraphics
        On Error Resume Next

        GetTextWidth = objGraphics.MeasureString(sStr, ctrl.Font).Width
        objGraphics.Dispose()
        objGraphics = Nothing

    End Function

    ''' <summary>
    ''' Same as GetTextWidth, but returns width and height together.
    ''' </summary>
    Public Function GetTextSizeF(ByVal sStr As String, ByVal ctrl As Control) As SizeF
        Dim objGraphics As System.Drawing.Graphics 'Refers to GDI+ Graphics
        objGraphics = ctrl.CreateGraphics
        On Error Resume Next

        GetTextSizeF = objGraphics.MeasureString(sStr, ctrl.Font)
        objGraphics.Dispose()
        objGraphics = Nothing

    End Function

    ''' <summary>
    ''' Sets captions and tooltips for the current language from each control's Tag, then recurses
    ''' into child controls. Ordinary controls hold four parts "text0|tip0|text1|tip1", read at
    ''' CurrLang * 2 and CurrLang * 2 + 1. With CurrLang 1 and Tag "Datei|Öffnet|File|Opens", the
    ''' control shows "File" with tooltip "Opens". Empty parts leave the current value, and "°AN" is
    ''' replaced by gstrAppName for ordinary controls and navigator buttons.
    ''' </summary>
    Public Sub TranslateControls(ByRef F As Control.ControlCollection, ByRef tt As ToolTip)
        On Error Resume Next
        Dim objctrl As Control
        Dim strTmp As String
        Dim nc As Integer
        Dim bp As KryptonGroupBox, ppage As KryptonPage
        Dim strInf() As String
        Dim DoProtoOld As Boolean
        Dim tbi As ButtonSpecAny
        Dim wkNav As KryptonNavigator

        ' F.Owner is the control that owns the collection. On the top-level call this is the form,
        ' whose class name starts with "frm", so its caption is set from a two-part Tag indexed by
        ' CurrLang, with a leading space.
        If TypeName(F.Owner).StartsWith("frm") Then
            If F.Owner.Tag <> "" Then
                strInf = Split(CStr(F.Owner.Tag), "|")
                F.Owner.Text = " " & strInf(CurrLang)
            End If
        End If


        For Each objctrl In F
            ' Only controls whose Tag contains "|" or whose type name contains "Navigator" are
            ' translated. All others jump to label 666 below, which still recurses into their
            ' children, so nested panels are reached.
            If Not (TypeName(objctrl).Contains("Navigator") Or (InStr(objctrl.Tag, "|") <> 0)) Then GoTo 666
            strInf = Split(CStr(objctrl.Tag), "|")
            ' TypeName gives the exact runtime class name, so a class derived from one of these
            ' falls into Case Else and must carry the four-part Tag.
            Select Case TypeName(objctrl)
                Case "KryptonNavigator", "KryptonDockableNavigator"
                    wkNav = CType(objctrl, KryptonNavigator)
                    ' Navigator buttons take their captions from each ButtonSpec's own four-part
                    ' Tag rather than from the navigator's Tag.
                    For Each tbi In wkNav.Button.ButtonSpecs
                        With tbi
                            If InStr(CStr(.Tag), "|") <> 0 Then
                                strInf = Split(CStr(.Tag), "|")
                                If strInf(CurrLang * 2) <> "" Then .Text = Replace(strInf(CurrLang * 2), "°AN", gstrAppName)
                                If strInf(1 + CurrLang * 2) <> "" Then .ToolTipBody = Replace(strInf(1 + CurrLang * 2), "°AN", gstrAppName)
                            End If
                        End With
                    Next
                Case "KryptonGroupBox"
                    bp = CType(objctrl, KryptonGroupBox)
                    ' Group box headings use the two-part form "heading0|heading1" indexed by
                    ' CurrLang alone, unlike the four-part layout of other controls.
                    bp.Values.Heading = strInf(CurrLang)
                Case "TreeView"
                    ' Tree views receive only the tooltip part; their text part is not applied.
                    If strInf(1 + CurrLang * 2) <> "" Then tt.SetToolTip(objctrl, strInf(1 + CurrLang * 2))
                Case "KryptonPage"
                    ppage = CType(objctrl, KryptonPage)
                    ' Pages always receive their text part, even when it is empty. The tooltip
                    ' part is applied only when it is not empty.
                    ppage.Text = strInf(CurrLang * 2)
                    If strInf(1 + CurrLang * 2) <> "" Then ppage.ToolTipBody = strInf(1 + CurrLang * 2)
                Case Else
                    ' UBound 3 means exactly four parts; any other count is reported. DoProto is
                    ' set True around WriteLOG so the entry is written even when logging is off,
                    ' and then restored.
                    If UBound(strInf) <> 3 Then
                        Beep()
                        strTmp = "Please check translation settings: (F: " & F.Owner.Name & ", C: " & objctrl.Name & ")"
                        MsgBox(strTmp & vbCrLf & vbCrLf & "(Msg logged, send LOG file to Ixrinor...)", vbCritical, "An Ixrinor:")
                        DoProtoOld = DoProto
                        DoProto = True
                        WriteLOG(strTmp)
                        DoProto = DoProtoOld
                    Else
                        Err.Clear()
                        If strInf(CurrLang * 2) <> "" Then objctrl.Text = Replace(strInf(CurrLang * 2), "°AN", gstrAppName)
                        If strInf(1 + CurrLang * 2) <> "" Then tt.SetToolTip(objctrl, Replace(strInf(1 + CurrLang * 2), "°AN", gstrAppName))
                    End If
            End Select

666:
            ' Reading Controls.Count under On Error Resume Next turns any failure into a skipped
            ' recursion rather than an aborted loop. Only controls that have children are visited.
            Err.Clear()
            nc = objctrl.Controls.Count
            If Err.Number = 0 And nc > 0 Then
                TranslateControls(objctrl.Controls, tt)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Centers cSub vertically on cMain by setting only Top. Both controls must share a parent for
    ''' their Top values to be comparable. Example: cMain.Top 10, cMain.Height 50 and cSub.Height 20
    ''' give cSub.Top = 10 + (50 - 20) \ 2 = 25.
    ''' </summary>
    Public Sub CenterControls(ByVal cMain As Control, ByVal cSub As Control)
        On Error Resume Next
        cSub.Top = cMain.Top + (((cMain.Height) - cSub.Height) \ 2)
    End Sub

    ''' <summary>
    ''' Same as CenterControls, but also centers horizontally by using Left and Width the same way.
    ''' </summary>
    Public Sub CenterControlinControl(ByVal cMain As Control, ByVal cSub As Control)
        On Error Resume Next
        cSub.Top = cMain.Top + (((cMain.Height) - cSub.Height) \ 2)
        cSub.Left = cMain.Left + (((cMain.Width) - cSub.Width) \ 2)
    End Sub

    ''' <summary>
    ''' Appends a timestamped line to ErrorLOG.txt in AppDataPath, but only when DoProto is True or
    ''' the message starts with "!". The "!" stays in the text, and the "del" command is subject to
    ''' the same gate. Special messages: "del" deletes the log, "^" writes 75 carets plus an extra
    ''' line break, and "-" or "~" writes 30 of that character.
    ''' </summary>
    Public Sub WriteLOG(ByVal strMsg As String)
        ' DT: 11.09.2006
        On Error Resume Next
        Dim strFile As String
        If Left(strMsg, 1) = "!" Then
            'ok, force proto!
        ElseIf DoProto = False Then
            Return
        End If
        On Error Resume Next
        Dim stLogPath As String
        ' AppDataPath also runs GetTitleText and creates the folder, so the directory exists
        ' before the file is opened. FileMode.Append creates the file when it is missing.
        stLogPath = AppDataPath()
        strFile = stLogPath & "ErrorLOG.txt"
        If strMsg = "del" Then
            Kill(strFile)
        Else
            If strMsg = "^" Then
                strMsg = StrDup(75, "^") & vbCrLf
            ElseIf strMsg = "-" Or strMsg = "~" Then
                strMsg = StrDup(30, strMsg)
            End If
            Dim FS As New System.IO.FileStream(strFile, System.IO.FileMode.Append, System.IO.FileAccess.Write)
            Dim SW As New System.IO.StreamWriter(FS)
            SW.WriteLine(Format(Now, "General Date") & " - " & strMsg)
            SW.Close()
            SW = Nothing
            FS = Nothing
        End If
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Opens strURL through the shell (UseShellExecute), so web addresses, mailto links and
    ''' document paths start in whatever application the system associates with them. A failure
    ''' shows a German message with the error text instead of throwing.
    ''' </summary>
    Public Sub runURL(ByVal strURL As String)
        Dim MyProcess As New ProcessStartInfo()
        On Error Resume Next
        With MyProcess
            .Verb = "open"
            .WindowStyle = ProcessWindowStyle.Maximized
            .FileName = strURL
            .UseShellExecute = True
        End With

        Process.Start(MyProcess)
        If Err.Number Then
            Beep()
            MsgBox("Fehler beim Aufruf von '" & strURL & "': " & Err.Description, vbExclamation, txtTitel)
        End If

    End Sub
    ''' <summary>
    ''' Plays a sound through PlaySound. The default "SystemAsterisk" is a system sound name, and
    ''' SND_ASYNC returns at once; pass SND_SYNC to wait until the sound ends. The function result
    ''' is never set, so it is always Nothing.
    ''' </summary>
    Public Function PlayWave(Optional ByVal lpszName As String = "SystemAsterisk", Optional ByVal dwFlags As Integer = SND_ASYNC) As Object
        ' dwFlags = SND_SYNC Or SND_ASYNC ...
        On Error Resume Next
        PlaySound(lpszName, 0, dwFlags)
    End Function

    ''' <summary>
    ''' Tells the user that a function is not available yet, quoting strMsg when one is given, in
    ''' the language chosen by CurrLang.
    ''' </summary>
    Public Sub NochNicht(Optional ByVal strMsg As String = "")
        On Error Resume Next
        If strMsg <> "" Then strMsg = "'" & strMsg & "'"
        Beep()
        MsgBox(IIf(CurrLang = 0, "Funktion " & strMsg & " noch nicht freigegeben...", "Function " & strMsg & " not available yet..."), vbInformation, txtTitel)
    End Sub

    Public Sub ShowInfo()
        On Error Resume Next
        Dim frm As New frmKTKInfo
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up the help document in this order: the "Doku" registry value, then "HelpDoc" (both
    ''' read with GetSetting for the current user). If neither names an existing file, it takes the
    ''' first file in the program folder matching DOCFile plus any extension. DOCFile is filled by
    ''' GetTitleText, which must have run before. When nothing is found a hint is shown; otherwise
    ''' the file opens through runURL.
    ''' </summary>
    Public Sub ShowHelp()
        On Error Resume Next
        Dim strDocFile As String
        strDocFile = GetSetting("DranoNia", "OlEMPlaner2012", "Doku")
        If strDocFile = "" Then strDocFile = GetSetting("DranoNia", "OlEMPlaner2012", "HelpDoc")
        WriteLOG("HKCU/Doku: " & strDocFile)
        ' Dir returns "" for a missing file, so an empty value and a stale registry path both lead
        ' to the folder search.
        If strDocFile = "" Or Dir(strDocFile) = "" Then
            Dim strPath As String
            strPath = AddSlash(System.AppDomain.CurrentDomain.BaseDirectory)
            WriteLOG("DOCFile: " & DOCFile)
            WriteLOG("strPath: " & strPath)
            WriteLOG("Dir$(strPath & DOCFile & '.*'): " & Dir(strPath & DOCFile & ".*"))
            strDocFile = Dir(strPath & DOCFile & ".*")
            If strDocFile = "" Or Dir(strPath & strDocFile) = "" Then
                Dim strDummy As String
                strDummy = IIf(CurrLang = 0, "Sie finden eine Kurz-Anleitung zu diesem Add-In im Start-Menü unter 'Programme-DranoNia'...", "You'll find a first steps documentation in 'Start-Programs-DranoNia'...")
                Beep()
                MsgBox(strDummy, vbInformation, txtTitel)
                Exit Sub
            End If
            strDocFile = strPath & strDocFile
        End If
        runURL(strDocFile)
        Err.Clear()

    End Sub

    ''' <summary>
    ''' A "BestellDOC" registry value takes priority and is opened through clsExecProg; if that
    ''' reports EPError, the user may switch to the online order page instead. Without a document, a
    ''' "BestellURL" value is opened with runURL. Without either value, a hint message is shown.
    ''' </summary>
    Public Sub procShowOrder()
        Dim ans As MsgBoxResult
        Dim objExecProg As clsExecProg = New clsExecProg
        On Error Resume Next
        Dim strDocFile As String
        Dim strURL As String
        strDocFile = GetSetting("DranoNia", "OlEMPlaner2012", "BestellDOC")
        strURL = GetSetting("DranoNia", "OlEMPlaner2012", "BestellURL")
        If strDocFile <> "" Then
            With objExecProg
                .ProgName = ""		 'use registry only!
                .ProgParas = strDocFile
                .WinMode = ProcessWindowStyle.Maximized
                .ExecProg()
                If .EPError Then		 'Assume user has no PDF reader
                    Dim strMsg As String
                    Beep()
                    strMsg = IIf(CurrLang = 0,
                                 "Das Bestellformular (" & ExtOnly(strDocFile) & ") kann auf diesem System nicht angezeigt werden, weil die dazugehörende Anwendung nicht installiert ist - nutzen Sie statt dessen einfach die Online-Bestellung im Internet...",
                                 "The order form (" & ExtOnly(strDocFile) & ") can't be displayed on this system, because the corresponding application can't be found - we'll use the internet online shop instead...")
                    ans = MsgBox(strMsg, vbOKCancel + vbInformation, txtTitel)
                    If ans = vbOK Then runURL("http://www.addin-shop.example/bestellung/ol-emplan2012")
                End If
            End With
            objExecProg = Nothing
        ElseIf strURL <> "" Then
            runURL(strURL)
        Else
            Dim strDummy As String
            strDummy = IIf(CurrLang = 0, "Sie finden eine Bestellmöglichkeit zu diesem Add-In im Start-Menü unter 'Programme-DranoNia'...", "You'll find an order form in 'Start-Programs-DranoNia'...")
            Beep()
            MsgBox(strDummy, vbInformation, txtTitel)
        End If
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Builds the per-user data folder: roaming ApplicationData, a vendor folder, then gstrAppName
    ''' (or the host name when that is empty) and the product suffix, ending in "\". The folder is
    ''' created on every call, so callers can write into it at once. WriteLOG depends on this path.
    ''' </summary>
    Public Function AppDataPath() As String
        ' Pfad zu den User Daten updaten...
        On Error Resume Next
        Dim strTemp As String
        GetTitleText()
        strTemp = AddSlash(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        If gstrAppName <> "" Then
            strTemp = strTemp & "DranoNia\" & gstrAppName & " EM 2012-Planer\"
        Else
            strTemp = strTemp & "DranoNia\" & GetApplicationName() & " EM 2012-Planer\"
        End If
        CreatePathDirs(strTemp)
        Return strTemp
    End Function

    Public Function AllUsersPath() As String
        Return LICFilePath()
    End Function

    ''' <summary>
    ''' Builds a machine-wide folder under CommonApplicationData in the same way as AppDataPath.
    ''' Unlike AppDataPath, it uses gstrAppName as it is, without the host-name fallback. The folder
    ''' is created on each call and returned with a trailing backslash.
    ''' </summary>
    Public Function LICFilePath() As String
        ' Pfad zu den User Daten updaten...
        Dim strAllUsersPath As String = ""
        On Error Resume Next

        GetTitleText()
        strAllUsersPath = AddSlash(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData))
        strAllUsersPath = strAllUsersPath & "DranoNia\" & gstrAppName & " EM 2012-Planer\"
        If strAllUsersPath <> "" Then CreatePathDirs(strAllUsersPath)
        Return strAllUsersPath
    End Function

    ''' <summary>
    ''' Returns the file name without its path and without the text from its last dot:
    ''' "C:\a\b.tar.gz" gives "b.tar" and "C:\a\readme" gives "readme". The result is "" when the
    ''' last dot is the name's first character, as in ".txt", or when the last backslash is the
    ''' first character.
    ''' </summary>
    Public Function NameOnly(ByVal aFile As String) As String
        Dim Pos As Integer
        Dim strTemp As String
        NameOnly = ""
        strTemp = aFile
        If InStr(strTemp, "\") <> 0 Then
            'Has path, so strip it off!
            Pos = Len(strTemp)
            Do While Mid(strTemp, Pos, 1) <> "\" And Pos > 0
                Pos = Pos - 1
            Loop
            If Pos = 1 Then Exit Function
            strTemp = Mid(strTemp, Pos + 1)
        End If
        If InStr(strTemp, ".") = 0 Then
            NameOnly = strTemp		  'no extension used
        Else
            Pos = Len(strTemp)
            Do While Mid(strTemp, Pos, 1) <> "." And Pos > 0
                Pos = Pos - 1
            Loop
            If Pos = 1 Then Exit Function
            strTemp = Left(strTemp, Pos - 1)
            NameOnly = strTemp
        End If
    End Function

    ''' <summary>
    ''' Returns the folder part including its trailing backslash, so "C:\a\b.txt" gives "C:\a\".
    ''' Without a backslash, or when the last one is the first character, the result is "".
    ''' </summary>
    Public Function PathOnly(ByVal strPath As String) As String
        Dim Pos As Integer
        PathOnly = ""
        If InStr(strPath, "\") = 0 Then Exit Function
        Pos = Len(strPath)
        Do While Mid(strPath, Pos, 1) <> "\" And Pos > 0
            Pos = Pos - 1
        Loop
        If Pos > 1 Then PathOnly = Left(strPath, Pos)
    End Function
    ''' <summary>
    ''' Returns the uppercased text after the last dot, so "report.tar.gz" gives "GZ", and ""
    ''' without a dot. The dot is searched in the whole string, so "C:\v1.2\readme" gives
    ''' "2\README".
    ''' </summary>
    Public Function ExtOnly(ByVal aStr As Object) As String
        On Error Resume Next
        Dim p As Integer
        ExtOnly = ""
        If InStr(aStr, ".") = 0 Then Exit Function
        p = InStrRev(aStr, ".")
        If p > 0 Then ExtOnly = UCase(Mid(aStr, p + 1))	 'Start past "."
    End Function

    Public Function NetworkDomainName() As String
        Dim strDomain As String
        Dim strTemp As String = "???"
        If My.Computer.Network.IsAvailable Then
            'Netzmitglied - Domain ermitteln
            strDomain = System.Security.Principal.WindowsIdentity.GetCurrent.Name
            If InStr(strDomain, "\") Then strTemp = Left(strDomain, InStr(strDomain, "\") - 1)
        Else
            strTemp = "Unknown domain"
        End If
        Return strTemp
    End Function

    ''' <summary>
    ''' Returns My.Computer.Name, or "Unknown computer" when no network is available.
    ''' </summary>
    Public Function NetworkComputerName() As String
        On Error Resume Next
        Dim strBuffer As String = "???"
        If My.Computer.Network.IsAvailable Then
            'Get the computer name
            strBuffer = My.Computer.Name
        Else
            strBuffer = "Unknown computer"
        End If
        Return strBuffer
    End Function

    ''' <summary>
    ''' Returns the text after the backslash of the current Windows identity. The result is "Unknown
    ''' user" without a network, and "???" when the name has no backslash.
    ''' </summary>
    Public Function NetworkUserName() As String
        On Error Resume Next
        Dim strBuffer As String = "???"
        Dim strDomain As String
        If My.Computer.Network.IsAvailable Then
            'Get the user name
            strDomain = System.Security.Principal.WindowsIdentity.GetCurrent.Name
            If InStr(strDomain, "\") <> 0 Then strBuffer = Mid(strDomain, InStr(strDomain, "\") + 1)
        Else
            strBuffer = "Unknown user"
        End If
        Return strBuffer
    End Function

    ''' <summary>
    ''' Sorts arrStrings in place between Low and High inclusive; arrays are reference types, so
    ''' ByVal still sorts the caller's array. Call it with 0 and UBound to sort everything; it
    ''' returns True in every case. Example {"c","a","b"}: the pivot is "a", the right cursor moves
    ''' past "b", then "c" and "a" swap, giving {"a","c","b"}. The recursion then sorts ranges 0..0
    ''' and 1..2.
    ''' </summary>
    Public Function QuickSortStrings(ByVal arrStrings() As String, ByVal Low As Integer, ByVal High As Integer) As Boolean
        Dim HoldString As Object
        Dim First As Integer
        Dim Last As Integer
        Dim MidValue As Object
        If High > Low Then
            MidValue = arrStrings((Low + High) \ 2)
            First = Low
            Last = High
            Do While (First <= Last)
                ' Both cursors stopped on elements that lie on the wrong side of the pivot value,
                ' so the two are swapped and both cursors advance. Elements equal to the pivot are
                ' swapped too, which keeps the cursors moving when many values are equal.
                If (arrStrings(First) >= MidValue) And (arrStrings(Last) <= MidValue) Then
                    HoldString = arrStrings(First)
                    arrStrings(First) = arrStrings(Last)
                    arrStrings(Last) = HoldString
                    First = First + 1
                    Last = Last - 1
                Else
                    If (arrStrings(First) < MidValue) Then
                        First = First + 1
                    End If
                    If (arrStrings(Last) > MidValue) Then
                        Last = Last - 1
                    End If
                End If
            Loop
            QuickSortStrings(arrStrings, Low, Last)
            QuickSortStrings(arrStrings, First, High)
        End If
        Return True
    End Function

    Public Function GetBuild() As String
        On Error Resume Next
        Return ""
    End Function

    ''' <summary>
    ''' Reads the ProgId attribute of the AddinModule class without error handling. If the attribute
    ''' is missing, the cast gives Nothing and reading Value throws.
    ''' </summary>
    Public Function GetProgID() As String
        ' ProgId-Attribut der Klasse AddinModule, z.B. "TaltaNor.AddinModule"
        Return CType(Attribute.GetCustomAttribute(GetType(AddinModule), GetType(Runtime.InteropServices.ProgIdAttribute)), Runtime.InteropServices.ProgIdAttribute).Value
    End Function

    ''' <summary>
    ''' Replaces each of \ / : + * ? &lt; &gt; | and the double quote with "_", keeping the length,
    ''' so "a:b?c" gives "a_b_c". All other characters, including leading or trailing spaces and
    ''' dots, pass through.
    ''' </summary>
    Public Function FileSysName(ByVal strFName As String) As String
        On Error Resume Next
        Dim strTemp As String

        'Don't let the user enter file system or basic keywords as filenames
        Dim strIllegal As String		'Can't have these
        Dim Pos As Integer

        'Add other items to disallow here
        strIllegal = "\/:+*?<>|"""

        strTemp = strFName

        For Pos = 1 To Len(strTemp)
            ' Mid used as a statement overwrites the character in place.
            If InStr(strIllegal, Mid(strTemp, Pos, 1)) Then Mid(strTemp, Pos, 1) = "_"
        Next Pos

        Return (strTemp)
    End Function

    ''' <summary>
    ''' Shows a Save As dialog and returns the chosen full path, or "" when cancelled. With strExt
    ''' "txt" and no filter, the list becomes "TXT-Dateien (*.TXT)|*.TXT|Alle Dateien (*.*)|*.*". A
    ''' supplied filter must consist of complete "label|pattern" pairs without a trailing "|", since
    ''' one is added before the all-files entry.
    ''' </summary>
    Public Function SaveFile(ByVal strTitle As String, ByVal strPath As String,
       ByVal strFName As String, Optional ByVal strExt As String = "", Optional ByVal strFilter As String = "") As String
        'Presents the user with a SaveAs dialog.
        'Accepts title for dialog and default directory.

        Dim Sfd As Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        On Error Resume Next

        SaveFile = ""
        strExt = UCase(strExt)		'Convert to caps


        With Sfd
            .Title = strTitle   'Caption

            If strExt <> "" Then
                .DefaultExt = strExt
                .AddExtension = True
            End If

            If strFilter = "" And strExt <> "" Then strFilter = strExt & "-Dateien (*." & strExt & ")|*." & strExt
            If strFilter <> "" Then strFilter = strFilter & "|"
            strFilter = strFilter & "Alle Dateien (*.*)|*.*"

            .Filter = strFilter
            .FilterIndex = 0
            .InitialDirectory = strPath
            .FileName = FilenameOnly(strFName)	' Allows stripped path
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                SaveFile = .FileName
            End If
        End With

        Sfd = Nothing

    End Function


    ''' <summary>
    ''' Shows a folder picker and returns the selected path, or "" when cancelled. blnNewFolder
    ''' controls whether the new-folder button is shown.
    ''' </summary>
    Public Function OpenFolder(ByVal strTitle As String, ByVal strPath As String, Optional ByVal blnNewFolder As Boolean = False) As String
        Dim Ofd As Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        On Error Resume Next
        OpenFolder = ""
        With Ofd
            .Description = strTitle
            .SelectedPath = strPath
            .ShowNewFolderButton = blnNewFolder
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                OpenFolder = .SelectedPath
            End If
        End With
        Ofd = Nothing
    End Function


    ''' <summary>
    ''' Open-dialog counterpart of SaveFile with the same filter rules, except that the all-files
    ''' label follows CurrLang. Reset clears earlier settings first, and ValidateNames False lets
    ''' names through without validation. It returns "" on cancel; declared without As, it hands the
    ''' path back as an Object.
    ''' </summary>
    Public Function OpenFile(ByVal strTitle As String, ByVal strPath As String,
      ByVal strFName As String, Optional ByVal strExt As String = "", Optional ByVal strFilter As String = "")
        Dim Ofd As Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        On Error Resume Next

        OpenFile = ""
        strExt = UCase(strExt)		'Convert to caps


        With Ofd
            .Reset()			'Always do this
            .Title = strTitle   'Caption
            If strExt <> "" Then
                .DefaultExt = strExt
                .AddExtension = True
            End If

            If strFilter = "" And strExt <> "" Then strFilter = strExt & "-Dateien (*." & strExt & ")|*." & strExt
            If strFilter <> "" Then strFilter = strFilter & "|"
            strFilter = strFilter & IIf(CurrLang = 0, "Alle Dateien", "All files") & " (*.*)|*.*"

            .Filter = strFilter
            .FilterIndex = 0
            .Multiselect = False
            .SupportMultiDottedExtensions = True
            .ValidateNames = False

            If strPath <> "" Then .InitialDirectory = strPath
            If strFName <> "" Then .FileName = FilenameOnly(strFName)		' Allows stripped path
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                OpenFile = .FileName
            End If
        End With
        Ofd = Nothing
    End Function

    ''' <summary>
    ''' Waits dblSecs seconds by polling Now while pumping messages. The UI stays responsive, but
    ''' the loop keeps a CPU core busy and event handlers may run re-entrantly during the wait.
    ''' </summary>
    Public Sub Delay(ByVal dblSecs As Double)            'Delay routine
        Dim EndTime As Date		   'used to time Delay
        On Error Resume Next
        EndTime = Now.AddSeconds(1.0# / 86400).AddSeconds(dblSecs)   'Add selected Seconds
        Do While Now <= EndTime
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Converts the image to gray pixel by pixel. The cast requires a Bitmap and refers to the same
    ''' object, so the caller's image changes. RGB puts red in the low byte, then green, then blue,
    ''' so the three terms weight R, G and B by 0.33, 0.59 and 0.11. Example: (100, 150, 200) gives
    ''' 143.5, stored as 144 by round-to-even. Pure black (0) becomes 255, and white's 262.65 is
    ''' clamped to 255.
    ''' </summary>
    Public Sub MakeGrayScale(ByRef theImage As Image)
        Const xPix As Integer = 0
        Dim bmpImage As Bitmap = CType(theImage, System.Drawing.Bitmap)
        Dim x, y As Integer	  'loop variables
        Dim PixelColor As Color
        Dim PixelColorVB As Integer
        Dim PixelColorGS As New Color
        Dim PixelColorVBGS As Integer

        For y = 0 To bmpImage.Height - 1
            For x = 0 To bmpImage.Width - 1
                PixelColor = bmpImage.GetPixel(x, y)
                PixelColorVB = RGB(PixelColor.R, PixelColor.G, PixelColor.B)
                PixelColorVBGS = (0.33 * (PixelColorVB Mod 256)) + (0.59 * ((PixelColorVB \ 256) Mod 256)) + (0.11 * ((PixelColorVB \ 65536) Mod 256))
                If PixelColorVBGS <= xPix Then PixelColorVBGS = 255
                If PixelColorVBGS > 255 Then PixelColorVBGS = 255
                PixelColorGS = Color.FromArgb(PixelColorVBGS, PixelColorVBGS, PixelColorVBGS)
                If PixelColorGS = Color.Black Then
                    PixelColorGS = Color.Magenta
                End If
                bmpImage.SetPixel(x, y, PixelColorGS)
            Next x
        Next y
    End Sub

    ''' <summary>
    ''' Encodes text as UTF-8 and then as Base64; for example, "Ä" is the bytes C3 84 and becomes
    ''' "w4Q=".
    ''' </summary>
    Public Function StrToBase64(ByVal aStr As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(aStr))
    End Function

    ''' <summary>
    ''' Inverse of StrToBase64. Without a handler, invalid Base64 input throws to the caller.
    ''' </summary>
    Public Function StrFromBase64(ByVal aStr As String) As String
        Return System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(aStr))
    End Function

    ''' <summary>
    ''' XORs each character code with aValue, so applying it again with the same value restores the
    ''' text. For example, "A" (65) with 1 gives "@" (64) and back. Asc and Chr go through the ANSI
    ''' code page, so characters outside it may not round-trip.
    ''' </summary>
    Public Function Encr(ByVal X As String, ByVal aValue As Byte) As String
        Dim i As Integer
        For i = 1 To Len(X)
            Mid$(X, i, 1) = Chr(Asc(Mid$(X, i, 1)) Xor aValue)
        Next i
        Return (X)
    End Function

    ''' <summary>
    ''' DES-encrypts strText and returns Base64; empty input returns "". The key is the UTF-8 bytes
    ''' of the first eight characters of strEncrKey and must come to exactly 8 bytes. A shorter key,
    ''' or multi-byte characters, make CreateEncryptor throw, and the function returns "". The IV is
    ''' fixed, so equal texts under one key give equal output. Default CBC with PKCS7 padding turns
    ''' 5 bytes into 8 (12 Base64 characters) and 8 bytes into 16 (24 characters).
    ''' </summary>
    Public Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        Dim byKey() As Byte
        Dim IV() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim inputByteArray() As Byte
        Dim des As System.Security.Cryptography.DESCryptoServiceProvider
        Dim cs As System.Security.Cryptography.CryptoStream
        Dim ms As System.IO.MemoryStream
        If strText = "" Then Return ""
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            inputByteArray = System.Text.Encoding.UTF8.GetBytes(strText)
            des = New System.Security.Cryptography.DESCryptoServiceProvider()
            ms = New System.IO.MemoryStream()
            cs = New System.Security.Cryptography.CryptoStream(ms,
            des.CreateEncryptor(byKey, IV),
            System.Security.Cryptography.CryptoStreamMode.Write)

            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray())
        Catch exc As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Reverses Encrypt under the same key rule. Invalid Base64 or damaged data throws and returns
    ''' "", and a wrong key usually fails the padding check the same way. That result cannot be told
    ''' apart from an empty original.
    ''' </summary>
    Public Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim byKey() As Byte
        Dim IV() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim inputByteArray(strText.Length) As Byte

        Dim des As System.Security.Cryptography.DESCryptoServiceProvider
        Dim cs As System.Security.Cryptography.CryptoStream
        Dim ms As System.IO.MemoryStream
        If strText = "" Then Return ""
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
            des = New System.Security.Cryptography.DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(strText)
            ms = New System.IO.MemoryStream()
            cs = New System.Security.Cryptography.CryptoStream(ms,
            des.CreateDecryptor(byKey, IV),
            System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Return encoding.GetString(ms.ToArray())
        Catch exc As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Searches by Name, depth first, through aControl.Controls and all nested children, returning
    ''' the first match or Nothing. The search is late-bound, so any object with a Controls
    ''' collection works. Each visited name is printed to the debug output.
    ''' </summary>
    Public Function FindControl(ByVal aControl As Object, ByVal aName As String)
        On Error Resume Next
        Dim ctrl, rslt
        For Each ctrl In aControl.Controls
            Debug.Print(ctrl.name) 'kann geucht werden im Debug ToolFens aller oben verankerter Fenster
            If ctrl.Name = aName Then
                FindControl = ctrl
                Exit For
            Else
                rslt = FindControl(ctrl, aName)
                If rslt IsNot Nothing Then
                    FindControl = rslt
                    Exit For
                End If
            End If
        Next ctrl
    End Function

    ''' <summary>
    ''' Reads the file line by line into an ArrayList, skipping empty and all-space lines; a
    ''' byte-order mark, when present, decides the encoding. A missing file and a read error both
    ''' return an empty list, so callers cannot tell these cases apart.
    ''' </summary>
    Public Function LoadArrayList(ByVal strFName As String) As ArrayList
        Try

            Dim strLine As String

            'If there is no file, we return an empty list.
            If Not System.IO.File.Exists(strFName) Then
                Return New ArrayList
            End If

            Dim SR As New System.IO.StreamReader(strFName, True)
            Dim list As New ArrayList

            Do
                strLine = SR.ReadLine
                If strLine Is Nothing Then
                    Exit Do
                End If
                If Not Trim(strLine) = "" Then
                    list.Add(strLine)
                End If
            Loop
            SR.Close()

            Return list

        Catch E As Exception
            Debug.Write(E.ToString, "LoadArrayList")
            Return New ArrayList

        End Try

    End Function

    ''' <summary>
    ''' Writes each element on its own line in UTF-16 with a byte-order mark, replacing the file.
    ''' LoadArrayList detects that mark, so the two round-trip. Elements must be strings, because
    ''' the loop variable is typed String. Errors go only to the debug output.
    ''' </summary>
    Public Sub SaveArrayList(ByVal strFName As String, ByRef list As ArrayList)
        Try
            Dim SW As New System.IO.StreamWriter(strFName, False, System.Text.Encoding.Unicode)
            For Each s As String In list
                SW.WriteLine(s.ToString)
            Next
            SW.Close()
        Catch E As Exception
            Debug.Write(E.ToString, "SaveArrayList")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the whole file as one string, using ec when given, otherwise the StreamReader
    ''' default of UTF-8 with byte-order-mark detection. On error it beeps, shows the message and
    ''' returns "".
    ''' </summary>
    Public Function LoadTextFile(ByVal strFName As String, Optional ByRef tb As TextBox = Nothing, Optional ByVal ec As System.Text.Encoding = Nothing) As String
        ' Laden eines Textfiles
        LoadTextFile = ""
        Try
            Dim SR As System.IO.StreamReader
            If Not ec Is Nothing Then SR = New System.IO.StreamReader(strFName, ec) Else SR = New System.IO.StreamReader(strFName)
            Dim strTemp As String = SR.ReadToEnd
            SR.Close()
            LoadTextFile = strTemp
        Catch exc As Exception
            Beep()
            MsgBox("LoadTextFile: " & exc.Message, vbExclamation, "Oops ;)")
            Exit Function
        End Try
    End Function
    Public Function SaveTextFile(ByVal strData As String, ByVal strFName As String, Optional ByVal ec As System.Text.Encoding = Nothing) As Boolean
        'Dieses Codebeispiel schreibt einen Text über einen StreamWriter in eine Text-Datei.

        Dim SW As System.IO.StreamWriter

        SaveTextFile = False
        Try
            ' The text is written to "<name>.tmp" first and replaces the target only once it is
            ' complete, so a failed write leaves the old file intact. Between Kill and Rename no
            ' file exists under the target name. The function returns True only after the rename;
            ' errors show a message and return False.
            If Not ec Is Nothing Then SW = New System.IO.StreamWriter(strFName & ".tmp", False, ec) Else SW = New System.IO.StreamWriter(strFName & ".tmp")
            SW.Write(strData)
            SW.Close()
            If System.IO.File.Exists(strFName) Then Kill(strFName)
            Rename(strFName & ".tmp", strFName)
            SaveTextFile = True
        Catch exc As Exception
            MsgBox("SaveTextFile: " & exc.Message, vbExclamation, "Oops ;)")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Concatenates the hex code of each character without separators or padding, so "AB" gives
    ''' "4142" but Chr(9) gives just "9".
    ''' </summary>
    Public Function NameToHex(ByVal aName As String) As String
        Dim i As Long
        NameToHex = ""
        On Error Resume Next
        For i = 1 To Len(aName)
            NameToHex = NameToHex & Hex(Asc(Mid(aName, i, 1)))
        Next
    End Function

    ''' <summary>
    ''' Follows the ISO 8601 rule that week 1 contains the fourth of January: it finds that week's
    ''' Monday and adds (nWeek - 1) weeks. DayOfWeek counts Sunday as 0, and (d + 6) Mod 7 + 1 turns
    ''' this into Monday = 1 through Sunday = 7. Example: a Wednesday (3) stays 3, the first Monday
    ''' lies two days earlier, and week 10 starts 63 days after it.
    ''' </summary>
    Public Function DateFromWeek(ByVal nWeek As Integer, ByVal nYear As Integer) As DateTime
        ' KW to date....
        On Error Resume Next
        Dim fourthOfJanuary As DateTime = New DateTime(nYear, 1, 4)
        Dim dayOfWeek As Integer = (CInt(fourthOfJanuary.DayOfWeek) + 7 - 1) Mod 7 + 1
        Dim thisYearsFirstMonday As DateTime = fourthOfJanuary.AddDays(1 - dayOfWeek)
        Return thisYearsFirstMonday.AddDays((nWeek - 1) * 7)
    End Function

    ''' <summary>
    ''' Returns "year|week" with a two-digit week; a day 20 days after the year's first ISO Monday
    ''' gives week 20 \ 7 + 1 = 3, shown as "03". Days from next year's week-1 Monday onward count
    ''' as week 1 of the next year. Earlier days belong to the previous year's last week, read from
    ''' 28 December, which always falls in that week.
    ''' </summary>
    Public Function WeekFromDate(ByVal theDate As DateTime) As String
        ' Date to KW...
        On Error Resume Next
        Dim firstDay As DateTime = DateFromWeek(1, theDate.Year)
        Dim nextFirstDay As DateTime = DateFromWeek(1, theDate.Year + 1)
        If theDate >= nextFirstDay Then Return CStr(theDate.Year + 1) & "|01"
        If theDate < firstDay Then Return CStr(theDate.Year - 1) & "|" & CStr(DatePart(DateInterval.WeekOfYear, New DateTime(theDate.Year - 1, 12, 28), FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays))
        Return CStr(theDate.Year) & "|" & Format(theDate.Subtract(firstDay).Days \ 7 + 1, "00")
    End Function

    Public Function DateFromWOY_Siehe_oben(ByVal KW As Integer, ByVal Jahr As Integer, Optional ByVal Jahreswechsel As Boolean = False) As Date
    End Function

    Public Function WOY_Siehe_oben(ByVal MyDate As Date) As Integer
    End Function

    ''' <summary>
    ''' Pins o to read its address. GCHandle.Alloc with Pinned throws for objects that are not
    ''' blittable.
    ''' </summary>
    Public Function VarPtr(ByVal o As Object) As IntPtr
        Dim gcHandle As System.Runtime.InteropServices.GCHandle
        Dim retVal As IntPtr
        gcHandle = System.Runtime.InteropServices.GCHandle.Alloc(o, System.Runtime.InteropServices.GCHandleType.Pinned)
        retVal = gcHandle.AddrOfPinnedObject
        gcHandle.Free()
        Return retVal
    End Function
    ''' <summary>
    ''' Removes every occurrence of strItem and every empty item from a delimited list, so
    ''' "a;b;;a;c" with "a" and ";" gives "b;c". The final trim removes a single character, so
    ''' strDelimiter is expected to be one character long.
    ''' </summary>
    Public Function DeleteItem(ByVal strFrom As String, ByVal strItem As String, ByVal strDelimiter As String) As String
        Dim i As Integer
        DeleteItem = ""
        On Error Resume Next
        Dim tItems

        tItems = Split(strFrom, strDelimiter)
        For i = 0 To UBound(tItems)
            If tItems(i) <> "" And tItems(i) <> strItem Then DeleteItem = DeleteItem & tItems(i) & strDelimiter
        Next
        If DeleteItem <> "" Then DeleteItem = Left(DeleteItem, Len(DeleteItem) - 1)
    End Function

    ''' <summary>
    ''' Opens the catalog page for strProduktcode through runURL and then lets pending messages run.
    ''' </summary>
    Public Sub ShowINetInfos(ByVal strProduktcode As String)
        On Error Resume Next
        Dim strURL As String
        strURL = "http://www.addin-shop.example/katalog/" & strProduktcode
        Call runURL(strURL)
        DoEvents()
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Shows the pro-version prompt through MsgBoxEx: two captions when ByMail, otherwise three.
    ''' The code treats ans 1 as the first caption and 2 as the second. With ByMail, a host detected
    ''' as the mail application gets a saved request item, and other hosts get a mailto link.
    ''' Without ByMail, 1 opens the order page and 2 the catalog page.
    ''' </summary>
    Public Sub InfoProVersion(Optional ByVal strAddMsg As String = "", Optional ByVal ByMail As Boolean = False)
        Dim ans As Integer, strMsg As String
        Dim btns As Object, intBtn As Integer
        strMsg = ""
        On Error Resume Next
        If strAddMsg <> "" Then strMsg = strAddMsg & vbCrLf & vbCrLf
        If ByMail Then
            btns = IIf(CurrLang = 0, New Object() {"Infos anfordern", "OK"}, New Object() {"Get infos", "OK"})
            intBtn = 2
            strMsg = strMsg & IIf(CurrLang = 0,
                "Einige Zusatzfunktionen stehen Ihnen in vollem Umfang erst in der Pro-Version des Add-Ins zur Verfügung. Klicken Sie auf 'Infos anfordern', um weitere Infomationen zur Pro-Version anzufordern...",
                "Some additonal functions are only available in the Pro version of this add in. Click on 'Get infos' to get more infos about the Pro version by mail... ")
        Else
            btns = IIf(CurrLang = 0, New Object() {"Bestellung", "Infos", "OK"}, New Object() {"Order", "Infos", "OK"})
            intBtn = 3
            strMsg = strMsg & IIf(CurrLang = 0,
                "Einige Zusatzfunktionen stehen Ihnen in vollem Umfang erst in der Pro-Version des Add-Ins zur Verfügung. Klicken Sie auf 'Bestellung', um die Pro-Version zu bestellen oder auf 'Infos', um weitere Informationen zur Pro-Version im Internet abzurufen...",
                "Some additonal functions are only available in the Pro version of this add in. Click on 'Order' to order the Pro version or on 'Infos' to get more infos about the Pro version... ")
        End If

        ans = MsgBoxEx(strMsg, btns, eIcons.vbExclamation, 0, 0, False, txtTitel, "", "", -1, -1, 0)
        DoEvents()
        If ByMail Then
            If ans = 1 Then
                If GetApplicationName() = "Outlook" Then
                    Dim objMail As Object
                    ' Late-bound on the host: the new item is saved rather than displayed, and the
                    ' message that follows tells the user where it was stored.
                    objMail = gobjApplication.GetNamespace("MAPI").GetDefaultFolder(4).Items.Add
                    With objMail
                        .To = "kundenservice@addin-shop.example"
                        .Subject = "Pro-Version DranoNia " & Replace(txtProgname, "&", "+") & " für " & GetApplicationName() & "..."
                        .Body = vbCrLf & "Bitte senden Sie mir weitere Informationen!"
                        .Save()
                    End With
                    objMail = Nothing
                    Beep()
                    MsgBox("Outlook kann keine Nachrichten zur Bearbeitung anzeigen, wenn ein Dialog geöffnet ist - Anforderung wurde im Postausgang bzw. in den Entwürfen abgelegt. Bitte wie gewünscht komplettieren und senden...", vbInformation, txtTitel)
                Else
                    runURL("mailto:kundenservice@addin-shop.example?subject=Pro-Version DranoNia " & Replace(txtProgname, "&", "+") & " für " & GetApplicationName() & "...&body=Bitte senden Sie mir weitere Informationen!")
                End If
            End If
        Else
            If ans = 1 Then
                runURL("http://www.addin-shop.example/bestellung/ol-emplan2012")
            ElseIf ans = 2 Then
                'Show Infos ;)
                ShowINetInfos("ol-emplan2012")
            End If
        End If
        DoEvents()
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Returns True only when all of these hold: Time converts to a date, its text has no
    ''' digit-dot-digit pattern, truncating the converted value to a whole number gives zero, and no
    ''' hour from 13 to 23 is combined with an AM/PM letter. Every other path leaves the Boolean
    ''' default False. "2:30 PM" passes, while "14:30 PM" and "1.2.3" are rejected.
    ''' </summary>
    Public Function IsTime(ByVal Time) As Boolean
        ' It's a time if it has either AM/PM or a colon,
        ' or both, and is not a real date.
        On Error Resume Next

        If IsDate(Time) = True Then
            If (CStr(Time) Like "*#*.*#*") = False Then
                If (Fix(CDate(Time)) = 0) Then
                    If (CStr(Time) Like "1[3-9]*[aApP]*") = False Then
                        If (CStr(Time) Like "2[0-3]*[aApP]*") = False Then
                            Return True
                        Else
                            Exit Function
                        End If
                    Else
                        Exit Function
                    End If
                Else
                    Exit Function
                End If
            Else
                Exit Function
            End If
        Else
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Activates another add-in. strAddInName is "Description|catalog code", and every connected
    ''' COM add-in whose Description equals the first part gets OBVATORunAddIn called on its Object.
    ''' If none matched, or any exception occurred (including one inside the called add-in), Finally
    ''' returns False and offers the catalog page for the second part, which must then be present.
    ''' </summary>
    Public Function SwitchToAddIn(ByVal strAddInName As String) As Boolean
        Dim intRet As Integer
        Dim objAddIn As Object
        Dim blnFound As Boolean
        Dim strNames As Object = Nothing
        Try
            strNames = Split(strAddInName, "|")
            SwitchToAddIn = True
            For Each objAddIn In gobjApplication.COMAddIns
                If objAddIn.Description = strNames(0) And objAddIn.Connect Then
                    blnFound = True
                    objAddIn.Object.OBVATORunAddIn()
                End If
            Next
        Catch ex As Exception
            SwitchToAddIn = False
            blnFound = False
        Finally
            If Not blnFound Then
                SwitchToAddIn = False
                intRet = MsgBoxEx("Das Add-In '" & strNames(0) & "' wurde nicht gefunden - möchten Sie weitere Informationen dazu anzeigen und es ggf. herunterladen und installieren?",
                                  New Object() {"Webseite aufrufen", "Zurück zu " & GetApplicationName()}, eIcons.vbExclamation, 0, 0, False,
                                  "Wechseln zu einem anderen Add-In:", "", "", -1, -1, 0)
                If intRet = 1 Then
                    runURL("http://www.addin-shop.example/katalog/" & strNames(1))
                End If
            End If
        End Try
    End Function

    Public Function LeftButton() As Boolean
        ' GetAsyncKeyState sets the high bit &H8000 while the button is down at the moment of the
        ' call, so the result reflects the current physical state, not a queued click.
        LeftButton = GetAsyncKeyState(&H1) And &H8000   'left mouse button
    End Function

    Public Function RightButton() As Boolean
        RightButton = GetAsyncKeyState(&H2) And &H8000  'right mouse button
    End Function

    Public Function MiddleButton() As Boolean
        MiddleButton = GetAsyncKeyState(&H4) And &H8000 'middle mouse button
    End Function

    Private Declare Function GetAsyncKeyState Lib "user32" Alias "GetAsyncKeyState" (ByVal vKey As Long) As Integer

    ''' <summary>
    ''' Fixed timer ID shared by SchedMouseClick and the callback. The callback kills the timer with
    ''' this ID and the window stored in hWndTimer.
    ''' </summary>
    Private Const idTimer As Integer = 777
    Public hWndTimer As IntPtr

    Public Declare Function SetTimer Lib "user32" (ByVal hWnd As IntPtr, ByVal nIDEvent As Integer, ByVal uElapse As Integer, ByVal lpTimer As dSchedMouseclickTimerProc) As Integer
    Public Declare Function KillTimer Lib "user32" (ByVal hWnd As IntPtr, ByVal nIDEvent As Integer) As Integer

    Public Delegate Sub dSchedMouseclickTimerProc(ByVal hWnd As IntPtr, ByVal uMsg As Integer, ByVal nIDEvent As IntPtr, ByVal dwTime As Integer)
    ' Kept here so that the timer's callback is not collected while the timer runs.
    Private SchedMouseclickTimer As dSchedMouseclickTimerProc = AddressOf SchedMouseclickTimerProc

    ''' <summary>
    ''' This parameterless Sub is bound to the four-parameter timer delegate through VB's relaxed
    ''' delegate conversion. On the first tick it kills the timer, so it fires once, then
    ''' right-clicks at the current cursor position.
    ''' </summary>
    Public Sub SchedMouseclickTimerProc()
        KillTimer(hWndTimer, idTimer)
        RightClick()
    End Sub

    ''' <summary>
    ''' Schedules one synthetic right click about 20 milliseconds later through a Win32 timer on
    ''' hWnd. The callback runs when the thread that pumps that window's messages dispatches the
    ''' tick. Calling again with the same window before the tick resets the pending timer, since
    ''' SetTimer with an existing window and ID replaces it.
    ''' </summary>
    Public Sub SchedMouseClick(ByVal hWnd As IntPtr)
        'Assign the window you want to post a message to
        hWndTimer = hWnd
        'Call the API function
        SetTimer(hWndTimer, idTimer, 20, SchedMouseclickTimer)
    End Sub

    Public Const MOUSEEVENTF_LEFTDOWN As Integer = &H2
    Public Const MOUSEEVENTF_LEFTUP As Integer = &H4
    Public Const MOUSEEVENTF_MIDDLEDOWN As Integer = &H20
    Public Const MOUSEEVENTF_MIDDLEUP As Integer = &H40
    Public Const MOUSEEVENTF_RIGHTDOWN As Integer = &H8
    Public Const MOUSEEVENTF_RIGHTUP As Integer = &H10
    Public Const MOUSEEVENTF_MOVE As Integer = &H1

    ''' <summary>
    ''' With dx and dy at 0 and no absolute flag, mouse_event acts at the current cursor position.
    ''' MoveMouse passes relative offsets, which pointer acceleration may scale.
    ''' </summary>
    Public Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)

    Public Declare Function SetCursorPos Lib "user32" (ByVal X As Integer, ByVal Y As Integer) As Integer
    Public Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer
    Private Const VK_CAPSLOCK As Integer = &H14

    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Private Const VK_NUMLOCK As Integer = &H90
    Private Const VK_SCROLL As Integer = &H91
    Private Const KEYEVENTF_EXTENDEDKEY As Integer = &H1
    Private Const KEYEVENTF_KEYUP As Integer = &H2

    ''' <summary>
    ''' GetCurrentX and GetCurrentY each read the cursor separately, so an X and a Y taken one after
    ''' the other may come from different moments if the mouse moves.
    ''' </summary>
    Public Function GetCurrentX() As Integer
        Dim xy As POINTAPI
        GetCursorPos(xy)
        GetCurrentX = xy.X
    End Function

    Public Function GetCurrentY() As Integer
        Dim xy As POINTAPI
        GetCursorPos(xy)
        GetCurrentY = xy.Y
    End Function

    Public Function GetMousePos() As Integer
        Dim poX As Integer = GetCurrentX()
        Dim poY As Integer = GetCurrentY()
    End Function

    ''' <summary>
    ''' A click is a down event followed by an up event at the current cursor position. Both are
    ''' needed, because a lone down leaves the button held as far as the system is concerned. The
    ''' middle and right variants below work the same way.
    ''' </summary>
    Public Sub LeftClick()
        LeftDown()
        LeftUp()
    End Sub

    Public Sub LeftDown()
        mouse_event(MOUSEEVENTF_LEFTDOWN, 0, 0, 0, 0)
    End Sub

    Public Sub LeftUp()
        mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
    End Sub

    Public Sub MiddleClick()
        MiddleDown()
        MiddleUp()
    End Sub

    Public Sub MiddleDown()
        mouse_event(MOUSEEVENTF_MIDDLEDOWN, 0, 0, 0, 0)
    End Sub

    Public Sub MiddleUp()
        mouse_event(MOUSEEVENTF_MIDDLEUP, 0, 0, 0, 0)
    End Sub

    Public Sub MoveMouse(ByVal xMove As Integer, ByVal yMove As Integer)
        mouse_event(MOUSEEVENTF_MOVE, xMove, yMove, 0, 0)
    End Sub

    Public Sub RightClick()
        RightDown()
        RightUp()
    End Sub

    Public Sub RightDown()
        mouse_event(MOUSEEVENTF_RIGHTDOWN, 0, 0, 0, 0)
    End Sub

    Public Sub RightUp()
        mouse_event(MOUSEEVENTF_RIGHTUP, 0, 0, 0, 0)
    End Sub
End Module
