''' <summary>
''' Per-month record of one pupil (D_JIDO_INFO_M): the attendance-book remark and the month's
''' attendance totals that L_JD_INFO_M.CalcSyusekiVal works out.
''' </summary>
Public Class JD_INFO_M
    ''' <summary>児童ID</summary>
    Public Property JidoId As String = String.Empty
    ''' <summary>月（月値: 4月 = 1）</summary>
    Public Property Month As Integer
    ''' <summary>備考</summary>
    Public Property Biko As String = String.Empty
    ''' <summary>授業日数・停止・忌引・要出席・病気・事故・出席・遅刻・早退</summary>
    Public Property Jnichi As Integer
    Public Property Teishi As Integer
    Public Property Kibiki As Integer
    Public Property YouSyuseki As Integer
    Public Property Byouki As Integer
    Public Property Jiko As Integer
    Public Property Syuseki As Integer
    Public Property Chikoku As Integer
    Public Property Soutai As Integer
End Class
