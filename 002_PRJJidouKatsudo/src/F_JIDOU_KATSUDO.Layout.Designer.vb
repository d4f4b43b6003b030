Partial Public Class F_JIDOU_KATSUDO
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' The screen's controls: on the left the pupil list, beside it three owner-drawn tabs, 特別活動
    ''' (an activity name and ○ for 学級活動, 児童会活動, クラブ活動 and 学校行事, and the viewpoint
    ''' text), 出欠 (the term's or months' attendance figures and the term's remark, with the
    ''' remark pastes and the all-pupil screens) and 行動 (the ○ of the ten items and a remark);
    ''' on the right the input help, the activity buttons, the character count and the all-pupil
    ''' button of the shown tab.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim koudou As String() = {"基本的な生活習慣", "健康・体力の向上", "自主・自律", "責任感", "創意工夫",
                                  "思いやり・協力", "生命尊重・自然愛護", "勤労・奉仕", "公正・公平", "公共心・公徳心"}
        Me._LoadFlag = True
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lstJido = New ComControl.ComListJido()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lblKanten = New System.Windows.Forms.Label()
        Me.cmbGkatsu = New ComControl.ComClassicComboBox2()
        Me.cmbJkatsu = New ComControl.ComClassicComboBox2()
        Me.cmbCkatsu = New ComControl.ComClassicComboBox2()
        Me.cmbGyoji = New ComControl.ComClassicComboBox2()
        Me.txtGkatsuM = New ComControl.ComEdit()
        Me.txtJkatsuM = New ComControl.ComEdit()
        Me.txtCkatsuM = New ComControl.ComEdit()
        Me.txtGyojiM = New ComControl.ComEdit()
        Me.txtTKanten = New ComControl.ComEdit()
        Me.lblLinkTok1 = New System.Windows.Forms.Label()
        Me.lblLinkTok2 = New System.Windows.Forms.Label()
        Me.lblLinkTok3 = New System.Windows.Forms.Label()
        Me.lblLinkTok4 = New System.Windows.Forms.Label()
        Me.lblLinkTok5 = New System.Windows.Forms.Label()
        Me.btnKatsuEdit = New ComControl.ComHimaButton()
        Me.btnGakiPaste = New ComControl.ComHimaButton()
        Me.pnlFontControlMeya = New ComControl.ComHimaSubPanel()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.lblMeyasu = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.pnlSyusseki = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbSyuseki = New ComControl.ComClassicComboBox()
        Me.cmbMonth1 = New ComControl.ComClassicComboBox()
        Me.cmbMonth2 = New ComControl.ComClassicComboBox()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.lblJnichi = New System.Windows.Forms.Label()
        Me.lblTeishi = New System.Windows.Forms.Label()
        Me.lblKibiki = New System.Windows.Forms.Label()
        Me.lblYouSyuseki = New System.Windows.Forms.Label()
        Me.lblByouki = New System.Windows.Forms.Label()
        Me.lblJiko = New System.Windows.Forms.Label()
        Me.lblSyuseki = New System.Windows.Forms.Label()
        Me.lblChikoku = New System.Windows.Forms.Label()
        Me.lblSoutai = New System.Windows.Forms.Label()
        Me.txtJnichi = New ComControl.ComNumber()
        Me.txtTeishi = New ComControl.ComNumber()
        Me.txtKibiki = New ComControl.ComNumber()
        Me.txtYouSyuseki = New ComControl.ComNumber()
        Me.txtByouki = New ComControl.ComNumber()
        Me.txtJiko = New ComControl.ComNumber()
        Me.txtSyuseki = New ComControl.ComNumber()
        Me.txtChikoku = New ComControl.ComNumber()
        Me.txtSoutai = New ComControl.ComNumber()
        Me.lblSyuketsubiko = New System.Windows.Forms.Label()
        Me.txtBiko = New ComControl.ComEdit()
        Me.lblLinkSyu1 = New System.Windows.Forms.Label()
        Me.lblLinkSyu2 = New System.Windows.Forms.Label()
        Me.lblLinkSyu3 = New System.Windows.Forms.Label()
        Me.lblLinkSyu4 = New System.Windows.Forms.Label()
        Me.lblLinkSyu5 = New System.Windows.Forms.Label()
        Me.btnMonthPasteGaki = New ComControl.ComHimaButton()
        Me.btnGakiPasteNen = New ComControl.ComHimaButton()
        Me.pnlAllSyuseki = New ComControl.ComHimaSubPanel()
        Me.btnAllSyuseki = New ComControl.ComHimaButton()
        Me.pnlAllBiko = New ComControl.ComHimaSubPanel()
        Me.btnAllBiko = New ComControl.ComHimaButton()
        Me.lblKoudou1 = New System.Windows.Forms.Label()
        Me.lblKoudou2 = New System.Windows.Forms.Label()
        Me.lblKoudou3 = New System.Windows.Forms.Label()
        Me.lblKoudou4 = New System.Windows.Forms.Label()
        Me.lblKoudou5 = New System.Windows.Forms.Label()
        Me.lblKoudou6 = New System.Windows.Forms.Label()
        Me.lblKoudou7 = New System.Windows.Forms.Label()
        Me.lblKoudou8 = New System.Windows.Forms.Label()
        Me.lblKoudou9 = New System.Windows.Forms.Label()
        Me.lblKoudou10 = New System.Windows.Forms.Label()
        Me.txtKoudou1 = New ComControl.ComEdit()
        Me.txtKoudou2 = New ComControl.ComEdit()
        Me.txtKoudou3 = New ComControl.ComEdit()
        Me.txtKoudou4 = New ComControl.ComEdit()
        Me.txtKoudou5 = New ComControl.ComEdit()
        Me.txtKoudou6 = New ComControl.ComEdit()
        Me.txtKoudou7 = New ComControl.ComEdit()
        Me.txtKoudou8 = New ComControl.ComEdit()
        Me.txtKoudou9 = New ComControl.ComEdit()
        Me.txtKoudou10 = New ComControl.ComEdit()
        Me.lblKoudoubiko = New System.Windows.Forms.Label()
        Me.txtKoudoubiko = New ComControl.ComEdit()
        Me.lblLinkKou1 = New System.Windows.Forms.Label()
        Me.lblLinkKou2 = New System.Windows.Forms.Label()
        Me.lblLinkKou3 = New System.Windows.Forms.Label()
        Me.btnAllInput = New ComControl.ComHimaButton()
        Me.SuspendLayout()
        '
        'Label7, Label15, Label14, Label10, Label9, Label8
        '
        Me.Label7.SetBounds(10, 2, 440, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "児童を選び、記録を入力してください。"
        Me.Label15.SetBounds(560, 4, 16, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "※"
        Me.Label14.SetBounds(576, 4, 48, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Text = "通知表"
        Me.Label10.SetBounds(624, 4, 16, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "・"
        Me.Label9.SetBounds(640, 4, 60, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Text = "指導要録"
        Me.Label8.SetBounds(700, 4, 130, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "にリンクしています。"
        '
        'lstJido: the class's pupils
        '
        Me.lstJido.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lstJido.IntegralHeight = False
        Me.lstJido.ItemHeight = 20
        Me.lstJido.SetBounds(8, 48, 170, 532)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.TabIndex = 0
        '
        'TabControl1: owner-drawn tabs (TabControl1_DrawItem)
        '
        Me.TabControl1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.ItemSize = New System.Drawing.Size(140, 24)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.SetBounds(186, 24, 688, 556)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "特別活動の記録"
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "出欠の記録"
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "行動の記録"
        Me.TabPage3.Controls.Add(Me.Panel3)
        For Each p As System.Windows.Forms.Panel In {Me.Panel1, Me.Panel2, Me.Panel3}
            p.Dock = System.Windows.Forms.DockStyle.Fill
            p.BackColor = System.Drawing.Color.FromArgb(250, 250, 240)
        Next
        Me.Panel1.Name = "Panel1"
        Me.Panel2.Name = "Panel2"
        Me.Panel3.Name = "Panel3"
        '
        'Panel1 (特別活動): per activity its name, the ○ box and the link mark; then the viewpoint
        '
        Dim tokLabels As System.Windows.Forms.Label() = {Me.lbl4, Me.lbl5, Me.lbl6, Me.lbl7}
        Dim tokNames As String() = {"学級活動", "児童会活動", "クラブ活動", "学校行事"}
        Dim tokCombos As ComControl.ComClassicComboBox2() = {Me.cmbGkatsu, Me.cmbJkatsu, Me.cmbCkatsu, Me.cmbGyoji}
        Dim tokMarks As ComControl.ComEdit() = {Me.txtGkatsuM, Me.txtJkatsuM, Me.txtCkatsuM, Me.txtGyojiM}
        Dim tokLinks As System.Windows.Forms.Label() = {Me.lblLinkTok1, Me.lblLinkTok2, Me.lblLinkTok3, Me.lblLinkTok4, Me.lblLinkTok5}
        For i As Integer = 0 To 3
            Dim y As Integer = 24 + 44 * i
            tokLabels(i).SetBounds(20, y + 3, 110, 20)
            tokLabels(i).Name = "lbl" & (4 + i).ToString()
            tokLabels(i).Text = tokNames(i)
            tokCombos(i).SetBounds(136, y, 280, 24)
            tokCombos(i).DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
            tokCombos(i).TabIndex = 2 * i
            tokMarks(i).SetBounds(428, y, 36, 24)
            tokMarks(i).TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
            tokMarks(i).ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 200)
            tokMarks(i).MaxLength = 1
            tokMarks(i).TabIndex = 2 * i + 1
            Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {tokLabels(i), tokCombos(i), tokMarks(i)})
        Next
        Me.cmbGkatsu.Name = "cmbGkatsu"
        Me.cmbJkatsu.Name = "cmbJkatsu"
        Me.cmbCkatsu.Name = "cmbCkatsu"
        Me.cmbGyoji.Name = "cmbGyoji"
        Me.txtGkatsuM.Name = "txtGkatsuM"
        Me.txtJkatsuM.Name = "txtJkatsuM"
        Me.txtCkatsuM.Name = "txtCkatsuM"
        Me.txtGyojiM.Name = "txtGyojiM"
        Me.lblKanten.SetBounds(20, 206, 110, 20)
        Me.lblKanten.Name = "lblKanten"
        Me.lblKanten.Text = "観点"
        Me.txtTKanten.SetBounds(136, 204, 500, 150)
        Me.txtTKanten.Multiline = True
        Me.txtTKanten.MoveType = ComControl.ComEdit.遷移タイプ.なし
        Me.txtTKanten.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        Me.txtTKanten.Name = "txtTKanten"
        Me.txtTKanten.TabIndex = 8
        For i As Integer = 0 To 4
            tokLinks(i).SetBounds(470, If(i < 4, 27 + 44 * i, 207), 20, 20)
            tokLinks(i).Name = "lblLinkTok" & (i + 1).ToString()
        Next
        Me.lblLinkTok5.Left = 116
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblKanten, Me.txtTKanten, Me.lblLinkTok1, Me.lblLinkTok2,
                                                                       Me.lblLinkTok3, Me.lblLinkTok4, Me.lblLinkTok5})
        '
        'Panel2 (出欠): what is shown (term or months), the nine figures, the term's remark, the
        'remark pastes and the all-pupil screens
        '
        Me.pnlSyusseki.SetBounds(12, 12, 650, 36)
        Me.pnlSyusseki.Name = "pnlSyusseki"
        Me.Label20.SetBounds(8, 8, 60, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "表示"
        Me.cmbSyuseki.SetBounds(70, 4, 110, 24)
        Me.cmbSyuseki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyuseki.Name = "cmbSyuseki"
        Me.cmbSyuseki.TabIndex = 0
        Me.cmbMonth1.SetBounds(196, 4, 80, 24)
        Me.cmbMonth1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth1.Name = "cmbMonth1"
        Me.cmbMonth1.TabIndex = 1
        Me.cmbMonth2.SetBounds(300, 4, 80, 24)
        Me.cmbMonth2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth2.Name = "cmbMonth2"
        Me.cmbMonth2.TabIndex = 2
        Me.lblMonth.SetBounds(396, 8, 240, 20)
        Me.lblMonth.Name = "lblMonth"
        Dim wave As New System.Windows.Forms.Label With {.Text = "～", .AutoSize = True, .Location = New System.Drawing.Point(278, 8)}
        Me.pnlSyusseki.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label20, Me.cmbSyuseki, Me.cmbMonth1, wave, Me.cmbMonth2, Me.lblMonth})
        Me.Panel4.SetBounds(12, 56, 650, 170)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Dim syuLabels As System.Windows.Forms.Label() = {Me.lblJnichi, Me.lblTeishi, Me.lblKibiki, Me.lblYouSyuseki, Me.lblByouki,
                                                         Me.lblJiko, Me.lblSyuseki, Me.lblChikoku, Me.lblSoutai}
        Dim syuNames As String() = {"授業日数", "出停日数", "忌引日数", "要出席日数", "病気欠席", "事故欠席", "出席日数", "遅刻日数", "早退日数"}
        Dim syuBoxes As ComControl.ComNumber() = {Me.txtJnichi, Me.txtTeishi, Me.txtKibiki, Me.txtYouSyuseki, Me.txtByouki,
                                                  Me.txtJiko, Me.txtSyuseki, Me.txtChikoku, Me.txtSoutai}
        Dim syuIds As String() = {"Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai"}
        For i As Integer = 0 To 8
            Dim x As Integer = 12 + 210 * (i Mod 3)
            Dim y As Integer = 12 + 52 * (i \ 3)
            syuLabels(i).SetBounds(x, y + 3, 100, 20)
            syuLabels(i).Name = "lbl" & syuIds(i)
            syuLabels(i).Text = syuNames(i)
            syuBoxes(i).SetBounds(x + 104, y, 60, 24)
            syuBoxes(i).Name = "txt" & syuIds(i)
            syuBoxes(i).ReadOnly = True
            syuBoxes(i).TabStop = False
            syuBoxes(i).TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Right
            Me.Panel4.Controls.AddRange(New System.Windows.Forms.Control() {syuLabels(i), syuBoxes(i)})
        Next
        Me.lblSyuketsubiko.SetBounds(12, 240, 100, 20)
        Me.lblSyuketsubiko.Name = "lblSyuketsubiko"
        Me.lblSyuketsubiko.Text = "出欠の備考"
        Me.txtBiko.SetBounds(116, 238, 430, 110)
        Me.txtBiko.Multiline = True
        Me.txtBiko.MoveType = ComControl.ComEdit.遷移タイプ.なし
        Me.txtBiko.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        Me.txtBiko.Name = "txtBiko"
        Me.txtBiko.TabIndex = 3
        Dim syuLinks As System.Windows.Forms.Label() = {Me.lblLinkSyu1, Me.lblLinkSyu2, Me.lblLinkSyu3, Me.lblLinkSyu4, Me.lblLinkSyu5}
        For i As Integer = 0 To 4
            syuLinks(i).Name = "lblLinkSyu" & (i + 1).ToString()
        Next
        Me.lblLinkSyu1.SetBounds(0, 15, 12, 20)
        Me.lblLinkSyu2.SetBounds(0, 67, 12, 20)
        Me.lblLinkSyu3.SetBounds(0, 119, 12, 20)
        Me.Panel4.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLinkSyu1, Me.lblLinkSyu2, Me.lblLinkSyu3})
        Me.lblLinkSyu4.SetBounds(96, 240, 20, 20)
        Me.lblLinkSyu5.SetBounds(0, 0, 0, 0)
        Me.lblLinkSyu5.Visible = False
        Me.btnMonthPasteGaki.SetBounds(556, 238, 110, 50)
        Me.btnMonthPasteGaki.Name = "btnMonthPasteGaki"
        Me.btnMonthPasteGaki.Caption = "月の備考を" & vbCrLf & "学期に貼付"
        Me.btnMonthPasteGaki.TabIndex = 4
        Me.btnGakiPasteNen.SetBounds(556, 298, 110, 50)
        Me.btnGakiPasteNen.Name = "btnGakiPasteNen"
        Me.btnGakiPasteNen.Caption = "学期の備考を" & vbCrLf & "学年に貼付"
        Me.btnGakiPasteNen.TabIndex = 5
        Me.pnlAllSyuseki.SetBounds(12, 370, 320, 80)
        Me.pnlAllSyuseki.BackColor = System.Drawing.Color.White
        Me.pnlAllSyuseki.Name = "pnlAllSyuseki"
        Me.pnlAllSyuseki.Title = "全員の出欠（月別）"
        Me.pnlAllSyuseki.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.緑
        Me.btnAllSyuseki.SetBounds(60, 34, 200, 33)
        Me.btnAllSyuseki.Name = "btnAllSyuseki"
        Me.btnAllSyuseki.Caption = "全員の出欠を入力"
        Me.btnAllSyuseki.TabIndex = 6
        Me.pnlAllSyuseki.Controls.Add(Me.btnAllSyuseki)
        Me.pnlAllBiko.SetBounds(342, 370, 320, 80)
        Me.pnlAllBiko.BackColor = System.Drawing.Color.White
        Me.pnlAllBiko.Name = "pnlAllBiko"
        Me.pnlAllBiko.Title = "全員の出欠の備考"
        Me.pnlAllBiko.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.緑
        Me.btnAllBiko.SetBounds(60, 34, 200, 33)
        Me.btnAllBiko.Name = "btnAllBiko"
        Me.btnAllBiko.Caption = "全員の備考を入力"
        Me.btnAllBiko.TabIndex = 7
        Me.pnlAllBiko.Controls.Add(Me.btnAllBiko)
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlSyusseki, Me.Panel4, Me.lblSyuketsubiko, Me.lblLinkSyu4,
                                                                       Me.txtBiko, Me.btnMonthPasteGaki, Me.btnGakiPasteNen,
                                                                       Me.pnlAllSyuseki, Me.pnlAllBiko})
        '
        'Panel3 (行動): the ten items with their ○ boxes, and the remark
        '
        Dim kouLabels As System.Windows.Forms.Label() = {Me.lblKoudou1, Me.lblKoudou2, Me.lblKoudou3, Me.lblKoudou4, Me.lblKoudou5,
                                                         Me.lblKoudou6, Me.lblKoudou7, Me.lblKoudou8, Me.lblKoudou9, Me.lblKoudou10}
        Dim kouBoxes As ComControl.ComEdit() = {Me.txtKoudou1, Me.txtKoudou2, Me.txtKoudou3, Me.txtKoudou4, Me.txtKoudou5,
                                                Me.txtKoudou6, Me.txtKoudou7, Me.txtKoudou8, Me.txtKoudou9, Me.txtKoudou10}
        For i As Integer = 0 To 9
            Dim x As Integer = 20 + 320 * (i \ 5)
            Dim y As Integer = 24 + 40 * (i Mod 5)
            kouLabels(i).SetBounds(x, y + 3, 180, 20)
            kouLabels(i).Name = "lblKoudou" & (i + 1).ToString()
            kouLabels(i).Text = koudou(i)
            kouBoxes(i).SetBounds(x + 190, y, 36, 24)
            kouBoxes(i).Name = "txtKoudou" & (i + 1).ToString()
            kouBoxes(i).TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
            kouBoxes(i).ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 200)
            kouBoxes(i).MaxLength = 1
            kouBoxes(i).TabIndex = i
            Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {kouLabels(i), kouBoxes(i)})
        Next
        Me.lblLinkKou1.SetBounds(4, 27, 16, 20)
        Me.lblLinkKou1.Name = "lblLinkKou1"
        Me.lblLinkKou2.SetBounds(324, 27, 16, 20)
        Me.lblLinkKou2.Name = "lblLinkKou2"
        Me.lblKoudoubiko.SetBounds(20, 236, 100, 20)
        Me.lblKoudoubiko.Name = "lblKoudoubiko"
        Me.lblKoudoubiko.Text = "行動の備考"
        Me.lblLinkKou3.SetBounds(4, 236, 16, 20)
        Me.lblLinkKou3.Name = "lblLinkKou3"
        Me.txtKoudoubiko.SetBounds(124, 234, 500, 120)
        Me.txtKoudoubiko.Multiline = True
        Me.txtKoudoubiko.MoveType = ComControl.ComEdit.遷移タイプ.なし
        Me.txtKoudoubiko.ActiveBackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        Me.txtKoudoubiko.Name = "txtKoudoubiko"
        Me.txtKoudoubiko.TabIndex = 10
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLinkKou1, Me.lblLinkKou2, Me.lblLinkKou3,
                                                                       Me.lblKoudoubiko, Me.txtKoudoubiko})
        For Each l As System.Windows.Forms.Label In {Me.lblLinkTok1, Me.lblLinkTok2, Me.lblLinkTok3, Me.lblLinkTok4, Me.lblLinkTok5,
                                                     Me.lblLinkSyu1, Me.lblLinkSyu2, Me.lblLinkSyu3, Me.lblLinkSyu4,
                                                     Me.lblLinkKou1, Me.lblLinkKou2, Me.lblLinkKou3}
            l.Text = "※"
            l.Visible = False
        Next
        '
        'pnlRight: input help (ComHimaSubPanel1), the activity buttons (Panel5), the character count
        'of the viewpoint (pnlFontControlMeya) and the all-pupil screen of the shown tab (btnAllInput)
        '
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Controls.Add(Me.Label70)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label68)
        Me.ComHimaSubPanel1.SetBounds(0, 24, 212, 74)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Title = "入力方法の説明"
        Me.ComHimaSubPanel1.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.緑
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(20, 30)
        Me.Label70.Name = "Label70"
        Me.Label70.Text = "「○」→Zキー"
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(20, 50)
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "消す→Deleteキー"
        Me.Panel5.SetBounds(0, 108, 212, 86)
        Me.Panel5.Name = "Panel5"
        Me.btnGakiPaste.SetBounds(14, 4, 184, 33)
        Me.btnGakiPaste.Name = "btnGakiPaste"
        Me.btnGakiPaste.ImageName = "前学期の貼り付け"
        Me.btnGakiPaste.TabIndex = 4
        Me.btnKatsuEdit.SetBounds(14, 44, 184, 33)
        Me.btnKatsuEdit.Name = "btnKatsuEdit"
        Me.btnKatsuEdit.ImageName = "活動名の編集"
        Me.btnKatsuEdit.TabIndex = 5
        Me.Panel5.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnGakiPaste, Me.btnKatsuEdit})
        Me.pnlFontControlMeya.BackColor = System.Drawing.Color.White
        Me.pnlFontControlMeya.Controls.Add(Me.Label73)
        Me.pnlFontControlMeya.Controls.Add(Me.lblMeyasu)
        Me.pnlFontControlMeya.Controls.Add(Me.Label74)
        Me.pnlFontControlMeya.SetBounds(0, 204, 212, 60)
        Me.pnlFontControlMeya.Name = "pnlFontControlMeya"
        Me.pnlFontControlMeya.Title = "観点の文字数"
        Me.Label73.SetBounds(16, 32, 60, 20)
        Me.Label73.Name = "Label73"
        Me.Label73.Text = "入力："
        Me.lblMeyasu.SetBounds(76, 32, 60, 20)
        Me.lblMeyasu.Name = "lblMeyasu"
        Me.lblMeyasu.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMeyasu.Text = "0"
        Me.Label74.SetBounds(140, 32, 60, 20)
        Me.Label74.Name = "Label74"
        Me.Label74.Text = "文字"
        Me.btnAllInput.SetBounds(14, 540, 184, 33)
        Me.btnAllInput.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnAllInput.Name = "btnAllInput"
        Me.btnAllInput.Caption = "全員の入力"
        Me.btnAllInput.TabIndex = 6
        '
        'pnlFill, pnlRight
        '
        Me.pnlFill.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Label15, Me.Label14, Me.Label10, Me.Label9, Me.Label8,
                                                                         Me.lstJido, Me.TabControl1})
        Me.pnlRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComHimaSubPanel1, Me.Panel5, Me.pnlFontControlMeya, Me.btnAllInput})
        '
        'F_JIDOU_KATSUDO
        '
        Me.b = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 200, 200))
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.児童
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.ＳＴ児童活動
        Me.btnPrint.Visible = False
        Me.btnExcel.Visible = False
        Me.Name = "F_JIDOU_KATSUDO"
        Me.Title = "児童活動"
        Me.ResumeLayout(False)
        Me._LoadFlag = False

    End Sub

End Class
