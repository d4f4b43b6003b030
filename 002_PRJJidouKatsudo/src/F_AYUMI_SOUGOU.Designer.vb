Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' The screen's controls: two owner-drawn tabs, 特別活動の記録 (the term grid FpSpread1: number,
    ''' name, then activity name and ○ for 学級活動, 児童会活動, クラブ活動 and 学校行事; the year grid
    ''' FpSpread2: the ○ of terms 1-3 and the year for each) and 総合所見 (FpSpread3: number, name,
    ''' findings), three heading rows each; on the right the input help, the paste and activity-name
    ''' buttons, and for the findings the preview, auto-font and character-count panels.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim cats As String() = {"学級活動", "児童会活動", "クラブ活動", "学校行事"}
        Me._LoadFlag = True
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.FpSpread2 = New ComSpread.ComSpread()
        Me.FpSpread2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.FpSpread3 = New ComSpread.ComSpread()
        Me.FpSpread3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblTab = New System.Windows.Forms.Label()
        Me.pnlInput = New ComControl.ComHimaSubPanel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.btnGakiPaste = New ComControl.ComHimaButton()
        Me.btnWordChanged = New ComControl.ComHimaButton()
        Me.pnlImagePreviewTok = New ComControl.ComHimaSubPanel()
        Me.chkImagePreviewTok = New ComControl.ComCheckBox()
        Me.pnlFontControlTok = New ComControl.ComHimaSubPanel()
        Me.chkFontControlTok = New ComControl.ComCheckBox()
        Me.pnlFontControlMeya = New ComControl.ComHimaSubPanel()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.lblCounterTok = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label7, Label15, Label14, Label10, Label9, Label8
        '
        Me.Label7.SetBounds(10, 2, 440, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "活動名を選び、「○」を付けてください。"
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
        'TabControl1: owner-drawn tabs (TabControl1_DrawItem)
        '
        Me.TabControl1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.ItemSize = New System.Drawing.Size(140, 24)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.SetBounds(8, 24, 866, 556)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "特別活動の記録"
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "総合所見"
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Controls.Add(Me.FpSpread1)
        Me.Panel1.Controls.Add(Me.FpSpread2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Controls.Add(Me.FpSpread3)
        '
        'FpSpread1: 番号, 児童氏名, for each activity its name and ○ (the term)
        '
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.TabIndex = 1
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ColumnCount = 10
        Me.FpSpread1_Sheet1.RowCount = 3
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "番号"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "児童氏名"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Value = "特別活動の記録"
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ColumnSpan = 8
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 32.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 120.0!
        For i As Integer = 0 To 3
            Me.FpSpread1_Sheet1.Cells.Get(1, 2 + 2 * i).Value = cats(i)
            Me.FpSpread1_Sheet1.Cells.Get(1, 2 + 2 * i).ColumnSpan = 2
            Me.FpSpread1_Sheet1.Cells.Get(2, 2 + 2 * i).Value = "活動名"
            Me.FpSpread1_Sheet1.Cells.Get(2, 3 + 2 * i).Value = "○"
            Me.FpSpread1_Sheet1.Columns.Get(2 + 2 * i).Width = 140.0!
            Me.FpSpread1_Sheet1.Columns.Get(3 + 2 * i).Width = 32.0!
        Next
        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
        Me.FpSpread1_Sheet1.FrozenRowCount = 3
        '
        'FpSpread2: 番号, 児童氏名, for each activity the ○ of terms 1, 2, 3 and the year
        '
        Me.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread2.EditModePermanent = True
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.TabIndex = 2
        Me.FpSpread2.Visible = False
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread2_Sheet1})
        Me.FpSpread2_Sheet1.Reset()
        Me.FpSpread2_Sheet1.SheetName = "Sheet1"
        Me.FpSpread2_Sheet1.ColumnCount = 18
        Me.FpSpread2_Sheet1.RowCount = 3
        Me.FpSpread2_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread2_Sheet1.RowHeader.Visible = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Value = "番号"
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Value = "児童氏名"
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Value = "特別活動の記録"
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ColumnSpan = 16
        Me.FpSpread2_Sheet1.Columns.Get(0).Width = 32.0!
        Me.FpSpread2_Sheet1.Columns.Get(1).Width = 120.0!
        For i As Integer = 0 To 3
            Me.FpSpread2_Sheet1.Cells.Get(1, 2 + 4 * i).Value = cats(i)
            Me.FpSpread2_Sheet1.Cells.Get(1, 2 + 4 * i).ColumnSpan = 4
            Me.FpSpread2_Sheet1.Cells.Get(2, 2 + 4 * i).Value = "1"
            Me.FpSpread2_Sheet1.Cells.Get(2, 3 + 4 * i).Value = "2"
            Me.FpSpread2_Sheet1.Cells.Get(2, 4 + 4 * i).Value = "3"
            Me.FpSpread2_Sheet1.Cells.Get(2, 5 + 4 * i).Value = "年"
            For j As Integer = 0 To 3
                Me.FpSpread2_Sheet1.Columns.Get(2 + 4 * i + j).Width = 36.0!
            Next
        Next
        Me.FpSpread2_Sheet1.FrozenColumnCount = 2
        Me.FpSpread2_Sheet1.FrozenRowCount = 3
        '
        'FpSpread3: 番号, 児童氏名, 総合所見
        '
        Me.FpSpread3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread3.Name = "FpSpread3"
        Me.FpSpread3.TabIndex = 3
        Me.FpSpread3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread3_Sheet1})
        Me.FpSpread3_Sheet1.Reset()
        Me.FpSpread3_Sheet1.SheetName = "Sheet1"
        Me.FpSpread3_Sheet1.ColumnCount = 3
        Me.FpSpread3_Sheet1.RowCount = 3
        Me.FpSpread3_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread3_Sheet1.RowHeader.Visible = False
        Me.FpSpread3_Sheet1.Cells.Get(0, 0).Value = "番号"
        Me.FpSpread3_Sheet1.Cells.Get(0, 0).RowSpan = 3
        Me.FpSpread3_Sheet1.Cells.Get(0, 1).Value = "児童氏名"
        Me.FpSpread3_Sheet1.Cells.Get(0, 1).RowSpan = 3
        Me.FpSpread3_Sheet1.Cells.Get(0, 2).Value = "総合所見"
        Me.FpSpread3_Sheet1.Cells.Get(0, 2).RowSpan = 3
        Me.FpSpread3_Sheet1.Columns.Get(0).Width = 32.0!
        Me.FpSpread3_Sheet1.Columns.Get(1).Width = 120.0!
        Me.FpSpread3_Sheet1.Columns.Get(2).Width = 660.0!
        Me.FpSpread3_Sheet1.FrozenColumnCount = 2
        Me.FpSpread3_Sheet1.FrozenRowCount = 3
        For Each sh As FarPoint.Win.Spread.SheetView In {Me.FpSpread1_Sheet1, Me.FpSpread2_Sheet1, Me.FpSpread3_Sheet1}
            sh.Rows.Get(0).Height = 22.0!
            sh.Rows.Get(1).Height = 22.0!
            sh.Rows.Get(2).Height = 22.0!
        Next
        '
        'lblTab: what the shown tab is for
        '
        Me.lblTab.SetBounds(8, 0, 198, 20)
        Me.lblTab.Name = "lblTab"
        Me.lblTab.Font = New System.Drawing.Font(Me.lblTab.Font, System.Drawing.FontStyle.Bold)
        '
        'pnlInput: 入力方法の説明
        '
        Me.pnlInput.BackColor = System.Drawing.Color.White
        Me.pnlInput.Controls.Add(Me.Label70)
        Me.pnlInput.Controls.Add(Me.Label68)
        Me.pnlInput.SetBounds(0, 24, 212, 74)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Title = "入力方法の説明"
        Me.pnlInput.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.緑
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(20, 30)
        Me.Label70.Name = "Label70"
        Me.Label70.Text = "「○」→マウスクリック"
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(75, 50)
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "またはZキー"
        '
        'btnGakiPaste, btnWordChanged
        '
        Me.btnGakiPaste.SetBounds(14, 108, 184, 33)
        Me.btnGakiPaste.Name = "btnGakiPaste"
        Me.btnGakiPaste.ImageName = "前学期の貼り付け"
        Me.btnGakiPaste.TabIndex = 4
        Me.btnWordChanged.SetBounds(14, 148, 184, 33)
        Me.btnWordChanged.Name = "btnWordChanged"
        Me.btnWordChanged.ImageName = "活動名の編集"
        Me.btnWordChanged.TabIndex = 5
        '
        'pnlImagePreviewTok, pnlFontControlTok, pnlFontControlMeya (総合所見, 通知表)
        '
        Me.pnlImagePreviewTok.BackColor = System.Drawing.Color.White
        Me.pnlImagePreviewTok.Controls.Add(Me.chkImagePreviewTok)
        Me.pnlImagePreviewTok.SetBounds(0, 24, 212, 60)
        Me.pnlImagePreviewTok.Name = "pnlImagePreviewTok"
        Me.pnlImagePreviewTok.Title = "プレビュー"
        Me.chkImagePreviewTok.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkImagePreviewTok.SetBounds(56, 28, 100, 26)
        Me.chkImagePreviewTok.Name = "chkImagePreviewTok"
        Me.chkImagePreviewTok.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkImagePreviewTok.Text = "ＯＦＦ"
        Me.pnlFontControlTok.BackColor = System.Drawing.Color.White
        Me.pnlFontControlTok.Controls.Add(Me.chkFontControlTok)
        Me.pnlFontControlTok.SetBounds(0, 92, 212, 60)
        Me.pnlFontControlTok.Name = "pnlFontControlTok"
        Me.pnlFontControlTok.Title = "文字の自動調整"
        Me.chkFontControlTok.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFontControlTok.SetBounds(56, 28, 100, 26)
        Me.chkFontControlTok.Name = "chkFontControlTok"
        Me.chkFontControlTok.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkFontControlTok.Text = "ＯＦＦ"
        Me.pnlFontControlMeya.BackColor = System.Drawing.Color.White
        Me.pnlFontControlMeya.Controls.Add(Me.Label73)
        Me.pnlFontControlMeya.Controls.Add(Me.lblCounterTok)
        Me.pnlFontControlMeya.Controls.Add(Me.Label74)
        Me.pnlFontControlMeya.SetBounds(0, 160, 212, 60)
        Me.pnlFontControlMeya.Name = "pnlFontControlMeya"
        Me.pnlFontControlMeya.Title = "文字数"
        Me.Label73.SetBounds(16, 32, 60, 20)
        Me.Label73.Name = "Label73"
        Me.Label73.Text = "入力："
        Me.lblCounterTok.SetBounds(76, 32, 60, 20)
        Me.lblCounterTok.Name = "lblCounterTok"
        Me.lblCounterTok.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCounterTok.Text = "0"
        Me.Label74.SetBounds(140, 32, 60, 20)
        Me.Label74.Name = "Label74"
        Me.Label74.Text = "文字"
        '
        'pnlFill, pnlRight
        '
        Me.pnlFill.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Label15, Me.Label14, Me.Label10, Me.Label9, Me.Label8, Me.TabControl1})
        Me.pnlRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTab, Me.pnlInput, Me.btnGakiPaste, Me.btnWordChanged,
                                                                          Me.pnlImagePreviewTok, Me.pnlFontControlTok, Me.pnlFontControlMeya})
        '
        'F_AYUMI_SOUGOU
        '
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.児童
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.ＳＴ児童活動
        Me.Name = "F_AYUMI_SOUGOU"
        Me.Title = "特別活動の記録"
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me._LoadFlag = False

    End Sub

End Class
