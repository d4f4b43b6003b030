Module mdlMain
    Public Sub Main(ByVal args As String())
    End Sub
End Module
