''' <summary>
''' Per-term record of one pupil (D_JIDO_INFO; Gaki 9 is the year): behaviour ratings, special
''' activities, remarks, and the attendance totals that L_JD_INFO.CalcSyusekiVal works out.
''' </summary>
Public Class JD_INFO
    ''' <summary>児童ID</summary>
    Public Property JidoId As String = String.Empty
    ''' <summary>学期</summary>
    Public Property Gaki As Integer
    ''' <summary>行動の記録</summary>
    Public Property Koudou1 As String = String.Empty
    ''' <summary>
    ''' Koudou2 to Koudou10 continue the 行動の記録 ratings that Koudou1 starts, each kept as a string
    ''' that defaults to empty.
    ''' </summary>
    Public Property Koudou2 As String = String.Empty
    Public Property Koudou3 As String = String.Empty
    Public Property Koudou4 As String = String.Empty
    Public Property Koudou5 As String = String.Empty
    Public Property Koudou6 As String = String.Empty
    Public Property Koudou7 As String = String.Empty
    Public Property Koudou8 As String = String.Empty
    Public Property Koudou9 As String = String.Empty
    Public Property Koudou10 As String = String.Empty
    ''' <summary>学級活動・児童会活動・クラブ活動・学校行事と各所見</summary>
    Public Property Gkatsu As String = String.Empty
    Public Property Jkatsu As String = String.Empty
    Public Property Ckatsu As String = String.Empty
    Public Property Gyoji As String = String.Empty
    ''' <summary>
    ''' Each M field holds the remark (所見) for the activity field with the same stem, so GkatsuM
    ''' goes with Gkatsu.
    ''' </summary>
    Public Property GkatsuM As String = String.Empty
    Public Property JkatsuM As String = String.Empty
    Public Property CkatsuM As String = String.Empty
    Public Property GyojiM As String = String.Empty
    ''' <summary>備考</summary>
    Public Property Biko As String = String.Empty
    ''' <summary>授業日数・停止・忌引・要出席・病気・事故・出席・遅刻・早退</summary>
    Public Property Jnichi As Integer
    Public Property Teishi As Integer
    Public Property Kibiki As Integer
    ''' <summary>
    ''' ClassDB.CalcDerived works this out as Jnichi − Teishi − Kibiki, with an unset -1 counted as
    ''' 0. For example, 20 school days, 1 suspension and 2 mourning give 17. When Jnichi is -1, this
    ''' stays -1.
    ''' </summary>
    Public Property YouSyuseki As Integer
    Public Property Byouki As Integer
    Public Property Jiko As Integer
    ''' <summary>
    ''' ClassDB.CalcDerived works this out as YouSyuseki − Byouki − Jiko. For example, 17 required
    ''' days, 1 illness and 0 accident give 16.
    ''' </summary>
    Public Property Syuseki As Integer
    Public Property Chikoku As Integer
    Public Property Soutai As Integer
End Class
