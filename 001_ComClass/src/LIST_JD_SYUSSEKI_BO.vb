Imports ComLib.DB

''' <summary>
''' Attendance-book state of the class's pupils (D_SYUSSEKI_BO): days marked 転入前・転出後 ahead
''' of their daily rows. Saved whole by Update inside the caller's transaction.
''' </summary>
Public Class LIST_JD_SYUSSEKI_BO
    Inherits List(Of JD_SYUSSEKI_BO)

    Private Shared ReadOnly COLUMNS As String() = {"JidoId", "Month", "Day", "TenNyuSyu", "SansyoFlg"}

    Private ReadOnly _DB As clsDB
    Private ReadOnly _ClassId As String

    Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
        AddRange(ClassDB.Load(Of JD_SYUSSEKI_BO)(prmDB, "D_SYUSSEKI_BO", prmClassId))
        _DB = prmDB
        _ClassId = prmClassId
    End Sub

    Public ReadOnly Property LIST As List(Of JD_SYUSSEKI_BO)
        Get
            Return Me
        End Get
    End Property

    ''' <summary>The pupil's state for the day, or Nothing.</summary>
    Public Function FindData(ByVal prmJidoId As String, ByVal prmMonth As Integer, ByVal prmDay As Integer) As JD_SYUSSEKI_BO
        Return Find(Function(d) d.JidoId = prmJidoId AndAlso d.Month = prmMonth AndAlso d.Day = prmDay)
    End Function

    ''' <summary>Sets the pupil's 転入前・転出後 flag for the day, adding the state when there is none.</summary>
    Friend Sub SetTenNyuSyu(ByVal prmJidoId As String, ByVal prmMonth As Integer, ByVal prmDay As Integer, ByVal prmFlg As Integer)
        Dim dat As JD_SYUSSEKI_BO = FindData(prmJidoId, prmMonth, prmDay)
        If dat Is Nothing Then
            If prmFlg = 0 Then Exit Sub
            dat = New JD_SYUSSEKI_BO With {.JidoId = prmJidoId, .Month = prmMonth, .Day = prmDay}
            Add(dat)
        End If
        dat.TenNyuSyu = prmFlg
        dat.SansyoFlg = 0
    End Sub

    ''' <summary>Marks the month's states as used by the daily rows just made.</summary>
    Public Sub 参照済(ByVal prmMonth As Integer)
        For Each dat As JD_SYUSSEKI_BO In FindAll(Function(d) d.Month = prmMonth)
            dat.SansyoFlg = 1
        Next
    End Sub

    ''' <summary>Writes the list over the class's rows of D_SYUSSEKI_BO (in the caller's transaction).</summary>
    Public Sub Update()
        ClassDB.DeleteClass(_DB, "D_SYUSSEKI_BO", _ClassId)
        For Each dat As JD_SYUSSEKI_BO In Me
            ClassDB.Insert(_DB, "D_SYUSSEKI_BO", COLUMNS, dat)
        Next
    End Sub

End Class
