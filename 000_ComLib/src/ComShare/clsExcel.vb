Namespace ComShare

    ''' <summary>
    ''' Clean-up around Excel automation: the screens take the Excel process ids before and after
    ''' starting Excel and end, afterwards, the ones that appeared in between. With the stand-in Excel
    ''' (stubs/Excel) no process is started, so the lists stay equal and nothing is ended.
    ''' </summary>
    Public Class clsExcel

        ''' <summary>Ids of the running Excel processes.</summary>
        Public Shared Function GetProcessIdList() As ProcessIdList
            Dim list As New ProcessIdList
            For Each p As Process In Process.GetProcessesByName("EXCEL")
                list.Add(p.Id)
            Next
            Return list
        End Function

        ''' <summary>Ends the Excel processes whose ids are in after but not in before.</summary>
        Public Shared Sub EndProcess(ByVal before As IEnumerable, ByVal after As IEnumerable)
            If after Is Nothing Then Return
            Dim old As New List(Of Integer)
            If before IsNot Nothing Then old.AddRange(before.Cast(Of Integer)())
            For Each id As Integer In after
                If Not old.Contains(id) Then
                    Try
                        Process.GetProcessById(id).Kill()
                    Catch ex As ArgumentException
                        ' already gone
                    End Try
                End If
            Next
        End Sub

        ''' <summary>
        ''' A list of process ids; the screens keep it in a List(Of Integer) or in an ArrayList.
        ''' </summary>
        Public Class ProcessIdList
            Inherits List(Of Integer)

            Public Shared Widening Operator CType(ByVal list As ProcessIdList) As ArrayList
                Return New ArrayList(list)
            End Operator
        End Class

    End Class

End Namespace
