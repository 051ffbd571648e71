<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKTKLicense
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.lblLICInfos = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.lblUsers = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lstUsers = New System.Windows.Forms.ListBox()
        Me.btnClose = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lblLICInfos)
        Me.pnlMain.Controls.Add(Me.lblUsers)
        Me.pnlMain.Controls.Add(Me.lstUsers)
        Me.pnlMain.Controls.Add(Me.btnClose)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(404, 321)
        Me.pnlMain.TabIndex = 0
        '
        'lblLICInfos
        '
        Me.lblLICInfos.AutoSize = False
        Me.lblLICInfos.Location = New System.Drawing.Point(12, 12)
        Me.lblLICInfos.Name = "lblLICInfos"
        Me.lblLICInfos.Size = New System.Drawing.Size(380, 120)
        Me.lblLICInfos.Text = "Produkt:"
        '
        'lblUsers
        '
        Me.lblUsers.Location = New System.Drawing.Point(12, 140)
        Me.lblUsers.Name = "lblUsers"
        Me.lblUsers.Size = New System.Drawing.Size(380, 20)
        Me.lblUsers.TabIndex = 1
        Me.lblUsers.Values.Text = "Angemeldete Benutzer:"
        '
        'lstUsers
        '
        Me.lstUsers.IntegralHeight = False
        Me.lstUsers.Location = New System.Drawing.Point(12, 164)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(380, 104)
        Me.lstUsers.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(292, 280)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 28)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Values.Text = "Schließen"
        '
        'frmKTKLicense
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(404, 321)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKTKLicense"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lizenz"
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents lblLICInfos As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents lblUsers As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lstUsers As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As ComponentFactory.Krypton.Toolkit.KryptonButton
End Class
