Imports ComShare.GL.clsGlobal
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' The print-settings dialog (F_WHICHI) over the sample database, teacher T001 in 2026, term 1:
''' what OK hands back, and the seal settings it saves for 通知表 and reads again. The saved "Kenin"
''' row is removed before and after.
''' </summary>
Public Class WhichiTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts as teacher T001, year 2026,
    ''' term 1, with any "Kenin" seal row already deleted before LoadTeacher runs.
    ''' </summary>
    Public Sub New()
        G_TeacherId = "T001"
        G_Nendo = 2026
        G_Gaki = 1
        CleanUp()
        LoadTeacher()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp()
    End Sub

    Private Shared Sub CleanUp()
        Dim db As New ComLib.DB.clsDB()
        db.Connect()
        ' Only T001's "Kenin" row is removed, so the first test always starts with no saved seals
        ' and leaves none behind.
        db.Execute("DELETE FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 AND Title = @p1", True, "T001", "Kenin")
        db.DisConnect(True)
    End Sub

    <Fact>
    Public Sub OK_hands_back_the_month_and_saves_the_seals_that_the_next_dialog_shows()
        Using d As New F_WHICHI
            ' In monthly mode with Month = 2, the month radio button comes up checked and
            ' cmbMonth2 is already set to 2.
            d.ExecMode1 = F_WHICHI.起動モード.月別
            d.ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表
            d.Month = 2                                             ' May
            d.Show()
            Assert.True(Ctl(Of RadioButton)(d, "rdoMonth").Checked)
            Assert.Equal(2, Ctl(Of ComboBox)(d, "cmbMonth2").SelectedValue)
            ' These seal choices are what OK saves for 通知表.
            Ctl(Of ComboBox)(d, "cmbKenin").SelectedValue = "2"
            Ctl(Of Control)(d, "txtKenin1").Text = "校長"
            Ctl(Of Control)(d, "txtKenin2").Text = "担任"
            ClickOK(d)
            Assert.Equal(DialogResult.OK, d.DialogResult)
            Assert.Equal(F_WHICHI.印刷モード.月別, d.PrintMode)
            Assert.Equal(2, d.SelMonth)
        End Using

        LoadTeacher()
        ' A fresh dialog in term mode must show the seal values saved by the first OK.
        Using d As New F_WHICHI
            d.ExecMode1 = F_WHICHI.起動モード.学期別
            d.ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表
            d.Gaki = 1
            d.Show()
            Assert.Equal("2", Ctl(Of ComboBox)(d, "cmbKenin").SelectedValue)
            Assert.Equal("校長", Ctl(Of Control)(d, "txtKenin1").Text)
            Assert.Equal("担任", Ctl(Of Control)(d, "txtKenin2").Text)
            ' SelGaki follows this combo, so choosing 2 here returns term 2 even though G_Gaki and
            ' d.Gaki are 1.
            Ctl(Of ComboBox)(d, "cmbGaki").SelectedValue = 2
            ClickOK(d)
            Assert.Equal(F_WHICHI.印刷モード.学期別, d.PrintMode)
            Assert.Equal(2, d.SelGaki)
        End Using
    End Sub

    <Fact>
    Public Sub A_day_is_handed_back_with_its_month_and_OK_without_one_keeps_the_dialog_open()
        Using d As New F_WHICHI
            d.ExecMode1 = F_WHICHI.起動モード.日別
            d.Month = 1
            d.Show()
            ' Daily mode hides pnlFnc2.
            Assert.False(Ctl(Of Control)(d, "pnlFnc2").Visible)
            ' OK with no day chosen brings up a message and leaves the dialog visible.
            Assert.Equal("メッセージ", Answered(Sub() ClickOK(d)))
            Assert.True(d.Visible)

            ' After choosing day 15, OK returns that day together with the month passed in through
            ' d.Month.
            Ctl(Of ComboBox)(d, "cmbDay").SelectedValue = 15
            ClickOK(d)
            Assert.Equal(F_WHICHI.印刷モード.日別, d.PrintMode)
            Assert.Equal(1, d.SelMonth)
            Assert.Equal(15, d.SelDay)
        End Using
    End Sub
End Class
