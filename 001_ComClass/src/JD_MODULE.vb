''' <summary>
''' One lesson module of a weekly-plan slot (JD_SYUUAN.Modules): the subject, its place in the
''' subject's sequence, the unit, minutes and count, and a comment.
''' </summary>
Public Class JD_MODULE

    ''' <summary>
    ''' 科目コード
    ''' </summary>
    Public Property SubjectCd As Integer = -1

    ''' <summary>
    ''' 科目内の連番
    ''' </summary>
    Public Property SubjectSeqNo As Integer = -1

    ''' <summary>
    ''' 単元コード
    ''' </summary>
    Public Property TangenCd As String = String.Empty

    ''' <summary>
    ''' 分数
    ''' </summary>
    Public Property Minutes As Integer = -1

    ''' <summary>
    ''' 回数
    ''' </summary>
    Public Property Kaisuu As Integer = -1

    ''' <summary>
    ''' コメント
    ''' </summary>
    Public Property Comment As String = String.Empty

End Class
