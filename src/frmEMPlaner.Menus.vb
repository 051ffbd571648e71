' Event handlers for the game planner form's menus, which narrow the games grid and edit it. They
' set shared filter fields (strMatchGroup, strMatchGames, strMatchPlayers, dtMatchDate) and then
' call FillList to redraw the list. arrSelected holds one selection flag per game index, and the
' filter handlers clear it. The player menus are rebuilt from the sorted arrPlayers list each time
' they open, and the per-cell team picker writes its choice through UpdateGameData and SaveData.
Imports TaltaNor.modEMPlaner

Partial Public Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm


    ''' <summary>
    ''' One handler serves the display menu and three of its submenus, so the clicked item's Name
    ''' decides the action. Any name containing "_" is a group or round choice, and everything else
    ''' is matched by name. With On Error Resume Next, a failing statement is skipped and the
    ''' handler still reaches FillList.
    ''' </summary>
    Private Sub cmsDisplay_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsDisplay.ItemClicked, cmsGroups.DropDownItemClicked, cmsDates.DropDownItemClicked, cmsAllForPlayersX.DropDownItemClicked
        On Error Resume Next
        Dim strTemp As String
        Dim I, J As Integer
        Dim strTemp1, strTemp2 As String
        Dim arrDecode
        Dim strDecode As String
        Dim arrSplit

        ' Every filter change starts with no games selected.
        For i = 0 To arrSelected.Length - 1
            arrSelected(i) = False
        Next i

        strTemp = e.ClickedItem.Name

        If strTemp.Contains("_") Then
            ' The text after the first underscore is the group or round code. For example, a
            ' suffix "8F3" matches Left 2 = "8F", so the display shows "Achtelfinale" and all
            ' eight 8F codes are matched.
            strTemp2 = Mid(strTemp, InStr(strTemp, "_") + 1)
            If strTemp2 = "All" Then
                strMatchGroup = ";A;B;C;D;E;F;G;H;"
                dbtnDisplay.Text = "Alle Gruppen"
            Else
                If strTemp2 = "1F" Then
                    strMatchGroup = ";12F;34F;"
                    strTemp2 = "Finale"
                    dbtnDisplay.Text = strTemp2
                Else
                    Select Case Strings.Left(strTemp2, 2)
                        Case "8F"
                            strTemp2 = "Achtelfinale"
                            strMatchGroup = ";8F1;8F2;8F3;8F4;8F5;8F6;8F7;8F8;"
                        Case "4F"
                            strTemp2 = "Viertelfinale"
                            strMatchGroup = ";4F1;4F2;4F3;4F4;"
                        Case "2F"
                            strTemp2 = "Halbfinale"
                            strMatchGroup = ";2F1;2F2;"
                        Case Else
                            strMatchGroup = ";" & strTemp2 & ";"
                    End Select
                    ' A one-character suffix is a group letter, so "C" shows as "Gruppe 'C'".
                    ' Longer codes show the round name, or the raw suffix when no round prefix
                    ' matched.
                    dbtnDisplay.Text = IIf(Len(strTemp2) = 1, "Gruppe '" & strTemp2 & "'", strTemp2)
                End If
            End If
            ' Group filters reset the date and games filters to the same values that the other
            ' reset paths assign.
            dtMatchDate = "1.1.1980"
            strMatchGames = "*"
        Else
            Select Case strTemp

                Case "cmsDispAll"
                    strMatchGames = "*"
                    strMatchGroup = "*"
                    dtMatchDate = "1.1.1980"
                    dbtnDisplay.Text = e.ClickedItem.Text

                Case "cmsDispGamesDone"
                    ' The flag takes the inverse of the item's Checked state as read at the moment
                    ' of the click.
                    DispGamesDone = Not cmsDispGamesDone.Checked

                Case "cmsDispOpenGames"
                    DispOpenGames = Not cmsDispOpenGames.Checked

                Case Else
                    If strTemp.Contains("cmsDay") Then
                        strMatchGames = "*"
                        strMatchGroup = "*"
                        ' The day item's Tag supplies the date filter.
                        dtMatchDate = e.ClickedItem.Tag
                        strTemp = e.ClickedItem.Text
                        ' Keeps the text before the first "(", so "abc (4)" becomes "abc ". If
                        ' there is no "(", InStr gives 0 and Left fails, the assignment is
                        ' skipped, and the full text is shown.
                        strTemp = Strings.Left(strTemp, InStr(strTemp, "(") - 1)
                        dbtnDisplay.Text = strTemp
                    Else
                        If strTemp.Contains("cmsPlayersX") Then
                            'Spiele zu Spieler suchen
                            dbtnDisplay.Text = "Alle Spiele '" & e.ClickedItem.Text & "'"
                            strMatchGroup = "*"
                            strMatchPlayers = "*"
                            dtMatchDate = "1.1.1980"
                            ' The last three characters of the item name are taken as the player
                            ' code.
                            strTemp2 = Strings.Right(strTemp, 3)
                            'Gruppe zu Spieler suchen
                            strTemp = ""
                            ' A group entry holds ";code;" for each of its players, and its first
                            ' character is the group letter. If no entry matches, strTemp stays
                            ' empty and the search below starts with a single empty code.
                            For i = 0 To arrGroups.Count - 1
                                If arrGroups(i).Contains(";" & strTemp2 & ";") Then
                                    strTemp = Strings.Left(arrGroups(i), 1)
                                    Exit For
                                End If
                            Next
                            ' The games filter is built as ";index;index;…", so a later
                            ' Contains(";n;") test can match whole indices only.
                            strMatchGames = ";"
                            strDecode = strTemp
                            ' Starts from the player's group letter and collects every game that
                            ' refers to the current codes. The knockout codes (longer than one
                            ' character) found on each pass, other than the code that found them,
                            ' become the next pass's codes, until a pass finds none. An index may be
                            ' added more than once.
                            Do
                                arrDecode = Split(strDecode, ";")
                                strTemp1 = ""
                                For i = 0 To UBound(arrDecode)
                                    For j = 0 To arrGames.Count - 1
                                        strTemp = arrGames(j)
                                        arrSplit = Split(strTemp, "|")
                                        ' arrGames rows are split on "|". Fields 2 and 3 are the
                                        ' two sides and field 4 is the game's code. Because And
                                        ' binds tighter than Or, the last test is (code equals the
                                        ' current code And the player is on either side).
                                        If arrSplit(2) = "~S" & arrDecode(i) Or arrSplit(2) = "~V" & arrDecode(i) Or arrSplit(3) = "~S" & arrDecode(i) Or arrSplit(3) = "~V" & arrDecode(i) Or arrDecode(i) = arrSplit(4) And (arrSplit(2) = strTemp2 Or arrSplit(3) = strTemp2) Then
                                            strMatchGames = strMatchGames & j & ";"
                                            If Len(arrSplit(4)) <> 1 And arrSplit(4) <> arrDecode(i) Then strTemp1 = strTemp1 & arrSplit(4) & ";"
                                        End If
                                    Next
                                Next
                                If strTemp1 <> "" Then
                                    ' Drops the trailing ";" so that the next Split yields no
                                    ' empty code.
                                    strTemp1 = Strings.Left(strTemp1, Len(strTemp1) - 1)
                                End If
                                strDecode = strTemp1
                            Loop Until strTemp1 = ""
                            ' Also adds every game where the player appears directly on either
                            ' side and field 6 is not "-:-".
                            For j = 0 To arrGames.Count - 1
                                strTemp = arrGames(j)
                                arrSplit = Split(strTemp, "|")
                                If arrSplit(6) <> "-:-" And (arrSplit(2) = strTemp2 Or arrSplit(3) = strTemp2) Then
                                    strMatchGames = strMatchGames & j & ";"
                                End If
                            Next
                        End If
                    End If
            End Select
        End If
        FillList()
    End Sub

    ''' <summary>
    ''' Rebuilds the Krypton player filter menu each time it opens, so it reflects the current
    ''' arrPlayers list and strMatchPlayers.
    ''' </summary>
    Private Sub kcmsPlayers_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles kcmsPlayers.Opening
        On Error Resume Next
        Dim I As Integer
        Dim strTemp, arrSplit
        Dim objTemp1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckButton
        Dim objTemp2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckBox
        Dim objTemp3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator

        ' The same ComparePlayers order is used by both player menus.
        arrPlayers.Sort(AddressOf ComparePlayers)

        With kcmsPlayers

            .Items.Clear()

            I = 0

            For Each strTemp In arrPlayers

                arrSplit = Split(strTemp, "|")

                objTemp2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckBox
                objTemp2.Image = modEMPlaner.GetResImage(arrSplit(0))
                ' The Tag holds the player code (field 0), which the OK branch of
                ' kcmsPlayers_Click collects. The text is field 1.
                objTemp2.Tag = arrSplit(0)
                objTemp2.Text = arrSplit(1)

                ' "*" means every player passes, so every box starts checked. Otherwise a box is
                ' checked only if ";code;" is in the list.
                If strMatchPlayers = "*" Or strMatchPlayers.Contains(";" & arrSplit(0) & ";") Then objTemp2.Checked = True

                .Items.Add(objTemp2)

                I = I + 1

                ' After every eighth player a separator with Horizontal = False is added, for
                ' example after players 8 and 16.
                If I Mod 8 = 0 Then
                    objTemp3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
                    objTemp3.Horizontal = False
                    .Items.Add(objTemp3)
                End If
            Next

            ' The four buttons below share kcmsPlayers_Click and are told apart by their Tag.
            ' Because the items are new on each opening, each one gets its handler once.
            objTemp1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckButton
            objTemp1.Tag = "All"
            objTemp1.Text = "<Alle>"
            objTemp1.ButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.NavigatorMini
            .Items.Add(objTemp1)
            AddHandler objTemp1.Click, AddressOf kcmsPlayers_Click

            objTemp1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckButton
            objTemp1.Tag = "None"
            objTemp1.Text = "<Keine>"
            objTemp1.ButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.NavigatorMini
            .Items.Add(objTemp1)
            AddHandler objTemp1.Click, AddressOf kcmsPlayers_Click

            objTemp1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckButton
            ' Only Cancel and OK set AutoClose, so All and None leave the menu open for further
            ' changes.
            objTemp1.AutoClose = True
            objTemp1.Tag = "Cancel"
            objTemp1.Text = "Abbrechen"
            .Items.Add(objTemp1)
            AddHandler objTemp1.Click, AddressOf kcmsPlayers_Click


            objTemp1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckButton
            objTemp1.AutoClose = True
            objTemp1.Tag = "OK"
            objTemp1.Text = "OK"
            .Items.Add(objTemp1)
            AddHandler objTemp1.Click, AddressOf kcmsPlayers_Click

        End With
    End Sub

    ''' <summary>
    ''' Acts on the menu's check boxes, which are found by TypeName so that the buttons and
    ''' separators are skipped.
    ''' </summary>
    Private Sub kcmsPlayers_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        On Error Resume Next

        Dim j, i As Integer
        Dim objTemp As ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckBox

        With kcmsPlayers

            Select Case sender.Tag

                Case Is = "All"
                    For j = 0 To .Items.Count - 1
                        If TypeName(.Items(j)) = "KryptonContextMenuCheckBox" Then
                            objTemp = .Items(j)
                            objTemp.Checked = True
                        End If
                    Next

                Case Is = "None"
                    For j = 0 To .Items.Count - 1
                        If TypeName(.Items(j)) = "KryptonContextMenuCheckBox" Then
                            objTemp = .Items(j)
                            objTemp.Checked = False
                        End If
                    Next

                ' Applying a player filter clears the selection and resets the group, games and
                ' date filters. It then collects the codes of the checked boxes.
                Case Is = "OK"
                    For i = 0 To arrSelected.Length - 1
                        arrSelected(i) = False
                    Next
                    strMatchGames = "*"
                    strMatchGroup = "*"
                    dtMatchDate = "1.1.1980"
                    dbtnDisplay.Text = "<Alles>"

                    i = 0
                    strMatchPlayers = ";"
                    For j = 0 To .Items.Count - 1
                        If TypeName(.Items(j)) = "KryptonContextMenuCheckBox" Then
                            objTemp = .Items(j)
                            If objTemp.Checked Then
                                strMatchPlayers = strMatchPlayers & objTemp.Tag & ";"
                                i = i + 1
                            End If
                        End If
                    Next

                    ' Checking all players or none gives "*", the unfiltered state. For example, 3
                    ' checked out of 16 gives ";a;b;c;" and the "<Ausgewählte>" label.
                    If i = arrPlayers.Count Or i = 0 Then
                        strMatchPlayers = "*"
                        dbtnPlayers.Text = "<Alle>"
                    Else
                        dbtnPlayers.Text = "<Ausgewählte>"
                    End If

                    FillList()

                Case Is = "Cancel"
                    Exit Sub
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Lists every player for the grid cell being edited and marks the one whose code equals the
    ''' cell's Tag.
    ''' </summary>
    Private Sub cmsPlayers_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsPlayers.Opening
        On Error Resume Next
        Dim strItem, arrSplit
        Dim objTemp As System.Windows.Forms.ToolStripMenuItem
        Dim strTeamCode As String

        strTeamCode = CStr(dgvGames.CurrentCell.Tag)

        arrPlayers.Sort(AddressOf ComparePlayers)

        With cmsPlayers

            .Items.Clear()

            For Each strItem In arrPlayers

                arrSplit = Split(strItem, "|")

                objTemp = .Items.Add(arrSplit(1), GetResImage(arrSplit(0)))
                objTemp.Tag = arrSplit(0)

                ' Shows resource images at their own size instead of scaling them to the menu's
                ' default image size.
                objTemp.ImageScaling = ToolStripItemImageScaling.None

                If arrSplit(0) = strTeamCode Then
                    objTemp.Checked = True
                    objTemp.CheckState = CheckState.Checked
                End If

            Next

        End With
    End Sub

    ''' <summary>
    ''' Writes the chosen player into the current game row. The row's Tag is the game id, converted
    ''' to Byte, so it has to be in the range 0–255.
    ''' </summary>
    Private Sub cmsPlayers_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsPlayers.ItemClicked
        On Error Resume Next
        Dim I, J As Integer
        Dim SpielId As Integer
        Dim strTeam As String

        I = dgvGames.CurrentCell.RowIndex
        J = dgvGames.CurrentCell.ColumnIndex
        SpielId = CInt(dgvGames.CurrentRow.Tag)

        strTeam = CStr(e.ClickedItem.Tag)

        ' The image cell sits beside the name cell: one column to the left for the first player
        ' and one column to the right for the second. UpdateGameData receives 2 or 3 to match.
        If J = dgvPlayers1.Index Then

            dgvGames.CurrentCell.Value = e.ClickedItem.Text
            dgvGames.CurrentCell.Tag = strTeam
            dgvGames.Rows(I).Cells(J - 1).Value = GetResImage(strTeam)
            ' Each change is saved as soon as it is made.
            UpdateGameData(CByte(SpielId), 2, strTeam)
            SaveData()

        ElseIf J = dgvPlayers2.Index Then

            dgvGames.CurrentCell.Value = e.ClickedItem.Text
            dgvGames.CurrentCell.Tag = strTeam
            dgvGames.Rows(I).Cells(J + 1).Value = GetResImage(strTeam)
            UpdateGameData(CByte(SpielId), 3, strTeam)
            SaveData()

        End If

    End Sub

    Private Sub cmsSelect_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsSelect.Opening

        If dgvGames.CurrentRow Is Nothing OrElse dgvGames.CurrentRow.Index = -1 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Keeps the grid's dgvSelected cells and arrSelected in step. arrSelected is indexed by each
    ''' row's Tag, not by its position in the grid.
    ''' </summary>
    Private Sub cmsSelect_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsSelect.ItemClicked
        On Error Resume Next
        Dim I As Integer

        If e.ClickedItem.Equals(cmsSelectAll) Then
            For I = 0 To dgvGames.Rows.Count - 1
                ' -1 is the Integer value of True in Visual Basic, and 0 is False.
                dgvGames.Rows(I).Cells("dgvSelected").Value = -1
                arrSelected(dgvGames.Rows(I).Tag) = True
            Next
        ElseIf e.ClickedItem.Equals(cmsSelectNone) Then
            For I = 0 To dgvGames.Rows.Count - 1
                dgvGames.Rows(I).Cells("dgvSelected").Value = 0
                arrSelected(dgvGames.Rows(I).Tag) = False
            Next
        ElseIf e.ClickedItem.Equals(cmsSelectRevert) Then
            For I = 0 To dgvGames.Rows.Count - 1
                ' Not turns -1 into 0 and 0 into -1 (or flips a Boolean), so each visible row's
                ' selection is inverted.
                dgvGames.Rows(I).Cells("dgvSelected").Value = Not dgvGames.Rows(I).Cells("dgvSelected").Value
                arrSelected(dgvGames.Rows(I).Tag) = Not arrSelected(dgvGames.Rows(I).Tag)
            Next
        End If
    End Sub

End Class
