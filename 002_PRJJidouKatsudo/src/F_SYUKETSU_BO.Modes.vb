' Declares the form's startup and display mode enumerations and totals a child's attendance day
' counts for one month, adding each matching record's counts into nine ByRef results.
Imports ComClass

Partial Public Class F_SYUKETSU_BO
    Inherits ComControl.ComHimaFormC

#Region "■ 列挙型 ■"

    ''' <summary>
    ''' 起動モード
    ''' </summary>
    Public Enum 起動モード
        児童情報 = 0
        通知表 = 1
        指導要録 = 2
    End Enum

    ''' <summary>
    ''' 表示モード列挙体
    ''' </summary>
    Public Enum 表示モード
        出欠 = 0
        備考 = 1
    End Enum

#End Region

#Region "■ ロジック ■"

    ''' <summary>
    ''' 出欠数を取得します
    ''' </summary>
    ''' <param name="Jnichi">授業日数</param>
    ''' <param name="Teishi">停止日数</param>
    ''' <param name="Kibiki">忌引日数</param>
    ''' <param name="YouSyuseki">要出席停止日数</param>
    ''' <param name="Byouki">病気日数</param>
    ''' <param name="Jiko">事故日数</param>
    ''' <param name="Syuseki">出席日数</param>
    ''' <param name="Chikoku">遅刻日数</param>
    ''' <param name="Soutai">早退日数</param>
    Private Sub GetNisu(ByVal JidoId As String, ByVal Gaki As List(Of Integer), ByVal Month As Integer, _
                        ByRef Jnichi As Integer, ByRef Teishi As Integer, ByRef Kibiki As Integer, _
                        ByRef YouSyuseki As Integer, ByRef Byouki As Integer, ByRef Jiko As Integer, _
                        ByRef Syuseki As Integer, ByRef Chikoku As Integer, ByRef Soutai As Integer)

        ' Every total is reset first, so a caller gets zeros when no record matches rather than
        ' what its variables held before.
        Jnichi = 0
        Teishi = 0
        Kibiki = 0
        YouSyuseki = 0
        Byouki = 0
        Jiko = 0
        Syuseki = 0
        Chikoku = 0
        Soutai = 0

        For Each JD As JD_SYUSSEKI_D In C_CL.L_JD_SYUSSEKI_D.FindList(JidoId, -1, Month)
            ' Records with a null or empty JidoId are skipped.
            If Not String.IsNullOrEmpty(JD.JidoId) Then
                ' An empty Gaki list accepts every record; otherwise, with Gaki {1}, records with
                ' Gaki 1 are added and those with Gaki 2 are not.
                If Gaki.Count = 0 OrElse Gaki.Contains(JD.Gaki) Then
                    ' All nine totals take their fields from the same accepted record.
                    Jnichi += JD.Jnichi
                    Teishi += JD.Teishi
                    Kibiki += JD.Kibiki
                    YouSyuseki += JD.YouSyuseki
                    Byouki += JD.Byouki
                    Jiko += JD.Jiko
                    Syuseki += JD.Syuseki
                    Chikoku += JD.Chikoku
                    Soutai += JD.Soutai
                End If
            End If
        Next

    End Sub

#End Region

End Class
