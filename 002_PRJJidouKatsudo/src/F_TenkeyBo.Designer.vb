<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_TenkeyBo
    Inherits ComControl.ComHimaSubForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_TenkeyBo))
        Me.btnSyuseki = New ComControl.ComButton()
        Me.btnByouki = New ComControl.ComButton()
        Me.btnJiko = New ComControl.ComButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.cmbJidoId = New ComControl.ComClassicComboBox()
        Me.lblMeiboNo = New System.Windows.Forms.Label()
        Me.btnBiko = New ComControl.ComButton()
        Me.btnChiSou = New ComControl.ComButton()
        Me.btnSoutai = New ComControl.ComButton()
        Me.btnChikoku = New ComControl.ComButton()
        Me.btnTeishiAll = New ComControl.ComButton()
        Me.btnTenNyuSyu = New ComControl.ComButton()
        Me.btnKibiki = New ComControl.ComButton()
        Me.btnTeishi = New ComControl.ComButton()
        Me.btnSyusekiAll = New ComControl.ComButton()
        Me.btnClose = New ComControl.ComHimaButton()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnBack = New ComControl.ComHimaButton()
        Me.btnNext = New ComControl.ComHimaButton()
        Me.pnlMain.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSyuseki
        '
        Me.btnSyuseki.BackColor = System.Drawing.Color.White
        Me.btnSyuseki.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnSyuseki.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnSyuseki.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSyuseki.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSyuseki.ForeColor = System.Drawing.Color.Black
        Me.btnSyuseki.Location = New System.Drawing.Point(12, 53)
        Me.btnSyuseki.Name = "btnSyuseki"
        Me.btnSyuseki.Size = New System.Drawing.Size(60, 50)
        Me.btnSyuseki.TabIndex = 2
        Me.btnSyuseki.Text = "出席"
        Me.btnSyuseki.UseVisualStyleBackColor = False
        '
        'btnByouki
        '
        Me.btnByouki.BackColor = System.Drawing.Color.White
        Me.btnByouki.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnByouki.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnByouki.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnByouki.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnByouki.ForeColor = System.Drawing.Color.Black
        Me.btnByouki.Location = New System.Drawing.Point(80, 53)
        Me.btnByouki.Name = "btnByouki"
        Me.btnByouki.Size = New System.Drawing.Size(60, 50)
        Me.btnByouki.TabIndex = 3
        Me.btnByouki.Text = "病気"
        Me.btnByouki.UseVisualStyleBackColor = False
        '
        'btnJiko
        '
        Me.btnJiko.BackColor = System.Drawing.Color.White
        Me.btnJiko.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnJiko.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnJiko.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnJiko.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJiko.ForeColor = System.Drawing.Color.Black
        Me.btnJiko.Location = New System.Drawing.Point(148, 53)
        Me.btnJiko.Name = "btnJiko"
        Me.btnJiko.Size = New System.Drawing.Size(60, 50)
        Me.btnJiko.TabIndex = 4
        Me.btnJiko.Text = "事故"
        Me.btnJiko.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.cmbJidoId)
        Me.pnlMain.Controls.Add(Me.lblMeiboNo)
        Me.pnlMain.Controls.Add(Me.btnBiko)
        Me.pnlMain.Controls.Add(Me.btnChiSou)
        Me.pnlMain.Controls.Add(Me.btnSoutai)
        Me.pnlMain.Controls.Add(Me.btnChikoku)
        Me.pnlMain.Controls.Add(Me.btnTeishiAll)
        Me.pnlMain.Controls.Add(Me.btnTenNyuSyu)
        Me.pnlMain.Controls.Add(Me.btnKibiki)
        Me.pnlMain.Controls.Add(Me.btnTeishi)
        Me.pnlMain.Controls.Add(Me.btnSyusekiAll)
        Me.pnlMain.Controls.Add(Me.btnJiko)
        Me.pnlMain.Controls.Add(Me.btnByouki)
        Me.pnlMain.Controls.Add(Me.btnSyuseki)
        Me.pnlMain.Location = New System.Drawing.Point(4, 39)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(288, 228)
        Me.pnlMain.TabIndex = 0
        '
        'cmbJidoId
        '
        Me.cmbJidoId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJidoId.FirstBrank = False
        Me.cmbJidoId.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.cmbJidoId.IntegralHeight = False
        Me.cmbJidoId.Location = New System.Drawing.Point(77, 12)
        Me.cmbJidoId.Name = "cmbJidoId"
        Me.cmbJidoId.Size = New System.Drawing.Size(189, 24)
        Me.cmbJidoId.TabIndex = 1
        Me.cmbJidoId.Value = ""
        '
        'lblMeiboNo
        '
        Me.lblMeiboNo.BackColor = System.Drawing.SystemColors.Window
        Me.lblMeiboNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeiboNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblMeiboNo.Location = New System.Drawing.Point(23, 12)
        Me.lblMeiboNo.Name = "lblMeiboNo"
        Me.lblMeiboNo.Size = New System.Drawing.Size(47, 26)
        Me.lblMeiboNo.TabIndex = 0
        Me.lblMeiboNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnBiko
        '
        Me.btnBiko.BackColor = System.Drawing.Color.White
        Me.btnBiko.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnBiko.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnBiko.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBiko.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBiko.ForeColor = System.Drawing.Color.Black
        Me.btnBiko.Location = New System.Drawing.Point(216, 167)
        Me.btnBiko.Name = "btnBiko"
        Me.btnBiko.Size = New System.Drawing.Size(60, 50)
        Me.btnBiko.TabIndex = 12
        Me.btnBiko.Text = "備考"
        Me.btnBiko.UseVisualStyleBackColor = False
        '
        'btnChiSou
        '
        Me.btnChiSou.BackColor = System.Drawing.Color.White
        Me.btnChiSou.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnChiSou.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnChiSou.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChiSou.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChiSou.ForeColor = System.Drawing.Color.Black
        Me.btnChiSou.Location = New System.Drawing.Point(148, 167)
        Me.btnChiSou.Name = "btnChiSou"
        Me.btnChiSou.Size = New System.Drawing.Size(60, 50)
        Me.btnChiSou.TabIndex = 12
        Me.btnChiSou.Text = "遅早"
        Me.btnChiSou.UseVisualStyleBackColor = False
        '
        'btnSoutai
        '
        Me.btnSoutai.BackColor = System.Drawing.Color.White
        Me.btnSoutai.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnSoutai.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnSoutai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSoutai.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSoutai.ForeColor = System.Drawing.Color.Black
        Me.btnSoutai.Location = New System.Drawing.Point(80, 167)
        Me.btnSoutai.Name = "btnSoutai"
        Me.btnSoutai.Size = New System.Drawing.Size(60, 50)
        Me.btnSoutai.TabIndex = 11
        Me.btnSoutai.Text = "早退"
        Me.btnSoutai.UseVisualStyleBackColor = False
        '
        'btnChikoku
        '
        Me.btnChikoku.BackColor = System.Drawing.Color.White
        Me.btnChikoku.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnChikoku.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnChikoku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChikoku.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChikoku.ForeColor = System.Drawing.Color.Black
        Me.btnChikoku.Location = New System.Drawing.Point(12, 167)
        Me.btnChikoku.Name = "btnChikoku"
        Me.btnChikoku.Size = New System.Drawing.Size(60, 50)
        Me.btnChikoku.TabIndex = 10
        Me.btnChikoku.Text = "遅刻"
        Me.btnChikoku.UseVisualStyleBackColor = False
        '
        'btnTeishiAll
        '
        Me.btnTeishiAll.BackColor = System.Drawing.Color.White
        Me.btnTeishiAll.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnTeishiAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnTeishiAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTeishiAll.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTeishiAll.ForeColor = System.Drawing.Color.Black
        Me.btnTeishiAll.Location = New System.Drawing.Point(216, 111)
        Me.btnTeishiAll.Name = "btnTeishiAll"
        Me.btnTeishiAll.Size = New System.Drawing.Size(60, 50)
        Me.btnTeishiAll.TabIndex = 9
        Me.btnTeishiAll.Text = "全員出停"
        Me.btnTeishiAll.UseVisualStyleBackColor = False
        '
        'btnTenNyuSyu
        '
        Me.btnTenNyuSyu.BackColor = System.Drawing.Color.White
        Me.btnTenNyuSyu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnTenNyuSyu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnTenNyuSyu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTenNyuSyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTenNyuSyu.ForeColor = System.Drawing.Color.Black
        Me.btnTenNyuSyu.Location = New System.Drawing.Point(148, 111)
        Me.btnTenNyuSyu.Name = "btnTenNyuSyu"
        Me.btnTenNyuSyu.Size = New System.Drawing.Size(60, 50)
        Me.btnTenNyuSyu.TabIndex = 8
        Me.btnTenNyuSyu.Text = "転入前転出後"
        Me.btnTenNyuSyu.UseVisualStyleBackColor = False
        '
        'btnKibiki
        '
        Me.btnKibiki.BackColor = System.Drawing.Color.White
        Me.btnKibiki.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnKibiki.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnKibiki.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKibiki.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKibiki.ForeColor = System.Drawing.Color.Black
        Me.btnKibiki.Location = New System.Drawing.Point(80, 111)
        Me.btnKibiki.Name = "btnKibiki"
        Me.btnKibiki.Size = New System.Drawing.Size(60, 50)
        Me.btnKibiki.TabIndex = 7
        Me.btnKibiki.Text = "忌引"
        Me.btnKibiki.UseVisualStyleBackColor = False
        '
        'btnTeishi
        '
        Me.btnTeishi.BackColor = System.Drawing.Color.White
        Me.btnTeishi.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnTeishi.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnTeishi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTeishi.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTeishi.ForeColor = System.Drawing.Color.Black
        Me.btnTeishi.Location = New System.Drawing.Point(12, 111)
        Me.btnTeishi.Name = "btnTeishi"
        Me.btnTeishi.Size = New System.Drawing.Size(60, 50)
        Me.btnTeishi.TabIndex = 6
        Me.btnTeishi.Text = "出席停止"
        Me.btnTeishi.UseVisualStyleBackColor = False
        '
        'btnSyusekiAll
        '
        Me.btnSyusekiAll.BackColor = System.Drawing.Color.White
        Me.btnSyusekiAll.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnSyusekiAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnSyusekiAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSyusekiAll.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSyusekiAll.ForeColor = System.Drawing.Color.Black
        Me.btnSyusekiAll.Location = New System.Drawing.Point(216, 53)
        Me.btnSyusekiAll.Name = "btnSyusekiAll"
        Me.btnSyusekiAll.Size = New System.Drawing.Size(60, 50)
        Me.btnSyusekiAll.TabIndex = 5
        Me.btnSyusekiAll.Text = "全員出席"
        Me.btnSyusekiAll.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.ImageName = "ポップアップ閉じる"
        Me.btnClose.Location = New System.Drawing.Point(97, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(91, 33)
        Me.btnClose.TabIndex = 106
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.BackColor = System.Drawing.Color.White
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Location = New System.Drawing.Point(4, 273)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(288, 62)
        Me.pnlBottom.TabIndex = 1
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnBack.BackColor = System.Drawing.Color.Transparent
        Me.btnBack.ImageName = "左"
        Me.btnBack.Location = New System.Drawing.Point(6, 3)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(6)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(33, 33)
        Me.btnBack.TabIndex = 53
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.ImageName = "右"
        Me.btnNext.Location = New System.Drawing.Point(260, 3)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(6)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(33, 33)
        Me.btnNext.TabIndex = 54
        '
        'F_TenkeyBo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(297, 339)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_TenkeyBo"
        Me.Tag = ""
        Me.Text = "　　１２月３１日（月）"
        Me.TitleString = "　　１２月３１日（月）"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSyuseki As ComControl.ComButton
    Friend WithEvents btnByouki As ComControl.ComButton
    Friend WithEvents btnJiko As ComControl.ComButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnClose As ComControl.ComHimaButton
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnTeishi As ComControl.ComButton
    Friend WithEvents btnSyusekiAll As ComControl.ComButton
    Friend WithEvents btnSoutai As ComControl.ComButton
    Friend WithEvents btnChikoku As ComControl.ComButton
    Friend WithEvents btnTeishiAll As ComControl.ComButton
    Friend WithEvents btnTenNyuSyu As ComControl.ComButton
    Friend WithEvents btnKibiki As ComControl.ComButton
    Friend WithEvents btnBack As ComControl.ComHimaButton
    Friend WithEvents btnNext As ComControl.ComHimaButton
    Friend WithEvents cmbJidoId As ComControl.ComClassicComboBox
    Friend WithEvents lblMeiboNo As System.Windows.Forms.Label
    Friend WithEvents btnChiSou As ComControl.ComButton
    Friend WithEvents btnBiko As ComControl.ComButton
End Class
