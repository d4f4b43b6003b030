Imports System.Reflection
Imports ComDB.DBGlobal
Imports ComLib.DB
Imports ComShare.GL
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' 出席簿 学期・年間集計 (F_SYUKETSU_SUM) opened as the register opens it (its C_CL and C_TCN handed
''' in, the launch mode by number), shown under Xvfb on the sample database: teacher T001, class
''' C0101 (daily rows for April), C0201 for a transferred pupil. Dialogs are answered from a timer:
''' message boxes with Yes, the paste options as the test says (OK, or closed).
''' </summary>
<Collection("Forms")>
Public Class SyuketsuSumTests
    Implements IDisposable

    ''' <summary>
    ''' Tests the term and year summary screen by opening it with class and teacher objects loaded
    ''' from the database as the register does, then comparing its totals grid with sums of the
    ''' daily rows and its remarks grid with the screen's per-term remark data. A timer started in
    ''' the constructor checks the open forms every 30 ms and answers modal dialogs: message boxes
    ''' with Yes, and the paste options dialog as _PasteAll and _PasteCancel say, which tests set
    ''' before clicking. Each test keeps its one screen in _Form, which Dispose disposes after
    ''' stopping the timer. CleanUp runs before and after every test to put back C0101's per-term
    ''' records, which closing the screen rewrites. Block and DbDays return the same ten figures in
    ''' the same order, so a grid block and the database compare as arrays.
    ''' </summary>
    Private Const ROW1 As Integer = 2           ' row of the first pupil (J010101)
    ''' <summary>
    ''' Block 1 spans columns 12 to 21 (1 + 1*10 + 1 onward), and block 0 holds the sum of the later
    ''' blocks.
    ''' </summary>
    Private Const COL_BLOCK0 As Integer = 1     ' block b of the totals grid: COL_BLOCK0 + b * 10 + 1 .. + 10
    Private Const COL_B_BIKO As Integer = 12

    Private ReadOnly _Timer As New Timer With {.Interval = 30}
    ''' <summary>
    ''' Read by Answer on each tick: True checks rdbZenin so the paste covers every pupil, and
    ''' _PasteCancel closes the dialog instead of pressing OK.
    ''' </summary>
    Private _PasteAll As Boolean
    Private _PasteCancel As Boolean
    Private _Form As F_SYUKETSU_SUM

    Public Sub New()
        clsGlobal.G_TeacherId = "T001"
        clsGlobal.G_Nendo = 2026
        LoadTeacher()
        CleanUp()
        ' The timer is started last, so ticks only meet dialogs that the tests open.
        AddHandler _Timer.Tick, AddressOf Answer
        _Timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer first keeps a tick from reaching a form that is being disposed.
        _Timer.Stop()
        If _Form IsNot Nothing Then _Form.Dispose()
        CleanUp()
    End Sub

    ''' <summary>Puts back the sample's per-term records of C0101, which closing the screen rewrites.</summary>
    Private Shared Sub CleanUp()
        ' Deletes every per-term record of the J0101 pupils and inserts only two term-1 rows, so
        ' every other pupil and term starts with an empty remark, which the paste tests rely on.
        Exec({"DELETE FROM D_JIDO_INFO WHERE JidoId LIKE 'J0101%'",
              "INSERT INTO D_JIDO_INFO (JidoId, Gaki, Koudou1, Koudou2, Koudou5, Gkatsu, GkatsuM, Biko) VALUES " &
                         "('J010101', 1, '○', '○', '', '01', '係活動に熱心に取り組んだ。', '元気に登校している。'), " &
                         "('J010102', 1, '', '○', '○', '02', '', '体調を崩しがち。')"})
    End Sub

#Region "Helpers"
    ''' <summary>Answers the modal dialog open now: message boxes Yes, the paste options as _PasteAll.</summary>
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        ' The open forms are copied first because answering a dialog closes it and changes the
        ' collection.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            ' Hidden and modeless forms, such as the screen itself, are passed over.
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                f.DialogResult = DialogResult.Yes
            ElseIf TypeOf f Is PRJ_Sido.F_PasteOption Then
                ' Set on every answer, so once a test sets _PasteAll to True, every later paste in
                ' that test covers all pupils.
                CType(Member(f, "rdbZenin"), RadioButton).Checked = _PasteAll
                Click(f, If(_PasteCancel, "btnClose", "btnOK"))
            End If
        Next
    End Sub

    Private Function Spread(ByVal name As String) As FarPoint.Win.Spread.SheetView
        Return CType(Member(_Form, name), ComSpread.ComSpread).ActiveSheet
    End Function

    ''' <summary>Opens the screen as the register does: class data handed in, modes by number.</summary>
    Private Function Open(ByVal classId As String, ByVal gaki As Integer, ByVal mode As Integer, Optional ByVal disp As Integer = 0) As F_SYUKETSU_SUM
        clsGlobal.G_ClassId = classId
        clsGlobal.G_Gaki = gaki
        Dim cl As New ComClass.CL()
        Dim tcn As ComTeacher.TCN
        ' Both objects load over one connection, which the Finally block always releases.
        G_DB.Connect()
        Try
            tcn = New ComTeacher.TCN(G_DB, classId)
            cl.LoadData("T001", classId, ComShare.CS.clsCst.メニューNO._4)
        Finally
            G_DB.DisConnect(True)
        End Try
        _Form = New F_SYUKETSU_SUM()
        ' The numbers are cast straight to the screen's enums, as the register numbers them.
        _Form.ExecMode = CType(mode, F_SYUKETSU_SUM.起動モード)
        _Form.DispMode = CType(disp, F_SYUKETSU_SUM.表示モード)
        _Form.C_TCN = tcn
        _Form.C_CL = cl
        _Form.Show()
        ' Lets the screen's load and any dialog it opens run before the test reads the grids.
        Application.DoEvents()
        Return _Form
    End Function

    ''' <summary>Block b of a pupil's row: 授業日数 停止 忌引 要出席 欠席 病気 事故 出席 遅刻 早退 (empty = 0).</summary>
    Private Function Block(ByVal row As Integer, ByVal b As Integer) As Integer()
        Dim s = Spread("FpSpread")
        ' Empty cells count as 0, which matches the zeros DbDays returns for a month with no daily
        ' rows.
        Return Enumerable.Range(COL_BLOCK0 + b * 10 + 1, 10).Select(Function(c) ComShare.clsUtil.gfncEmptyCnvInt(s.Cells(row, c).Value)).ToArray()
    End Function

    ''' <summary>The same ten figures summed from the register's daily rows in the database.</summary>
    Private Shared Function DbDays(ByVal jidoId As String, ByVal where As String, ByVal ParamArray values() As Object) As Integer()
        G_DB.Connect()
        Try
            ' The fifth figure (欠席) is Byouki plus Jiko. COALESCE turns an empty match into zeros.
            ' The pupil id is @p0 and the caller's values follow as @p1 onward.
            Dim dt As DataTable = G_DB.Fill("SELECT COALESCE(SUM(Jnichi),0), COALESCE(SUM(Teishi),0), COALESCE(SUM(Kibiki),0), " &
                "COALESCE(SUM(YouSyuseki),0), COALESCE(SUM(Byouki+Jiko),0), COALESCE(SUM(Byouki),0), COALESCE(SUM(Jiko),0), " &
                "COALESCE(SUM(Syuseki),0), COALESCE(SUM(Chikoku),0), COALESCE(SUM(Soutai),0) FROM D_SYUSSEKI_D WHERE JidoId = @p0 AND " & where,
                {CObj(jidoId)}.Concat(values).ToArray())
            ' An aggregate query returns exactly one row, so row 0 always exists.
            Return dt.Rows(0).ItemArray.Select(Function(v) CInt(v)).ToArray()
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function

    Private Shared Function Plus(ByVal a As Integer(), ByVal b As Integer()) As Integer()
        ' Adds the arrays element by element; both hold ten figures here.
        Return a.Zip(b, Function(x, y) x + y).ToArray()
    End Function

    Private Function Biko(ByVal gaki As Integer, ByVal jidoId As String) As String
        ' Reads the screen's data in memory, not the database, so it shows what the screen holds
        ' before any save.
        Return _Form.C_CL.L_JD_INFO.FindData(gaki, jidoId).Biko
    End Function

    Private Sub SelectRow(ByVal row As Integer)
        ' The one-pupil pastes act on the pupil of the active remarks row.
        Spread("FpSpreadBko").SetActiveCell(row, COL_B_BIKO)
        Application.DoEvents()
    End Sub
#End Region

    ' Term 1 is April to July; the register has daily rows for April. J010102: two days ill, one late.
    <Fact>
    Public Sub The_term_view_shows_each_month_and_their_sum_as_the_term()
        Open("C0101", 1, 2, 1)                          ' 2: 指導要録, as the register numbers it
        Dim s = Spread("FpSpread")
        ' The term view has one sum block and four month blocks (April to July): 1 + 5*10 = 51
        ' columns.
        Assert.Equal(COL_BLOCK0 + 5 * 10 + 1, s.ColumnCount)
        Assert.Equal(2 + 10, s.RowCount)
        Assert.Equal("４月", s.Cells(0, COL_BLOCK0 + 10 + 1).Value)
        For row As Integer = ROW1 To s.RowCount - 1
            Dim jidoId As String = CStr(s.Cells(row, 1).Tag)
            Dim sum As Integer() = New Integer(9) {}
            ' Each month block must equal the database sum for that month, and block 0 must equal
            ' the sum of the four.
            For b As Integer = 1 To 4
                Dim month As Integer = {4, 5, 6, 7}(b - 1)
                Assert.Equal(DbDays(jidoId, "Gaki = 1 AND Month = @p1", ComShare.clsUtil.GetMonthVal(month)), Block(row, b))
                sum = Plus(sum, Block(row, b))
            Next
            Assert.Equal(sum, Block(row, 0))
        Next
        ' J010102 in April: 18 school days, 2 days ill so 2 absent, 16 present (18 - 2), and 1
        ' late.
        Assert.Equal({18, 0, 0, 18, 2, 2, 0, 16, 1, 0}, Block(ROW1 + 1, 1))        ' April
        Assert.Equal({18, 0, 0, 18, 2, 2, 0, 16, 1, 0}, Block(ROW1 + 1, 0))
        Assert.False(CType(Member(_Form, "pnlImagePreviewSbk"), Control).Visible)     ' shown in 通知表 only
    End Sub

    <Fact>
    Public Sub The_year_view_shows_each_term_and_their_sum_as_the_year()
        ' Term 9 is the year view: one sum block and three term blocks, 41 columns.
        Open("C0101", 9, 0)
        Dim s = Spread("FpSpread")
        Assert.Equal(COL_BLOCK0 + 4 * 10 + 1, s.ColumnCount)
        For row As Integer = ROW1 To s.RowCount - 1
            Dim jidoId As String = CStr(s.Cells(row, 1).Tag)
            Dim sum As Integer() = New Integer(9) {}
            For b As Integer = 1 To 3
                Assert.Equal(DbDays(jidoId, "Gaki = @p1", b), Block(row, b))
                sum = Plus(sum, Block(row, b))
            Next
            Assert.Equal(sum, Block(row, 0))
        Next
    End Sub

    <Fact>
    Public Sub In_report_card_mode_a_transferred_pupil_is_greyed()
        Open("C0201", 1, 1)                             ' 1: 通知表
        Dim s = Spread("FpSpread")
        ' Only row ROW1+9, the transferred pupil, is painted grey, and its remark cell is locked.
        Assert.Equal(Color.FromArgb(225, 225, 225).ToArgb(), s.Cells(ROW1 + 9, 0).BackColor.ToArgb())
        Assert.NotEqual(Color.FromArgb(225, 225, 225).ToArgb(), s.Cells(ROW1 + 8, 0).BackColor.ToArgb())
        Assert.True(Spread("FpSpreadBko").Cells(ROW1 + 9, COL_B_BIKO).Locked)
    End Sub

    <Fact>
    Public Sub In_report_card_mode_the_remark_shows_in_the_preview_while_it_is_on()
        Open("C0101", 1, 1, 1)
        Dim chk As CheckBox = CType(Member(_Form, "chkImagePreviewSbk"), CheckBox)
        Dim preview As Form = CType(Member(_Form, "_ImagePreview"), Form)
        chk.Checked = True
        SelectRow(ROW1)
        Dim sp As Object = Member(_Form, "FpSpreadBko")
        ' The preview's visibility follows the checkbox each time the remarks grid is entered.
        CallHandler(_Form, "FpSpreadBko_Enter", sp, EventArgs.Empty)
        Assert.True(preview.Visible)
        Assert.NotNull(CType(preview, PRJ_Preview.F_ImagePreview).Image)
        chk.Checked = False
        CallHandler(_Form, "FpSpreadBko_Enter", sp, EventArgs.Empty)
        Assert.False(preview.Visible)
    End Sub

    <Fact>
    Public Sub The_switch_and_a_term_change_keep_what_was_typed()
        Open("C0101", 1, 0)
        ' The remarks view of a term shows the month-to-term paste button, and only the year view
        ' shows the term-to-year one.
        Click(_Form, "rdbDisp2")
        Assert.False(CType(Member(_Form, "FpSpread"), Control).Visible)
        Assert.True(CType(Member(_Form, "FpSpreadBko"), Control).Visible)
        Assert.True(CType(Member(_Form, "btnMonthPasteGaki"), Control).Visible)
        Assert.False(CType(Member(_Form, "btnGakiPasteNen"), Control).Visible)
        Dim b = Spread("FpSpreadBko")
        Assert.Equal("体調を崩しがち。", b.Cells(ROW1 + 1, COL_B_BIKO).Value)
        Assert.Equal("18", CStr(b.Cells(ROW1 + 1, 2).Value))         ' the term's 授業日数 beside it
        b.Cells(ROW1, COL_B_BIKO).Text = "よく発言する。"
        Click(_Form, "rdbDisp1")
        Assert.True(CType(Member(_Form, "FpSpread"), Control).Visible)
        ' Switching back to the totals grid has already stored the typed remark in term 1 of the
        ' screen's data.
        Assert.Equal("よく発言する。", Biko(1, "J010101"))
        ' A term change keeps what was typed with the term it was typed in.
        Click(_Form, "rdbDisp2")
        Spread("FpSpreadBko").Cells(ROW1 + 1, COL_B_BIKO).Text = "欠席が減った。"
        ' Moving to the year keeps the typed remark under term 1 and reloads the grid, where
        ' J010102's year remark is empty.
        CType(Member(_Form, "cmbGaki"), ComboBox).SelectedValue = 9
        Application.DoEvents()
        Assert.Equal("欠席が減った。", Biko(1, "J010102"))
        Assert.Equal("", CStr(Spread("FpSpreadBko").Cells(ROW1 + 1, COL_B_BIKO).Value))
        Assert.True(CType(Member(_Form, "btnGakiPasteNen"), Control).Visible)
    End Sub

    <Fact>
    Public Sub Monthly_remarks_paste_into_the_term_for_one_pupil_or_all()
        Open("C0101", 1, 0, 1)
        SelectRow(ROW1 + 1)                             ' J010102
        Click(_Form, "btnMonthPasteGaki")
        ' The April remark is added after the existing term remark, separated by CRLF, and only
        ' for the selected pupil.
        Assert.Equal("体調を崩しがち。" & vbCrLf & "４月：8日・9日 発熱のため欠席", Biko(1, "J010102"))
        Assert.Equal("", Biko(1, "J010104"))
        Assert.Equal(Biko(1, "J010102"), Spread("FpSpreadBko").Cells(ROW1 + 1, COL_B_BIKO).Value)
        _PasteAll = True
        Click(_Form, "btnMonthPasteGaki")
        Assert.Equal("４月：17日 忌引", Biko(1, "J010104"))
        ' The second paste covers all pupils, so J010102 gets the April line a second time while
        ' J010101's remark stays as it was.
        Assert.Equal("体調を崩しがち。" & vbCrLf & "４月：8日・9日 発熱のため欠席" & vbCrLf & "４月：8日・9日 発熱のため欠席", Biko(1, "J010102"))
        Assert.Equal("元気に登校している。", Biko(1, "J010101"))
    End Sub

    <Fact>
    Public Sub Term_remarks_paste_into_the_year_for_one_pupil_or_all()
        Open("C0101", 9, 0, 1)
        Assert.True(CType(Member(_Form, "btnGakiPasteNen"), Control).Visible)
        SelectRow(ROW1)
        _PasteCancel = True
        ' Closing the paste dialog pastes nothing.
        Click(_Form, "btnGakiPasteNen")
        Assert.Equal("", Biko(9, "J010101"))
        _PasteCancel = False
        Click(_Form, "btnGakiPasteNen")
        Assert.Equal("元気に登校している。", Biko(9, "J010101"))
        Assert.Equal("", Biko(9, "J010102"))
        _PasteAll = True
        Click(_Form, "btnGakiPasteNen")
        Assert.Equal("元気に登校している。" & vbCrLf & "元気に登校している。", Biko(9, "J010101"))
        ' The single paste filled only J010101. The all-pupil paste added J010101's term-1 remark
        ' a second time and filled J010102.
        Assert.Equal("体調を崩しがち。", Biko(9, "J010102"))
        Assert.Equal("体調を崩しがち。", Spread("FpSpreadBko").Cells(ROW1 + 1, COL_B_BIKO).Value)
    End Sub

    <Fact>
    Public Sub Clear_empties_the_remarks_and_closing_saves_them()
        Open("C0101", 1, 0, 1)
        ' Clear empties the remarks but leaves the school-day figures beside them.
        Click(_Form, "btnClear")
        Dim b = Spread("FpSpreadBko")
        Assert.Equal("", CStr(b.Cells(ROW1, COL_B_BIKO).Value))
        Assert.Equal("18", CStr(b.Cells(ROW1, 2).Value))
        b.Cells(ROW1 + 2, COL_B_BIKO).Text = "図書係。"
        Click(_Form, "btnClose")
        Assert.False(_Form.Visible)
        G_DB.Connect()
        Try
            ' After closing, the term-1 records hold the remarks just typed and the term's 18
            ' school days.
            Dim dt As DataTable = G_DB.Fill("SELECT JidoId, Biko, Jnichi FROM D_JIDO_INFO WHERE Gaki = 1 AND JidoId LIKE 'J0101%' ORDER BY JidoId")
            Assert.Equal({"", "", "図書係。"}, dt.Rows.Cast(Of DataRow).Take(3).Select(Function(r) CStr(r("Biko"))))
            Assert.Equal(18, CInt(dt.Rows(0)("Jnichi")))
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

End Class
