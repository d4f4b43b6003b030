''' <summary>
''' One pupil of the class (M_JIDO). An empty JidoId marks "no such pupil".
''' </summary>
Public Class JD_BASE
    ''' <summary>児童ID</summary>
    Public Property JidoId As String = String.Empty
    ''' <summary>クラスID</summary>
    Public Property ClassId As String = String.Empty
    ''' <summary>名簿番号</summary>
    Public Property MeiboNo As Integer
    ''' <summary>氏名</summary>
    Public Property Name As String = String.Empty
    ''' <summary>転出フラグ（1:転出済）</summary>
    Public Property TenFlg As Integer
End Class
