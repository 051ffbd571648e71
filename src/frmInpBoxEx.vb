' A modal input prompt that hands its result to the caller through the form's Tag instead of a
' return value. OK stores the typed text, followed by a pipe and a 1 or 0 when the checkbox is
' visible. Cancel stores an empty string. Every handler uses On Error Resume Next, so failures
' inside it are skipped silently.
Imports CF = ComponentFactory.Krypton.Toolkit

Public Class frmInpBoxEx

    '///////////////////////////////////////////////////////////////
    '// zum Focus für txtInput                                    //
    '///////////////////////////////////////////////////////////////
    Private Sub frmInpBoxEx_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        ' Runs on each activation, not only the first, so focus goes back to the input whenever
        ' the form becomes active again.
        txtInput.Focus()
    End Sub
    '///////////////////////////////////////////////////////////////
    '// Form laden                                                //
    '///////////////////////////////////////////////////////////////
    Private Sub frmInpBoxEx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Call SetFormOptics(Me, Nothing, Nothing)

        ' The handlers go on the inner WinForms TextBox of each Krypton box, since the mouse and
        ' focus events come from that wrapped control.
        Dim txtboxes As CF.KryptonTextBox() = New CF.KryptonTextBox() {txtInput}
        For Each txtbox As CF.KryptonTextBox In txtboxes
            AddHandler txtbox.TextBox.MouseUp, AddressOf TextboxMouseHandler
            AddHandler txtbox.TextBox.Enter, AddressOf TextboxEnterHandler
            AddHandler txtbox.TextBox.Leave, AddressOf TextboxLeaveHandler
        Next

    End Sub

    '///////////////////////////////////////////////////////////////
    '// CANCEL                                                    //
    '///////////////////////////////////////////////////////////////
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        On Error Resume Next
        ' An empty Tag means cancel, but OK with empty text and a hidden checkbox yields the same
        ' value.
        Me.Tag = ""

        Me.Close()

    End Sub
    '///////////////////////////////////////////////////////////////
    '// OK                                                    //
    '///////////////////////////////////////////////////////////////
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        On Error Resume Next
        Dim retText As String = Me.txtInput.Text

        If Me.cbCheckbox.Visible = True Then
            ' For example, text "abc" with the checkbox visible and checked gives "abc|1";
            ' unchecked gives "abc|0".
            retText = retText & "|" & IIf(Me.cbCheckbox.Checked, "1", "0")
        End If
        Me.Tag = retText

        Me.Close()

    End Sub
    '///////////////////////////////////////////////////////////////
    '// Info                                                      //
    '///////////////////////////////////////////////////////////////
    Private Sub picInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picInfo.Click
        On Error Resume Next

        ' The info text shown is whatever string was placed in picInfo.Tag.
        MsgBoxEx(CStr(Me.picInfo.Tag), Nothing, eIcons.vbInfo, 0, 0, False, txtTitel, "", "", -1, -1, 0)

    End Sub
End Class
