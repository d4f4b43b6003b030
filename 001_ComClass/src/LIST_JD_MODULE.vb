''' <summary>
''' The modules of one weekly-plan slot, in order.
''' </summary>
Public Class LIST_JD_MODULE
    Inherits List(Of JD_MODULE)
End Class
