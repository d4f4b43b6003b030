Imports System.Reflection
Imports ComLib.DB

''' <summary>
''' SQL shared by the class lists: the pupils of a class, and an INSERT built from a record's
''' properties with every value bound as a parameter.
''' </summary>
Friend Module ClassDB

    ''' <summary>Condition on JidoId that keeps the pupils of the class bound to @p0.</summary>
    Friend Const JIDO_OF_CLASS As String = "JidoId IN (SELECT JidoId FROM M_JIDO WHERE ClassId = @p0)"

    ''' <summary>Reads every row of prmTable for the pupils of the class into new records of type T.</summary>
    Friend Function Load(Of T As New)(ByVal prmDB As clsDB, ByVal prmTable As String, ByVal prmClassId As String) As List(Of T)
        Dim lst As New List(Of T)
        Using DT As DataTable = prmDB.Fill("SELECT * FROM " & prmTable & " WHERE " & JIDO_OF_CLASS, prmClassId)
            For Each dr As DataRow In DT.Rows
                Dim dat As New T
                clsDB.SetDataValue(dat, DT, dr)
                lst.Add(dat)
            Next
        End Using
        Return lst
    End Function

    ''' <summary>Deletes every row of prmTable for the pupils of the class.</summary>
    Friend Sub DeleteClass(ByVal prmDB As clsDB, ByVal prmTable As String, ByVal prmClassId As String)
        prmDB.Execute("DELETE FROM " & prmTable & " WHERE " & JIDO_OF_CLASS, False, prmClassId)
    End Sub

    ''' <summary>Inserts prmRec into prmTable, one column per name in prmColumns (a property of the record).</summary>
    Friend Sub Insert(ByVal prmDB As clsDB, ByVal prmTable As String, ByVal prmColumns As String(), ByVal prmRec As Object)
        Dim vals(prmColumns.Length - 1) As Object
        Dim prms(prmColumns.Length - 1) As String
        For i As Integer = 0 To prmColumns.Length - 1
            vals(i) = prmRec.GetType().GetProperty(prmColumns(i)).GetValue(prmRec, Nothing)
            prms(i) = "@p" & i
        Next
        prmDB.Execute("INSERT INTO " & prmTable & " (" & String.Join(", ", prmColumns) & ") VALUES (" & String.Join(", ", prms) & ")", False, vals)
    End Sub

    ''' <summary>The attendance counts every record of the class lists carries.</summary>
    Friend ReadOnly SYUSSEKI_COLUMNS As String() = {"Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai"}

    ''' <summary>
    ''' Derives the two figures that are never entered: days required (要出席) = school days − suspension
    ''' − mourning, and days present (出席) = required − illness − accident. An unset count (-1) counts
    ''' as 0; with no school days set (-1) both stay -1.
    ''' </summary>
    Friend Sub CalcDerived(ByVal prmRec As Object)
        If prmRec.Jnichi < 0 Then
            prmRec.YouSyuseki = -1
            prmRec.Syuseki = -1
        Else
            prmRec.YouSyuseki = prmRec.Jnichi - Math.Max(prmRec.Teishi, 0) - Math.Max(prmRec.Kibiki, 0)
            prmRec.Syuseki = prmRec.YouSyuseki - Math.Max(prmRec.Byouki, 0) - Math.Max(prmRec.Jiko, 0)
        End If
    End Sub

    ''' <summary>Adds the counts of prmSrc (unset counts as 0) to prmDst, then derives prmDst's figures.</summary>
    Friend Sub AddCounts(ByVal prmDst As Object, ByVal prmSrc As Object)
        prmDst.Jnichi += Math.Max(prmSrc.Jnichi, 0)
        prmDst.Teishi += Math.Max(prmSrc.Teishi, 0)
        prmDst.Kibiki += Math.Max(prmSrc.Kibiki, 0)
        prmDst.Byouki += Math.Max(prmSrc.Byouki, 0)
        prmDst.Jiko += Math.Max(prmSrc.Jiko, 0)
        prmDst.Chikoku += Math.Max(prmSrc.Chikoku, 0)
        prmDst.Soutai += Math.Max(prmSrc.Soutai, 0)
        CalcDerived(prmDst)
    End Sub

    ''' <summary>Sets every count of prmRec to 0.</summary>
    Friend Sub ZeroCounts(ByVal prmRec As Object)
        For Each c As String In SYUSSEKI_COLUMNS
            prmRec.GetType().GetProperty(c).SetValue(prmRec, 0, Nothing)
        Next
    End Sub

End Module
