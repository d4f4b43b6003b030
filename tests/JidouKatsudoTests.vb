Imports System.Reflection
Imports ComDB.DBGlobal
Imports ComLib.DB
Imports ComShare.GL.clsGlobal
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' 児童活動 (F_JIDOU_KATSUDO) started as the program starts it, shown under Xvfb on the sample
''' database: teacher T001, class C0101 (April's registers), term 1. The class's per-term records,
''' viewpoints, month remarks and the teacher's activity names are put back before and after each
''' test. Dialogs are answered from a timer.
''' </summary>
<Collection("Forms")>
Public Class JidouKatsudoTests
    Implements IDisposable

    ''' <summary>
    ''' A Windows Forms timer: its ticks run inside a modal dialog's message loop, so dialogs are
    ''' answered while the test waits.
    ''' </summary>
    Private ReadOnly _Timer As New Timer With {.Interval = 30}
    ''' <summary>What the timer does with a modal dialog of this type; the dialogs met are listed.</summary>
    Private ReadOnly _Answers As New Dictionary(Of Type, Action(Of Form))
    ''' <summary>
    ''' Holds, in order, the title of each message box and the type name of each dialog answered;
    ''' tests compare it with the expected sequence.
    ''' </summary>
    Private ReadOnly _Opened As New List(Of String)
    ''' <summary>
    ''' A dialog stays open across ticks while its answer is queued, so HashSet.Add returning False
    ''' stops a second answer to the same form.
    ''' </summary>
    Private ReadOnly _Answered As New HashSet(Of Form)

    ''' <summary>
    ''' xUnit makes a new instance per test, so each test starts signed in to C0101 with the teacher
    ''' loaded and the sample rows restored.
    ''' </summary>
    Public Sub New()
        SignIn("C0101", 1)
        LoadTeacher()
        CleanUp()
        AddHandler _Timer.Tick, AddressOf Answer
        _Timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Stop()
        CleanUp()
        ' G_Gaki is shared, and the paste test sets it to 2, so it is put back to 1.
        G_Gaki = 1
    End Sub

    ''' <summary>The sample's records of C0101 (and J010103's activities and viewpoint), the activity names.</summary>
    Private Shared Sub CleanUp()
        ' Each table is emptied for the class or the teacher and then refilled: term-1 records for
        ' J010101 to J010103, the viewpoint and behaviour remark of J010103, month-1 remarks of
        ' J010102 and J010104, four rows of activity names, and no saved paste settings.
        Exec({"DELETE FROM D_JIDO_INFO WHERE JidoId LIKE 'J0101%'",
              "INSERT INTO D_JIDO_INFO (JidoId, Gaki, Koudou1, Koudou2, Koudou5, Gkatsu, GkatsuM, Biko) VALUES " &
                         "('J010101', 1, '○', '○', '', '01', '係活動に熱心に取り組んだ。', '元気に登校している。'), " &
                         "('J010102', 1, '', '○', '○', '02', '', '体調を崩しがち。')",
              "INSERT INTO D_JIDO_INFO (JidoId, Gaki, Koudou3, Koudou6, Gkatsu, GkatsuM, Jkatsu, Ckatsu, CkatsuM, Gyoji, GyojiM) VALUES " &
                         "('J010103', 1, '○', '○', '生き物係', '○', '放送委員会', '科学クラブ', '○', '運動会', '○')",
              "DELETE FROM D_JIDO_KATSUDO WHERE JidoId LIKE 'J0101%'",
              "INSERT INTO D_JIDO_KATSUDO (JidoId, Gaki, TKanten, KoudouBiko) VALUES " &
                         "('J010103', 1, '生き物係として毎朝の世話を欠かさなかった。', '友達に進んで声をかけている。')",
              "DELETE FROM D_JIDO_INFO_M WHERE JidoId LIKE 'J0101%'",
              "INSERT INTO D_JIDO_INFO_M (JidoId, Month, Biko) VALUES ('J010102', 1, '8日・9日 発熱のため欠席'), ('J010104', 1, '17日 忌引')",
              "DELETE FROM M_TC_KOMOKU WHERE TeacherId = 'T001'",
              "INSERT INTO M_TC_KOMOKU (TeacherId, RenNo, Gkatsu, Jkatsu, Ckatsu, Gyoji) VALUES " &
                         "('T001', 1, '学級委員', '運営委員会', '科学クラブ', '運動会'), ('T001', 2, '図書係', '図書委員会', 'スポーツクラブ', '学習発表会'), " &
                         "('T001', 3, '生き物係', '放送委員会', '音楽クラブ', '遠足'), ('T001', 4, '保健係', '', '', '')",
              "DELETE FROM M_PRINT_DEFAULT WHERE TeacherId = 'T001' AND Title = 'F_KATSUDO_PASTE'"})
    End Sub

#Region "Helpers"

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            ' Message boxes are answered Yes at once, and their titles are recorded.
            If f.GetType().Name = "MessageBoxForm" Then
                _Opened.Add(f.Text)
                f.DialogResult = DialogResult.Yes
            ElseIf _Answers.ContainsKey(f.GetType()) AndAlso _Answered.Add(f) Then
                _Opened.Add(f.GetType().Name)
                ' Posted, so that a message box the answer opens finds the timer free.
                Dim d As Form = f
                f.BeginInvoke(New Action(Sub() _Answers(d.GetType())(d)))
            End If
        Next
    End Sub

    Private Shared Function Start(Optional ByVal mode As F_JIDOU_KATSUDO.起動モード = F_JIDOU_KATSUDO.起動モード.児童情報) As F_JIDOU_KATSUDO
        Dim f As New F_JIDOU_KATSUDO()
        ' ExecMode is set before Show so the form loads in that mode.
        f.ExecMode = mode
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Txt(ByVal f As Form, ByVal name As String) As String
        Return Ctl(Of Control)(f, name).Text
    End Function

    ''' <summary>A key pressed in a ○ box; True when the box let it through.</summary>
    Private Shared Function Key(ByVal f As Form, ByVal box As String, ByVal k As Keys) As Boolean
        Dim e As New KeyEventArgs(k)
        ' Boxes named txtKoudou go to txtKoudou_KeyDown and every other box to txtKatsuM_KeyDown;
        ' a swallowed key sets SuppressKeyPress, so Key returns False for it.
        CallHandler(f, If(box.StartsWith("txtKoudou"), "txtKoudou_KeyDown", "txtKatsuM_KeyDown"), Ctl(Of Control)(f, box), e)
        Return Not e.SuppressKeyPress
    End Function

    Private Shared Function Info(ByVal gaki As Integer, ByVal jidoId As String) As DataRow
        G_DB.Connect()
        Try
            ' gaki and jidoId bind in order to @p0 and @p1; when no row matches, the result is
            ' Nothing.
            Dim dt As DataTable = G_DB.Fill("SELECT * FROM D_JIDO_INFO WHERE Gaki = @p0 AND JidoId = @p1", gaki, jidoId)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function
#End Region

    <Fact>
    Public Sub Choosing_a_pupil_shows_the_terms_activities_attendance_and_behaviour()
        Using f = Start()
            ' The first pupil is chosen at start; index 2 is J010103, whose term-1 record,
            ' viewpoint and remark CleanUp inserted.
            Assert.Equal("J010101", CStr(Ctl(Of ListBox)(f, "lstJido").SelectedValue))
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 2
            Assert.Equal("生き物係", Txt(f, "cmbGkatsu"))
            Assert.Equal("○", Txt(f, "txtGkatsuM"))
            Assert.Equal("放送委員会", Txt(f, "cmbJkatsu"))
            Assert.Equal("", Txt(f, "txtJkatsuM"))
            Assert.Equal("科学クラブ", Txt(f, "cmbCkatsu"))
            Assert.Equal("生き物係として毎朝の世話を欠かさなかった。", Txt(f, "txtTKanten"))
            Assert.Equal("○", Txt(f, "txtKoudou3"))
            Assert.Equal("", Txt(f, "txtKoudou4"))
            Assert.Equal("友達に進んで声をかけている。", Txt(f, "txtKoudoubiko"))

            ' The term's figures come from April's register (a day 出停, a day 事故); the absence
            ' colours the 出欠 tab.
            Assert.Equal("18", Txt(f, "txtJnichi"))
            Assert.Equal("1", Txt(f, "txtTeishi"))
            Assert.Equal("1", Txt(f, "txtJiko"))
            ' The 16 attended days are the 18 school days less the 出停 day and the 事故 day.
            Assert.Equal("16", Txt(f, "txtSyuseki"))
            Assert.Equal("欠席1", Member(f, "_Syusskei"))
            Using bmp As New Bitmap(160, 30), g As Graphics = Graphics.FromImage(bmp)
                ' DrawItem is raised for tab index 1 on a bitmap, and the pixel at (2,2) shows the
                ' fill colour.
                CallHandler(f, "TabControl1_DrawItem", Ctl(Of TabControl)(f, "TabControl1"),
                            New DrawItemEventArgs(g, f.Font, New Rectangle(0, 0, 160, 30), 1, DrawItemState.None))
                Assert.Equal(Color.FromArgb(255, 200, 200).ToArgb(), bmp.GetPixel(2, 2).ToArgb())
            End Using

            ' 月 sums the chosen months: May has no register, so April to May gives April's days.
            Ctl(Of ComboBox)(f, "cmbSyuseki").SelectedIndex = 1
            Ctl(Of ComboBox)(f, "cmbMonth2").SelectedValue = 2
            Assert.Equal("4月～5月の合計", Txt(f, "lblMonth"))
            Assert.Equal("18", Txt(f, "txtJnichi"))
            ' A May-to-May range has no register, so it gives 0 days.
            Ctl(Of ComboBox)(f, "cmbMonth1").SelectedValue = 2
            Assert.Equal("0", Txt(f, "txtJnichi"))

            ' Back on J010101, _Syusskei is empty.
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 0
            Assert.Equal("", Member(f, "_Syusskei"))
        End Using
    End Sub

    <Fact>
    Public Sub Edits_on_each_tab_are_saved_on_pupil_change_and_on_close_and_a_new_start_shows_them()
        Using f = Start()
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 3                      ' J010104, no record yet
            Ctl(Of ComboBox)(f, "cmbGkatsu").SelectedItem = "図書係"
            ' In an activity's tick box, Z puts ○ and is swallowed, so Key returns False; pressed
            ' again, it keeps the ○.
            Assert.False(Key(f, "txtGkatsuM", Keys.Z))
            Assert.Equal("○", Txt(f, "txtGkatsuM"))
            Assert.False(Key(f, "txtGkatsuM", Keys.Z))                          ' Z gives ○, it does not take it off
            Assert.Equal("○", Txt(f, "txtGkatsuM"))
            Ctl(Of Control)(f, "txtTKanten").Text = "進んで係の仕事をした。"
            ' In a behaviour box Z toggles, so two presses leave it blank.
            Assert.False(Key(f, "txtKoudou1", Keys.Z))
            Assert.False(Key(f, "txtKoudou1", Keys.Z))                          ' a second Z takes it off
            Assert.Equal("", Txt(f, "txtKoudou1"))
            Assert.False(Key(f, "txtKoudou2", Keys.Z))
            ' A and Shift+Z are swallowed without changing the ○, while Down passes through.
            Assert.False(Key(f, "txtKoudou2", Keys.A))                          ' other keys are refused
            Assert.False(Key(f, "txtKoudou2", Keys.Z Or Keys.Shift))
            Assert.Equal("○", Txt(f, "txtKoudou2"))
            Assert.True(Key(f, "txtKoudou2", Keys.Down))
            Ctl(Of Control)(f, "txtKoudoubiko").Text = "元気よく挨拶する。"
            Ctl(Of Control)(f, "txtBiko").Text = "忌引1日。"

            ' Choosing another pupil saves J010104, so its new term-1 row can be read from the
            ' database at once.
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 0
            Dim saved As DataRow = Info(1, "J010104")
            Assert.Equal("図書係", CStr(saved("Gkatsu")))
            Assert.Equal("○", CStr(saved("GkatsuM")))
            Assert.Equal("○", CStr(saved("Koudou2")))
            Assert.Equal("忌引1日。", CStr(saved("Biko")))

            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 3
            Assert.Equal("○", Txt(f, "txtKoudou2"))
            ' Z on item 5 and Delete on the activity tick come after that save, and Close saves
            ' them; the second start shows item 5 marked and the tick gone.
            Assert.False(Key(f, "txtKoudou5", Keys.Z))
            Assert.False(Key(f, "txtGkatsuM", Keys.Delete))
            f.Close()
        End Using

        Using f = Start()
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 3
            Assert.Equal("図書係", Txt(f, "cmbGkatsu"))
            Assert.Equal("", Txt(f, "txtGkatsuM"))
            Assert.Equal("進んで係の仕事をした。", Txt(f, "txtTKanten"))
            Assert.Equal("", Txt(f, "txtKoudou1"))
            Assert.Equal("○", Txt(f, "txtKoudou2"))
            Assert.Equal("○", Txt(f, "txtKoudou5"))
            Assert.Equal("元気よく挨拶する。", Txt(f, "txtKoudoubiko"))
            Assert.Equal("忌引1日。", Txt(f, "txtBiko"))
        End Using
    End Sub

    <Fact>
    Public Sub A_term_change_keeps_the_entries_with_their_term()
        Using f = Start()
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 2
            Assert.False(Key(f, "txtKoudou1", Keys.Z))
            ' cmbGaki is declared on the base ComHimaFormC, hence BaseCtl; term 2 has no record
            ' for J010103, so every box is blank.
            BaseCtl(Of ComboBox)(f, GetType(ComControl.ComHimaFormC), "cmbGaki").SelectedValue = 2
            Assert.Equal("", Txt(f, "cmbGkatsu"))
            Assert.Equal("", Txt(f, "txtKoudou1"))
            Assert.Equal("", Txt(f, "txtKoudou3"))
            ' Back on term 1, the unsaved mark on item 1 is still there beside the stored
            ' activity, so entries are held per term.
            BaseCtl(Of ComboBox)(f, GetType(ComControl.ComHimaFormC), "cmbGaki").SelectedValue = 1
            Assert.Equal("○", Txt(f, "txtKoudou1"))
            Assert.Equal("生き物係", Txt(f, "cmbGkatsu"))
        End Using
    End Sub

    <Fact>
    Public Sub A_name_not_in_the_list_is_refused_when_the_combo_is_left()
        Using f = Start()
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 2
            Dim cmb = Ctl(Of ComboBox)(f, "cmbJkatsu")
            ' Enter records the current name, and on Leave a name absent from the teacher's list
            ' reverts to it, while 図書委員会, in row 2 of the names, is kept.
            CallHandler(f, "cmbKatsu_Enter", cmb, EventArgs.Empty)
            cmb.Text = "合唱団"
            CallHandler(f, "cmbKatsu_Leave", cmb, EventArgs.Empty)
            Assert.Equal("放送委員会", cmb.Text)
            CallHandler(f, "cmbKatsu_Enter", cmb, EventArgs.Empty)
            cmb.Text = "図書委員会"
            CallHandler(f, "cmbKatsu_Leave", cmb, EventArgs.Empty)
            Assert.Equal("図書委員会", cmb.Text)
        End Using
    End Sub

    <Fact>
    Public Sub The_previous_terms_ticked_activities_are_pasted_for_the_shown_pupil_only()
        ' Starting on term 2 makes term 1 the previous term; the answer unticks chkJkatsu and
        ' presses OK, and a confirmation box titled 確認 follows.
        G_Gaki = 2
        _Answers(GetType(F_KATSUDO_PASTE)) = Sub(d)
                                                 CType(Member(d, "chkJkatsu"), CheckBox).Checked = False
                                                 Click(d, "btnOK")
                                             End Sub
        Using f = Start()
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 2
            Assert.Equal("", Txt(f, "cmbGkatsu"))
            Click(f, "btnGakiPaste")
            Assert.Equal({"F_KATSUDO_PASTE", "確認"}, _Opened.ToArray())
            ' J010103's term-1 activities arrive except the unticked Jkatsu, and J010101's term-2
            ' Gkatsu stays empty, so only the shown pupil is pasted.
            Assert.Equal("生き物係", Txt(f, "cmbGkatsu"))
            Assert.Equal("○", Txt(f, "txtGkatsuM"))
            Assert.Equal("", Txt(f, "cmbJkatsu"))
            Assert.Equal("科学クラブ", Txt(f, "cmbCkatsu"))
            Assert.Equal("運動会", Txt(f, "cmbGyoji"))
            Dim cl As ComClass.CL = CType(f, ComControl.ComHimaFormC).C_CL
            Assert.Equal("", cl.L_JD_INFO.FindData(2, "J010101").Gkatsu)

            ' The paste dialog closed: nothing changes.
            _Answers(GetType(F_KATSUDO_PASTE)) = Sub(d) Click(d, "btnClose")
            ' With the dialog closed instead of confirmed, the chosen 図書係 stays.
            Ctl(Of ComboBox)(f, "cmbGkatsu").SelectedItem = "図書係"
            Click(f, "btnGakiPaste")
            Assert.Equal("図書係", Txt(f, "cmbGkatsu"))
        End Using
    End Sub

    <Fact>
    Public Sub Activity_names_edited_in_their_list_are_saved_and_offered_in_the_combos()
        ' The answer types a name into row 5 of the list and presses OK.
        _Answers(GetType(F_AyumiCmbList)) = Sub(d)
                                                CType(Member(d, "FpSpread1"), ComSpread.ComSpread).ActiveSheet.Cells(5, 0).Value = "給食係"
                                                Click(d, "btnOK")
                                            End Sub
        Using f = Start()
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 2
            Click(f, "btnKatsuEdit")
            Assert.Equal({"F_AyumiCmbList"}, _Opened.ToArray())
            ' The new name is offered in the combo while the pupil's own choice stays, and the row
            ' is stored under RenNo 5 for T001.
            Assert.Contains("給食係", Ctl(Of ComboBox)(f, "cmbGkatsu").Items.Cast(Of String)())
            Assert.Equal("生き物係", Txt(f, "cmbGkatsu"))
        End Using
        G_DB.Connect()
        Try
            Assert.Equal("給食係", CStr(G_DB.Fill("SELECT Gkatsu FROM M_TC_KOMOKU WHERE TeacherId = 'T001' AND RenNo = 5").Rows(0)(0)))
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

    <Fact>
    Public Sub Month_remarks_paste_into_the_term_and_term_remarks_into_the_year()
        Using f = Start()
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 1                      ' J010102
            ' The term-to-year paste stays disabled while a term is shown.
            Assert.False(Ctl(Of Control)(f, "btnGakiPasteNen").Enabled)
            ' Month remarks are appended to the term remark after a line break, each prefixed by
            ' its month, here April's.
            Click(f, "btnMonthPasteGaki")
            Assert.Equal("体調を崩しがち。" & vbCrLf & "４月：8日・9日 発熱のため欠席", Txt(f, "txtBiko"))

            ' On the year (9) the button is enabled and the year remark starts empty; pasting the
            ' term remarks gives the same text, and Close saves it as the year's Biko.
            BaseCtl(Of ComboBox)(f, GetType(ComControl.ComHimaFormC), "cmbGaki").SelectedValue = 9
            Assert.True(Ctl(Of Control)(f, "btnGakiPasteNen").Enabled)
            Assert.Equal("", Txt(f, "txtBiko"))
            Click(f, "btnGakiPasteNen")
            Assert.Equal("体調を崩しがち。" & vbCrLf & "４月：8日・9日 発熱のため欠席", Txt(f, "txtBiko"))
            f.Close()
        End Using
        Assert.Equal("体調を崩しがち。" & vbCrLf & "４月：8日・9日 発熱のため欠席", CStr(Info(9, "J010102")("Biko")))
    End Sub

    ''' <summary>
    ''' 全員の出欠, 全員の備考 and 全員の入力 (特別活動, 行動) open the class screens over the same class
    ''' and term; what is saved there shows on return.
    ''' </summary>
    <Fact>
    Public Sub The_all_pupil_buttons_open_the_class_screens()
        ' The attendance screens and F_JIDOU_KATSUDOI are just closed; F_AYUMI_SOUGOU writes 図書係
        ' into J010103's row, stores it with SetJD_INFO and closes.
        For Each t As Type In {GetType(F_SYUKETSU_M), GetType(F_SYUKETSU_SUM), GetType(F_JIDOU_KATSUDOI)}
            _Answers(t) = Sub(d) d.Close()
        Next
        _Answers(GetType(F_AYUMI_SOUGOU)) = Sub(d)
                                                Dim sh = CType(Member(d, "FpSpread1"), ComSpread.ComSpread).ActiveSheet
                                                sh.Cells(5, 2).Value = "図書係"            ' row of J010103
                                                CallHandler(d, "SetJD_INFO")
                                                d.Close()
                                            End Sub
        Using f = Start()
            Ctl(Of ListBox)(f, "lstJido").SelectedIndex = 2
            Click(f, "btnAllSyuseki")
            Click(f, "btnAllBiko")
            ' btnAllInput opens F_AYUMI_SOUGOU on the starting tab and F_JIDOU_KATSUDOI on tab 2,
            ' as the recorded order shows.
            Click(f, "btnAllInput")
            Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 2
            Click(f, "btnAllInput")
            Assert.Equal({"F_SYUKETSU_M", "F_SYUKETSU_SUM", "F_AYUMI_SOUGOU", "F_JIDOU_KATSUDOI"}, _Opened.ToArray())
            ' On return the same pupil is shown, and the combo reflects what the class screen
            ' saved.
            Assert.Equal("J010103", Member(f, "_JidoId"))
            Assert.Equal("図書係", Txt(f, "cmbGkatsu"))
        End Using
    End Sub

End Class
