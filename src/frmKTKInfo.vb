''' <summary>
''' Info-Dialog: Titel, Version und der Ordner mit den Daten und der LOG-Datei des Add-Ins.
''' </summary>
Public Class frmKTKInfo

    '///////////////////////////////////////////////////////////////
    '// Form laden                                                //
    '///////////////////////////////////////////////////////////////
    Private Sub frmKTKInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        SetFormOptics(Me, pnlMain)

        ' AppDataPath ruft GetTitleText, damit ist txtTitel danach gesetzt.
        lblDataPath.Text = "Daten und LOG-Datei (" & LOGFile & "):" & vbCrLf & AppDataPath()
        lblTitel.Text = txtTitel
        lblVersion.Text = "Version " & txtVers & " (" & Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString() & ")"
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
