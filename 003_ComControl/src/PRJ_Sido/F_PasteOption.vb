Namespace PRJ_Sido

    ''' <summary>
    ''' 貼り付けオプション: asks whether a paste goes to the selected pupil or to the whole class.
    ''' Jido gives the answer after OK; in 備考 mode the whole class comes back as 月Paste.
    ''' </summary>
    Public Class F_PasteOption
        Inherits ComControl.ComHimaSubFormA

        Public Enum 起動モード
            備考
            欠席その他
        End Enum

        Public Enum 児童
            選択児童
            クラスの全員
            月Paste
        End Enum

        Public Property ExecMode As 起動モード

        Friend WithEvents rdbSentaku As New ComControl.ComRadioButton With {.Text = "選択中の児童", .Checked = True, .AutoSize = True}
        Friend WithEvents rdbZenin As New ComControl.ComRadioButton With {.Text = "クラスの全員", .AutoSize = True}

        Public Sub New()
            TitleString = "　貼り付けオプション"
            rdbSentaku.Location = New Point(40, 50)
            rdbZenin.Location = New Point(40, 80)
            Controls.AddRange(New Control() {rdbSentaku, rdbZenin})
        End Sub

        Public ReadOnly Property Jido As 児童
            Get
                If rdbSentaku.Checked Then Return 児童.選択児童
                Return If(ExecMode = 起動モード.備考, 児童.月Paste, 児童.クラスの全員)
            End Get
        End Property

    End Class

End Namespace
