<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_WHICHI
    Inherits ComControl.ComHimaSubFormA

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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlFnc1 = New ComControl.ComHimaSubPanel()
        Me.chkGaki = New ComControl.ComCheckBox()
        Me.cmbGaki = New ComControl.ComClassicComboBox()
        Me.cmbMonth2 = New ComControl.ComClassicComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDay = New ComControl.ComClassicComboBox()
        Me.cmbMonth1 = New ComControl.ComClassicComboBox()
        Me.rdoNenkan = New ComControl.ComRadioButton()
        Me.rdoGaki = New ComControl.ComRadioButton()
        Me.rdoMonth = New ComControl.ComRadioButton()
        Me.rdoDay = New ComControl.ComRadioButton()
        Me.pnlFnc2 = New ComControl.ComHimaSubPanel()
        Me.txtKenin5 = New ComControl.ComEdit()
        Me.txtKenin4 = New ComControl.ComEdit()
        Me.txtKenin3 = New ComControl.ComEdit()
        Me.txtKenin2 = New ComControl.ComEdit()
        Me.txtKenin1 = New ComControl.ComEdit()
        Me.lblKenin5Arrow = New System.Windows.Forms.Label()
        Me.lblKenin5 = New System.Windows.Forms.Label()
        Me.lblKenin4Arrow = New System.Windows.Forms.Label()
        Me.lblKenin4 = New System.Windows.Forms.Label()
        Me.lblKenin3Arrow = New System.Windows.Forms.Label()
        Me.lblKenin3 = New System.Windows.Forms.Label()
        Me.lblKenin2Arrow = New System.Windows.Forms.Label()
        Me.lblKenin2 = New System.Windows.Forms.Label()
        Me.lblKenin1Arrow = New System.Windows.Forms.Label()
        Me.lblKenin1 = New System.Windows.Forms.Label()
        Me.lblKenin = New System.Windows.Forms.Label()
        Me.cmbKenin = New ComControl.ComClassicComboBox()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc1.SuspendLayout()
        Me.pnlFnc2.SuspendLayout()
        CType(Me.txtKenin5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKenin4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKenin3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKenin2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKenin1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.Location = New System.Drawing.Point(4, 411)
        Me.pnlBottom.Size = New System.Drawing.Size(443, 63)
        Me.pnlBottom.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(82, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(236, 16)
        '
        'pnlFnc1
        '
        Me.pnlFnc1.ArrangeValue = 10
        Me.pnlFnc1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc1.Controls.Add(Me.chkGaki)
        Me.pnlFnc1.Controls.Add(Me.cmbGaki)
        Me.pnlFnc1.Controls.Add(Me.cmbMonth2)
        Me.pnlFnc1.Controls.Add(Me.Label1)
        Me.pnlFnc1.Controls.Add(Me.cmbDay)
        Me.pnlFnc1.Controls.Add(Me.cmbMonth1)
        Me.pnlFnc1.Controls.Add(Me.rdoNenkan)
        Me.pnlFnc1.Controls.Add(Me.rdoGaki)
        Me.pnlFnc1.Controls.Add(Me.rdoMonth)
        Me.pnlFnc1.Controls.Add(Me.rdoDay)
        Me.pnlFnc1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc1.Location = New System.Drawing.Point(4, 39)
        Me.pnlFnc1.Name = "pnlFnc1"
        Me.pnlFnc1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc1.Size = New System.Drawing.Size(443, 171)
        Me.pnlFnc1.TabIndex = 0
        Me.pnlFnc1.Title = "印刷の形式"
        '
        'chkGaki
        '
        Me.chkGaki.AutoSize = True
        Me.chkGaki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkGaki.Location = New System.Drawing.Point(214, 104)
        Me.chkGaki.MoveType = ComControl.ComCheckBox.遷移タイプ.なし
        Me.chkGaki.Name = "chkGaki"
        Me.chkGaki.Size = New System.Drawing.Size(122, 19)
        Me.chkGaki.TabIndex = 12
        Me.chkGaki.Text = "月ごとに表示"
        Me.chkGaki.UseVisualStyleBackColor = True
        '
        'cmbGaki
        '
        Me.cmbGaki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGaki.FirstBrank = False
        Me.cmbGaki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbGaki.IntegralHeight = False
        Me.cmbGaki.Location = New System.Drawing.Point(102, 102)
        Me.cmbGaki.Name = "cmbGaki"
        Me.cmbGaki.Size = New System.Drawing.Size(96, 23)
        Me.cmbGaki.TabIndex = 11
        Me.cmbGaki.Value = ""
        '
        'cmbMonth2
        '
        Me.cmbMonth2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth2.FirstBrank = False
        Me.cmbMonth2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbMonth2.IntegralHeight = False
        Me.cmbMonth2.Location = New System.Drawing.Point(102, 73)
        Me.cmbMonth2.Name = "cmbMonth2"
        Me.cmbMonth2.Size = New System.Drawing.Size(165, 23)
        Me.cmbMonth2.TabIndex = 10
        Me.cmbMonth2.Value = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(338, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 23)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "日"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbDay
        '
        Me.cmbDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDay.FirstBrank = False
        Me.cmbDay.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbDay.IntegralHeight = False
        Me.cmbDay.Location = New System.Drawing.Point(273, 44)
        Me.cmbDay.Name = "cmbDay"
        Me.cmbDay.Size = New System.Drawing.Size(59, 23)
        Me.cmbDay.TabIndex = 3
        Me.cmbDay.Value = ""
        '
        'cmbMonth1
        '
        Me.cmbMonth1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth1.FirstBrank = False
        Me.cmbMonth1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbMonth1.IntegralHeight = False
        Me.cmbMonth1.Location = New System.Drawing.Point(102, 44)
        Me.cmbMonth1.Name = "cmbMonth1"
        Me.cmbMonth1.Size = New System.Drawing.Size(165, 23)
        Me.cmbMonth1.TabIndex = 2
        Me.cmbMonth1.Value = ""
        '
        'rdoNenkan
        '
        Me.rdoNenkan.AutoSize = True
        Me.rdoNenkan.CausesValidation = False
        Me.rdoNenkan.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoNenkan.Location = New System.Drawing.Point(20, 131)
        Me.rdoNenkan.Name = "rdoNenkan"
        Me.rdoNenkan.Size = New System.Drawing.Size(57, 19)
        Me.rdoNenkan.TabIndex = 1
        Me.rdoNenkan.Text = "年間"
        Me.rdoNenkan.UseVisualStyleBackColor = True
        '
        'rdoGaki
        '
        Me.rdoGaki.AutoSize = True
        Me.rdoGaki.CausesValidation = False
        Me.rdoGaki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoGaki.Location = New System.Drawing.Point(20, 102)
        Me.rdoGaki.Name = "rdoGaki"
        Me.rdoGaki.Size = New System.Drawing.Size(73, 19)
        Me.rdoGaki.TabIndex = 0
        Me.rdoGaki.Text = "学期別"
        Me.rdoGaki.UseVisualStyleBackColor = True
        '
        'rdoMonth
        '
        Me.rdoMonth.AutoSize = True
        Me.rdoMonth.CausesValidation = False
        Me.rdoMonth.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoMonth.Location = New System.Drawing.Point(20, 73)
        Me.rdoMonth.Name = "rdoMonth"
        Me.rdoMonth.Size = New System.Drawing.Size(57, 19)
        Me.rdoMonth.TabIndex = 0
        Me.rdoMonth.Text = "月別"
        Me.rdoMonth.UseVisualStyleBackColor = True
        '
        'rdoDay
        '
        Me.rdoDay.AutoSize = True
        Me.rdoDay.CausesValidation = False
        Me.rdoDay.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoDay.Location = New System.Drawing.Point(20, 44)
        Me.rdoDay.Name = "rdoDay"
        Me.rdoDay.Size = New System.Drawing.Size(57, 19)
        Me.rdoDay.TabIndex = 0
        Me.rdoDay.Text = "日別"
        Me.rdoDay.UseVisualStyleBackColor = True
        '
        'pnlFnc2
        '
        Me.pnlFnc2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc2.Controls.Add(Me.txtKenin5)
        Me.pnlFnc2.Controls.Add(Me.txtKenin4)
        Me.pnlFnc2.Controls.Add(Me.txtKenin3)
        Me.pnlFnc2.Controls.Add(Me.txtKenin2)
        Me.pnlFnc2.Controls.Add(Me.txtKenin1)
        Me.pnlFnc2.Controls.Add(Me.lblKenin5Arrow)
        Me.pnlFnc2.Controls.Add(Me.lblKenin5)
        Me.pnlFnc2.Controls.Add(Me.lblKenin4Arrow)
        Me.pnlFnc2.Controls.Add(Me.lblKenin4)
        Me.pnlFnc2.Controls.Add(Me.lblKenin3Arrow)
        Me.pnlFnc2.Controls.Add(Me.lblKenin3)
        Me.pnlFnc2.Controls.Add(Me.lblKenin2Arrow)
        Me.pnlFnc2.Controls.Add(Me.lblKenin2)
        Me.pnlFnc2.Controls.Add(Me.lblKenin1Arrow)
        Me.pnlFnc2.Controls.Add(Me.lblKenin1)
        Me.pnlFnc2.Controls.Add(Me.lblKenin)
        Me.pnlFnc2.Controls.Add(Me.cmbKenin)
        Me.pnlFnc2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc2.Location = New System.Drawing.Point(4, 216)
        Me.pnlFnc2.Name = "pnlFnc2"
        Me.pnlFnc2.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc2.Size = New System.Drawing.Size(443, 189)
        Me.pnlFnc2.TabIndex = 1
        Me.pnlFnc2.Title = "検印の設定"
        '
        'txtKenin5
        '
        Me.txtKenin5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin5.HighlightText = True
        Me.txtKenin5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin5.LengthAsByte = True
        Me.txtKenin5.Location = New System.Drawing.Point(214, 154)
        Me.txtKenin5.MaxLength = 10
        Me.txtKenin5.MoveType = ComControl.ComEdit.遷移タイプ.なし
        Me.txtKenin5.Name = "txtKenin5"
        Me.txtKenin5.NoChangeBackColor = False
        Me.txtKenin5.ScrollBarControl = True
        Me.txtKenin5.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin5.TabIndex = 5
        Me.txtKenin5.TagSave = False
        Me.txtKenin5.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin5.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        '
        'txtKenin4
        '
        Me.txtKenin4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin4.HighlightText = True
        Me.txtKenin4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin4.LengthAsByte = True
        Me.txtKenin4.Location = New System.Drawing.Point(214, 126)
        Me.txtKenin4.MaxLength = 10
        Me.txtKenin4.MoveType = ComControl.ComEdit.遷移タイプ.なし
        Me.txtKenin4.Name = "txtKenin4"
        Me.txtKenin4.NoChangeBackColor = False
        Me.txtKenin4.ScrollBarControl = True
        Me.txtKenin4.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin4.TabIndex = 4
        Me.txtKenin4.TagSave = False
        Me.txtKenin4.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin4.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        '
        'txtKenin3
        '
        Me.txtKenin3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin3.HighlightText = True
        Me.txtKenin3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin3.LengthAsByte = True
        Me.txtKenin3.Location = New System.Drawing.Point(214, 98)
        Me.txtKenin3.MaxLength = 10
        Me.txtKenin3.MoveType = ComControl.ComEdit.遷移タイプ.なし
        Me.txtKenin3.Name = "txtKenin3"
        Me.txtKenin3.NoChangeBackColor = False
        Me.txtKenin3.ScrollBarControl = True
        Me.txtKenin3.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin3.TabIndex = 3
        Me.txtKenin3.TagSave = False
        Me.txtKenin3.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin3.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        '
        'txtKenin2
        '
        Me.txtKenin2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin2.HighlightText = True
        Me.txtKenin2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin2.LengthAsByte = True
        Me.txtKenin2.Location = New System.Drawing.Point(214, 70)
        Me.txtKenin2.MaxLength = 10
        Me.txtKenin2.MoveType = ComControl.ComEdit.遷移タイプ.なし
        Me.txtKenin2.Name = "txtKenin2"
        Me.txtKenin2.NoChangeBackColor = False
        Me.txtKenin2.ScrollBarControl = True
        Me.txtKenin2.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin2.TabIndex = 2
        Me.txtKenin2.TagSave = False
        Me.txtKenin2.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin2.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        '
        'txtKenin1
        '
        Me.txtKenin1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin1.HighlightText = True
        Me.txtKenin1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin1.LengthAsByte = True
        Me.txtKenin1.Location = New System.Drawing.Point(214, 42)
        Me.txtKenin1.MaxLength = 10
        Me.txtKenin1.MoveType = ComControl.ComEdit.遷移タイプ.なし
        Me.txtKenin1.Name = "txtKenin1"
        Me.txtKenin1.NoChangeBackColor = False
        Me.txtKenin1.ScrollBarControl = True
        Me.txtKenin1.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin1.TabIndex = 1
        Me.txtKenin1.TagSave = False
        Me.txtKenin1.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin1.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        '
        'lblKenin5Arrow
        '
        Me.lblKenin5Arrow.AutoSize = True
        Me.lblKenin5Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin5Arrow.Location = New System.Drawing.Point(185, 157)
        Me.lblKenin5Arrow.Name = "lblKenin5Arrow"
        Me.lblKenin5Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin5Arrow.TabIndex = 2039
        Me.lblKenin5Arrow.Text = "→"
        '
        'lblKenin5
        '
        Me.lblKenin5.AutoSize = True
        Me.lblKenin5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin5.Location = New System.Drawing.Point(117, 157)
        Me.lblKenin5.Name = "lblKenin5"
        Me.lblKenin5.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin5.TabIndex = 2038
        Me.lblKenin5.Text = "・検印５"
        '
        'lblKenin4Arrow
        '
        Me.lblKenin4Arrow.AutoSize = True
        Me.lblKenin4Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin4Arrow.Location = New System.Drawing.Point(185, 129)
        Me.lblKenin4Arrow.Name = "lblKenin4Arrow"
        Me.lblKenin4Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin4Arrow.TabIndex = 2037
        Me.lblKenin4Arrow.Text = "→"
        '
        'lblKenin4
        '
        Me.lblKenin4.AutoSize = True
        Me.lblKenin4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin4.Location = New System.Drawing.Point(117, 129)
        Me.lblKenin4.Name = "lblKenin4"
        Me.lblKenin4.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin4.TabIndex = 2036
        Me.lblKenin4.Text = "・検印４"
        '
        'lblKenin3Arrow
        '
        Me.lblKenin3Arrow.AutoSize = True
        Me.lblKenin3Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin3Arrow.Location = New System.Drawing.Point(185, 101)
        Me.lblKenin3Arrow.Name = "lblKenin3Arrow"
        Me.lblKenin3Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin3Arrow.TabIndex = 2035
        Me.lblKenin3Arrow.Text = "→"
        '
        'lblKenin3
        '
        Me.lblKenin3.AutoSize = True
        Me.lblKenin3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin3.Location = New System.Drawing.Point(117, 101)
        Me.lblKenin3.Name = "lblKenin3"
        Me.lblKenin3.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin3.TabIndex = 2034
        Me.lblKenin3.Text = "・検印３"
        '
        'lblKenin2Arrow
        '
        Me.lblKenin2Arrow.AutoSize = True
        Me.lblKenin2Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin2Arrow.Location = New System.Drawing.Point(185, 73)
        Me.lblKenin2Arrow.Name = "lblKenin2Arrow"
        Me.lblKenin2Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin2Arrow.TabIndex = 2033
        Me.lblKenin2Arrow.Text = "→"
        '
        'lblKenin2
        '
        Me.lblKenin2.AutoSize = True
        Me.lblKenin2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin2.Location = New System.Drawing.Point(117, 73)
        Me.lblKenin2.Name = "lblKenin2"
        Me.lblKenin2.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin2.TabIndex = 2032
        Me.lblKenin2.Text = "・検印２"
        '
        'lblKenin1Arrow
        '
        Me.lblKenin1Arrow.AutoSize = True
        Me.lblKenin1Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin1Arrow.Location = New System.Drawing.Point(185, 45)
        Me.lblKenin1Arrow.Name = "lblKenin1Arrow"
        Me.lblKenin1Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin1Arrow.TabIndex = 2031
        Me.lblKenin1Arrow.Text = "→"
        '
        'lblKenin1
        '
        Me.lblKenin1.AutoSize = True
        Me.lblKenin1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin1.Location = New System.Drawing.Point(117, 45)
        Me.lblKenin1.Name = "lblKenin1"
        Me.lblKenin1.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin1.TabIndex = 2030
        Me.lblKenin1.Text = "・検印１"
        '
        'lblKenin
        '
        Me.lblKenin.AutoSize = True
        Me.lblKenin.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin.Location = New System.Drawing.Point(40, 45)
        Me.lblKenin.Name = "lblKenin"
        Me.lblKenin.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin.TabIndex = 2029
        Me.lblKenin.Text = "■検印数"
        '
        'cmbKenin
        '
        Me.cmbKenin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKenin.FirstBrank = False
        Me.cmbKenin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.cmbKenin.IntegralHeight = False
        Me.cmbKenin.Location = New System.Drawing.Point(43, 66)
        Me.cmbKenin.Name = "cmbKenin"
        Me.cmbKenin.Size = New System.Drawing.Size(55, 20)
        Me.cmbKenin.TabIndex = 0
        Me.cmbKenin.Value = ""
        '
        'F_WHICHI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(451, 479)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlFnc2)
        Me.Controls.Add(Me.pnlFnc1)
        Me.IconImage = "アイコン_印刷"
        Me.Name = "F_WHICHI"
        Me.ShowIcon = False
        Me.Text = "印刷の設定"
        Me.TitleString = "印刷の設定"
        Me.Controls.SetChildIndex(Me.pnlFnc1, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc2, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc1.ResumeLayout(False)
        Me.pnlFnc1.PerformLayout()
        Me.pnlFnc2.ResumeLayout(False)
        Me.pnlFnc2.PerformLayout()
        CType(Me.txtKenin5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKenin4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKenin3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKenin2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKenin1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFnc1 As ComControl.ComHimaSubPanel
    Friend WithEvents rdoNenkan As ComControl.ComRadioButton
    Friend WithEvents rdoGaki As ComControl.ComRadioButton
    Friend WithEvents rdoMonth As ComControl.ComRadioButton
    Friend WithEvents rdoDay As ComControl.ComRadioButton
    Friend WithEvents cmbGaki As ComControl.ComClassicComboBox
    Friend WithEvents cmbMonth2 As ComControl.ComClassicComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDay As ComControl.ComClassicComboBox
    Friend WithEvents cmbMonth1 As ComControl.ComClassicComboBox
    Friend WithEvents chkGaki As ComControl.ComCheckBox
    Friend WithEvents pnlFnc2 As ComControl.ComHimaSubPanel
    Friend WithEvents txtKenin5 As ComControl.ComEdit
    Friend WithEvents txtKenin4 As ComControl.ComEdit
    Friend WithEvents txtKenin3 As ComControl.ComEdit
    Friend WithEvents txtKenin2 As ComControl.ComEdit
    Friend WithEvents txtKenin1 As ComControl.ComEdit
    Friend WithEvents lblKenin5Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin5 As System.Windows.Forms.Label
    Friend WithEvents lblKenin4Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin4 As System.Windows.Forms.Label
    Friend WithEvents lblKenin3Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin3 As System.Windows.Forms.Label
    Friend WithEvents lblKenin2Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin2 As System.Windows.Forms.Label
    Friend WithEvents lblKenin1Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin1 As System.Windows.Forms.Label
    Friend WithEvents lblKenin As System.Windows.Forms.Label
    Friend WithEvents cmbKenin As ComControl.ComClassicComboBox
End Class
