''' <summary>
''' Zeigt die Lizenzdaten (LICInfos) und die angemeldeten Benutzer (LICChecker.Messages); es wird
''' nichts geschrieben.
''' </summary>
Public Class frmKTKLicense

    '///////////////////////////////////////////////////////////////
    '// Form laden                                                //
    '///////////////////////////////////////////////////////////////
    Private Sub frmKTKLicense_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors are skipped here and in UpdateDialog, so a failing step leaves its control as it
        ' was and the dialog still opens.
        On Error Resume Next
        SetFormOptics(Me, pnlMain)
        UpdateDialog()
    End Sub

    '///////////////////////////////////////////////////////////////
    '// Anzeige füllen; clsLICCheck ruft das bei An-/Abmeldungen   //
    '///////////////////////////////////////////////////////////////
    Public Sub UpdateDialog()
        On Error Resume Next
        Dim strEdition, strLicensee, strPart As String
        Dim objMessage As clsLICMessages

        ' The flags are tested in this fixed order, so the first one set names the edition:
        ' DemoVers and NetVers both set give "Testversion", and none set gives "nicht lizenziert".
        If DemoVers Then
            strEdition = "Testversion"
        ElseIf LightVers Then
            strEdition = "Light"
        ElseIf GratisVers Then
            strEdition = "Gratis"
        ElseIf EnterpriseVers Then
            strEdition = "Enterprise"
        ElseIf DevVers Then
            strEdition = "Entwickler"
        ElseIf IndivVers Then
            strEdition = "Individual"
        ElseIf SingleUserVers Then
            strEdition = "Einzelplatz"
        ElseIf NetVers Then
            strEdition = "Netzwerk (" & LICInfos.intLicType & " Lizenzen)"
        Else
            strEdition = "nicht lizenziert"
        End If

        ' Joins only non-empty parts with ", ": a name "A" and a city "B" with empty company and
        ' street give "A, B"; all empty leaves "", which the label shows as "-".
        strLicensee = ""
        For Each strPart In New String() {LICInfos.strUserName, LICInfos.strUserCompany, LICInfos.strUserStreet, LICInfos.strUserCity}
            If strPart <> "" Then strLicensee = strLicensee & IIf(strLicensee = "", "", ", ") & strPart
        Next

        ' An empty product name or version falls back to txtProgname or txtVers, and "!" is
        ' removed from the stored version. In the demo, the days left replace the expiry line.
        lblLICInfos.Text = "Produkt: " & IIf(LICInfos.strProdName = "", txtProgname, LICInfos.strProdName) & vbCrLf & _
            "Version: " & IIf(LICInfos.strVers = "", txtVers, Replace(LICInfos.strVers, "!", "")) & vbCrLf & _
            "Seriennummer: " & IIf(LICInfos.strSerNum = "", "-", LICInfos.strSerNum) & vbCrLf & _
            "Edition: " & strEdition & vbCrLf & _
            "Lizenznehmer: " & IIf(strLicensee = "", "-", strLicensee) & vbCrLf & _
            IIf(DemoVers, "Testphase: noch " & LICInfos.intDaysLeft & " Tag(e)", "Gültig bis: " & IIf(LICInfos.strExpires = "", "-", LICInfos.strExpires))

        ' Clearing first lets repeated calls rebuild the list instead of adding every user again.
        lstUsers.Items.Clear()
        For Each objMessage In LICChecker.Messages
            lstUsers.Items.Add(objMessage.strUserName & " (" & objMessage.strCompName & "), seit " & Format(objMessage.dtLoggedOn, "General Date"))
        Next
        ' The count is read after filling, so it matches the lines shown.
        lblUsers.Text = "Angemeldete Benutzer (" & lstUsers.Items.Count & "):"
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
