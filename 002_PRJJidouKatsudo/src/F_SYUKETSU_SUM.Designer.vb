Partial Class F_SYUKETSU_SUM
    Inherits ComControl.ComHimaFormC

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim InputMap3 As FarPoint.Win.Spread.InputMap
        Dim InputMap4 As FarPoint.Win.Spread.InputMap
        Dim InputMap5 As FarPoint.Win.Spread.InputMap
        Dim InputMap6 As FarPoint.Win.Spread.InputMap
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder41 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder42 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder43 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder44 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder10 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder11 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder13 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder14 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder15 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder16 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder17 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder18 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder19 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder20 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder21 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder22 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder23 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder24 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder25 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder26 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder27 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim LineBorder12 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder30 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder31 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder32 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FpSpread = New ComSpread.ComSpread()
        Me.FpSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlKikan = New ComControl.ComHimaSubPanel()
        Me.pnlGaki3 = New ComControl.ComHimaSubPanel()
        Me.lblGaki3 = New System.Windows.Forms.Label()
        Me.pnlGaki2 = New ComControl.ComHimaSubPanel()
        Me.lblGaki2 = New System.Windows.Forms.Label()
        Me.pnlGaki1 = New ComControl.ComHimaSubPanel()
        Me.lblGaki1 = New System.Windows.Forms.Label()
        Me.btnGakkiSet = New ComControl.ComHimaButton()
        Me.btnEventPlan = New ComControl.ComHimaButton()
        Me.FpSpreadBko = New ComSpread.ComSpread()
        Me.FpSpreadBko_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlDisp = New ComControl.ComHimaSubPanel()
        Me.rdbDisp2 = New ComControl.ComRadioButton()
        Me.rdbDisp1 = New ComControl.ComRadioButton()
        Me.btnGakiPasteNen = New ComControl.ComHimaButton()
        Me.btnMonthPasteGaki = New ComControl.ComHimaButton()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.pnlFontControl = New ComControl.ComHimaSubPanel()
        Me.chkFontControlSyu = New ComControl.ComCheckBox()
        Me.pnlImagePreviewSbk = New ComControl.ComHimaSubPanel()
        Me.chkImagePreviewSbk = New ComControl.ComCheckBox()
        Me.FpSpreadPrint = New ComSpread.ComSpread()
        Me.FpSpreadPrint_Sheet1 = New FarPoint.Win.Spread.SheetView()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
        InputMap4 = New FarPoint.Win.Spread.InputMap()
        InputMap3 = New FarPoint.Win.Spread.InputMap()
        InputMap6 = New FarPoint.Win.Spread.InputMap()
        InputMap5 = New FarPoint.Win.Spread.InputMap()
        Me.pnlRight.SuspendLayout()
        Me.pnlFill.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlKikan.SuspendLayout()
        Me.pnlGaki3.SuspendLayout()
        Me.pnlGaki2.SuspendLayout()
        Me.pnlGaki1.SuspendLayout()
        CType(Me.FpSpreadBko, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadBko_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisp.SuspendLayout()
        Me.pnlFontControl.SuspendLayout()
        Me.pnlImagePreviewSbk.SuspendLayout()
        CType(Me.FpSpreadPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadPrint_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = CType(10, Short)
        Me.pnlRight.Controls.Add(Me.pnlFontControl)
        Me.pnlRight.Controls.Add(Me.pnlImagePreviewSbk)
        Me.pnlRight.Controls.Add(Me.btnEventPlan)
        Me.pnlRight.Controls.Add(Me.btnMonthPasteGaki)
        Me.pnlRight.Controls.Add(Me.btnGakiPasteNen)
        Me.pnlRight.Controls.Add(Me.btnClear)
        Me.pnlRight.Controls.Add(Me.pnlKikan)
        Me.pnlRight.Controls.Add(Me.pnlDisp)
        Me.pnlRight.Controls.Add(Me.btnGakkiSet)
        Me.pnlRight.TabIndex = 1
        '
        'btnTenkey
        '
        Me.btnTenkey.Margin = New System.Windows.Forms.Padding(2)
        Me.btnTenkey.MoveType = ComControl.ComHimaButton.遷移タイプ.標準
        '
        'btnClose
        '
        Me.btnClose.MoveType = ComControl.ComHimaButton.遷移タイプ.標準
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.MoveType = ComControl.ComHimaButton.遷移タイプ.標準
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.FpSpreadPrint)
        Me.pnlFill.Controls.Add(Me.FpSpread)
        Me.pnlFill.Controls.Add(Me.FpSpreadBko)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        Me.cmbSubject.Margin = New System.Windows.Forms.Padding(11, 10, 11, 10)
        '
        'btnExcel
        '
        Me.btnExcel.MoveType = ComControl.ComHimaButton.遷移タイプ.標準
        '
        'btnPrint
        '
        Me.btnPrint.MoveType = ComControl.ComHimaButton.遷移タイプ.標準
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
        Me.pnlUndoRedo.Margin = New System.Windows.Forms.Padding(5)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(472, 23)
        Me.Label7.TabIndex = 1463
        Me.Label7.Text = "児童を選択して、総合的な学習の評価を入力してください。"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(811, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 12)
        Me.Label8.TabIndex = 1516
        Me.Label8.Text = "にリンクしています。"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(762, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 1514
        Me.Label9.Text = "指導要録"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(663, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 12)
        Me.Label10.TabIndex = 1517
        Me.Label10.Text = "で貼り付けできます。"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(625, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 1513
        Me.Label14.Text = "通知表"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(610, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 1515
        Me.Label15.Text = "※"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'FpSpread
        '
        Me.FpSpread.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, "
        Me.FpSpread.AllowUserToTouchZoom = False
        Me.FpSpread.AllowUserZoom = False
        Me.FpSpread.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpread.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread.CellModified = False
        Me.FpSpread.ClipboardPasteFlg = True
        Me.FpSpread.ColumnsFromExcel = 1
        Me.FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread.EditCell = Nothing
        Me.FpSpread.EditModePermanent = True
        Me.FpSpread.EditModeReplace = True
        Me.FpSpread.EnterMove = True
        Me.FpSpread.ExcelPaste = False
        Me.FpSpread.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション._設定なし_
        Me.FpSpread.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション._設定なし_
        Me.FpSpread.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread.HilightColumns = 2
        Me.FpSpread.HilightRows = 2
        Me.FpSpread.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.HorizontalScrollBar.Name = ""
        Me.FpSpread.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.FpSpread.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread.LastExecActionH = ComSpread.ComSpread.最終セルアクション._設定なし_
        Me.FpSpread.LastExecActionV = ComSpread.ComSpread.最終セルアクション._設定なし_
        Me.FpSpread.Location = New System.Drawing.Point(3, 3)
        Me.FpSpread.MoveCellAction = ComSpread.ComSpread.カーソル方向.下にする
        Me.FpSpread.Name = "FpSpread"
        Me.FpSpread.PairSpread = Nothing
        Me.FpSpread.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread.PasteFromExcel = True
        Me.FpSpread.PasteNextSpread = Nothing
        Me.FpSpread.RetainSelectionBlock = False
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread.ScrollBarControl = True
        Me.FpSpread.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread.SetContextMenu = True
        Me.FpSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Sheet1})
        Me.FpSpread.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.セル選択モード
        Me.FpSpread.ShowGrippersInEditingStatus = False
        Me.FpSpread.Size = New System.Drawing.Size(869, 554)
        Me.FpSpread.SubjectWordWrapEndRow = Nothing
        Me.FpSpread.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread.SubjectWordWrapStaRow = Nothing
        Me.FpSpread.TabIndex = 0
        Me.FpSpread.TabKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpread.TangenWordWrapEndColumn = Nothing
        Me.FpSpread.TangenWordWrapStaColumn = Nothing
        Me.FpSpread.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.VerticalScrollBar.Name = ""
        Me.FpSpread.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.FpSpread.VerticalScrollBar.TabIndex = 15
        Me.FpSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpread.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.FpSpread.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpread.SetViewportTopRow(0, 0, 2)
        Me.FpSpread.SetActiveViewport(0, -1, -1)
        '
        'FpSpread_Sheet1
        '
        Me.FpSpread_Sheet1.Reset()
        Me.FpSpread_Sheet1.SheetName = "Sheet1"
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Sheet1.ColumnCount = 2
        Me.FpSpread_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread_Sheet1.RowCount = 2
        Me.FpSpread_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread_Sheet1.Cells.Get(0, 0).Border = LineBorder41
        Me.FpSpread_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpread_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.FpSpread_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread_Sheet1.Cells.Get(0, 1).Border = LineBorder42
        Me.FpSpread_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpread_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpread_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpread_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Border = LineBorder43
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpread_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpread_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpread_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread_Sheet1.Cells.Get(1, 1).Border = LineBorder44
        Me.FpSpread_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpread_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpread_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpread_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpread_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread_Sheet1.Columns.Get(0).Width = 28.0!
        Me.FpSpread_Sheet1.Columns.Get(1).Width = 110.0!
        Me.FpSpread_Sheet1.FrozenColumnCount = 2
        Me.FpSpread_Sheet1.FrozenRowCount = 2
        Me.FpSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.RowHeader.Visible = False
        Me.FpSpread_Sheet1.Rows.Get(1).Height = 72.0!
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlKikan
        '
        Me.pnlKikan.ArrangeValue = CType(2, Short)
        Me.pnlKikan.BackColor = System.Drawing.Color.White
        Me.pnlKikan.Controls.Add(Me.pnlGaki3)
        Me.pnlKikan.Controls.Add(Me.pnlGaki2)
        Me.pnlKikan.Controls.Add(Me.pnlGaki1)
        Me.pnlKikan.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlKikan.Location = New System.Drawing.Point(0, 126)
        Me.pnlKikan.Name = "pnlKikan"
        Me.pnlKikan.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlKikan.Size = New System.Drawing.Size(212, 178)
        Me.pnlKikan.TabIndex = 2
        Me.pnlKikan.Title = "各学期の期間"
        '
        'pnlGaki3
        '
        Me.pnlGaki3.ArrangeValue = CType(2, Short)
        Me.pnlGaki3.BackColor = System.Drawing.Color.White
        Me.pnlGaki3.Controls.Add(Me.lblGaki3)
        Me.pnlGaki3.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlGaki3.Location = New System.Drawing.Point(0, 124)
        Me.pnlGaki3.Name = "pnlGaki3"
        Me.pnlGaki3.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGaki3.Size = New System.Drawing.Size(212, 54)
        Me.pnlGaki3.TabIndex = 2
        Me.pnlGaki3.Title = "〇学期"
        '
        'lblGaki3
        '
        Me.lblGaki3.AutoSize = True
        Me.lblGaki3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblGaki3.Location = New System.Drawing.Point(18, 34)
        Me.lblGaki3.Name = "lblGaki3"
        Me.lblGaki3.Size = New System.Drawing.Size(189, 13)
        Me.lblGaki3.TabIndex = 2
        Me.lblGaki3.Text = "XX月XX日(〇)～XX月XX日(〇)"
        '
        'pnlGaki2
        '
        Me.pnlGaki2.ArrangeValue = CType(2, Short)
        Me.pnlGaki2.BackColor = System.Drawing.Color.White
        Me.pnlGaki2.Controls.Add(Me.lblGaki2)
        Me.pnlGaki2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlGaki2.Location = New System.Drawing.Point(0, 76)
        Me.pnlGaki2.Name = "pnlGaki2"
        Me.pnlGaki2.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGaki2.Size = New System.Drawing.Size(212, 54)
        Me.pnlGaki2.TabIndex = 1
        Me.pnlGaki2.Title = "〇学期"
        '
        'lblGaki2
        '
        Me.lblGaki2.AutoSize = True
        Me.lblGaki2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblGaki2.Location = New System.Drawing.Point(18, 34)
        Me.lblGaki2.Name = "lblGaki2"
        Me.lblGaki2.Size = New System.Drawing.Size(189, 13)
        Me.lblGaki2.TabIndex = 2
        Me.lblGaki2.Text = "XX月XX日(〇)～XX月XX日(〇)"
        '
        'pnlGaki1
        '
        Me.pnlGaki1.ArrangeValue = CType(2, Short)
        Me.pnlGaki1.BackColor = System.Drawing.Color.White
        Me.pnlGaki1.Controls.Add(Me.lblGaki1)
        Me.pnlGaki1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlGaki1.Location = New System.Drawing.Point(0, 28)
        Me.pnlGaki1.Name = "pnlGaki1"
        Me.pnlGaki1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGaki1.Size = New System.Drawing.Size(212, 54)
        Me.pnlGaki1.TabIndex = 0
        Me.pnlGaki1.Title = "〇学期"
        '
        'lblGaki1
        '
        Me.lblGaki1.AutoSize = True
        Me.lblGaki1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblGaki1.Location = New System.Drawing.Point(18, 34)
        Me.lblGaki1.Name = "lblGaki1"
        Me.lblGaki1.Size = New System.Drawing.Size(189, 13)
        Me.lblGaki1.TabIndex = 2
        Me.lblGaki1.Text = "XX月XX日(〇)～XX月XX日(〇)"
        '
        'btnGakkiSet
        '
        Me.btnGakkiSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGakkiSet.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnGakkiSet.BackColor = System.Drawing.Color.Transparent
        Me.btnGakkiSet.ImageName = "B_学期の設定"
        Me.btnGakkiSet.Location = New System.Drawing.Point(14, 527)
        Me.btnGakkiSet.Margin = New System.Windows.Forms.Padding(11, 12, 11, 12)
        Me.btnGakkiSet.Name = "btnGakkiSet"
        Me.btnGakkiSet.Size = New System.Drawing.Size(185, 33)
        Me.btnGakkiSet.TabIndex = 8
        '
        'btnEventPlan
        '
        Me.btnEventPlan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEventPlan.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnEventPlan.BackColor = System.Drawing.Color.Transparent
        Me.btnEventPlan.ImageName = "B_行事予定表_週案"
        Me.btnEventPlan.Location = New System.Drawing.Point(14, 484)
        Me.btnEventPlan.Margin = New System.Windows.Forms.Padding(11, 12, 11, 12)
        Me.btnEventPlan.Name = "btnEventPlan"
        Me.btnEventPlan.Size = New System.Drawing.Size(185, 33)
        Me.btnEventPlan.TabIndex = 7
        '
        'FpSpreadBko
        '
        Me.FpSpreadBko.AccessibleDescription = "FpSpreadBko, Sheet1, Row 0, Column 0, "
        Me.FpSpreadBko.AllowUserToTouchZoom = False
        Me.FpSpreadBko.AllowUserZoom = False
        Me.FpSpreadBko.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadBko.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadBko.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpreadBko.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadBko.CellModified = False
        Me.FpSpreadBko.ClipboardPasteFlg = True
        Me.FpSpreadBko.ColumnsFromExcel = 1
        Me.FpSpreadBko.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadBko.EditCell = Nothing
        Me.FpSpreadBko.EditModePermanent = True
        Me.FpSpreadBko.EditModeReplace = True
        Me.FpSpreadBko.EnterMove = True
        Me.FpSpreadBko.ExcelPaste = False
        Me.FpSpreadBko.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション._設定なし_
        Me.FpSpreadBko.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション._設定なし_
        Me.FpSpreadBko.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadBko.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadBko.HilightColumns = 2
        Me.FpSpreadBko.HilightRows = 2
        Me.FpSpreadBko.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadBko.HorizontalScrollBar.Name = ""
        Me.FpSpreadBko.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadBko.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadBko.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadBko.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko.LastExecActionH = ComSpread.ComSpread.最終セルアクション._設定なし_
        Me.FpSpreadBko.LastExecActionV = ComSpread.ComSpread.最終セルアクション._設定なし_
        Me.FpSpreadBko.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadBko.MoveCellAction = ComSpread.ComSpread.カーソル方向.下にする
        Me.FpSpreadBko.Name = "FpSpreadBko"
        Me.FpSpreadBko.PairSpread = Nothing
        Me.FpSpreadBko.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadBko.PasteFromExcel = True
        Me.FpSpreadBko.PasteNextSpread = Nothing
        Me.FpSpreadBko.RetainSelectionBlock = False
        Me.FpSpreadBko.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadBko.ScrollBarControl = True
        Me.FpSpreadBko.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadBko.SetContextMenu = True
        Me.FpSpreadBko.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadBko_Sheet1})
        Me.FpSpreadBko.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.セル選択モード
        Me.FpSpreadBko.ShowGrippersInEditingStatus = False
        Me.FpSpreadBko.Size = New System.Drawing.Size(839, 553)
        Me.FpSpreadBko.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadBko.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadBko.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadBko.TabIndex = 1503
        Me.FpSpreadBko.TabKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpreadBko.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadBko.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadBko.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadBko.VerticalScrollBar.Name = ""
        Me.FpSpreadBko.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadBko.VerticalScrollBar.TabIndex = 21
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadBko.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap4)
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadBko.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3)
        Me.FpSpreadBko.SetViewportLeftColumn(0, 0, 11)
        Me.FpSpreadBko.SetViewportTopRow(0, 0, 2)
        Me.FpSpreadBko.SetActiveViewport(0, -1, -1)
        '
        'FpSpreadBko_Sheet1
        '
        Me.FpSpreadBko_Sheet1.Reset()
        Me.FpSpreadBko_Sheet1.SheetName = "Sheet1"
        Me.FpSpreadBko_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadBko_Sheet1.ColumnCount = 13
        Me.FpSpreadBko_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadBko_Sheet1.RowCount = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).Border = LineBorder1
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).Border = LineBorder2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).Border = LineBorder3
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).CellType = TextCellType1
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).ColumnSpan = 10
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).Border = LineBorder4
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).CellType = TextCellType2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).Border = LineBorder5
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).CellType = TextCellType3
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).Border = LineBorder6
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).CellType = TextCellType4
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).Border = LineBorder7
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).CellType = TextCellType5
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).Border = LineBorder8
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).CellType = TextCellType6
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).Border = LineBorder9
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).CellType = TextCellType7
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).Border = LineBorder10
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).CellType = TextCellType8
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).Border = LineBorder11
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).CellType = TextCellType9
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).Border = LineBorder13
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).CellType = TextCellType11
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).Border = LineBorder14
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).Value = "備考"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).Border = LineBorder15
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).Border = LineBorder16
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).Border = LineBorder17
        TextCellType10.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).CellType = TextCellType10
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).Value = "授業日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).Border = LineBorder18
        TextCellType12.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).CellType = TextCellType12
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).Value = "出席停止"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).Border = LineBorder19
        TextCellType13.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).CellType = TextCellType13
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).Value = "忌引"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).Border = LineBorder20
        TextCellType14.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).CellType = TextCellType14
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).Value = "要出席日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).Border = LineBorder21
        TextCellType15.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).CellType = TextCellType15
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).Value = "欠席日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).Border = LineBorder22
        TextCellType16.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).CellType = TextCellType16
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).Value = "（病気）"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).Border = LineBorder23
        TextCellType17.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).CellType = TextCellType17
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).Value = "（事故）"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).Border = LineBorder24
        TextCellType18.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).CellType = TextCellType18
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).Value = "出席日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).Border = LineBorder25
        TextCellType19.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).CellType = TextCellType19
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).Value = "（遅刻）"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).Border = LineBorder26
        TextCellType20.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).CellType = TextCellType20
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).Value = "（早退）"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).Border = LineBorder27
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadBko_Sheet1.ColumnHeader.Visible = False
        Me.FpSpreadBko_Sheet1.Columns.Get(0).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(1).Width = 110.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(2).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(3).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(4).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(5).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(6).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(7).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(8).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(9).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(10).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(11).Width = 28.0!
        Me.FpSpreadBko_Sheet1.Columns.Get(12).Width = 402.0!
        Me.FpSpreadBko_Sheet1.FrozenColumnCount = 11
        Me.FpSpreadBko_Sheet1.FrozenRowCount = 2
        Me.FpSpreadBko_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadBko_Sheet1.RowHeader.Visible = False
        Me.FpSpreadBko_Sheet1.Rows.Get(1).Height = 72.0!
        Me.FpSpreadBko_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlDisp
        '
        Me.pnlDisp.ArrangeValue = CType(2, Short)
        Me.pnlDisp.BackColor = System.Drawing.Color.White
        Me.pnlDisp.Controls.Add(Me.rdbDisp2)
        Me.pnlDisp.Controls.Add(Me.rdbDisp1)
        Me.pnlDisp.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlDisp.Location = New System.Drawing.Point(0, 43)
        Me.pnlDisp.Name = "pnlDisp"
        Me.pnlDisp.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDisp.Size = New System.Drawing.Size(212, 80)
        Me.pnlDisp.TabIndex = 1
        Me.pnlDisp.Title = "表示の切替"
        '
        'rdbDisp2
        '
        Me.rdbDisp2.AutoSize = True
        Me.rdbDisp2.CausesValidation = False
        Me.rdbDisp2.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.rdbDisp2.Location = New System.Drawing.Point(27, 56)
        Me.rdbDisp2.Name = "rdbDisp2"
        Me.rdbDisp2.Size = New System.Drawing.Size(95, 18)
        Me.rdbDisp2.TabIndex = 2
        Me.rdbDisp2.Text = "備考の表示"
        Me.rdbDisp2.UseVisualStyleBackColor = True
        '
        'rdbDisp1
        '
        Me.rdbDisp1.AutoSize = True
        Me.rdbDisp1.CausesValidation = False
        Me.rdbDisp1.Checked = True
        Me.rdbDisp1.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.rdbDisp1.Location = New System.Drawing.Point(27, 33)
        Me.rdbDisp1.Name = "rdbDisp1"
        Me.rdbDisp1.Size = New System.Drawing.Size(95, 18)
        Me.rdbDisp1.TabIndex = 1
        Me.rdbDisp1.TabStop = True
        Me.rdbDisp1.Text = "出欠の表示"
        Me.rdbDisp1.UseVisualStyleBackColor = True
        '
        'btnGakiPasteNen
        '
        Me.btnGakiPasteNen.BackColor = System.Drawing.Color.Transparent
        Me.btnGakiPasteNen.Caption = "１～３学期の備考を貼り付け"
        Me.btnGakiPasteNen.Font = New System.Drawing.Font("メイリオ", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGakiPasteNen.ForeColor = System.Drawing.Color.White
        Me.btnGakiPasteNen.ImageName = "B_blue"
        Me.btnGakiPasteNen.Location = New System.Drawing.Point(14, 441)
        Me.btnGakiPasteNen.Margin = New System.Windows.Forms.Padding(5)
        Me.btnGakiPasteNen.Name = "btnGakiPasteNen"
        Me.btnGakiPasteNen.Size = New System.Drawing.Size(185, 33)
        Me.btnGakiPasteNen.TabIndex = 6
        '
        'btnMonthPasteGaki
        '
        Me.btnMonthPasteGaki.BackColor = System.Drawing.Color.Transparent
        Me.btnMonthPasteGaki.Caption = "出席簿の備考の貼り付け"
        Me.btnMonthPasteGaki.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnMonthPasteGaki.ForeColor = System.Drawing.Color.White
        Me.btnMonthPasteGaki.ImageName = "B_blue"
        Me.btnMonthPasteGaki.Location = New System.Drawing.Point(14, 441)
        Me.btnMonthPasteGaki.Margin = New System.Windows.Forms.Padding(5)
        Me.btnMonthPasteGaki.Name = "btnMonthPasteGaki"
        Me.btnMonthPasteGaki.Size = New System.Drawing.Size(185, 33)
        Me.btnMonthPasteGaki.TabIndex = 5
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(14, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 0
        '
        'pnlFontControl
        '
        Me.pnlFontControl.ArrangeValue = CType(2, Short)
        Me.pnlFontControl.BackColor = System.Drawing.Color.White
        Me.pnlFontControl.Controls.Add(Me.chkFontControlSyu)
        Me.pnlFontControl.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFontControl.Location = New System.Drawing.Point(0, 307)
        Me.pnlFontControl.Name = "pnlFontControl"
        Me.pnlFontControl.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFontControl.Size = New System.Drawing.Size(212, 60)
        Me.pnlFontControl.TabIndex = 3
        Me.pnlFontControl.Title = "自動フォント調整"
        '
        'chkFontControlSyu
        '
        Me.chkFontControlSyu.AutoSize = True
        Me.chkFontControlSyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkFontControlSyu.Location = New System.Drawing.Point(20, 36)
        Me.chkFontControlSyu.MoveType = ComControl.ComCheckBox.遷移タイプ.フォーカス遷移
        Me.chkFontControlSyu.Name = "chkFontControlSyu"
        Me.chkFontControlSyu.Size = New System.Drawing.Size(42, 19)
        Me.chkFontControlSyu.TabIndex = 0
        Me.chkFontControlSyu.Text = "ON"
        Me.chkFontControlSyu.UseVisualStyleBackColor = True
        '
        'pnlImagePreviewSbk
        '
        Me.pnlImagePreviewSbk.ArrangeValue = CType(2, Short)
        Me.pnlImagePreviewSbk.BackColor = System.Drawing.Color.White
        Me.pnlImagePreviewSbk.Controls.Add(Me.chkImagePreviewSbk)
        Me.pnlImagePreviewSbk.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlImagePreviewSbk.Location = New System.Drawing.Point(0, 370)
        Me.pnlImagePreviewSbk.Name = "pnlImagePreviewSbk"
        Me.pnlImagePreviewSbk.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlImagePreviewSbk.Size = New System.Drawing.Size(212, 60)
        Me.pnlImagePreviewSbk.TabIndex = 4
        Me.pnlImagePreviewSbk.Title = "リアルプレビュー"
        '
        'chkImagePreviewSbk
        '
        Me.chkImagePreviewSbk.AutoSize = True
        Me.chkImagePreviewSbk.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkImagePreviewSbk.Location = New System.Drawing.Point(20, 36)
        Me.chkImagePreviewSbk.MoveType = ComControl.ComCheckBox.遷移タイプ.フォーカス遷移
        Me.chkImagePreviewSbk.Name = "chkImagePreviewSbk"
        Me.chkImagePreviewSbk.Size = New System.Drawing.Size(42, 19)
        Me.chkImagePreviewSbk.TabIndex = 0
        Me.chkImagePreviewSbk.Text = "ON"
        Me.chkImagePreviewSbk.UseVisualStyleBackColor = True
        '
        'FpSpreadPrint
        '
        Me.FpSpreadPrint.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, "
        Me.FpSpreadPrint.AllowUserToTouchZoom = False
        Me.FpSpreadPrint.AllowUserZoom = False
        Me.FpSpreadPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadPrint.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadPrint.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpreadPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadPrint.CellModified = False
        Me.FpSpreadPrint.ClipboardPasteFlg = True
        Me.FpSpreadPrint.ColumnsFromExcel = 1
        Me.FpSpreadPrint.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadPrint.EditCell = Nothing
        Me.FpSpreadPrint.EditModePermanent = True
        Me.FpSpreadPrint.EditModeReplace = True
        Me.FpSpreadPrint.EnterMove = True
        Me.FpSpreadPrint.ExcelPaste = False
        Me.FpSpreadPrint.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション._設定なし_
        Me.FpSpreadPrint.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション._設定なし_
        Me.FpSpreadPrint.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadPrint.HilightColumns = 2
        Me.FpSpreadPrint.HilightRows = 2
        Me.FpSpreadPrint.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadPrint.HorizontalScrollBar.Name = ""
        Me.FpSpreadPrint.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpreadPrint.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadPrint.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadPrint.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint.LastExecActionH = ComSpread.ComSpread.最終セルアクション._設定なし_
        Me.FpSpreadPrint.LastExecActionV = ComSpread.ComSpread.最終セルアクション._設定なし_
        Me.FpSpreadPrint.Location = New System.Drawing.Point(732, 463)
        Me.FpSpreadPrint.MoveCellAction = ComSpread.ComSpread.カーソル方向.下にする
        Me.FpSpreadPrint.Name = "FpSpreadPrint"
        Me.FpSpreadPrint.PairSpread = Nothing
        Me.FpSpreadPrint.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadPrint.PasteFromExcel = True
        Me.FpSpreadPrint.PasteNextSpread = Nothing
        Me.FpSpreadPrint.RetainSelectionBlock = False
        Me.FpSpreadPrint.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadPrint.ScrollBarControl = True
        Me.FpSpreadPrint.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadPrint.SetContextMenu = True
        Me.FpSpreadPrint.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadPrint_Sheet1})
        Me.FpSpreadPrint.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.セル選択モード
        Me.FpSpreadPrint.ShowGrippersInEditingStatus = False
        Me.FpSpreadPrint.Size = New System.Drawing.Size(140, 94)
        Me.FpSpreadPrint.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadPrint.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadPrint.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadPrint.TabIndex = 1504
        Me.FpSpreadPrint.TabKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpreadPrint.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadPrint.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadPrint.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadPrint.VerticalScrollBar.Name = ""
        Me.FpSpreadPrint.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadPrint.VerticalScrollBar.TabIndex = 15
        Me.FpSpreadPrint.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadPrint.Visible = False
        InputMap6.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadPrint.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap6)
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadPrint.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap5)
        Me.FpSpreadPrint.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpreadPrint.SetViewportTopRow(0, 0, 2)
        Me.FpSpreadPrint.SetActiveViewport(0, -1, -1)
        '
        'FpSpreadPrint_Sheet1
        '
        Me.FpSpreadPrint_Sheet1.Reset()
        Me.FpSpreadPrint_Sheet1.SheetName = "Sheet1"
        Me.FpSpreadPrint_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadPrint_Sheet1.ColumnCount = 2
        Me.FpSpreadPrint_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadPrint_Sheet1.RowCount = 2
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).Border = LineBorder12
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).Border = LineBorder30
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).Border = LineBorder31
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).Border = LineBorder32
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadPrint_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadPrint_Sheet1.ColumnHeader.Visible = False
        Me.FpSpreadPrint_Sheet1.Columns.Get(0).Width = 28.0!
        Me.FpSpreadPrint_Sheet1.Columns.Get(1).Width = 110.0!
        Me.FpSpreadPrint_Sheet1.FrozenColumnCount = 2
        Me.FpSpreadPrint_Sheet1.FrozenRowCount = 2
        Me.FpSpreadPrint_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadPrint_Sheet1.RowHeader.Visible = False
        Me.FpSpreadPrint_Sheet1.Rows.Get(1).Height = 72.0!
        Me.FpSpreadPrint_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'F_SYUKETSU_SUM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン._2
        Me.IsSubDialog = True
        Me.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO._4
        Me.Name = "F_SYUKETSU_SUM"
        Me.SubTitle = "【出欠 日別入力】"
        Me.Tag = ""
        Me.Title = "出席簿"
        Me.全校年度コンボ使用 = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.学期CMB_通常
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.教科コンボ
        Me.pnlRight.ResumeLayout(False)
        Me.pnlFill.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlKikan.ResumeLayout(False)
        Me.pnlGaki3.ResumeLayout(False)
        Me.pnlGaki3.PerformLayout()
        Me.pnlGaki2.ResumeLayout(False)
        Me.pnlGaki2.PerformLayout()
        Me.pnlGaki1.ResumeLayout(False)
        Me.pnlGaki1.PerformLayout()
        CType(Me.FpSpreadBko, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadBko_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisp.ResumeLayout(False)
        Me.pnlDisp.PerformLayout()
        Me.pnlFontControl.ResumeLayout(False)
        Me.pnlFontControl.PerformLayout()
        Me.pnlImagePreviewSbk.ResumeLayout(False)
        Me.pnlImagePreviewSbk.PerformLayout()
        CType(Me.FpSpreadPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadPrint_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
