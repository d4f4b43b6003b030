Namespace ComControl

    ''' <summary>
    ''' Combo box of the screens (month, day, term ...). The lists are filled by the callers
    ''' (G_TC.SetMonthCombo and the like) through DataSource or Items.
    ''' </summary>
    Public Class ComClassicComboBox
        Inherits ComboBox

        Public Property FirstBrank As Boolean

        ''' <summary>The selected value; an empty value selects nothing.</summary>
        Public Property Value As Object
            Get
                Return SelectedValue
            End Get
            Set(v As Object)
                If v Is Nothing OrElse v.ToString() = "" Then Return
                SelectedValue = v
            End Set
        End Property
    End Class

    ''' <summary>Combo box of the activity names (F_JIDOU_KATSUDO).</summary>
    Public Class ComClassicComboBox2
        Inherits ComClassicComboBox
    End Class

End Namespace
