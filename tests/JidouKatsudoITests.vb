Imports System.Reflection
Imports ComDB.DBGlobal
Imports ComLib.DB
Imports ComShare.GL
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' 行動の記録 (F_JIDOU_KATSUDOI) driven through its own handlers, shown under Xvfb, on the sample
''' database: teacher T001, class C0201 (ten pupils, the tenth, J020110, transferred; no marks in
''' the sample). Each test starts with no marks and no saved settings of the screen; message boxes
''' are answered Yes from a timer.
''' </summary>
<Collection("Forms")>
Public Class JidouKatsudoITests
    Implements IDisposable

    ''' <summary>
    ''' Three rows come before the pupils, so the ten pupils fill rows 3 to 12; two more rows
    ''' follow, and the last holds the class counts (see LastRow).
    ''' </summary>
    Private Const ROW1 As Integer = 3            ' first pupil row (J020101)
    ''' <summary>
    ''' Since item i sits at column 1 + i, the ten items fill columns 2 to 11, so COL_K1 + 9 is item
    ''' 10 and the pupil's count follows it.
    ''' </summary>
    Private Const COL_K1 As Integer = 2          ' term grid: item i is column 1 + i, the count 12
    Private Const COL_SUM As Integer = 12

    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop, which a modal dialog keeps running, so
    ''' Answer reaches dialogs while the test is blocked in the handler that showed them.
    ''' </summary>
    Private ReadOnly _Timer As New Timer With {.Interval = 30}
    ''' <summary>
    ''' Counts the message boxes answered Yes; the all-marks test expects 2 after its two buttons.
    ''' </summary>
    Private _Messages As Integer
    ''' <summary>
    ''' Stays Nothing until a seal dialog shows, which lets a test assert that the dialog never
    ''' opened.
    ''' </summary>
    Private _Kenin As ComDialog.ComKenin
    Private _KeninCount As String              ' set: the seal dialog is answered OK with this count
    Private _Report As GrapeCity.ActiveReports.SectionReport
    Private _Book As String                    ' set: the Excel read/write dialog writes (or reads) this book
    Private _ReadBook As Boolean
    Private _Findings As ListViewItem()
    Private _Form As F_JIDOU_KATSUDOI

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this signs in to C0201 and restores the data
    ''' before every test; the timer starts only after that setup.
    ''' </summary>
    Public Sub New()
        SignIn("C0201", 1)
        G_DB = New clsDB()
        CleanUp()
        AddHandler _Timer.Tick, AddressOf Answer
        _Timer.Start()
    End Sub

    ''' <summary>
    ''' The timer stops first so no tick reaches a disposed form; CleanUp then removes whatever the
    ''' test saved.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Stop()
        If _Form IsNot Nothing Then _Form.Dispose()
        CleanUp()
    End Sub

    ''' <summary>Takes out what the screen saves, and loads the teacher's settings afresh.</summary>
    Private Shared Sub CleanUp()
        ' The LIKE pattern takes every pupil id beginning J0201, which covers the class's pupils,
        ' and the print defaults stored under the three titles, one of them the KeninSido seal
        ' count checked by the print test.
        Exec({"DELETE FROM D_JIDO_INFO WHERE JidoId LIKE 'J0201%'",
              "DELETE FROM M_PRINT_DEFAULT WHERE Title IN ('F_JIDOU_KATSUDOI', 'F_KoumuSidoL', 'KeninSido')"})
        LoadTeacher()
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' The open forms are copied to an array first, because answering a dialog can close it and
    ''' change Application.OpenForms during the loop; only visible modal forms are answered, and
    ''' setting DialogResult ends that form's ShowDialog with the result.
    ''' </summary>
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            ' Message boxes are recognised by type name alone.
            If f.GetType().Name = "MessageBoxForm" Then
                _Messages += 1
                f.DialogResult = DialogResult.Yes
            ElseIf TypeOf f Is ComDialog.ComKenin Then
                _Kenin = CType(f, ComDialog.ComKenin)
                ' With no count set the seal dialog is cancelled; otherwise the count is chosen in
                ' its combo and OK is pressed, as a user would.
                If _KeninCount Is Nothing Then
                    f.DialogResult = DialogResult.Cancel
                Else
                    CType(f.Controls.Find("cmbKenin", True)(0), ComboBox).SelectedValue = _KeninCount
                    CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                End If
            ElseIf TypeOf f Is PRJ_ExcelReadWrite.F_ReadWriteSelect Then
                Dim rw = CType(f, PRJ_ExcelReadWrite.F_ReadWriteSelect)
                ' The dialog's own ReadBook or WriteBook runs by reflection on _Book; P_Result
                ' then carries _ReadBook, so the screen sees True after a read and False after a
                ' write.
                rw.GetType().GetMethod(If(_ReadBook, "ReadBook", "WriteBook"), ANY).Invoke(rw, {_Book})
                rw.P_Result = _ReadBook
                f.DialogResult = DialogResult.OK
            ElseIf TypeOf f Is PRJ_KoumuRenkei.F_KoumuAyumiL Then
                ' The list's items are copied before Close, so the test can inspect them after the
                ' dialog is gone.
                _Findings = CType(f.Controls.Find("lvwList", True)(0), ListView).Items.Cast(Of ListViewItem)().ToArray()
                f.Close()
            ElseIf TypeOf f Is ComReport.ComViewer Then
                ' The report is kept before printing, and the viewer is closed after the print
                ' button, so the print test can check both the report and the printed file.
                _Report = CType(f, ComReport.ComViewer).Report
                CType(f.Controls.Find("btnPrint", True)(0), Button).PerformClick()
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' NonPublic lets Member and Run reach the form's private controls, fields and handlers.
    ''' </summary>
    Private Const ANY As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A field, property or control of the form.</summary>
    Private Function Member(Of T)(ByVal name As String) As T
        ' GetField and GetProperty do not return private members declared on a base type, so each
        ' class up the chain is searched with DeclaredOnly; at each level a field wins over a
        ' property, and a name found nowhere throws MissingMemberException.
        Dim ty As Type = _Form.GetType()
        Do While ty IsNot Nothing
            Dim f As FieldInfo = ty.GetField(name, ANY Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return CType(f.GetValue(_Form), T)
            Dim p As PropertyInfo = ty.GetProperty(name, ANY Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return CType(p.GetValue(_Form), T)
            ty = ty.BaseType
        Loop
        Throw New MissingMemberException(name)
    End Function

    ''' <summary>Runs a handler or method of the form.</summary>
    Private Sub Run(ByVal name As String, ByVal ParamArray args() As Object)
        ' The method is matched by name and argument count only, and the first match is taken;
        ' DoEvents afterwards lets posted work such as repaints finish before the test asserts.
        Dim m As MethodInfo = _Form.GetType().GetMethods(ANY).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        m.Invoke(_Form, args)
        Application.DoEvents()
    End Sub

    Private Function Grid(ByVal name As String) As ComSpread.ComSpread
        Return Member(Of ComSpread.ComSpread)(name)
    End Function

    Private Function Sheet(ByVal name As String) As FarPoint.Win.Spread.SheetView
        Return Grid(name).ActiveSheet
    End Function

    ''' <summary>Starts the screen in the mode, as the program's start does.</summary>
    Private Function Start(ByVal mode As F_JIDOU_KATSUDOI.起動モード) As F_JIDOU_KATSUDOI
        ' The form is kept in _Form so Member, Run and Dispose act on it; DoEvents after Show lets
        ' its load work run before the test reads it.
        _Form = New F_JIDOU_KATSUDOI()
        _Form.ExecMode = mode
        _Form.Show()
        Application.DoEvents()
        Return _Form
    End Function

    ''' <summary>A new start of the program: the teacher's settings read again, the screen opened.</summary>
    Private Sub Restart(Optional ByVal mode As F_JIDOU_KATSUDOI.起動モード = F_JIDOU_KATSUDOI.起動モード.児童情報)
        ' The teacher's settings for T001 and 2026 are rebuilt between Connect and DisConnect, and
        ' the Finally disconnects even if construction throws; Start then puts the new form in
        ' _Form in place of the one the test closed.
        G_DB.Connect()
        Try
            G_TC = New ComTeacher.TC(G_DB, "T001", 2026)
        Finally
            G_DB.DisConnect(True)
        End Try
        Start(mode)
    End Sub

    ''' <summary>A left click on the cell of the grid ("FpSpread1" or "FpSpread2").</summary>
    Private Sub ClickCell(ByVal name As String, ByVal r As Integer, ByVal c As Integer)
        ' The click event carries no cell, so the cell is made active first and the handler finds
        ' it there; the mouse position passed is 0,0.
        Sheet(name).SetActiveCell(r, c)
        Run(name & "_EditingControlClick", Grid(name), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>The Z key on the cell of the term grid; returns whether the key was taken.</summary>
    Private Function KeyZ(ByVal r As Integer, ByVal c As Integer) As Boolean
        Sheet("FpSpread1").SetActiveCell(r, c)
        ' The handler marks a key it takes by setting SuppressKeyPress, and that flag is what KeyZ
        ' returns.
        Dim e As New KeyEventArgs(Keys.Z)
        Run("FpSpread1_CustomEditingControlKeyDown", Grid("FpSpread1"), e)
        Return e.SuppressKeyPress
    End Function

    Private Function Counts(ByVal name As String, ByVal row As Integer, ByVal ParamArray cols() As Integer) As String()
        ' Cell Text is read, so an empty cell compares as an empty string and the counts compare
        ' as their digits.
        Return cols.Select(Function(c) Sheet(name).Cells(row, c).Text).ToArray()
    End Function

    Private Function LastRow(ByVal name As String) As Integer
        Return Sheet(name).RowCount - 1
    End Function
#End Region

    <Theory>
    <InlineData(F_JIDOU_KATSUDOI.起動モード.児童情報)>
    <InlineData(F_JIDOU_KATSUDOI.起動モード.通知表)>
    <InlineData(F_JIDOU_KATSUDOI.起動モード.指導要録)>
    <InlineData(F_JIDOU_KATSUDOI.起動モード.校務支援連携_指導要録)>
    Public Sub Click_and_Z_mark_and_count_per_pupil_and_class(ByVal mode As F_JIDOU_KATSUDOI.起動モード)
        ' All four start modes must show 3 + 10 + 2 = 15 rows, with every pupil present.
        Start(mode)
        Dim s = Sheet("FpSpread1")
        Assert.Equal(3 + 10 + 2, s.RowCount)
        Assert.Equal("中村　悠真", s.Cells(ROW1, 1).Text)
        ' Item 1 is marked for the first pupil, while the second pupil's mark is put on and then
        ' taken off; Z then marks item 5 of the first pupil.
        ClickCell("FpSpread1", ROW1, COL_K1)
        ClickCell("FpSpread1", ROW1 + 1, COL_K1)
        ClickCell("FpSpread1", ROW1 + 1, COL_K1)               ' a second click takes the mark off
        Assert.True(KeyZ(ROW1, COL_K1 + 4))
        Assert.Equal(COL_K1 + 5, s.ActiveColumnIndex)            ' and moves right
        ' Worked result: the first pupil has items 1 and 5, count 2; the second has none, count 0;
        ' the class row counts 1 for item 1, 0 for item 2, 1 for item 5 and 2 in all.
        Assert.Equal({"○", "", "", "", "○"}, Counts("FpSpread1", ROW1, COL_K1, COL_K1 + 1, COL_K1 + 2, COL_K1 + 3, COL_K1 + 4))
        Assert.Equal("", s.Cells(ROW1 + 1, COL_K1).Text)
        Assert.Equal("2", s.Cells(ROW1, COL_SUM).Text)
        Assert.Equal("0", s.Cells(ROW1 + 1, COL_SUM).Text)
        Assert.Equal({"1", "0", "1", "2"}, Counts("FpSpread1", LastRow("FpSpread1"), COL_K1, COL_K1 + 1, COL_K1 + 4, COL_SUM))
        Dim press As New KeyPressEventArgs("a"c)
        Run("FpSpread1_CustomEditingControlKeyPress", Grid("FpSpread1"), press)
        Assert.True(press.Handled)                               ' any other key is refused
    End Sub

    <Fact>
    Public Sub Paste_takes_only_the_mark()
        Start(F_JIDOU_KATSUDOI.起動モード.児童情報)
        ' The paste starts at the first pupil's item 1: tabs split the columns and the line feed
        ' moves to the next pupil.
        Sheet("FpSpread1").SetActiveCell(ROW1, COL_K1)
        Dim paste As MethodInfo = GetType(ComSpread.ComSpread).GetMethod("Paste", ANY)
        paste.Invoke(Grid("FpSpread1"), {"○" & vbTab & "×" & vbTab & "○" & vbLf & "a" & vbTab & "○"})
        ' Only ○ is taken: × on item 2 and "a" on the second pupil's item 1 leave blanks, so the
        ' pupils count 2 and 1 and the class row counts 1, 1, 1 and 3.
        Assert.Equal({"○", "", "○", "2"}, Counts("FpSpread1", ROW1, COL_K1, COL_K1 + 1, COL_K1 + 2, COL_SUM))
        Assert.Equal({"", "○", "1"}, Counts("FpSpread1", ROW1 + 1, COL_K1, COL_K1 + 1, COL_SUM))
        Assert.Equal({"1", "1", "1", "3"}, Counts("FpSpread1", LastRow("FpSpread1"), COL_K1, COL_K1 + 1, COL_K1 + 2, COL_SUM))
    End Sub

    <Fact>
    Public Sub All_marks_and_clear_on_the_term_grid()
        Start(F_JIDOU_KATSUDOI.起動モード.児童情報)
        ' Marking all gives ten items to each of ten pupils, so every pupil counts 10, every item
        ' 10, and the class 100.
        Click(Member(Of Control)("btnAllMaru"))
        Assert.Equal("10", Sheet("FpSpread1").Cells(ROW1 + 9, COL_SUM).Text)
        Assert.Equal({"10", "10", "100"}, Counts("FpSpread1", LastRow("FpSpread1"), COL_K1, COL_K1 + 9, COL_SUM))
        ' Clear empties the cells and brings the counts back to 0; the confirmations answered Yes
        ' along the way bring _Messages to 2.
        Click(Member(Of Control)("btnClear"))
        Assert.Equal("", Sheet("FpSpread1").Cells(ROW1, COL_K1).Text)
        Assert.Equal({"0", "0"}, Counts("FpSpread1", LastRow("FpSpread1"), COL_K1, COL_SUM))
        Assert.Equal(2, _Messages)
    End Sub

    ' Year grid: item i has the columns 4i-2 (term 1), 4i-1, 4i and 4i+1 (the year); the counts 42 to 45.
    <Fact>
    Public Sub Year_view_shows_terms_one_to_three_and_the_year()
        Start(F_JIDOU_KATSUDOI.起動モード.児童情報)
        ' Term 1 item 1 is marked first so the year grid has a term cell to show.
        ClickCell("FpSpread1", ROW1, COL_K1)                   ' term 1, item 1
        ' Choosing 9 in cmbGaki swaps the term grid for the year grid.
        Member(Of ComboBox)("cmbGaki").SelectedValue = 9
        Application.DoEvents()
        Assert.True(Grid("FpSpread2").Visible)
        Assert.False(Grid("FpSpread1").Visible)
        Dim y = Sheet("FpSpread2")
        Assert.Equal("○", y.Cells(ROW1, 2).Text)
        ' Column 42 is the term-1 count, 1 for the one mark; term cells are locked while year
        ' cells, such as column 5 for item 1, stay editable.
        Assert.Equal("1", y.Cells(ROW1, 42).Text)
        Assert.True(y.Cells(ROW1, 2).Locked)
        Assert.False(y.Cells(ROW1, 5).Locked)
        Click(Member(Of Control)("btnAllMaru"))                ' only the year's cells
        ' The first pupil now has year marks in columns 5 through 41 and a year count of 10, while
        ' the term-1 count stays 1; the class row reads 1 and 100.
        Assert.Equal({"○", "○", "○", "1", "10"}, Counts("FpSpread2", ROW1, 2, 5, 41, 42, 45))
        Assert.Equal({"", "0", "10"}, Counts("FpSpread2", ROW1 + 1, 2, 42, 45))
        Assert.Equal({"1", "100"}, Counts("FpSpread2", LastRow("FpSpread2"), 42, 45))
        Click(Member(Of Control)("btnClear"))
        ' Clear takes only the year marks: term 1 item 1 keeps its ○ and its count of 1, while the
        ' year count falls to 0.
        Assert.Equal({"○", "", "1", "0"}, Counts("FpSpread2", ROW1, 2, 5, 42, 45))
        Member(Of RadioButton)("rdbNenkan1").Checked = True     ' the year alone, on the term grid
        Application.DoEvents()
        ' The term grid returns, showing the year's cleared marks, so item 1 is blank.
        Assert.True(Grid("FpSpread1").Visible)
        Assert.Equal("", Sheet("FpSpread1").Cells(ROW1, COL_K1).Text)
    End Sub

    <Fact>
    Public Sub Display_only_locks_the_marks()
        ' With chkDisp ticked a click leaves the cell blank; once it is unticked, the same click
        ' marks it.
        Start(F_JIDOU_KATSUDOI.起動モード.校務支援連携_指導要録)
        Member(Of CheckBox)("chkDisp").Checked = True
        Application.DoEvents()
        ClickCell("FpSpread1", ROW1, COL_K1)
        Assert.Equal("", Sheet("FpSpread1").Cells(ROW1, COL_K1).Text)
        Member(Of CheckBox)("chkDisp").Checked = False
        Application.DoEvents()
        ClickCell("FpSpread1", ROW1, COL_K1)
        Assert.Equal("○", Sheet("FpSpread1").Cells(ROW1, COL_K1).Text)
    End Sub

    <Fact>
    Public Sub Transferred_pupils_are_hidden_on_request_in_linkage_mode()
        Start(F_JIDOU_KATSUDOI.起動モード.校務支援連携_指導要録)
        ' Hiding transferred pupils removes J020110, leaving 3 + 9 + 2 = 14 rows; column 1's Tag
        ' holds each pupil's id.
        Member(Of CheckBox)("chkTenFlg").Checked = True
        Application.DoEvents()
        Dim s = Sheet("FpSpread1")
        Assert.Equal(3 + 9 + 2, s.RowCount)
        Assert.DoesNotContain("J020110", Enumerable.Range(ROW1, 9).Select(Function(r) CStr(s.Cells(r, 1).Tag)))
        Click(Member(Of Control)("btnClose"))                  ' the choice is kept
        ' After the restart the box is still ticked and the pupil still hidden; unticking puts
        ' J020110 back as the tenth pupil at ROW1 + 9.
        Restart(F_JIDOU_KATSUDOI.起動モード.校務支援連携_指導要録)
        Assert.True(Member(Of CheckBox)("chkTenFlg").Checked)
        Assert.Equal(3 + 9 + 2, Sheet("FpSpread1").RowCount)
        Member(Of CheckBox)("chkTenFlg").Checked = False
        Application.DoEvents()
        Assert.Equal("J020110", Sheet("FpSpread1").Cells(ROW1 + 9, 1).Tag)
    End Sub

    <Fact>
    Public Sub Cursor_direction_moves_down_and_is_kept()
        Start(F_JIDOU_KATSUDOI.起動モード.児童情報)
        ' With rdbCursor2 chosen, Z moves the active cell down one row instead of right, and
        ' closing then restarting shows the choice was stored.
        Member(Of RadioButton)("rdbCursor2").Checked = True
        KeyZ(ROW1, COL_K1)
        Assert.Equal(ROW1 + 1, Sheet("FpSpread1").ActiveRowIndex)
        Click(Member(Of Control)("btnClose"))
        Restart()
        Assert.True(Member(Of RadioButton)("rdbCursor2").Checked)
    End Sub

    <Fact>
    Public Sub Closing_saves_and_a_new_start_shows_the_marks()
        Start(F_JIDOU_KATSUDOI.起動モード.児童情報)
        ' Item 10 of the third pupil is marked; closing saves it, and the new start reads it back
        ' with class counts of 1 for item 10 and 1 in all.
        ClickCell("FpSpread1", ROW1 + 2, COL_K1 + 9)
        Click(Member(Of Control)("btnClose"))
        Assert.False(_Form.Visible)
        Restart()
        Assert.Equal("○", Sheet("FpSpread1").Cells(ROW1 + 2, COL_K1 + 9).Text)
        Assert.Equal({"1", "1"}, Counts("FpSpread1", LastRow("FpSpread1"), COL_K1 + 9, COL_SUM))
    End Sub

    <Fact>
    Public Sub Linkage_Excel_stops_when_the_host_cancels()
        Start(F_JIDOU_KATSUDOI.起動モード.校務支援連携_指導要録)
        Dim asked As ComClass.CL = Nothing
        Dim cancel As Boolean = True
        ' The handler records the class the screen passes and cancels while cancel is True.
        AddHandler _Form.校務支援連携指導要録, Sub(tcn, cl, tenFlg, e)
                                                 asked = cl
                                                 e.Cancel = cancel
                                             End Sub
        Click(Member(Of Control)("btnExcel"))
        Assert.Same(_Form.C_CL, asked)
        ' Cancelled, the export never reaches the seal dialog; once allowed, the dialog opens with
        ' both linkage flags set, and Answer cancels it because _KeninCount is unset.
        Assert.Null(_Kenin)                                      ' the host cancelled: nothing is written
        cancel = False
        Click(Member(Of Control)("btnExcel"))
        Assert.True(_Kenin.P_校務支援行動の記録)                   ' the linkage file: no seal boxes
        Assert.True(_Kenin.P_C4)
    End Sub

    <Fact>
    Public Sub Guidance_print_asks_the_seals_and_prints_the_class()
        ' PrintFolder comes from the config and is resolved under the base directory; the images
        ' already there are listed so that Except leaves only this print's image, and exactly one
        ' is expected.
        Dim folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Configuration.ConfigurationManager.AppSettings("PrintFolder"))
        IO.Directory.CreateDirectory(folder)
        Dim before As String() = IO.Directory.GetFiles(folder, "*行動の記録_*.png")
        Start(F_JIDOU_KATSUDOI.起動モード.指導要録)
        ClickCell("FpSpread1", ROW1, COL_K1)
        ' Answer picks 2 in the seal dialog and presses OK.
        _KeninCount = "2"
        Click(Member(Of Control)("btnPrint"))
        Dim printed = IO.Directory.GetFiles(folder, "*行動の記録_*.png").Except(before).ToArray()
        Assert.Single(printed)
        ' The count 2 reaches the report and is stored as the teacher's KeninSido default; the
        ' report's first data row carries the ○ from the click.
        Assert.Equal(2, CType(_Report, R_Jidou_KatsudoIGaki_SIDO).m_intKeninsu)
        Assert.Equal("2", G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido").S01)
        Assert.Equal("○", CType(_Report.DataSource, DataTable).Rows(0)("Koudou1"))
        For Each f In printed
            IO.File.Delete(f)
        Next
    End Sub

    <Fact>
    Public Sub Excel_write_and_read_back_reloads_the_marks()
        Start(F_JIDOU_KATSUDOI.起動モード.校務支援連携_指導要録)
        ClickCell("FpSpread1", ROW1, COL_K1)
        ' The template is copied to a unique temporary book, which Answer passes to WriteBook
        ' while _ReadBook is False.
        _Book = IO.Path.Combine(IO.Path.GetTempPath(), "jki_" & Guid.NewGuid().ToString("N") & ".xlsx")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template", "行動の記録一覧表.xlsx"), _Book)
        Click(Member(Of Control)("btnExcelRW"))                 ' saves, then writes the book
        Dim xls As New ComControl.ComExcel()
        xls.OpenBook(_Book, "")
        ' C5 holds the first pupil's item 1, so the book's rows follow the pupils from row 5 and
        ' its columns follow the items from C.
        Assert.Equal("○", xls.Cell("C5").Value)
        xls.Cell("C5").Value = ""
        xls.Cell("D6").Value = "○"
        xls.Cell("E6").Value = "×"                             ' not a mark
        xls.CloseBook(True)
        ' With _ReadBook True the second press reads the edited book: the cleared C5 removes the
        ' first pupil's mark, D6 marks the second pupil's item 2, and the × in E6 leaves item 3
        ' blank, for counts 0 and 1.
        _ReadBook = True
        Click(Member(Of Control)("btnExcelRW"))
        Assert.Equal({"", "", "0"}, Counts("FpSpread1", ROW1, COL_K1, COL_K1 + 1, COL_SUM))
        Assert.Equal({"○", "", "1"}, Counts("FpSpread1", ROW1 + 1, COL_K1 + 1, COL_K1 + 2, COL_SUM))
        IO.File.Delete(_Book)
    End Sub

    <Fact>
    Public Sub Findings_list_saves_first_and_shows_the_year()
        ' Setting G_Gaki to 9 before the start opens the screen on the year grid, where column 5
        ' is item 1 of the year.
        clsGlobal.G_Gaki = 9
        Start(F_JIDOU_KATSUDOI.起動モード.校務支援連携_指導要録)
        ClickCell("FpSpread2", ROW1, 5)                         ' item 1 of the year
        ' Answer copies the list's items and closes it; all ten pupils are listed, the first with
        ' ○ for item 1.
        Click(Member(Of Control)("btnSyoken"))
        Assert.Equal(10, _Findings.Length)
        Assert.Equal({"中村　悠真", "○", ""}, {_Findings(0).SubItems(1).Text, _Findings(0).SubItems(2).Text, _Findings(0).SubItems(3).Text})
        ' The database already holds Koudou1 ○ for the year, which shows the screen saved before
        ' the list opened.
        G_DB.Connect()
        Try
            Assert.Equal("○", G_DB.Fill("SELECT Koudou1 FROM D_JIDO_INFO WHERE JidoId = 'J020101' AND Gaki = 9").Rows(0)(0))
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

End Class
