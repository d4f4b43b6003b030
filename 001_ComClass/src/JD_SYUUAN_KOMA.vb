''' <summary>
''' One lesson period slot. YojitsuKbn defaults to 0 here, not -1 as in JD_SYUUAN.
''' </summary>
Public Class JD_SYUUAN_KOMA

    ''' <summary>
    ''' 教師ID
    ''' </summary>
    Public Property TeacherId As String = String.Empty
    ''' <summary>
    ''' 年度コード
    ''' </summary>
    Public Property Nendo As Integer = -1

    ''' <summary>
    ''' クラスID
    ''' </summary>
    Public Property ClassId As String = String.Empty

    ''' <summary>
    ''' 児童コード
    ''' </summary>
    Public Property JidoId As String = String.Empty

    ''' <summary>
    ''' 月曜日のフォーマットコード
    ''' </summary>
    Public Property Monday As String = String.Empty

    ''' <summary>
    ''' 予実区分　（0予定　1実績）
    ''' </summary>
    Public Property YojitsuKbn As Integer = 0

    ''' <summary>
    ''' コマ
    ''' </summary>
    Public Property Time As Integer = -1

    Public Property Name As String = String.Empty

    Public Property Minutes As Integer = -1

    ''' <summary>
    ''' 削除フラグ（0：有効（デフォルト）、1：無効（削除））
    ''' </summary>
    Public Property DelFlg As Integer = 0

    ''' <summary>
    ''' Windows Forms list controls show items through ToString, so a slot appears by its Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
