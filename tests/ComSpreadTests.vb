Imports FarPoint.Win.Spread
Imports Xunit
Imports Grid = ComSpread.ComSpread

Public Class ComSpreadTests

    ''' <summary>A grid as the screens build it: two frozen, locked header rows, a locked name column.</summary>
    Private Shared Function NewGrid(dataRows As Integer) As Grid
        ' Rows 0 and 1 are frozen, locked and off the tab order, as is column 0 of each data row;
        ' the Enter test expects the active cell to start at 2,1, the first cell left open.
        Dim g As New Grid
        Dim sh As New SheetView
        g.Sheets.AddRange({sh})
        sh.ColumnCount = 5
        sh.RowCount = 2 + dataRows
        sh.FrozenRowCount = 2
        sh.Cells(0, 0, 1, 4).Locked = True
        sh.Cells(0, 0, 1, 4).TabStop = False
        sh.Cells(2, 0, sh.RowCount - 1, 0).Locked = True
        sh.Cells(2, 0, sh.RowCount - 1, 0).TabStop = False
        g.CustomSetLeftTopCell(False)
        Return g
    End Function

    ''' <summary>
    ''' Joins the text of the five cells with "|", so an empty row reads "||||".
    ''' </summary>
    Private Shared Function Row(g As Grid, r As Integer) As String
        Return String.Join("|", Enumerable.Range(0, 5).Select(Function(c) g.ActiveSheet.Cells(r, c).Text))
    End Function

    <Fact>
    Public Sub Paste_is_refused_cell_by_cell_and_each_pasted_cell_is_reported()
        Dim g As Grid = NewGrid(3)
        g.ActiveSheet.Cells(3, 3).Value = "keep"
        g.ActiveSheet.Cells(3, 3).Locked = True
        Dim checkedCols As New List(Of Integer), pasted As New List(Of String)
        AddHandler g.PasteItemCheck2, Sub(s, e)
                                          checkedCols.Add(e.PasteCol)
                                          ' Setting e.Cancel keeps the cell's old value; changing
                                          ' e.PasteValue changes what is written, so "o" lands as
                                          ' "○".
                                          If e.PasteValue = "x" Then e.PasteValue = "" : e.Cancel = True
                                          If e.PasteValue = "o" Then e.PasteValue = "○"
                                      End Sub
        AddHandler g.PasteItemExec, Sub(s, e) pasted.Add(e.PasteRow & "," & e.PasteCol & "=" & g.ActiveSheet.Cells(e.PasteRow, e.PasteCol).Text)
        g.ActiveSheet.Cells(2, 2).Value = "old"
        g.CustomSetActiveCell(2, 1, False)

        ' Pasted at 2,1: two lines of three tab-separated values each, filling columns 1 to 3 of
        ' rows 2 and 3.
        g.Paste("a" & vbTab & "x" & vbTab & "o" & vbCrLf & "b" & vbTab & "c" & vbTab & "d" & vbCrLf)

        Assert.Equal("|a|old|○|", Row(g, 2))
        Assert.Equal("|b|c|keep|", Row(g, 3))
        ' The locked cell 3,3 is never offered to PasteItemCheck2, so the second line reports only
        ' columns 1 and 2, and "keep" stays.
        Assert.Equal({1, 2, 3, 1, 2}, checkedCols)
        ' PasteItemExec fires only for cells actually written; the cancelled 2,2 is missing.
        Assert.Equal({"2,1=a", "2,3=○", "3,1=b", "3,2=c"}, pasted)
    End Sub

    <Fact>
    Public Sub Rows_past_the_last_row_run_on_into_PasteNextSpread_below_its_frozen_rows()
        Dim g1 As Grid = NewGrid(2), g2 As Grid = NewGrid(2)
        g1.PasteNextSpread = g2
        Dim exec2 As New List(Of String)
        AddHandler g2.PasteItemExec, Sub(s, e) exec2.Add(e.PasteRow & "," & e.PasteCol)
        ' g1 has data rows 2 and 3, so from row 3 only "1" fits; the assertions expect "2" and "3"
        ' in g2's rows 2 and 3, below its frozen rows, and no cell written for "4" to "6".
        g1.CustomSetActiveCell(3, 2, False)

        g1.Paste("1" & vbLf & "2" & vbLf & "3" & vbLf & "4" & vbLf & "5" & vbLf & "6")

        Assert.Equal("1", g1.ActiveSheet.Cells(3, 2).Text)
        Assert.Equal({"2", "3"}, {g2.ActiveSheet.Cells(2, 2).Text, g2.ActiveSheet.Cells(3, 2).Text})
        Assert.Equal({"2,2", "3,2"}, exec2)
    End Sub

    <Fact>
    Public Sub Enter_moves_as_EnterKeyAction_says_skipping_cells_without_tab_stop()
        Dim g As Grid = NewGrid(2)
        Dim events As New List(Of String)
        AddHandler g.LeaveCell, Sub(s, e) events.Add("leave " & g.ActiveSheet.ActiveRowIndex & "," & g.ActiveSheet.ActiveColumnIndex)
        AddHandler g.EnterCell, Sub(s, e) events.Add("enter " & g.ActiveSheet.ActiveRowIndex & "," & g.ActiveSheet.ActiveColumnIndex)
        ' Runs the action registered under this name, as the Enter key would.
        Dim enter As System.Action = Sub() g.GetActionMap().Get("CustomSimpleActionNextEnter").PerformAction(g)
        ' With 2,2 off the tab order, Right from 2,1 goes to 2,3, and the one move raises exactly
        ' one leave and one enter.
        g.ActiveSheet.Cells(2, 2).TabStop = False
        Assert.Equal("2,1", g.ActiveSheet.ActiveRowIndex & "," & g.ActiveSheet.ActiveColumnIndex)

        g.EnterKeyAction = Grid.移動方向.右
        enter()
        Assert.Equal({"leave 2,1", "enter 2,3"}, events)
        ' Two more moves go to 2,4, then wrap to row 3, column 1, since column 0 is off the tab
        ' order.
        enter() : enter()
        Assert.Equal("3,1", g.ActiveSheet.ActiveRowIndex & "," & g.ActiveSheet.ActiveColumnIndex)

        ' On the last row, Down is expected to end at 3,2.
        g.EnterKeyAction = Grid.移動方向.下
        enter()
        Assert.Equal("3,2", g.ActiveSheet.ActiveRowIndex & "," & g.ActiveSheet.ActiveColumnIndex)
    End Sub

    <Fact>
    Public Sub Undo_takes_back_a_paste_until_AllClearUndoRedo()
        Dim g As Grid = NewGrid(1)
        Dim undo As System.Action = Sub() g.GetActionMap().Get("CustomUndoAction").PerformAction(g)
        g.CustomSetActiveCell(2, 1, False)
        g.Paste("a" & vbTab & "b")
        ' One undo takes back both cells of the paste.
        undo()
        Assert.Equal("||||", Row(g, 2))

        g.Paste("c")
        ' After the history is cleared, undo has nothing to take back, so "c" stays.
        g.AllClearUndoRedo()
        undo()
        Assert.Equal("|c|||", Row(g, 2))
    End Sub

End Class
