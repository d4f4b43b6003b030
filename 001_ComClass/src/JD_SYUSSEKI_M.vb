''' <summary>
''' Monthly attendance counts for one pupil. Every Integer starts at -1, so a figure never set stays
''' distinct from a real count of zero.
''' </summary>
Public Class JD_SYUSSEKI_M
    ''' <summary>
    ''' Defaults come from the property initializers, not from this constructor.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' 児童ID
    ''' </summary>
    Public Property JidoId As String = String.Empty
    ''' <summary>
    ''' 学期
    ''' </summary>
    Public Property Gaki As Integer = -1
    ''' <summary>
    ''' 月
    ''' </summary>
    Public Property Month As Integer = -1
    ''' <summary>
    ''' 授業停止日数
    ''' </summary>
    Public Property Jnichi As Integer = -1
    ''' <summary>
    ''' 停止日数
    ''' </summary>
    Public Property Teishi As Integer = -1
    ''' <summary>
    ''' （忌引）職専休日数
    ''' </summary>
    Public Property Kibiki As Integer = -1
    ''' <summary>
    ''' 要出席日数
    ''' </summary>
    Public Property YouSyuseki As Integer = -1
    ''' <summary>
    ''' 病気欠席
    ''' </summary>
    Public Property Byouki As Integer = -1
    ''' <summary>
    ''' 事故欠席
    ''' </summary>
    Public Property Jiko As Integer = -1
    ''' <summary>
    ''' 出席日数
    ''' </summary>
    Public Property Syuseki As Integer = -1

    ''' <summary>
    ''' 遅刻
    ''' </summary>
    Public Property Chikoku As Integer = -1
    ''' <summary>
    ''' 早退
    ''' </summary>
    Public Property Soutai As Integer = -1

End Class
