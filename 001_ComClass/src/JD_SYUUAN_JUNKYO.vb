''' <summary>
''' Reference-exam entry. TeacherId and JunkyoCd start as Nothing and the Integer keys as 0, unlike
''' the -1 defaults of the other records.
''' </summary>
Public Class JD_SYUUAN_JUNKYO

    ''' <summary>
    ''' 教師ID
    ''' </summary>
    Public Property TeacherId As String

    ''' <summary>
    ''' 年
    ''' </summary>
    Public Property Nen As Integer

    ''' <summary>
    ''' 科目コード
    ''' </summary>
    Public Property SubjectCd As Integer

    ''' <summary>
    ''' 順教コード
    ''' </summary>
    Public Property JunkyoCd As String

    ''' <summary>
    ''' 地域フラグ
    ''' </summary>
    Public Property ChiikiFlg As Integer = 0

    ''' <summary>
    ''' 順教名
    ''' </summary>
    Public Property TestNm As String = String.Empty

    ''' <summary>
    ''' 種別コード
    ''' </summary>
    Public Property SyubetsuCd As String = String.Empty

    ''' <summary>
    ''' 修正フラグ
    ''' </summary>
    Public Property ModFlg As Integer = 0

End Class
