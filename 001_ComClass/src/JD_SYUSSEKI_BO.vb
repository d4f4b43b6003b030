''' <summary>
''' Attendance-book state of one pupil-day whose daily row may not exist yet (D_SYUSSEKI_BO):
''' a 転入前・転出後 day set ahead, applied when the month's daily rows are made.
''' </summary>
Public Class JD_SYUSSEKI_BO
    ''' <summary>児童ID</summary>
    Public Property JidoId As String = String.Empty
    ''' <summary>月（月値: 4月 = 1）</summary>
    Public Property Month As Integer
    ''' <summary>日</summary>
    Public Property Day As Integer
    ''' <summary>転入前・転出後（1:対象）</summary>
    Public Property TenNyuSyu As Integer
    ''' <summary>参照済（1:日別データ作成に使用済）</summary>
    Public Property SansyoFlg As Integer
End Class
