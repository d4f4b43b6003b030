Imports ComLib.DB

Namespace ComTeacher

    ''' <summary>
    ''' The teacher's saved form settings. FindData gives a form's row; SetData puts a changed
    ''' row in the list; updateM_PRINT_DEFAULT writes the changed rows inside the caller's
    ''' transaction.
    ''' </summary>
    Public Class LIST_TC_PRINT_DEFAULT

        Public Property LIST As New List(Of TC_PRINT_DEFAULT)
        Private ReadOnly _DB As clsDB

        Public Sub New(ByVal prmDB As clsDB, ByVal prmTeacherId As String)
            _DB = prmDB
            Using dt As DataTable = prmDB.Fill("SELECT * FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 ORDER BY Title", prmTeacherId)
                For Each dr As DataRow In dt.Rows
                    Dim dat As New TC_PRINT_DEFAULT
                    clsDB.SetDataValue(dat, dt, dr)
                    LIST.Add(dat)
                Next
            End Using
        End Sub

        ''' <summary>
        ''' The row of a form; a new empty row (TeacherId "") when none is saved. The new row is
        ''' not in the list until SetData.
        ''' </summary>
        Public Function FindData(ByVal prmTitle As String) As TC_PRINT_DEFAULT
            Return If(LIST.FirstOrDefault(Function(d) d.Title = prmTitle), New TC_PRINT_DEFAULT)
        End Function

        ''' <summary>
        ''' Puts the row in the list in place of the one with its Title (or adds it), marked
        ''' changed.
        ''' </summary>
        Public Sub SetData(ByVal prmDAT As TC_PRINT_DEFAULT)
            Dim idx As Integer = LIST.FindIndex(Function(d) d.Title = prmDAT.Title)
            If idx < 0 Then
                prmDAT.AddFlg = 1
                LIST.Add(prmDAT)
            Else
                LIST(idx) = prmDAT
            End If
            prmDAT.ModFlg = 1
        End Sub

        ''' <summary>
        ''' Writes every changed row (delete, then insert) through the connection the list was
        ''' loaded with, in its open transaction, and clears the flags.
        ''' </summary>
        Public Sub updateM_PRINT_DEFAULT()
            For Each dat In LIST.Where(Function(d) d.ModFlg = 1)
                _DB.Execute("DELETE FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 AND Title = @p1", False, dat.TeacherId, dat.Title)
                Dim values As New List(Of Object) From {dat.TeacherId, dat.Title}
                Dim names As New List(Of String) From {"TeacherId", "Title"}
                For i As Integer = 1 To 17
                    names.Add("S" & i.ToString("00"))
                    values.Add(dat.Value(i))
                Next
                Dim params = Enumerable.Range(0, values.Count).Select(Function(i) "@p" & i.ToString())
                _DB.Execute("INSERT INTO M_PRINT_DEFAULT (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", params) & ")", False, values.ToArray())
                dat.AddFlg = 0
                dat.ModFlg = 0
            Next
        End Sub

    End Class

    ''' <summary>The teacher's activity names, by RenNo.</summary>
    Public Class LIST_TC_KOMOKU

        Public Property LIST As New List(Of TC_KOMOKU)

        Public Sub New(ByVal prmDB As clsDB, ByVal prmTeacherId As String)
            Using dt As DataTable = prmDB.Fill("SELECT * FROM M_TC_KOMOKU WHERE TeacherId = @p0 ORDER BY RenNo", prmTeacherId)
                For Each dr As DataRow In dt.Rows
                    Dim dat As New TC_KOMOKU
                    clsDB.SetDataValue(dat, dt, dr)
                    LIST.Add(dat)
                Next
            End Using
        End Sub

        ''' <summary>The row with this RenNo; a new empty row with it when there is none.</summary>
        Public Function FindData(ByVal prmRenNo As Integer) As TC_KOMOKU
            Return If(LIST.FirstOrDefault(Function(d) d.RenNo = prmRenNo), New TC_KOMOKU With {.RenNo = prmRenNo})
        End Function

        ''' <summary>Puts the row in the list in place of the one with its RenNo, or adds it.</summary>
        Public Sub SetData(ByVal prmDAT As TC_KOMOKU)
            Dim idx As Integer = LIST.FindIndex(Function(d) d.RenNo = prmDAT.RenNo)
            If idx < 0 Then
                LIST.Add(prmDAT)
                LIST.Sort(Function(a, b) a.RenNo.CompareTo(b.RenNo))
            Else
                LIST(idx) = prmDAT
            End If
        End Sub

    End Class

    ''' <summary>The classes the teacher works with in the school year.</summary>
    Public Class LIST_TC_CLASS

        Public Property LIST As New List(Of TC_CLASS)

        Public Sub New(ByVal prmDB As clsDB, ByVal prmTeacherId As String, ByVal prmNendo As Integer)
            Using dt As DataTable = prmDB.Fill("SELECT * FROM M_TC_CLASS WHERE TeacherId = @p0 AND Nendo = @p1 ORDER BY ClassId", prmTeacherId, prmNendo)
                For Each dr As DataRow In dt.Rows
                    Dim dat As New TC_CLASS
                    clsDB.SetDataValue(dat, dt, dr)
                    LIST.Add(dat)
                Next
            End Using
        End Sub

    End Class

    ''' <summary>The teacher's function switches per grade for the school year.</summary>
    Public Class LIST_TC_FNC

        Public Property LIST As New List(Of TC_FNC)

        Public Sub New(ByVal prmDB As clsDB, ByVal prmTeacherId As String, ByVal prmNendo As Integer)
            Using dt As DataTable = prmDB.Fill("SELECT * FROM M_TC_FNC WHERE TeacherId = @p0 AND Nendo = @p1 ORDER BY Nen", prmTeacherId, prmNendo)
                For Each dr As DataRow In dt.Rows
                    Dim dat As New TC_FNC
                    clsDB.SetDataValue(dat, dt, dr)
                    LIST.Add(dat)
                Next
            End Using
        End Sub

        ''' <summary>The switches for a teacher and grade; all off when none are saved.</summary>
        Public Function FindData(ByVal prmTeacherId As String, ByVal prmNen As Integer) As TC_FNC
            Return If(LIST.FirstOrDefault(Function(d) d.TeacherId = prmTeacherId AndAlso d.Nen = prmNen),
                      New TC_FNC With {.TeacherId = prmTeacherId, .Nen = prmNen})
        End Function

    End Class

    ''' <summary>The subjects the teacher teaches, per grade, in the school year.</summary>
    Public Class LIST_TC_SENKA

        Public Property LIST As New List(Of TC_SENKA)

        Public Sub New(ByVal prmDB As clsDB, ByVal prmTeacherId As String, ByVal prmNendo As Integer)
            Using dt As DataTable = prmDB.Fill("SELECT * FROM M_TC_SENKA WHERE TeacherId = @p0 AND Nendo = @p1 ORDER BY Nen, SubjectCd", prmTeacherId, prmNendo)
                For Each dr As DataRow In dt.Rows
                    Dim dat As New TC_SENKA
                    clsDB.SetDataValue(dat, dt, dr)
                    LIST.Add(dat)
                Next
            End Using
        End Sub

    End Class

End Namespace
