' Collects the activity text typed into the grids into the class's JD_INFO list, and routes the
' three list buttons to their handlers. SetJD_INFO reads one of two sheets. FpSpread1 holds a
' single term's ten activity columns. FpSpread2 holds a separate column set for each of terms 1,
' 2, 3 and the full-year term 9. For each student row it fetches the stored record for that term
' and student from C_CL.L_JD_INFO, overwrites the ten Koudou fields and hands the record back with
' SetData. The grid must therefore be filled, with each student ID in its name cell's Tag, before
' it is called.
Option Strict On
Option Explicit On

Imports GrapeCity.Win.Input
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports ComClass
Imports ComShare.GL.clsGlobal

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

#Region "列挙体"
    Public Enum 起動モード
        児童情報
        通知表
        指導要録
        校務支援連携_指導要録
    End Enum
#End Region

#Region "デリゲート"
    ''' <summary>
    ''' Handler signature that receives a teacher, a class and a flag, plus CancelEventArgs so the
    ''' handler can set Cancel to stop the operation that raised it.
    ''' </summary>
    Public Delegate Sub 校務支援連携指導要録EventHandler(ByVal TCN As ComTeacher.TCN, ByVal CL As ComClass.CL, ByVal blnTenFlg As Boolean, ByVal e As System.ComponentModel.CancelEventArgs)
#End Region

#Region "変数・定数宣言"

#End Region

#Region "データ設定"
    ' SetJD_INFO sub
    '
    ' 引き数 blnNenkanGaki 学期を見て保存先を変えるか否か

    ' 説明　入力されたデータを保存用のリストに設定する
    Private Sub SetJD_INFO(ByVal blnNenkanGaki As Boolean)
        Dim intRow As Integer
        Dim dtr As JD_INFO

        ' Only term 9 with blnNenkanGaki True takes the full-year branch. For example, G_Gaki = 2
        ' always saves from FpSpread1 whatever the flag, and G_Gaki = 9 with the flag False saves
        ' term 9 from FpSpread1 like an ordinary term.
        If G_Gaki <> 9 OrElse (G_Gaki = 9 And blnNenkanGaki = False) Then
            '１－１、２－１、３－１学期
            For intRow = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 3

                ' Rows run from just below the third title row to three rows short of the sheet's
                ' end, so the last three rows are never saved; a row whose name cell has no Tag
                ' carries no student and is skipped.
                If FpSpread1_Sheet1.Cells(intRow, COL_JidoNm).Tag Is Nothing Then
                    Continue For
                End If

                ' The name cell's Tag holds the student ID used as the record key.
                Dim strJD As String = FpSpread1_Sheet1.Cells(intRow, COL_JidoNm).Tag.ToString

                ' The record for the current term and student is fetched, its fields are replaced
                ' from the grid, and SetData stores it back.
                dtr = C_CL.L_JD_INFO.FindData(G_Gaki, strJD)
                ' Key fields are reassigned so the record passed to SetData always carries this
                ' row's student and the current term.
                dtr.JidoId = strJD                                                  ' 生徒ID
                dtr.Gaki = G_Gaki                                                   ' 学期
                dtr.Koudou1 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou1).Text             ' 活動
                dtr.Koudou2 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou2).Text
                dtr.Koudou3 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou3).Text
                dtr.Koudou4 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou4).Text
                dtr.Koudou5 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou5).Text
                dtr.Koudou6 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou6).Text
                dtr.Koudou7 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou7).Text
                dtr.Koudou8 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou8).Text
                dtr.Koudou9 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou9).Text
                dtr.Koudou10 = FpSpread1_Sheet1.Cells(intRow, COL_Koudou10).Text
                C_CL.L_JD_INFO.SetData(dtr)
            Next intRow
        Else
            '通年入力用の画面の場合
            For intRow = ROW_Title3 + 1 To FpSpread2_Sheet1.RowCount - 3

                If FpSpread2_Sheet1.Cells(intRow, COL_JidoNm).Tag Is Nothing Then
                    Continue For
                End If

                Dim strJD As String = FpSpread2_Sheet1.Cells(intRow, COL_JidoNm).Tag.ToString

                ' Each student row holds four terms side by side, so one row yields four SetData
                ' calls: terms 1, 2, 3 and 9.
                For intGakki As Integer = 1 To 9

                    If 4 <= intGakki AndAlso intGakki <= 8 Then
                        ' ４～８学期は入力なし
                        Continue For
                    End If

                    dtr = C_CL.L_JD_INFO.FindData(intGakki, strJD)
                    dtr.JidoId = strJD                                                  ' 生徒ID
                    dtr.Gaki = intGakki                                                   ' 学期

                    ' Each case reads the column set whose suffix matches the term; for example,
                    ' term 2 reads COL_Koudou1_2 through COL_Koudou10_2, and only 1, 2, 3 and 9
                    ' reach this Select.
                    Select Case intGakki
                        Case 1
                            dtr.Koudou1 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou1_1).Text
                            dtr.Koudou2 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou2_1).Text
                            dtr.Koudou3 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou3_1).Text
                            dtr.Koudou4 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou4_1).Text
                            dtr.Koudou5 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou5_1).Text
                            dtr.Koudou6 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou6_1).Text
                            dtr.Koudou7 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou7_1).Text
                            dtr.Koudou8 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou8_1).Text
                            dtr.Koudou9 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou9_1).Text
                            dtr.Koudou10 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou10_1).Text
                        Case 2
                            dtr.Koudou1 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou1_2).Text
                            dtr.Koudou2 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou2_2).Text
                            dtr.Koudou3 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou3_2).Text
                            dtr.Koudou4 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou4_2).Text
                            dtr.Koudou5 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou5_2).Text
                            dtr.Koudou6 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou6_2).Text
                            dtr.Koudou7 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou7_2).Text
                            dtr.Koudou8 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou8_2).Text
                            dtr.Koudou9 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou9_2).Text
                            dtr.Koudou10 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou10_2).Text
                        Case 3
                            dtr.Koudou1 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou1_3).Text
                            dtr.Koudou2 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou2_3).Text
                            dtr.Koudou3 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou3_3).Text
                            dtr.Koudou4 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou4_3).Text
                            dtr.Koudou5 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou5_3).Text
                            dtr.Koudou6 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou6_3).Text
                            dtr.Koudou7 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou7_3).Text
                            dtr.Koudou8 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou8_3).Text
                            dtr.Koudou9 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou9_3).Text
                            dtr.Koudou10 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou10_3).Text
                        Case 9
                            '通年
                            dtr.Koudou1 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou1_9).Text
                            dtr.Koudou2 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou2_9).Text
                            dtr.Koudou3 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou3_9).Text
                            dtr.Koudou4 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou4_9).Text
                            dtr.Koudou5 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou5_9).Text
                            dtr.Koudou6 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou6_9).Text
                            dtr.Koudou7 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou7_9).Text
                            dtr.Koudou8 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou8_9).Text
                            dtr.Koudou9 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou9_9).Text
                            dtr.Koudou10 = FpSpread2_Sheet1.Cells(intRow, COL_Koudou10_9).Text
                    End Select

                    ' Stored once per term, after that term's column set has been copied.
                    C_CL.L_JD_INFO.SetData(dtr)
                Next

            Next intRow
        End If


    End Sub
#End Region

#Region "ボタン・チェックイベント"
    ''' <summary>
    ''' Each click handler forwards to a parameterless method of the same base name, discarding
    ''' sender and event arguments.
    ''' </summary>
    Private Sub OnBtnPrintIchiranClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintIchiran.Click
        btnPrintIchiran_Click()
    End Sub

    Private Sub OnBtnExcelIchiranClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcelIchiran.Click
        btnExcelIchiran_Click()
    End Sub

    Private Sub OnBtnExcelRWClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcelRW.Click
        btnExcelRW_Click()
    End Sub
#End Region


End Class
