Imports ComLib.DB

''' <summary>
''' Term attendance of the class's pupils as entered on the term screen (D_SYUSSEKI_S). Saved
''' whole by updateD_SYUSSEKI_S inside the caller's transaction.
''' </summary>
Public Class LIST_JD_SYUSSEKI_S
    Inherits List(Of JD_SYUSSEKI_S)

    Private Shared ReadOnly COLUMNS As String() = {"JidoId", "Gaki",
        "Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai"}

    Private ReadOnly _DB As clsDB
    Private ReadOnly _ClassId As String

    Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
        AddRange(ClassDB.Load(Of JD_SYUSSEKI_S)(prmDB, "D_SYUSSEKI_S", prmClassId))
        _DB = prmDB
        _ClassId = prmClassId
    End Sub

    Public ReadOnly Property LIST As List(Of JD_SYUSSEKI_S)
        Get
            Return Me
        End Get
    End Property

    ''' <summary>The pupil's figures for the term, or a new empty record (JidoId "", counts -1).</summary>
    Public Function FindData(ByVal prmJidoId As String, ByVal prmGaki As Integer) As JD_SYUSSEKI_S
        Return If(Find(Function(d) d.JidoId = prmJidoId AndAlso d.Gaki = prmGaki), New JD_SYUSSEKI_S)
    End Function

    ''' <summary>Puts the record in place of the one with its pupil and term, or adds it.</summary>
    Public Sub SetData(ByVal prmDAT As JD_SYUSSEKI_S)
        Dim i As Integer = FindIndex(Function(d) d.JidoId = prmDAT.JidoId AndAlso d.Gaki = prmDAT.Gaki)
        If i < 0 Then Add(prmDAT) Else Item(i) = prmDAT
    End Sub

    ''' <summary>Derives days required and days present for the term's records; a pupil of "" takes every pupil.</summary>
    Public Sub CalcSyusekiVal(ByVal prmCL As CL, ByVal prmGaki As Integer, ByVal prmJidoId As String)
        For Each dat As JD_SYUSSEKI_S In Me
            If dat.Gaki = prmGaki AndAlso (prmJidoId = String.Empty OrElse dat.JidoId = prmJidoId) Then
                ClassDB.CalcDerived(dat)
            End If
        Next
    End Sub

    ''' <summary>Writes the list over the class's rows of D_SYUSSEKI_S (in the caller's transaction).</summary>
    Public Sub updateD_SYUSSEKI_S()
        ClassDB.DeleteClass(_DB, "D_SYUSSEKI_S", _ClassId)
        For Each dat As JD_SYUSSEKI_S In Me
            ClassDB.Insert(_DB, "D_SYUSSEKI_S", COLUMNS, dat)
        Next
    End Sub

End Class
