''' <summary>
''' The remarks screen of the attendance forms. Only its launch modes are used: F_WHICHI and
''' clsSyuketsuPrint take the calling screen's 起動モード as this enum (same members, same order).
''' </summary>
Public Class F_SYUKETSU_BIKO

    Public Enum 起動モード
        児童情報
        通知表
        指導要録
    End Enum

End Class
