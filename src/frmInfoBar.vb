''' <summary>
''' Small info window that shows a status text, placed at 100,100 under the shared title txtTitel.
''' Setting InfoText updates the label and repaints at once. Double-clicking the panel or the label
''' sets the shared AbortFTV flag for other code to read, then closes the window. A Win32 timer tied
''' to the window handle is killed when the form closes.
''' </summary>
Public Class frmInfoBar

    Private Declare Function SetTimer Lib "user32" _
                                (ByVal hWnd As IntPtr, _
                                ByVal nIDEvent As Integer, _
                                ByVal uElapse As Integer, _
                                ByVal lpTimer As dMyTimerProc) As Integer

    Private m_InfoText As Object

    Public Property InfoText() As String

        Get

            Return m_InfoText

        End Get

        Set(ByVal Value As String)

            ' The setter forces a repaint right away, so the text appears even while the caller
            ' keeps the UI thread busy.
            m_InfoText = Value
            lblInfo.Text = m_InfoText

            DoEvents()
            Me.Refresh()

        End Set

    End Property

    Private Const idTimer As Integer = 77777

    Private Delegate Sub dMyTimerProc(ByVal hWnd As IntPtr, ByVal uMsg As Integer, ByVal nIDEvent As IntPtr, ByVal dwTime As Integer)
    ' Kept here so that the timer's callback is not collected while the timer runs.
    Private m_TimerProc As dMyTimerProc = AddressOf MyTimerProc

    ''' <summary>
    ''' Each call replaces timer 77777 on this window with a new 10 ms one whose callback is this
    ''' method. Once started, it keeps re-arming itself until FormClosing kills it.
    ''' </summary>
    Public Sub MyTimerProc()
        On Error Resume Next

        KillTimer(Me.Handle, idTimer)
        SetTimer(Me.Handle, idTimer, 10, m_TimerProc)

    End Sub

    Private Sub frmInfoBar_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        KillTimer(Me.Handle, idTimer)

    End Sub

    Private Sub frmInfoBar_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Set the Form to a specific Screen Position
        Me.Top = 100
        Me.Left = 100

        SetFormOptics(Me, pnlMain, Nothing)

        Me.Text = txtTitel

    End Sub

    Private Sub pnlMain_DoubleClick(sender As Object, e As System.EventArgs) Handles pnlMain.DoubleClick
        On Error Resume Next
        AbortFTV = True
        Me.Close()
    End Sub

    Private Sub lblInfo_DoubleClick(sender As Object, e As System.EventArgs) Handles lblInfo.DoubleClick
        On Error Resume Next
        AbortFTV = True
        Me.Close()
    End Sub

End Class
