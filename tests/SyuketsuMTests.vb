Imports System.ComponentModel
Imports ComShare.GL.clsGlobal
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' The monthly attendance screen (F_SYUKETSU_M) over the sample database, teacher T001 in 2026:
''' driven through its own controls and handlers, saved by closing it, read back by a new start.
''' The class's monthly rows and the screen's saved cursor setting are removed before and after.
''' </summary>
Public Class SyuketsuMTests
    Implements IDisposable

    ' Grid columns of the screen: 授業日数, 出停, 忌引, 要出席, 病気, 事故, 出席.
    Private Const Jnichi As Integer = 2, Teishi As Integer = 3, Kibiki As Integer = 4, You As Integer = 5
    Private Const Byouki As Integer = 6, Jiko As Integer = 7, Syuseki As Integer = 8

    Public Sub New()
        LoadTeacher()
        CleanUp()
        G_TeacherId = "T001"
        G_Nendo = 2026
        G_Gaki = 1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp()
        G_ClassId = String.Empty
    End Sub

    Private Shared Sub CleanUp()
        Exec({"DELETE FROM D_SYUSSEKI_M WHERE JidoId IN (SELECT JidoId FROM M_JIDO WHERE ClassId = 'C0101')",
              "DELETE FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 AND Title = @p1"}, "T001", "F_SYUKETSU")
    End Sub

    Private Shared Function Open(ByVal prmClassId As String) As F_SYUKETSU_M
        G_ClassId = prmClassId
        Dim f As New F_SYUKETSU_M()
        f.ExecMode = F_SYUKETSU_M.起動モード.児童情報
        f.Show()
        Return f
    End Function

    ''' <summary>Types the counts into a row of grid 1 and leaves the grid, as the screen's user does.</summary>
    Private Shared Sub TypeRow(ByVal f As Form, ByVal prmRow As Integer, ByVal ParamArray prmCounts() As Integer)
        Dim sp = Ctl(Of ComSpread.ComSpread)(f, "FpSpread1")
        Dim cols = {Jnichi, Teishi, Kibiki, Byouki, Jiko}
        For i As Integer = 0 To prmCounts.Length - 1
            sp.ActiveSheet.Cells(prmRow, cols(i)).Text = prmCounts(i).ToString()
        Next
        sp.ActiveSheet.SetActiveCell(prmRow, Jnichi)
        CallHandler(f, "FpSpread_Validating", sp, New CancelEventArgs())
    End Sub

    <Fact>
    Public Sub Counts_typed_for_a_month_give_required_and_present_days_and_are_saved_on_close()
        Using f = Open("C0101")
            Ctl(Of ComboBox)(f, "cmbMonth").SelectedValue = 1      ' April
            TypeRow(f, 2, 18, 1, 1, 2, 1)
            TypeRow(f, 3, 18, 0, 0, 3)
            Assert.Equal("16", Sheet(f).Cells(2, You).Text)
            Assert.Equal("13", Sheet(f).Cells(2, Syuseki).Text)
            Assert.Equal("18", Sheet(f).Cells(3, You).Text)
            Assert.Equal("15", Sheet(f).Cells(3, Syuseki).Text)

            ' The bulk count fills every pupil's row and recalculates; a row with no pupil stays empty.
            Ctl(Of Control)(f, "txtJnichi").Text = "20"
            CallHandler(f, "btnJnichi_Click", Nothing, EventArgs.Empty)
            Assert.Equal("20", Sheet(f).Cells(11, Jnichi).Text)
            Assert.Equal("18", Sheet(f).Cells(2, You).Text)
            Assert.Equal("15", Sheet(f).Cells(2, Syuseki).Text)
            Assert.Equal("", Sheet(f).Cells(12, Jnichi).Text)

            ' 0 is refused with a message and changes nothing.
            Ctl(Of Control)(f, "txtJnichi").Text = "0"
            Dim msg As String = Answered(Sub() CallHandler(f, "btnJnichi_Click", Nothing, EventArgs.Empty))
            Assert.Equal("メッセージ", msg)
            Assert.Equal("20", Sheet(f).Cells(2, Jnichi).Text)

            ' A term change keeps the entries, empties the month and shows the term's pupils only.
            Dim cmbGaki = BaseCtl(Of ComboBox)(f, GetType(ComControl.ComHimaFormC), "cmbGaki")
            cmbGaki.SelectedValue = 2
            Assert.Equal(2, G_Gaki)
            Assert.Equal(-1, Ctl(Of ComboBox)(f, "cmbMonth").SelectedIndex)
            Assert.Equal("", Sheet(f).Cells(2, Jnichi).Text)
            Assert.Equal("青木　一郎", Sheet(f).Cells(2, 1).Text)
            cmbGaki.SelectedValue = 1
            Ctl(Of ComboBox)(f, "cmbMonth").SelectedValue = 1
            Assert.Equal("20", Sheet(f).Cells(2, Jnichi).Text)
            f.Close()
        End Using

        Using f = Open("C0101")
            Ctl(Of ComboBox)(f, "cmbMonth").SelectedValue = 1
            Assert.Equal("20", Sheet(f).Cells(2, Jnichi).Text)
            Assert.Equal("18", Sheet(f).Cells(2, You).Text)
            Assert.Equal("15", Sheet(f).Cells(2, Syuseki).Text)
            Assert.Equal("17", Sheet(f).Cells(3, Syuseki).Text)
        End Using
    End Sub

    <Fact>
    Public Sub The_bulk_count_passes_over_a_transferred_pupil_and_waits_for_a_month()
        Using f = Open("C0201")
            Ctl(Of Control)(f, "txtJnichi").Text = "20"
            CallHandler(f, "btnJnichi_Click", Nothing, EventArgs.Empty)
            Assert.Equal("", Sheet(f).Cells(2, Jnichi).Text)

            Ctl(Of ComboBox)(f, "cmbMonth").SelectedValue = 1
            CallHandler(f, "btnJnichi_Click", Nothing, EventArgs.Empty)
            Assert.Equal("20", Sheet(f).Cells(10, Jnichi).Text)
            Assert.Equal("", Sheet(f).Cells(11, Jnichi).Text)       ' roster 10 left the school (TenFlg 1)
        End Using
    End Sub
End Class
