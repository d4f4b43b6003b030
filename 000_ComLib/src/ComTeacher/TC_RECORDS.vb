Imports ComShare

Namespace ComTeacher

    ''' <summary>
    ''' The teacher's school-year settings (M_TC_INFO): the term system and the calendar months
    ''' each term starts and ends in.
    ''' </summary>
    Public Class TC_INFO
        Public Property TeacherId As String = String.Empty
        Public Property Nendo As Integer
        ''' <summary>0 three terms, 1 前期/後期, 2 two terms (CS.clsCst.学期制).</summary>
        Public Property Gakisei As Integer = 0
        Public Property StartMonth1 As Integer = 4
        Public Property EndMonth1 As Integer = 8
        Public Property StartMonth2 As Integer = 9
        Public Property EndMonth2 As Integer = 12
        Public Property StartMonth3 As Integer = 1
        Public Property EndMonth3 As Integer = 3

        ''' <summary>The number of terms: 3 under the three-term system, otherwise 2.</summary>
        Friend ReadOnly Property GakiCount As Integer
            Get
                Return If(Gakisei = 0, 3, 2)
            End Get
        End Property

        ''' <summary>
        ''' The first month value (April = 1, see clsUtil.GetMonthVal) of a term, 9 meaning the
        ''' year; 0 for a term the term system does not have.
        ''' </summary>
        Public Function StartMonth(ByVal prmGaki As Integer) As Integer
            Select Case prmGaki
                Case 1, 9 : Return clsUtil.GetMonthVal(StartMonth1)
                Case 2 : Return clsUtil.GetMonthVal(StartMonth2)
                Case 3 : If GakiCount = 3 Then Return clsUtil.GetMonthVal(StartMonth3)
            End Select
            Return 0
        End Function

        ''' <summary>The last month value of a term, 9 meaning the year; 0 for no such term.</summary>
        Public Function EndMonth(ByVal prmGaki As Integer) As Integer
            Select Case prmGaki
                Case 1 : Return clsUtil.GetMonthVal(EndMonth1)
                Case 2 : Return clsUtil.GetMonthVal(EndMonth2)
                Case 3 : If GakiCount = 3 Then Return clsUtil.GetMonthVal(EndMonth3)
                Case 9 : Return EndMonth(GakiCount)
            End Select
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' A form's saved print and input settings (M_PRINT_DEFAULT), keyed by teacher and Title
    ''' (the form name). What S01 to S17 hold depends on the form. An empty TeacherId means the
    ''' row has not been saved yet.
    ''' </summary>
    Public Class TC_PRINT_DEFAULT
        Public Property TeacherId As String = String.Empty
        Public Property Title As String = String.Empty
        Public Property S01 As String = String.Empty
        Public Property S02 As String = String.Empty
        Public Property S03 As String = String.Empty
        Public Property S04 As String = String.Empty
        Public Property S05 As String = String.Empty
        Public Property S06 As String = String.Empty
        Public Property S07 As String = String.Empty
        Public Property S08 As String = String.Empty
        Public Property S09 As String = String.Empty
        Public Property S10 As String = String.Empty
        Public Property S11 As String = String.Empty
        Public Property S12 As String = String.Empty
        Public Property S13 As String = String.Empty
        Public Property S14 As String = String.Empty
        Public Property S15 As String = String.Empty
        Public Property S16 As String = String.Empty
        Public Property S17 As String = String.Empty
        ''' <summary>1 = not in the list yet.</summary>
        Public Property AddFlg As Integer = 0
        ''' <summary>1 = changed since it was saved.</summary>
        Public Property ModFlg As Integer = 0

        ''' <summary>S01 to S17 by number.</summary>
        Public Function Value(ByVal prmIndex As Integer) As String
            Return CStr(GetType(TC_PRINT_DEFAULT).GetProperty("S" & prmIndex.ToString("00")).GetValue(Me, Nothing))
        End Function
    End Class

    ''' <summary>
    ''' One row of the teacher's activity names (M_TC_KOMOKU): the choices offered for 学級活動,
    ''' 児童会活動, クラブ活動 and 学校行事, numbered by RenNo.
    ''' </summary>
    Public Class TC_KOMOKU
        Public Property RenNo As Integer
        Public Property TeacherId As String = String.Empty
        Public Property Gkatsu As String = String.Empty
        Public Property Jkatsu As String = String.Empty
        Public Property Ckatsu As String = String.Empty
        Public Property Gyoji As String = String.Empty
    End Class

    ''' <summary>A class the teacher works with in the school year (M_TC_CLASS).</summary>
    Public Class TC_CLASS
        Public Property TeacherId As String = String.Empty
        Public Property Nendo As Integer
        Public Property ClassId As String = String.Empty
    End Class

    ''' <summary>The teacher's function switches for a grade (M_TC_FNC); 1 = on.</summary>
    Public Class TC_FNC
        Public Property TeacherId As String = String.Empty
        Public Property Nendo As Integer
        Public Property Nen As Integer
        Public Property SyuFontControl As Integer = 0
    End Class

    ''' <summary>A subject the teacher teaches in a grade (M_TC_SENKA).</summary>
    Public Class TC_SENKA
        Public Property TeacherId As String = String.Empty
        Public Property Nendo As Integer
        Public Property Nen As Integer
        Public Property SubjectCd As Integer
    End Class

End Namespace
