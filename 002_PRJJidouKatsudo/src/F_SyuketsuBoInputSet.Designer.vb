<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SyuketsuBoInputSet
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SyuketsuBoInputSet))
        Me.pnlFnc = New ComControl.ComHimaSubPanel()
        Me.txtTenNyuSyu = New ComControl.ComEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSoutai = New ComControl.ComEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtChikoku = New ComControl.ComEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtJiko = New ComControl.ComEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtByouki = New ComControl.ComEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtKibiki = New ComControl.ComEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTeishi = New ComControl.ComEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtChikokuSotai = New ComControl.ComEdit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc.SuspendLayout()
        CType(Me.txtTenNyuSyu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSoutai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChikoku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJiko, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByouki, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKibiki, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeishi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChikokuSotai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 295)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlBottom.Size = New System.Drawing.Size(443, 63)
        Me.pnlBottom.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(88, 16)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(7)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(242, 16)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(7)
        '
        'pnlFnc
        '
        Me.pnlFnc.ArrangeValue = 10
        Me.pnlFnc.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc.Controls.Add(Me.txtTenNyuSyu)
        Me.pnlFnc.Controls.Add(Me.Label6)
        Me.pnlFnc.Controls.Add(Me.txtChikokuSotai)
        Me.pnlFnc.Controls.Add(Me.Label8)
        Me.pnlFnc.Controls.Add(Me.txtSoutai)
        Me.pnlFnc.Controls.Add(Me.Label5)
        Me.pnlFnc.Controls.Add(Me.txtChikoku)
        Me.pnlFnc.Controls.Add(Me.Label4)
        Me.pnlFnc.Controls.Add(Me.txtJiko)
        Me.pnlFnc.Controls.Add(Me.Label3)
        Me.pnlFnc.Controls.Add(Me.txtByouki)
        Me.pnlFnc.Controls.Add(Me.Label2)
        Me.pnlFnc.Controls.Add(Me.txtKibiki)
        Me.pnlFnc.Controls.Add(Me.Label1)
        Me.pnlFnc.Controls.Add(Me.txtTeishi)
        Me.pnlFnc.Controls.Add(Me.Label7)
        Me.pnlFnc.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc.Location = New System.Drawing.Point(4, 39)
        Me.pnlFnc.Name = "pnlFnc"
        Me.pnlFnc.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc.Size = New System.Drawing.Size(443, 249)
        Me.pnlFnc.TabIndex = 0
        '
        'txtTenNyuSyu
        '
        Me.txtTenNyuSyu.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTenNyuSyu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTenNyuSyu.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtTenNyuSyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtTenNyuSyu.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtTenNyuSyu.HighlightText = True
        Me.txtTenNyuSyu.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTenNyuSyu.Location = New System.Drawing.Point(235, 215)
        Me.txtTenNyuSyu.MaxLength = 2
        Me.txtTenNyuSyu.MoveType = ComControl.ComEdit.遷移タイプ.標準
        Me.txtTenNyuSyu.Name = "txtTenNyuSyu"
        Me.txtTenNyuSyu.NoChangeBackColor = False
        Me.txtTenNyuSyu.ScrollBarControl = True
        Me.txtTenNyuSyu.ShowContextMenu = False
        Me.txtTenNyuSyu.Size = New System.Drawing.Size(52, 22)
        Me.txtTenNyuSyu.TabIndex = 7
        Me.txtTenNyuSyu.TagSave = False
        Me.txtTenNyuSyu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTenNyuSyu.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtTenNyuSyu.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtTenNyuSyu.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtTenNyuSyu.WordWrap = False
        Me.txtTenNyuSyu.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(90, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(135, 15)
        Me.Label6.TabIndex = 2044
        Me.Label6.Text = "転入前・転出後："
        '
        'txtSoutai
        '
        Me.txtSoutai.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSoutai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoutai.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtSoutai.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtSoutai.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtSoutai.HighlightText = True
        Me.txtSoutai.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSoutai.Location = New System.Drawing.Point(235, 157)
        Me.txtSoutai.MaxLength = 2
        Me.txtSoutai.MoveType = ComControl.ComEdit.遷移タイプ.標準
        Me.txtSoutai.Name = "txtSoutai"
        Me.txtSoutai.NoChangeBackColor = False
        Me.txtSoutai.ScrollBarControl = True
        Me.txtSoutai.ShowContextMenu = False
        Me.txtSoutai.Size = New System.Drawing.Size(52, 22)
        Me.txtSoutai.TabIndex = 5
        Me.txtSoutai.TagSave = False
        Me.txtSoutai.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSoutai.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtSoutai.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtSoutai.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtSoutai.WordWrap = False
        Me.txtSoutai.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(170, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 15)
        Me.Label5.TabIndex = 2042
        Me.Label5.Text = "早退："
        '
        'txtChikoku
        '
        Me.txtChikoku.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtChikoku.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtChikoku.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtChikoku.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtChikoku.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtChikoku.HighlightText = True
        Me.txtChikoku.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtChikoku.Location = New System.Drawing.Point(235, 128)
        Me.txtChikoku.MaxLength = 2
        Me.txtChikoku.MoveType = ComControl.ComEdit.遷移タイプ.標準
        Me.txtChikoku.Name = "txtChikoku"
        Me.txtChikoku.NoChangeBackColor = False
        Me.txtChikoku.ScrollBarControl = True
        Me.txtChikoku.ShowContextMenu = False
        Me.txtChikoku.Size = New System.Drawing.Size(52, 22)
        Me.txtChikoku.TabIndex = 4
        Me.txtChikoku.TagSave = False
        Me.txtChikoku.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtChikoku.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtChikoku.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtChikoku.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtChikoku.WordWrap = False
        Me.txtChikoku.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(170, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 15)
        Me.Label4.TabIndex = 2040
        Me.Label4.Text = "遅刻："
        '
        'txtJiko
        '
        Me.txtJiko.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtJiko.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtJiko.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtJiko.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtJiko.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtJiko.HighlightText = True
        Me.txtJiko.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtJiko.Location = New System.Drawing.Point(235, 100)
        Me.txtJiko.MaxLength = 2
        Me.txtJiko.MoveType = ComControl.ComEdit.遷移タイプ.標準
        Me.txtJiko.Name = "txtJiko"
        Me.txtJiko.NoChangeBackColor = False
        Me.txtJiko.ScrollBarControl = True
        Me.txtJiko.ShowContextMenu = False
        Me.txtJiko.Size = New System.Drawing.Size(52, 22)
        Me.txtJiko.TabIndex = 3
        Me.txtJiko.TagSave = False
        Me.txtJiko.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtJiko.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtJiko.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtJiko.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtJiko.WordWrap = False
        Me.txtJiko.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(170, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 15)
        Me.Label3.TabIndex = 2038
        Me.Label3.Text = "事故："
        '
        'txtByouki
        '
        Me.txtByouki.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtByouki.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtByouki.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtByouki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtByouki.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtByouki.HighlightText = True
        Me.txtByouki.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtByouki.Location = New System.Drawing.Point(235, 72)
        Me.txtByouki.MaxLength = 2
        Me.txtByouki.MoveType = ComControl.ComEdit.遷移タイプ.標準
        Me.txtByouki.Name = "txtByouki"
        Me.txtByouki.NoChangeBackColor = False
        Me.txtByouki.ScrollBarControl = True
        Me.txtByouki.ShowContextMenu = False
        Me.txtByouki.Size = New System.Drawing.Size(52, 22)
        Me.txtByouki.TabIndex = 2
        Me.txtByouki.TagSave = False
        Me.txtByouki.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtByouki.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtByouki.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtByouki.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtByouki.WordWrap = False
        Me.txtByouki.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(170, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 15)
        Me.Label2.TabIndex = 2036
        Me.Label2.Text = "病気："
        '
        'txtKibiki
        '
        Me.txtKibiki.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKibiki.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKibiki.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKibiki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKibiki.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKibiki.HighlightText = True
        Me.txtKibiki.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKibiki.Location = New System.Drawing.Point(235, 43)
        Me.txtKibiki.MaxLength = 2
        Me.txtKibiki.MoveType = ComControl.ComEdit.遷移タイプ.標準
        Me.txtKibiki.Name = "txtKibiki"
        Me.txtKibiki.NoChangeBackColor = False
        Me.txtKibiki.ScrollBarControl = True
        Me.txtKibiki.ShowContextMenu = False
        Me.txtKibiki.Size = New System.Drawing.Size(52, 22)
        Me.txtKibiki.TabIndex = 1
        Me.txtKibiki.TagSave = False
        Me.txtKibiki.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtKibiki.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtKibiki.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKibiki.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtKibiki.WordWrap = False
        Me.txtKibiki.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(170, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 2034
        Me.Label1.Text = "忌引："
        '
        'txtTeishi
        '
        Me.txtTeishi.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTeishi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTeishi.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtTeishi.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtTeishi.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtTeishi.HighlightText = True
        Me.txtTeishi.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTeishi.Location = New System.Drawing.Point(235, 15)
        Me.txtTeishi.MaxLength = 2
        Me.txtTeishi.MoveType = ComControl.ComEdit.遷移タイプ.標準
        Me.txtTeishi.Name = "txtTeishi"
        Me.txtTeishi.NoChangeBackColor = False
        Me.txtTeishi.ScrollBarControl = True
        Me.txtTeishi.ShowContextMenu = False
        Me.txtTeishi.Size = New System.Drawing.Size(52, 22)
        Me.txtTeishi.TabIndex = 0
        Me.txtTeishi.TagSave = False
        Me.txtTeishi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTeishi.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtTeishi.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtTeishi.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtTeishi.WordWrap = False
        Me.txtTeishi.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(138, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 15)
        Me.Label7.TabIndex = 2032
        Me.Label7.Text = "出席停止："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(122, 188)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 15)
        Me.Label8.TabIndex = 2042
        Me.Label8.Text = "遅刻・早退："
        '
        'txtChikokuSotai
        '
        Me.txtChikokuSotai.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtChikokuSotai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtChikokuSotai.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtChikokuSotai.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtChikokuSotai.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtChikokuSotai.HighlightText = True
        Me.txtChikokuSotai.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtChikokuSotai.Location = New System.Drawing.Point(235, 186)
        Me.txtChikokuSotai.MaxLength = 2
        Me.txtChikokuSotai.MoveType = ComControl.ComEdit.遷移タイプ.標準
        Me.txtChikokuSotai.Name = "txtChikokuSotai"
        Me.txtChikokuSotai.NoChangeBackColor = False
        Me.txtChikokuSotai.ScrollBarControl = True
        Me.txtChikokuSotai.ShowContextMenu = False
        Me.txtChikokuSotai.Size = New System.Drawing.Size(52, 22)
        Me.txtChikokuSotai.TabIndex = 6
        Me.txtChikokuSotai.TagSave = False
        Me.txtChikokuSotai.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtChikokuSotai.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtChikokuSotai.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtChikokuSotai.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtChikokuSotai.WordWrap = False
        Me.txtChikokuSotai.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'F_SyuketsuBoInputSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(451, 362)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlFnc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "F_SyuketsuBoInputSet"
        Me.Text = "入力記号の設定"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.PDFDP
        Me.TitleString = "入力記号の設定"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc.ResumeLayout(False)
        Me.pnlFnc.PerformLayout()
        CType(Me.txtTenNyuSyu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSoutai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChikoku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJiko, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByouki, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKibiki, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeishi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChikokuSotai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
    Friend WithEvents txtTenNyuSyu As ComControl.ComEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSoutai As ComControl.ComEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtChikoku As ComControl.ComEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtJiko As ComControl.ComEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtByouki As ComControl.ComEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtKibiki As ComControl.ComEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTeishi As ComControl.ComEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtChikokuSotai As ComControl.ComEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
