<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiagram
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlMain = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.hdrGroupC = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.dgvGroupC = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.hdrGroupB = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.dgvGroupB = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.hdrGroupA = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.dgvGroupA = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.dgvImg1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.dgvPlayers1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResults = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPlayers2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvImg2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.hdrGroupD = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.dgvGroupD = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn6 = New System.Windows.Forms.DataGridViewImageColumn()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.hdrGroupC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hdrGroupC.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hdrGroupC.Panel.SuspendLayout()
        Me.hdrGroupC.SuspendLayout()
        CType(Me.dgvGroupC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hdrGroupB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hdrGroupB.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hdrGroupB.Panel.SuspendLayout()
        Me.hdrGroupB.SuspendLayout()
        CType(Me.dgvGroupB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hdrGroupA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hdrGroupA.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hdrGroupA.Panel.SuspendLayout()
        Me.hdrGroupA.SuspendLayout()
        CType(Me.dgvGroupA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hdrGroupD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hdrGroupD.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hdrGroupD.Panel.SuspendLayout()
        Me.hdrGroupD.SuspendLayout()
        CType(Me.dgvGroupD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.Controls.Add(Me.hdrGroupD)
        Me.pnlMain.Controls.Add(Me.hdrGroupC)
        Me.pnlMain.Controls.Add(Me.hdrGroupB)
        Me.pnlMain.Controls.Add(Me.hdrGroupA)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1684, 1032)
        Me.pnlMain.StateCommon.ColorAngle = -145.0!
        Me.pnlMain.StateCommon.ColorStyle = ComponentFactory.Krypton.Toolkit.PaletteColorStyle.OfficeOrange
        Me.pnlMain.TabIndex = 0
        '
        'hdrGroupC
        '
        Me.hdrGroupC.AutoSize = True
        Me.hdrGroupC.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Form
        Me.hdrGroupC.HeaderVisibleSecondary = False
        Me.hdrGroupC.Location = New System.Drawing.Point(12, 364)
        Me.hdrGroupC.Margin = New System.Windows.Forms.Padding(12)
        Me.hdrGroupC.Name = "hdrGroupC"
        '
        'hdrGroupC.Panel
        '
        Me.hdrGroupC.Panel.Controls.Add(Me.dgvGroupC)
        Me.hdrGroupC.Size = New System.Drawing.Size(366, 164)
        Me.hdrGroupC.StateCommon.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.hdrGroupC.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.hdrGroupC.StateCommon.HeaderPrimary.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.hdrGroupC.StateCommon.HeaderPrimary.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.hdrGroupC.TabIndex = 3
        Me.hdrGroupC.ValuesPrimary.Heading = "Gruppe X"
        Me.hdrGroupC.ValuesPrimary.Image = Nothing
        Me.hdrGroupC.ValuesSecondary.Heading = "Fr, 22. Juni, 16:00 Uhr, Moses-Mabhida-Stadion-Stadion, Durban"
        '
        'dgvGroupC
        '
        Me.dgvGroupC.AllowUserToAddRows = False
        Me.dgvGroupC.AllowUserToDeleteRows = False
        Me.dgvGroupC.AllowUserToResizeColumns = False
        Me.dgvGroupC.AllowUserToResizeRows = False
        Me.dgvGroupC.ColumnHeadersVisible = False
        Me.dgvGroupC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewImageColumn4})
        Me.dgvGroupC.HideOuterBorders = True
        Me.dgvGroupC.Location = New System.Drawing.Point(3, 3)
        Me.dgvGroupC.Margin = New System.Windows.Forms.Padding(1)
        Me.dgvGroupC.MultiSelect = False
        Me.dgvGroupC.Name = "dgvGroupC"
        Me.dgvGroupC.ReadOnly = True
        Me.dgvGroupC.RowHeadersVisible = False
        Me.dgvGroupC.RowTemplate.ReadOnly = True
        Me.dgvGroupC.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGroupC.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvGroupC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGroupC.Size = New System.Drawing.Size(362, 136)
        Me.dgvGroupC.StateCommon.Background.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGroupC.StateCommon.BackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GridBackgroundSheet
        Me.dgvGroupC.StateCommon.DataCell.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGroupC.StateCommon.DataCell.Content.Color1 = System.Drawing.Color.White
        Me.dgvGroupC.TabIndex = 0
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn3.Frozen = True
        Me.DataGridViewImageColumn3.HeaderText = ""
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Width = 30
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn4.Frozen = True
        Me.DataGridViewTextBoxColumn4.HeaderText = "Mannschaft 1"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 120
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn5.Frozen = True
        Me.DataGridViewTextBoxColumn5.HeaderText = "Ergebnis"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn6.Frozen = True
        Me.DataGridViewTextBoxColumn6.HeaderText = "Mannschaft 2"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 120
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn4.Frozen = True
        Me.DataGridViewImageColumn4.HeaderText = ""
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.ReadOnly = True
        Me.DataGridViewImageColumn4.Width = 30
        '
        'hdrGroupB
        '
        Me.hdrGroupB.AutoSize = True
        Me.hdrGroupB.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Form
        Me.hdrGroupB.HeaderVisibleSecondary = False
        Me.hdrGroupB.Location = New System.Drawing.Point(12, 188)
        Me.hdrGroupB.Margin = New System.Windows.Forms.Padding(12)
        Me.hdrGroupB.Name = "hdrGroupB"
        '
        'hdrGroupB.Panel
        '
        Me.hdrGroupB.Panel.Controls.Add(Me.dgvGroupB)
        Me.hdrGroupB.Size = New System.Drawing.Size(366, 164)
        Me.hdrGroupB.StateCommon.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.hdrGroupB.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.hdrGroupB.StateCommon.HeaderPrimary.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.hdrGroupB.StateCommon.HeaderPrimary.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.hdrGroupB.TabIndex = 2
        Me.hdrGroupB.ValuesPrimary.Heading = "Gruppe X"
        Me.hdrGroupB.ValuesPrimary.Image = Nothing
        Me.hdrGroupB.ValuesSecondary.Heading = "Fr, 22. Juni, 16:00 Uhr, Moses-Mabhida-Stadion-Stadion, Durban"
        '
        'dgvGroupB
        '
        Me.dgvGroupB.AllowUserToAddRows = False
        Me.dgvGroupB.AllowUserToDeleteRows = False
        Me.dgvGroupB.AllowUserToResizeColumns = False
        Me.dgvGroupB.AllowUserToResizeRows = False
        Me.dgvGroupB.ColumnHeadersVisible = False
        Me.dgvGroupB.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewImageColumn2})
        Me.dgvGroupB.HideOuterBorders = True
        Me.dgvGroupB.Location = New System.Drawing.Point(3, 3)
        Me.dgvGroupB.Margin = New System.Windows.Forms.Padding(1)
        Me.dgvGroupB.MultiSelect = False
        Me.dgvGroupB.Name = "dgvGroupB"
        Me.dgvGroupB.ReadOnly = True
        Me.dgvGroupB.RowHeadersVisible = False
        Me.dgvGroupB.RowTemplate.ReadOnly = True
        Me.dgvGroupB.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGroupB.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvGroupB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGroupB.Size = New System.Drawing.Size(362, 136)
        Me.dgvGroupB.StateCommon.Background.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGroupB.StateCommon.BackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GridBackgroundSheet
        Me.dgvGroupB.StateCommon.DataCell.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGroupB.StateCommon.DataCell.Content.Color1 = System.Drawing.Color.White
        Me.dgvGroupB.TabIndex = 0
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn1.Frozen = True
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Width = 30
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mannschaft 1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 120
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Ergebnis"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 60
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "Mannschaft 2"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 120
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn2.Frozen = True
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Width = 30
        '
        'hdrGroupA
        '
        Me.hdrGroupA.AutoSize = True
        Me.hdrGroupA.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Form
        Me.hdrGroupA.HeaderVisibleSecondary = False
        Me.hdrGroupA.Location = New System.Drawing.Point(12, 12)
        Me.hdrGroupA.Name = "hdrGroupA"
        '
        'hdrGroupA.Panel
        '
        Me.hdrGroupA.Panel.Controls.Add(Me.dgvGroupA)
        Me.hdrGroupA.Size = New System.Drawing.Size(366, 164)
        Me.hdrGroupA.StateCommon.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.hdrGroupA.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.hdrGroupA.StateCommon.HeaderPrimary.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.hdrGroupA.StateCommon.HeaderPrimary.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.hdrGroupA.TabIndex = 1
        Me.hdrGroupA.ValuesPrimary.Heading = "Gruppe X"
        Me.hdrGroupA.ValuesPrimary.Image = Nothing
        Me.hdrGroupA.ValuesSecondary.Heading = "Fr, 22. Juni, 16:00 Uhr, Moses-Mabhida-Stadion-Stadion, Durban"
        '
        'dgvGroupA
        '
        Me.dgvGroupA.AllowUserToAddRows = False
        Me.dgvGroupA.AllowUserToDeleteRows = False
        Me.dgvGroupA.AllowUserToResizeColumns = False
        Me.dgvGroupA.AllowUserToResizeRows = False
        Me.dgvGroupA.ColumnHeadersVisible = False
        Me.dgvGroupA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvImg1, Me.dgvPlayers1, Me.dgvResults, Me.dgvPlayers2, Me.dgvImg2})
        Me.dgvGroupA.HideOuterBorders = True
        Me.dgvGroupA.Location = New System.Drawing.Point(3, 3)
        Me.dgvGroupA.Margin = New System.Windows.Forms.Padding(1)
        Me.dgvGroupA.MultiSelect = False
        Me.dgvGroupA.Name = "dgvGroupA"
        Me.dgvGroupA.ReadOnly = True
        Me.dgvGroupA.RowHeadersVisible = False
        Me.dgvGroupA.RowTemplate.ReadOnly = True
        Me.dgvGroupA.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGroupA.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvGroupA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGroupA.Size = New System.Drawing.Size(362, 136)
        Me.dgvGroupA.StateCommon.Background.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGroupA.StateCommon.BackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GridBackgroundSheet
        Me.dgvGroupA.StateCommon.DataCell.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGroupA.StateCommon.DataCell.Content.Color1 = System.Drawing.Color.White
        Me.dgvGroupA.TabIndex = 0
        '
        'dgvImg1
        '
        Me.dgvImg1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvImg1.Frozen = True
        Me.dgvImg1.HeaderText = ""
        Me.dgvImg1.Name = "dgvImg1"
        Me.dgvImg1.ReadOnly = True
        Me.dgvImg1.Width = 25
        '
        'dgvPlayers1
        '
        Me.dgvPlayers1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dgvPlayers1.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPlayers1.Frozen = True
        Me.dgvPlayers1.HeaderText = "Mannschaft 1"
        Me.dgvPlayers1.Name = "dgvPlayers1"
        Me.dgvPlayers1.ReadOnly = True
        Me.dgvPlayers1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvPlayers1.Width = 110
        '
        'dgvResults
        '
        Me.dgvResults.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvResults.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvResults.Frozen = True
        Me.dgvResults.HeaderText = "Ergebnis"
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.ReadOnly = True
        Me.dgvResults.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvResults.Width = 50
        '
        'dgvPlayers2
        '
        Me.dgvPlayers2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvPlayers2.Frozen = True
        Me.dgvPlayers2.HeaderText = "Mannschaft 2"
        Me.dgvPlayers2.Name = "dgvPlayers2"
        Me.dgvPlayers2.ReadOnly = True
        Me.dgvPlayers2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvPlayers2.Width = 110
        '
        'dgvImg2
        '
        Me.dgvImg2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvImg2.Frozen = True
        Me.dgvImg2.HeaderText = ""
        Me.dgvImg2.Name = "dgvImg2"
        Me.dgvImg2.ReadOnly = True
        Me.dgvImg2.Width = 25
        '
        'hdrGroupD
        '
        Me.hdrGroupD.AutoSize = True
        Me.hdrGroupD.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Form
        Me.hdrGroupD.HeaderVisibleSecondary = False
        Me.hdrGroupD.Location = New System.Drawing.Point(12, 540)
        Me.hdrGroupD.Margin = New System.Windows.Forms.Padding(12)
        Me.hdrGroupD.Name = "hdrGroupD"
        '
        'hdrGroupD.Panel
        '
        Me.hdrGroupD.Panel.Controls.Add(Me.dgvGroupD)
        Me.hdrGroupD.Size = New System.Drawing.Size(366, 164)
        Me.hdrGroupD.StateCommon.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.hdrGroupD.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.hdrGroupD.StateCommon.HeaderPrimary.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.hdrGroupD.StateCommon.HeaderPrimary.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.hdrGroupD.TabIndex = 4
        Me.hdrGroupD.ValuesPrimary.Heading = "Gruppe X"
        Me.hdrGroupD.ValuesPrimary.Image = Nothing
        Me.hdrGroupD.ValuesSecondary.Heading = "Fr, 22. Juni, 16:00 Uhr, Moses-Mabhida-Stadion-Stadion, Durban"
        '
        'dgvGroupD
        '
        Me.dgvGroupD.AllowUserToAddRows = False
        Me.dgvGroupD.AllowUserToDeleteRows = False
        Me.dgvGroupD.AllowUserToResizeColumns = False
        Me.dgvGroupD.AllowUserToResizeRows = False
        Me.dgvGroupD.ColumnHeadersVisible = False
        Me.dgvGroupD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn5, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewImageColumn6})
        Me.dgvGroupD.HideOuterBorders = True
        Me.dgvGroupD.Location = New System.Drawing.Point(3, 3)
        Me.dgvGroupD.Margin = New System.Windows.Forms.Padding(1)
        Me.dgvGroupD.MultiSelect = False
        Me.dgvGroupD.Name = "dgvGroupD"
        Me.dgvGroupD.ReadOnly = True
        Me.dgvGroupD.RowHeadersVisible = False
        Me.dgvGroupD.RowTemplate.ReadOnly = True
        Me.dgvGroupD.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGroupD.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvGroupD.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGroupD.Size = New System.Drawing.Size(362, 136)
        Me.dgvGroupD.StateCommon.Background.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGroupD.StateCommon.BackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GridBackgroundSheet
        Me.dgvGroupD.StateCommon.DataCell.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGroupD.StateCommon.DataCell.Content.Color1 = System.Drawing.Color.White
        Me.dgvGroupD.TabIndex = 0
        '
        'DataGridViewImageColumn5
        '
        Me.DataGridViewImageColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn5.Frozen = True
        Me.DataGridViewImageColumn5.HeaderText = ""
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.ReadOnly = True
        Me.DataGridViewImageColumn5.Width = 30
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn7.Frozen = True
        Me.DataGridViewTextBoxColumn7.HeaderText = "Mannschaft 1"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 120
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn8.Frozen = True
        Me.DataGridViewTextBoxColumn8.HeaderText = "Ergebnis"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 60
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn9.Frozen = True
        Me.DataGridViewTextBoxColumn9.HeaderText = "Mannschaft 2"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 120
        '
        'DataGridViewImageColumn6
        '
        Me.DataGridViewImageColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn6.Frozen = True
        Me.DataGridViewImageColumn6.HeaderText = ""
        Me.DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        Me.DataGridViewImageColumn6.ReadOnly = True
        Me.DataGridViewImageColumn6.Width = 30
        '
        'frmDiagram
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1684, 1032)
        Me.Controls.Add(Me.pnlMain)
        Me.MinimizeBox = False
        Me.Name = "frmDiagram"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Übersicht"
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.hdrGroupC.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hdrGroupC.Panel.ResumeLayout(False)
        CType(Me.hdrGroupC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hdrGroupC.ResumeLayout(False)
        CType(Me.dgvGroupC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hdrGroupB.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hdrGroupB.Panel.ResumeLayout(False)
        CType(Me.hdrGroupB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hdrGroupB.ResumeLayout(False)
        CType(Me.dgvGroupB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hdrGroupA.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hdrGroupA.Panel.ResumeLayout(False)
        CType(Me.hdrGroupA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hdrGroupA.ResumeLayout(False)
        CType(Me.dgvGroupA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hdrGroupD.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hdrGroupD.Panel.ResumeLayout(False)
        CType(Me.hdrGroupD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hdrGroupD.ResumeLayout(False)
        CType(Me.dgvGroupD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents dgvGroupA As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents hdrGroupA As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents hdrGroupB As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents dgvGroupB As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents hdrGroupC As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents dgvGroupC As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents dgvImg1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents dgvPlayers1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvPlayers2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvImg2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents hdrGroupD As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents dgvGroupD As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewImageColumn5 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn6 As System.Windows.Forms.DataGridViewImageColumn
End Class
