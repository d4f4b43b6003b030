Namespace ComControl

    ''' <summary>
    ''' The Excel book writer of the screens: the ExcelCreator creator (OpenBook, CloseBook, SheetNo,
    ''' SheetName, Cell(...).Value/.Attr, RowInsert ...) with two additions for filling rows.
    ''' </summary>
    Public Class ComExcel
        Inherits AdvanceSoftware.ExcelCreator.Xls.XlsCreator

        ''' <summary>
        ''' Writes value as a number when its text is a whole number (so Excel can add it up), otherwise
        ''' as it is: "12" gives 12, "山田" and "" stay text.
        ''' </summary>
        Public Sub SetNumValueInt(ByVal cellName As String, ByVal value As Object)
            Dim num As Integer
            If Integer.TryParse(Convert.ToString(value), num) Then
                Cell(cellName).Value = num
            Else
                Cell(cellName).Value = value
            End If
        End Sub

        ''' <summary>The cell of column letter col and row number row (from 1), e.g. CellEx(5, "A") is A5.</summary>
        Public WriteOnly Property CellEx(ByVal row As Integer, ByVal col As String) As Object
            Set(value As Object)
                Cell(col & row.ToString()).Value = value
            End Set
        End Property

    End Class

End Namespace
