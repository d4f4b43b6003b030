Imports ComLib.DB

Namespace ComTeacher

    ''' <summary>
    ''' The term calendar of a class: its term periods (M_TC_PERIOD) and its school calendar of
    ''' holidays (M_TC_CALENDAR). Loaded for the class through the caller's open connection.
    ''' Dates are "yyyyMMdd" (the *Ex members) or "yyyy/MM/dd".
    ''' </summary>
    Public Class TCN

        Public Property L_TC_PERIOD As LIST_TC_PERIOD

        ''' <summary>The terms in use, in order (set by SetSyuketsuBoGakiMonthInfo).</summary>
        Public Property GakiList As New List(Of Integer)

        Private _Months As New Dictionary(Of Integer, List(Of Integer))
        Private ReadOnly _Kyujitsu As New HashSet(Of String)

        Public Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
            L_TC_PERIOD = New LIST_TC_PERIOD(prmDB, prmClassId)
            Using DT As DataTable = prmDB.Fill("SELECT Ymd FROM M_TC_CALENDAR WHERE ClassId = @p0 AND KyujitsuFlg = 1", prmClassId)
                For Each dr As DataRow In DT.Rows
                    _Kyujitsu.Add(CStr(dr("Ymd")))
                Next
            End Using
            SetSyuketsuBoGakiMonthInfo()
        End Sub

        ''' <summary>Term of the day ("yyyy/MM/dd"), or -1 outside every term.</summary>
        Public Function GetGaki(ByVal prmYMD As String) As Integer
            Return GetGakiEx(prmYMD.Replace("/", ""))
        End Function

        ''' <summary>Term of the day ("yyyyMMdd"), or -1 outside every term.</summary>
        Public Function GetGakiEx(ByVal prmYMD As String) As Integer
            For Each p In Periods()
                If String.CompareOrdinal(p.Item2, prmYMD) <= 0 AndAlso String.CompareOrdinal(prmYMD, p.Item3) <= 0 Then Return p.Item1
            Next
            Return -1
        End Function

        ''' <summary>No school that day ("yyyy/MM/dd"): a holiday of the calendar, or outside every term.</summary>
        Public Function GetKyujitsuFlg(ByVal prmYMD As String) As Boolean
            Dim ymd As String = prmYMD.Replace("/", "")
            Return GetKyujitsuFlgEx(ymd) OrElse GetGakiEx(ymd) = -1
        End Function

        ''' <summary>The day ("yyyyMMdd") is a holiday of the school calendar.</summary>
        Public Function GetKyujitsuFlgEx(ByVal prmYMD As String) As Boolean
            Return _Kyujitsu.Contains(prmYMD)
        End Function

        ''' <summary>Month value (April = 1) the term starts in (9: the year), 0 when it has no period.</summary>
        Public Function StartMonth(ByVal prmGaki As Integer) As Integer
            Dim m As List(Of Integer) = MonthDictionary(prmGaki)
            Return If(m.Count = 0, 0, ComShare.clsUtil.GetMonthVal(m(0)))
        End Function

        ''' <summary>Month value (April = 1) the term ends in (9: the year), 0 when it has no period.</summary>
        Public Function EndMonth(ByVal prmGaki As Integer) As Integer
            Dim m As List(Of Integer) = MonthDictionary(prmGaki)
            Return If(m.Count = 0, 0, ComShare.clsUtil.GetMonthVal(m(m.Count - 1)))
        End Function

        ''' <summary>Calendar months of the term (9: the year), in order.</summary>
        Public Function MonthDictionary(ByVal prmGaki As Integer) As List(Of Integer)
            Return If(_Months.ContainsKey(prmGaki), _Months(prmGaki), New List(Of Integer))
        End Function

        ''' <summary>The name record of the term in the teacher's term system.</summary>
        Public Function SyuuanGaki(ByVal prmTC As TC, ByVal prmGaki As Integer) As ComSys.SY_GAKI
            Return ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(prmTC.D_TC_INFO.Gakisei, prmGaki)
        End Function

        ''' <summary>Works out GakiList and the months of each term again from the periods.</summary>
        Public Sub SetSyuketsuBoGakiMonthInfo()
            GakiList = New List(Of Integer)
            _Months = New Dictionary(Of Integer, List(Of Integer))
            Dim year As New List(Of Integer)
            For Each p In Periods()
                GakiList.Add(p.Item1)
                Dim months As New List(Of Integer)
                Dim d As Date = Date.ParseExact(p.Item2.Substring(0, 6) & "01", "yyyyMMdd", Nothing)
                Do While d.ToString("yyyyMM") <= p.Item3.Substring(0, 6)
                    months.Add(d.Month)
                    If Not year.Contains(d.Month) Then year.Add(d.Month)
                    d = d.AddMonths(1)
                Loop
                _Months(p.Item1) = months
            Next
            _Months(9) = year
        End Sub

        ''' <summary>(term, from, to) of every term with a period; a third term only under Gakisei 1.</summary>
        Private Function Periods() As List(Of Tuple(Of Integer, String, String))
            Dim prd As TC_PERIOD = L_TC_PERIOD.FindData()
            Dim lst As New List(Of Tuple(Of Integer, String, String))
            Dim fromTo As String(,) = {{prd.Period1F, prd.Period1T}, {prd.Period2F, prd.Period2T}, {prd.Period3F, prd.Period3T}}
            For g As Integer = 1 To If(prd.Gakisei = 1, 3, 2)
                If Not String.IsNullOrEmpty(fromTo(g - 1, 0)) AndAlso Not String.IsNullOrEmpty(fromTo(g - 1, 1)) Then
                    lst.Add(Tuple.Create(g, fromTo(g - 1, 0), fromTo(g - 1, 1)))
                End If
            Next
            Return lst
        End Function

    End Class

    ''' <summary>The term periods of a class (M_TC_PERIOD): one row, or none before they are set.</summary>
    Public Class LIST_TC_PERIOD
        Inherits List(Of TC_PERIOD)

        Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
            Using DT As DataTable = prmDB.Fill("SELECT * FROM M_TC_PERIOD WHERE ClassId = @p0", prmClassId)
                For Each dr As DataRow In DT.Rows
                    Dim dat As New TC_PERIOD
                    clsDB.SetDataValue(dat, DT, dr)
                    Add(dat)
                Next
            End Using
        End Sub

        Public ReadOnly Property LIST As List(Of TC_PERIOD)
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The periods, or an empty record when none are set.</summary>
        Public Function FindData() As TC_PERIOD
            Return If(Count = 0, New TC_PERIOD, Item(0))
        End Function

    End Class

    ''' <summary>Term periods of a class: Gakisei 1 has three terms, any other two; dates "yyyyMMdd".</summary>
    Public Class TC_PERIOD
        Public Property ClassId As String = String.Empty
        Public Property Gakisei As Integer
        Public Property Period1F As String = String.Empty
        Public Property Period1T As String = String.Empty
        Public Property Period2F As String = String.Empty
        Public Property Period2T As String = String.Empty
        Public Property Period3F As String = String.Empty
        Public Property Period3T As String = String.Empty
    End Class

End Namespace
