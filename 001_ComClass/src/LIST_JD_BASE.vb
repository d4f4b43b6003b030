Imports ComLib.DB

''' <summary>
''' The pupils of the class (M_JIDO), in roster order. Read only.
''' </summary>
Public Class LIST_JD_BASE
    Inherits List(Of JD_BASE)

    Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
        Using DT As DataTable = prmDB.Fill("SELECT * FROM M_JIDO WHERE ClassId = @p0 ORDER BY MeiboNo", prmClassId)
            For Each dr As DataRow In DT.Rows
                Dim dat As New JD_BASE
                clsDB.SetDataValue(dat, DT, dr)
                Add(dat)
            Next
        End Using
    End Sub

    ''' <summary>The list itself, as callers name it.</summary>
    Public ReadOnly Property LIST As List(Of JD_BASE)
        Get
            Return Me
        End Get
    End Property

    ''' <summary>The pupils of the class, in roster order.</summary>
    Public Function FindList(ByVal prmClassId As String) As List(Of JD_BASE)
        Return FindAll(Function(d) d.ClassId = prmClassId)
    End Function

    ''' <summary>The pupil, or an empty record (JidoId "") when there is none.</summary>
    Public Function FindData(ByVal prmJidoId As String) As JD_BASE
        Return If(Find(Function(d) d.JidoId = prmJidoId), New JD_BASE)
    End Function

    ''' <summary>The pupil with this roster number, or an empty record (JidoId "").</summary>
    Public Function FindDataMeiboNo(ByVal prmMeiboNo As Integer) As JD_BASE
        Return If(Find(Function(d) d.MeiboNo = prmMeiboNo), New JD_BASE)
    End Function

End Class
