Namespace PRJ_TsutiSakusei

    ''' <summary>
    ''' The report card's page layout as the screens read it: G_Page(grade).SEIKATSU.Tokkatsu is the
    ''' 特別活動 box, its Title and the Detail lines 0-3 (field and heading of 学級活動, 児童会活動,
    ''' クラブ活動, 学校行事) and 4 (総合所見).
    ''' </summary>
    Public Module mdlGlobals

        Public Class PageDetail
            Public Property Field As String = String.Empty
            Public Property Title As String = String.Empty
        End Class

        Public Class PageBox
            Public Property Title As String = String.Empty
            Public Property Detail As New List(Of PageDetail)
        End Class

        Public Class PageSeikatsu
            Public Property Tokkatsu As New PageBox
        End Class

        Public Class Page
            Public Property SEIKATSU As New PageSeikatsu

            Public Sub New()
                SEIKATSU.Tokkatsu.Title = "特別活動の記録"
                For Each f As String In {"学級活動", "児童会活動", "クラブ活動", "学校行事", "総合所見"}
                    SEIKATSU.Tokkatsu.Detail.Add(New PageDetail With {.Field = f, .Title = f})
                Next
            End Sub
        End Class

        ''' <summary>The layout of each grade (1-6; 0 unused).</summary>
        Public G_Page As Page() = Enumerable.Range(0, 7).Select(Function(i) New Page).ToArray()

        ''' <summary>A heading as it goes into one cell: its line breaks taken out.</summary>
        Public Function EditTitle(ByVal prmTitle As String) As String
            Return prmTitle.Replace(vbCr, "").Replace(vbLf, "")
        End Function

    End Module

End Namespace
