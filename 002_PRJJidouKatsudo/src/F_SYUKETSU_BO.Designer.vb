Partial Class F_SYUKETSU_BO
    Inherits ComControl.ComHimaFormC

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim defaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer7 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer8 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer9 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer10 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim inputMap1 As FarPoint.Win.Spread.InputMap
        Dim inputMap2 As FarPoint.Win.Spread.InputMap
        Dim inputMap3 As FarPoint.Win.Spread.InputMap
        Dim inputMap4 As FarPoint.Win.Spread.InputMap
        Dim inputMap5 As FarPoint.Win.Spread.InputMap
        Dim inputMap6 As FarPoint.Win.Spread.InputMap
        Dim inputMap7 As FarPoint.Win.Spread.InputMap
        Dim inputMap8 As FarPoint.Win.Spread.InputMap
        Dim inputMap9 As FarPoint.Win.Spread.InputMap
        Dim inputMap10 As FarPoint.Win.Spread.InputMap
        Dim lineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder10 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder11 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder12 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder13 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder14 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder15 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder16 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder17 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder18 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder19 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder20 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder21 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder22 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder23 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder24 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder25 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder26 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder27 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder28 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder29 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder30 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder31 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder32 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder33 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder34 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder35 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder36 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder37 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder38 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder39 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder40 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder41 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder42 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder43 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder44 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder45 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder46 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder47 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder48 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder49 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder50 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder51 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder52 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder53 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder54 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder55 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder56 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder57 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder58 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim textCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim lineBorder59 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder60 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder61 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder62 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder63 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder64 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder65 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim lineBorder66 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FpSpreadSyu = New ComSpread.ComSpread()
        Me.FpSpreadSyu_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlDisp = New ComControl.ComHimaSubPanel()
        Me.rdbDisp2 = New ComControl.ComRadioButton()
        Me.rdbDisp1 = New ComControl.ComRadioButton()
        Me.btnKigoSet = New ComControl.ComHimaButton()
        Me.btnGakkiSet = New ComControl.ComHimaButton()
        Me.btnEventPlan = New ComControl.ComHimaButton()
        Me.btnGakiSyukei = New ComControl.ComHimaButton()
        Me.cmbMonth = New ComControl.ComHimaMonthCombo()
        Me.btnBack = New ComControl.ComHimaButton()
        Me.btnNext = New ComControl.ComHimaButton()
        Me.FpSpreadR_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.FpSpreadR = New ComSpread.ComSpread()
        Me.FpSpreadD = New ComSpread.ComSpread()
        Me.FpSpreadD_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlKigo = New System.Windows.Forms.Panel()
        Me.lblKigo = New System.Windows.Forms.Label()
        Me.FpSpreadBko = New ComSpread.ComSpread()
        Me.FpSpreadBko_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnToday = New ComControl.ComHimaButton()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.FpSpreadPrint = New ComSpread.ComSpread()
        Me.FpSpreadPrint_Sheet1 = New FarPoint.Win.Spread.SheetView()
        inputMap1 = New FarPoint.Win.Spread.InputMap()
        inputMap2 = New FarPoint.Win.Spread.InputMap()
        inputMap3 = New FarPoint.Win.Spread.InputMap()
        inputMap4 = New FarPoint.Win.Spread.InputMap()
        inputMap5 = New FarPoint.Win.Spread.InputMap()
        inputMap6 = New FarPoint.Win.Spread.InputMap()
        inputMap7 = New FarPoint.Win.Spread.InputMap()
        inputMap8 = New FarPoint.Win.Spread.InputMap()
        inputMap9 = New FarPoint.Win.Spread.InputMap()
        inputMap10 = New FarPoint.Win.Spread.InputMap()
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
        CType(Me.FpSpreadSyu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadSyu_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisp.SuspendLayout()
        CType(Me.FpSpreadR_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadD_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlKigo.SuspendLayout()
        CType(Me.FpSpreadBko, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadBko_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadPrint_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnGakkiSet)
        Me.pnlRight.Controls.Add(Me.btnEventPlan)
        Me.pnlRight.Controls.Add(Me.btnGakiSyukei)
        Me.pnlRight.Controls.Add(Me.btnClear)
        Me.pnlRight.Controls.Add(Me.btnKigoSet)
        Me.pnlRight.Controls.Add(Me.pnlDisp)
        Me.pnlRight.TabIndex = 1
        '
        'btnTenkey
        '
        Me.btnTenkey.Margin = New System.Windows.Forms.Padding(2)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.FpSpreadPrint)
        Me.pnlFill.Controls.Add(Me.pnlKigo)
        Me.pnlFill.Controls.Add(Me.FpSpreadD)
        Me.pnlFill.Controls.Add(Me.FpSpreadR)
        Me.pnlFill.Controls.Add(Me.FpSpreadSyu)
        Me.pnlFill.Controls.Add(Me.FpSpreadBko)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        Me.cmbSubject.Margin = New System.Windows.Forms.Padding(11, 10, 11, 10)
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.btnToday)
        Me.pnlBase.Controls.Add(Me.cmbMonth)
        Me.pnlBase.Controls.Add(Me.btnBack)
        Me.pnlBase.Controls.Add(Me.btnNext)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject4, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject5, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject9, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject6, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject8, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject7, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.pnlFill, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject3, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject2, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject1, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnExcel, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbGaki, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbSubject, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbNendo, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbNen, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbKumi, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnNext, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnBack, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbMonth, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnToday, 0)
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
        'FpSpreadSyu
        '
        Me.FpSpreadSyu.AccessibleDescription = "FpSpreadSyu, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSyu.AllowUserToTouchZoom = False
        Me.FpSpreadSyu.AllowUserZoom = False
        Me.FpSpreadSyu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSyu.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadSyu.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSyu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadSyu.CellModified = False
        Me.FpSpreadSyu.ClipboardPasteFlg = True
        Me.FpSpreadSyu.ColumnsFromExcel = 1
        Me.FpSpreadSyu.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSyu.EditCell = Nothing
        Me.FpSpreadSyu.EditModePermanent = True
        Me.FpSpreadSyu.EditModeReplace = True
        Me.FpSpreadSyu.EnterMove = True
        Me.FpSpreadSyu.ExcelPaste = False
        Me.FpSpreadSyu.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadSyu.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadSyu.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadSyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadSyu.HilightColumns = 2
        Me.FpSpreadSyu.HilightRows = 2
        Me.FpSpreadSyu.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSyu.HorizontalScrollBar.Name = ""
        Me.FpSpreadSyu.HorizontalScrollBar.Renderer = defaultScrollBarRenderer1
        Me.FpSpreadSyu.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadSyu.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpreadSyu.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadSyu.LastExecActionH = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadSyu.LastExecActionV = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadSyu.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadSyu.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
        Me.FpSpreadSyu.Name = "FpSpreadSyu"
        Me.FpSpreadSyu.PairSpread = Nothing
        Me.FpSpreadSyu.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadSyu.PasteFromExcel = True
        Me.FpSpreadSyu.PasteNextSpread = Nothing
        Me.FpSpreadSyu.RetainSelectionBlock = False
        Me.FpSpreadSyu.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSyu.ScrollBarControl = True
        Me.FpSpreadSyu.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadSyu.SetContextMenu = True
        Me.FpSpreadSyu.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadSyu_Sheet1})
        Me.FpSpreadSyu.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.先頭列
        Me.FpSpreadSyu.ShowGrippersInEditingStatus = False
        Me.FpSpreadSyu.Size = New System.Drawing.Size(631, 416)
        Me.FpSpreadSyu.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadSyu.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadSyu.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadSyu.TabIndex = 0
        Me.FpSpreadSyu.TabKeyAction = ComSpread.ComSpread.移動方向.後ろのセル
        Me.FpSpreadSyu.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadSyu.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadSyu.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSyu.VerticalScrollBar.Name = ""
        Me.FpSpreadSyu.VerticalScrollBar.Renderer = defaultScrollBarRenderer2
        Me.FpSpreadSyu.VerticalScrollBar.TabIndex = 13
        Me.FpSpreadSyu.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        inputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadSyu.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap1)
        inputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        inputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        inputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        inputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        inputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadSyu.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap2)
        Me.FpSpreadSyu.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpreadSyu.SetViewportTopRow(0, 0, 2)
        Me.FpSpreadSyu.SetActiveViewport(0, -1, -1)
        '
        'FpSpreadSyu_Sheet1
        '
        Me.FpSpreadSyu_Sheet1.Reset()
        Me.FpSpreadSyu_Sheet1.SheetName = "Sheet1"
        Me.FpSpreadSyu_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadSyu_Sheet1.ColumnCount = 2
        Me.FpSpreadSyu_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadSyu_Sheet1.RowCount = 2
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).Border = lineBorder1
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).Border = lineBorder2
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadSyu_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).Border = lineBorder3
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).Border = lineBorder4
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadSyu_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadSyu_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadSyu_Sheet1.ColumnHeader.Visible = False
        Me.FpSpreadSyu_Sheet1.Columns.Get(0).Width = 28.0!
        Me.FpSpreadSyu_Sheet1.Columns.Get(1).Width = 110.0!
        Me.FpSpreadSyu_Sheet1.FrozenColumnCount = 2
        Me.FpSpreadSyu_Sheet1.FrozenRowCount = 2
        Me.FpSpreadSyu_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadSyu_Sheet1.RowHeader.Visible = False
        Me.FpSpreadSyu_Sheet1.Rows.Get(0).Height = 53.0!
        Me.FpSpreadSyu_Sheet1.Rows.Get(1).Height = 39.0!
        Me.FpSpreadSyu_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlDisp
        '
        Me.pnlDisp.ArrangeValue = 2
        Me.pnlDisp.BackColor = System.Drawing.Color.White
        Me.pnlDisp.Controls.Add(Me.rdbDisp2)
        Me.pnlDisp.Controls.Add(Me.rdbDisp1)
        Me.pnlDisp.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlDisp.Location = New System.Drawing.Point(0, 43)
        Me.pnlDisp.Name = "pnlDisp"
        Me.pnlDisp.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDisp.Size = New System.Drawing.Size(212, 80)
        Me.pnlDisp.TabIndex = 0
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
        'btnKigoSet
        '
        Me.btnKigoSet.BackColor = System.Drawing.Color.Transparent
        Me.btnKigoSet.Caption = "    入力記号の設定"
        Me.btnKigoSet.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnKigoSet.ForeColor = System.Drawing.Color.White
        Me.btnKigoSet.ImageName = "B_blue"
        Me.btnKigoSet.Location = New System.Drawing.Point(14, 135)
        Me.btnKigoSet.Margin = New System.Windows.Forms.Padding(7)
        Me.btnKigoSet.Name = "btnKigoSet"
        Me.btnKigoSet.Size = New System.Drawing.Size(185, 33)
        Me.btnKigoSet.TabIndex = 1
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
        Me.btnGakkiSet.TabIndex = 5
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
        Me.btnEventPlan.TabIndex = 4
        '
        'btnGakiSyukei
        '
        Me.btnGakiSyukei.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGakiSyukei.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnGakiSyukei.BackColor = System.Drawing.Color.Transparent
        Me.btnGakiSyukei.Caption = "    学期・年間集計"
        Me.btnGakiSyukei.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnGakiSyukei.ForeColor = System.Drawing.Color.White
        Me.btnGakiSyukei.ImageName = "B_green"
        Me.btnGakiSyukei.Location = New System.Drawing.Point(14, 441)
        Me.btnGakiSyukei.Margin = New System.Windows.Forms.Padding(14, 20, 14, 20)
        Me.btnGakiSyukei.Name = "btnGakiSyukei"
        Me.btnGakiSyukei.Size = New System.Drawing.Size(185, 33)
        Me.btnGakiSyukei.TabIndex = 3
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.Color.Transparent
        Me.cmbMonth.BorderColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbMonth.BorderWidth = 2
        Me.cmbMonth.DisplayItems = 12
        Me.cmbMonth.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cmbMonth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbMonth.Location = New System.Drawing.Point(388, 7)
        Me.cmbMonth.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Radius = 10
        Me.cmbMonth.SelectedIndex = -1
        Me.cmbMonth.SelectedItem = Nothing
        Me.cmbMonth.SelectedValue = -1
        Me.cmbMonth.Size = New System.Drawing.Size(100, 33)
        Me.cmbMonth.TabIndex = 53
        '
        'btnBack
        '
        Me.btnBack.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnBack.BackColor = System.Drawing.Color.Transparent
        Me.btnBack.ImageName = "左"
        Me.btnBack.Location = New System.Drawing.Point(340, 7)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(33, 33)
        Me.btnBack.TabIndex = 52
        '
        'btnNext
        '
        Me.btnNext.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.ImageName = "右"
        Me.btnNext.Location = New System.Drawing.Point(503, 7)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(33, 33)
        Me.btnNext.TabIndex = 51
        '
        'FpSpreadR_Sheet1
        '
        Me.FpSpreadR_Sheet1.Reset()
        Me.FpSpreadR_Sheet1.SheetName = "Sheet1"
        Me.FpSpreadR_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadR_Sheet1.ColumnCount = 10
        Me.FpSpreadR_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadR_Sheet1.RowCount = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).Border = lineBorder5
        textCellType1.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).CellType = textCellType1
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).Value = "授業日数"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).Border = lineBorder6
        textCellType2.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).CellType = textCellType2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).Value = "出席停止"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).Border = lineBorder7
        textCellType3.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).CellType = textCellType3
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).Value = "忌引"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).Border = lineBorder8
        textCellType4.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).CellType = textCellType4
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).Value = "要出席日数"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).Border = lineBorder9
        textCellType5.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).CellType = textCellType5
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).Value = "欠席日数"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).Border = lineBorder10
        textCellType6.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).CellType = textCellType6
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).Value = "（病気）"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).Border = lineBorder11
        textCellType7.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).CellType = textCellType7
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).Value = "（事故）"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).Border = lineBorder12
        textCellType8.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).CellType = textCellType8
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).Value = "出席日数"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).Border = lineBorder13
        textCellType9.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).CellType = textCellType9
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).Value = "（遅刻）"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).Border = lineBorder14
        textCellType10.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).CellType = textCellType10
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).RowSpan = 2
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).Value = "（早退）"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).Border = lineBorder15
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).Border = lineBorder16
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).Border = lineBorder17
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).Border = lineBorder18
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).Border = lineBorder19
        textCellType11.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).CellType = textCellType11
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).Value = "要出席日数"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).Border = lineBorder20
        textCellType12.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).CellType = textCellType12
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).Value = "欠席日数"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).Border = lineBorder21
        textCellType13.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).CellType = textCellType13
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).Border = lineBorder22
        textCellType14.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).CellType = textCellType14
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).Value = "要出席日数"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).Border = lineBorder23
        textCellType15.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).CellType = textCellType15
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).Value = "欠席日数"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).Border = lineBorder24
        textCellType16.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).CellType = textCellType16
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadR_Sheet1.ColumnHeader.Visible = False
        Me.FpSpreadR_Sheet1.Columns.Get(0).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(1).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(2).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(3).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(4).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(5).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(6).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(7).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(8).Width = 22.0!
        Me.FpSpreadR_Sheet1.Columns.Get(9).Width = 22.0!
        Me.FpSpreadR_Sheet1.FrozenRowCount = 2
        Me.FpSpreadR_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadR_Sheet1.RowHeader.Visible = False
        Me.FpSpreadR_Sheet1.Rows.Get(0).Height = 53.0!
        Me.FpSpreadR_Sheet1.Rows.Get(1).Height = 39.0!
        Me.FpSpreadR_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadR
        '
        Me.FpSpreadR.AccessibleDescription = "FpSpreadR, Sheet1, Row 0, Column 0, 授業日数"
        Me.FpSpreadR.AllowUserToTouchZoom = False
        Me.FpSpreadR.AllowUserZoom = False
        Me.FpSpreadR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadR.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadR.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadR.CellModified = False
        Me.FpSpreadR.ClipboardPasteFlg = True
        Me.FpSpreadR.ColumnsFromExcel = 1
        Me.FpSpreadR.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadR.EditCell = Nothing
        Me.FpSpreadR.EditModePermanent = True
        Me.FpSpreadR.EditModeReplace = True
        Me.FpSpreadR.EnterMove = True
        Me.FpSpreadR.ExcelPaste = False
        Me.FpSpreadR.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadR.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadR.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadR.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR.HilightColumns = 2
        Me.FpSpreadR.HilightRows = 2
        Me.FpSpreadR.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadR.HorizontalScrollBar.Name = ""
        Me.FpSpreadR.HorizontalScrollBar.Renderer = defaultScrollBarRenderer3
        Me.FpSpreadR.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadR.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadR.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR.LastExecActionH = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadR.LastExecActionV = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadR.Location = New System.Drawing.Point(633, 3)
        Me.FpSpreadR.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
        Me.FpSpreadR.Name = "FpSpreadR"
        Me.FpSpreadR.PairSpread = Nothing
        Me.FpSpreadR.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadR.PasteFromExcel = True
        Me.FpSpreadR.PasteNextSpread = Nothing
        Me.FpSpreadR.RetainSelectionBlock = False
        Me.FpSpreadR.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadR.ScrollBarControl = True
        Me.FpSpreadR.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadR.SetContextMenu = True
        Me.FpSpreadR.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadR_Sheet1})
        Me.FpSpreadR.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.先頭列
        Me.FpSpreadR.ShowGrippersInEditingStatus = False
        Me.FpSpreadR.Size = New System.Drawing.Size(239, 416)
        Me.FpSpreadR.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadR.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadR.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadR.TabIndex = 1
        Me.FpSpreadR.TabKeyAction = ComSpread.ComSpread.移動方向.後ろのセル
        Me.FpSpreadR.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadR.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadR.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadR.VerticalScrollBar.Name = ""
        Me.FpSpreadR.VerticalScrollBar.Renderer = defaultScrollBarRenderer4
        Me.FpSpreadR.VerticalScrollBar.TabIndex = 25
        inputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadR.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap3)
        inputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        inputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        inputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        inputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        inputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadR.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap4)
        Me.FpSpreadR.SetViewportTopRow(0, 0, 2)
        Me.FpSpreadR.SetActiveViewport(0, -1, 0)
        '
        'FpSpreadD
        '
        Me.FpSpreadD.AccessibleDescription = "FpSpreadD, Sheet1, Row 0, Column 0, 出席停止"
        Me.FpSpreadD.AllowUserToTouchZoom = False
        Me.FpSpreadD.AllowUserZoom = False
        Me.FpSpreadD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadD.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadD.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadD.CellModified = False
        Me.FpSpreadD.ClipboardPasteFlg = True
        Me.FpSpreadD.ColumnsFromExcel = 1
        Me.FpSpreadD.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadD.EditCell = Nothing
        Me.FpSpreadD.EditModePermanent = True
        Me.FpSpreadD.EditModeReplace = True
        Me.FpSpreadD.EnterMove = True
        Me.FpSpreadD.ExcelPaste = False
        Me.FpSpreadD.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadD.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadD.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadD.HilightColumns = 2
        Me.FpSpreadD.HilightRows = 2
        Me.FpSpreadD.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadD.HorizontalScrollBar.Name = ""
        Me.FpSpreadD.HorizontalScrollBar.Renderer = defaultScrollBarRenderer5
        Me.FpSpreadD.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD.LastExecActionH = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadD.LastExecActionV = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadD.Location = New System.Drawing.Point(3, 418)
        Me.FpSpreadD.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
        Me.FpSpreadD.Name = "FpSpreadD"
        Me.FpSpreadD.PairSpread = Nothing
        Me.FpSpreadD.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadD.PasteFromExcel = True
        Me.FpSpreadD.PasteNextSpread = Nothing
        Me.FpSpreadD.RetainSelectionBlock = False
        Me.FpSpreadD.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadD.ScrollBarControl = True
        Me.FpSpreadD.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadD.SetContextMenu = True
        Me.FpSpreadD.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadD_Sheet1})
        Me.FpSpreadD.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.先頭列
        Me.FpSpreadD.ShowGrippersInEditingStatus = False
        Me.FpSpreadD.Size = New System.Drawing.Size(631, 139)
        Me.FpSpreadD.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadD.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadD.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadD.TabIndex = 2
        Me.FpSpreadD.TabKeyAction = ComSpread.ComSpread.移動方向.後ろのセル
        Me.FpSpreadD.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadD.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadD.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadD.VerticalScrollBar.Name = ""
        Me.FpSpreadD.VerticalScrollBar.Renderer = defaultScrollBarRenderer6
        Me.FpSpreadD.VerticalScrollBar.TabIndex = 23
        Me.FpSpreadD.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        inputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadD.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap5)
        inputMap6.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        inputMap6.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        inputMap6.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        inputMap6.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        inputMap6.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadD.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap6)
        Me.FpSpreadD.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpreadD.SetViewportTopRow(0, 0, 2)
        Me.FpSpreadD.SetActiveViewport(0, -1, -1)
        '
        'FpSpreadD_Sheet1
        '
        Me.FpSpreadD_Sheet1.Reset()
        Me.FpSpreadD_Sheet1.SheetName = "Sheet1"
        Me.FpSpreadD_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadD_Sheet1.ColumnCount = 2
        Me.FpSpreadD_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadD_Sheet1.RowCount = 6
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).Border = lineBorder25
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).Value = "出席停止"
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).Border = lineBorder26
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).Border = lineBorder27
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ColumnSpan = 2
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).Value = "忌引"
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).Border = lineBorder28
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).Border = lineBorder29
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).Value = "病気"
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).Border = lineBorder30
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).Border = lineBorder31
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ColumnSpan = 2
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).Value = "事故"
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).Border = lineBorder32
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).Border = lineBorder33
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ColumnSpan = 2
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).Value = "遅刻"
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).Border = lineBorder34
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).Border = lineBorder35
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).ColumnSpan = 2
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).Value = "早退"
        Me.FpSpreadD_Sheet1.Cells.Get(5, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).Border = lineBorder36
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(5, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(5, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadD_Sheet1.ColumnHeader.Visible = False
        Me.FpSpreadD_Sheet1.Columns.Get(0).Width = 28.0!
        Me.FpSpreadD_Sheet1.Columns.Get(1).Width = 110.0!
        Me.FpSpreadD_Sheet1.FrozenColumnCount = 2
        Me.FpSpreadD_Sheet1.FrozenRowCount = 2
        Me.FpSpreadD_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadD_Sheet1.RowHeader.Visible = False
        Me.FpSpreadD_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlKigo
        '
        Me.pnlKigo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlKigo.BackColor = System.Drawing.Color.White
        Me.pnlKigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlKigo.Controls.Add(Me.lblKigo)
        Me.pnlKigo.Location = New System.Drawing.Point(633, 418)
        Me.pnlKigo.Name = "pnlKigo"
        Me.pnlKigo.Size = New System.Drawing.Size(239, 139)
        Me.pnlKigo.TabIndex = 3
        '
        'lblKigo
        '
        Me.lblKigo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKigo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblKigo.ForeColor = System.Drawing.Color.Black
        Me.lblKigo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKigo.Location = New System.Drawing.Point(0, 0)
        Me.lblKigo.Name = "lblKigo"
        Me.lblKigo.Size = New System.Drawing.Size(237, 137)
        Me.lblKigo.TabIndex = 1410
        Me.lblKigo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FpSpreadBko
        '
        Me.FpSpreadBko.AccessibleDescription = "FpSpreadBko, Sheet1, Row 0, Column 0, "
        Me.FpSpreadBko.AllowUserToTouchZoom = False
        Me.FpSpreadBko.AllowUserZoom = False
        Me.FpSpreadBko.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadBko.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadBko.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadBko.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadBko.CellModified = False
        Me.FpSpreadBko.ClipboardPasteFlg = True
        Me.FpSpreadBko.ColumnsFromExcel = 1
        Me.FpSpreadBko.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadBko.EditCell = Nothing
        Me.FpSpreadBko.EditModePermanent = True
        Me.FpSpreadBko.EditModeReplace = True
        Me.FpSpreadBko.EnterMove = True
        Me.FpSpreadBko.ExcelPaste = False
        Me.FpSpreadBko.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadBko.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadBko.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadBko.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadBko.HilightColumns = 2
        Me.FpSpreadBko.HilightRows = 2
        Me.FpSpreadBko.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadBko.HorizontalScrollBar.Name = ""
        Me.FpSpreadBko.HorizontalScrollBar.Renderer = defaultScrollBarRenderer7
        Me.FpSpreadBko.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadBko.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpreadBko.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko.LastExecActionH = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadBko.LastExecActionV = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadBko.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadBko.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
        Me.FpSpreadBko.Name = "FpSpreadBko"
        Me.FpSpreadBko.PairSpread = Nothing
        Me.FpSpreadBko.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadBko.PasteFromExcel = True
        Me.FpSpreadBko.PasteNextSpread = Nothing
        Me.FpSpreadBko.RetainSelectionBlock = False
        Me.FpSpreadBko.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadBko.ScrollBarControl = True
        Me.FpSpreadBko.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadBko.SetContextMenu = True
        Me.FpSpreadBko.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadBko_Sheet1})
        Me.FpSpreadBko.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.先頭列
        Me.FpSpreadBko.ShowGrippersInEditingStatus = False
        Me.FpSpreadBko.Size = New System.Drawing.Size(839, 553)
        Me.FpSpreadBko.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadBko.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadBko.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadBko.TabIndex = 1502
        Me.FpSpreadBko.TabKeyAction = ComSpread.ComSpread.移動方向.後ろのセル
        Me.FpSpreadBko.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadBko.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadBko.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadBko.VerticalScrollBar.Name = ""
        Me.FpSpreadBko.VerticalScrollBar.Renderer = defaultScrollBarRenderer8
        Me.FpSpreadBko.VerticalScrollBar.TabIndex = 17
        inputMap7.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadBko.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap7)
        inputMap8.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        inputMap8.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        inputMap8.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        inputMap8.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        inputMap8.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadBko.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap8)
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
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).Border = lineBorder37
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).Border = lineBorder38
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).Border = lineBorder39
        textCellType17.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).CellType = textCellType17
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).Value = "授業日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).Border = lineBorder40
        textCellType18.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).CellType = textCellType18
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).Value = "出席停止"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).Border = lineBorder41
        textCellType19.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).CellType = textCellType19
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).Value = "忌引"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).Border = lineBorder42
        textCellType20.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).CellType = textCellType20
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).Value = "要出席日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).Border = lineBorder43
        textCellType21.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).CellType = textCellType21
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).Value = "欠席日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).Border = lineBorder44
        textCellType22.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).CellType = textCellType22
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).Value = "（病気）"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).Border = lineBorder45
        textCellType23.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).CellType = textCellType23
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).Value = "（事故）"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).Border = lineBorder46
        textCellType24.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).CellType = textCellType24
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).Value = "出席日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).Border = lineBorder47
        textCellType25.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).CellType = textCellType25
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).Value = "（遅刻）"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).Border = lineBorder48
        textCellType26.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).CellType = textCellType26
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).Value = "（早退）"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).Border = lineBorder49
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).RowSpan = 2
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).Value = "備考"
        Me.FpSpreadBko_Sheet1.Cells.Get(0, 12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).Border = lineBorder50
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).Border = lineBorder51
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).Border = lineBorder52
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).Border = lineBorder53
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).Border = lineBorder54
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).Border = lineBorder55
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).Border = lineBorder56
        textCellType27.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).CellType = textCellType27
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).Value = "要出席日数"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).Border = lineBorder57
        textCellType28.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).CellType = textCellType28
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).Border = lineBorder58
        textCellType29.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).CellType = textCellType29
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).Border = lineBorder59
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).Border = lineBorder60
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).Border = lineBorder61
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).ParseFormatString = "n"
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).TabStop = False
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).Border = lineBorder62
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).Locked = True
        Me.FpSpreadBko_Sheet1.Cells.Get(1, 12).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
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
        Me.FpSpreadBko_Sheet1.Rows.Get(0).Height = 53.0!
        Me.FpSpreadBko_Sheet1.Rows.Get(1).Height = 39.0!
        Me.FpSpreadBko_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnToday
        '
        Me.btnToday.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnToday.BackColor = System.Drawing.Color.Transparent
        Me.btnToday.ImageName = "B_今日"
        Me.btnToday.Location = New System.Drawing.Point(12, 7)
        Me.btnToday.Name = "btnToday"
        Me.btnToday.Size = New System.Drawing.Size(71, 33)
        Me.btnToday.TabIndex = 54
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(14, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 2
        '
        'FpSpreadPrint
        '
        Me.FpSpreadPrint.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, "
        Me.FpSpreadPrint.AllowUserToTouchZoom = False
        Me.FpSpreadPrint.AllowUserZoom = False
        Me.FpSpreadPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadPrint.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadPrint.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadPrint.CellModified = False
        Me.FpSpreadPrint.ClipboardPasteFlg = True
        Me.FpSpreadPrint.ColumnsFromExcel = 1
        Me.FpSpreadPrint.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadPrint.EditCell = Nothing
        Me.FpSpreadPrint.EditModePermanent = True
        Me.FpSpreadPrint.EditModeReplace = True
        Me.FpSpreadPrint.EnterMove = True
        Me.FpSpreadPrint.ExcelPaste = False
        Me.FpSpreadPrint.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadPrint.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.無動作
        Me.FpSpreadPrint.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadPrint.HilightColumns = 2
        Me.FpSpreadPrint.HilightRows = 2
        Me.FpSpreadPrint.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadPrint.HorizontalScrollBar.Name = ""
        Me.FpSpreadPrint.HorizontalScrollBar.Renderer = defaultScrollBarRenderer9
        Me.FpSpreadPrint.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadPrint.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadPrint.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint.LastExecActionH = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadPrint.LastExecActionV = ComSpread.ComSpread.最終セルアクション.無動作
        Me.FpSpreadPrint.Location = New System.Drawing.Point(732, 463)
        Me.FpSpreadPrint.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
        Me.FpSpreadPrint.Name = "FpSpreadPrint"
        Me.FpSpreadPrint.PairSpread = Nothing
        Me.FpSpreadPrint.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadPrint.PasteFromExcel = True
        Me.FpSpreadPrint.PasteNextSpread = Nothing
        Me.FpSpreadPrint.RetainSelectionBlock = False
        Me.FpSpreadPrint.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadPrint.ScrollBarControl = True
        Me.FpSpreadPrint.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadPrint.SetContextMenu = True
        Me.FpSpreadPrint.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadPrint_Sheet1})
        Me.FpSpreadPrint.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.先頭列
        Me.FpSpreadPrint.ShowGrippersInEditingStatus = False
        Me.FpSpreadPrint.Size = New System.Drawing.Size(140, 94)
        Me.FpSpreadPrint.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadPrint.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadPrint.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadPrint.TabIndex = 1505
        Me.FpSpreadPrint.TabKeyAction = ComSpread.ComSpread.移動方向.後ろのセル
        Me.FpSpreadPrint.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadPrint.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadPrint.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadPrint.VerticalScrollBar.Name = ""
        Me.FpSpreadPrint.VerticalScrollBar.Renderer = defaultScrollBarRenderer10
        Me.FpSpreadPrint.VerticalScrollBar.TabIndex = 15
        Me.FpSpreadPrint.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadPrint.Visible = False
        inputMap9.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadPrint.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap9)
        inputMap10.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        inputMap10.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        inputMap10.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        inputMap10.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        inputMap10.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadPrint.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, inputMap10)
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
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).Border = lineBorder63
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).Border = lineBorder64
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadPrint_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).Border = lineBorder65
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).Border = lineBorder66
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadPrint_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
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
        'F_SYUKETSU_BO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.青
        Me.IsSubDialog = True
        Me.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.画面_出席簿
        Me.Name = "F_SYUKETSU_BO"
        Me.SubTitle = "【出欠 日別入力】"
        Me.Tag = ""
        Me.Title = "出席簿"
        Me.UNDOREDO使用 = True
        Me.全校年度コンボ使用 = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.なし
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
        CType(Me.FpSpreadSyu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadSyu_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisp.ResumeLayout(False)
        Me.pnlDisp.PerformLayout()
        CType(Me.FpSpreadR_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadD_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlKigo.ResumeLayout(False)
        CType(Me.FpSpreadBko, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadBko_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadPrint_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
