Imports ComLib.DB

Namespace ComSys

    ''' <summary>
    ''' System masters: the term names of each term system (M_SY_GAKI).
    ''' </summary>
    Public Class SY

        Public Property L_SY_GAKI As LIST_SY_GAKI

        ''' <summary>Loads the masters; prmDB must be connected.</summary>
        Public Sub New(ByVal prmDB As clsDB)
            L_SY_GAKI = New LIST_SY_GAKI(prmDB)
        End Sub

        ''' <summary>
        ''' Fills a combo with the seal counts 0 to 5; SelectedValue is the count as text.
        ''' </summary>
        Public Sub SetKeninCombo(ByVal prmCombo As ComboBox)
            Dim dt As DataTable = ComShare.clsUtil.NewComboTable(GetType(String))
            For i As Integer = 0 To 5
                dt.Rows.Add(i.ToString(), If(i = 0, "なし", i.ToString()))
            Next
            ComShare.clsUtil.SetComboItems(prmCombo, dt)
        End Sub

    End Class

    ''' <summary>
    ''' A term name: Gaki 1 to 3 are the terms, 9 the whole year.
    ''' </summary>
    Public Class SY_GAKI
        Public Property Gakisei As Integer
        Public Property Gaki As Integer = -1
        Public Property NmGaki As String = String.Empty
        Public Property NmGakiOmit1 As String = String.Empty

        ''' <summary>A term written as a cell value or list item shows as its name.</summary>
        Public Overrides Function ToString() As String
            Return NmGaki
        End Function
    End Class

    Public Class LIST_SY_GAKI

        Public Property LIST As New List(Of SY_GAKI)

        Public Sub New(ByVal prmDB As clsDB)
            Using dt As DataTable = prmDB.Fill("SELECT * FROM M_SY_GAKI ORDER BY Gakisei, Gaki")
                For Each dr As DataRow In dt.Rows
                    Dim dat As New SY_GAKI
                    clsDB.SetDataValue(dat, dt, dr)
                    LIST.Add(dat)
                Next
            End Using
        End Sub

        ''' <summary>The name of a term (9: the year); an empty record when there is none.</summary>
        Public Function FindData(ByVal prmGakisei As Integer, ByVal prmGaki As Integer) As SY_GAKI
            Return If(LIST.FirstOrDefault(Function(d) d.Gakisei = prmGakisei AndAlso d.Gaki = prmGaki), New SY_GAKI)
        End Function

        ''' <summary>The terms of a term system in order, without the year (9).</summary>
        Public Function FindList(ByVal prmGakisei As Integer) As List(Of SY_GAKI)
            Return LIST.Where(Function(d) d.Gakisei = prmGakisei AndAlso d.Gaki <> 9).ToList()
        End Function

    End Class

End Namespace
