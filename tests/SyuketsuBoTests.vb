Imports System.Reflection
Imports ComDB.DBGlobal
Imports ComLib.DB
Imports ComShare.GL
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' 出席簿 (F_SYUKETSU_BO) driven through its own handlers, shown under Xvfb, on the sample database:
''' teacher T001, class C0101, December 2026 (term 2; no daily rows in the sample). Each test
''' starts from December with no rows, remarks or saved symbols; dialogs are answered from a timer
''' (message boxes with OK/Yes, the event schedule with OK, unless a test answers them itself).
''' </summary>
Public Class SyuketsuBoTests
    Implements IDisposable

    Private Const MEIBO1 As Integer = 2         ' row of the first pupil (J010101)
    Private Const COL_DAY0 As Integer = 1       ' column of day d is COL_DAY0 + d

    Private ReadOnly _Answers As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly _Timer As New Timer With {.Interval = 30}
    Private _Messages As Integer
    Private _Form As F_SYUKETSU_BO

    Public Sub New()
        SignIn("C0101", 2)
        G_DB = New clsDB()
        CleanUp()
        LoadTeacher()
        AddHandler _Timer.Tick, AddressOf Answer
        _Timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Stop()
        If _Form IsNot Nothing Then _Form.Dispose()
        CleanUp()
    End Sub

    ''' <summary>Takes out what the screen saves: the sample has daily rows and remarks for April only.</summary>
    Private Shared Sub CleanUp()
        Exec({"DELETE FROM D_SYUSSEKI_D WHERE Month <> @p0", "DELETE FROM D_JIDO_INFO_M WHERE Month <> @p0",
              "DELETE FROM D_SYUSSEKI_BO WHERE JidoId = 'J010103'",
              "DELETE FROM M_PRINT_DEFAULT WHERE Title IN ('F_SyuketsuBoInputSet', 'F_SYUKETSU_BO')"}, ComShare.clsUtil.GetMonthVal(4))
    End Sub

#Region "Helpers"
    ''' <summary>Answers the modal dialog open now: a test's own answer for its type, else OK.</summary>
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            Dim act As Action(Of Form) = Nothing
            If f.GetType().Name = "MessageBoxForm" Then
                _Messages += 1
                f.DialogResult = DialogResult.Yes
            ElseIf _Answers.TryGetValue(f.GetType(), act) Then
                ' Run after the tick: the timer does not tick again while its handler runs, and an
                ' answer may open a message box of its own.
                _Answers.Remove(f.GetType())
                f.BeginInvoke(act, f)
            ElseIf TypeOf f Is PRJ_Gyoujiyotei.F_Gyoujiyotei Then
                Click(f, "btnOK")
            End If
        Next
    End Sub

    Private Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        _Answers(GetType(T)) = Sub(f) act(CType(f, T))
    End Sub

    Private Function Spread(ByVal name As String) As FarPoint.Win.Spread.SheetView
        Return CType(Member(_Form, name), ComSpread.ComSpread).ActiveSheet
    End Function

    ''' <summary>Starts the screen as the program does with no arguments, on the month given.</summary>
    Private Function Start(ByVal month As Integer) As F_SYUKETSU_BO
        _Form = New F_SYUKETSU_BO()
        _Form.MenuExec = True
        _Form._Month = month
        _Form.Show()
        Application.DoEvents()
        Return _Form
    End Function

    ''' <summary>Puts the cursor on the pupil's day, as the user moves it.</summary>
    Private Sub Goto_(ByVal row As Integer, ByVal day As Integer)
        Dim sp As ComSpread.ComSpread = CType(Member(_Form, "FpSpreadSyu"), ComSpread.ComSpread)
        sp.CustomSetActiveCell(row, COL_DAY0 + day, True)
        Application.DoEvents()
    End Sub

    ''' <summary>The pupil's month totals: 授業日数 停止 忌引 要出席 欠席 病気 事故 出席 遅刻 早退.</summary>
    Private Function Totals(ByVal row As Integer) As Integer()
        Dim r = Spread("FpSpreadR")
        Return Enumerable.Range(0, 10).Select(Function(c) CInt(r.Cells(row, c).Value)).ToArray()
    End Function

    ''' <summary>The day's counts: 停止 忌引 病気 事故 遅刻 早退.</summary>
    Private Function DayCounts(ByVal day As Integer) As Integer()
        Dim d = Spread("FpSpreadD")
        Return Enumerable.Range(0, 6).Select(Function(r) CInt(d.Cells(r, COL_DAY0 + day).Value)).ToArray()
    End Function

    Private Function Tag(ByVal row As Integer, ByVal day As Integer) As String
        Return CStr(Spread("FpSpreadSyu").Cells(row, COL_DAY0 + day).Tag)
    End Function

    Private Function Keypad() As F_TenkeyBo
        Return CType(Member(_Form, "_TenkeyBo"), F_TenkeyBo)
    End Function

    Private Shared Function DbValue(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        G_DB.Connect()
        Try
            Dim dt As DataTable = G_DB.Fill(sql, values)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function
#End Region

    ' December 2026 has 19 school days (1st to 25th without weekends); the 5th is a Saturday.
    <Fact>
    Public Sub Start_shows_a_row_per_pupil_and_day_with_holidays_locked()
        Start(12)
        Dim syu = Spread("FpSpreadSyu")
        Assert.Equal(2 + 10, syu.RowCount)
        Assert.Equal(2 + 31, syu.ColumnCount)
        Assert.Equal("青木　一郎", syu.Cells(MEIBO1, 1).Value)
        Assert.Equal("J010101", syu.Cells(MEIBO1, 1).Tag)
        Assert.True(syu.Cells(MEIBO1, COL_DAY0 + 5).Locked)
        Assert.False(syu.Cells(MEIBO1, COL_DAY0 + 7).Locked)
        Assert.True(syu.Cells(MEIBO1, COL_DAY0 + 28).Locked)      ' after the term
        Assert.Equal({19, 0, 0, 19, 0, 0, 0, 19, 0, 0}, Totals(MEIBO1))
        Assert.Equal(1, _Messages)                                  ' 520: no class has December yet
    End Sub

    <Fact>
    Public Sub A_typed_symbol_becomes_its_code_and_updates_the_totals()
        Start(12)
        Goto_(MEIBO1, 7)
        Spread("FpSpreadSyu").Cells(MEIBO1, COL_DAY0 + 7).Text = "病"
        CType(Member(_Form, "FpSpreadSyu"), ComSpread.ComSpread).DoValidatingEvent()
        Assert.Equal("4", Tag(MEIBO1, 7))
        Assert.Equal({19, 0, 0, 19, 1, 1, 0, 18, 0, 0}, Totals(MEIBO1))
        Assert.Equal({0, 0, 1, 0, 0, 0}, DayCounts(7))
    End Sub

    <Fact>
    Public Sub The_keypad_marks_codes_one_to_nine()
        Start(12)
        Goto_(MEIBO1, 8)
        CallByNameNonPublic(_Form, "FpSpreadSyu_CustomEditingControlClick", Nothing, EventArgs.Empty)
        Dim kp As F_TenkeyBo = Keypad()
        Assert.NotNull(kp)
        ' Each button writes its code; the day's counts follow (停止 忌引 病気 事故 遅刻 早退).
        Dim keys = {Tuple.Create("btnTeishi", "2", 0), Tuple.Create("btnKibiki", "3", 1), Tuple.Create("btnByouki", "4", 2),
                    Tuple.Create("btnJiko", "5", 3), Tuple.Create("btnChikoku", "6", 4), Tuple.Create("btnSoutai", "7", 5)}
        For Each k In keys
            Click(kp, k.Item1)
            Assert.Equal(k.Item2, Tag(MEIBO1, 8))
            Assert.Equal(1, DayCounts(8)(k.Item3))
        Next
        ' 遅早 (9) counts as both late and early.
        Click(kp, "btnChiSou")
        Assert.Equal("9", Tag(MEIBO1, 8))
        Assert.Equal({19, 0, 0, 19, 0, 0, 0, 19, 1, 1}, Totals(MEIBO1))
        Assert.Equal({0, 0, 0, 0, 1, 1}, DayCounts(8))
        Click(kp, "btnSyuseki")
        Assert.Equal("1", Tag(MEIBO1, 8))
        Assert.Equal({0, 0, 0, 0, 0, 0}, DayCounts(8))
        ' The keypad follows the cursor to another pupil.
        Goto_(MEIBO1 + 1, 9)
        Assert.Equal("J010102", CType(Member(kp, "cmbJidoId"), ComboBox).SelectedValue)
        ' Closing the keypad drops the screen's reference to it.
        Click(kp, "btnClose")
        Assert.Null(Keypad())
    End Sub

    ' 転入前・転出後 from the 9th on (F_BO_OPTION1 option 2), then released from the 9th on.
    <Fact>
    Public Sub Code_eight_is_set_and_released_through_its_dialogs()
        Start(12)
        Dim row As Integer = MEIBO1 + 2                              ' J010103
        Goto_(row, 9)
        CallByNameNonPublic(_Form, "FpSpreadSyu_CustomEditingControlClick", Nothing, EventArgs.Empty)
        OnDialog(Of F_BO_OPTION1)(Sub(f)
                                      CType(Member(f, "rdbOption2"), RadioButton).Checked = True
                                      Click(f, "btnOK")
                                  End Sub)
        Click(Keypad(), "btnTenNyuSyu")
        Assert.Equal({"", "8", "8", "", "8"}, {8, 9, 10, 12, 25}.Select(Function(d) Tag(row, d)))
        Assert.Equal(6, Totals(row)(0))                              ' 1st to 8th only
        OnDialog(Of F_BO_OPTION2)(Sub(f)
                                      CType(Member(f, "rdbOption2"), RadioButton).Checked = True
                                      Click(f, "btnOK")
                                  End Sub)
        Click(Keypad(), "btnSyuseki")
        Assert.Equal({"1", "1", "1"}, {9, 10, 25}.Select(Function(d) Tag(row, d)))
        Assert.Equal(19, Totals(row)(0))
    End Sub

    <Fact>
    Public Sub The_whole_class_is_marked_and_a_remark_is_kept_and_cleared()
        Start(12)
        Goto_(MEIBO1, 10)
        CallByNameNonPublic(_Form, "FpSpreadSyu_CustomEditingControlClick", Nothing, EventArgs.Empty)
        Click(Keypad(), "btnTeishiAll")
        Assert.Equal(10, DayCounts(10)(0))
        Assert.Equal({19, 1, 0, 18, 0, 0, 0, 18, 0, 0}, Totals(MEIBO1 + 9))
        Click(Keypad(), "btnSyusekiAll")
        Assert.Equal(0, DayCounts(10)(0))
        OnDialog(Of F_BikoBo)(Sub(f)
                                  CType(Member(f, "txtBiko"), Control).Text = "10日 学級閉鎖"
                                  Click(f, "btnOK")
                              End Sub)
        Click(Keypad(), "btnBiko")
        CType(Member(_Form, "rdbDisp2"), RadioButton).Checked = True
        Application.DoEvents()
        Assert.Equal("10日 学級閉鎖", Spread("FpSpreadBko").Cells(MEIBO1, 12).Text)
        Assert.Null(Keypad())
        ' The clear button empties the remarks once the question is answered Yes.
        _Messages = 0
        Click(_Form, "btnClear")
        Assert.Equal(1, _Messages)
        Assert.Equal("", Spread("FpSpreadBko").Cells(MEIBO1, 12).Text)
    End Sub

    <Fact>
    Public Sub Next_previous_today_and_the_month_combo_move_the_month()
        Start(12)
        Click(_Form, "btnNext")
        Assert.Equal(1, _Form._Month)
        Assert.Equal(2 + 31, Spread("FpSpreadSyu").ColumnCount)
        Assert.True(Spread("FpSpreadSyu").Cells(MEIBO1, COL_DAY0 + 11).Locked)   ' 成人の日
        Click(_Form, "btnBack")
        Click(_Form, "btnBack")
        Assert.Equal(11, _Form._Month)
        CType(Member(_Form, "cmbMonth"), ComControl.ComHimaMonthCombo).SelectedValue = 3
        Application.DoEvents()
        Assert.Equal(3, _Form._Month)
        Click(_Form, "btnToday")
        Assert.Equal(Date.Today.Month, _Form._Month)
    End Sub

    <Fact>
    Public Sub Input_symbols_change_the_marks_and_refuse_an_empty_or_repeated_one()
        Start(12)
        Goto_(MEIBO1, 7)
        Spread("FpSpreadSyu").Cells(MEIBO1, COL_DAY0 + 7).Text = "病"
        CType(Member(_Form, "FpSpreadSyu"), ComSpread.ComSpread).DoValidatingEvent()
        Dim refused As New List(Of Boolean)
        OnDialog(Of F_SyuketsuBoInputSet)(Sub(f)
                                              Dim txt = CType(Member(f, "txtByouki"), Control)
                                              txt.Text = ""
                                              Click(f, "btnOK")
                                              txt.Text = "事"
                                              Click(f, "btnOK")
                                              refused.Add(f.Visible)
                                              txt.Text = "B"
                                              Click(f, "btnOK")
                                          End Sub)
        _Messages = 0
        Click(_Form, "btnKigoSet")
        Assert.Equal({True}, refused)
        Assert.Equal(2, _Messages)
        Assert.Equal("B", Spread("FpSpreadSyu").Cells(MEIBO1, COL_DAY0 + 7).Text)
        Assert.Equal("4", Tag(MEIBO1, 7))
        Assert.Equal("B", DbValue("SELECT S04 FROM M_PRINT_DEFAULT WHERE TeacherId = 'T001' AND Title = 'F_SyuketsuBoInputSet'"))
    End Sub

    ' Term 2 is cut to the 18th, then the 16th is made a holiday; both are put back afterwards.
    ' A day that leaves the school days keeps its row until the next save drops it (BO.5).
    <Fact>
    Public Sub Term_settings_and_the_event_schedule_change_the_days()
        Start(12)
        Try
            OnDialog(Of PRJ_Syuuan.F_Gakki)(Sub(f)
                                                CType(Member(f, "dtpTo"), DateTimePicker())(1).Value = New Date(2026, 12, 18)
                                                Click(f, "btnOK")
                                            End Sub)
            Click(_Form, "btnGakkiSet")
            Assert.Equal("20261218", DbValue("SELECT Period2T FROM M_TC_PERIOD WHERE ClassId = 'C0101'"))
            Assert.True(Spread("FpSpreadSyu").Cells(MEIBO1, COL_DAY0 + 21).Locked)
            OnDialog(Of PRJ_Gyoujiyotei.F_Gyoujiyotei)(Sub(f)
                                                           CType(Member(f, "lstDay"), CheckedListBox).SetItemChecked(15, True)
                                                           Click(f, "btnOK")
                                                       End Sub)
            Click(_Form, "btnEventPlan")
            Assert.True(Spread("FpSpreadSyu").Cells(MEIBO1, COL_DAY0 + 16).Locked)
            ' The days after the 18th went at the save before the dialog; the 16th's mark goes at the next.
            Assert.Equal(14, Totals(MEIBO1)(0))
            Click(_Form, "btnClose")
            Assert.Equal(18L, CLng(DbValue("SELECT count(*) FROM D_SYUSSEKI_D WHERE JidoId = 'J010101' AND Month = @p0", _Form._MonthVal)))
            Assert.Equal("", DbValue("SELECT BoValue FROM D_SYUSSEKI_D WHERE JidoId = 'J010101' AND Month = @p0 AND Day = 16", _Form._MonthVal))
            Assert.Equal(13, CInt(DbValue("SELECT Jnichi FROM D_JIDO_INFO_M WHERE JidoId = 'J010101' AND Month = @p0", _Form._MonthVal)))
        Finally
            Exec({"UPDATE M_TC_PERIOD SET Period2T = '20261225' WHERE ClassId = 'C0101'",
                  "DELETE FROM M_TC_CALENDAR WHERE ClassId = 'C0101' AND Ymd = '20261216'"})
        End Try
    End Sub

    ' With no periods the screen asks for them first (message 519, then the term settings):
    ' closing that dialog closes the screen, OK saves the three terms it proposes and goes on.
    <Fact>
    Public Sub A_start_without_periods_asks_for_them_first()
        Exec({"DELETE FROM M_TC_PERIOD WHERE ClassId = 'C0101'"})
        Try
            OnDialog(Of PRJ_Syuuan.F_Gakki)(Sub(f) Click(f, "btnClose"))
            Start(12)
            Assert.False(_Form.Visible)
            Assert.Null(DbValue("SELECT Period2T FROM M_TC_PERIOD WHERE ClassId = 'C0101'"))
            _Form.Dispose()
            OnDialog(Of PRJ_Syuuan.F_Gakki)(Sub(f) Click(f, "btnOK"))
            Start(12)
            Assert.Equal("20261225", DbValue("SELECT Period2T FROM M_TC_PERIOD WHERE ClassId = 'C0101'"))
            Assert.Equal({19, 0, 0, 19, 0, 0, 0, 19, 0, 0}, Totals(MEIBO1))
        Finally
            G_DB.Connect()
            G_DB.Execute("DELETE FROM M_TC_PERIOD WHERE ClassId = 'C0101'", True)
            G_DB.Execute("INSERT INTO M_TC_PERIOD (ClassId, Gakisei, Period1F, Period1T, Period2F, Period2T, Period3F, Period3T) " &
                         "VALUES ('C0101', 1, '20260406', '20260720', '20260901', '20261225', '20270108', '20270325')", True)
            G_DB.DisConnect(True)
        End Try
    End Sub

    ' Closed from the remarks view: closing validates only the grid shown, as on Windows. A close
    ' that the database refuses is rolled back, and the next close writes the marks again.
    <Fact>
    Public Sub Closing_saves_and_a_new_start_shows_the_marks()
        Start(12)
        Goto_(MEIBO1, 7)
        Spread("FpSpreadSyu").Cells(MEIBO1, COL_DAY0 + 7).Text = "事"
        CType(Member(_Form, "FpSpreadSyu"), ComSpread.ComSpread).DoValidatingEvent()
        CType(Member(_Form, "rdbDisp2"), RadioButton).Checked = True
        Application.DoEvents()
        Spread("FpSpreadBko").Cells(MEIBO1, 12).Text = "7日 通院"
        RefusingSaves(Sub() Assert.ThrowsAny(Of Exception)(Sub() Click(_Form, "btnClose")))
        Assert.True(_Form.Visible)
        Dim thrown As Exception = Nothing
        Dim onThrow As Threading.ThreadExceptionEventHandler = Sub(s, e) thrown = e.Exception
        AddHandler Application.ThreadException, onThrow
        Try
            Click(_Form, "btnClose")
        Finally
            RemoveHandler Application.ThreadException, onThrow
        End Try
        Assert.Null(thrown)
        Assert.False(_Form.Visible)
        Assert.Equal("5", DbValue("SELECT BoValue FROM D_SYUSSEKI_D WHERE JidoId = 'J010101' AND Month = @p0 AND Day = 7", _Form._MonthVal))
        Assert.Equal("1", DbValue("SELECT BoValue FROM D_SYUSSEKI_D WHERE JidoId = 'J010101' AND Month = @p0 AND Day = 8", _Form._MonthVal))
        _Form.Dispose()
        _Messages = 0
        Start(12)
        Assert.Equal(0, _Messages)
        Assert.Equal("事", Spread("FpSpreadSyu").Cells(MEIBO1, COL_DAY0 + 7).Text)
        Assert.Equal({19, 0, 0, 19, 1, 0, 1, 18, 0, 0}, Totals(MEIBO1))
        CType(Member(_Form, "rdbDisp2"), RadioButton).Checked = True
        Application.DoEvents()
        Assert.Equal("7日 通院", Spread("FpSpreadBko").Cells(MEIBO1, 12).Text)
    End Sub

    Private Shared Sub CallByNameNonPublic(ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object)
        o.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(o, args)
        Application.DoEvents()
    End Sub

End Class
