Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Tracks which user and computer pairs run the program on the network by exchanging logon and
''' logoff messages over Windows mailslots, and compares that count with the license type to set
''' status flags. The constructor adds the local entry to Messages, creates a receiving mailslot and
''' a broadcast sending handle, and starts a three-second timer. Each tick drains the mailslot,
''' updates Messages, sets TooFewLICs and the LED flags and broadcasts this instance's logon.
''' Finalize broadcasts a logoff, closes both handles and empties Messages. In a terminal server
''' session no mailslots are opened.
''' </summary>
Public Class clsLICCheck
    Public Structure SECURITY_ATTRIBUTES
        Public nLength As Integer
        Public lpSecurityDescriptor As IntPtr
        Public bInheritHandle As Boolean
    End Structure
    ''' <summary>
    ''' -1 is what CreateMailslot and CreateFile return on failure, while -2 marks a handle not yet
    ''' opened, which the constructor checks before creating one.
    ''' </summary>
    Private Const INVALID_HANDLE_VALUE As Short = -1
    Private Const UNUSED_HANDLE_VALUE As Short = -2
    Private SA As SECURITY_ATTRIBUTES
    Private Const GENERIC_WRITE As Integer = &H40000000
    Private Const GENERIC_READ As Integer = &H80000000
    Private Const FILE_SHARE_READ As Integer = &H1
    Private Const OPEN_EXISTING As Short = 3
    Private Const FILE_ATTRIBUTE_NORMAL As Integer = &H80
    ''' <summary>
    ''' Holds one clsLICMessages per distinct user and computer pair seen, the local one included;
    ''' its Count is the number of licenses in use.
    ''' </summary>
    Public Messages As New Collection

    Private Declare Function CreateMailslot Lib "kernel32" _
        Alias "CreateMailslotA" _
        (ByVal lpName As String, _
         ByVal nMaxMessageSize As Integer, _
         ByVal lReadTimeout As Integer, _
         ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES) As Integer

    Private Declare Function GetMailslotInfo Lib "kernel32" _
      (ByVal hMailslot As Integer, _
       ByRef lpMaxMessageSize As Integer, _
       ByRef lpNextSize As Integer, _
       ByRef lpMessageCount As Integer, _
       ByRef lpReadTimeout As Integer) As Integer

    Private Declare Function CreateFile Lib "kernel32" _
        Alias "CreateFileA" _
        (ByVal lpFileName As String, _
         ByVal dwDesiredAccess As Integer, _
         ByVal dwShareMode As Integer, _
         ByVal lpSecurityAttributes As Integer, _
         ByVal dwCreationDisposition As Integer, _
         ByVal dwFlagsAndAttributes As Integer, _
         ByVal hTemplateFile As Integer) As Integer

    Private Declare Function WriteFile Lib "kernel32" _
     (ByVal hFile As Integer, _
      ByVal lpBuffer() As Byte, _
      ByVal nNumberOfBytesToWrite As Integer, _
      ByRef lpNumberOfBytesWritten As Integer, _
      ByVal lpOverlapped As Integer) As Integer

    Private Declare Function ReadFile Lib "kernel32" _
    (ByVal hFile As Integer, _
     ByVal lpBuffer() As Byte, _
     ByVal nNumberOfBytesToRead As Integer, _
     ByRef lpNumberOfBytesRead As Integer, _
     ByVal lpOverlapped As Integer) As Integer

    Private Declare Function CloseHandle Lib "kernel32" _
      (ByVal hObject As Integer) As Integer

    Private WithEvents tmrCheck As System.Windows.Forms.Timer

    Private hSlotCheck As Integer
    Private hSlotSend As Integer
    ''' <summary>
    ''' Set when the receiving mailslot is created; every broadcast logon carries it so receivers
    ''' can fill dtLoggedOn.
    ''' </summary>
    Private LogOnDateTime As Date
    Private strUserName As String
    Private strCompName As String
    Private m_LEDGreen  As Boolean 
    Private m_LEDYellow As Boolean
    Private m_LEDBlue As Boolean
    Private m_LEDRed As Boolean
    Private m_LEDLila As Boolean
    Private m_TooFewLICs As Boolean
    Private m_UsedLICs As Integer

    Public ReadOnly Property LEDGreen() As Boolean
        Get
            LEDGreen = m_LEDGreen
        End Get
    End Property
    Public ReadOnly Property LEDYellow() As Boolean
        Get
            LEDYellow = m_LEDYellow
        End Get
    End Property
    Public ReadOnly Property LEDBlue() As Boolean
        Get
            LEDBlue = m_LEDBlue
        End Get
    End Property
    Public ReadOnly Property LEDRed() As Boolean
        Get
            LEDRed = m_LEDRed
        End Get
    End Property
    Public ReadOnly Property LEDLila() As Boolean
        Get
            LEDLila = m_LEDLila
        End Get
    End Property
    Public ReadOnly Property TooFewLICs() As Boolean
        Get
            TooFewLICs = m_TooFewLICs
        End Get
    End Property
    Public ReadOnly Property UsedLICs() As Integer
        Get
            UsedLICs = m_UsedLICs
        End Get
    End Property

    Public Sub   New() 
        Dim objMessage As clsLICMessages

        m_LEDGreen = True
        m_LEDYellow = False
        m_LEDBlue = False
        m_LEDRed = False
        m_LEDLila = False
        hSlotCheck = UNUSED_HANDLE_VALUE
        hSlotSend = UNUSED_HANDLE_VALUE

        Try
      If System.Windows.Forms.SystemInformation.TerminalServerSession = True Then
         m_LEDLila = True
      End If
      tmrCheck = New System.Windows.Forms.Timer
      With tmrCheck
        .Interval = 3000
        .Enabled = True
      End With
      
      ' User names are upper-cased and computer names lower-cased, as ParseMessage does, so
      ' entries read from the network compare equal to the local one.
      strUserName = UCase(NetworkUserName)
      strCompName = LCase(NetworkComputerName)

      objMessage = New clsLICMessages
      With objMessage
         .strMsgID = "99999"
         .dtLoggedOn = Now()
         .strSlotID = txtMailslotID
         .strUserName = strUserName
         .strCompName = strCompName
         .strAction = "logon"
      End With
      ' The local entry has no key, so the Tick loop finds it only by user and computer name.
      Messages.Add(objMessage)

      If System.Windows.Forms.SystemInformation.TerminalServerSession = False Then

        If hSlotCheck = UNUSED_HANDLE_VALUE Then
           LogOnDateTime = Now
           SA.nLength = Marshal.SizeOf(SA)
           SA.lpSecurityDescriptor = CType(0, IntPtr)
           SA.bInheritHandle = True
           ' A maximum message size of 0 allows messages of any size, and a read timeout of 0
           ' makes reads return at once when nothing is waiting.
           hSlotCheck = CreateMailslot("\\.\mailslot\" & txtMailslotID, 0, 0, SA)
        End If
        If hSlotCheck = INVALID_HANDLE_VALUE Then
           m_LEDGreen = False
           m_LEDYellow = True
        End If
        If hSlotSend = UNUSED_HANDLE_VALUE Then
           ' The \\*\ prefix opens a client handle whose writes are broadcast to every mailslot of
           ' this name in the primary domain, this machine's own included.
           hSlotSend = CreateFile("\\*\mailslot\" & txtMailslotID, GENERIC_WRITE, FILE_SHARE_READ, 0, OPEN_EXISTING, FILE_ATTRIBUTE_NORMAL, 0)
           If hSlotSend = INVALID_HANDLE_VALUE Then
              m_LEDGreen = False
              m_LEDBlue = True
           End If
        End If
      End If
      ' Polling keeps running only when neither handle failed, or always in a terminal server
      ' session, where both handles stay at -2.
      tmrCheck.Enabled = (hSlotCheck <> INVALID_HANDLE_VALUE And _
                          hSlotSend <> INVALID_HANDLE_VALUE) _
                          Or System.Windows.Forms.SystemInformation.TerminalServerSession

    Catch ex As Exception
      ' Mailslots that could not be opened leave the timer off, as above.
      If Not tmrCheck Is Nothing Then tmrCheck.Enabled = False
    End Try

  End Sub

    Protected Overloads Overrides Sub Finalize()
      Dim llRetcode As Integer
      Dim llWritten As Integer
      Dim sSendString As String
      Dim SendBuffer() As Byte

      Try
      ' With both flags set, a Tick that still fires only sets the warning flags and neither reads
      ' nor sends.
      NoTimerCheck = True
      NoTimerSend = True
      If Not tmrCheck Is Nothing Then
       With tmrCheck
          .Stop()
          .Enabled = False
       End With
       tmrCheck = Nothing
      End If

      ' Uses the same null-separated layout as the logon in tmrCheck_Tick, so instances receiving
      ' it find this user and computer and drop their entry.
      sSendString = Format(Now(), "yyyyMMddHHmmss") & vbNullChar & _
                    strUserName & vbNullChar & _
                    strCompName & vbNullChar & _
                    txtMailslotID & vbNullChar & _
                    "logoff" & vbNullChar

      ReDim SendBuffer(Len(sSendString) - 1)
      SendBuffer = Encoding.Default.GetBytes(sSendString)
      llRetcode = WriteFile(hSlotSend, SendBuffer, UBound(SendBuffer), llWritten, 0)
      CloseHandle(hSlotSend)
      hSlotSend = INVALID_HANDLE_VALUE
      
      CloseHandle(hSlotCheck)
      hSlotCheck = INVALID_HANDLE_VALUE

    ' Collection indexes start at 1, so removing item 1 until Count is 0 empties it.
    While Messages.Count > 0
        Messages.Remove(1)
    End While

      Catch ex As Exception

      End Try

  End Sub

    ''' <summary>
    ''' On Error Resume Next below means a failing step is skipped rather than ending the tick.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough> Private Sub tmrCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCheck.Tick
        Dim MailslotMessage As clsLICMessages
        Dim MsgBuffer() As Byte
        Dim llRetcode As Integer
        Dim llWritten As Integer
        Dim bytBytes As Integer
        Dim bytMsgs As Integer
        Dim bytReadTimeOut As Integer
        Dim HasChanged As Boolean
        Dim sSendString As String
        Dim objMessage As clsLICMessages
        Dim strSlotID As String = ""
        Dim SendBuffer() As Byte
        Dim i As Integer
        Dim blnFound As Boolean

    On Error Resume Next
    HasChanged = False
    If NoTimerCheck And NoTimerSend Then
       m_LEDGreen = False
       m_LEDYellow = True
       m_LEDBlue = True
    Else
      If NoTimerCheck = False Then
       If SystemInformation.TerminalServerSession = False Then
          bytMsgs = 0
          ' A return of 0 means failure: the blue flag is set and the tick ends before counting or
          ' sending. Outputs land by position: bytBytes gets the maximum message size,
          ' bytReadTimeOut the size of the next waiting message, bytMsgs the number waiting.
          If GetMailslotInfo(hSlotCheck, bytBytes, bytReadTimeOut, bytMsgs, 0) = 0 Then
             m_LEDBlue = True
             Exit Sub
          Else
             m_LEDBlue = False
          End If
          Do While bytMsgs > 0
             If NoTimerCheck Then Exit Do
             bytMsgs -= 1
             ' Sized to the next message length reported above, e.g. a 60-byte message gives
             ' indices 0 to 59.
             ReDim MsgBuffer(bytReadTimeOut - 1)
             llRetcode = ReadFile(hSlotCheck, MsgBuffer, bytReadTimeOut, llWritten, 0)
             If MsgBuffer(0) = 0 Then
                'Kein oder Readtimeout aufgetreten...
             Else
                MailslotMessage = New clsLICMessages
                MailslotMessage.ParseMessage(MsgBuffer)
                If MailslotMessage.strSlotID <> txtMailslotID Then
                   Debug.Print("Not for us...")
                Else
                   blnFound = False
                   ' i tracks the 1-based position of objMessage so a match can be removed by
                   ' index; the loop exits right after any removal, so enumeration never continues
                   ' over the changed collection.
                   i = 1
                   For Each objMessage In Messages
                      If NoTimerCheck Then Exit For
                      ' A match that says logon leaves the entry as it is, which is what happens
                      ' to this instance's own broadcasts; any other action, such as logoff,
                      ' removes it.
                      If objMessage.strUserName = MailslotMessage.strUserName And objMessage.strCompName = MailslotMessage.strCompName Then
                         blnFound = True
                         If MailslotMessage.strAction = "logon" Then
                         Else
                            Messages.Remove(i)
                            HasChanged = True
                         End If
                         Exit For
                      End If
                      i += 1
                   Next
                   If blnFound = False Then
                      If MailslotMessage.strAction = "logon" Then
                         ' New pairs are keyed by their message ID; if that key already exists,
                         ' Add raises an error that On Error Resume Next skips, and HasChanged is
                         ' still set.
                         Messages.Add(MailslotMessage, MailslotMessage.strMsgID)
                         HasChanged = True
                      Else
                      End If
                   End If
                End If
             End If
             MailslotMessage = Nothing
          Loop
       Else 'isTerminalServer
          m_LEDYellow = True
       End If
      End If

      ' Counts include the local entry. With LightVers, GratisVers or DemoVers up to 3 entries are
      ' allowed, so a fourth pair turns TooFewLICs on; EnterpriseVers, DevVers and IndivVers never
      ' run short; otherwise intLicType is the limit, so with 5 a sixth entry sets the red flag.
      If LICInfos.intLicType = modLicense.AgentTypes.atInvalid Then
         m_TooFewLICs = True
      Else
         If LightVers Or GratisVers Or DemoVers Then
            m_TooFewLICs = Messages.Count > 3
         Else
            If EnterpriseVers Or DevVers Or IndivVers Then
               m_TooFewLICs = False
            Else
               m_TooFewLICs = Messages.Count > LICInfos.intLicType
            End If
         End If
      End If

      If m_TooFewLICs Then
          m_LEDGreen = False
          m_LEDRed = True
      Else
          m_LEDGreen = True
          m_LEDRed = False
      End If
      m_UsedLICs = Messages.Count
      
      If NoTimerSend = False Then
           ' Timestamp, user, computer, slot ID and "logon|" plus the mailslot creation time, each
           ' ended by a null character; ParseMessage splits it back on those nulls.
           sSendString = Format(Now, "yyyyMMddHHmmss") & vbNullChar & _
                         strUserName & vbNullChar & _
                         strCompName & vbNullChar & _
                         txtMailslotID & vbNullChar & _
                         "logon" & "|" & Format(LogOnDateTime, "General Date") & vbNullChar

            If SystemInformation.TerminalServerSession Then
                Err.Clear()
                Select Case Err.Number
                   Case 0
                   Case Else
                      LICInfos.intLicType = AgentTypes.atInvalid
                      NoTimerCheck = True
                      NoTimerSend = True
                      tmrCheck.Enabled = False
                      m_LEDGreen = False
                      m_LEDYellow = True
                      m_LEDBlue = True
                End Select
            Else
                ReDim SendBuffer(Len(sSendString) - 1)
                ' Encoding.Default gives bytes in the system ANSI code page, the same encoding
                ' ParseMessage decodes with.
                SendBuffer = Encoding.Default.GetBytes(sSendString)
                llRetcode = WriteFile(hSlotSend, SendBuffer, UBound(SendBuffer), llWritten, 0)
            End If

      Else
         m_LEDBlue = True
      End If
    End If

    ' The dialog is refreshed only when an entry was added or removed during this tick.
    If HasChanged Then
        If frmLICCheck IsNot Nothing Then
            frmLICCheck.UpdateDialog()
        End If
    End If

  End Sub
End Class
