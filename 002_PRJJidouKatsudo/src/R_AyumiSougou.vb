Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports AR = GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 特別活動の記録 of one term (or the year): a heading with the class and the term, one line per
''' pupil with each activity's name and ○, and with SetSyoken the 総合所見 under it. The data table
''' is F_AYUMI_SOUGOU.GetPrintData's (MeiboNo, JidoNm, Gkatsu, GkatsuM, ... GyojiM, TSyoken).
''' </summary>
Public Class R_AyumiSougou
    Inherits R_ClassReport

    Private ReadOnly Detail As New AR.Detail With {.Height = 0.25F}
    Private ReadOnly txtSyoken As New AR.TextBox With {.DataField = "TSyoken", .Left = 0.4F, .Top = 0.25F, .Width = 6.9F, .Height = 0.5F, .Visible = False}

    Public Sub New()
        Dim header As New AR.PageHeader With {.Height = 1.2F}
        header.Controls.AddRange({New AR.Label With {.Text = "特別活動の記録", .Left = 0, .Top = 0, .Width = 4, .Height = 0.35F, .Font = New Font("MS Gothic", 14)}, lblClass, lblGakki})
        Cell(header, "番号", "", 0, 0.7F, 0.4F, 0.5F)
        Cell(header, "児童氏名", "", 0.4F, 0.7F, 1.3F, 0.5F)
        Cell(Detail, "", "MeiboNo", 0, 0, 0.4F, 0.25F)
        Cell(Detail, "", "JidoNm", 0.4F, 0, 1.3F, 0.25F)
        Dim x As Single = 1.7F
        For Each item As String() In {({"学級活動", "Gkatsu"}), ({"児童会活動", "Jkatsu"}), ({"クラブ活動", "Ckatsu"}), ({"学校行事", "Gyoji"})}
            Cell(header, item(0), "", x, 0.7F, 1.4F, 0.5F)
            Cell(Detail, "", item(1), x, 0, 1.1F, 0.25F)
            Cell(Detail, "", item(1) & "M", x + 1.1F, 0, 0.3F, 0.25F)
            x += 1.4F
        Next
        Detail.Controls.Add(txtSyoken)
        Sections.AddRange({header, Detail})
        PageSettings.Orientation = PageOrientation.Landscape
    End Sub

    Private Shared Sub Cell(ByVal s As AR.Section, ByVal text As String, ByVal field As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
        Box(s, text, field, x, y, w, h, If(field = "JidoNm" OrElse field.Length > 2 AndAlso Not field.EndsWith("M"), TextAlignment.Left, TextAlignment.Center))
    End Sub

    ''' <summary>The 総合所見 under each pupil's line (通知表).</summary>
    Public WriteOnly Property SetSyoken As Boolean
        Set(value As Boolean)
            txtSyoken.Visible = value
            Detail.Height = If(value, 0.8F, 0.25F)
        End Set
    End Property

End Class
