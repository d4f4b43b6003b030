Imports ComShare.GL.clsGlobal
Imports PRJ_JidouKatsudo
Imports Xunit

''' <summary>
''' The daily attendance screen (F_SYUKETSU_D) over the sample database, teacher T001 in 2026,
''' class C0101, on 12 and 13 May (days the sample leaves empty): marks set through the screen's own
''' handlers, saved by closing it, read back by a new start. The days' rows are removed before and
''' after.
''' </summary>
Public Class SyuketsuDTests
    Implements IDisposable

    ' Mark columns: 出席, 出停, 忌引, 病気, 事故, 遅刻, 早退.
    Private Const Syuseki As Integer = 2, Byouki As Integer = 5, Jiko As Integer = 6, Chikoku As Integer = 7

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
        Exec({"DELETE FROM D_SYUSSEKI_D WHERE Month = 2 AND Day IN (12, 13) AND JidoId IN (SELECT JidoId FROM M_JIDO WHERE ClassId = 'C0101')",
              "DELETE FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 AND Title = @p1"}, "T001", "F_SYUKETSU")
    End Sub

    ''' <summary>The screen on 12 May (month value 2).</summary>
    Private Shared Function Open() As F_SYUKETSU_D
        Dim f As New F_SYUKETSU_D()
        f.Show()
        Ctl(Of ComboBox)(f, "cmbMonth").SelectedValue = 2
        Ctl(Of ComboBox)(f, "cmbDay").SelectedValue = 12
        Return f
    End Function

    ''' <summary>A left click on a mark cell of grid 1.</summary>
    Private Shared Sub Click(ByVal f As Form, ByVal prmRow As Integer, ByVal prmCol As Integer)
        Sheet(f).SetActiveCell(prmRow, prmCol)
        CallHandler(f, "FpSpread_EditingControlClick", Ctl(Of ComSpread.ComSpread)(f, "FpSpread1"), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub Marks_set_for_a_day_are_kept_exclusive_and_saved_on_close()
        Using f = Open()
            CallHandler(f, "btnAllSyuseki_Click", Nothing, EventArgs.Empty)
            Assert.Equal("○", Sheet(f).Cells(2, Syuseki).Text)
            Assert.Equal("○", Sheet(f).Cells(11, Syuseki).Text)
            Assert.Equal("", Sheet(f).Cells(12, Syuseki).Text)       ' roster 11: no pupil

            Click(f, 3, Byouki)                                        ' 病気 takes the place of 出席
            Assert.Equal("○", Sheet(f).Cells(3, Byouki).Text)
            Assert.Equal("", Sheet(f).Cells(3, Syuseki).Text)
            Click(f, 2, Chikoku)                                       ' 遅刻 goes with 出席
            Assert.Equal("○", Sheet(f).Cells(2, Syuseki).Text)
            Click(f, 4, Jiko)
            Click(f, 4, Jiko)                                          ' a second click takes it off
            Assert.Equal("", Sheet(f).Cells(4, Jiko).Text)
            ' A close that the database refuses is rolled back; the next one writes the day left again.
            Ctl(Of ComboBox)(f, "cmbDay").SelectedValue = 13
            RefusingSaves(Sub() Assert.ThrowsAny(Of Exception)(Sub() ScreenDriver.Click(f, "btnClose")))
            f.Close()
        End Using

        Using f = Open()
            Assert.Equal("○", Sheet(f).Cells(2, Syuseki).Text)
            Assert.Equal("○", Sheet(f).Cells(2, Chikoku).Text)
            Assert.Equal("", Sheet(f).Cells(3, Syuseki).Text)
            Assert.Equal("○", Sheet(f).Cells(3, Byouki).Text)
            Assert.Equal("", Sheet(f).Cells(4, Jiko).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Z_marks_and_moves_on_typing_is_swallowed_and_a_paste_takes_only_maru()
        Using f = Open()
            Dim sp = Ctl(Of ComSpread.ComSpread)(f, "FpSpread1")
            sp.ActiveSheet.SetActiveCell(2, Chikoku)
            Dim z As New KeyEventArgs(Keys.Z)
            CallHandler(f, "FpSpread_CustomEditingControlKeyDown", sp, z)
            Assert.Equal("○", Sheet(f).Cells(2, Chikoku).Text)
            Assert.True(z.SuppressKeyPress)
            Assert.Equal(Chikoku + 1, Sheet(f).ActiveColumnIndex)       ' 右→, the screen's default

            Dim typed As New KeyPressEventArgs("a"c)
            CallHandler(f, "FpSpread_CustomEditingControlKeyPress", sp, typed)
            Assert.True(typed.Handled)

            Dim cross As New ComSpread.PasteItemCheckEventArgs With {.PasteValue = "×", .PasteCol = Byouki}
            CallHandler(f, "FpSpread_PasteItemCheck2", sp, cross)
            Assert.True(cross.Cancel)
            Dim maru As New ComSpread.PasteItemCheckEventArgs With {.PasteValue = "○", .PasteCol = Byouki}
            CallHandler(f, "FpSpread_PasteItemCheck2", sp, maru)
            Assert.False(maru.Cancel)
        End Using
    End Sub
End Class
