Imports OfficeOpenXml
Imports Xunit

Public Class ExcelTests

    ''' <summary>Writes through ComExcel into a one-sheet book and returns the sheet as read back.</summary>
    Private Shared Function WriteAndRead(ByVal write As Action(Of ComControl.ComExcel)) As ExcelWorksheet
        ' Each call makes a fresh file name from a GUID and first creates the one-sheet book with
        ' the package library, so ComExcel opens an existing book and no two tests share a file.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
        Using p As New ExcelPackage(New IO.FileInfo(file))
            p.Workbook.Worksheets.Add("Sheet1")
            p.Save()
        End Using
        Dim xls As New ComControl.ComExcel()
        xls.OpenBook(file, String.Empty)
        write(xls)
        ' The book is closed before the package opens the same file, so the sheet read back holds
        ' what the write delegate put there.
        xls.CloseBook(True)
        Dim pkg As New ExcelPackage(New IO.FileInfo(file))
        Return pkg.Workbook.Worksheets(1)
    End Function

    <Fact>
    Public Sub SetNumValueInt_writes_whole_numbers_as_numbers_and_other_text_as_text()
        Dim ws = WriteAndRead(Sub(x)
                                  x.SetNumValueInt("C4", "12")
                                  x.SetNumValueInt("D4", "○")
                              End Sub)
        ' The whole-number text "12" comes back as the Double 12.0, while "○" stays a string.
        Assert.Equal(12.0, ws.Cells("C4").Value)
        Assert.Equal("○", ws.Cells("D4").Value)
    End Sub

    <Fact>
    Public Sub CellEx_writes_the_cell_of_row_number_and_column_letter()
        Dim ws = WriteAndRead(Sub(x) x.CellEx(5, "M") = "備考")
        Assert.Equal("備考", ws.Cells("M5").Value)
    End Sub

End Class
