Imports ComClass
Imports ComLib.DB
Imports Xunit

''' <summary>
''' ComClass.CL with its lists, and ComTeacher.TCN, against the database loaded from db/sample.sql.
''' Nothing is committed: saves are read back inside the test's transaction, then rolled back.
''' </summary>
Public Class ClassDataTests
    Implements IDisposable

    ''' <summary>
    ''' The constructor also installs this connection as G_DB and builds G_SY on it. That is why the
    ''' CL objects loaded here see the writes made inside this test's transaction.
    ''' </summary>
    Private ReadOnly _DB As New clsDB()
    ''' <summary>
    ''' Teacher T001 for 2026; passed to the term and month calculations of L_JD_INFO and
    ''' L_JD_INFO_M.
    ''' </summary>
    Private ReadOnly _TC As ComTeacher.TC
    ' Months are month values: April = 1, May = 2, September = 6, February = 11, March = 12.

    Public Sub New()
        _DB.Connect()
        ComDB.DBGlobal.G_DB = _DB
        ComDB.DBGlobal.G_SY = New ComSys.SY(_DB)
        _TC = New ComTeacher.TC(_DB, "T001", 2026)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _DB.DisConnect(True)
    End Sub

    ''' <summary>
    ''' Every call reads the class afresh. The save test relies on this to read its writes back and,
    ''' after the rollback, to see the old values.
    ''' </summary>
    Private Function Load(ByVal prmClassId As String) As CL
        Dim c As New CL
        c.LoadData("T001", prmClassId, Nothing)
        Return c
    End Function

    ''' <summary>
    ''' Sets one daily row's code and recalculates only that day, in 出席簿基準 mode, with term -1 in
    ''' both the lookup and the calculation. The row is returned so its derived counts can be read.
    ''' </summary>
    Private Shared Function Mark(ByVal prmCL As CL, ByVal prmJidoId As String, ByVal prmMonth As Integer, ByVal prmDay As Integer, ByVal prmBoValue As String) As JD_SYUSSEKI_D
        Dim d As JD_SYUSSEKI_D = prmCL.L_JD_SYUSSEKI_D.FindData(prmJidoId, -1, prmMonth, prmDay)
        d.BoValue = prmBoValue
        prmCL.L_JD_SYUSSEKI_D.CalcSyusekiVal(prmCL, -1, prmMonth, prmDay, prmJidoId, LIST_JD_SYUSSEKI_D.算出モード.出席簿基準)
        Return d
    End Function

    <Fact>
    Public Sub Loads_the_sample_class()
        Dim c As CL = Load("C0101")
        Assert.Equal(1, c.D_CL_INFO.Nen)
        Assert.Equal("1", c.D_CL_INFO.Kumi)
        Assert.Equal(Enumerable.Range(1, 10), c.L_JD_BASE.LIST.Select(Function(b) b.MeiboNo))
        Assert.Equal("J010110", c.L_JD_BASE.FindDataMeiboNo(10).JidoId)
        ' An unknown pupil comes back as a row with an empty JidoId, whereas
        ' L_JD_SYUSSEKI_BO.FindData gives Nothing for a day it lacks.
        Assert.Equal("", c.L_JD_BASE.FindData("NONE").JidoId)
        Assert.Equal(18, c.L_JD_SYUSSEKI_D.FindList("J010102", 1, 1).Sum(Function(d) d.Jnichi))
        Assert.Equal(250, c.L_JD_SYUSSEKI_D.FindList("", -1, 1).Count)
        Assert.Equal("○", c.L_JD_INFO.FindData(1, "J010101").Koudou1)
        Assert.Equal("17日 忌引", c.L_JD_INFO_M.FindData(1, "J010104").Biko)
        Assert.Equal(1, c.L_JD_SYUSSEKI_BO.FindData("J010110", 2, 10).TenNyuSyu)
        Assert.Null(c.L_JD_SYUSSEKI_BO.FindData("J010110", 2, 11))
        Dim c2 As CL = Load("C0201")
        Assert.Equal(1, c2.L_JD_BASE.FindData("J020110").TenFlg)
        Assert.Equal(17, c2.L_JD_SYUSSEKI_M.FindData("J020102", 1, 1).Syuseki)
        ' -1 stands for a figure not yet entered, as with the new, empty month row in the
        ' entered-figures test.
        Assert.Equal(-1, c2.L_JD_SYUSSEKI_M.FindData("J020102", 1, 2).Jnichi)
        Assert.Equal(70, c2.L_JD_SYUSSEKI_S.FindData("J020101", 1).Jnichi)
    End Sub

    <Fact>
    Public Sub Pupil_combo_lists_the_class_in_roster_order()
        ' The combo sits on a created form so it has a BindingContext. A bound ComboBox needs one
        ' before SelectedValue works.
        Using f As New Form, cmb As New ComboBox
            f.Controls.Add(cmb)
            f.CreateControl()
            Load("C0101").SetJidoCombo(cmb, CL.児童並び順.名簿番号順)
            Assert.Equal(10, cmb.Items.Count)
            Assert.Equal("J010101", cmb.SelectedValue)
            cmb.SelectedValue = "J010110"
            Assert.Equal("田中　陽菜", cmb.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Term_calendar_gives_terms_months_and_holidays()
        Dim t As New ComTeacher.TCN(_DB, "C0101")
        Assert.Equal(1, t.L_TC_PERIOD.FindData().Gakisei)
        Assert.Equal({1, 2, 3}, t.GakiList)
        ' GetGaki takes slashed dates; GetGakiEx takes yyyymmdd. August 10 lies outside every
        ' term, so GetGaki gives -1.
        Assert.Equal(1, t.GetGaki("2026/04/06"))
        Assert.Equal(-1, t.GetGaki("2026/08/10"))
        Assert.Equal(3, t.GetGakiEx("20270325"))
        Assert.Equal({9, 10, 11, 12}, t.MonthDictionary(2))
        Assert.Equal(10, t.StartMonth(3))                ' January
        Assert.Equal(4, t.EndMonth(1))                   ' July
        Assert.Equal("2学期", t.SyuuanGaki(_TC, 2).NmGaki)
        Assert.True(t.GetKyujitsuFlg("2026/04/29"))      ' holiday
        Assert.True(t.GetKyujitsuFlg("2026/04/11"))      ' Saturday
        Assert.False(t.GetKyujitsuFlg("2026/04/30"))
        Assert.True(t.GetKyujitsuFlg("2026/08/03"))      ' a weekday outside every term
        Assert.False(t.GetKyujitsuFlgEx("20260803"))     ' ... that the calendar does not list
        ' A class with no periods yet has an empty calendar.
        Assert.Empty(New ComTeacher.TCN(_DB, "NONE").L_TC_PERIOD.LIST)
    End Sub

    <Fact>
    Public Sub Daily_rows_follow_the_book_code_or_the_marks()
        Dim c As CL = Load("C0101")
        ' Code 4 gives a school day that is required but missed through sickness: 1 required less
        ' 1 Byouki leaves Syuseki 0. ByoukiKigo shows ○, and UpdFlg marks the row for saving.
        Dim d As JD_SYUSSEKI_D = Mark(c, "J010101", 1, 7, "4")
        Assert.Equal({1, 0, 1, 1, 0, 0, 0}, {d.Jnichi, d.Teishi, d.YouSyuseki, d.Byouki, d.Jiko, d.Syuseki, d.Chikoku})
        Assert.Equal("○", d.ByoukiKigo)
        Assert.Equal(1, d.UpdFlg)
        ' Code 9 counts one day as present, late and leaving early all at once.
        d = Mark(c, "J010101", 1, 8, "9")
        Assert.Equal({1, 1, 1, 1}, {d.Syuseki, d.Chikoku, d.Soutai, If(d.SyusekiKigo = "○", 1, 0)})
        ' A school day made a holiday (its code cleared) is no school day, whatever the mode.
        Dim hol As JD_SYUSSEKI_D = Mark(c, "J010101", 1, 10, "")
        c.L_JD_SYUSSEKI_D.CalcSyusekiVal(c, 1, 1, 10, "J010101", LIST_JD_SYUSSEKI_D.算出モード.日付)
        Assert.Equal({0, 0, 0, 1}, {hol.Jnichi, hol.YouSyuseki, hol.Syuseki, hol.UpdFlg})
        ' Daily-screen marks become the code; clearing them leaves an unmarked school day.
        d = c.L_JD_SYUSSEKI_D.FindData("J010103", 1, 1, 7)
        d.SyusekiKigo = ""
        d.KibikiKigo = "○"
        ' A ○ in KibikiKigo alone turns into code 3, with neither a required day nor a present
        ' day.
        c.L_JD_SYUSSEKI_D.CalcSyusekiVal(c, 1, 1, 7, "", LIST_JD_SYUSSEKI_D.算出モード.日付)
        Assert.Equal({"3", "0", "0"}, {d.BoValue, CStr(d.YouSyuseki), CStr(d.Syuseki)})
        d.KibikiKigo = ""
        ' Recalculating term 1 in 学期 mode, with month and day -1, reaches this row and gives back
        ' a plain school day.
        c.L_JD_SYUSSEKI_D.CalcSyusekiVal(c, 1, -1, -1, "", LIST_JD_SYUSSEKI_D.算出モード.学期)
        Assert.Equal({"", "1", "1"}, {d.BoValue, CStr(d.Jnichi), CStr(d.Syuseki)})
        ' A 転入前 day stays one when recalculated from the marks.
        Dim ten As JD_SYUSSEKI_D = c.L_JD_SYUSSEKI_D.FindData("J010110", 1, 1, 7)
        ' 全件処理 mode leaves the code at 8: no school day, and one TenNyuSyu.
        c.L_JD_SYUSSEKI_D.CalcSyusekiVal(c, 1, -1, -1, "", LIST_JD_SYUSSEKI_D.算出モード.全件処理)
        Assert.Equal({"8", "0", "1"}, {ten.BoValue, CStr(ten.Jnichi), CStr(ten.TenNyuSyu)})
    End Sub

    <Fact>
    Public Sub Days_sum_into_months_terms_and_the_year()
        Dim c As CL = Load("C0101")
        ' The September row (month 6, term 2) is added first because Mark only edits a row that
        ' FindData finds.
        c.L_JD_SYUSSEKI_D.SetData(New JD_SYUSSEKI_D With {.JidoId = "J010102", .Gaki = 2, .Month = 6, .Day = 1, .BoValue = "5"})
        Mark(c, "J010102", 6, 1, "5")
        For g As Integer = 1 To 2
            c.L_JD_INFO.CalcSyusekiVal(_TC, c, g, "")
        Next
        c.L_JD_INFO_M.CalcSyusekiVal(_TC, c, 1, "J010102")
        Dim counts = Function(r As Object) New Integer() {r.Jnichi, r.Teishi, r.Kibiki, r.YouSyuseki, r.Byouki, r.Jiko, r.Syuseki, r.Chikoku, r.Soutai}
        ' April and term 1 agree: 18 school days, with 2 Byouki, leave 16 present.
        Assert.Equal({18, 0, 0, 18, 2, 0, 16, 1, 0}, counts(c.L_JD_INFO_M.FindData(1, "J010102")))
        Assert.Equal({18, 0, 0, 18, 2, 0, 16, 1, 0}, counts(c.L_JD_INFO.FindData(1, "J010102")))
        ' The year (term 9) adds the September code-5 day: 19 school days, 1 Jiko, and Syuseki
        ' still 16.
        Assert.Equal({19, 0, 0, 19, 2, 1, 16, 1, 0}, counts(c.L_JD_INFO.FindData(9, "J010102")))
        ' One Kibiki day drops the required days to 17, all of them present; the pupil was late
        ' once and left early once.
        Assert.Equal({18, 0, 1, 17, 0, 0, 17, 1, 1}, counts(c.L_JD_INFO.FindData(1, "J010104")))
        Assert.Equal(0, c.L_JD_INFO.FindData(1, "J010110").Jnichi)      ' transferred in after April
        Assert.Equal("元気に登校している。", c.L_JD_INFO.FindData(1, "J010101").Biko)
        ' A month without daily rows adds its monthly figures to the term, as its month block shows them.
        c.L_JD_SYUSSEKI_M.SetData(New JD_SYUSSEKI_M With {.JidoId = "J010109", .Gaki = 1, .Month = 3, .Jnichi = 20, .Byouki = 1})
        c.L_JD_INFO.CalcSyusekiVal(_TC, c, 1, "J010109")
        c.L_JD_INFO_M.CalcSyusekiVal(_TC, c, 3, "J010109")
        Assert.Equal({20, 0, 0, 20, 1, 0, 19, 0, 0}, counts(c.L_JD_INFO_M.FindData(3, "J010109")))
        ' April's 18 days, all present, plus June's monthly 20 days with 1 Byouki: 38 school days
        ' and 18 + 19 = 37 present. The year total matches term 1.
        Assert.Equal({38, 0, 0, 38, 1, 0, 37, 0, 0}, counts(c.L_JD_INFO.FindData(1, "J010109")))
        Assert.Equal({38, 0, 0, 38, 1, 0, 37, 0, 0}, counts(c.L_JD_INFO.FindData(9, "J010109")))
        ' Without daily rows the monthly figures count, and without those the term figures.
        Dim c2 As CL = Load("C0201")
        ' With J020102's daily rows gone, term 1 comes from the monthly rows: 18 days, 1 Byouki,
        ' 17 present.
        c2.L_JD_SYUSSEKI_D.RemoveAll(Function(d) d.JidoId = "J020102")
        c2.L_JD_INFO.CalcSyusekiVal(_TC, c2, 1, "J020102")
        Assert.Equal({18, 0, 0, 18, 1, 0, 17, 0, 0}, counts(c2.L_JD_INFO.FindData(1, "J020102")))
        c2.L_JD_SYUSSEKI_M.Clear()
        c2.L_JD_INFO.CalcSyusekiVal(_TC, c2, 1, "J020102")
        ' With the monthly rows cleared as well, the term row counts: 70 days, less 1 Kibiki,
        ' gives 69 required; less 2 Byouki, gives 67 present.
        Assert.Equal({70, 0, 1, 69, 2, 0, 67, 1, 0}, counts(c2.L_JD_INFO.FindData(1, "J020102")))
    End Sub

    <Fact>
    Public Sub Entered_month_and_term_figures_derive_required_and_present_days()
        Dim c As CL = Load("C0201")
        Dim m As JD_SYUSSEKI_M = c.L_JD_SYUSSEKI_M.FindData("J020101", 1, 1)
        m.Jnichi = 20 : m.Teishi = 1 : m.Kibiki = 1 : m.Byouki = 2 : m.Jiko = 1
        c.L_JD_SYUSSEKI_M.CalcSyusekiVal(c, 1, -1, "")
        ' Worked: 20 − 1 Teishi − 1 Kibiki = 18 required; 18 − 2 Byouki − 1 Jiko = 15 present.
        ' Month -1 with no pupil id still reaches this row.
        Assert.Equal({18, 15}, {m.YouSyuseki, m.Syuseki})
        Dim n As New JD_SYUSSEKI_M With {.JidoId = "J020101", .Gaki = 1, .Month = 2}
        c.L_JD_SYUSSEKI_M.SetData(n)
        c.L_JD_SYUSSEKI_M.CalcSyusekiVal(c, 1, 2, "J020101")
        Assert.Equal({-1, -1}, {n.YouSyuseki, n.Syuseki})           ' nothing entered yet
        Dim s As JD_SYUSSEKI_S = c.L_JD_SYUSSEKI_S.FindData("J020103", 1)
        ' Figures typed straight into the term row; the calculation derives YouSyuseki and Syuseki
        ' from them.
        s.Jnichi = 70 : s.Teishi = 3 : s.Jiko = 4
        c.L_JD_SYUSSEKI_S.CalcSyusekiVal(c, 1, "J020103")
        Assert.Equal({66, 62}, {s.YouSyuseki, s.Syuseki})
    End Sub

    <Fact>
    Public Sub Transfer_days_are_set_ahead_and_released_up_to_the_first_other_day()
        Dim c As CL = Load("C0101")
        ' Going forward from April 20, every day becomes code 8 except 25 and 26, a weekend, and
        ' 29, the holiday in the calendar test.
        c.転入前転出後の設定("J010101", 1, 20, True)
        Dim days = c.L_JD_SYUSSEKI_D.FindList("J010101", 1, 1)
        Assert.All(days.Where(Function(d) d.Day >= 20 AndAlso d.Day <> 25 AndAlso d.Day <> 26 AndAlso d.Day <> 29), Sub(d) Assert.Equal("8", d.BoValue))
        Assert.Equal("", c.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, 29).BoValue)     ' holiday left alone
        ' Day 17 lies before the start and keeps its code 1.
        Assert.Equal("1", c.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, 17).BoValue)
        Assert.Equal(0, c.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, 20).Jnichi)
        ' Months beyond the daily rows are recorded in L_JD_SYUSSEKI_BO, through to March 31
        ' (month 12).
        Assert.Equal(1, c.L_JD_SYUSSEKI_BO.FindData("J010101", 12, 31).TenNyuSyu)      ' later months wait in BO
        ' Day 24 gets code 4. The release from the 20th therefore puts 20 and 23 back to 1, stops
        ' at 24, and leaves 27 and May's BO row as they were.
        Mark(c, "J010101", 1, 24, "4")
        c.転入前転出後の解除("J010101", 1, 20, True)
        Assert.Equal({"1", "1", "4", "8"}, {20, 23, 24, 27}.Select(Function(dd) c.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, dd).BoValue))
        Assert.Equal(1, c.L_JD_SYUSSEKI_BO.FindData("J010101", 2, 1).TenNyuSyu)       ' stopped before May
        ' Backwards: J010110's April 転入前 days all released, up to the first school day.
        c.転入前転出後の解除("J010110", 1, 30, False)
        ' After the backward release from April 30, J010110 is present on all 18 April school
        ' days.
        Assert.Equal(18, c.L_JD_SYUSSEKI_D.FindList("J010110", 1, 1).Sum(Function(d) d.Syuseki))
    End Sub

    <Fact>
    Public Sub Saves_are_read_back_and_a_rollback_leaves_the_tables_as_they_were()
        Dim c As CL = Load("C0101")
        ' Everything from here to the rollback runs inside one transaction, both classes' saves
        ' included.
        _DB.BeginTransaction()
        Mark(c, "J010101", 1, 7, "5")
        ' DelFlg makes the save remove April 30, so the reload finds only an empty row for it.
        c.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, 30).DelFlg = 1
        c.L_JD_INFO.FindData(1, "J010101").Biko = "保存"
        ' Recalculates term 1 so the code-5 day reaches L_JD_INFO as one Jiko, which is read back
        ' as 1.
        c.L_JD_INFO.CalcSyusekiVal(_TC, c, 1, "J010101")
        c.L_JD_INFO_M.SetData(New JD_INFO_M With {.JidoId = "J010103", .Month = 2, .Biko = "五月"})
        ' A transfer from February 1 fills BO as far as March; the read-back expects TenNyuSyu on
        ' March 2.
        c.転入前転出後の設定("J010105", 11, 1, True)
        ' The read-back expects SansyoFlg 1 on J010110's May 1 BO row after this call.
        c.L_JD_SYUSSEKI_BO.参照済(2)
        c.L_JD_SYUSSEKI_D.updateD_SYUSSEKI_D()
        ' The flags are cleared after the daily save, so the check below finds no row still
        ' flagged.
        c.L_JD_SYUSSEKI_D.ClearUpdFlg_D_SYUSSEKI_D()
        c.L_JD_INFO.updateD_JIDO_INFO()
        c.L_JD_INFO_M.updateD_JIDO_INFO_M()
        c.L_JD_SYUSSEKI_BO.Update()
        Dim c2 As CL = Load("C0201")
        c2.L_JD_SYUSSEKI_M.FindData("J020101", 1, 1).Byouki = 3
        c2.L_JD_SYUSSEKI_S.SetData(New JD_SYUSSEKI_S With {.JidoId = "J020101", .Gaki = 2, .Jnichi = 60})
        c2.L_JD_SYUSSEKI_M.updateD_SYUSSEKI_M()
        c2.L_JD_SYUSSEKI_S.updateD_SYUSSEKI_S()
        Assert.Equal(0, c.L_JD_SYUSSEKI_D.FindAll(Function(d) d.UpdFlg = 1 OrElse d.DelFlg = 1).Count)

        Dim r As CL = Load("C0101")
        Dim d7 As JD_SYUSSEKI_D = r.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, 7)
        Assert.Equal({"5", "1", "○"}, {d7.BoValue, CStr(d7.Jiko), d7.JikoKigo})
        Assert.Equal("", r.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, 30).JidoId)
        Assert.Equal({"保存", "1"}, {r.L_JD_INFO.FindData(1, "J010101").Biko, CStr(r.L_JD_INFO.FindData(1, "J010101").Jiko)})
        Assert.Equal("五月", r.L_JD_INFO_M.FindData(2, "J010103").Biko)
        Assert.Equal({1, 1}, {r.L_JD_SYUSSEKI_BO.FindData("J010105", 12, 2).TenNyuSyu, r.L_JD_SYUSSEKI_BO.FindData("J010110", 2, 1).SansyoFlg})
        Dim r2 As CL = Load("C0201")
        Assert.Equal(3, r2.L_JD_SYUSSEKI_M.FindData("J020101", 1, 1).Byouki)
        Assert.Equal(60, r2.L_JD_SYUSSEKI_S.FindData("J020101", 2).Jnichi)

        ' After the rollback, fresh loads must show the sample's values again. J010105's March BO
        ' row is gone, so FindData gives Nothing.
        _DB.RollBack()
        Dim o As CL = Load("C0101")
        Assert.Equal("1", o.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, 30).BoValue)
        Assert.Equal("1", o.L_JD_SYUSSEKI_D.FindData("J010101", 1, 1, 7).BoValue)
        Assert.Equal("元気に登校している。", o.L_JD_INFO.FindData(1, "J010101").Biko)
        Assert.Equal("", o.L_JD_INFO_M.FindData(2, "J010103").JidoId)
        Assert.Null(o.L_JD_SYUSSEKI_BO.FindData("J010105", 12, 2))
        Assert.Equal(0, Load("C0201").L_JD_SYUSSEKI_M.FindData("J020101", 1, 1).Byouki)
    End Sub

End Class
