Imports System.Reflection
Imports ComDB.DBGlobal
Imports ComLib.DB
Imports ComShare.GL
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' 特別活動の記録・総合所見 (F_AYUMI_SOUGOU) and its dialogs (F_KATSUDO_PASTE, F_AyumiCmbList)
''' driven through their own handlers (the grids' cells through mouse and key messages), shown
''' under Xvfb, on the sample database: teacher T001
''' (activity names 学級委員, 図書係 ... in M_TC_KOMOKU), class C0201 (ten pupils). Each test starts
''' with no records of the class, no findings, the sample's activity names and no saved settings;
''' message boxes are answered Yes from a timer, which also works the dialogs as Dialog says.
''' </summary>
<Collection("Forms")>
Public Class AyumiSougouTests
    Implements IDisposable

    Private Const ROW1 As Integer = 3            ' first pupil row (J020101)
    Private Const COL_G As Integer = 2           ' term grid: 学級活動 name, then its ○; 児童会活動 4, 5; クラブ活動 6, 7; 学校行事 8, 9
    Private Const COL_GM As Integer = 3
    Private Const COL_J As Integer = 4
    Private Const COL_JM As Integer = 5
    Private Const COL_TSYOKEN As Integer = 2

    Private ReadOnly _Timer As New Timer With {.Interval = 30}
    Private _Messages As Integer
    Private _Form As F_AYUMI_SOUGOU
    ''' <summary>What the timer does with F_KATSUDO_PASTE or F_AyumiCmbList when it opens.</summary>
    Private Dialog As Action(Of Form)
    ''' <summary>The file the timer gives the save dialog.</summary>
    Private SaveAs As String
    Private _Report As GrapeCity.ActiveReports.SectionReport
    Private _ReportData As DataTable

    Public Sub New()
        SignIn("C0201", 1)
        G_DB = New clsDB()
        CleanUp()
        AddHandler _Timer.Tick, AddressOf Answer
        _Timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Stop()
        If _Form IsNot Nothing Then _Form.Dispose()
        CleanUp()
    End Sub

    ''' <summary>Takes out what the screens save, puts the sample's activity names back, loads the teacher afresh.</summary>
    Private Shared Sub CleanUp()
        Exec({"DELETE FROM D_JIDO_INFO WHERE JidoId LIKE 'J0201%'",
              "DELETE FROM D_JIDO_TSYOKEN WHERE JidoId LIKE 'J0201%'",
              "DELETE FROM M_PRINT_DEFAULT WHERE Title IN ('F_KATSUDO_PASTE', 'Kenin', 'KeninSido')",
              "DELETE FROM M_TC_KOMOKU WHERE TeacherId = 'T001'",
              "INSERT INTO M_TC_KOMOKU (TeacherId, RenNo, Gkatsu, Jkatsu, Ckatsu, Gyoji) VALUES " &
                         "('T001', 1, '学級委員', '運営委員会', '科学クラブ', '運動会'), ('T001', 2, '図書係', '図書委員会', 'スポーツクラブ', '学習発表会'), " &
                         "('T001', 3, '生き物係', '放送委員会', '音楽クラブ', '遠足'), ('T001', 4, '保健係', '', '', '')"})
        LoadTeacher()
    End Sub

#Region "Helpers"
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                _Messages += 1
                f.DialogResult = DialogResult.Yes
            ElseIf f.Text = "Save As" AndAlso SaveAs IsNot Nothing Then      ' Mono's save dialog
                f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text.EndsWith(".xlsx")).Text = SaveAs
                SaveAs = Nothing
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
            ElseIf TypeOf f Is ComReport.ComViewer Then                     ' the preview: what it shows, then closed
                _Report = CType(f, ComReport.ComViewer).Report
                _ReportData = CType(_Report.DataSource, DataTable).Copy()
                f.Close()
            ElseIf TypeOf f Is ComDialog.ComKenin Then                       ' two seal boxes
                f.Controls.OfType(Of ComboBox)().First().SelectedValue = "2"
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
            ElseIf (TypeOf f Is F_KATSUDO_PASTE OrElse TypeOf f Is F_AyumiCmbList) AndAlso Dialog IsNot Nothing Then
                Dim d As Action(Of Form) = Dialog
                Dialog = Nothing
                f.BeginInvoke(d, f)                                ' after the tick: its own messages get answered
            End If
        Next
    End Sub

    Private Const ANY As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A field, property or control of a form.</summary>
    Private Shared Function Member(Of T)(ByVal frm As Object, ByVal name As String) As T
        Dim ty As Type = frm.GetType()
        Do While ty IsNot Nothing
            Dim f As FieldInfo = ty.GetField(name, ANY Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return CType(f.GetValue(frm), T)
            Dim p As PropertyInfo = ty.GetProperty(name, ANY Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return CType(p.GetValue(frm), T)
            ty = ty.BaseType
        Loop
        Throw New MissingMemberException(name)
    End Function

    Private Function Member(Of T)(ByVal name As String) As T
        Return Member(Of T)(_Form, name)
    End Function

    ''' <summary>Runs a handler or method of the form.</summary>
    Private Sub Run(ByVal name As String, ByVal ParamArray args() As Object)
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
    Private Sub Start(ByVal mode As F_AYUMI_SOUGOU.起動モード)
        _Form = New F_AYUMI_SOUGOU()
        _Form.ExecMode = mode
        _Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>A new start of the program: the teacher read again, the screen opened on term 1.</summary>
    Private Sub Restart(ByVal mode As F_AYUMI_SOUGOU.起動モード)
        _Form.Dispose()
        clsGlobal.G_Gaki = 1
        G_DB.Connect()
        Try
            G_TC = New ComTeacher.TC(G_DB, "T001", 2026)
        Finally
            G_DB.DisConnect(True)
        End Try
        Start(mode)
    End Sub

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_CHAR As Integer = &H102
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_LBUTTONUP As Integer = &H202

    ''' <summary>A window message to the control as the message loop hands it on: a key goes first to
    ''' PreProcessMessage (the grid's key moves); returns True when that took it.</summary>
    Private Shared Function Send(ByVal at As Control, ByVal msg As Integer, ByVal wParam As Integer, Optional ByVal lParam As Integer = 0) As Boolean
        Dim m As Message = Message.Create(at.Handle, msg, New IntPtr(wParam), New IntPtr(lParam))
        If msg <= WM_CHAR AndAlso at.PreProcessMessage(m) Then Return True
        GetType(Control).GetMethod("WndProc", ANY).Invoke(at, {m})
        Application.DoEvents()
        Return False
    End Function

    ''' <summary>The control that has the focus.</summary>
    Private Function Focused() As Control
        Return All(_Form).First(Function(x) x.Focused)
    End Function

    ''' <summary>A left click on the middle of the cell of the grid ("FpSpread1" or "FpSpread2"): the button
    ''' pressed and let go on the control there, the grid or the editor that lies over the cell.</summary>
    Private Sub ClickCell(ByVal name As String, ByVal r As Integer, ByVal c As Integer)
        Dim g As ComSpread.ComSpread = Grid(name)
        Dim s = g.ActiveSheet
        Dim p As New Point(1 + CInt(Enumerable.Range(0, c).Sum(Function(i) s.Columns(i).Width) + s.Columns(c).Width / 2),
                           1 + CInt(Enumerable.Range(0, r).Sum(Function(i) s.Rows(i).Height) + s.Rows(r).Height / 2))
        Dim at As Control = If(g.GetChildAtPoint(p, GetChildAtPointSkip.Invisible), g)
        p = at.PointToClient(g.PointToScreen(p))
        Send(at, WM_LBUTTONDOWN, 1, p.Y << 16 Or p.X)
        Send(at, WM_LBUTTONUP, 0, p.Y << 16 Or p.X)
    End Sub

    ''' <summary>A key pressed and let go where the focus is; a key that types ch gives it unless the key was taken.</summary>
    Private Sub Press(ByVal key As Keys, Optional ByVal ch As Char = Nothing)
        If Not Send(Focused(), WM_KEYDOWN, key) AndAlso ch <> Nothing Then Send(Focused(), WM_CHAR, AscW(ch))
        Send(Focused(), WM_KEYUP, key)
    End Sub

    ''' <summary>Text typed into the cell after a click on it (its characters as the IME gives them), then Tab.</summary>
    Private Sub ChooseName(ByVal r As Integer, ByVal c As Integer, ByVal name As String)
        ClickCell("FpSpread1", r, c)
        For Each ch As Char In name
            Send(Focused(), WM_CHAR, AscW(ch))
        Next
        Press(Keys.Tab)
    End Sub

    ''' <summary>The names the cell's list offers.</summary>
    Private Function Items(ByVal r As Integer, ByVal c As Integer) As String()
        Return CType(Sheet("FpSpread1").Cells(r, c).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items
    End Function

    Private Function Texts(ByVal name As String, ByVal row As Integer, ByVal ParamArray cols() As Integer) As String()
        Return cols.Select(Function(c) Sheet(name).Cells(row, c).Text).ToArray()
    End Function

    ''' <summary>Pastes tab/line separated text at the active cell through the grid's own paste.</summary>
    Private Sub Paste(ByVal name As String, ByVal r As Integer, ByVal c As Integer, ByVal text As String)
        Sheet(name).SetActiveCell(r, c)
        GetType(ComSpread.ComSpread).GetMethod("Paste", ANY).Invoke(Grid(name), {text})
        Application.DoEvents()
    End Sub

    ''' <summary>Types text into the findings cell of the row, as into its editor.</summary>
    Private Sub TypeFindings(ByVal r As Integer, ByVal text As String)
        Dim g As ComSpread.ComSpread = Grid("FpSpread3")
        g.ActiveSheet.SetActiveCell(r, COL_TSYOKEN)
        Run("FpSpread3_EnterCell", g, EventArgs.Empty)
        GetType(Control).GetMethod("OnKeyPress", ANY).Invoke(g, {New KeyPressEventArgs(text(0))})
        g.EditingControl.Text = text
        Application.DoEvents()
    End Sub

    Private Sub SelectTerm(ByVal gaki As Integer)
        Member(Of ComboBox)("cmbGaki").SelectedValue = gaki
        Application.DoEvents()
    End Sub
#End Region

    <Theory>
    <InlineData(F_AYUMI_SOUGOU.起動モード.児童情報)>
    <InlineData(F_AYUMI_SOUGOU.起動モード.通知表)>
    <InlineData(F_AYUMI_SOUGOU.起動モード.指導要録)>
    Public Sub Names_from_the_lists_and_marks_by_click_and_Z(ByVal mode As F_AYUMI_SOUGOU.起動モード)
        Start(mode)
        Dim s = Sheet("FpSpread1")
        Assert.Equal(3 + 10, s.RowCount)
        Assert.Equal("中村　悠真", s.Cells(ROW1, 1).Text)
        Assert.Equal({"", "学級委員", "図書係", "生き物係", "保健係"}, Items(ROW1, COL_G))
        ChooseName(ROW1, COL_G, "図書係")
        ChooseName(ROW1, COL_J, "宿題係")                       ' not in the list: refused
        Assert.Equal({"図書係", ""}, Texts("FpSpread1", ROW1, COL_G, COL_J))
        ClickCell("FpSpread1", ROW1, COL_GM)
        ClickCell("FpSpread1", ROW1 + 1, COL_GM)
        ClickCell("FpSpread1", ROW1 + 1, COL_GM)               ' a second click takes the mark off
        ClickCell("FpSpread1", ROW1, COL_J)
        Press(Keys.Tab)
        Press(Keys.Z, "z"c)
        Assert.Equal({ROW1 + 1, COL_JM}, {s.ActiveRowIndex, s.ActiveColumnIndex})   ' and moves to the next pupil
        Press(Keys.X, "x"c)                                      ' typing in a ○ cell is refused
        Press(Keys.Tab)
        Press(Keys.Z, "z"c)
        Assert.Equal("z", Grid("FpSpread1").EditingControl.Text) ' Z is a letter in a name cell
        Assert.Equal({"○", "○"}, Texts("FpSpread1", ROW1, COL_GM, COL_JM))
        Assert.Equal({"", ""}, Texts("FpSpread1", ROW1 + 1, COL_GM, COL_JM))
        Dim info As ComClass.JD_INFO = _Form.C_CL.L_JD_INFO.FindData(1, "J020101")
        Assert.Equal({"図書係", "○", "", "○"}, {info.Gkatsu, info.GkatsuM, info.Jkatsu, info.JkatsuM})
    End Sub

    <Fact>
    Public Sub Paste_takes_only_the_mark_and_listed_names()
        Start(F_AYUMI_SOUGOU.起動モード.児童情報)
        Paste("FpSpread1", ROW1, COL_G, "学級委員" & vbTab & "○" & vbTab & "図書委員会" & vbTab & "×" & vbLf &
                                        "宿題係" & vbTab & "a" & vbTab & "放送委員会" & vbTab & "○")
        Assert.Equal({"学級委員", "○", "図書委員会", ""}, Texts("FpSpread1", ROW1, COL_G, COL_GM, COL_J, COL_JM))
        Assert.Equal({"", "", "放送委員会", "○"}, Texts("FpSpread1", ROW1 + 1, COL_G, COL_GM, COL_J, COL_JM))
        Assert.Equal("放送委員会", _Form.C_CL.L_JD_INFO.FindData(1, "J020102").Jkatsu)
    End Sub

    ' Year grid: each activity has the ○ of terms 1, 2, 3 and the year (学級活動 2-5, 児童会活動 6-9 ...).
    <Fact>
    Public Sub Year_grid_shows_the_terms_and_takes_the_years_marks()
        Start(F_AYUMI_SOUGOU.起動モード.児童情報)
        ClickCell("FpSpread1", ROW1, COL_GM)                     ' term 1, 学級活動
        SelectTerm(9)
        Assert.True(Grid("FpSpread2").Visible)
        Assert.False(Grid("FpSpread1").Visible)
        Assert.False(Member(Of Control)("btnGakiPaste").Enabled)
        Dim y = Sheet("FpSpread2")
        Assert.Equal({"○", "", "", ""}, Texts("FpSpread2", ROW1, 2, 3, 4, 5))
        Assert.True(y.Cells(ROW1, 2).Locked)
        ClickCell("FpSpread2", ROW1, 2)                          ' a term's mark is shown only
        ClickCell("FpSpread2", ROW1, 5)
        ClickCell("FpSpread2", ROW1, 5)                          ' a second click takes it off
        Press(Keys.Z, "z"c)                                      ' Z gives it back and moves down
        Assert.Equal({ROW1 + 1, 5}, {y.ActiveRowIndex, y.ActiveColumnIndex})
        Press(Keys.X, "x"c)
        Paste("FpSpread2", ROW1 + 1, 9, "○" & vbLf & "x")
        Assert.Equal({"○", "○"}, Texts("FpSpread2", ROW1, 2, 5))
        Assert.Equal({"", "○", ""}, {y.Cells(ROW1 + 1, 5).Text, y.Cells(ROW1 + 1, 9).Text, y.Cells(ROW1 + 2, 9).Text})
        Click(Member(Of Control)("btnClose"))
        Restart(F_AYUMI_SOUGOU.起動モード.児童情報)
        SelectTerm(9)
        y = Sheet("FpSpread2")
        Assert.Equal({"○", "○", "", "○"}, {y.Cells(ROW1, 2).Text, y.Cells(ROW1, 5).Text, y.Cells(ROW1 + 1, 5).Text, y.Cells(ROW1 + 1, 9).Text})
    End Sub

    <Theory>
    <InlineData(F_AYUMI_SOUGOU.起動モード.児童情報)>
    <InlineData(F_AYUMI_SOUGOU.起動モード.通知表)>
    Public Sub Findings_are_typed_with_their_count(ByVal mode As F_AYUMI_SOUGOU.起動モード)
        Start(mode)
        Dim tabs As TabControl = Member(Of TabControl)("TabControl1")
        tabs.SelectedIndex = 1
        Application.DoEvents()
        Assert.True(Member(Of Control)("pnlFontControlMeya").Visible)
        Assert.False(Member(Of Control)("btnGakiPaste").Visible)
        Assert.Equal(mode = F_AYUMI_SOUGOU.起動モード.通知表, Member(Of Control)("pnlImagePreviewTok").Visible)
        TypeFindings(ROW1 + 1, "係の仕事に" & vbCrLf & "励みました。")
        Assert.Equal("11", Member(Of Label)("lblCounterTok").Text)
        If mode = F_AYUMI_SOUGOU.起動モード.通知表 Then
            Dim preview As Form = Member(Of Form)("_ImagePreview")
            Assert.False(preview.Visible)
            Member(Of CheckBox)("chkImagePreviewTok").Checked = True   ' the preview follows its switch
            Application.DoEvents()
            Run("FpSpread3_EnterCell", Grid("FpSpread3"), EventArgs.Empty)
            Assert.True(preview.Visible)
            Assert.Equal("ＯＮ", Member(Of CheckBox)("chkImagePreviewTok").Text)
            tabs.SelectedIndex = 0
            Application.DoEvents()
            Assert.False(preview.Visible)
        End If
        Click(Member(Of Control)("btnClose"))
        Restart(mode)
        Assert.Equal("係の仕事に" & vbCrLf & "励みました。", Sheet("FpSpread3").Cells(ROW1 + 1, COL_TSYOKEN).Text)
    End Sub

    <Fact>
    Public Sub Previous_term_is_pasted_into_the_ticked_categories()
        Start(F_AYUMI_SOUGOU.起動モード.児童情報)
        Assert.False(Member(Of Control)("btnGakiPaste").Enabled)   ' term 1 has no term before it
        ChooseName(ROW1, COL_G, "保健係")
        ClickCell("FpSpread1", ROW1, COL_GM)
        ChooseName(ROW1, COL_J, "図書委員会")
        ChooseName(ROW1 + 2, COL_G, "図書係")
        SelectTerm(2)
        ChooseName(ROW1, COL_J, "放送委員会")
        Dialog = Sub(f)
                     Member(Of CheckBox)(f, "chkJkatsu").Checked = False
                     Click(Member(Of Control)(f, "btnOK"))
                 End Sub
        Click(Member(Of Control)("btnGakiPaste"))
        Assert.Equal({"保健係", "○", "放送委員会"}, Texts("FpSpread1", ROW1, COL_G, COL_GM, COL_J))
        Assert.Equal("", Sheet("FpSpread1").Cells(ROW1 + 1, COL_G).Text)
        ChooseName(ROW1 + 2, COL_G, "ab")                        ' not in the list: the pasted name stays
        Assert.Equal("図書係", Sheet("FpSpread1").Cells(ROW1 + 2, COL_G).Text)
        Assert.Equal("図書係", _Form.C_CL.L_JD_INFO.FindData(2, "J020103").Gkatsu)
        Assert.Equal(1, _Messages)                               ' the whole-class confirmation
        Assert.Equal("0", G_TC.L_TC_PRINT_DEFAULT.FindData("F_KATSUDO_PASTE").S02)   ' the ticks are kept
    End Sub

    <Fact>
    Public Sub Activity_names_are_edited_saved_and_offered()
        Start(F_AYUMI_SOUGOU.起動モード.児童情報)
        ChooseName(ROW1, COL_G, "図書係")
        Dialog = Sub(f)
                     Dim s As FarPoint.Win.Spread.SheetView = Member(Of ComSpread.ComSpread)(f, "FpSpread1").ActiveSheet
                     Assert.Equal("学級委員", s.Cells(1, 0).Text)
                     s.Cells(5, 0).Text = "給食係"
                     s.Cells(1, 1).Text = "代表委員会"
                     Click(Member(Of Control)(f, "btnOK"))
                 End Sub
        Click(Member(Of Control)("btnWordChanged"))
        Assert.Contains("給食係", Items(ROW1 + 1, COL_G))
        Assert.Equal("図書係", Sheet("FpSpread1").Cells(ROW1, COL_G).Text)   ' the entries stay
        Assert.Equal("代表委員会", Items(ROW1, COL_J)(1))
        Click(Member(Of Control)("btnClose"))
        Restart(F_AYUMI_SOUGOU.起動モード.児童情報)
        Assert.Equal({"", "学級委員", "図書係", "生き物係", "保健係", "給食係"}, Items(ROW1 + 1, COL_G))
    End Sub

    <Theory>
    <InlineData(F_AYUMI_SOUGOU.起動モード.児童情報)>
    <InlineData(F_AYUMI_SOUGOU.起動モード.指導要録)>
    Public Sub Closing_saves_and_a_new_start_shows_it_all(ByVal mode As F_AYUMI_SOUGOU.起動モード)
        Start(mode)
        ChooseName(ROW1 + 2, COL_G, "生き物係")
        ClickCell("FpSpread1", ROW1 + 2, COL_GM)
        ClickCell("FpSpread1", ROW1 + 2, 9)                      ' 学校行事 ○
        SelectTerm(2)                                            ' the term's entries go with it
        ChooseName(ROW1 + 2, COL_G, "学級委員")
        Member(Of TabControl)("TabControl1").SelectedIndex = 1
        TypeFindings(ROW1 + 2, "よく頑張りました。")
        Click(Member(Of Control)("btnClose"))
        Assert.False(_Form.Visible)
        Restart(mode)
        Assert.Equal({"生き物係", "○", "○"}, Texts("FpSpread1", ROW1 + 2, COL_G, COL_GM, 9))
        SelectTerm(2)
        Assert.Equal("学級委員", Sheet("FpSpread1").Cells(ROW1 + 2, COL_G).Text)
        Assert.Equal("よく頑張りました。", Sheet("FpSpread3").Cells(ROW1 + 2, COL_TSYOKEN).Text)
        Assert.Equal("", Sheet("FpSpread3").Cells(ROW1 + 3, COL_TSYOKEN).Text)
    End Sub

    <Theory>
    <InlineData(F_AYUMI_SOUGOU.起動モード.通知表)>
    <InlineData(F_AYUMI_SOUGOU.起動モード.指導要録)>
    Public Sub Excel_writes_the_terms_list(ByVal mode As F_AYUMI_SOUGOU.起動モード)
        Start(mode)
        ChooseName(ROW1, COL_G, "図書係")
        ClickCell("FpSpread1", ROW1, COL_GM)
        Member(Of TabControl)("TabControl1").SelectedIndex = 1
        TypeFindings(ROW1 + 1, "よく頑張りました。")
        SaveAs = IO.Path.Combine(IO.Path.GetTempPath(), "ay_" & CInt(mode) & ".xlsx")
        IO.File.Delete(SaveAs)
        Dim file As String = SaveAs
        Click(Member(Of Control)("btnExcel"))
        Using p As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(file))
            Dim ws As OfficeOpenXml.ExcelWorksheet = p.Workbook.Worksheets("2 年 1 組")
            If mode = F_AYUMI_SOUGOU.起動モード.通知表 Then           ' the findings in column K
                Assert.Equal({"中村　悠真", "図書係", "○"}, {ws.Cells("B4").Text, ws.Cells("C4").Text, ws.Cells("D4").Text})
                Assert.Equal("よく頑張りました。", ws.Cells("K5").Text)
            Else                                                     ' a row on top for the two seal boxes
                Assert.Equal({"中村　悠真", "図書係", ""}, {ws.Cells("B5").Text, ws.Cells("C5").Text, ws.Cells("K6").Text})
                Assert.Equal(4, ws.Drawings.Count)
            End If
        End Using
    End Sub

    <Fact>
    Public Sub Print_shows_the_terms_list_with_the_findings_in_report_card_mode()
        Start(F_AYUMI_SOUGOU.起動モード.通知表)
        ChooseName(ROW1, COL_J, "図書委員会")
        Member(Of TabControl)("TabControl1").SelectedIndex = 1
        TypeFindings(ROW1, "よく頑張りました。")
        Click(Member(Of Control)("btnPrint"))
        Assert.IsType(Of R_AyumiSougou)(_Report)
        Assert.Equal(10, _ReportData.Rows.Count)
        Assert.Equal({"中村　悠真", "図書委員会", "よく頑張りました。"},
                     {CStr(_ReportData.Rows(0)("JidoNm")), CStr(_ReportData.Rows(0)("Jkatsu")), CStr(_ReportData.Rows(0)("TSyoken"))})
    End Sub

End Class
