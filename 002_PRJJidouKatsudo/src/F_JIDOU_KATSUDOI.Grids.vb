' Prepares and saves the data of a form that shows either of two grids, FpSpread1 or FpSpread2,
' and switches between them. FpSpread1 is used when G_Gaki is not 9, or when it is 9 and
' rdbNenkan1 is checked; otherwise FpSpread2 is used. ResetSpread, HeaderCellSetInfo and
' DetailCellSetInfo all test this same condition. ResetSpread first cuts the sheet down to its
' header rows, and DetailCellSetInfo then sizes and formats one row per counted entry plus two
' footer rows. ControlGaki and ControlCursor set which grid is visible and which way Enter moves,
' while SetHyokaValue toggles a mark in a cell. ProcExecute builds the print-default records and
' the entry data, then writes both in one database transaction.
Imports ComDB
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComSys
Imports ComTeacher
Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

#Region "プロパティ,定数等"

    '起動モード

    '行目定数

    '列目定数 ＜５号出力用＞

    '列目定数 ＜所見用＞

    'スプレッド初期表示色

#End Region

#Region "privateメソッド"

    ''' <summary>
    ''' 処理実行
    ''' </summary>
    Private Function ProcExecute(ByVal blnNenkanGaki As Boolean) As Boolean

        ' Stays False until Commit succeeds. Any failure rethrows instead of returning, so a
        ' caller that gets a value back always gets True.
        Dim blnRet As Boolean

        Dim _TC_PRINT As TC_PRINT_DEFAULT

        ' The record from SetTC_PRINT_DEFAULT only goes into the in-memory list here. The database
        ' sees it when updateM_PRINT_DEFAULT runs inside the transaction below.
        _TC_PRINT = SetTC_PRINT_DEFAULT()
        DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT)

        SetJD_INFO(blnNenkanGaki) '内部で使われているScreenモードの値が変わるので移動

        ' Only this mode adds a second print-default record, keyed "F_KoumuSidoL", which holds the
        ' checkbox choice. Other modes save just the record built above.
        If (_ExecMode = 起動モード.校務支援連携_指導要録) Then

            '校務支援の設定(点を対象とするか否か、存在するレコードを更新)
            Dim tdp As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")

            ' Uses tdp without checking it, so FindData must return a record for "F_KoumuSidoL".
            ' TeacherId and Title are overwritten with the current teacher and the fixed key.
            tdp.TeacherId = G_TeacherId
            tdp.Title = "F_KoumuSidoL"
            ' Stored as the text "1" or "0". DetailCellSetInfo reads the same checkbox in this
            ' mode to drop entries whose TenFlg is 1 from the grid.
            If chkTenFlg.Checked Then '＜合計点の必要有無＞
                tdp.S03 = "1"
            Else
                tdp.S03 = "0"
            End If
            tdp.AddFlg = 1
            tdp.ModFlg = 1

            ' Puts the changed record back into the same list that updateM_PRINT_DEFAULT is called
            ' on in the transaction.
            DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(tdp)

        End If

        ' The outer Try/Finally always disconnects, whether the inner block commits or rolls back.
        ' The inner Try handles only the rollback.
        Try
            DBGlobal.G_DB.Connect()

            Try
                DBGlobal.G_DB.BeginTransaction()

                ' Both updates share one transaction. If the print-default update throws, this
                ' entry-data update is rolled back as well.
                C_CL.L_JD_INFO.updateD_JIDO_INFO()

                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                DBGlobal.G_DB.Commit()

                blnRet = True

            Catch ex As Exception

                ' Undoes both writes and rethrows the original exception unchanged. The outer
                ' Finally still disconnects afterwards.
                DBGlobal.G_DB.RollBack()
                Throw

            End Try

        Finally

            ' Runs on every path out of the block, after Commit on success or after RollBack on
            ' failure.
            DBGlobal.G_DB.DisConnect(True)

        End Try

        ' Reached only after Commit, since every exception above is rethrown.
        Return blnRet

    End Function

    ''' <summary>
    ''' スプレッド初期設定
    ''' </summary>
    Private Sub ResetSpread()
        ' Both operands of And are plain comparisons, so the missing short-circuit has no side
        ' effect. This grid choice must match the one in DetailCellSetInfo, which sizes the same
        ' sheet later.
        If G_Gaki <> 9 OrElse (G_Gaki = 9 And rdbNenkan1.Checked = True) Then
            Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
            Me.FpSpread1.InterfaceRenderer = Nothing
            Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            ' Keeps the focused cell in edit mode, so typing goes straight into the cell without
            ' first entering edit mode.
            Me.FpSpread1.EditModePermanent = True
            ' Leaves only the rows up to ROW_Title3 plus one more. For example, if ROW_Title3 is
            ' 2, this gives 4 rows, indices 0 to 3. DetailCellSetInfo later sets the full count
            ' from the number of entries.
            Me.FpSpread1_Sheet1.RowCount = ROW_Title3 + 2
        Else
            ' In this branch the FpSpread2 sheet is cut back to its header rows first, before the
            ' renderer settings of the matching grid are applied.
            Me.FpSpread2_Sheet1.RowCount = ROW_Title3 + 2

            If rdbNenkan1.Checked = True Then
                Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
                Me.FpSpread1.InterfaceRenderer = Nothing
                Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
                Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
                Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
                Me.FpSpread1.EditModePermanent = True
                Me.FpSpread1_Sheet1.RowCount = ROW_Title3 + 2
            Else
                Me.FpSpread2.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
                Me.FpSpread2.InterfaceRenderer = Nothing
                Me.FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
                Me.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
                Me.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
                Me.FpSpread2.EditModePermanent = True
                Me.FpSpread2_Sheet1.RowCount = ROW_Title3 + 2
            End If
        End If
    End Sub

    ''' <summary>
    ''' スプレッドヘッダーセル初期設定
    ''' </summary>
    Private Sub HeaderCellSetInfo()
        Dim intRow, intCol, i As Integer
        Dim strTitle As String
        ' "１号"用
        For intRow = ROW_Title1 To ROW_Title3
            ' Gives every column of the header rows ROW_Title1 to ROW_Title3 the same centered,
            ' top-aligned 11.25pt text and the CLR_Header background.
            For intCol = 0 To Me.FpSpread1_Sheet1.ColumnCount - 1
                Me.FpSpread1.CustomCellSetText(intRow, intCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Top, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, ImeMode.Hiragana, True)
                '背景色
                Me.FpSpread1_Sheet1.Cells(intRow, intCol).BackColor = CLR_Header
            Next
        Next

        '２号"用
        For i = COL_Koudou1 To COL_KoudouSum
            ' The total column takes its label from ROW_Title1, while the per-item columns take
            ' theirs from ROW_Title2. Each label goes through clsUtil.SetCrLfString only when it
            ' has no vbCrLf yet, so running this again leaves labels that were already converted
            ' unchanged.
            If i = COL_KoudouSum Then
                Dim strText As String
                strText = Me.FpSpread1_Sheet1.Cells(ROW_Title1, i).Text
                If strText.IndexOf(vbCrLf) < 0 Then
                    Me.FpSpread1_Sheet1.Cells(ROW_Title1, i).Value = clsUtil.SetCrLfString(strText)
                End If
            Else
                strTitle = Me.FpSpread1_Sheet1.Cells(ROW_Title2, i).Text
                If strTitle.IndexOf(vbCrLf) < 0 Then
                    Me.FpSpread1_Sheet1.Cells(ROW_Title2, i).Value = clsUtil.SetCrLfString(strTitle)
                End If
            End If
        Next i

        '所見用
        ' "１号"用
        For intRow = ROW_Title1 To ROW_Title3
            For intCol = 0 To Me.FpSpread2_Sheet1.ColumnCount - 1
                Me.FpSpread2.CustomCellSetText(intRow, intCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Top, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, ImeMode.Hiragana, True)
                '背景色
                Me.FpSpread2_Sheet1.Cells(intRow, intCol).BackColor = CLR_Header
            Next
        Next

        '２号"用
        Dim j As Integer
        Dim strTitle_1 As String
        For j = COL_Koudou1_1 To COL_KoudouSum_9
            ' This test checks only the column constants, not j. If all the "_1" constants are 0,
            ' every iteration is skipped; otherwise every column from COL_Koudou1_1 to
            ' COL_KoudouSum_9 is processed.
            If COL_Koudou1_1 = 0 AndAlso COL_Koudou2_1 = 0 AndAlso _
                     COL_Koudou3_1 = 0 AndAlso COL_Koudou4_1 = 0 AndAlso _
                     COL_Koudou5_1 = 0 AndAlso COL_Koudou6_1 = 0 AndAlso _
                     COL_Koudou7_1 = 0 AndAlso COL_Koudou8_1 = 0 AndAlso _
                     COL_Koudou9_1 = 0 AndAlso COL_Koudou10_1 = 0 AndAlso _
                     COL_KoudouSum_1 = 0 Then
                Continue For
            ElseIf j = COL_KoudouSum_1 Then
                Dim strText As String
                strText = Me.FpSpread2_Sheet1.Cells(ROW_Title1, j).Text
                If strText.IndexOf(vbCrLf) < 0 Then
                    Me.FpSpread2_Sheet1.Cells(ROW_Title1, j).Value = clsUtil.SetCrLfString(strText)
                End If
            Else
                strTitle_1 = Me.FpSpread2_Sheet1.Cells(ROW_Title2, j).Text
                If strTitle_1.IndexOf(vbCrLf) < 0 Then
                    Me.FpSpread2_Sheet1.Cells(ROW_Title2, j).Value = clsUtil.SetCrLfString(strTitle_1)
                End If
            End If
        Next j


        Dim intGaki As Integer
        ' For each record FindList returns for D_TC_INFO.Gakisei, NmGakiOmit1 is written into
        ' ROW_Title3 across the eleven columns of that group (ten items plus the sum). Only Gaki
        ' 1, 2 and 3 are handled; records with any other value change nothing.
        For Each wkSY_GAKI As SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
            intGaki = wkSY_GAKI.Gaki

            Select Case intGaki
                Case 1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou1_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou2_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou3_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou4_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou5_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou6_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou7_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou8_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou9_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou10_1).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_KoudouSum_1).Value = wkSY_GAKI.NmGakiOmit1
                Case 2
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou1_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou2_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou3_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou4_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou5_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou6_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou7_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou8_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou9_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou10_2).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_KoudouSum_2).Value = wkSY_GAKI.NmGakiOmit1
                Case 3
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou1_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou2_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou3_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou4_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou5_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou6_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou7_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou8_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou9_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_Koudou10_3).Value = wkSY_GAKI.NmGakiOmit1
                    Me.FpSpread2_Sheet1.Cells(ROW_Title3, COL_KoudouSum_3).Value = wkSY_GAKI.NmGakiOmit1
            End Select
        Next
    End Sub

    ''' <summary>
    ''' スプレッド初期設定
    ''' </summary>
    Private Sub DetailCellSetInfo()
        Dim i, j, k, l As Integer

        ' Counts the entries that will get a row. With the 指導要録 mode and chkTenFlg checked,
        ' entries with TenFlg = 1 are skipped. For example, 30 entries of which 2 have TenFlg = 1
        ' gives CNTJIDO = 28.
        Dim CNTJIDO As Integer = 0
        For Each JD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
            If _ExecMode = 起動モード.校務支援連携_指導要録 AndAlso _
               chkTenFlg.Checked = True AndAlso JD_BASE.TenFlg = 1 Then
                Continue For
            End If

            CNTJIDO = CNTJIDO + 1
        Next

        ' Must pick the same grid as ResetSpread and as ControlGaki's visibility, or rows would be
        ' built on the hidden sheet.
        If G_Gaki <> 9 OrElse (G_Gaki = 9 And rdbNenkan1.Checked = True) Then
            '１号
            Me.FpSpread1_Sheet1.RowCount = ROW_Title3 + 1 + CNTJIDO + 2
            Me.FpSpread1_Sheet1.FrozenTrailingRowCount = 2

            For i = ROW_Title3 + 1 To Me.FpSpread1_Sheet1.RowCount - 1
                For j = 0 To Me.FpSpread1_Sheet1.ColumnCount - 1
                    ' Rows below RowCount - 2 are entry rows. The last two rows fall to the Else
                    ' branch and get the read-only footer formats.
                    If i < FpSpread1_Sheet1.RowCount - 2 Then

                        Select Case j
                            Case COL_MeiboNo                        '番号
                                Me.FpSpread1.CustomCellSetText(i, j, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                            Case COL_JidoNm                         '児童名
                                Me.FpSpread1.CustomCellSetText(i, j, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Hiragana, True)
                            Case COL_Koudou1 To COL_Koudou10
                                ' The cast to TextCellType assumes CustomCellSetText has just put
                                ' a text cell type in this cell; any other type would raise
                                ' InvalidCastException. FocusPosition End puts the caret after the
                                ' existing text when editing begins.
                                Me.FpSpread1.CustomCellSetText(i, j, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, ImeMode.Off, False, True, 1)
                                CType(FpSpread1_Sheet1.Cells(i, j).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End
                            Case COL_KoudouSum                      '合計
                                Me.FpSpread1.CustomCellSetText(i, j, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                        End Select
                    Else
                        Select Case j
                            Case COL_MeiboNo                        '番号
                                Me.FpSpread1.CustomCellSetText(i, j, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                            Case COL_JidoNm                         '児童名
                                Me.FpSpread1.CustomCellSetText(i, j, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                            Case COL_Koudou1 To COL_Koudou10
                                Me.FpSpread1.CustomCellSetText(i, j, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                            Case COL_KoudouSum                      '合計
                                Me.FpSpread1.CustomCellSetText(i, j, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                        End Select
                    End If
                Next j

                ' The first of the two trailing rows is 1 pixel high, so it shows as a thin line
                ' between the entries and the totals. Every other row is 18.
                If i = FpSpread1_Sheet1.RowCount - 2 Then
                    Me.FpSpread1_Sheet1.Rows(i).Height = 1
                Else
                    Me.FpSpread1_Sheet1.Rows(i).Height = 18
                End If

                ' The totals row merges COL_MeiboNo with the next column under the label "合計". The
                ' footer colours cover the range from COL_MeiboNo to COL_KoudouSum.
                If i = FpSpread1_Sheet1.RowCount - 1 Then
                    '合計の表示
                    Me.FpSpread1_Sheet1.Cells(i, COL_MeiboNo).ColumnSpan = 2
                    Me.FpSpread1_Sheet1.Cells(i, COL_MeiboNo).Value = "合計"
                    Me.FpSpread1_Sheet1.Cells(i, COL_MeiboNo, i, COL_KoudouSum).BackColor = CLR_Footer
                    Me.FpSpread1_Sheet1.Cells(i, COL_MeiboNo, i, COL_KoudouSum).ForeColor = CLR_FooterStr
                End If
            Next i
        Else
            '所見４号の場合
            Me.FpSpread2_Sheet1.RowCount = ROW_Title3 + 1 + CNTJIDO + 2
            ' Freezing the last two rows keeps the spacer and the totals visible while the entry
            ' rows scroll.
            Me.FpSpread2_Sheet1.FrozenTrailingRowCount = 2

            For k = ROW_Title3 + 1 To Me.FpSpread2_Sheet1.RowCount - 1
                For l = 0 To Me.FpSpread2_Sheet1.ColumnCount - 1
                    If k < FpSpread2_Sheet1.RowCount - 2 Then

                        Select Case l
                            Case COL_MeiboNo                        '番号
                                Me.FpSpread2.CustomCellSetText(k, l, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                            Case COL_JidoNm                         '児童名
                                Me.FpSpread2.CustomCellSetText(k, l, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Hiragana, True)
                            ' Select Case uses the first matching range. A column inside
                            ' COL_Koudou1_1 to COL_Koudou10_9 gets this 6pt input format even if
                            ' it also lies inside the sum range below.
                            Case COL_Koudou1_1 To COL_Koudou10_9
                                Me.FpSpread2.CustomCellSetText(k, l, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 6.0F, FontStyle.Regular, ImeMode.Off, False, True, 1)
                                CType(FpSpread2_Sheet1.Cells(k, l).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End
                            Case COL_KoudouSum_1 To COL_KoudouSum_9                      '合計
                                Me.FpSpread2.CustomCellSetText(k, l, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 7.0F, FontStyle.Regular, ImeMode.Disable, True)
                        End Select
                    Else
                        Select Case l
                            Case COL_MeiboNo                        '番号
                                Me.FpSpread2.CustomCellSetText(k, l, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                            Case COL_JidoNm                         '児童名
                                Me.FpSpread2.CustomCellSetText(k, l, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.25F, FontStyle.Regular, ImeMode.Disable, True)
                            Case COL_Koudou1_1 To COL_Koudou10_9
                                ' Unlike the FpSpread1 footer, item columns in this footer row
                                ' keep IME off and also get the caret-at-end setting, so the same
                                ' TextCellType cast applies.
                                Me.FpSpread2.CustomCellSetText(k, l, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 6.0F, FontStyle.Regular, ImeMode.Off, True, False, 1)
                                CType(FpSpread2_Sheet1.Cells(k, l).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End
                            Case COL_KoudouSum_1 To COL_KoudouSum_9                       '合計
                                Me.FpSpread2.CustomCellSetText(k, l, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 6.0F, FontStyle.Regular, ImeMode.Disable, True)
                        End Select

                    End If
                Next l

                ' Uses the same spacer and totals layout as FpSpread1, with the footer colours
                ' running through COL_KoudouSum_9.
                If k = FpSpread2_Sheet1.RowCount - 2 Then
                    Me.FpSpread2_Sheet1.Rows(k).Height = 1
                Else
                    Me.FpSpread2_Sheet1.Rows(k).Height = 18
                End If

                If k = FpSpread2_Sheet1.RowCount - 1 Then
                    '合計の表示
                    Me.FpSpread2_Sheet1.Cells(k, COL_MeiboNo).ColumnSpan = 2
                    Me.FpSpread2_Sheet1.Cells(k, COL_MeiboNo).Value = "合計"
                    Me.FpSpread2_Sheet1.Cells(k, COL_MeiboNo, k, COL_KoudouSum_9).BackColor = CLR_Footer
                    Me.FpSpread2_Sheet1.Cells(k, COL_MeiboNo, k, COL_KoudouSum_9).ForeColor = CLR_FooterStr
                End If
            Next k
        End If

    End Sub

    ''' <summary>
    ''' 評価を記号変換
    ''' </summary>
    Private Sub SetHyokaValue(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer, ByVal intCol As Integer)

        ' Toggles a mark on the grid's active sheet: "○" becomes empty, empty becomes "○", and any
        ' other text is left unchanged. The caller passes whichever grid it is working on.
        If "○".Equals(FpSpread.ActiveSheet.Cells(intRow, intCol).Text) Then
            FpSpread.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
        ElseIf "".Equals(FpSpread.ActiveSheet.Cells(intRow, intCol).Text) Then
            FpSpread.ActiveSheet.Cells(intRow, intCol).Value = "○"
        End If

    End Sub

    ''' <summary>
    ''' 後期選択時の各コントロール設定
    ''' </summary>
    Private Sub ControlGaki()

        ' Decides from cmbGaki.SelectedValue, not G_Gaki. For any value other than 9, FpSpread1 is
        ' always the grid shown.
        If cmbGaki.SelectedValue <> 9 Then

            FpSpread1.Visible = True
            FpSpread2.Visible = False

            ' In 指導要録 mode the panel is still shown, but both radio buttons are disabled, so the
            ' visible choice cannot be changed while the value is not 9.
            If _ExecMode <> 起動モード.校務支援連携_指導要録 Then
                '通常の場合
                pnlNenkan.Visible = False
            Else
                '校務支援の場合
                pnlNenkan.Visible = True

                rdbNenkan1.Enabled = False
                rdbNenkan2.Enabled = False
            End If

        Else
            ' For value 9, both options can be selected and the visible grid follows rdbNenkan1.
            ' This is the same rule ResetSpread and DetailCellSetInfo use to pick their sheet.
            pnlNenkan.Visible = True

            rdbNenkan1.Enabled = True
            rdbNenkan2.Enabled = True
            If rdbNenkan1.Checked = True Then
                FpSpread1.Visible = True
                FpSpread2.Visible = False
            Else
                FpSpread1.Visible = False
                FpSpread2.Visible = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' カーソル移動の向きを設定する
    ''' </summary>
    Private Sub ControlCursor()
        ' Select Case True runs the first branch whose radio button is checked. If neither is
        ' checked, EnterKeyAction keeps its previous value. Both grids get the same direction, so
        ' switching grids does not change how Enter moves.
        Select Case True
            Case rdbCursor1.Checked       '右移動
                Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.RIGHT
                Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.RIGHT

            Case rdbCursor2.Checked       '下移動
                Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.DOWN
                Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.DOWN
        End Select
    End Sub

#End Region

End Class
