''' <summary>
''' One pupil-day of attendance (D_SYUSSEKI_D). The day is held three ways, kept in step by
''' LIST_JD_SYUSSEKI_D.CalcSyusekiVal: the attendance-book code BoValue (1 出席, 2 停, 3 忌, 4 病,
''' 5 事, 6 遅, 7 早, 8 転入前・転出後, 9 遅早), the daily-screen marks (*Kigo, "○"), and the counts.
''' </summary>
Public Class JD_SYUSSEKI_D
    ''' <summary>児童ID</summary>
    Public Property JidoId As String = String.Empty
    ''' <summary>学期</summary>
    Public Property Gaki As Integer
    ''' <summary>月（月値: 4月 = 1）</summary>
    Public Property Month As Integer
    ''' <summary>日</summary>
    Public Property Day As Integer
    ''' <summary>授業日数（1:授業日、0:休日・転入前転出後）</summary>
    Public Property Jnichi As Integer
    ''' <summary>停止・忌引・要出席・病気・事故・出席・遅刻・早退</summary>
    Public Property Teishi As Integer
    Public Property Kibiki As Integer
    Public Property YouSyuseki As Integer
    Public Property Byouki As Integer
    Public Property Jiko As Integer
    Public Property Syuseki As Integer
    Public Property Chikoku As Integer
    Public Property Soutai As Integer
    ''' <summary>日別入力の記号</summary>
    Public Property SyusekiKigo As String = String.Empty
    Public Property TeishiKigo As String = String.Empty
    Public Property KibikiKigo As String = String.Empty
    Public Property ByoukiKigo As String = String.Empty
    Public Property JikoKigo As String = String.Empty
    Public Property ChikokuKigo As String = String.Empty
    Public Property SoutaiKigo As String = String.Empty
    ''' <summary>出席簿の値</summary>
    Public Property BoValue As String = String.Empty
    ''' <summary>転入前・転出後（1:対象）</summary>
    Public Property TenNyuSyu As Integer
    ''' <summary>1:保存時に削除（DBの列ではない）</summary>
    Public Property DelFlg As Integer
    ''' <summary>1:変更あり（DBの列ではない）</summary>
    Public Property UpdFlg As Integer
End Class
