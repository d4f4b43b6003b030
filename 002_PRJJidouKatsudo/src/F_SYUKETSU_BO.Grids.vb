' Builds and formats the form's four FarPoint Spread grids and fills the attendance cells for one
' month. FpSpreadSyu holds a name and day-by-day code row per entry in C_CL.L_JD_BASE.LIST,
' FpSpreadR sits beside it with per-row totals, FpSpreadD sits below it with per-day figures, and
' FpSpreadBko is the remarks view. subChkMonth turns the selected month into _YM, _Month,
' _MonthVal, _fstDate and _lstDate. The Reset, header and detail methods read _lstDate.Day and _YM
' to size and label the day columns, so they rely on subChkMonth having run first.
' SetSyusekiBoValue reloads or recalculates one row and refreshes the totals, and ControlDisp
' shows either the attendance grids or the remarks grid.
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComSpread
Imports System.Windows.Forms
Imports ComClass

Partial Public Class F_SYUKETSU_BO
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Spread初期化
    ''' </summary>
    ''' <remarks>
    ''' 出欠状況
    ''' </remarks>
    Private Sub ResetSpread()

        ' The same behaviour settings go on FpSpreadSyu, FpSpreadD and FpSpreadR so the three
        ' grids, which are shown together, look and edit alike. EditModePermanent keeps the active
        ' cell in edit mode, and the split boxes are disabled so the grids cannot be split.
        With FpSpreadSyu
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
            .InterfaceRenderer = Nothing
            .BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .EditModePermanent = True
        End With

        With FpSpreadD
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
            .InterfaceRenderer = Nothing
            .BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .EditModePermanent = True
        End With

        With FpSpreadR
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
            .InterfaceRenderer = Nothing
            .BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .EditModePermanent = True
        End With

        ' FpSpreadSyu and FpSpreadR start with only the header rows (0 to ROW_Title2). They get
        ' the same row count so that each row of the totals grid lines up with a row of the main
        ' grid. DetailCellSetInfo later adds the body rows to both in step.
        With FpSpreadSyu.ActiveSheet
            .RowCount = Me.ROW_Title2 + 1
        End With

        With FpSpreadR.ActiveSheet
            .RowCount = Me.ROW_Title2 + 1
        End With

        ' FpSpreadSyu and FpSpreadD get the same column count so their columns line up vertically.
        ' At this stage they have only the columns up to the name column. HeaderCellSetInfo later
        ' widens both by the same number of day columns.
        With FpSpreadSyu.ActiveSheet
            .ColumnCount = Me.COL_JidoNm + 1
        End With

        With FpSpreadD.ActiveSheet
            .ColumnCount = Me.COL_JidoNm + 1
        End With
    End Sub

    ''' <summary>
    ''' Spread初期化
    ''' </summary>
    ''' <remarks>
    ''' 日誌備考
    ''' </remarks>
    Private Sub ResetSpreadBko()

        ' The remarks grid gets the same behaviour settings as the attendance grids, but it is
        ' reset separately because it is only visible in remarks mode.
        With FpSpreadBko
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
            .InterfaceRenderer = Nothing
            .BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .EditModePermanent = True
        End With

        ' Only the header rows exist here. DetailCellSetInfoBko adds one body row per list entry
        ' afterwards.
        With FpSpreadBko.ActiveSheet
            .RowCount = Me.ROW_Title2 + 1
        End With

    End Sub

    ''' <summary>
    ''' Spread初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitSpread()

        ' Styles the header rows (ROW_Title1 to ROW_Title2) of FpSpreadSyu and FpSpreadR in one
        ' pass, so both grids get the same header colour on the same rows.
        For intRow As Integer = Me.ROW_Title1 To Me.ROW_Title2
            For intCol As Integer = Me.COL_MeiboNo To Me.COL_JidoNm
                Select Case intCol
                    Case COL_MeiboNo
                        ' The number column is styled as a text header only on the first title
                        ' row. The second title row gets just the header background.
                        If intRow = ROW_Title1 Then
                            Me.FpSpreadSyu.CustomCellSetText( _
                                intRow, intCol, _
                                FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                True, True, _
                                "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, _
                                True, False)
                        End If
                    Case Else
                End Select
                ' Every header cell from the number column to the name column is painted
                ' CLR_Header, including the cells that Select Case skips.
                Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).BackColor = Me.CLR_Header
            Next
            ' This covers every column of FpSpreadR, not a fixed range. Only the listed total
            ' columns get vertical text, but all of them receive the header colour.
            For intCol As Integer = 0 To Me.FpSpreadR.ActiveSheet.ColumnCount - 1
                Select Case intCol
                    Case Me.COL_R_Jnichi, Me.COL_R_Teishi, Me.COL_R_Kibiki, Me.COL_R_YouSyuseki, Me.COL_R_Kesseki, Me.COL_R_Byouki, Me.COL_R_Jiko, _
                    Me.COL_R_Syuseki, Me.COL_R_Chikoku, Me.COL_R_Soutai
                        Dim size As Single = 9
                        If intCol = COL_R_YouSyuseki Then
                            size = 9
                        End If
                        Me.FpSpreadR.CustomCellSetVertical( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, False, False, _
                            "ＭＳ ゴシック", size, FontStyle.Regular, ImeMode.Disable, True, False)
                    Case Else
                End Select
                Me.FpSpreadR.ActiveSheet.Cells(intRow, intCol).BackColor = Me.CLR_Header
            Next
        Next
        ' In FpSpreadD only the number column is styled, on every existing row, so it reads as a
        ' row-label column. The other columns are left for DetailCellSetInfo.
        For intRow As Integer = 0 To Me.FpSpreadD.ActiveSheet.RowCount - 1
            For intCol As Integer = Me.COL_MeiboNo To Me.COL_JidoNm
                Select Case intCol
                    Case COL_MeiboNo
                        FpSpreadD.CustomCellSetText( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                            True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                        Me.FpSpreadD.ActiveSheet.Cells(intRow, intCol).BackColor = Me.CLR_Header
                    Case Else
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' ヘッダ情報設定（出欠備考）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HeaderCellSetInfo()

        ' Both grids grow by one column per day of the month. For example, if COL_JidoNm were 1
        ' and the month had 30 days, the count becomes 32: columns 2 to 31 are days 1 to 30.
        ' Keeping the two counts equal keeps the day columns of FpSpreadSyu aligned with
        ' FpSpreadD.
        Me.FpSpreadSyu.ActiveSheet.ColumnCount = Me.COL_JidoNm + _lstDate.Day + 1
        Me.FpSpreadD.ActiveSheet.ColumnCount = Me.COL_JidoNm + _lstDate.Day + 1

        For intRow As Integer = Me.ROW_Title1 To Me.ROW_Title2
            For intCol As Integer = 0 To Me.FpSpreadSyu.ActiveSheet.ColumnCount - 1
                Select Case intCol
                    Case Me.COL_MeiboNo
                        Select Case intRow
                            Case Me.ROW_Title1
                                FpSpreadSyu.CustomCellSetText( _
                                    intRow, intCol, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                        True, True, _
                                        "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
                        End Select
                    ' This range is exactly the day columns added above. Its upper bound matches
                    ' the column count, so the last column is the month's final day.
                    Case Me.COL_JidoNm + 1 To Me.COL_JidoNm + _lstDate.Day

                        Select Case intRow
                            '出欠-日付ヘッダ
                            Case Me.ROW_Title1
                                FpSpreadSyu.CustomCellSetText(intRow, intCol, _
                                    FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                    True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Hiragana, True, False)
                                '出欠-曜日ヘッダ
                            Case Me.ROW_Title2
                                FpSpreadSyu.CustomCellSetText(intRow, intCol, _
                                    FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                    True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)
                        End Select

                        ' The day number is the offset from the name column. It is zero-padded
                        ' onto _YM to form a yyyy/MM/dd string that CDate can parse.
                        Dim intDay As Integer = intCol - Me.COL_JidoNm
                        Dim strYMD As String = Me._YM & "/" & intDay.ToString.PadLeft(2, "0"c)

                        Me.FpSpreadSyu.ActiveSheet.Cells(ROW_Title1, intCol).Value = intDay.ToString
                        ' The first title row shows the day number and the second shows the
                        ' abbreviated weekday name in the current culture, which CDate derives
                        ' from _YM and the day. Both rows are written on each pass over intRow, so
                        ' the values end up the same either way.
                        Me.FpSpreadSyu.ActiveSheet.Cells(ROW_Title2, intCol).Value = CDate(strYMD).ToString("ddd")
                        Me.FpSpreadSyu.ActiveSheet.Columns(intCol).Visible = True
                        ' The last day column passes True for the third side flag of
                        ' CustomCellSetLineOnly, and every other day column passes False. This
                        ' gives the month's final column a different border edge from the columns
                        ' before it.
                        If intCol = COL_JidoNm + _lstDate.Day Then
                            Me.FpSpreadSyu.CustomCellSetLineOnly(intRow, intCol, intRow, intCol, Color.Black, 1, False, False, True, True)
                        Else
                            Me.FpSpreadSyu.CustomCellSetLineOnly(intRow, intCol, intRow, intCol, Color.Black, 1, False, False, False, True)
                        End If
                End Select
                Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).BackColor = Me.CLR_Header
            Next

            ' Repeats the InitSpread header styling for FpSpreadR so its header rows match after
            ' the main grid's columns are rebuilt.
            For intCol As Integer = 0 To Me.FpSpreadR.ActiveSheet.ColumnCount - 1
                Select Case intCol
                    Case Me.COL_R_Jnichi, Me.COL_R_Teishi, Me.COL_R_Kibiki, Me.COL_R_YouSyuseki, Me.COL_R_Kesseki, Me.COL_R_Byouki, Me.COL_R_Jiko, _
                    Me.COL_R_Syuseki, Me.COL_R_Chikoku, Me.COL_R_Soutai
                        Dim size As Single = 9
                        If intCol = COL_R_YouSyuseki Then
                            size = 9
                        End If
                        Me.FpSpreadR.CustomCellSetVertical( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, False, False, _
                            "ＭＳ ゴシック", size, FontStyle.Regular, ImeMode.Disable, True, False)
                    Case Else
                End Select
                Me.FpSpreadR.ActiveSheet.Cells(intRow, intCol).BackColor = Me.CLR_Header
            Next

        Next

    End Sub

    ''' <summary>
    ''' ヘッダ情報設定(備考)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HeaderCellSetInfoBko()

        ' Styles the remarks grid's header rows over all of its existing columns. Unlike the
        ' attendance grid, FpSpreadBko has fixed count columns and a remarks column instead of
        ' per-day columns.
        For intRow As Integer = Me.ROW_Title1 To Me.ROW_Title2
            For intCol As Integer = 0 To Me.FpSpreadBko.ActiveSheet.ColumnCount - 1
                Select Case intCol
                    Case Me.COL_MeiboNo
                        Select Case intRow
                            Case Me.ROW_Title1
                                Me.FpSpreadBko.CustomCellSetText( _
                                    intRow, intCol, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, _
                                        True, True, _
                                        "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
                            Case Me.ROW_Title2
                                Me.FpSpreadBko.CustomCellSetText( _
                                    intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                    True, True, _
                                    "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
                        End Select
                    ' The count columns use vertical header text so narrow columns can show their
                    ' captions.
                    Case Me.COL_B_Jnichi, Me.COL_B_Teishi, Me.COL_B_Kibiki, Me.COL_B_YouSyuseki, Me.COL_B_Kesseki, Me.COL_B_Byouki, Me.COL_B_Jiko, _
                    Me.COL_B_Syuseki, Me.COL_B_Chikoku, Me.COL_B_Soutai

                        '出席停止,忌引き,欠席有無,他,欠席,遅刻,早退,出停,忌引き,有席


                        Dim size As Single = 11.25
                        ' Only the COL_B_YouSyuseki caption uses the smaller 9-point font. The
                        ' other count headers stay at 11.25.
                        If intCol = COL_B_YouSyuseki Then
                            size = 9
                        End If

                        Me.FpSpreadBko.CustomCellSetVertical( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, False, False, _
                            "ＭＳ ゴシック", size, FontStyle.Regular, ImeMode.Disable, True, False)

                    ' The remarks column header is plain horizontal centred text. It still gets
                    ' the header background below, like every other header cell.
                    Case Me.COL_B_Biko
                        Me.FpSpreadBko.CustomCellSetText( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                            True, True, _
                            "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
                    Case Else
                End Select
                Me.FpSpreadBko.ActiveSheet.Cells(intRow, intCol).BackColor = Me.CLR_Header
            Next
        Next
    End Sub

    ''' <summary>
    ''' 画面の入力部分(出席簿のプロパティを入れる)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DetailCellSetInfo()
        '行追加
        Me.FpSpreadSyu.ActiveSheet.RowCount = Me.ROW_Title2 + 1 + C_CL.L_JD_BASE.LIST.Count
        ' Both grids get one body row per entry in C_CL.L_JD_BASE.LIST, placed right after the
        ' header rows. For example, with header rows 0 to 1 and 35 entries, the row count becomes
        ' 37 and the body runs from row 2 to row 36.
        Me.FpSpreadR.ActiveSheet.RowCount = Me.ROW_Title2 + 1 + C_CL.L_JD_BASE.LIST.Count

        ' Each body row is formatted in FpSpreadSyu and then in FpSpreadR, and both get the same
        ' height, so the totals stay level with the rows they belong to.
        For intRow As Integer = Me.ROW_Title2 + 1 To Me.FpSpreadSyu.ActiveSheet.RowCount - 1
            For intCol As Integer = 0 To Me.FpSpreadSyu.ActiveSheet.ColumnCount - 1
                'メイン項目
                Select Case intCol
                    Case Me.COL_MeiboNo
                        Me.FpSpreadSyu.CustomCellSetText( _
                            intRow, intCol, _
                            FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                            False, False, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
                    Case Me.COL_JidoNm
                        '氏名項目
                        Me.FpSpreadSyu.CustomCellSetText( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                            False, False, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
                    Case Me.COL_JidoNm + 1 To Me.COL_JidoNm + _lstDate.Day
                        '出席簿-日付項目
                        Me.FpSpreadSyu.CustomCellSetText( _
                                intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Off, False, True, 2)
                        ' The day cells are read-only text cells, so typing cannot change them.
                        ' HilightAllways keeps the selection drawn, and SelectAll on focus selects
                        ' the whole symbol. The cast relies on CustomCellSetText having installed
                        ' a ComSpread.CustomTextCellType.
                        Dim ct As ComSpread.CustomTextCellType = CType(Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).CellType, ComSpread.CustomTextCellType)
                        ct.ReadOnly = True
                        ct.HilightAllways = True
                        ct.NoContextMenu = True
                        ct.FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.SelectAll

                        '実際に設定する値
                        Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = String.Empty

                        ' The column width is set only once, on the first body row, because a
                        ' width applies to the whole column.
                        If intRow = Me.ROW_Title2 + 1 Then
                            Me.FpSpreadSyu.ActiveSheet.Columns(intCol).Width = 36
                        End If

                End Select

            Next

            ' The totals columns of FpSpreadR become number cells using the -999 and 999
            ' arguments. Columns that are not listed keep their default cell type.
            For intCol As Integer = 0 To Me.FpSpreadR.ActiveSheet.ColumnCount - 1
                Select Case intCol
                    Case Me.COL_R_Jnichi, Me.COL_R_Teishi, Me.COL_R_Kibiki, Me.COL_R_YouSyuseki, Me.COL_R_Kesseki, Me.COL_R_Byouki, Me.COL_R_Jiko, _
                    Me.COL_R_Syuseki, Me.COL_R_Chikoku, Me.COL_R_Soutai
                        Me.FpSpreadR.CustomCellSetNumber( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                            False, -999, 999, 0, _
                            "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                End Select
            Next
            ' The main grid and the totals grid share the same fixed row height, which keeps the
            ' two grids visually aligned row for row.
            Me.FpSpreadSyu.ActiveSheet.Rows(intRow).Height = 20
            Me.FpSpreadR.ActiveSheet.Rows(intRow).Height = 20
        Next
        ' This walks the rows FpSpreadD already has, since this method does not change its row
        ' count. The number column gets header styling, and the day columns become number cells
        ' whose width matches the 36 used in FpSpreadSyu.
        For intRow As Integer = 0 To Me.FpSpreadD.ActiveSheet.RowCount - 1
            For intCol As Integer = 0 To Me.FpSpreadD.ActiveSheet.ColumnCount - 1
                'メイン項目
                Select Case intCol
                    Case Me.COL_MeiboNo
                        Me.FpSpreadD.CustomCellSetText( _
                                intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                        Me.FpSpreadD.ActiveSheet.Cells(intRow, intCol).BackColor = Me.CLR_Header
                    ' This uses the same day-column range as FpSpreadSyu, so each FpSpreadD number
                    ' cell sits directly under its day.
                    Case Me.COL_JidoNm + 1 To Me.COL_JidoNm + _lstDate.Day
                        '出欠-日付項目
                        Me.FpSpreadD.CustomCellSetNumber( _
                                intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                False, -999, 999, 0, "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                        If intRow = 0 Then
                            Me.FpSpreadD.ActiveSheet.Columns(intCol).Width = 36

                        End If
                End Select
            Next
        Next

    End Sub

    ''' <summary>
    ''' 画面の入力部分
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DetailCellSetInfoBko()
        '行追加
        Me.FpSpreadBko.ActiveSheet.RowCount = Me.ROW_Title2 + 1 + C_CL.L_JD_BASE.LIST.Count
        ' The remarks body rows are 40 high, twice the attendance rows, to leave room for wrapped
        ' remarks text in the top-left aligned remarks cells.
        For intRow As Integer = Me.ROW_Title2 + 1 To Me.FpSpreadBko.ActiveSheet.RowCount - 1
            For intCol As Integer = 0 To Me.FpSpreadBko.ActiveSheet.ColumnCount - 1
                'メイン項目
                Select Case intCol
                    Case Me.COL_MeiboNo
                        Me.FpSpreadBko.CustomCellSetText( _
                            intRow, intCol, _
                            FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                            False, False, _
                            "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
                    Case Me.COL_JidoNm
                        '氏名項目
                        Me.FpSpreadBko.CustomCellSetText( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                            False, False, _
                            "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
                    Case Me.COL_B_Jnichi, Me.COL_B_Teishi, Me.COL_B_Kibiki, Me.COL_B_YouSyuseki, Me.COL_B_Kesseki, Me.COL_B_Byouki, Me.COL_B_Jiko, _
                    Me.COL_B_Syuseki, Me.COL_B_Chikoku, Me.COL_B_Soutai
                        Me.FpSpreadBko.CustomCellSetNumber( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                            False, -999, 999, 0, _
                            "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)
                    ' The remarks cell is left and top aligned and accepts Hiragana input. It is
                    ' passed False, True where the fixed columns pass True, False.
                    Case Me.COL_B_Biko
                        Me.FpSpreadBko.CustomCellSetText( _
                            intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, _
                            True, True, _
                            "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, False, True)
                        ' When editing starts, the caret moves to the end of any existing remark
                        ' so typing appends to it. The cast assumes CustomCellSetText installed a
                        ' TextCellType-based cell type.
                        CType(Me.FpSpreadBko.ActiveSheet.Cells(intRow, intCol).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End
                End Select
            Next
            ' The body row height is set once per row, after all of its columns are styled.
            Me.FpSpreadBko.ActiveSheet.Rows(intRow).Height = 40
        Next

    End Sub

    ''' <summary>
    ''' セルアクティブ行の値を出欠コード変換
    ''' </summary>
    ''' <param name="intRow"></param>
    ''' <remarks></remarks>
    Public Sub SetSyusekiBoValue(ByVal intRow As Integer, ByVal intCol As Integer)

        ' The name cell's Tag must already hold the row's identifier, because this ID is passed to
        ' the calculation and display calls below. ToString on a missing Tag would fail before any
        ' work is done.
        Dim strJidoId As String = Me.FpSpreadSyu.ActiveSheet.Cells(intRow, Me.COL_JidoNm).Tag.ToString

        '行情報を取得
        Call SetJD_SYUSSEKI_D(intRow)

        'スプレッドの値取得
        Call CalcSyusekiDBoToVal(_MonthVal, strJidoId)
        ' The month values go through CalcSyusekiDBoToVal and then CalcSyusekiMVal, in that order,
        ' before DispNisuR shows the row totals. Changing the order would display figures from the
        ' previous state.
        Call CalcSyusekiMVal(_MonthVal, strJidoId)

        '日数表示
        Call DispNisuR(strJidoId, intRow)


        ' An intCol of -1 means "refresh every day column": each day's FpSpreadD figure is
        ' redrawn. Any other value redraws only that one day column.
        If intCol = -1 Then
            For intCol2 As Integer = Me.COL_JidoNm + 1 To Me.COL_JidoNm + _lstDate.Day
                Call DispNisuD(intCol2)
            Next
        Else
            '日数マイナス表示
            Call DispNisuD(intCol)
        End If


    End Sub

    ''' <summary>
    ''' セルアクティブ行の値を出欠コード変換
    ''' </summary>
    ''' <param name="intRow"></param>
    ''' <remarks></remarks>
    Public Sub SetSyusekiBoValue(ByVal intRow As Integer)

        Dim strJidoId As String = Me.FpSpreadSyu.ActiveSheet.Cells(intRow, Me.COL_JidoNm).Tag.ToString

        ' Unlike the two-argument overload, this version first reloads every day cell of the row
        ' from the stored data through SetSyussekiBo. It then recalculates and redraws the totals
        ' for all days.
        For intCol As Integer = COL_JidoNm + 1 To COL_JidoNm + _lstDate.Day
            Dim intDay As Integer = intCol - Me.COL_JidoNm
            Call SetSyussekiBo(strJidoId, intRow, intCol, intDay)
        Next

        'スプレッドの値取得
        Call CalcSyusekiDBoToVal(_MonthVal, strJidoId)
        Call CalcSyusekiMVal(_MonthVal, strJidoId)

        '日数表示
        Call DispNisuR(strJidoId, intRow)

        ' A whole row can change here, so every day column of FpSpreadD is refreshed rather than
        ' just one.
        For intCol As Integer = COL_JidoNm + 1 To COL_JidoNm + _lstDate.Day
            '日数マイナス表示
            Call DispNisuD(intCol)
        Next

    End Sub


    ''' <summary>
    ''' 出席簿データ出欠コード設定
    ''' </summary>
    ''' <param name="JidoId"></param>
    ''' <param name="intRow"></param>
    ''' <param name="intCol"></param>
    ''' <param name="intDay"></param>
    ''' <remarks></remarks>
    Private Sub SetSyussekiBo(ByVal JidoId As String, ByVal intRow As Integer, ByVal intCol As Integer, ByVal intDay As Integer)

        ' G_Nendo is the start year of the school year. Months 1 to 3 belong to the following
        ' calendar year, so for a G_Nendo of N, day 5 of month 2 becomes year N+1, month 2, day 5.
        Dim intNendo As Integer = G_Nendo
        If _Month <= 3 Then
            intNendo += 1
        End If
        ' intDay comes from loops bounded by _lstDate.Day, which keeps it within the month's
        ' length. A larger day would make the DateTime constructor throw.
        Dim YMD As DateTime = New DateTime(intNendo, _Month, intDay)

        '学期を取得
        Dim gaki As Integer = C_TCN.GetGakiEx(YMD.ToString("yyyyMMdd"))
        '休日の判断
        If gaki = -1 Then
            ' When GetGakiEx returns -1 for the date, the cell is blanked in both Tag and Value
            ' and no stored code is looked up.
            Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = String.Empty
            Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
        Else
            ' For a date that has a term, holidays are also blanked. Only ordinary school days go
            ' on to read the stored code.
            Dim holiday As Boolean = C_TCN.GetKyujitsuFlgEx(YMD.ToString("yyyyMMdd"))
            If holiday Then
                Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = String.Empty
                Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
            Else
                ' The stored record is looked up by identifier, month value and day, with -1 as
                ' the second key. An empty BoValue leaves the cell blank.
                Dim cls As ComClass.JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(JidoId, -1, Me._MonthVal, intDay)
                '空データの場合
                If String.IsNullOrEmpty(cls.BoValue) Then
                    Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = String.Empty
                    Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                Else
                    ' The raw code goes into Tag and the symbol from _DicInputKigo goes into the
                    ' visible Value. Other code can then read the actual code from Tag whatever
                    ' symbol is shown.
                    Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = cls.BoValue
                    Me.FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Value = Me._DicInputKigo(cls.BoValue)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 年月関連
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subChkMonth()

        ' Derives every month-dependent field that the grid builders use from the month combo's
        ' selected value.
        Dim intNendo As Integer = G_Nendo
        Dim intMonth As Integer = cmbMonth.SelectedValue

        ' January to March belong to the next calendar year of the school year. For a G_Nendo of
        ' N, selecting 2 gives _YM of "(N+1)/02", while selecting 4 gives "N/04".
        If 1 <= intMonth AndAlso intMonth <= 3 Then intNendo = G_Nendo + 1
        _YM = intNendo.ToString & "/" & intMonth.ToString.PadLeft(2, "0"c)

        ' With a four-digit year, _YM has the yyyy/MM form, so characters 5 and 6 are the month.
        ' This gives back the same number as intMonth.
        _Month = CInt(_YM.Substring(5, 2))
        _MonthVal = clsUtil.GetMonthVal(_Month)

        Me._fstDate = CDate(_YM & "/01")
        ' The last day is found as the first of the next month minus one day, so _lstDate.Day is
        ' the month's length. For example, a February in a leap year gives 29, which is the number
        ' of day columns HeaderCellSetInfo creates.
        Me._lstDate = CDate(Me._fstDate.AddMonths(1).ToString("yyyy/MM") & "/01").AddDays(-1)

    End Sub


    ''' <summary>
    ''' 表示モードで各コントロールのVisible切り替え
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlDisp()

        ' Attendance mode shows the three linked grids, the symbol panel and the symbol-set
        ' button. Remarks mode shows only the remarks grid and the clear button. Any other
        ' _DispMode value leaves the current visibility unchanged.
        Select Case Me._DispMode
            Case 表示モード.出欠
                Me.FpSpreadSyu.Visible = True
                Me.FpSpreadD.Visible = True
                Me.FpSpreadR.Visible = True
                pnlKigo.Visible = True
                Me.FpSpreadBko.Visible = False

                Me.btnKigoSet.Visible = True
                Me.btnClear.Visible = False
            Case 表示モード.備考
                Me.FpSpreadSyu.Visible = False
                Me.FpSpreadD.Visible = False
                Me.FpSpreadR.Visible = False
                pnlKigo.Visible = False
                Me.FpSpreadBko.Visible = True

                Me.btnKigoSet.Visible = False
                Me.btnClear.Visible = True
        End Select

    End Sub

End Class
