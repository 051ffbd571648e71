''' <summary>
''' Builds a per-group overview of game records on this form. Group letters A, B, C… are taken from
''' the size of arrGroups, and each letter's header group and grid are looked up by name in pnlMain,
''' coloured and cleared. Each "|"-separated entry of arrGames then becomes one row in the grid of
''' its group. All grids are auto-sized at the end. Runtime errors are passed over, so groups whose
''' controls are missing are simply skipped.
''' </summary>
Public Class frmDiagram

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub FillList()
        ' Faebung fuer die Gruppen
        Dim arrHeaderColors As New List(Of String)(New String() _
                                                   {"#ED1C24", "#BC985C", "#00A84F", "#004B97", "#3C9CD6", "#681F7D", "#E2701D", "#002A55"})
        Dim arrBackColors As New List(Of String)(New String() _
                                                   {"#F37153", "#D0B383", "#54BC7C", "#556FAE", "#7DB3E1", "#875B9A", "#EA9558", "#2A557E"})
        Dim i As Integer
        Dim dgv As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
        Dim hdr As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
        Dim intColorIndex As Integer

        ' Any failing statement below is skipped rather than aborting the whole fill, so a missing
        ' control only affects its own group.
        On Error Resume Next

        ' Groesse setzen
        Me.Width = 800
        Me.Height = 550

        ' Uebersicht aufbauen
        ' Benoetigt Liste mit Groups!
        intColorIndex = 0
        ' Letters run from code 65 upwards, so three groups give A, B and C.
        For i = Asc("A") To Asc("A") + arrGroups.Count - 1
            Err.Clear()
            hdr = CType(pnlMain.Controls("hdrGroup" & Chr(i)), ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup)
            dgv = CType(hdr.Panel.Controls("dgvGroup" & Chr(i)), ComponentFactory.Krypton.Toolkit.KryptonDataGridView)

            ' Gruppen vorbereiten
            If Err.Number = 0 And Not dgv Is Nothing Then
                hdr.ValuesPrimary.Heading = "Gruppe " & Chr(i)
                hdr.StateCommon.Back.Color1 = Drawing.ColorTranslator.FromHtml(arrBackColors(intColorIndex))
                hdr.StateCommon.HeaderPrimary.Back.Color1 = Drawing.ColorTranslator.FromHtml(arrHeaderColors(intColorIndex))
                dgv.Rows.Clear()
                ' Color setzen !!!
                dgv.StateCommon.Background.Color1 = Drawing.ColorTranslator.FromHtml(arrBackColors(intColorIndex))
                dgv.StateCommon.DataCell.Back.Color1 = Drawing.ColorTranslator.FromHtml(arrBackColors(intColorIndex))
            End If
            ' intColorIndex moves with the letter, so A uses index 0 and H uses 7. Both colour lists
            ' have 8 entries.
            intColorIndex = intColorIndex + 1
        Next i

        ' arrGames aufbereiten
        Dim strGame As String
        Dim strGroup As String
        Dim strTeamCode As String
        Dim strTeamName As String
        Dim y As Integer
        Dim arrGame As Object

        For y = 0 To arrGames.Count - 1
            strGame = arrGames(y)
            ' Fields used from a record are 2 and 3 (the two team codes), 4 (the source for the
            ' group letter) and 6 (shown in the middle column).
            arrGame = Split(strGame, "|")

            ' Gruppe und entsprechender DataGridView ermitteln
            strGroup = GetGroupName(arrGame(4))
            ' Clearing first means that the check below only sees errors from this record's
            ' lookup.
            Err.Clear()
            hdr = CType(pnlMain.Controls("hdrGroup" & strGroup), ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup)
            dgv = CType(hdr.Panel.Controls("dgvGroup" & strGroup), ComponentFactory.Krypton.Toolkit.KryptonDataGridView)
            ' Zeile hinzufuegen
            If Err.Number Or dgv Is Nothing Then
            Else
                With dgv
                    i = .Rows.Add
                    ' The row's Tag keeps the record's index in arrGames.
                    .Rows(i).Tag = y
                    strTeamCode = arrGame(2)
                    strTeamName = GetPlayersName(strTeamCode)
                    .Rows(i).Cells(0).Value = GetResImage(strTeamCode)
                    .Rows(i).Cells(1).Value = strTeamName
                    ' The cell shows the name, and its Tag keeps the team code.
                    .Rows(i).Cells(1).Tag = strTeamCode
                    .Rows(i).Cells(2).Value = arrGame(6)
                    strTeamCode = arrGame(3)
                    strTeamName = GetPlayersName(strTeamCode)
                    .Rows(i).Cells(3).Value = strTeamName
                    .Rows(i).Cells(3).Tag = strTeamCode
                    .Rows(i).Cells(4).Value = GetResImage(strTeamCode)
                End With
            End If
            ' This lets the form process pending messages while a long list is being filled.
            DoEvents()
        Next

        ' Size letzte DGV's anpassen
        For i = Asc("A") To Asc("A") + arrGroups.Count - 1
            hdr = CType(pnlMain.Controls("hdrGroup" & Chr(i)), ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup)
            dgv = CType(hdr.Panel.Controls("dgvGroup" & Chr(i)), ComponentFactory.Krypton.Toolkit.KryptonDataGridView)

            ' Sizing runs only after every row has been added, so the grids fit their final
            ' contents.
            dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        Next i
    End Sub

    Private Sub frmDiagram_Load(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next
        ' Errors inside FillList are already passed over there.
        FillList()
    End Sub
End Class
