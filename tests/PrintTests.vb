Imports System.Configuration
Imports System.IO
Imports ComShare.GL.clsGlobal
Imports OfficeOpenXml
Imports PRJ_JidouKatsudo
Imports Xunit
Imports AR = GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' The attendance printouts over the sample database (teacher T001, 2026, term 1; C0101 has April's
''' attendance book, C0201 its April and term-1 figures), called on clsSyuketsuPrint as the screens
''' call it. The dialogs are answered from a timer: the preview prints (pages as PNG files), the
''' print settings OK, the save dialog names a temporary book, message boxes close.
''' </summary>
Public Class PrintTests
    Implements IDisposable

    ''' <summary>
    ''' A Windows Forms timer ticks on the thread's message loop, which a modal dialog keeps
    ''' running, so Answer can act while the test is blocked in ShowDialog or in a screen's print
    ''' handler.
    ''' </summary>
    Private ReadOnly _Timer As New Timer With {.Interval = 30}
    ''' <summary>
    ''' Preview and Sheet count the page images written here by this run's unique title, and Dispose
    ''' deletes the ones whose names contain PrintTests.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("PrintFolder"))
    ''' <summary>
    ''' Excel sets this path before running its job, and Answer types it into the save dialog, so
    ''' the job's book lands where Excel then opens it.
    ''' </summary>
    Private _Book As String
    ''' <summary>
    ''' Answer keeps the last report it saw in a preview, so the screen tests can read its
    ''' DataSource after the print handler has returned.
    ''' </summary>
    Private _Report As GrapeCity.ActiveReports.SectionReport
    ''' <summary>
    ''' Answer reads this each time it fills the register dialog, so the totals test switches it
    ''' between calls to choose the counts or the remarks report.
    ''' </summary>
    Private _Counts As Boolean                  ' the register's settings dialog: counts (True) or remarks

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with these globals set and a
    ''' running timer, and Dispose runs after each.
    ''' </summary>
    Public Sub New()
        G_TeacherId = "T001"
        G_Nendo = 2026
        G_Gaki = 1
        Directory.CreateDirectory(_Folder)
        ' The timer starts before any test code runs, so the first dialog a test opens is already
        ' answered.
        AddHandler _Timer.Tick, AddressOf Answer
        _Timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Stop()
        ' This catches the pages named after Preview and Sheet titles and every temporary book
        ' from Excel.
        For Each f As String In Directory.GetFiles(_Folder, "*PrintTests*").Concat(Directory.GetFiles(Path.GetTempPath(), "PrintTests*.xlsx"))
            File.Delete(f)
        Next
        Dim db As New ComLib.DB.clsDB()
        db.Connect()
        ' This removes the print defaults the tests can store for T001, so each run starts from
        ' the sample's own settings.
        db.Execute("DELETE FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 AND Title IN ('Kenin', 'KeninSido', 'PrintTests', 'F_SYUKETSU_SUM_N', 'F_SYUKETSU_SUM_G')", True, "T001")
        db.DisConnect(True)
    End Sub

    ''' <summary>The engine for a class, as the screens set it up, with the two seals F_WHICHI keeps for 通知表 and 指導要録.</summary>
    Private Shared Function Prt(ByVal classId As String, ByVal mode As F_SYUKETSU_BIKO.起動モード, ByVal exec As F_WHICHI.起動モード) As clsSyuketsuPrint
        Dim db As New ComLib.DB.clsDB()
        ' The components under test read the connection and settings from DBGlobal, so they are
        ' set there as well as handed to the engine.
        ComDB.DBGlobal.G_DB = db
        G_ClassId = classId
        db.Connect()
        ComDB.DBGlobal.G_TC = New ComTeacher.TC(db, "T001", 2026)
        ComDB.DBGlobal.G_SY = New ComSys.SY(db)
        ' The engine gets the same system and teacher objects that were just placed in DBGlobal,
        ' plus this class's components.
        Dim p As New clsSyuketsuPrint With {.C_SY = ComDB.DBGlobal.G_SY, .C_TC = ComDB.DBGlobal.G_TC, .C_CL = New ComClass.CL, .C_TCN = New ComTeacher.TCN(db, classId)}
        p.C_CL.LoadData("T001", classId, Nothing)
        ' The connection is closed once loading is done, and the print methods are then called
        ' with it closed.
        db.DisConnect(True)
        For Each title As String In {"Kenin", "KeninSido"}
            Dim k = p.C_TC.L_TC_PRINT_DEFAULT.FindData(title)
            ' Each seal setting is given S01 "2" for two seals and S02/S03 for their names; the
            ' reports in the tests are built with the same 2, 校長 and 担任.
            k.TeacherId = "T001" : k.Title = title : k.S01 = "2" : k.S02 = "校長" : k.S03 = "担任"
            ' SetData writes the record back into the teacher's list, where the engine looks it
            ' up.
            p.C_TC.L_TC_PRINT_DEFAULT.SetData(k)
        Next
        ' ExecMode1 chooses the period of the print (day, month, term), and ExecMode2 chooses the
        ' screen it is run for.
        p.ExecMode1 = exec
        p.ExecMode2 = mode
        p.SelGaki = "1"
        p.PrintGakiNm = "1学期"
        ' The general attendance defaults are loaded here; Register then replaces them with the
        ' register's own settings.
        p._TC_PRINT_DEFAULT = p.C_TC.L_TC_PRINT_DEFAULT.FindData("F_SYUKETSU")
        Return p
    End Function

    ''' <summary>The register's settings: sheet title, remarks and sick/accident columns, two seals; its input marks.</summary>
    Private Shared Function Register(ByVal p As clsSyuketsuPrint) As clsSyuketsuPrint
        ' S10 "2" gives two seals and S11/S12 their names, matching the stamps the register sheets
        ' print.
        Dim t As New ComTeacher.TC_PRINT_DEFAULT With {.S01 = "出席簿", .S07 = "1", .S08 = "1", .S09 = "1", .S10 = "2", .S11 = "校長", .S12 = "担任"}
        p._TC_PRINT_DEFAULT = t
        p.SyuketsuBoPrint = True
        p.PrintSheetNm = t.S01
        p.PrintClassNm = p.GetClassName(t)
        p.PrintMonthNm = "2026年4月"
        ' Stored codes "1" to "9" map to the marks printed; for example, code "4" prints ビ, the
        ' sick mark seen on the register sheet.
        p._DicInputKigo = New Dictionary(Of String, String) From {{"1", "／"}, {"2", "テ"}, {"3", "キ"}, {"4", "ビ"}, {"5", "ジ"}, {"6", "チ"}, {"7", "ソ"}, {"8", "－"}, {"9", "×"}}
        p._InputKigoInfo = "／出席　テ出停　キ忌引　ビ病気　ジ事故　チ遅刻　ソ早退"
        ' The list starts empty, so no term is chosen up front.
        p.P_OutputGaki = New List(Of Integer)
        Return p
    End Function

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        ' ToArray copies the open forms first, because closing a form inside the loop changes the
        ' collection.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            ' Only visible modal forms are answered, so the screens a test opens with Show are
            ' left alone.
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If TypeOf f Is F_WHICHI_BO Then
                Ctl(Of CheckBox)(f, "chkSyuketsu").Checked = _Counts
                Ctl(Of CheckBox)(f, "chkKenin").Checked = True
                ' Two seals, matching the seal settings Prt stores.
                Ctl(Of NumericUpDown)(f, "numKenin").Value = 2
                ClickOK(f)
            ElseIf TypeOf f Is F_WHICHI Then
                ClickOK(f)
            ElseIf TypeOf f Is ComReport.ComViewer Then
                ' The report is taken before printing, so the test can still read it after the
                ' viewer has closed.
                _Report = CType(f, ComReport.ComViewer).Report
                All(f).OfType(Of Button)().First(Function(b) b.Name = "btnPrint").PerformClick()
                ' Closing the viewer lets ShowDialog return in Preview or in the screen's handler.
                f.Close()
            ElseIf TypeOf f Is ComControl.ComPrintSettei Then
                ClickOK(f)
            ElseIf f.GetType().Name = "DialogForm" Then          ' the save dialog
                ' The file name box is the editable plain ComboBox, which is picked out from the
                ' other combo boxes on the dialog.
                All(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() = GetType(ComboBox)).Text = _Book
                ' Button captions may carry an & mnemonic, so it is stripped before comparing with
                ' Save.
                All(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                ' Setting DialogResult on a modal form closes it.
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    ''' <summary>Shows the report in the preview, prints it, and returns the number of pages printed.</summary>
    Private Function Preview(ByVal r As GrapeCity.ActiveReports.SectionReport, ByVal dt As DataTable) As Integer
        ' The "N" format gives 32 hex digits without hyphens, so the page image pattern below
        ' matches only this call's pages.
        Dim title As String = "PrintTests" & Guid.NewGuid().ToString("N")
        r.DataSource = dt
        Using v As New ComReport.ComViewer With {.Title = title, .Report = r}
            ' ShowDialog blocks until Answer has printed the report and closed the viewer.
            v.ShowDialog()
        End Using
        Return Directory.GetFiles(_Folder, "*" & title & "_*.png").Length
    End Function

    ''' <summary>Prints a new sheet through the action and returns the number of pages printed.</summary>
    Private Function Sheet(ByVal p As clsSyuketsuPrint, ByVal print As Action(Of FarPoint.Win.Spread.SheetView)) As Integer
        Dim sp As New ComSpread.ComSpread
        Dim name As String = "PrintTests" & Guid.NewGuid().ToString("N")
        ' The sheet name is unique for each call, and the page images are counted by that name.
        Dim s As New FarPoint.Win.Spread.SheetView With {.SheetName = name}
        sp.Sheets.Add(s)
        p.FpSpread = sp
        ' The action is handed the sheet so the test can read its cells after printing.
        print(s)
        Return Directory.GetFiles(_Folder, "*" & name & "_*.png").Length
    End Function

    ''' <summary>Runs an Excel job into a new book and returns its first sheet.</summary>
    Private Function Excel(ByVal job As Action) As ExcelWorksheet
        ' The path must be set before the job runs, since the job's save dialog is answered with
        ' it.
        _Book = Path.Combine(Path.GetTempPath(), "PrintTests" & Guid.NewGuid().ToString("N") & ".xlsx")
        job()
        Return New ExcelPackage(New FileInfo(_Book)).Workbook.Worksheets(1)
    End Function

    <Fact>
    Public Sub Day_list_marks_each_pupil_of_the_day()
        Dim p = Prt("C0101", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.日別)
        ' Arguments 1, 1 and 8 give 8 April.
        Dim dt = p.GetPrintDataDay(1, 1, 8)                    ' 8 April
        Assert.Equal(25, dt.Rows.Count)
        ' 青木 attended, so only the attendance mark is set; 石井 has the sick mark instead.
        Assert.Equal({"青木　一郎", "○", ""}, {dt.Rows(0)("JidoNmL"), dt.Rows(0)("SyusekiKigoL"), dt.Rows(0)("ByoukiKigoL")})
        Assert.Equal({"石井　花子", "", "○"}, {dt.Rows(1)("JidoNmL"), dt.Rows(1)("SyusekiKigoL"), dt.Rows(1)("ByoukiKigoL")})
        Assert.Equal({"田中　陽菜", ""}, {dt.Rows(9)("JidoNmL"), dt.Rows(9)("SyusekiKigoL")})   ' not yet transferred in
        Assert.Equal(1, Preview(New R_Syusseki_D With {.SetNen = 1, .SetKumi = "1", .SetGakki = "2026年4月8日"}, dt))

        ' The second pupil of the table, 石井, lands on sheet row 6.
        Dim ws = Excel(Sub() p.ProcExcelDay(dt, Nothing, 1, 8))
        Assert.Equal("【2026年4月8日】", ws.Cells("C1").Text)
        Assert.Equal({"石井　花子", "○"}, {ws.Cells("B6").Text, ws.Cells("F6").Text})
    End Sub

    <Fact>
    Public Sub Month_list_adds_up_the_days_with_absence_as_sick_and_accident()
        Dim p = Prt("C0101", F_SYUKETSU_BIKO.起動モード.通知表, F_WHICHI.起動モード.日別)
        Dim dt = p.GetPrintDataMonth(1, 1)
        Dim r = dt.Rows(2)                                      ' 上田: one day suspended, one accident
        ' 上田: 18 days − 1 suspended = 17 required; 17 − 1 absent (the accident) = 16 present.
        Assert.Equal({"18", "1", "17", "1", "1", "16"}, {"JnichiL", "TeishiL", "YouSyusekiL", "KessekiL", "JikoL", "SyusekiL"}.Select(Function(c) r(c).ToString()))
        ' 石井: both absences are sick days, so 18 − 2 = 16 present, plus one late arrival.
        Assert.Equal({"2", "2", "16", "1"}, {"KessekiL", "ByoukiL", "SyusekiL", "ChikokuL"}.Select(Function(c) dt.Rows(1)(c).ToString()))
        Assert.Equal(1, Preview(New R_Syusseki_S_AYUMI With {.SetNen = 1, .SetKumi = "1", .SetGakki = "２０２６年４月", .SetPage = "1", .m_intKeninsu = 2, .SetKenin1 = "校長", .SetKenin2 = "担任"}, dt))

        ' 通知表: a row for the seals above the list, and a title and stamp box per seal
        Dim ws = Excel(Sub() p.ProcExcelMonth(dt, Nothing, 1))
        ' 石井 sits on row 7, one lower than in the day book, because the seal row comes above the
        ' list.
        Assert.Equal({"石井　花子", "2", "16"}, {ws.Cells("B7").Text, ws.Cells("G7").Text, ws.Cells("J7").Text})
        ' Two seals × (title + stamp box) = 4 drawings.
        Assert.Equal(4, ws.Drawings.Count)
    End Sub

    <Fact>
    Public Sub Term_list_takes_the_term_records()
        Dim p = Prt("C0201", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.学期別)
        Dim dt = p.GetPrintDataGaki(1)
        ' 西田: 70 days − 1 = 69 required; 69 − 2 absent = 67 present.
        Assert.Equal({"西田　葵", "70", "1", "69", "2", "67"}, {"JidoNmL", "JnichiL", "KibikiL", "YouSyusekiL", "KessekiL", "SyusekiL"}.Select(Function(c) dt.Rows(1)(c).ToString()))
        ' The flag is stored as text, so it is compared with "True".
        Assert.Equal("True", dt.Rows(9)("TenFlgL"))             ' 吉田 has left
        Assert.Equal(1, Preview(New R_Syusseki_S With {.SetNen = 2, .SetKumi = "1", .SetGakki = "1学期", .SetPage = "2"}, dt))

        Dim ws = Excel(Sub() p.ProcExcelGaki(dt, p.GetPrintDataBiko(F_WHICHI.印刷モード.学期別, 1)))
        Assert.Equal({"西田　葵", "70", "67"}, {ws.Cells("B6").Text, ws.Cells("C6").Text, ws.Cells("J6").Text})
    End Sub

    <Fact>
    Public Sub Year_list_gives_each_term_and_the_year()
        Dim p = Prt("C0201", F_SYUKETSU_BIKO.起動モード.指導要録, F_WHICHI.起動モード.学期別)
        Dim dt = p.GetPrintDataNenkan()
        ' Suffixes 1, 2 and 9 are term 1, term 2 and the year; term 2 has no days, so the year's
        ' 70 and 2 are term 1's.
        Assert.Equal({"70", "2", "0", "70", "2"}, {"Jnichi1", "Kesseki1", "Jnichi2", "Jnichi9", "Kesseki9"}.Select(Function(c) dt.Rows(1)(c).ToString()))
        Dim r As New R_Syusseki_N_AYUMI With {.SetNen = 2, .SetKumi = "1", .SetGakki = "年間", .m_intKeninsu = 1, .SetKenin1 = "校長"}
        Assert.Equal(1, Preview(r, dt))
        ' the last line is 吉田, who has left: grey
        Assert.Equal(Color.Gray, r.Sections.OfType(Of AR.Detail)().Single().Controls.OfType(Of AR.TextBox)().First(Function(t) t.DataField = "JidoNm").ForeColor)

        Dim ws = Excel(Sub() p.ProcExcelNenkan(dt, p.GetPrintDataBiko(F_WHICHI.印刷モード.年間, 1)))
        Assert.Equal({"西田　葵", "70", "2"}, {ws.Cells("B7").Text, ws.Cells("C7").Text, ws.Cells("G7").Text})
    End Sub

    <Fact>
    Public Sub Remarks_list_gives_each_term_and_the_year()
        Dim p = Prt("C0101", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.日別)
        ' Biko1 and Biko2 are terms 1 and 2; the second term has no remarks yet.
        Dim dt = p.GetPrintDataBiko(F_WHICHI.印刷モード.年間, 1)
        Assert.Equal({"元気に登校している。", ""}, {dt.Rows(0)("Biko1"), dt.Rows(0)("Biko2")})
        Assert.Equal("体調を崩しがち。", dt.Rows(1)("Biko1"))
        Assert.Equal(1, Preview(New R_Syusseki_Bikou With {.SetNen = 1, .SetKumi = "1", .SetGakki = "年間"}, dt))
    End Sub

    <Fact>
    Public Sub Term_by_month_sheet_prints_each_month_of_the_term()
        Dim p = Prt("C0201", F_SYUKETSU_BIKO.起動モード.通知表, F_WHICHI.起動モード.日別)
        Dim s As FarPoint.Win.Spread.SheetView = Nothing
        Assert.Equal(2, Sheet(p, Sub(x)
                                     s = x
                                     p.GakiMonthPrint(1, "F_SYUKETSU_GAKI_MONTH")
                                 End Sub))
        ' 西田, the second pupil, is on sheet row 3.
        Assert.Equal("西田　葵", s.Cells(3, 1).Text)
        ' Column 2 is April: 18 days, with 1 in column 7 and 18 − 1 = 17 in column 9.
        Assert.Equal({"4月", "18", "1", "17"}, {s.Cells(0, 2).Text, s.Cells(3, 2).Text, s.Cells(3, 7).Text, s.Cells(3, 9).Text})

        Dim ws = Excel(Sub() p.ProcExcelGM(1))
        Assert.Equal({"西田　葵", "18", "1"}, {ws.Cells("B6").Text, ws.Cells("C6").Text, ws.Cells("H6").Text})
    End Sub

    <Fact>
    Public Sub Register_month_prints_the_marks_of_each_day_and_the_totals()
        Dim p = Register(Prt("C0101", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.日別))
        Dim s As FarPoint.Win.Spread.SheetView = Nothing
        ' the days to the 26th, the rest of the month, the totals and remarks
        Assert.Equal(3, Sheet(p, Sub(x)
                                     s = x
                                     p.SyuketsuBoMonthPrint(4, "F_SYUKETSU_BO_PAPER")
                                 End Sub))
        ' Day d prints in column d + 1, so columns 9 and 10 are 8 and 9 April (ビ, sick) and column
        ' 16 is the 15th (チ, late).
        Assert.Equal({"石井　花子", "ビ", "ビ", "チ"}, {s.Cells(3, 1).Text, s.Cells(3, 9).Text, s.Cells(3, 10).Text, s.Cells(3, 16).Text})
        ' The remarks sit in the sheet's last column.
        Assert.Equal("8日・9日 発熱のため欠席", s.Cells(3, s.ColumnCount - 1).Text)

        Dim ws = Excel(Sub() p.ProcExcelSyuketsuBoMonth(4))
        ' AH6 is the 18 days and AL6 the 2 absences of April.
        Assert.Equal({"石井　花子", "ビ", "18", "2"}, {ws.Cells("B6").Text, ws.Cells("J6").Text, ws.Cells("AH6").Text, ws.Cells("AL6").Text})
        Dim bko = Excel(Sub() p.OutPutMonthBkoExcel(1, Nothing))
        Assert.Equal({"石井　花子", "2", "8日・9日 発熱のため欠席"}, {bko.Cells("B7").Text, bko.Cells("G7").Text, bko.Cells("M7").Text})
    End Sub

    <Fact>
    Public Sub Register_term_prints_the_term_and_its_months()
        Dim p = Register(Prt("C0101", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.日別))
        Dim s As FarPoint.Win.Spread.SheetView = Nothing
        Assert.Equal(2, Sheet(p, Sub(x)
                                     s = x
                                     p.SyuketsuBoGakiPrint(1, "F_SYUKETSU_BO_PAPER")
                                 End Sub))
        ' The term's figures equal April's because the sample holds only April's book for C0101.
        Assert.Equal({"石井　花子", "18", "2", "16"}, {s.Cells(3, 1).Text, s.Cells(3, 2).Text, s.Cells(3, 6).Text, s.Cells(3, 9).Text})

        Dim ws = Excel(Sub() p.ProcExcelSyuketsuBoGaki(1))
        Assert.Equal({"石井　花子", "18", "2", "16"}, {ws.Cells("B6").Text, ws.Cells("C6").Text, ws.Cells("G6").Text, ws.Cells("J6").Text})
    End Sub

    <Fact>
    Public Sub Register_year_and_remarks_reports_name_the_terms_and_carry_the_seals()
        Dim p = Prt("C0201", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.学期別)
        Dim t As New ComTeacher.TC_PRINT_DEFAULT With {.S01 = "出席簿"}
        ' The report is given the teacher and class components so it can read the seals and the
        ' class itself.
        Dim n As New R_SyuketsuBo_N_KEN With {.SetNen = 2, .SetKumi = "1", .SetGakki = "1", ._TC_PRINT_DEFAULT = t, .PrintSheetNm = "出席簿　【年　間】",
            .PrintClassNm = p.GetClassName(t), .m_intKeninsu = 2, .SetKenin1 = "校長", .SetKenin2 = "担任", .P_TC = p.C_TC, .P_TCN = p.C_TCN}
        Assert.Equal(1, Preview(n, p.GetPrintDataNenkan()))
        Dim b As New R_SyuketsuBo_BIKO With {.SetNen = 2, .SetKumi = "1", .SetGakki = "【1学期】", ._TC_PRINT_DEFAULT = t, .PrintSheetNm = "出席簿", .PrintClassNm = p.GetClassName(t)}
        Assert.Equal(1, Preview(b, p.GetPrintDataBiko(F_WHICHI.印刷モード.学期別, 1)))
    End Sub

    <Fact>
    Public Sub Monthly_screen_prints_the_month_it_shows()
        ' Prt is called only to set the globals and connection the screen reads; its engine is not
        ' used.
        Prt("C0201", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.月別)
        ' Show, not ShowDialog, keeps the screen non-modal, so Answer answers only the dialogs it
        ' opens.
        Using f As New F_SYUKETSU_M With {.ExecMode = F_SYUKETSU_M.起動モード.児童情報}
            f.Show()
            Ctl(Of ComboBox)(f, "cmbMonth").SelectedValue = 1      ' April
            ' The handler runs the whole print, while the timer answers the dialogs along the way.
            CallHandler(f, "OnPrintButton")
        End Using
        Dim dt = CType(_Report.DataSource, DataTable)
        Assert.IsType(Of R_Syusseki_S)(_Report)
        Assert.Equal({"西田　葵", "18", "1", "17"}, {"JidoNmL", "JnichiL", "KessekiL", "SyusekiL"}.Select(Function(c) dt.Rows(1)(c).ToString()))
    End Sub

    <Fact>
    Public Sub Totals_screen_prints_the_year_counts_and_the_term_remarks()
        Dim p = Prt("C0101", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.日別)
        ' G_Gaki is set before the screen opens, and 9 stands for the year, as the column suffix 9
        ' does.
        Dim print = Sub(gaki As Integer)
                        G_Gaki = gaki
                        Using f As New F_SYUKETSU_SUM With {.ExecMode = F_SYUKETSU_SUM.起動モード.児童情報, .C_TCN = p.C_TCN, .C_CL = p.C_CL}
                            f.Show()
                            CallHandler(f, "OnPrintButton")
                        End Using
                    End Sub
        ' Counts with the year chosen gives the year's count report.
        _Counts = True
        print(9)
        Dim dt = CType(_Report.DataSource, DataTable)
        Assert.IsType(Of R_SyuketsuBo_N_KEN)(_Report)
        Assert.Equal({"石井　花子", "18", "2", "16"}, {"JidoNm", "Jnichi9", "Kesseki9", "Syuseki9"}.Select(Function(c) dt.Rows(1)(c).ToString()))
        ' Remarks for term 1 gives the remarks report.
        _Counts = False
        print(1)
        dt = CType(_Report.DataSource, DataTable)
        Assert.IsType(Of R_SyuketsuBo_BIKO_KEN)(_Report)
        Assert.Equal({"石井　花子", "体調を崩しがち。"}, {dt.Rows(1)("JidoNm"), dt.Rows(1)("Biko")})
        ' a term's counts print from the screen's print sheet
        Dim before As Integer = Directory.GetFiles(_Folder, "*_NewSheet_*.png").Length
        _Counts = True
        print(1)
        Assert.Equal(2, Directory.GetFiles(_Folder, "*_NewSheet_*.png").Length - before)
    End Sub

    <Fact>
    Public Sub Register_settings_are_saved_and_give_the_terms_of_the_month()
        Dim p = Prt("C0101", F_SYUKETSU_BIKO.起動モード.児童情報, F_WHICHI.起動モード.日別)
        Dim ok = Sub(d As F_WHICHI_BO) ClickOK(d)
        ' FormName becomes the title the settings are saved under, which the lookup below uses;
        ' September is month 9.
        Using d As New F_WHICHI_BO With {._TC_PRINT_DEFAULT = New ComTeacher.TC_PRINT_DEFAULT, .FormName = "PrintTests", .P_MONTH = "9", .P_TCN = p.C_TCN}
            d.ExecMode1 = F_WHICHI_BO.起動モード.月
            d.Show()
            ' With empty defaults, the dialog shows the title 出席簿.
            Assert.Equal("出席簿", Ctl(Of TextBox)(d, "txtTitle").Text)
            Dim gaki = Ctl(Of CheckBox)(d, "chkGaki2")              ' September is in term 2 only
            Assert.Equal(1, Ctl(Of Control)(d, "pnlGaki").Controls.Count)
            gaki.Checked = False
            ok(d)
            ' With no term checked, OK leaves the dialog open, so DialogResult stays None.
            Assert.Equal(DialogResult.None, d.DialogResult)         ' no term chosen
            gaki.Checked = True
            Ctl(Of CheckBox)(d, "chkKenin").Checked = True
            Ctl(Of NumericUpDown)(d, "numKenin").Value = 2
            Ctl(Of TextBox)(d, "txtKenin1").Text = "校長"
            ok(d)
            Assert.Equal(DialogResult.OK, d.DialogResult)
            ' The chosen terms are returned as numbers: just term 2.
            Assert.Equal({2}, d.P_OUTPUTGAKI)
        End Using
        Dim db As New ComLib.DB.clsDB()
        db.Connect()
        ' A fresh TC is read from the database to see what the dialog stored, not the copy in
        ' memory.
        Dim t = New ComTeacher.TC(db, "T001", 2026).L_TC_PRINT_DEFAULT.FindData("PrintTests")
        db.DisConnect(True)
        ' S01 is the title, S10 the two seals and S11 the first seal's name typed above.
        Assert.Equal({"出席簿", "1", "2", "校長"}, {t.S01, t.S09, t.S10, t.S11})
    End Sub

End Class
