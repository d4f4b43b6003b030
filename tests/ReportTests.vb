Imports System.Configuration
Imports System.IO
Imports GrapeCity.ActiveReports
Imports AR = GrapeCity.ActiveReports.SectionReportModel
Imports Xunit

Public Class ReportTests

    ''' <summary>A one-column list: a 1-inch header and 0.5-inch rows, so 17 rows fit on an A4 page (1-inch margins).</summary>
    Private Class R_List
        Inherits SectionReport
        Public Sub New()
            ' Section heights are in inches.
            Dim header As New AR.PageHeader With {.Height = 1}
            Dim detail As New AR.Detail With {.Height = 0.5F}
            detail.Controls.Add(New AR.TextBox With {.DataField = "Name", .Width = 3, .Height = 0.5F})
            Sections.AddRange({header, detail})
        End Sub
    End Class

    ''' <summary>
    ''' Rows are named 児童1 to 児童n in the one Name column.
    ''' </summary>
    Private Shared Function List(rows As Integer) As SectionReport
        Dim dt As New DataTable
        dt.Columns.Add("Name")
        For i As Integer = 1 To rows
            dt.Rows.Add("児童" & i)
        Next
        Return New R_List With {.DataSource = dt}
    End Function

    <Fact>
    Public Sub Print_saves_every_page_of_both_reports_into_the_print_folder()
        Dim title As String = "ReportTests" & Guid.NewGuid().ToString("N")
        ' With 17 rows per page, the 19 rows of r take 2 pages, and r2 adds 1, giving the 3 images
        ' expected below.
        Using v As New ComReport.ComViewer, r As SectionReport = List(19), r2 As SectionReport = List(1)
            v.Title = title
            v.Report = r
            v.Report2 = r2
            v.Show()
            ' Find searches nested controls, since the button need not sit directly on the viewer.
            CType(v.Controls.Find("btnPrint", True)(0), Button).PerformClick()
        End Using
        ' This is the folder PrintTests uses, taken from the PrintFolder setting under the base
        ' directory.
        Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("PrintFolder"))
        Dim files As String() = Directory.GetFiles(folder, "*" & title & "_*.png")
        Assert.Equal(3, files.Length)
        For Each f As String In files
            File.Delete(f)
        Next
    End Sub

End Class
