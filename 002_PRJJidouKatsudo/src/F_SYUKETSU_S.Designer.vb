<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SYUKETSU_S
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim culture_info1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim InputMap3 As FarPoint.Win.Spread.InputMap
        Dim InputMap4 As FarPoint.Win.Spread.InputMap
        Dim SolidBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder10 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder11 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder12 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder13 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder14 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder15 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder16 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder17 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder18 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder19 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder20 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder21 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder22 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim Spin1 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim SolidBorder23 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder24 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder25 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder26 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder27 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder28 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder29 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder30 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder31 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder32 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder33 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder34 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder35 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder36 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder37 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder38 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder39 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder40 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder41 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder42 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder43 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim SolidBorder44 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ComHimaSubPanel2 = New ComControl.ComHimaSubPanel()
        Me.rdbCursor2 = New ComControl.ComRadioButton()
        Me.rdbCursor1 = New ComControl.ComRadioButton()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnJnichi = New ComControl.ComButton()
        Me.txtJnichi = New ComControl.ComNumber()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FpSpread2 = New ComSpread.ComSpread()
        Me.FpSpread2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
        InputMap4 = New FarPoint.Win.Spread.InputMap()
        InputMap3 = New FarPoint.Win.Spread.InputMap()
        Me.pnlRight.SuspendLayout
        Me.pnlFill.SuspendLayout
        Me.pnlBase.SuspendLayout
        CType(Me.picSubject6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picSubject5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FpSpread1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FpSpread1_Sheet1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.ComHimaSubPanel2.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.txtJnichi,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FpSpread2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FpSpread2_Sheet1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnClear)
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel2)
        '
        'btnTenkey
        '
        Me.btnTenkey.MoveType = ComControl.ComHimaButton.遷移タイプ.Sub
        '
        'btnClose
        '
        Me.btnClose.MoveType = ComControl.ComHimaButton.遷移タイプ.Sub
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        Me.btnCancel.MoveType = ComControl.ComHimaButton.遷移タイプ.Sub
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.Label4)
        Me.pnlFill.Controls.Add(Me.Label3)
        Me.pnlFill.Controls.Add(Me.FpSpread2)
        Me.pnlFill.Controls.Add(Me.Panel1)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        '
        'btnExcel
        '
        Me.btnExcel.MoveType = ComControl.ComHimaButton.遷移タイプ.Sub
        '
        'btnPrint
        '
        Me.btnPrint.MoveType = ComControl.ComHimaButton.遷移タイプ.Sub
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(472, 23)
        Me.Label7.TabIndex = 1463
        Me.Label7.Text = "児童を選択して、総合的な学習の評価を入力してください。"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(811, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 12)
        Me.Label8.TabIndex = 1516
        Me.Label8.Text = "にリンクしています。"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = true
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
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(663, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 12)
        Me.Label10.TabIndex = 1517
        Me.Label10.Text = "で貼り付けできます。"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = true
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
        Me.Label15.AutoSize = true
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(610, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 1515
        Me.Label15.Text = "※"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, 項目"
        Me.FpSpread1.AllowUserToTouchZoom = false
        Me.FpSpread1.AllowUserZoom = false
        Me.FpSpread1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.[Single]
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = false
        Me.FpSpread1.ClipboardPasteFlg = true
        Me.FpSpread1.ColumnsFromExcel = 9
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread1.DownKeyAction = ComSpread.ComSpread.移動方向.下
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EditModePermanent = true
        Me.FpSpread1.EditModeReplace = true
        Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpread1.EnterMove = true
        Me.FpSpread1.ExcelPaste = false
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.[Nothing]
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.[Nothing]
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!)
        Me.FpSpread1.HilightColumns = 2
        Me.FpSpread1.HilightRows = 2
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.[Nothing]
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.[Nothing]
        Me.FpSpread1.Location = New System.Drawing.Point(18, 27)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.[Nothing]
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread1.PasteFromExcel = true
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RetainSelectionBlock = false
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread1.ScrollBarControl = true
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = true
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左
        Me.FpSpread1.ShowGrippersInEditingStatus = false
        Me.FpSpread1.Size = New System.Drawing.Size(410, 530)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 1
        Me.FpSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.次
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.UpKeyAction = ComSpread.ComSpread.移動方向.上
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 1
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpread1.SetViewportTopRow(0, 0, 2)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        '式等はR1C1形式で読み込む必要がある
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '列数を「11」にセット
        Me.FpSpread1_Sheet1.ColumnCount = 11
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        '行数を「2」にセット
        Me.FpSpread1_Sheet1.RowCount = 2
        '行「0」のセルの設定
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = SolidBorder1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "項目"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = SolidBorder2
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(0, 1).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = SolidBorder3
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Value = "授業日数"
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Border = SolidBorder4
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Value = "出停日数"
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Border = SolidBorder5
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Value = "忌引日数"
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Border = SolidBorder6
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Value = "要出席日数"
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Border = SolidBorder7
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Value = "欠席" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "日数"
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Border = SolidBorder8
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(0, 7).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Border = SolidBorder9
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Value = "出席日数"
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).Border = SolidBorder10
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).Value = "遅刻日数"
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).Border = SolidBorder11
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).Value = "早退日数"
        Me.FpSpread1_Sheet1.Cells.Get(0, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        '行「1」のセルの設定
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Border = SolidBorder12
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Value = "名前"
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Border = SolidBorder13
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 1).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Border = SolidBorder14
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 2).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Border = SolidBorder15
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 3).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Border = SolidBorder16
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 4).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Border = SolidBorder17
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 5).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).Border = SolidBorder18
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).Value = "病気"
        Me.FpSpread1_Sheet1.Cells.Get(1, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).Border = SolidBorder19
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).Value = "事故"
        Me.FpSpread1_Sheet1.Cells.Get(1, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).Border = SolidBorder20
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 8).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).Border = SolidBorder21
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 9).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).Border = SolidBorder22
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).Locked = true
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 10).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).TabStop = false
        Me.FpSpread1_Sheet1.Cells.Get(1, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = false
        '列「0」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 28!
        '列「1」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 110!
        '列「2」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 30!
        '列「3」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 30!
        '列「4」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 30!
        '列「5」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 30!
        '列「6」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(6).Width = 30!
        '列「7」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(7).Width = 30!
        '列「8」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(8).Width = 30!
        '列「9」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(9).Width = 30!
        '列「10」のカラムの設定
        Me.FpSpread1_Sheet1.Columns.Get(10).Width = 30!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
        Me.FpSpread1_Sheet1.FrozenRowCount = 2
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = false
        Me.FpSpread1_Sheet1.RowHeader.Visible = false
        '行「0」の設定
        Me.FpSpread1_Sheet1.Rows.Get(0).Height = 39!
        '行「1」の設定
        Me.FpSpread1_Sheet1.Rows.Get(1).Height = 39!
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'ComHimaSubPanel2
        '
        Me.ComHimaSubPanel2.ArrangeValue = 2
        Me.ComHimaSubPanel2.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel2.Controls.Add(Me.rdbCursor2)
        Me.ComHimaSubPanel2.Controls.Add(Me.rdbCursor1)
        Me.ComHimaSubPanel2.Font = New System.Drawing.Font("メイリオ",11!,System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel2.Location = New System.Drawing.Point(0, 46)
        Me.ComHimaSubPanel2.Name = "ComHimaSubPanel2"
        Me.ComHimaSubPanel2.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel2.Size = New System.Drawing.Size(212, 67)
        Me.ComHimaSubPanel2.TabIndex = 0
        Me.ComHimaSubPanel2.Title = "カーソルの方向"
        '
        'rdbCursor2
        '
        Me.rdbCursor2.AutoSize = true
        Me.rdbCursor2.CausesValidation = false
        Me.rdbCursor2.Font = New System.Drawing.Font("ＭＳ ゴシック",11.25!,System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.rdbCursor2.Location = New System.Drawing.Point(118, 34)
        Me.rdbCursor2.Name = "rdbCursor2"
        Me.rdbCursor2.Size = New System.Drawing.Size(57, 19)
        Me.rdbCursor2.TabIndex = 1
        Me.rdbCursor2.Text = "下↓"
        Me.rdbCursor2.UseVisualStyleBackColor = true
        '
        'rdbCursor1
        '
        Me.rdbCursor1.AutoSize = true
        Me.rdbCursor1.CausesValidation = false
        Me.rdbCursor1.Checked = true
        Me.rdbCursor1.Font = New System.Drawing.Font("ＭＳ ゴシック",11.25!,System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.rdbCursor1.Location = New System.Drawing.Point(37, 34)
        Me.rdbCursor1.Name = "rdbCursor1"
        Me.rdbCursor1.Size = New System.Drawing.Size(57, 19)
        Me.rdbCursor1.TabIndex = 0
        Me.rdbCursor1.TabStop = true
        Me.rdbCursor1.Text = "右→"
        Me.rdbCursor1.UseVisualStyleBackColor = true
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(14, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnJnichi)
        Me.Panel1.Controls.Add(Me.txtJnichi)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(18, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(410, 27)
        Me.Panel1.TabIndex = 0
        '
        'btnJnichi
        '
        Me.btnJnichi.BackColor = System.Drawing.SystemColors.Control
        Me.btnJnichi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnJnichi.Font = New System.Drawing.Font("ＭＳ ゴシック",11.25!)
        Me.btnJnichi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnJnichi.Location = New System.Drawing.Point(237, 0)
        Me.btnJnichi.Name = "btnJnichi"
        Me.btnJnichi.Size = New System.Drawing.Size(80, 25)
        Me.btnJnichi.TabIndex = 2
        Me.btnJnichi.Text = "入力"
        Me.btnJnichi.UNDOREDO全クリア = true
        Me.btnJnichi.UseVisualStyleBackColor = false
        '
        'txtJnichi
        '
        Me.txtJnichi.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.txtJnichi.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.All
        Me.txtJnichi.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("####0", "", "", "-", "", "", "")
        Me.txtJnichi.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, true, GrapeCity.Win.Input.Interop.Visibility.Automatic)
        Me.txtJnichi.Font = New System.Drawing.Font("ＭＳ ゴシック",12!,System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.txtJnichi.Format = New GrapeCity.Win.Input.Interop.NumberFormat("#####", "", "", "-", "", "", "")
        Me.txtJnichi.HighlightText = true
        Me.txtJnichi.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtJnichi.Location = New System.Drawing.Point(167, 1)
        Me.txtJnichi.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtJnichi.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJnichi.MoveType = ComControl.ComNumber.遷移タイプ.Sub
        Me.txtJnichi.Name = "txtJnichi"
        Me.txtJnichi.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJnichi.Size = New System.Drawing.Size(31, 23)
        Spin1.Enabled = false
        Me.txtJnichi.Spin = Spin1
        Me.txtJnichi.TabIndex = 0
        Me.txtJnichi.TagSave = false
        Me.txtJnichi.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtJnichi.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtJnichi.Value = Nothing
        Me.txtJnichi.ValueSign = GrapeCity.Win.Input.Interop.ValueSign.Positive
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック",12!,System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "授業日数の一括入力"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック",12!,System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.Location = New System.Drawing.Point(197, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "日"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FpSpread2
        '
        Me.FpSpread2.AccessibleDescription = "FpSpread2, Sheet1, Row 0, Column 0, 項目"
        Me.FpSpread2.AllowUserToTouchZoom = false
        Me.FpSpread2.AllowUserZoom = false
        Me.FpSpread2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.FpSpread2.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.[Single]
        Me.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread2.CellModified = false
        Me.FpSpread2.ClipboardPasteFlg = true
        Me.FpSpread2.ColumnsFromExcel = 9
        Me.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread2.DownKeyAction = ComSpread.ComSpread.移動方向.下
        Me.FpSpread2.EditCell = Nothing
        Me.FpSpread2.EditModePermanent = true
        Me.FpSpread2.EditModeReplace = true
        Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpread2.EnterMove = true
        Me.FpSpread2.ExcelPaste = false
        Me.FpSpread2.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.[Nothing]
        Me.FpSpread2.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.[Nothing]
        Me.FpSpread2.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer)), 1)
        Me.FpSpread2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!)
        Me.FpSpread2.HilightColumns = 2
        Me.FpSpread2.HilightRows = 2
        Me.FpSpread2.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.HorizontalScrollBar.Name = ""
        Me.FpSpread2.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpread2.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpread2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2.LastExecActionH = ComSpread.ComSpread.最終セルアクション.[Nothing]
        Me.FpSpread2.LastExecActionV = ComSpread.ComSpread.最終セルアクション.[Nothing]
        Me.FpSpread2.Location = New System.Drawing.Point(446, 27)
        Me.FpSpread2.MoveCellAction = ComSpread.ComSpread.カーソル方向.[Nothing]
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.PairSpread = Nothing
        Me.FpSpread2.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread2.PasteFromExcel = true
        Me.FpSpread2.PasteNextSpread = Nothing
        Me.FpSpread2.RetainSelectionBlock = false
        Me.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread2.ScrollBarControl = true
        Me.FpSpread2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread2.SetContextMenu = true
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread2_Sheet1})
        Me.FpSpread2.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左
        Me.FpSpread2.ShowGrippersInEditingStatus = false
        Me.FpSpread2.Size = New System.Drawing.Size(410, 440)
        Me.FpSpread2.SubjectWordWrapEndRow = Nothing
        Me.FpSpread2.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread2.SubjectWordWrapStaRow = Nothing
        Me.FpSpread2.TabIndex = 2
        Me.FpSpread2.TabKeyAction = ComSpread.ComSpread.移動方向.次
        Me.FpSpread2.TangenWordWrapEndColumn = Nothing
        Me.FpSpread2.TangenWordWrapStaColumn = Nothing
        Me.FpSpread2.UpKeyAction = ComSpread.ComSpread.移動方向.上
        Me.FpSpread2.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.VerticalScrollBar.Name = ""
        Me.FpSpread2.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpread2.VerticalScrollBar.TabIndex = 1
        Me.FpSpread2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap4)
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3)
        Me.FpSpread2.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpread2.SetViewportTopRow(0, 0, 2)
        Me.FpSpread2.SetActiveViewport(0, -1, -1)
        '
        'FpSpread2_Sheet1
        '
        Me.FpSpread2_Sheet1.Reset
        Me.FpSpread2_Sheet1.SheetName = "Sheet1"
        '式等はR1C1形式で読み込む必要がある
        Me.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '列数を「11」にセット
        Me.FpSpread2_Sheet1.ColumnCount = 11
        Me.FpSpread2_Sheet1.ColumnFooter.RowCount = 0
        '行数を「2」にセット
        Me.FpSpread2_Sheet1.RowCount = 2
        '行「0」のセルの設定
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Border = SolidBorder23
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Value = "項目"
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Border = SolidBorder24
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(0, 1).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Border = SolidBorder25
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Value = "授業日数"
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Border = SolidBorder26
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Value = "出停日数"
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Border = SolidBorder27
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Value = "忌引日数"
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Border = SolidBorder28
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Value = "要出席日数"
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Border = SolidBorder29
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).ColumnSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Value = "欠席" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "日数"
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).Border = SolidBorder30
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(0, 7).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).Border = SolidBorder31
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).Value = "出席日数"
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).Border = SolidBorder32
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).Value = "遅刻日数"
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).Border = SolidBorder33
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).RowSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).Value = "早退日数"
        Me.FpSpread2_Sheet1.Cells.Get(0, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        '行「1」のセルの設定
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).Border = SolidBorder34
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).ColumnSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).Value = "名前"
        Me.FpSpread2_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).Border = SolidBorder35
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 1).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).Border = SolidBorder36
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 2).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).Border = SolidBorder37
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 3).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).Border = SolidBorder38
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 4).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).Border = SolidBorder39
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 5).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).Border = SolidBorder40
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).Value = "病気"
        Me.FpSpread2_Sheet1.Cells.Get(1, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).Border = SolidBorder41
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).Value = "事故"
        Me.FpSpread2_Sheet1.Cells.Get(1, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).Border = SolidBorder42
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 8).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).Border = SolidBorder43
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 9).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).Border = SolidBorder44
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).Font = New System.Drawing.Font("ＭＳ ゴシック", 11!)
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).Locked = true
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).ParseFormatInfo = CType(culture_info1.NumberFormat.Clone,System.IFormatProvider)
        CType(Me.FpSpread2_Sheet1.Cells.Get(1, 10).ParseFormatInfo,System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).ParseFormatString = "n"
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).TabStop = false
        Me.FpSpread2_Sheet1.Cells.Get(1, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread2_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread2_Sheet1.ColumnHeader.Visible = false
        '列「0」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(0).Width = 28!
        '列「1」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(1).Width = 110!
        '列「2」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(2).Width = 30!
        '列「3」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(3).Width = 30!
        '列「4」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(4).Width = 30!
        '列「5」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(5).Width = 30!
        '列「6」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(6).Width = 30!
        '列「7」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(7).Width = 30!
        '列「8」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(8).Width = 30!
        '列「9」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(9).Width = 30!
        '列「10」のカラムの設定
        Me.FpSpread2_Sheet1.Columns.Get(10).Width = 30!
        Me.FpSpread2_Sheet1.FrozenColumnCount = 2
        Me.FpSpread2_Sheet1.FrozenRowCount = 2
        Me.FpSpread2_Sheet1.RowHeader.Columns.Default.Resizable = false
        Me.FpSpread2_Sheet1.RowHeader.Visible = false
        '行「0」の設定
        Me.FpSpread2_Sheet1.Rows.Get(0).Height = 39!
        '行「1」の設定
        Me.FpSpread2_Sheet1.Rows.Get(1).Height = 39!
        Me.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(455, 501)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(301, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "一括入力した後、児童別に入力してください。"
        Me.Label4.Visible = false
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!)
        Me.Label3.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(443, 479)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "【転入・転出の場合】"
        Me.Label3.Visible = false
        '
        'F_SYUKETSU_S
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.直左
        Me.IsSubDialog = true
        Me.MaximizeBox = false
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.ＳＴ児童活動
        Me.Name = "F_SYUKETSU_S"
        Me.SubTitle = "【学期別】"
        Me.Tag = ""
        Me.Title = "出欠の記録"
        Me.UNDOREDO使用 = true
        Me.UseMaximumButton = false
        Me.全校年度コンボ使用 = false
        Me.教科コンボ使用 = false
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.直接入力
        Me.pnlRight.ResumeLayout(false)
        Me.pnlFill.ResumeLayout(false)
        Me.pnlFill.PerformLayout
        Me.pnlBase.ResumeLayout(false)
        CType(Me.picSubject6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picSubject5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.FpSpread1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.FpSpread1_Sheet1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ComHimaSubPanel2.ResumeLayout(false)
        Me.ComHimaSubPanel2.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.txtJnichi,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.FpSpread2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.FpSpread2_Sheet1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents ComHimaSubPanel2 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbCursor2 As ComControl.ComRadioButton
    Friend WithEvents rdbCursor1 As ComControl.ComRadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtJnichi As ComControl.ComNumber
    Friend WithEvents btnJnichi As ComControl.ComButton
    Friend WithEvents FpSpread2 As ComSpread.ComSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
End Class
