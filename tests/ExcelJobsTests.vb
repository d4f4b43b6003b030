Imports System.IO
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal
Imports OfficeOpenXml
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' The Excel books no other test opens, written through the screens' own buttons on the sample
''' database (teacher T001, 2026): 行動の記録一覧表 and its 【年間】 (class C0201), the register's year
''' book (C0101), the activity names list; and the daily screen's year list. A timer answers the
''' dialogs: the output dialog the year, the seal dialogs two seals, the save dialog a temporary
''' book, message boxes Yes.
''' </summary>
<Collection("Forms")>
Public Class ExcelJobsTests
    Implements IDisposable

    Private ReadOnly _Timer As New Timer With {.Interval = 30}
    Private _Book As String

    Public Sub New()
        SignIn("C0201", 1)
        LoadTeacher()
        AddHandler _Timer.Tick, AddressOf Answer
        _Timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Stop()
        File.Delete(_Book)
        Exec({"DELETE FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 AND Title IN ('KeninSido', 'F_SYUKETSU_SUM_N')"}, "T001")
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If TypeOf f Is F_WHICHI Then                          ' the year; OK once the tick is over (its checks may ask)
                Ctl(Of RadioButton)(f, "rdoNenkan").Checked = True
                Dim ok = CType(BaseCtl(Of Control)(f, GetType(ComControl.ComHimaSubFormA), "btnOK").Controls(0), Button)
                f.BeginInvoke(New Action(AddressOf ok.PerformClick))
            ElseIf TypeOf f Is F_WHICHI_BO Then
                Ctl(Of CheckBox)(f, "chkKenin").Checked = True
                Ctl(Of NumericUpDown)(f, "numKenin").Value = 2
                ClickOK(f)
            ElseIf TypeOf f Is ComDialog.ComKenin Then
                Ctl(Of ComboBox)(f, "cmbKenin").SelectedValue = "2"
                Ctl(Of Button)(f, "btnOK").PerformClick()
            ElseIf f.GetType().Name = "DialogForm" Then          ' the save dialog
                All(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() = GetType(ComboBox)).Text = _Book
                All(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                f.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    ''' <summary>Shows the screen, does what the user does, and returns the first sheet of the book written.</summary>
    Private Function Excel(ByVal f As Form, ByVal job As Action(Of Form)) As ExcelWorksheet
        _Book = Path.Combine(Path.GetTempPath(), "ExcelJobs" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using f
            f.Show()
            Application.DoEvents()
            job(f)
        End Using
        Return New ExcelPackage(New FileInfo(_Book)).Workbook.Worksheets(1)
    End Function

    ''' <summary>A left click on a mark cell of the behaviour record's grid.</summary>
    Private Shared Sub Mark(ByVal f As Form, ByVal grid As String, ByVal r As Integer, ByVal c As Integer)
        Dim g = Ctl(Of ComSpread.ComSpread)(f, grid)
        g.ActiveSheet.SetActiveCell(r, c)
        CallHandler(f, grid & "_EditingControlClick", g, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub Behaviour_term_list_holds_the_marks_under_the_seal_boxes()
        Dim ws = Excel(New F_JIDOU_KATSUDOI With {.ExecMode = F_JIDOU_KATSUDOI.起動モード.指導要録},
                       Sub(f)
                           Mark(f, "FpSpread1", 4, 3)                ' 西田, item 2
                           CallHandler(f, "OnExcelButton")
                       End Sub)
        Assert.Equal({"1学期", "西田　葵", "", "○", "1"}, {ws.Cells("H2").Text, ws.Cells("B7").Text, ws.Cells("C7").Text, ws.Cells("D7").Text, ws.Cells("M7").Text})
        Assert.Equal(4, ws.Drawings.Count)
    End Sub

    <Fact>
    Public Sub Behaviour_year_list_gives_each_item_by_term_and_year()
        G_Gaki = 9
        Dim ws = Excel(New F_JIDOU_KATSUDOI With {.ExecMode = F_JIDOU_KATSUDOI.起動モード.通知表},
                       Sub(f)
                           Ctl(Of RadioButton)(f, "rdbNenkan2").Checked = True
                           Mark(f, "FpSpread2", 3, 5)                ' 中村, item 1 of the year
                           CallHandler(f, "OnExcelButton")
                       End Sub)
        Assert.Equal({"行動の記録一覧表【年間】", "中村　悠真", "○", "西田　葵", ""}, {ws.Cells("A1").Text, ws.Cells("B5").Text, ws.Cells("F5").Text, ws.Cells("B6").Text, ws.Cells("F6").Text})
    End Sub

    <Fact>
    Public Sub Behaviour_year_list_under_the_seal_boxes_repeats_its_four_heading_rows()
        G_Gaki = 9
        Dim ws = Excel(New F_JIDOU_KATSUDOI With {.ExecMode = F_JIDOU_KATSUDOI.起動モード.指導要録},
                       Sub(f)
                           Ctl(Of RadioButton)(f, "rdbNenkan2").Checked = True
                           CallHandler(f, "OnExcelButton")
                       End Sub)
        Assert.Equal("行動の記録一覧表【年間】", ws.Cells("A2").Text)            ' under a row for the seals
        Assert.EndsWith("!$2:$5", ws.PrinterSettings.RepeatRows.Address)    ' down to the term names
    End Sub

    <Fact>
    Public Sub Register_year_book_from_the_totals_has_the_year_counts_and_seals()
        G_ClassId = "C0101" : G_Gaki = 9
        Dim cl As New ComClass.CL()
        G_DB.Connect()
        Dim tcn As New ComTeacher.TCN(G_DB, "C0101")
        cl.LoadData("T001", "C0101", ComShare.CS.clsCst.メニューNO._4)
        G_DB.DisConnect(True)
        Dim ws = Excel(New F_SYUKETSU_SUM With {.C_TCN = tcn, .C_CL = cl}, Sub(f) CallHandler(f, "OnExcelButton"))
        Assert.Equal("出席簿　【年　間】", ws.Cells("A2").Text)       ' under a row for the seals
        Assert.Equal({"石井　花子", "18", "2", "16", "1"}, {"B", "C", "G", "H", "I"}.Select(Function(c) ws.Cells(c & "7").Text))
        Assert.Equal(4, ws.Drawings.Count)
    End Sub

    <Fact>
    Public Sub Daily_screen_writes_the_year_list()
        G_ClassId = "C0101"
        Dim ws = Excel(New F_SYUKETSU_D, Sub(f) CallHandler(f, "OnExcelButton"))
        Assert.Equal({"【年間】", "石井　花子", "18", "2", "16"}, {"C1", "B6", "C6", "G6", "H6"}.Select(Function(c) ws.Cells(c).Text))
    End Sub

    <Fact>
    Public Sub Activity_names_list_has_the_names_of_each_kind()
        Dim ws = Excel(New F_AyumiCmbList, Sub(f) CallHandler(f, "btnExcel_Click", Nothing, EventArgs.Empty))
        Assert.Equal({"学級活動", "図書係", "図書委員会", "スポーツクラブ", "学習発表会", "保健係"},
                     {ws.Cells("A1").Text, ws.Cells("A3").Text, ws.Cells("B3").Text, ws.Cells("C3").Text, ws.Cells("D3").Text, ws.Cells("A5").Text})
    End Sub

End Class
