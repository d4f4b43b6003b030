Imports System.Runtime.CompilerServices

Namespace ComShare.CS

    ''' <summary>
    ''' Constants shared by the screens.
    ''' </summary>
    Public Class clsCst

        ''' <summary>Back colour of every other detail row.</summary>
        Public Shared ReadOnly Color_Alternate As Color = Color.FromArgb(235, 245, 255)
        ''' <summary>Back colour of grid and sheet headings.</summary>
        Public Shared ReadOnly Color_ヘッダ As Color = Color.FromArgb(204, 229, 255)
        ''' <summary>Back colour of an emphasised title cell.</summary>
        Public Shared ReadOnly Color_強調タイトルベース As Color = Color.FromArgb(255, 230, 180)

        ''' <summary>Screens, as the class data loader and the base form know them.</summary>
        Public Enum メニューNO
            画面_出席簿 = 1
            _4 = 4
            メニュー_６b = 6
            出欠の記録 = 10
            出欠の記録D = 11
            ＳＴ児童活動 = 12
        End Enum

        ''' <summary>
        ''' Term systems, as stored in the teacher's Gakisei: 0 three terms, 1 前期/後期, 2 two terms
        ''' named 1学期/2学期.
        ''' </summary>
        Public Enum 学期制
            三学期制 = 0
            三 = 0
            三期制 = 0
            前後期制 = 1
            二期制 = 2
        End Enum

        ''' <summary>Subject codes (SubjectCd).</summary>
        Public Enum 教科コード
            国語 = 1
            社会 = 2
            算数 = 3
            理科 = 4
            生活 = 5
            音楽 = 6
            図画工作 = 7
            家庭 = 8
            体育 = 9
            外国語 = 10
            外国語活動 = 11
            総合的な学習の時間 = 12
        End Enum

    End Class

    Public Module InputCharTypeExtend

        ''' <summary>
        ''' The code of an enum value as text, e.g. 学期制.前後期制 gives "1".
        ''' </summary>
        <Extension()>
        Public Function ToID(ByVal prmValue As [Enum]) As String
            Return Convert.ToInt32(prmValue).ToString()
        End Function

    End Module

End Namespace
