Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' The screen's controls: the term grid FpSpread1 (number, name, the ten items, the count) and
    ''' the year grid FpSpread2 (each item for terms 1-3 and the year, then the counts), three
    ''' heading rows each; the side panels with the input help, all ○ and clear, the cursor
    ''' direction, the year view with the display and transfer boxes, and the linkage buttons.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim items As String() = {"基本的な生活習慣", "健康・体力の向上", "自主・自律", "責任感", "創意工夫",
                                 "思いやり・協力", "生命尊重・自然愛護", "勤労・奉仕", "公正・公平", "公共心・公徳心"}
        ' Checking the default radio buttons raises their handlers, which must not act yet.
        Me._LoadFlag = True
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.FpSpread2 = New ComSpread.ComSpread()
        Me.FpSpread2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.btnAllMaru = New ComControl.ComHimaButton()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.ComHimaSubPanel2 = New ComControl.ComHimaSubPanel()
        Me.rdbCursor1 = New ComControl.ComRadioButton()
        Me.rdbCursor2 = New ComControl.ComRadioButton()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.pnlNenkan = New ComControl.ComHimaSubPanel()
        Me.rdbNenkan1 = New ComControl.ComRadioButton()
        Me.rdbNenkan2 = New ComControl.ComRadioButton()
        Me.chkDisp = New ComControl.ComCheckBox()
        Me.chkTenFlg = New ComControl.ComCheckBox()
        Me.btnPrintIchiran = New ComControl.ComHimaButton()
        Me.btnExcelIchiran = New ComControl.ComHimaButton()
        Me.btnExcelRW = New ComControl.ComHimaButton()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label7, Label15, Label14, Label10, Label9, Label8
        '
        Me.Label7.SetBounds(10, 2, 440, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "「○」を付けて、行動の記録を入力してください。"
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
        'FpSpread1
        '
        Me.FpSpread1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.Location = New System.Drawing.Point(8, 26)
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.Size = New System.Drawing.Size(862, 552)
        Me.FpSpread1.TabIndex = 1
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        '
        'FpSpread1_Sheet1: 番号, 児童氏名, 行動の記録 (items 1-10), 合計
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ColumnCount = 13
        Me.FpSpread1_Sheet1.RowCount = 4
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "番号"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "児童氏名"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Value = "行動の記録"
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ColumnSpan = 10
        Me.FpSpread1_Sheet1.Cells.Get(0, 12).Value = "合計"
        Me.FpSpread1_Sheet1.Cells.Get(0, 12).RowSpan = 3
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 32.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 120.0!
        For i As Integer = 0 To 9
            Me.FpSpread1_Sheet1.Cells.Get(1, 2 + i).Value = items(i)
            Me.FpSpread1_Sheet1.Cells.Get(1, 2 + i).RowSpan = 2
            Me.FpSpread1_Sheet1.Columns.Get(2 + i).Width = 62.0!
        Next
        Me.FpSpread1_Sheet1.Columns.Get(12).Width = 40.0!
        Me.FpSpread1_Sheet1.Rows.Get(0).Height = 22.0!
        Me.FpSpread1_Sheet1.Rows.Get(1).Height = 58.0!
        Me.FpSpread1_Sheet1.Rows.Get(2).Height = 20.0!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
        Me.FpSpread1_Sheet1.FrozenRowCount = 3
        '
        'FpSpread2
        '
        Me.FpSpread2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread2.Location = New System.Drawing.Point(8, 26)
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.Size = New System.Drawing.Size(862, 552)
        Me.FpSpread2.TabIndex = 2
        Me.FpSpread2.Visible = False
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread2_Sheet1})
        '
        'FpSpread2_Sheet1: 番号, 児童氏名, items 1-10 with the columns 1, 2, 3 and 年 each, 合計 1, 2, 3, 年
        '
        Me.FpSpread2_Sheet1.Reset()
        Me.FpSpread2_Sheet1.SheetName = "Sheet1"
        Me.FpSpread2_Sheet1.ColumnCount = 46
        Me.FpSpread2_Sheet1.RowCount = 4
        Me.FpSpread2_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread2_Sheet1.RowHeader.Visible = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Value = "番号"
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Value = "児童氏名"
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).RowSpan = 3
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Value = "行動の記録"
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ColumnSpan = 40
        Me.FpSpread2_Sheet1.Cells.Get(0, 42).Value = "合計"
        Me.FpSpread2_Sheet1.Cells.Get(0, 42).ColumnSpan = 4
        Me.FpSpread2_Sheet1.Cells.Get(0, 42).RowSpan = 2
        Me.FpSpread2_Sheet1.Columns.Get(0).Width = 32.0!
        Me.FpSpread2_Sheet1.Columns.Get(1).Width = 96.0!
        For i As Integer = 0 To 9
            Me.FpSpread2_Sheet1.Cells.Get(1, 2 + 4 * i).Value = items(i)
            Me.FpSpread2_Sheet1.Cells.Get(1, 2 + 4 * i).ColumnSpan = 4
            Me.FpSpread2_Sheet1.Cells.Get(2, 5 + 4 * i).Value = "年"
            For j As Integer = 0 To 3
                Me.FpSpread2_Sheet1.Columns.Get(2 + 4 * i + j).Width = 16.0!
            Next
        Next
        Me.FpSpread2_Sheet1.Cells.Get(2, 45).Value = "年"
        For j As Integer = 42 To 45
            Me.FpSpread2_Sheet1.Columns.Get(j).Width = 20.0!
        Next
        Me.FpSpread2_Sheet1.Rows.Get(0).Height = 22.0!
        Me.FpSpread2_Sheet1.Rows.Get(1).Height = 58.0!
        Me.FpSpread2_Sheet1.Rows.Get(2).Height = 20.0!
        Me.FpSpread2_Sheet1.FrozenColumnCount = 2
        Me.FpSpread2_Sheet1.FrozenRowCount = 3
        '
        'ComHimaSubPanel1: 入力方法の説明
        '
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Controls.Add(Me.Label70)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label68)
        Me.ComHimaSubPanel1.SetBounds(0, 0, 212, 74)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Title = "入力方法の説明"
        Me.ComHimaSubPanel1.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.緑
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(20, 30)
        Me.Label70.Name = "Label70"
        Me.Label70.Text = "「○」→マウスクリック"
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(75, 50)
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "またはZキー"
        '
        'btnAllMaru, btnClear
        '
        Me.btnAllMaru.SetBounds(14, 84, 184, 33)
        Me.btnAllMaru.Name = "btnAllMaru"
        Me.btnAllMaru.ImageName = "B_全て○"
        Me.btnAllMaru.TabIndex = 3
        Me.btnClear.SetBounds(14, 124, 184, 33)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.TabIndex = 4
        '
        'ComHimaSubPanel2: カーソルの方向
        '
        Me.ComHimaSubPanel2.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel2.Controls.Add(Me.rdbCursor1)
        Me.ComHimaSubPanel2.Controls.Add(Me.rdbCursor2)
        Me.ComHimaSubPanel2.Controls.Add(Me.Label73)
        Me.ComHimaSubPanel2.Controls.Add(Me.Label74)
        Me.ComHimaSubPanel2.SetBounds(0, 166, 212, 67)
        Me.ComHimaSubPanel2.Name = "ComHimaSubPanel2"
        Me.ComHimaSubPanel2.Title = "カーソルの方向"
        Me.rdbCursor1.Size = New System.Drawing.Size(44, 22)
        Me.rdbCursor1.Checked = True
        Me.rdbCursor1.Location = New System.Drawing.Point(24, 32)
        Me.rdbCursor1.Name = "rdbCursor1"
        Me.rdbCursor1.Text = "右"
        Me.rdbCursor2.Size = New System.Drawing.Size(44, 22)
        Me.rdbCursor2.Location = New System.Drawing.Point(112, 32)
        Me.rdbCursor2.Name = "rdbCursor2"
        Me.rdbCursor2.Text = "下"
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(70, 36)
        Me.Label73.Name = "Label73"
        Me.Label73.Text = "→"
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(158, 36)
        Me.Label74.Name = "Label74"
        Me.Label74.Text = "↓"
        '
        'pnlNenkan: 年間の表示 (the year only, or the terms and the year), 表示のみ, 転出者
        '
        Me.pnlNenkan.BackColor = System.Drawing.Color.White
        Me.pnlNenkan.Controls.Add(Me.rdbNenkan1)
        Me.pnlNenkan.Controls.Add(Me.rdbNenkan2)
        Me.pnlNenkan.Controls.Add(Me.chkDisp)
        Me.pnlNenkan.Controls.Add(Me.chkTenFlg)
        Me.pnlNenkan.SetBounds(0, 242, 212, 140)
        Me.pnlNenkan.Name = "pnlNenkan"
        Me.pnlNenkan.Title = "年間の表示"
        Me.rdbNenkan1.AutoSize = True
        Me.rdbNenkan1.Location = New System.Drawing.Point(20, 30)
        Me.rdbNenkan1.Name = "rdbNenkan1"
        Me.rdbNenkan1.Text = "年間のみ"
        Me.rdbNenkan2.AutoSize = True
        Me.rdbNenkan2.Checked = True
        Me.rdbNenkan2.Location = New System.Drawing.Point(20, 56)
        Me.rdbNenkan2.Name = "rdbNenkan2"
        Me.rdbNenkan2.Text = "全学期＋年間"
        Me.chkDisp.AutoSize = True
        Me.chkDisp.Location = New System.Drawing.Point(20, 88)
        Me.chkDisp.Name = "chkDisp"
        Me.chkDisp.Text = "表示のみ"
        Me.chkTenFlg.AutoSize = True
        Me.chkTenFlg.Location = New System.Drawing.Point(20, 112)
        Me.chkTenFlg.Name = "chkTenFlg"
        Me.chkTenFlg.Text = "転出した児童を表示しない"
        '
        'btnPrintIchiran, btnExcelIchiran, btnExcelRW
        '
        Me.btnPrintIchiran.SetBounds(14, 392, 184, 33)
        Me.btnPrintIchiran.Name = "btnPrintIchiran"
        Me.btnPrintIchiran.ImageName = "B_総括印刷"
        Me.btnExcelIchiran.SetBounds(14, 432, 184, 33)
        Me.btnExcelIchiran.Name = "btnExcelIchiran"
        Me.btnExcelIchiran.ImageName = "B_総括出力"
        Me.btnExcelRW.SetBounds(14, 472, 184, 33)
        Me.btnExcelRW.Name = "btnExcelRW"
        Me.btnExcelRW.ImageName = "B_Excel読込み・書込み"
        '
        'pnlFill, pnlRight
        '
        Me.pnlFill.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Label15, Me.Label14, Me.Label10, Me.Label9, Me.Label8, Me.FpSpread1, Me.FpSpread2})
        Me.pnlRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComHimaSubPanel1, Me.btnAllMaru, Me.btnClear, Me.ComHimaSubPanel2, Me.pnlNenkan, Me.btnPrintIchiran, Me.btnExcelIchiran, Me.btnExcelRW})
        '
        'F_JIDOU_KATSUDOI
        '
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.児童
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.ＳＴ児童活動
        Me.Name = "F_JIDOU_KATSUDOI"
        Me.Title = "行動の記録"
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me._LoadFlag = False

    End Sub

End Class
