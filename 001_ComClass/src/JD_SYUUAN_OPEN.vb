''' <summary>
''' Pairs an integer Nen with an integer OpenFlg, and both start at zero.
''' </summary>
Public Class JD_SYUUAN_OPEN

    Public Property Nen As Integer = 0

    Public Property OpenFlg As Integer = 0

End Class
