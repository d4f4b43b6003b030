Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports AR = GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 出欠の記録 list on landscape paper: a heading with the title, the class, the day/month/term
''' (SetGakki) and, when m_intKeninsu is above 0, that many seal boxes captioned SetKenin1..5; then
''' one line per row of the data table handed in, a column per field (clsSyuketsuPrint's
''' GetPrintData* tables: MeiboNo, JidoNm, counts, marks, remarks; L/R for the two halves, 1-3/9
''' for the terms and the year), headed by the field's name. A pupil whose TenFlg (TenFlgL, TenFlgR
''' for the halves) is "True" has left and prints grey; the TenFlg* columns themselves are not printed.
''' </summary>
Public Class R_Syusseki_Base
    Inherits R_ClassReport

    Protected ReadOnly lblTitle As New AR.Label With {.Width = 5, .Height = 0.35F, .Font = New Font("MS Gothic", 14, FontStyle.Bold)}
    Private ReadOnly Header As New AR.PageHeader With {.Height = 1.5F}
    Private WithEvents Detail As New AR.Detail With {.Height = 0.22F}

    Private Shared ReadOnly Captions As New Dictionary(Of String, String) From {
        {"MeiboNo", "番号"}, {"JidoNm", "氏名"}, {"Jnichi", "授業日数"}, {"Teishi", "出停"}, {"Kibiki", "忌引"},
        {"YouSyuseki", "要出席"}, {"Kesseki", "欠席"}, {"Byouki", "病気"}, {"Jiko", "事故"}, {"Syuseki", "出席"},
        {"Chikoku", "遅刻"}, {"Soutai", "早退"}, {"Biko", "備考"}, {"SyusekiKigo", "出欠"}, {"TeishiKigo", "出停"},
        {"KibikiKigo", "忌引"}, {"ByoukiKigo", "病気"}, {"JikoKigo", "事故"}, {"ChikokuKigo", "遅刻"}, {"SoutaiKigo", "早退"}}

    Public Sub New(ByVal title As String)
        lblTitle.Text = title
        For Each l As AR.Label In {lblClass, lblGakki}
            l.Top = 0.4F
            l.Font = New Font("MS Gothic", 11)
        Next
        lblClass.Width = 2.6F
        lblGakki.Left = 2.7F
        lblGakki.Width = 3
        PageSettings.Orientation = PageOrientation.Landscape
        PageSettings.Margins.Left = 0.4F
        PageSettings.Margins.Right = 0.4F
        PageSettings.Margins.Top = 0.4F
        PageSettings.Margins.Bottom = 0.4F
        Sections.AddRange({Header, Detail})
        AddHandler ReportStart, AddressOf LayOut
    End Sub

    ''' <summary>The heading under a field's name for its suffix: the term (1-3) or the year (9).</summary>
    Protected Overridable Function TermName(ByVal suffix As Integer) As String
        Return If(suffix = 9, "年間", suffix & "学期")
    End Function

    ''' <summary>Lays the heading and a column per field of the data table out across the page.</summary>
    Private Sub LayOut(ByVal sender As Object, ByVal e As EventArgs)
        Header.Controls.Clear()
        Header.Controls.AddRange({lblTitle, lblClass, lblGakki})
        Detail.Controls.Clear()
        Dim pageWidth As Single = PageSettings.PaperHeight - PageSettings.Margins.Left - PageSettings.Margins.Right

        ' seal boxes from the right edge, the first caption leftmost
        For i As Integer = 0 To Math.Min(m_intKeninsu, 5) - 1
            Dim x As Single = pageWidth - (m_intKeninsu - i) * 0.65F
            Cell(Header, _Kenin(i), "", x, 0, 0.65F, 0.2F, 7)
            Cell(Header, "", "", x, 0.2F, 0.65F, 0.45F, 7)
        Next

        Dim cols As List(Of DataColumn) = CType(DataSource, DataTable).Columns.Cast(Of DataColumn)().
            Where(Function(c) Not c.ColumnName.StartsWith("TenFlg")).ToList()
        Dim widthOf = Function(c As DataColumn) As Single
                          If c.ColumnName.StartsWith("JidoNm") Then Return 1.3F
                          If c.ColumnName.StartsWith("MeiboNo") Then Return 0.35F
                          If c.ColumnName.StartsWith("Biko") Then Return 0
                          Return -1
                      End Function
        Dim fixedW As Single = cols.Sum(Function(c) Math.Max(widthOf(c), 0))
        Dim bikoCount As Integer = cols.Where(Function(c) widthOf(c) = 0).Count()
        Dim countCount As Integer = cols.Where(Function(c) widthOf(c) < 0).Count()
        Dim countW As Single = If(countCount = 0, 0, Math.Min(0.55F, (pageWidth - fixedW - bikoCount * 1.5F) / countCount))
        Dim bikoW As Single = If(bikoCount = 0, 0, (pageWidth - fixedW - countCount * countW) / bikoCount)

        Dim left As Single = 0
        For Each c As DataColumn In cols
            Dim w As Single = If(widthOf(c) > 0, widthOf(c), If(widthOf(c) = 0, bikoW, countW))
            Dim size As Single = If(w < 0.4F, 6, 8)
            Dim name As String = c.ColumnName.TrimEnd("L"c, "R"c)
            Dim suffix As String = ""
            If name.Length > 0 AndAlso Char.IsDigit(name.Last()) Then
                suffix = TermName(CInt(name.Last().ToString()))
                name = name.Substring(0, name.Length - 1)
            End If
            Cell(Header, If(Captions.ContainsKey(name), Captions(name), name) & vbLf & suffix, "", left, 0.8F, w, 0.7F, size)
            Cell(Detail, "", c.ColumnName, left, 0, w, Detail.Height, size)
            left += w
        Next
        For Each c As DataColumn In CType(DataSource, DataTable).Columns
            If c.ColumnName.StartsWith("TenFlg") Then Detail.Controls.Add(New AR.TextBox With {.DataField = c.ColumnName, .Visible = False})
        Next
    End Sub

    ''' <summary>Greys the fields of a pupil who has left (TenFlg of the same half "True").</summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format
        Dim boxes = Detail.Controls.OfType(Of AR.TextBox)().ToList()
        For Each t As AR.TextBox In boxes.Where(Function(x) x.Visible)
            Dim flag = boxes.FirstOrDefault(Function(x) Not x.Visible AndAlso x.DataField.Substring(6) = If("LR".Contains(t.DataField.Last()), t.DataField.Last().ToString(), ""))
            t.ForeColor = If(flag IsNot Nothing AndAlso flag.Text = "True", Color.Gray, Color.Black)
        Next
    End Sub

    Private Shared Sub Cell(ByVal s As AR.Section, ByVal text As String, ByVal field As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal size As Single)
        Box(s, text, field, x, y, w, h, If(field.StartsWith("JidoNm") OrElse field.StartsWith("Biko"), TextAlignment.Left, TextAlignment.Center)).Font = New Font("MS Gothic", size)
    End Sub

End Class

''' <summary>出欠の記録【日別】: GetPrintDataDay's table.</summary>
Public Class R_Syusseki_D
    Inherits R_Syusseki_Base

    Public Sub New()
        MyBase.New("出欠の記録【日別】")
    End Sub
End Class

''' <summary>出欠の記録【日別】 with the seal boxes (通知表/指導要録).</summary>
Public Class R_Syusseki_D_AYUMI
    Inherits R_Syusseki_D
End Class

''' <summary>出欠の記録 of a month (SetPage "1") or a term (SetPage "2"): GetPrintDataMonth's or GetPrintDataGaki's table.</summary>
Public Class R_Syusseki_S
    Inherits R_Syusseki_Base

    Public Sub New()
        MyBase.New("出欠の記録【月別】")
    End Sub

    Public WriteOnly Property SetPage As String
        Set(value As String)
            lblTitle.Text = If(value = "2", "出欠の記録【学期別】", "出欠の記録【月別】")
        End Set
    End Property
End Class

''' <summary>R_Syusseki_S with the seal boxes (通知表/指導要録).</summary>
Public Class R_Syusseki_S_AYUMI
    Inherits R_Syusseki_S
End Class

''' <summary>出欠の記録【年間】: GetPrintDataNenkan's table (each count for terms 1-3 and the year).</summary>
Public Class R_Syusseki_N
    Inherits R_Syusseki_Base

    Public Sub New()
        MyBase.New("出欠の記録【年間】")
    End Sub
End Class

''' <summary>R_Syusseki_N with the seal boxes (通知表/指導要録).</summary>
Public Class R_Syusseki_N_AYUMI
    Inherits R_Syusseki_N
End Class

''' <summary>出欠の記録 備考 of the year: GetPrintDataBiko's table (Biko1-3, Biko9).</summary>
Public Class R_Syusseki_Bikou
    Inherits R_Syusseki_Base

    Public Sub New()
        MyBase.New("出欠の記録　備考")
    End Sub
End Class

''' <summary>出欠の記録 備考 of one term: GetPrintDataBiko's table (Biko).</summary>
Public Class R_Syusseki_BikouGakki
    Inherits R_Syusseki_Base

    Public Sub New()
        MyBase.New("出欠の記録　備考")
    End Sub
End Class
