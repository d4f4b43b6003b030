Imports System.ComponentModel
Imports ComShare.GL.clsGlobal
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' The term attendance screen (F_SYUKETSU_S) over the sample database, teacher T001 in 2026,
''' class C0101: counts typed and filled in bulk through the screen's own handlers, a term change,
''' the save on close read back by a new start. The class's term rows are removed before and after.
''' </summary>
Public Class SyuketsuSTests
    Implements IDisposable

    ' Grid columns: 授業日数, 出停, 忌引, 要出席, 病気, 事故, 出席.
    Private Const Jnichi As Integer = 2, Teishi As Integer = 3, Kibiki As Integer = 4, You As Integer = 5
    Private Const Byouki As Integer = 6, Jiko As Integer = 7, Syuseki As Integer = 8

    Public Sub New()
        LoadTeacher()
        CleanUp()
        SignIn("C0101", 1)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp()
        G_ClassId = String.Empty
    End Sub

    Private Shared Sub CleanUp()
        Exec({"DELETE FROM D_SYUSSEKI_S WHERE JidoId IN (SELECT JidoId FROM M_JIDO WHERE ClassId = 'C0101')",
              "DELETE FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 AND Title = @p1"}, "T001", "F_SYUKETSU")
    End Sub

    <Fact>
    Public Sub Term_counts_are_derived_filled_in_bulk_kept_over_a_term_change_and_saved_on_close()
        Using f As New F_SYUKETSU_S()
            f.Show()
            Dim sp = Ctl(Of ComSpread.ComSpread)(f, "FpSpread1")
            sp.ActiveSheet.Cells(2, Jnichi).Text = "70"
            sp.ActiveSheet.Cells(2, Teishi).Text = "1"
            sp.ActiveSheet.Cells(2, Kibiki).Text = "1"
            sp.ActiveSheet.Cells(2, Byouki).Text = "2"
            sp.ActiveSheet.Cells(2, Jiko).Text = "1"
            sp.ActiveSheet.SetActiveCell(2, Jiko)
            CallHandler(f, "FpSpread_Validating", sp, New CancelEventArgs())
            Assert.Equal("68", Sheet(f).Cells(2, You).Text)
            Assert.Equal("65", Sheet(f).Cells(2, Syuseki).Text)

            Ctl(Of Control)(f, "txtJnichi").Text = "0"
            Assert.Equal("メッセージ", Answered(Sub() CallHandler(f, "btnJnichi_Click", Nothing, EventArgs.Empty)))
            Ctl(Of Control)(f, "txtJnichi").Text = "72"
            CallHandler(f, "btnJnichi_Click", Nothing, EventArgs.Empty)
            Assert.Equal("72", Sheet(f).Cells(11, Jnichi).Text)
            Assert.Equal("", Sheet(f).Cells(12, Jnichi).Text)        ' roster 11: no pupil
            Assert.Equal("70", Sheet(f).Cells(2, You).Text)
            Assert.Equal("67", Sheet(f).Cells(2, Syuseki).Text)

            Dim cmbGaki = BaseCtl(Of ComboBox)(f, GetType(ComControl.ComHimaFormC), "cmbGaki")
            cmbGaki.SelectedValue = 2
            Assert.Equal("", Sheet(f).Cells(2, Jnichi).Text)
            cmbGaki.SelectedValue = 1
            Assert.Equal("72", Sheet(f).Cells(2, Jnichi).Text)
            f.Close()
        End Using

        Using f As New F_SYUKETSU_S()
            f.Show()
            Assert.Equal("72", Sheet(f).Cells(2, Jnichi).Text)
            Assert.Equal("70", Sheet(f).Cells(2, You).Text)
            Assert.Equal("67", Sheet(f).Cells(2, Syuseki).Text)
            Assert.Equal("72", Sheet(f).Cells(3, Syuseki).Text)
        End Using
    End Sub
End Class
