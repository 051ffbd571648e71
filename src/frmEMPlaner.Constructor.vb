Partial Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    Public Sub New()
        Startup = True
        DispOpenGames = True
        DispGamesDone = True
        strMatchGroup = "*"
        strMatchPlayers = "*"
        strMatchGames = "*"
        ' CDate parses with the current culture, but day and month are both 1, so their order
        ' cannot change the date.
        dtMatchDate = CDate("1.1.1980")
        ' VB bounds are upper limits, so each flag array holds MaxGames entries, indexed 0 to
        ' MaxGames - 1.
        arrSelected = New Boolean(modEMPlaner.MaxGames - 1) {}
        arrUpdated = New Boolean(modEMPlaner.MaxGames - 1) {}
        MatchUpdate = False
        MustSave = False
        OrgVol = clsAudioControl.GetVolume()
        tz = TimeZone.CurrentTimeZone
        wc = New System.Net.WebClient()
        InitializeComponent()
    End Sub

End Class
