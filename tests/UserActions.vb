' Test helper: answers the program's dialogs as a user would. The program shows its dialogs
' modally on the test's own thread; a timer on that thread finds the open dialog and hands it to
' the next queued answer, which clicks or types into it.
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module UserActions
    Private ReadOnly Pending As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private WithEvents Poll As Timer
    Private LastSeen As Form, SeenSince As Date

    ''' <summary>Texts of the dialogs the program showed (title and message), newest last.</summary>
    Public ReadOnly Shown As New List(Of String)

    ''' <summary>Queues an answer for the next open form that match accepts.</summary>
    Public Sub Answer(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Pending.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(match, act))
        If Poll Is Nothing Then
            Poll = New Timer With {.Interval = 50}
            Poll.Start()
        End If
    End Sub

    ''' <summary>Answers the next form of type T.</summary>
    Public Sub Answer(Of T As Form)(ByVal act As Action(Of T))
        Answer(Function(f) TypeOf f Is T, Sub(f) act(DirectCast(f, T)))
    End Sub

    ''' <summary>Answers the next form of type T once its Load has finished: a Load that calls DoEvents lets
    ''' the poll find the form early, but Application.Idle comes only from the dialog's own message loop.</summary>
    Public Sub AnswerLoaded(Of T As Form)(ByVal act As Action(Of T))
        Answer(Of T)(Sub(f)
                         Dim idle As EventHandler = Nothing
                         idle = Sub(s, e)
                                    RemoveHandler Application.Idle, idle
                                    f.BeginInvoke(act, f)
                                End Sub
                         AddHandler Application.Idle, idle
                     End Sub)
    End Sub

    ''' <summary>Answers the next message box (the program's MsgBoxEx or a plain MsgBox) by clicking the button with that text.</summary>
    Public Sub AnswerMessage(ByVal buttonText As String, Optional ByVal tick As Boolean = False)
        Answer(Function(f) TypeOf f Is TaltaNor.frmMsgBoxEx OrElse f.GetType().Name = "MessageBoxForm",
               Sub(f)
                   If tick Then DirectCast(f, TaltaNor.frmMsgBoxEx).cbDontShow.Checked = True
                   ClickButton(f, buttonText)
               End Sub)
    End Sub

    ''' <summary>Clears the answers that were not used.</summary>
    Public Sub Reset()
        Pending.Clear()
        Shown.Clear()
    End Sub

    Public ReadOnly Property Unused As Integer
        Get
            Return Pending.Count
        End Get
    End Property

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        Dim forms As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).Reverse().ToArray()
        For Each f As Form In forms
            Dim i As Integer = Pending.FindIndex(Function(p) p.Key(f))
            If i < 0 Then Continue For
            Dim act As Action(Of Form) = Pending(i).Value
            Pending.RemoveAt(i)
            Shown.Add(f.Text & ": " & MessageText(f))
            f.BeginInvoke(act, f)
            Return
        Next
        ' A modal dialog that no answer takes is closed after a while, so a test fails instead of hanging.
        Dim top As Form = forms.FirstOrDefault(Function(f) f.Modal)
        If top IsNot LastSeen Then LastSeen = top : SeenSince = Now
        If top IsNot Nothing AndAlso (Now - SeenSince).TotalSeconds > 30 Then
            Shown.Add("UNANSWERED " & top.Text & ": " & MessageText(top))
            top.Close()
        End If
    End Sub

    ''' <summary>The message a dialog shows: its labels' texts, or a plain message box's text.</summary>
    Public Function MessageText(ByVal f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If field IsNot Nothing Then Return CStr(field.GetValue(f))
        Return String.Join(" ", AllControls(f).OfType(Of Label)().Select(Function(l) l.Text))
    End Function

    Public Iterator Function AllControls(ByVal root As Control) As IEnumerable(Of Control)
        For Each c As Control In root.Controls
            Yield c
            For Each s As Control In AllControls(c)
                Yield s
            Next
        Next
    End Function

    ''' <summary>Clicks the visible button whose text (without blanks and ampersands) is text.</summary>
    Public Sub ClickButton(ByVal root As Control, ByVal text As String)
        Dim b As Control = AllControls(root).First(
            Function(x) TypeOf x Is IButtonControl AndAlso x.Visible AndAlso Plain(x.Text) = Plain(text))
        DirectCast(b, IButtonControl).PerformClick()
    End Sub

    Private Function Plain(ByVal s As String) As String
        Return Replace(Replace(s, "&", ""), vbCrLf, " ").Trim()
    End Function

    ''' <summary>Clicks with the left mouse button at pt in c (move, press, release, click).</summary>
    Public Sub MouseClick(ByVal c As Control, ByVal pt As Point)
        For Each name As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp", "OnMouseClick"}
            Dim m = c.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(MouseEventArgs)}, Nothing)
            m.Invoke(c, {New MouseEventArgs(If(name = "OnMouseMove", MouseButtons.None, MouseButtons.Left), 1, pt.X, pt.Y, 0)})
        Next
        Wait(50)
    End Sub

    ''' <summary>Clicks with the right mouse button at pt in c through the X server, as a user does: Mono opens
    ''' a context menu on the button's release there, which raised events do not give.</summary>
    Public Sub RightClick(ByVal c As Control, ByVal pt As Point)
        Dim p As Point = c.PointToScreen(pt)
        Process.Start("xdotool", String.Format("mousemove {0} {1} click 3", p.X, p.Y)).WaitForExit()
        Wait(300)
    End Sub

    ''' <summary>Clicks an entry of an open menu with the mouse, opening its submenu first (Mono raises a
    ''' menu's ItemClicked for a mouse click only, not for PerformClick).</summary>
    Public Sub ClickMenuItem(ByVal item As ToolStripItem)
        If TypeOf item.OwnerItem Is ToolStripDropDownItem Then DirectCast(item.OwnerItem, ToolStripDropDownItem).ShowDropDown()
        Dim b As Rectangle = item.Bounds
        MouseClick(item.GetCurrentParent(), New Point(b.X + b.Width \ 2, b.Y + b.Height \ 2))
    End Sub

    ''' <summary>Lets the program's message loop run for a while, as time passing for a user.</summary>
    Public Sub Wait(Optional ByVal ms As Integer = 200)
        Dim t As Date = Now.AddMilliseconds(ms)
        Do While Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
