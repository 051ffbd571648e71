''' <summary>
''' Dialog that returns the user's choice in its Tag before closing, and can close itself by
''' clicking its accept button from a timer.
''' </summary>
Public Class frmMsgBoxEx
    Private Sub frmMsgBoxEx_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        SetFormOptics(Me, Nothing, Nothing)
        ' An interval of exactly 100 leaves the timer off, so there is no auto-close.
        If tmrAutoClose.Interval <> 100 Then tmrAutoClose.Enabled = True
    End Sub

    Private Sub btn_Click(sender As Object, e As EventArgs) Handles btn1.Click, btn2.Click, btn3.Click, btn4.Click
        On Error Resume Next
        Dim btnClicked As Integer
        ' The button number comes from the last character of its name, e.g. btn3 gives 3.
        btnClicked = Val(Strings.Right(sender.Name, 1))
        ' Adding 256 marks a ticked, visible don't-show box, so btn2 becomes 258.
        If cbDontShow.Visible And cbDontShow.Checked Then btnClicked = btnClicked + 256
        Me.Tag = btnClicked
        Me.Close()
    End Sub

    Private Sub pnlMain_DoubleClick(sender As Object, e As EventArgs) Handles pnlMain.DoubleClick
        Me.Tag = "0"
        Me.Close()
    End Sub

    Private Sub picInfo_Click(sender As Object, e As EventArgs) Handles picInfo.Click
        On Error Resume Next
        MsgBoxEx(picInfo.Tag, Nothing, eIcons.vbInfo, 0, 0, False, txtTitel, "", "", -1, -1, 0)
    End Sub

    Private Sub tmrAutoClose_Tick(sender As Object, e As EventArgs) Handles tmrAutoClose.Tick
        On Error Resume Next
        Me.AcceptButton.PerformClick()
    End Sub
End Class
