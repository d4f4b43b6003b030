''' <summary>
''' The class itself (M_CLASS): CL.D_CL_INFO.
''' </summary>
Public Class CL_INFO
    ''' <summary>クラスID</summary>
    Public Property ClassId As String = String.Empty
    ''' <summary>学年</summary>
    Public Property Nen As Integer
    ''' <summary>組</summary>
    Public Property Kumi As String = String.Empty
End Class
