' Part of a form that stores game records as pipe-delimited strings in arrGames and rewrites
' single fields in place. It also switches which grids are editable and which context menus and
' send button are offered, based on modLicense.EnterpriseVers. ComparePlayers orders entries by
' their text after the fourth character.
Imports Microsoft.Office.Interop
Imports System.Threading
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm


#Region "Member"
    Private WithEvents wc As System.Net.WebClient
#End Region


    'sort players ascending
    Private Shared Function ComparePlayers(ByVal str1 As String, ByVal str2 As String) As Integer
        On Error Resume Next
        ' Mid from position 5 drops the first four characters, so "001 Bob" against "002 Amy"
        ' compares "Bob" with "Amy", ignoring case.
        Return StrComp(Mid(str1, 5), Mid(str2, 5), CompareMethod.Text)
    End Function


#Region " Updates Game in arrGames Array "

    Public Sub UpdateGameData(ByVal GameNum As Byte, ByVal IndexNum As Byte, ByVal strValue As String)
        On Error Resume Next
        Dim chTest As Object
        Dim strData As String = arrGames(GameNum)
        chTest = Split(strData, "|")
        ' Only fields 2, 3, 5 and 6 are replaced. Any other IndexNum still rejoins and stores the
        ' record unchanged.
        Select Case IndexNum
            Case 2
                chTest(2) = strValue
            Case 3
                chTest(3) = strValue
            Case 5
                chTest(5) = strValue
            Case 6
                chTest(6) = strValue
        End Select
        strData = Join(chTest, "|")
        arrGames(GameNum) = strData
    End Sub
#End Region


#Region " Toggles Update Modes "

    Public Sub SwitchUpdateMode()
        On Error Resume Next

        dgvSelected.ReadOnly = False
        dgvResults.ReadOnly = Not modLicense.EnterpriseVers
        dgvPlayers1.ReadOnly = Not modLicense.EnterpriseVers
        dgvPlayers2.ReadOnly = Not modLicense.EnterpriseVers
        dgvTV.ReadOnly = Not modLicense.EnterpriseVers

        ' Enterprise licences get cmsPlayers on both player grids; all others get cmsSelect.
        dgvPlayers1.ContextMenuStrip = IIf(Not modLicense.EnterpriseVers, cmsSelect, cmsPlayers)
        dgvPlayers2.ContextMenuStrip = IIf(Not modLicense.EnterpriseVers, cmsSelect, cmsPlayers)

        btnSendUpdate.Visible = modLicense.EnterpriseVers
    End Sub
#End Region

End Class
