' Fills the class's per-student Koudou1 to Koudou10 entry grid when the form searches, after the
' spreads have been reset and their column defaults applied. Students come from C_CL.L_JD_BASE for
' GL.clsGlobal.G_ClassId, and each student's values come from C_CL.L_JD_INFO by term number and
' JidoId. A single test on GL.clsGlobal.G_Gaki and rdbNenkan1 picks one of two grids. FpSpread1
' shows one term per student, and FpSpread2 shows terms 1, 2, 3 and 9 side by side. The same test
' later decides which grid gets borders, locking, edit mode and focus, so the three copies of it
' must stay identical.
Option Explicit On

Imports ComShare
Imports ComShare.CS
Imports ComDB
Imports ComDB.Ext
Imports C_CM = ComDB.MethodClass
Imports CL_SPS = ComSpread.clsComSpreadTypeColumnSetHelper
Imports CS_Const = ComShare.CS.clsCst
Imports CO_Const = ComShare.CO.clsCst

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

    '起動モード

    '列数定数

    '検印欄関連----------------------------------
    '検印欄拡張行数
    '--------------------------------------------

#Region "起動処理"

#Region "検索処理"
    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <param name="Reason"></param>
    ''' <param name="params"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        'スプレッド初期化
        ResetSpread()

        '列初期値設定
        DetailCellSetInfo()

        '明細に表示
        Dim dateRow As Integer = ROW_Title3 + 1
        ' Each student that is not skipped takes the next sheet row, starting at ROW_Title3 + 1
        ' and following the order FindList returns. If the list is empty, no data row is written,
        ' but the border and locking loops below still run over the sheet's existing RowCount.
        For Each itemJD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(GL.clsGlobal.G_ClassId)

            '転学済み指定時に転学済みのレコードを表示させないガード
            If _ExecMode = 起動モード.校務支援連携_指導要録 Then
                ' chkTenFlg is consulted only in the 校務支援連携_指導要録 start mode. In any other mode,
                ' records with TenFlg = 1 are shown whatever the checkbox says.
                If chkTenFlg.Checked AndAlso itemJD_BASE.TenFlg = 1 Then
                    ' Skipping here jumps past the dateRow increment at the end of the loop body.
                    ' A skipped student therefore leaves no blank row, and the next student moves
                    ' up into that row.
                    Continue For
                End If
            End If

            ' This chooses the grid. For example, G_Gaki = 2 fills FpSpread1 with term 2 only.
            ' G_Gaki = 9 with rdbNenkan1 checked fills FpSpread1 with term 9 only. G_Gaki = 9
            ' without rdbNenkan1 fills FpSpread2 with terms 1, 2, 3 and 9.
            If GL.clsGlobal.G_Gaki <> 9 OrElse (GL.clsGlobal.G_Gaki = 9 And rdbNenkan1.Checked) Then
                FpSpread1_Sheet1.Cells(dateRow, COL_MeiboNo).Value = clsUtil.gfncEmptyCnvInt(itemJD_BASE.MeiboNo)     '名簿番号
                FpSpread1_Sheet1.Cells(dateRow, COL_JidoNm).Value = itemJD_BASE.Name           '児童氏名
                ' The Tag keeps the student's JidoId with the row, while the visible value is the
                ' name. Code that works from a row can get the id from here instead of from the
                ' displayed text.
                FpSpread1_Sheet1.Cells(dateRow, COL_JidoNm).Tag = itemJD_BASE.JidoId        '児童氏名
                ' The lookup uses the current term G_Gaki, so the single-term grid always shows
                ' the record for exactly one term, including term 9 when rdbNenkan1 is selected.
                Dim itemJD_INFO As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(GL.clsGlobal.G_Gaki, itemJD_BASE.JidoId)

                ' The ten values go into ten consecutive item columns in a fixed order, Koudou1
                ' into COL_Koudou1 through Koudou10 into COL_Koudou10.
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou1).Value = itemJD_INFO.Koudou1
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou2).Value = itemJD_INFO.Koudou2
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou3).Value = itemJD_INFO.Koudou3
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou4).Value = itemJD_INFO.Koudou4
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou5).Value = itemJD_INFO.Koudou5
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou6).Value = itemJD_INFO.Koudou6
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou7).Value = itemJD_INFO.Koudou7
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou8).Value = itemJD_INFO.Koudou8
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou9).Value = itemJD_INFO.Koudou9
                FpSpread1_Sheet1.Cells(dateRow, COL_Koudou10).Value = itemJD_INFO.Koudou10
            Else
                ' In the multi-term grid the number, name and JidoId Tag go into the same
                ' COL_MeiboNo and COL_JidoNm constants used by FpSpread1, so the two sheets share
                ' those leading columns.
                FpSpread2_Sheet1.Cells(dateRow, COL_MeiboNo).Value = clsUtil.gfncEmptyCnvInt(itemJD_BASE.MeiboNo)     '名簿番号
                FpSpread2_Sheet1.Cells(dateRow, COL_JidoNm).Value = itemJD_BASE.Name           '生徒氏名
                FpSpread2_Sheet1.Cells(dateRow, COL_JidoNm).Tag = itemJD_BASE.JidoId        '児童氏名

                ' With 4 to 8 skipped, the loop visits terms 1, 2, 3 and 9 in that order. The
                ' order matters. Term 3 is written before it may be blanked, and terms 1 to 3 are
                ' all filled before the Case 9 branch locks their cells.
                For gakki As Integer = 1 To 9
                    If 4 <= gakki AndAlso gakki <= 8 Then
                        Continue For
                    End If
                    ' A separate JD_INFO lookup is made for each visited term of the same student,
                    ' so one row holds four records side by side.
                    Dim itemJD_INFO As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(gakki, itemJD_BASE.JidoId)
                    Select Case gakki
                        Case 1
                            ' Each term has its own set of ten columns, with the suffix _1, _2, _3
                            ' or _9 naming the term. The Case blocks differ only in which set they
                            ' write.
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_1).Value = itemJD_INFO.Koudou1
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_1).Value = itemJD_INFO.Koudou2
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_1).Value = itemJD_INFO.Koudou3
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_1).Value = itemJD_INFO.Koudou4
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_1).Value = itemJD_INFO.Koudou5
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_1).Value = itemJD_INFO.Koudou6
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_1).Value = itemJD_INFO.Koudou7
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_1).Value = itemJD_INFO.Koudou8
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_1).Value = itemJD_INFO.Koudou9
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_1).Value = itemJD_INFO.Koudou10
                        Case 2
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_2).Value = itemJD_INFO.Koudou1
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_2).Value = itemJD_INFO.Koudou2
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_2).Value = itemJD_INFO.Koudou3
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_2).Value = itemJD_INFO.Koudou4
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_2).Value = itemJD_INFO.Koudou5
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_2).Value = itemJD_INFO.Koudou6
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_2).Value = itemJD_INFO.Koudou7
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_2).Value = itemJD_INFO.Koudou8
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_2).Value = itemJD_INFO.Koudou9
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_2).Value = itemJD_INFO.Koudou10
                        Case 3
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_3).Value = itemJD_INFO.Koudou1
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_3).Value = itemJD_INFO.Koudou2
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_3).Value = itemJD_INFO.Koudou3
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_3).Value = itemJD_INFO.Koudou4
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_3).Value = itemJD_INFO.Koudou5
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_3).Value = itemJD_INFO.Koudou6
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_3).Value = itemJD_INFO.Koudou7
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_3).Value = itemJD_INFO.Koudou8
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_3).Value = itemJD_INFO.Koudou9
                            ' Term 3's values are always written first. The check below then
                            ' decides whether they stay visible and editable.
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_3).Value = itemJD_INFO.Koudou10
                            '平成18年度対応
                            '本来の処理はGL.G_Gakki=１で入力不可にするのだが、
                            '３学期制のときに追加された処理なので学期制のチェック
                            '追加しておく
                            If G_TC.D_TC_INFO.Gakisei = CS_Const.学期制.三学期制.ToID() Then
                                ' Continue For inside the Select Case continues the gakki loop.
                                ' Under the three-term system the term-3 cells therefore keep the
                                ' values just written and stay as set up. Under any other Gakisei
                                ' value, execution falls through to the blanking and locking
                                ' below.
                                Continue For
                            End If
                            ' Outside the three-term system, the term-3 values written just above
                            ' are replaced with empty strings. The stored JD_INFO data is not
                            ' touched, only the display.
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_3).Value = String.Empty
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_3).Value = String.Empty

                            ' Locked keeps the blanked term-3 cells from being edited in this row.
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_3).Locked = True
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_3).Locked = True

                            ' TabStop = False takes the blanked term-3 cells out of Tab
                            ' navigation, so the cursor moves past them.
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_3).TabStop = False
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_3).TabStop = False

                        Case 9
                            ' The year-end record (term 9) goes into the _9 column set. In this
                            ' grid those are the only columns that the display-only branch near
                            ' the end of the method locks.
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_9).Value = itemJD_INFO.Koudou1
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_9).Value = itemJD_INFO.Koudou2
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_9).Value = itemJD_INFO.Koudou3
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_9).Value = itemJD_INFO.Koudou4
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_9).Value = itemJD_INFO.Koudou5
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_9).Value = itemJD_INFO.Koudou6
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_9).Value = itemJD_INFO.Koudou7
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_9).Value = itemJD_INFO.Koudou8
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_9).Value = itemJD_INFO.Koudou9
                            FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_9).Value = itemJD_INFO.Koudou10
                            ' When rdbNenkan2 is selected, all 30 term cells of this row (10 items
                            ' times terms 1 to 3) are made read-only and leave Tab order. The _9
                            ' columns stay as they were. This runs after Case 1 to 3 for the same
                            ' student, so the values are already in place when the cells are
                            ' locked.
                            If rdbNenkan2.Checked Then
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_3).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_1).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_2).Locked = True
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_3).Locked = True

                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou1_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou2_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou3_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou4_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou5_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou6_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou7_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou8_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou9_3).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_1).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_2).TabStop = False
                                FpSpread2_Sheet1.Cells(dateRow, COL_Koudou10_3).TabStop = False
                                ' Dim (29) gives indices 0 to 29, which is 30 entries: items 1 to
                                ' 10, each in the order term 1, 2, 3. These are the same cells
                                ' that were just locked, so they can be greyed out in one loop.
                                Dim arrBackColorAreaCol(29) As Integer
                                arrBackColorAreaCol(0) = COL_Koudou1_1
                                arrBackColorAreaCol(1) = COL_Koudou1_2
                                arrBackColorAreaCol(2) = COL_Koudou1_3
                                arrBackColorAreaCol(3) = COL_Koudou2_1
                                arrBackColorAreaCol(4) = COL_Koudou2_2
                                arrBackColorAreaCol(5) = COL_Koudou2_3
                                arrBackColorAreaCol(6) = COL_Koudou3_1
                                arrBackColorAreaCol(7) = COL_Koudou3_2
                                arrBackColorAreaCol(8) = COL_Koudou3_3
                                arrBackColorAreaCol(9) = COL_Koudou4_1
                                arrBackColorAreaCol(10) = COL_Koudou4_2
                                arrBackColorAreaCol(11) = COL_Koudou4_3
                                arrBackColorAreaCol(12) = COL_Koudou5_1
                                arrBackColorAreaCol(13) = COL_Koudou5_2
                                arrBackColorAreaCol(14) = COL_Koudou5_3
                                arrBackColorAreaCol(15) = COL_Koudou6_1
                                arrBackColorAreaCol(16) = COL_Koudou6_2
                                arrBackColorAreaCol(17) = COL_Koudou6_3
                                arrBackColorAreaCol(18) = COL_Koudou7_1
                                arrBackColorAreaCol(19) = COL_Koudou7_2
                                arrBackColorAreaCol(20) = COL_Koudou7_3
                                arrBackColorAreaCol(21) = COL_Koudou8_1
                                arrBackColorAreaCol(22) = COL_Koudou8_2
                                arrBackColorAreaCol(23) = COL_Koudou8_3
                                arrBackColorAreaCol(24) = COL_Koudou9_1
                                arrBackColorAreaCol(25) = COL_Koudou9_2
                                arrBackColorAreaCol(26) = COL_Koudou9_3
                                arrBackColorAreaCol(27) = COL_Koudou10_1
                                arrBackColorAreaCol(28) = COL_Koudou10_2
                                arrBackColorAreaCol(29) = COL_Koudou10_3
                                For Each intCol As Integer In arrBackColorAreaCol
                                    ' The disabled colour marks the locked cells.
                                    ' CustomSaveBackColorCell is called right after, so the cell
                                    ' it receives already carries CLR_Disabled.
                                    FpSpread2_Sheet1.Cells(dateRow, intCol).BackColor = CLR_Disabled
                                    FpSpread2.CustomSaveBackColorCell(FpSpread2_Sheet1.Cells(dateRow, intCol))
                                Next intCol
                            End If
                    End Select
                Next
            End If
            ' Only students that passed the skip test reach this line. dateRow therefore always
            ' points at the next free data row for either grid.
            dateRow += 1                                        '行ｶｳﾝﾄＵＰ
        Next

        ' This repeats the test from the student loop, so borders go on the same grid that was
        ' filled. If the two tests differed, the lines would be drawn on the other, unfilled grid.
        If GL.clsGlobal.G_Gaki <> 9 OrElse (GL.clsGlobal.G_Gaki = 9 And rdbNenkan1.Checked) Then
            '罫線設定
            For intRow As Integer = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 1
                '実線の設定
                If (intRow - ROW_Title3) Mod 2 = 0 Or intRow = FpSpread1_Sheet1.RowCount - 1 Then
                    '【表全体】
                    If intRow = FpSpread1_Sheet1.RowCount - 1 Then
                        ' Only the sheet's last row reaches this call, because the inner test
                        ' requires intRow = RowCount - 1 whatever the Mod 2 result is. It draws a
                        ' black width-1 line across that row from COL_MeiboNo to the last column.
                        FpSpread1.CustomCellSetLineOnly(intRow, COL_MeiboNo, intRow, FpSpread1_Sheet1.ColumnCount - 1, System.Drawing.Color.Black, 1, False, True, False, False)
                    End If
                End If
                ' intRow - ROW_Title3 is the 1-based data row number, so every fifth row gets a
                ' full-width line. For example, with ROW_Title3 = 2, rows 7, 12 and 17 qualify.
                ' The last three sheet rows always qualify too, and the eighth argument is True
                ' only for the very last row.
                If (intRow - ROW_Title3) Mod 5 = 0 Or intRow = FpSpread1_Sheet1.RowCount - 3 _
                    Or intRow = FpSpread1_Sheet1.RowCount - 2 Or intRow = FpSpread1_Sheet1.RowCount - 1 Then
                    '【表全体】
                    FpSpread1.CustomCellSetLineOnly(intRow, COL_MeiboNo, intRow, FpSpread1_Sheet1.ColumnCount - 1, System.Drawing.Color.Black, 1, False, intRow = FpSpread1_Sheet1.RowCount - 1, False, True)
                End If
            Next intRow

            ' Every column from COL_MeiboNo to the last is visited. Only the name, item-10 and
            ' total columns get a line through the data rows, and every column gets one on the
            ' last row.
            For intCol As Integer = COL_MeiboNo To FpSpread1_Sheet1.ColumnCount - 1
                '必ず表側行では罫線が引かれている列に必ず縦線を引く
                If intCol = COL_JidoNm OrElse _
                    intCol = COL_Koudou10 OrElse _
                    intCol = COL_KoudouSum Then

                    ' The vertical line runs from the first data row to RowCount - 2. It leaves
                    ' out the last row, which the call below handles for every column.
                    FpSpread1.CustomCellSetLineOnly(ROW_Title3 + 1, intCol, FpSpread1_Sheet1.RowCount - 2, intCol, System.Drawing.Color.Black, 1, False, False, True, False)
                End If
                ' Because this call runs for every column, the last row gets the line on all of
                ' its cells and not just on the three separator columns.
                FpSpread1.CustomCellSetLineOnly(FpSpread1_Sheet1.RowCount - 1, intCol, FpSpread1_Sheet1.RowCount - 1, intCol, System.Drawing.Color.Black, 1, False, False, True, False)
            Next intCol
        Else
            '罫線設定
            For intRow As Integer = ROW_Title3 + 1 To FpSpread2_Sheet1.RowCount - 1
                '実線の設定
                If (intRow - ROW_Title3) Mod 2 = 0 Or intRow = FpSpread2_Sheet1.RowCount - 1 Then
                    '【表全体】
                    If intRow = FpSpread2_Sheet1.RowCount - 1 Then
                        ' As in the single-term grid, only the sheet's last row gets this line,
                        ' because of the inner RowCount - 1 test.
                        FpSpread2.CustomCellSetLineOnly(intRow, COL_MeiboNo, intRow, FpSpread2_Sheet1.ColumnCount - 1, System.Drawing.Color.Black, 1, False, True, False, False)
                    End If
                End If
                ' This uses the same every-fifth-row rule and last-three-rows rule as FpSpread1,
                ' applied to FpSpread2's own RowCount.
                If (intRow - ROW_Title3) Mod 5 = 0 Or intRow = FpSpread2_Sheet1.RowCount - 3 _
                    Or intRow = FpSpread2_Sheet1.RowCount - 2 Or intRow = FpSpread2_Sheet1.RowCount - 1 Then
                    '【表全体】
                    FpSpread2.CustomCellSetLineOnly(intRow, COL_MeiboNo, intRow, FpSpread2_Sheet1.ColumnCount - 1, System.Drawing.Color.Black, 1, False, intRow = FpSpread2_Sheet1.RowCount - 1, False, True)
                End If
            Next intRow

            ' In the multi-term grid, the separators are the name column and every _9 column plus
            ' COL_KoudouSum_9. Each of these gets a vertical line through the data rows and on the
            ' last row.
            For intCol As Integer = COL_MeiboNo To FpSpread2_Sheet1.ColumnCount - 1
                '必ず表側行では罫線が引かれている列に必ず縦線を引く
                If intCol = COL_JidoNm OrElse _
                    intCol = COL_Koudou1_9 OrElse intCol = COL_Koudou2_9 OrElse _
                    intCol = COL_Koudou3_9 OrElse intCol = COL_Koudou4_9 OrElse _
                    intCol = COL_Koudou5_9 OrElse intCol = COL_Koudou6_9 OrElse _
                    intCol = COL_Koudou7_9 OrElse intCol = COL_Koudou8_9 OrElse _
                    intCol = COL_Koudou9_9 OrElse intCol = COL_Koudou10_9 OrElse intCol = COL_KoudouSum_9 Then

                    ' The data-row line runs from the first data row to RowCount - 2, matching the
                    ' single-term grid.
                    FpSpread2.CustomCellSetLineOnly(ROW_Title3 + 1, intCol, FpSpread2_Sheet1.RowCount - 2, intCol, System.Drawing.Color.Black, 1, False, False, True, False)
                    FpSpread2.CustomCellSetLineOnly(FpSpread2_Sheet1.RowCount - 1, intCol, FpSpread2_Sheet1.RowCount - 1, intCol, System.Drawing.Color.Black, 1, False, False, True, False)
                    ' In FpSpread2 the last-row cell is locked and removed from Tab order only for
                    ' the separator columns listed above. The last-row cells of the term 1 to 3
                    ' columns are left as they were.
                    FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, intCol, FpSpread2_Sheet1.RowCount - 1, intCol).Locked = True
                    FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, intCol, FpSpread2_Sheet1.RowCount - 1, intCol).TabStop = False
                End If
            Next intCol
        End If

        'カーソル位置に矢印設定
        ControlCursor()

        '集計コントロール
        ControlSum(-1, -1)

        ' The same grid-choice test decides which spread gets scrolled to its top-left cell, takes
        ' focus and receives the edit settings.
        If GL.clsGlobal.G_Gaki <> 9 OrElse (GL.clsGlobal.G_Gaki = 9 And rdbNenkan1.Checked) Then
            FpSpread1.CustomSetLeftTopCell(True)
            FpSpread1.Focus()
            ' When chkDisp is checked, this grid is set for display: EditModePermanent off,
            ' RightClickCellMoveNotFlg on, and every non-frozen cell locked. PasteFromExcel stays
            ' True in both branches.
            If chkDisp.Checked Then
                FpSpread1.EditModePermanent = False
                FpSpread1.RightClickCellMoveNotFlg = True
                FpSpread1.PasteFromExcel = True
                ' The lock loops start at FrozenRowCount and FrozenColumnCount, so only the
                ' scrolling area is touched and frozen title rows and columns are left alone.
                For intRow As Integer = FpSpread1.ActiveSheet.FrozenRowCount To FpSpread1.ActiveSheet.RowCount - 1
                    For intCol As Integer = FpSpread1.ActiveSheet.FrozenColumnCount To FpSpread1.ActiveSheet.ColumnCount - 1
                        FpSpread1.ActiveSheet.Cells(intRow, intCol).Locked = True
                    Next
                Next

            Else
                ' This branch does not unlock anything. Cells locked earlier in this method stay
                ' locked while the rest of the grid is edited with EditModePermanent on.
                FpSpread1.EditModePermanent = True
                FpSpread1.RightClickCellMoveNotFlg = False
                FpSpread1.PasteFromExcel = True
            End If
        Else
            ' In the multi-term grid the same display/edit switch applies. However, the
            ' display-only lock covers only the _9 columns listed below.
            FpSpread2.CustomSetLeftTopCell(True)
            FpSpread2.Focus()
            If chkDisp.Checked Then
                FpSpread2.EditModePermanent = False
                FpSpread2.RightClickCellMoveNotFlg = True
                FpSpread2.PasteFromExcel = True
                ' For each non-frozen row, only the ten _9 columns are locked. Term 1 to 3 cells
                ' keep whatever lock state the earlier per-student code gave them.
                For intRow As Integer = FpSpread2.ActiveSheet.FrozenRowCount To FpSpread2.ActiveSheet.RowCount - 1
                    Dim reserveCells() As Integer = New Integer(9) {COL_Koudou1_9, COL_Koudou2_9, COL_Koudou3_9, COL_Koudou4_9, COL_Koudou5_9, COL_Koudou6_9, COL_Koudou7_9, COL_Koudou8_9, COL_Koudou9_9, COL_Koudou10_9}
                    For Each intCol As Integer In reserveCells
                        FpSpread2.ActiveSheet.Cells(intRow, intCol).Locked = True
                    Next
                Next
            Else
                ' As with FpSpread1, the edit branch sets only grid flags and leaves every cell
                ' lock set above unchanged.
                FpSpread2.EditModePermanent = True
                FpSpread2.RightClickCellMoveNotFlg = False
                FpSpread2.PasteFromExcel = True
            End If
        End If
    End Sub
#End Region
#End Region

End Class
