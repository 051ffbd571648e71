' The start (issue 2): Outlook loads the add-in; the unlicensed start shows its message and the
' licence dialog, and the ribbon's first button opens the planner with its list of games.
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub UnlicensedStartThenPlannerShowsGames()
        TestHost.Start()
        Assert.Contains(UserActions.Shown, Function(s) s.Contains("Lizenzdatei nicht gefunden"))
        Assert.Equal(-1, TaltaNor.modLicense.LICInfos.intLicType)
        Dim rows As Integer
        TestHost.WithPlanner(Sub(f) rows = f.dgvGames.Rows.Count)
        Assert.Equal(31, rows)
        TestHost.Shutdown()
    End Sub
End Class
