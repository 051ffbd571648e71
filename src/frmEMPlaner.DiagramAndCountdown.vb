' Gives the main planner form a button that opens the diagram window modally under a wait cursor,
' and a countdown timer that shows the time left until the first scheduled game starts.
Partial Public Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    Private Sub btnDiagram_Click(sender As System.Object, e As System.EventArgs) Handles btnDiagram.Click
        On Error Resume Next

        DoEvents()

        Cursor.Current = Cursors.WaitCursor

        DoEvents()

        With New frmDiagram
            .ShowDialog()
            .Close()
            .Dispose()
        End With
        GC.Collect()

        DoEvents()

        Cursor.Current = Cursors.Default

        DoEvents()

    End Sub

    Private Sub tmrCountDown_Tick(sender As System.Object, e As System.EventArgs) Handles tmrCountDown.Tick
        On Error Resume Next

        Dim dtGame As DateTime
        Dim ts As TimeSpan
        Dim sData As String

        sData = arrGames(0)
        ' Field 1 of arrGames(0), e.g. "8.6.2012 18:00", becomes a DateTime by implicit
        ' conversion.
        dtGame = Split(sData, "|")(1)

        ' Once kickoff has passed, the label is cleared and the timer stops for good.
        If Now > dtGame Then
            lblCD.Text = ""
            tmrCountDown.Enabled = False
            Return
        End If

        ts = dtGame.Subtract(Now)
        lblCD.Text = "Noch " & ts.Days & " Tag(e), " & ts.Hours & " Stunde(n) und " & ts.Minutes & " Minute(n)..."

        DoEvents()

    End Sub

End Class
