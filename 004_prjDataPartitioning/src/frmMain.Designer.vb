Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim StringBand As Infragistics.Win.UltraWinDataSource.UltraDataBand = New Infragistics.Win.UltraWinDataSource.UltraDataBand("BandCondition")
        Dim DetailBand As Infragistics.Win.UltraWinDataSource.UltraDataBand = New Infragistics.Win.UltraWinDataSource.UltraDataBand("BandDetail")
        Dim BooleanCol As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("選択")
        Dim StringCol As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("内容")
        Dim NumCol As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("件数")
        Dim PercentCol As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("パーセンテージ")
        Dim CounterCol1 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Counter")
        Dim LineNoCol As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("LineNo")
        Dim GHeaderCol1 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("条件結合")
        Dim GHeaderCol2 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("列名")
        Dim GHeaderCol3 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("列属性")
        Dim GHeaderCol4 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("条件演算")
        Dim GHeaderCol5 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("対象")
        Dim GHeaderCol6 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("最小")
        Dim GHeaderCol7 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("0.25Q")
        Dim GHeaderCol8 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("中央値")
        Dim GHeaderCol9 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("平均")
        Dim GHeaderCol10 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("0.75Q")
        Dim GHeaderCol11 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("最大")
        Dim GroupColRes1 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("結果名")
        Dim GroupColRes2 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("NOT結果名")
        Dim appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Band1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("BandGroup", -1)
        Dim GroupColRes3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("結果名")
        Dim GroupColRes4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("NOT結果名")
        Dim GHeaderCol12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BandCondition")
        Dim Band2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("BandCondition", 0)
        Dim GHeaderCol13 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("条件結合")
        Dim GHeaderCol14 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("列名")
        Dim GHeaderCol15 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("列属性")
        Dim GHeaderCol16 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("条件演算")
        Dim GHeaderCol17 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("対象")
        Dim GHeaderCol18 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("最小")
        Dim GHeaderCol19 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("0.25Q")
        Dim GHeaderCol20 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("中央値")
        Dim GHeaderCol21 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("平均")
        Dim GHeaderCol22 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("0.75Q")
        Dim GHeaderCol23 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("最大")
        Dim GHeaderCol24 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BandDetail")
        Dim Band3 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("BandDetail", 1)
        Dim GHeaderCol25 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("選択")
        Dim GHeaderCol26 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("内容")
        Dim GHeaderCol27 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("件数")
        Dim GHeaderCol28 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("パーセンテージ")
        Dim GHeaderCol29 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Counter")
        Dim GHeaderCol30 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("LineNo")
        Dim appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnRun = New System.Windows.Forms.Button
        Me.btnGroupSubtract = New System.Windows.Forms.Button
        Me.txtScript = New System.Windows.Forms.TextBox
        Me.btnScriptMaker = New System.Windows.Forms.Button
        Me.btnTatamu = New System.Windows.Forms.Button
        Me.btnGroupAdd = New System.Windows.Forms.Button
        Me.btnConditionAdd = New System.Windows.Forms.Button
        Me.btnConditionSubtract = New System.Windows.Forms.Button
        Me.myPopMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuItemGroupAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.menuItemGroupSubtract = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuItemConditionAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.menuItemConditionSubtract = New System.Windows.Forms.ToolStripMenuItem
        Me.btnTenkai = New System.Windows.Forms.Button
        Me.ultDataSource = New Infragistics.Win.UltraWinDataSource.UltraDataSource
        Me.ultGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnReload = New System.Windows.Forms.Button
        Me.txtRowAmount = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelRowCol = New System.Windows.Forms.Label
        Me.myPopMenu.SuspendLayout()
        CType(Me.ultDataSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRun.Location = New System.Drawing.Point(853, 344)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(52, 23)
        Me.btnRun.TabIndex = 21
        Me.btnRun.Text = "OK"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'btnGroupSubtract
        '
        Me.btnGroupSubtract.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGroupSubtract.Location = New System.Drawing.Point(644, -39)
        Me.btnGroupSubtract.Name = "btnGroupSubtract"
        Me.btnGroupSubtract.Size = New System.Drawing.Size(62, 23)
        Me.btnGroupSubtract.TabIndex = 17
        Me.btnGroupSubtract.Text = "結果削除"
        Me.btnGroupSubtract.UseVisualStyleBackColor = True
        Me.btnGroupSubtract.Visible = False
        '
        'txtScript
        '
        Me.txtScript.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScript.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtScript.Location = New System.Drawing.Point(686, 328)
        Me.txtScript.Multiline = True
        Me.txtScript.Name = "txtScript"
        Me.txtScript.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtScript.Size = New System.Drawing.Size(277, 10)
        Me.txtScript.TabIndex = 23
        Me.txtScript.Visible = False
        Me.txtScript.WordWrap = False
        '
        'btnScriptMaker
        '
        Me.btnScriptMaker.Location = New System.Drawing.Point(536, 6)
        Me.btnScriptMaker.Name = "btnScriptMaker"
        Me.btnScriptMaker.Size = New System.Drawing.Size(86, 23)
        Me.btnScriptMaker.TabIndex = 22
        Me.btnScriptMaker.Text = "スクリプト作成"
        Me.btnScriptMaker.UseVisualStyleBackColor = True
        Me.btnScriptMaker.Visible = False
        '
        'btnTatamu
        '
        Me.btnTatamu.Location = New System.Drawing.Point(64, 6)
        Me.btnTatamu.Name = "btnTatamu"
        Me.btnTatamu.Size = New System.Drawing.Size(45, 23)
        Me.btnTatamu.TabIndex = 15
        Me.btnTatamu.Text = "たたむ"
        Me.btnTatamu.UseVisualStyleBackColor = True
        '
        'btnGroupAdd
        '
        Me.btnGroupAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGroupAdd.Location = New System.Drawing.Point(12, 344)
        Me.btnGroupAdd.Name = "btnGroupAdd"
        Me.btnGroupAdd.Size = New System.Drawing.Size(62, 23)
        Me.btnGroupAdd.TabIndex = 16
        Me.btnGroupAdd.Text = "結果追加"
        Me.btnGroupAdd.UseVisualStyleBackColor = True
        '
        'btnConditionAdd
        '
        Me.btnConditionAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnConditionAdd.Location = New System.Drawing.Point(80, 344)
        Me.btnConditionAdd.Name = "btnConditionAdd"
        Me.btnConditionAdd.Size = New System.Drawing.Size(62, 23)
        Me.btnConditionAdd.TabIndex = 18
        Me.btnConditionAdd.Text = "条件追加"
        Me.btnConditionAdd.UseVisualStyleBackColor = True
        '
        'btnConditionSubtract
        '
        Me.btnConditionSubtract.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnConditionSubtract.Location = New System.Drawing.Point(712, -39)
        Me.btnConditionSubtract.Name = "btnConditionSubtract"
        Me.btnConditionSubtract.Size = New System.Drawing.Size(62, 23)
        Me.btnConditionSubtract.TabIndex = 19
        Me.btnConditionSubtract.Text = "条件削除"
        Me.btnConditionSubtract.UseVisualStyleBackColor = True
        Me.btnConditionSubtract.Visible = False
        '
        'myPopMenu
        '
        Me.myPopMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemGroupAdd, Me.menuItemGroupSubtract, Me.ToolStripSeparator1, Me.menuItemConditionAdd, Me.menuItemConditionSubtract})
        Me.myPopMenu.Name = "myPopMenu"
        Me.myPopMenu.Size = New System.Drawing.Size(125, 98)
        '
        'menuItemGroupAdd
        '
        Me.menuItemGroupAdd.Name = "menuItemGroupAdd"
        Me.menuItemGroupAdd.Size = New System.Drawing.Size(124, 22)
        Me.menuItemGroupAdd.Text = "結果追加"
        '
        'menuItemGroupSubtract
        '
        Me.menuItemGroupSubtract.Name = "menuItemGroupSubtract"
        Me.menuItemGroupSubtract.Size = New System.Drawing.Size(124, 22)
        Me.menuItemGroupSubtract.Text = "結果削除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(121, 6)
        '
        'menuItemConditionAdd
        '
        Me.menuItemConditionAdd.Name = "menuItemConditionAdd"
        Me.menuItemConditionAdd.Size = New System.Drawing.Size(124, 22)
        Me.menuItemConditionAdd.Text = "条件追加"
        '
        'menuItemConditionSubtract
        '
        Me.menuItemConditionSubtract.Name = "menuItemConditionSubtract"
        Me.menuItemConditionSubtract.Size = New System.Drawing.Size(124, 22)
        Me.menuItemConditionSubtract.Text = "条件削除"
        '
        'btnTenkai
        '
        Me.btnTenkai.Location = New System.Drawing.Point(12, 6)
        Me.btnTenkai.Name = "btnTenkai"
        Me.btnTenkai.Size = New System.Drawing.Size(45, 23)
        Me.btnTenkai.TabIndex = 14
        Me.btnTenkai.Text = "展開"
        Me.btnTenkai.UseVisualStyleBackColor = True
        '
        'ultDataSource
        '
        BooleanCol.DataType = GetType(Boolean)
        LineNoCol.DataType = GetType(Decimal)
        DetailBand.Columns.AddRange(New Object() {BooleanCol, StringCol, NumCol, PercentCol, CounterCol1, LineNoCol})
        StringBand.ChildBands.AddRange(New Object() {DetailBand})
        StringBand.Columns.AddRange(New Object() {GHeaderCol1, GHeaderCol2, GHeaderCol3, GHeaderCol4, GHeaderCol5, GHeaderCol6, GHeaderCol7, GHeaderCol8, GHeaderCol9, GHeaderCol10, GHeaderCol11})
        Me.ultDataSource.Band.ChildBands.AddRange(New Object() {StringBand})
        Me.ultDataSource.Band.Columns.AddRange(New Object() {GroupColRes1, GroupColRes2})
        Me.ultDataSource.Band.Key = "BandGroup"
        '
        'ultGrid
        '
        Me.ultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ultGrid.DataSource = Me.ultDataSource
        appearance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        appearance5.BackColor2 = System.Drawing.Color.Cornsilk
        appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        appearance5.BorderColor = System.Drawing.Color.Blue
        Me.ultGrid.DisplayLayout.Appearance = appearance5
        GroupColRes3.Header.VisiblePosition = 0
        GroupColRes3.Width = 179
        GroupColRes4.Header.VisiblePosition = 1
        GroupColRes4.Width = 189
        GHeaderCol12.Header.VisiblePosition = 2
        Band1.Columns.AddRange(New Object() {GroupColRes3, GroupColRes4, GHeaderCol12})
        GHeaderCol13.Header.VisiblePosition = 0
        GHeaderCol13.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(51, 0)
        GHeaderCol14.Header.VisiblePosition = 1
        GHeaderCol14.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(113, 0)
        GHeaderCol15.Header.VisiblePosition = 2
        GHeaderCol15.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(93, 0)
        GHeaderCol16.Header.VisiblePosition = 3
        GHeaderCol16.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(94, 0)
        GHeaderCol17.Header.VisiblePosition = 4
        GHeaderCol17.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(115, 0)
        GHeaderCol18.Header.VisiblePosition = 5
        GHeaderCol18.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(60, 0)
        GHeaderCol19.Header.Caption = "1Q"
        GHeaderCol19.Header.VisiblePosition = 6
        GHeaderCol19.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(60, 0)
        GHeaderCol20.Header.VisiblePosition = 7
        GHeaderCol20.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(60, 0)
        GHeaderCol21.Header.VisiblePosition = 8
        GHeaderCol21.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(60, 0)
        GHeaderCol22.Header.Caption = "3Q"
        GHeaderCol22.Header.VisiblePosition = 9
        GHeaderCol22.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(60, 0)
        GHeaderCol23.Header.VisiblePosition = 10
        GHeaderCol23.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(60, 0)
        GHeaderCol24.Header.VisiblePosition = 11
        Band2.Columns.AddRange(New Object() {GHeaderCol13, GHeaderCol14, GHeaderCol15, GHeaderCol16, GHeaderCol17, GHeaderCol18, GHeaderCol19, GHeaderCol20, GHeaderCol21, GHeaderCol22, GHeaderCol23, GHeaderCol24})
        Band2.UseRowLayout = True
        GHeaderCol25.Header.VisiblePosition = 0
        GHeaderCol25.RowLayoutColumnInfo.OriginX = 0
        GHeaderCol25.RowLayoutColumnInfo.OriginY = 0
        GHeaderCol25.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(31, 0)
        GHeaderCol25.RowLayoutColumnInfo.SpanX = 2
        GHeaderCol25.RowLayoutColumnInfo.SpanY = 2
        GHeaderCol26.Header.VisiblePosition = 1
        GHeaderCol26.RowLayoutColumnInfo.OriginX = 2
        GHeaderCol26.RowLayoutColumnInfo.OriginY = 0
        GHeaderCol26.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(104, 0)
        GHeaderCol26.RowLayoutColumnInfo.SpanX = 2
        GHeaderCol26.RowLayoutColumnInfo.SpanY = 2
        GHeaderCol27.Header.VisiblePosition = 2
        GHeaderCol27.RowLayoutColumnInfo.OriginX = 4
        GHeaderCol27.RowLayoutColumnInfo.OriginY = 0
        GHeaderCol27.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(69, 0)
        GHeaderCol27.RowLayoutColumnInfo.SpanX = 2
        GHeaderCol27.RowLayoutColumnInfo.SpanY = 2
        GHeaderCol28.Header.VisiblePosition = 3
        GHeaderCol28.RowLayoutColumnInfo.OriginX = 6
        GHeaderCol28.RowLayoutColumnInfo.OriginY = 0
        GHeaderCol28.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(98, 0)
        GHeaderCol28.RowLayoutColumnInfo.SpanX = 2
        GHeaderCol28.RowLayoutColumnInfo.SpanY = 2
        GHeaderCol29.Header.VisiblePosition = 4
        GHeaderCol29.Hidden = True
        GHeaderCol30.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        appearance6.TextHAlign = Infragistics.Win.HAlign.Right
        GHeaderCol30.CellAppearance = appearance6
        GHeaderCol30.Header.Caption = "No."
        GHeaderCol30.Header.VisiblePosition = 5
        GHeaderCol30.RowLayoutColumnInfo.OriginX = 8
        GHeaderCol30.RowLayoutColumnInfo.OriginY = 0
        GHeaderCol30.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(50, 0)
        GHeaderCol30.RowLayoutColumnInfo.SpanX = 2
        GHeaderCol30.RowLayoutColumnInfo.SpanY = 2
        Band3.Columns.AddRange(New Object() {GHeaderCol25, GHeaderCol26, GHeaderCol27, GHeaderCol28, GHeaderCol29, GHeaderCol30})
        Band3.UseRowLayout = True
        Me.ultGrid.DisplayLayout.BandsSerializer.Add(Band1)
        Me.ultGrid.DisplayLayout.BandsSerializer.Add(Band2)
        Me.ultGrid.DisplayLayout.BandsSerializer.Add(Band3)
        appearance7.BackColor = System.Drawing.SystemColors.Info
        appearance7.ForeColor = System.Drawing.Color.Blue
        Me.ultGrid.DisplayLayout.Override.ActiveCellAppearance = appearance7
        appearance11.ForeColor = System.Drawing.Color.Blue
        Me.ultGrid.DisplayLayout.Override.EditCellAppearance = appearance11
        appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(150, Byte), Integer))
        appearance12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(150, Byte), Integer))
        appearance12.BackGradientStyle = CType(7, Infragistics.Win.GradientStyle)
        appearance12.ForeColor = System.Drawing.Color.White
        appearance12.ThemedElementAlpha = CType(3, Infragistics.Win.Alpha)
        Me.ultGrid.DisplayLayout.Override.HeaderAppearance = appearance12
        appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(150, Byte), Integer))
        appearance8.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(150, Byte), Integer))
        appearance8.BackGradientStyle = CType(9, Infragistics.Win.GradientStyle)
        Me.ultGrid.DisplayLayout.Override.RowSelectorAppearance = appearance8
        Me.ultGrid.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ultGrid.Location = New System.Drawing.Point(12, 35)
        Me.ultGrid.Name = "ultGrid"
        Me.ultGrid.Size = New System.Drawing.Size(951, 303)
        Me.ultGrid.TabIndex = 13
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(911, 344)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 23)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(144, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 12)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "（削除＝行選択＋Delキー）"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(892, 5)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(71, 24)
        Me.btnHelp.TabIndex = 104
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnReload
        '
        Me.btnReload.Location = New System.Drawing.Point(640, 8)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(86, 23)
        Me.btnReload.TabIndex = 105
        Me.btnReload.Text = "Reload"
        Me.btnReload.UseVisualStyleBackColor = True
        Me.btnReload.Visible = False
        '
        'txtRowAmount
        '
        Me.txtRowAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRowAmount.Location = New System.Drawing.Point(302, 346)
        Me.txtRowAmount.Name = "txtRowAmount"
        Me.txtRowAmount.Size = New System.Drawing.Size(108, 19)
        Me.txtRowAmount.TabIndex = 106
        Me.txtRowAmount.Text = "100"
        Me.txtRowAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(169, 349)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 12)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "文字列の最大表示個数"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(416, 349)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(177, 12)
        Me.Label3.TabIndex = 108
        Me.Label3.Text = "（値の表示=「***」セルをクリック）"
        '
        'LabelRowCol
        '
        Me.LabelRowCol.AutoSize = True
        Me.LabelRowCol.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelRowCol.Location = New System.Drawing.Point(312, 17)
        Me.LabelRowCol.Name = "LabelRowCol"
        Me.LabelRowCol.Size = New System.Drawing.Size(81, 12)
        Me.LabelRowCol.TabIndex = 109
        Me.LabelRowCol.Text = "(100行　100列)"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 379)
        Me.Controls.Add(Me.LabelRowCol)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.txtRowAmount)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnReload)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnTatamu)
        Me.Controls.Add(Me.btnGroupAdd)
        Me.Controls.Add(Me.btnScriptMaker)
        Me.Controls.Add(Me.btnConditionAdd)
        Me.Controls.Add(Me.btnGroupSubtract)
        Me.Controls.Add(Me.txtScript)
        Me.Controls.Add(Me.btnTenkai)
        Me.Controls.Add(Me.btnConditionSubtract)
        Me.Controls.Add(Me.ultGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "行選択"
        Me.myPopMenu.ResumeLayout(False)
        CType(Me.ultDataSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
