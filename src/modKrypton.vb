Imports System.ComponentModel  'Wegen ComponentResourceManager
Imports System.Globalization  'Wegen CultureInfo
Imports ComponentFactory.Krypton.Toolkit

''' <summary>
''' Krypton-Optik des Add-Ins: globale Palette, Hintergrund-Verlauf, Farbe der aktiven Textbox
''' und Sprache der Formulare, jeweils aus den Einstellungen, die ucCommonOptions speichert.
''' </summary>
Module modKrypton

    Public gobjKryptonManager As KryptonManager
    ' Hintergrundfarbe der Textbox, die gerade den Fokus hat.
    Public SelectTextColor As Color = Color.Moccasin

    Private clrTextboxBack As Color
    Private blnTextboxEntered As Boolean

    Public Sub InitKryptonStuff()
        On Error Resume Next
        Dim strSetting As String

        gobjKryptonManager = New KryptonManager

        ' "PaletteMode" ist der Index in ucCommonOptions.clPaletteMode, dessen Einträge der
        ' Reihenfolge von PaletteModeManager folgen (0 ProfessionalSystem ... 10 SparklePurple).
        ' Ohne Einstellung gilt Office2007Blue ("2"), bis die Optionen den Wert speichern.
        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "PaletteMode", "-1")
        If strSetting = "-1" Then strSetting = "2"
        gobjKryptonManager.GlobalPaletteMode = CType(CInt(Val(strSetting)), PaletteModeManager)

        ' Gespeichert als ARGB-Zahl mit Vorzeichen, wie in ucCommonOptions.
        strSetting = GetSetting("DranoNia", "OlEMPlaner2012", "SelectTextColor", Color.Moccasin.ToArgb)
        SelectTextColor = Color.FromArgb(Int(Val(strSetting)))
    End Sub

    ''' <summary>
    ''' Setzt den gespeicherten Verlauf ("Gradient", "GradientAngle") auf pnlMain und pnlExtra,
    ''' zugeordnet wie in ucCommonOptions.clGradients. Ohne übergebenes Panel gilt das pnlMain von
    ''' frm; frm selbst folgt der GlobalPaletteMode von gobjKryptonManager.
    ''' </summary>
    Public Sub SetFormOptics(ByVal frm As Form, ByVal pnlMain As KryptonPanel, Optional ByVal pnlExtra As KryptonPanel = Nothing)
        On Error Resume Next
        Dim arrStyles() As Integer = {0, 13, 15, 17, 26, 20}
        Dim intGradient As Integer, strAngle As String

        intGradient = CInt(GetSetting("DranoNia", "OlEMPlaner2012", "Gradient", "-1"))
        If intGradient = -1 Then intGradient = 4
        strAngle = GetSetting("DranoNia", "OlEMPlaner2012", "GradientAngle", "-135")
        If pnlMain Is Nothing Then pnlMain = TryCast(frm.Controls("pnlMain"), KryptonPanel)

        For Each pnl As KryptonPanel In New KryptonPanel() {pnlMain, pnlExtra}
            If pnl IsNot Nothing Then
                If intGradient >= 0 And intGradient <= UBound(arrStyles) Then
                    pnl.StateNormal.ColorStyle = CType(arrStyles(intGradient), PaletteColorStyle)
                End If
                pnl.StateNormal.ColorAngle = Val(strAngle)
                pnl.Refresh()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Wendet die Ressourcen von ctrl (und aller Unter-Controls) für strLangCode neu an; die
    ''' Quickinfos kommen aus den Schlüsseln "&lt;Name&gt;.ToolTip".
    ''' </summary>
    Public Sub SwitchToLanguage(ByVal ctrl As Control, ByVal strLangCode As String, ByVal tt As ToolTip)
        On Error Resume Next
        Dim ci As New CultureInfo(strLangCode)
        Dim rm As New ComponentResourceManager(ctrl.GetType())

        rm.ApplyResources(ctrl, "$this", ci)
        ApplyLanguage(ctrl.Controls, rm, ci, tt)
    End Sub

    Private Sub ApplyLanguage(ByVal ctrls As Control.ControlCollection, ByVal rm As ComponentResourceManager, ByVal ci As CultureInfo, ByVal tt As ToolTip)
        On Error Resume Next
        Dim strText As String

        For Each c As Control In ctrls
            rm.ApplyResources(c, c.Name, ci)
            strText = rm.GetString(c.Name & ".ToolTip", ci)
            If strText IsNot Nothing And tt IsNot Nothing Then tt.SetToolTip(c, strText)
            ApplyLanguage(c.Controls, rm, ci, tt)
        Next
    End Sub

    '///////////////////////////////////////////////////////////////
    '// Textboxen: aktive Box in SelectTextColor, Text markiert    //
    '///////////////////////////////////////////////////////////////
    Public Sub TextboxEnterHandler(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        With CType(sender, TextBoxBase)
            clrTextboxBack = .BackColor
            .BackColor = SelectTextColor
            .SelectAll()
        End With
        blnTextboxEntered = True
    End Sub

    Public Sub TextboxMouseHandler(ByVal sender As Object, ByVal e As MouseEventArgs)
        On Error Resume Next
        ' Der Klick, mit dem die Box betreten wurde, hebt die Markierung auf: einmal neu markieren.
        If blnTextboxEntered Then CType(sender, TextBoxBase).SelectAll()
        blnTextboxEntered = False
    End Sub

    Public Sub TextboxLeaveHandler(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        CType(sender, TextBoxBase).BackColor = clrTextboxBack
        blnTextboxEntered = False
    End Sub

End Module
