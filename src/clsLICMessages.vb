Imports System.Text

''' <summary>
''' Holds one user and computer entry and fills it from a raw mailslot message: ParseMessage decodes
''' the bytes, splits them on null characters into ID, user, computer, slot ID and action, and sets
''' name case the way clsLICCheck does.
''' </summary>
Public Class clsLICMessages
    Public strMsgID As String
    Public strUserName As String
    Public strCompName As String
    Public strSlotID As String
    Public strMessage As String
    Public strAction As String
    Public dtLoggedOn As Date
  Private Const vbUnicode As Integer = 64

    <System.Diagnostics.DebuggerStepThrough> Public Sub ParseMessage(ByVal MsgBuffer() As Byte)
        Dim Message As String = System.Text.Encoding.Default.GetString(MsgBuffer)
        Dim strArray() As String
        strArray = Split(Message, vbNullChar)
        strMsgID = strArray(0)
        strUserName = UCase(strArray(1))
        If strUserName = "" Then
            strUserName = "???"
        End If
        strCompName = LCase(strArray(2))
        strSlotID = strArray(3)
        strAction = strArray(4)
        ' An action containing "|" carries a payload: "msg|hi" sets strMessage to "hi", while
        ' "logon|" plus a date sets dtLoggedOn from that date; without "|", dtLoggedOn is the time
        ' of parsing.
        If InStr(strAction, "|") Then
            Message = Mid(strAction, InStr(strAction, "|") + 1)
            strAction = Left(strAction, InStr(strAction, "|") - 1)
            If strAction = "msg" Then
                strMessage = Message
            Else
                dtLoggedOn = CDate(Message)
            End If
        Else
            dtLoggedOn = Now
        End If
    End Sub

End Class
