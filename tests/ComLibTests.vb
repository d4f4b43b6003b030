Imports ComClass
Imports ComLib.DB
Imports ComShare
Imports ComShare.GL
Imports ComTeacher
Imports Xunit
Imports Kind = ComClass.LIST_JD_SYUUAN_JUNKYO.Enum週案種別

''' <summary>
''' The in-house library layer against the real database. Each test works inside a transaction
''' that it rolls back, so the sample data stays as it is and the order does not matter.
''' </summary>
Public Class ComLibTests

    ''' <summary>
    ''' Teacher id for every row the tests insert; "ZT99" below stands for a second teacher whose
    ''' rows must come through untouched.
    ''' </summary>
    Private Const TID As String = "ZT01"

    ''' <summary>
    ''' Every database test runs its body through here, so the body's inserts and saves share one
    ''' connection and one transaction.
    ''' </summary>
    Private Shared Sub InTransaction(ByVal prmBody As Action(Of clsDB))
        Dim db As New clsDB()
        db.Connect()
        Try
            ' The transaction starts before the body runs, so each insert and each Save made
            ' through db happens inside it; the Finally below runs DisConnect(True) even when an
            ' assertion throws.
            db.BeginTransaction()
            prmBody(db)
        Finally
            db.DisConnect(True)
        End Try
    End Sub

    Private Shared Sub AddJunkyo(ByVal db As clsDB, ByVal table As String, ByVal teacherId As String, ByVal nen As Integer, ByVal subjectCd As Integer, ByVal junkyoCd As String, Optional ByVal chiikiFlg As Integer = 0)
        db.Execute("INSERT INTO " & table & " (TeacherId, Nendo, Nen, SubjectCd, JunkyoCd, ChiikiFlg) VALUES (@p0, 2026, @p1, @p2, @p3, @p4)", False, teacherId, nen, subjectCd, junkyoCd, chiikiFlg)
    End Sub

    ''' <summary>
    ''' An in-memory row with no TeacherId, for tests that call only the list's in-memory methods.
    ''' </summary>
    Private Shared Function Junkyo(ByVal nen As Integer, ByVal subjectCd As Integer, ByVal junkyoCd As String, Optional ByVal chiikiFlg As Integer = 0) As JD_SYUUAN_JUNKYO
        Return New JD_SYUUAN_JUNKYO With {.Nen = nen, .SubjectCd = subjectCd, .JunkyoCd = junkyoCd, .ChiikiFlg = chiikiFlg}
    End Function

    <Fact>
    Public Sub Junkyo_list_loads_edits_saves_and_reloads_a_teachers_codes()
        InTransaction(
            Sub(db)
                ' Rows go in out of order (2-3, 1-3, 1-1) so that the assertion below can show the
                ' load sorts by Nen, then SubjectCd.
                AddJunkyo(db, "M_SYUUAN_JUNKYO", TID, 2, 3, "B")
                AddJunkyo(db, "M_SYUUAN_JUNKYO", TID, 1, 3, "A")
                AddJunkyo(db, "M_SYUUAN_JUNKYO", TID, 1, 1, "K")
                AddJunkyo(db, "M_SYUUAN_JUNKYO", "ZT99", 1, 1, "OTHER")
                ' The rows were written under 2026 and the year is set to 2027, yet the load below
                ' finds them and the count after Save finds three rows under 2027, so the test
                ' expects the load not to filter on year and Save to write under G_Nendo.
                clsGlobal.G_Nendo = 2027

                Dim lst As New LIST_JD_SYUUAN_JUNKYO(db, TID, Kind.学担専科)
                Assert.Equal({"1-1-K", "1-3-A", "2-3-B"}, lst.Select(Function(d) d.Nen & "-" & d.SubjectCd & "-" & d.JunkyoCd).ToArray())
                ' Pickup(nen, subject) gives the one matching row or Nothing; FindList(3) gathers
                ' subject 3 over all grades, here 1-3 and 2-3.
                Assert.Equal("B", lst.Pickup(2, 3).JunkyoCd)
                Assert.Null(lst.Pickup(3, 3))
                Assert.Equal(2, lst.FindList(3).Count)

                ' The key comes from the arguments, not from the row's own Nen and SubjectCd of 0,
                ' as the reload shows 1-3-A2 and 1-5-L; passing Nothing removes the 2-3 row.
                lst.SetData(1, 3, Junkyo(0, 0, "A2"))                  ' edit
                lst.SetData(1, 5, Junkyo(0, 0, "L"))                   ' add
                lst.SetData(2, 3, Nothing)                             ' delete
                ' Only the edited row gets ModFlg 1; the untouched 1-1 row keeps 0.
                Assert.Equal(1, lst.Pickup(1, 3).ModFlg)
                Assert.Equal(0, lst.Pickup(1, 1).ModFlg)
                lst.Save()

                Dim again As New LIST_JD_SYUUAN_JUNKYO(db, TID, Kind.学担専科)
                Assert.Equal({"1-1-K", "1-3-A2", "1-5-L"}, again.Select(Function(d) d.Nen & "-" & d.SubjectCd & "-" & d.JunkyoCd).ToArray())
                Assert.Equal(TID, again(0).TeacherId)
                Assert.Equal(3L, CLng(db.Fill("SELECT count(*) FROM M_SYUUAN_JUNKYO WHERE TeacherId = @p0 AND Nendo = 2027", TID).Rows(0)(0)))
                ' ZT99's row survives the Save, so the save touches only the list's own teacher.
                Assert.Equal(1L, CLng(db.Fill("SELECT count(*) FROM M_SYUUAN_JUNKYO WHERE TeacherId = 'ZT99'").Rows(0)(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub Each_plan_kind_reads_its_own_table()
        InTransaction(
            Sub(db)
                ' One subject-99 row per table; the two shared tables get a Nothing teacher.
                AddJunkyo(db, "M_SYUUAN_JUNKYO", TID, 6, 99, "T")
                AddJunkyo(db, "M_SYUUAN_JUNKYO", "ZT99", 6, 99, "U")
                AddJunkyo(db, "M_SYUUAN_JUNKYO_ZENKO", Nothing, 6, 99, "Z")
                AddJunkyo(db, "M_NENKANSHIDOU_JUNKYO", Nothing, 6, 99, "N")
                ' Builds a list of the given kind and returns its subject-99 codes in sorted
                ' order, so each assertion shows which table a kind reads and whose rows it takes.
                Dim codes = Function(k As Kind) New LIST_JD_SYUUAN_JUNKYO(db, TID, k).FindList(99).Select(Function(d) d.JunkyoCd).OrderBy(Function(c) c).ToArray()
                Assert.Equal({"T"}, codes(Kind.学担専科))
                Assert.Equal({"Z"}, codes(Kind.全校))
                Assert.Equal({"N"}, codes(Kind.年間指導計画))
                ' This kind reads M_SYUUAN_JUNKYO for every teacher, so ZT99's U comes back beside
                ' T.
                Assert.Equal({"T", "U"}, codes(Kind.書出しデータ読込))
            End Sub)
    End Sub

    <Fact>
    Public Sub Pickup_by_subject_needs_one_code_or_a_regional_row()
        ' Subject 3 has one code in both grades, so Pickup(3) gives the first row; subject 4 has A
        ' and B, so Nothing; subject 5 has three codes, but the grade-2 row has ChiikiFlg 1 and is
        ' returned; subject 6 has no rows at all.
        Dim lst As New List(Of JD_SYUUAN_JUNKYO) From {Junkyo(1, 3, "A"), Junkyo(2, 3, "A"), Junkyo(1, 4, "A"), Junkyo(2, 4, "B"),
                                                        Junkyo(1, 5, "A"), Junkyo(2, 5, "C", 1), Junkyo(3, 5, "D")}
        Dim target As LIST_JD_SYUUAN_JUNKYO = MakeList(lst)
        Assert.Same(lst(0), target.Pickup(3))
        Assert.Null(target.Pickup(4))
        Assert.Same(lst(5), target.Pickup(5))
        Assert.Null(target.Pickup(6))
    End Sub

    ''' <summary>A list without a database, filled with the given rows.</summary>
    Private Shared Function MakeList(ByVal rows As IEnumerable(Of JD_SYUUAN_JUNKYO)) As LIST_JD_SYUUAN_JUNKYO
        ' The constructor needs a db, so the list is built inside a rolled-back transaction; the
        ' given rows are appended afterwards, and the index-based assertions depend on the load
        ' finding no rows for TID.
        Dim ret As LIST_JD_SYUUAN_JUNKYO = Nothing
        InTransaction(Sub(db) ret = New LIST_JD_SYUUAN_JUNKYO(db, TID, Kind.学担専科))
        ret.AddRange(rows)
        Return ret
    End Function

    <Fact>
    Public Sub HaveEmpty_by_grade_is_true_only_when_no_used_subject_row_exists()
        ' 生活 (5) is used in grade 1 only, so a blank 生活 row of grade 3 does not count.
        Assert.True(MakeList({Junkyo(3, 5, Nothing)}).HaveEmpty(3))
        ' A row for subject 1 is enough to make it False, even though the subject 3 row has no
        ' code.
        Assert.False(MakeList({Junkyo(3, 1, "K"), Junkyo(3, 3, Nothing)}).HaveEmpty(3))
        Assert.False(MakeList({Junkyo(3, 1, "K"), Junkyo(3, 3, "S")}).HaveEmpty(3))
    End Sub

    <Fact>
    Public Sub HaveEmpty_and_Copy_by_teacher_follow_the_teachers_subjects()
        ' The TC is loaded inside a transaction; the grade and subject entries added next decide
        ' which rows HaveEmpty and Copy look at.
        Dim tc As TC = Nothing
        InTransaction(Sub(db) tc = New TC(db, TID, 2026))
        tc.L_TC_SENKA.LIST.AddRange({New TC_SENKA With {.Nen = 1, .SubjectCd = 1}, New TC_SENKA With {.Nen = 1, .SubjectCd = 3},
                                     New TC_SENKA With {.Nen = 4, .SubjectCd = ComShare.CS.clsCst.教科コード.総合的な学習の時間}})
        ' False although the grade-4 entry has no row, and, on the next line, although subject 1's
        ' code is blank; True only once the subject 3 row is missing.
        Assert.False(MakeList({Junkyo(1, 1, "K"), Junkyo(1, 3, "S")}).HaveEmpty(tc))
        Assert.False(MakeList({Junkyo(1, 1, ""), Junkyo(1, 3, "S")}).HaveEmpty(tc))
        Assert.True(MakeList({Junkyo(1, 1, "K")}).HaveEmpty(tc))

        ' Copy stamps G_TeacherId on the source rows it takes, as the last assertion checks.
        clsGlobal.G_TeacherId = TID
        Dim zenko = MakeList({Junkyo(1, 1, "ZK"), Junkyo(1, 3, "ZS"), Junkyo(4, 12, "ZG")})
        Dim mine = MakeList({Junkyo(1, 1, "", 1)})
        ' The existing 1-1 row keeps its SyubetsuCd "9" through the copy while JunkyoCd becomes ZK
        ' and ChiikiFlg 0; the 1-3 row, which mine lacked, is zenko's own object, and no grade-4
        ' row appears in the result.
        mine(0).SyubetsuCd = "9"
        tc.L_TC_SENKA.LIST.Add(New TC_SENKA With {.Nen = 2, .SubjectCd = 9})   ' no source row: skipped
        mine.Copy(tc, zenko)
        Assert.Equal({"1-1-ZK-0-9", "1-3-ZS-0-"}, mine.Select(Function(d) d.Nen & "-" & d.SubjectCd & "-" & d.JunkyoCd & "-" & d.ChiikiFlg & "-" & d.SyubetsuCd).ToArray())
        Assert.Same(zenko(1), mine(1))
        Assert.Equal(TID, zenko(1).TeacherId)
    End Sub

    <Fact>
    Public Sub Copy_by_grades_takes_the_source_rows_themselves()
        clsGlobal.G_TeacherId = TID
        Dim zenko = MakeList({Junkyo(1, 1, "A"), Junkyo(2, 1, "B"), Junkyo(3, 1, "C")})
        Dim mine = MakeList({Junkyo(5, 5, "X")})
        ' The list is replaced by the source rows of grades 1 and 3 (X is gone); the same objects
        ' are taken, and only they get TeacherId, so zenko(1) stays Nothing.
        mine.Copy(zenko, New List(Of Integer) From {1, 3})
        Assert.Equal({"A", "C"}, mine.Select(Function(d) d.JunkyoCd).ToArray())
        Assert.Same(zenko(2), mine(1))
        Assert.Equal(TID, zenko(0).TeacherId)
        Assert.Null(zenko(1).TeacherId)
        ' A second Copy by one grade replaces the list again instead of adding to it.
        mine.Copy(zenko, 2)
        Assert.Equal({"B"}, mine.Select(Function(d) d.JunkyoCd).ToArray())
    End Sub

    <Fact>
    Public Sub JD_SYUUAN_Copy_copies_the_record_and_new_modules()
        Dim src As New JD_SYUUAN With {.TeacherId = "T", .Nendo = 2026, .ClassId = "C", .JidoId = "J", .datDate = "20260406",
                                       .intTime = 2, .YojitsuKbn = 1, .Comment = "c", .Holiday = 1, .DummyFlag = 2}
        src.Modules.Add(New JD_MODULE With {.SubjectCd = 3, .SubjectSeqNo = 7, .TangenCd = "U1", .Minutes = 45, .Kaisuu = 1, .Comment = "m"})
        Dim dst As New JD_SYUUAN
        dst.Modules.Add(New JD_MODULE)
        dst.Modules.Add(New JD_MODULE)
        ' dst's two modules are replaced by one new module carrying the source's values; NotSame
        ' shows it is a copy, not the source object.
        src.Copy(dst)
        Assert.Equal("T|2026|C|J|20260406|2|1|c|1", String.Join("|", dst.TeacherId, dst.Nendo, dst.ClassId, dst.JidoId, dst.datDate, dst.intTime, dst.YojitsuKbn, dst.Comment, dst.Holiday))
        Dim m = Assert.Single(dst.Modules)
        Assert.NotSame(src.Modules(0), m)
        Assert.Equal("3|7|U1|45|1|m", String.Join("|", m.SubjectCd, m.SubjectSeqNo, m.TangenCd, m.Minutes, m.Kaisuu, m.Comment))
        ' Copy() with no argument returns a new record with the source's single module.
        Assert.Equal(1, src.Copy().Modules.Count)
    End Sub

    <Fact>
    Public Sub Print_defaults_save_in_the_callers_transaction_and_reload()
        InTransaction(
            Sub(db)
                Dim tc As New TC(db, TID, 2026)
                ' A title with no saved row still yields a record, with an empty TeacherId, rather
                ' than Nothing.
                Dim rec = tc.L_TC_PRINT_DEFAULT.FindData("F_TEST")
                Assert.Equal(String.Empty, rec.TeacherId)
                rec.TeacherId = TID
                rec.Title = "F_TEST"
                rec.S01 = "2"
                rec.S17 = "○"
                tc.L_TC_PRINT_DEFAULT.SetData(rec)
                tc.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                Dim again = New TC(db, TID, 2026).L_TC_PRINT_DEFAULT.FindData("F_TEST")
                ' Value(17) reads the same slot as S17, and S02, never set, reads back empty.
                Assert.Equal(TID & "|2|○|", again.TeacherId & "|" & again.S01 & "|" & again.Value(17) & "|" & again.S02)

                again.S01 = "1"
                Dim tc2 As New TC(db, TID, 2026)
                ' Saving an edited record through a second TC updates the row, so the count below
                ' stays at 1.
                tc2.L_TC_PRINT_DEFAULT.SetData(again)
                tc2.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                Assert.Equal("1", New TC(db, TID, 2026).L_TC_PRINT_DEFAULT.FindData("F_TEST").S01)
                Assert.Equal(1L, CLng(db.Fill("SELECT count(*) FROM M_PRINT_DEFAULT WHERE TeacherId = @p0", TID).Rows(0)(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub A_rolled_back_save_leaves_the_table_as_it_was()
        Dim db As New clsDB()
        db.Connect()
        Try
            Dim tc As New TC(db, TID, 2026)
            Dim rec = tc.L_TC_PRINT_DEFAULT.FindData("F_ROLLBACK")
            rec.TeacherId = TID
            rec.Title = "F_ROLLBACK"
            tc.L_TC_PRINT_DEFAULT.SetData(rec)
            ' The transaction covers only the update, so after RollBack a fresh TC finds no
            ' F_ROLLBACK row and again returns the empty record.
            db.BeginTransaction()
            tc.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
            db.RollBack()
            Assert.Equal(String.Empty, New TC(db, TID, 2026).L_TC_PRINT_DEFAULT.FindData("F_ROLLBACK").TeacherId)
        Finally
            db.DisConnect(True)
        End Try
    End Sub

    <Fact>
    Public Sub Teacher_and_term_masters_load_and_fill_the_combos()
        Dim db As New clsDB()
        db.Connect()
        Try
            Dim tc As New TC(db, "T001", 2026)
            ' G_SY is set here because the term assertions below read ComDB.DBGlobal.G_SY.
            ComDB.DBGlobal.G_SY = New ComSys.SY(db)
            Assert.Equal(0, tc.D_TC_INFO.Gakisei)
            ' StartMonth and EndMonth are indexed by term number; term 9 is the whole year, which
            ' is also named 学年 below.
            Assert.Equal({1, 5, 6, 9, 10, 12, 1, 12}, {tc.D_TC_INFO.StartMonth(1), tc.D_TC_INFO.EndMonth(1), tc.D_TC_INFO.StartMonth(2), tc.D_TC_INFO.EndMonth(2),
                                                      tc.D_TC_INFO.StartMonth(3), tc.D_TC_INFO.EndMonth(3), tc.D_TC_INFO.StartMonth(9), tc.D_TC_INFO.EndMonth(9)})
            Assert.Equal({"C0101", "C0201"}, tc.L_TC_CLASS.LIST.Select(Function(c) c.ClassId).ToArray())
            Assert.Equal(1, tc.L_TC_FNC.FindData("T001", 1).SyuFontControl)
            Assert.Equal("学年", ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(0, 9).NmGaki)
            Assert.Equal({"1学期", "2学期", "3学期"}, ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(0).Select(Function(g) g.NmGaki).ToArray())

            ' The BindingContext lets SelectedValue work on a combo that sits on no form.
            Using cmb As New ComboBox With {.BindingContext = New BindingContext}
                tc.SetMonthCombo(cmb, 3)
                Assert.Equal({"1月", "2月", "3月"}, Enumerable.Range(0, cmb.Items.Count).Select(Function(i) cmb.GetItemText(cmb.Items(i))).ToArray())
                ' SelectedValue takes the value GetMonthVal(2) gives, not the display text "2月".
                cmb.SelectedValue = clsUtil.GetMonthVal(2)
                Assert.Equal("2月", cmb.Text)
                tc.SetDayCombo(cmb, CStr(cmb.SelectedValue))
                Assert.Equal(28, cmb.Items.Count)              ' February 2027
                tc.SetGakiCombo(cmb)
                cmb.SelectedValue = 2
                Assert.Equal("2学期", cmb.Text)
            End Using

            Dim values As String() = Nothing, data As String() = Nothing
            ' values comes back through the ByRef argument; the expected list starts with an empty
            ' entry.
            tc.SetGyojiCombo(values, data, "卒業式")
            Assert.Equal({"", "運動会", "学習発表会", "遠足", "卒業式"}, values)
        Finally
            db.DisConnect(True)
        End Try
    End Sub

    <Fact>
    Public Sub Excel_addresses_carry_past_column_Z()
        ' Column 26 is Z and 27 carries into AA; the four-argument form turns (3, 1) to (10, 52)
        ' into the range A3:AZ10.
        Assert.Equal("Z1", clsUtil.ExlR1C1ToA1(1, 26))
        Assert.Equal("AA2", clsUtil.ExlR1C1ToA1(2, 27))
        Assert.Equal("A3:AZ10", clsUtil.ExlR1C1ToA1(3, 1, 10, 52))
    End Sub

End Class
