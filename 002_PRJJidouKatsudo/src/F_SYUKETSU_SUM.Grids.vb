' Lays out and fills the two attendance grids on this form: FpSpread, a summary grid with one
' block of ten day-count columns per period, and FpSpreadBko, a remarks grid with one fixed block
' plus a remarks column. ResetSpread trims each grid to its header rows. The HeaderCellSetInfo and
' DetailCellSetInfo methods then size the grid from G_Gaki and the class student list, and style
' every cell. GetLoopCnt and GetSumTitle decide how many column blocks there are and what each is
' titled, and DispNisu writes one student's counts into one block. The calculation methods
' recompute term, month and weekly attendance totals in a fixed order, and ControlDisp switches
' which grid and buttons are shown.
Imports ComShare.GL.clsGlobal
Imports ComDB

Partial Public Class F_SYUKETSU_SUM
    Inherits ComControl.ComHimaFormC

#Region "変数"

#End Region

#Region "定数"

    '備考列

#End Region

#Region "Spread制御"

    ''' <summary>
    ''' Spreadリセット
    ''' </summary>
    Private Sub ResetSpread()
        ' Sets the grid's shared look and behaviour: default focus indicator, no interface
        ' renderer, collapsed borders, no split boxes, and cells always in edit mode.
        Me.FpSpread.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread.InterfaceRenderer = Nothing
        Me.FpSpread.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.EditModePermanent = True

        ' Keeps only the title rows (0 through ROW_Title2), so detail rows from an earlier layout
        ' are dropped before DetailCellSetInfo adds them again.
        Me.FpSpread.ActiveSheet.RowCount = ROW_Title2 + 1
        ' Leaves only the fixed columns up to the student name; HeaderCellSetInfo later widens the
        ' grid to fit the period blocks.
        Me.FpSpread.ActiveSheet.ColumnCount = COL_JidoNm + 1
    End Sub
    ''' <summary>
    ''' Same reset for the remarks grid. Only the row count is reset here, so its column count stays
    ''' at the design-time value that HeaderCellSetInfoBko and DetailCellSetInfoBko loop over.
    ''' </summary>
    Private Sub ResetSpreadBko()
        Me.FpSpreadBko.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpreadBko.InterfaceRenderer = Nothing
        Me.FpSpreadBko.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadBko.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadBko.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadBko.EditModePermanent = True

        ' Removes old detail rows and keeps the title rows.
        Me.FpSpreadBko.ActiveSheet.RowCount = ROW_Title2 + 1
    End Sub
    ''' <summary>
    ''' Spreadヘッダー部分項目設定
    ''' </summary>
    Private Sub HeaderCellSetInfo()
        Dim setFontSize As Single
        Dim i As Integer

        'Spread列数決定
        If G_Gaki = 9 Then
            ' One block of COL_SUM_CNT columns for the total plus one block per entry, followed by
            ' one extra column. For example, with three entries in GakiList there are four blocks,
            ' matching the 0 To GetLoopCnt loops below.
            Me.FpSpread.ActiveSheet.ColumnCount = COL_JidoNm + (1 + C_TCN.GakiList.Count) * COL_SUM_CNT + 1
        Else
            Me.FpSpread.ActiveSheet.ColumnCount = COL_JidoNm + (1 + C_TCN.MonthDictionary(G_Gaki).Count) * COL_SUM_CNT + 1
        End If

        'ヘッダー部色設定
        For r As Integer = ROW_Title1 To ROW_Title2
            ' Paints every cell in both title rows, including the block columns just added, with
            ' the header colour. Only the roster-number column gets its title-row text style here.
            For c As Integer = 0 To Me.FpSpread.ActiveSheet.ColumnCount - 1
                Select Case c
                    Case COL_MeiboNo
                        Select Case r
                            Case ROW_Title1
                                FpSpread.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
                        End Select
                End Select
                Me.FpSpread.ActiveSheet.Cells(r, c).BackColor = CLR_Header
            Next
        Next

        ' The upper bound is inclusive, so the loop runs count + 1 times: i = 0 is the total block
        ' (year or current term), and i >= 1 is each term or month.
        For i = 0 To GetLoopCnt()

            Dim intColI As Integer
            Dim ColI As Integer
            ' First column of block i. Adding the COL_Jnichi..COL_Soutai offsets to it addresses
            ' the ten counts; for example, block 2 starts 2 * COL_SUM_CNT columns past COL_JidoNm.
            intColI = COL_JidoNm + (i * COL_SUM_CNT)

            'ヘッダー部項目設定
            For c As Integer = COL_Jnichi To COL_Soutai
                ' Only the block's first title-row cell gets a text style, because that cell is
                ' spanned across the whole block below.
                If c = COL_Jnichi Then
                    FpSpread.CustomCellSetText(ROW_Title1, intColI + c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
                End If
                ColI = intColI + c
                setFontSize = 11.25F
                ' The required-attendance label gets a smaller font, presumably so its longer
                ' vertical text fits the narrow column.
                If c = COL_YouSyuseki Then
                    setFontSize = 9
                End If
                FpSpread.CustomCellSetVertical(ROW_Title2, ColI, FarPoint.Win.Spread.CellHorizontalAlignment.Center, False, False, "ＭＳ ゴシック", setFontSize, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                ' Draws a black border around each cell in both title rows so the block's columns
                ' stay visually separated.
                FpSpread.CustomCellSetLineOnly(ROW_Title1, intColI + c, ROW_Title1, intColI + c, Color.Black, 1, False, False, True, True)
                FpSpread.CustomCellSetLineOnly(ROW_Title2, intColI + c, ROW_Title2, intColI + c, Color.Black, 1, False, False, True, True)
            Next

            ' The title-row cell at the block start is merged across COL_SUM_CNT columns and holds
            ' the block title; row 2 holds one vertical label per count.
            With Me.FpSpread.ActiveSheet
                '結合
                .Cells(ROW_Title1, intColI + COL_Jnichi).ColumnSpan = COL_SUM_CNT
                .Cells(ROW_Title1, intColI + COL_Jnichi).Value = GetSumTitle(i)

                .Cells(ROW_Title2, intColI + COL_Jnichi).Value = "授業日数"
                .Cells(ROW_Title2, intColI + COL_Teishi).Value = "出席停止"
                .Cells(ROW_Title2, intColI + COL_Kibiki).Value = "忌引"
                .Cells(ROW_Title2, intColI + COL_YouSyuseki).Value = "要出席日数"
                .Cells(ROW_Title2, intColI + COL_Kesseki).Value = "欠席日数"
                .Cells(ROW_Title2, intColI + COL_Byouki).Value = "（病気）"
                .Cells(ROW_Title2, intColI + COL_Jiko).Value = "（事故）"
                .Cells(ROW_Title2, intColI + COL_Syuseki).Value = "出席日数"
                .Cells(ROW_Title2, intColI + COL_Chikoku).Value = "（遅刻）"
                .Cells(ROW_Title2, intColI + COL_Soutai).Value = "（早退）"
            End With

        Next

    End Sub
    ''' <summary>
    ''' Styles the title rows of the remarks grid across its design-time columns. The count columns
    ''' carry the same ten labels as one summary block, under a single period title.
    ''' </summary>
    Private Sub HeaderCellSetInfoBko()
        Dim setFontSize As Single
        'ヘッダー部色設定
        For r As Integer = ROW_Title1 To ROW_Title2
            For c As Integer = 0 To Me.FpSpreadBko.ActiveSheet.ColumnCount - 1
                Select Case c
                    Case COL_MeiboNo
                        Select Case r
                            Case ROW_Title1
                                FpSpreadBko.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
                            Case ROW_Title2
                                FpSpreadBko.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
                        End Select
                    Case COL_B_Jnichi, COL_B_Teishi, COL_B_Kibiki, COL_B_YouSyuseki, COL_B_Kesseki, COL_B_Byouki, COL_B_Jiko, COL_B_Syuseki, COL_B_Chikoku, COL_B_Soutai
                        Select Case r
                            Case ROW_Title1
                                FpSpreadBko.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
                                If G_Gaki = 9 Then
                                    FpSpreadBko.ActiveSheet.Cells(r, COL_B_Jnichi).Value = "年　間"
                                Else
                                    FpSpreadBko.ActiveSheet.Cells(r, COL_B_Jnichi).Value = C_TCN.SyuuanGaki(DBGlobal.G_TC, G_Gaki).NmGaki
                                End If
                            Case ROW_Title2
                                setFontSize = 11.25F
                                If c = COL_B_YouSyuseki Then
                                    setFontSize = 9
                                End If
                                FpSpreadBko.CustomCellSetVertical(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, False, False, "ＭＳ ゴシック", setFontSize, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                        End Select
                    ' The remarks column gets the same centred text style in both title rows.
                    Case COL_B_Biko
                        FpSpreadBko.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
                End Select
                Me.FpSpreadBko.ActiveSheet.Cells(r, c).BackColor = CLR_Header
            Next
        Next
    End Sub

    ''' <summary>
    ''' Spread明細部分項目設定
    ''' </summary>
    Private Sub DetailCellSetInfo()

        'Spread行数決定
        Me.FpSpread.ActiveSheet.RowCount = ROW_Title2 + 1 + C_CL.L_JD_BASE.LIST.Count

        ' One detail row per entry in C_CL.L_JD_BASE.LIST, starting just below the title rows.
        ' With an empty list the loop body never runs, so no rows are styled and no column widths
        ' are set.
        For r As Integer = ROW_Title2 + 1 To Me.FpSpread.ActiveSheet.RowCount - 1
            For c As Integer = 0 To Me.FpSpread.ActiveSheet.ColumnCount - 1
                Select Case c
                    Case COL_MeiboNo
                        FpSpread.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                    Case COL_JidoNm
                        FpSpread.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
                End Select
            Next

            ' Covers the total block (i = 0) as well as each term or month block, which matches
            ' the header loop.
            For i As Integer = 0 To GetLoopCnt() '年間分も必要

                Dim intColI As Integer
                intColI = COL_JidoNm + (i * COL_SUM_CNT)

                For c As Integer = COL_Jnichi To COL_Soutai
                    ' Count cells are numeric, limited to -999 through 999 with 0 as the
                    ' decimal-places argument, in a 10pt font.
                    FpSpread.CustomCellSetNumber(r, intColI + c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, -999, 999, 0, "ＭＳ ゴシック", 10, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                    '日数の幅設定
                    If r = ROW_Title2 + 1 Then
                        ' Column widths are set while styling the first detail row only, because
                        ' widths apply to the whole column.
                        Me.FpSpread.ActiveSheet.Columns(intColI + c).Width = 28
                    End If
                Next
            Next
            '縦の幅は指定
            Me.FpSpread.ActiveSheet.Rows(r).Height = 20
        Next
    End Sub
    ''' <summary>
    ''' Builds the remarks grid's detail rows: roster number, name, the fixed count columns, and a
    ''' remarks column.
    ''' </summary>
    Private Sub DetailCellSetInfoBko()
        'Spread行数決定
        Me.FpSpreadBko.ActiveSheet.RowCount = ROW_Title2 + 1 + C_CL.L_JD_BASE.LIST.Count

        For r As Integer = ROW_Title2 + 1 To Me.FpSpreadBko.ActiveSheet.RowCount - 1
            For c As Integer = 0 To Me.FpSpreadBko.ActiveSheet.ColumnCount - 1
                Select Case c
                    Case COL_MeiboNo
                        FpSpreadBko.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                    Case COL_JidoNm
                        FpSpreadBko.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
                    Case COL_B_Jnichi, COL_B_Teishi, COL_B_Kibiki, COL_B_YouSyuseki, COL_B_Kesseki, COL_B_Byouki, COL_B_Jiko, COL_B_Syuseki, COL_B_Chikoku, COL_B_Soutai
                        FpSpreadBko.CustomCellSetNumber(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, -999, 999, 0, "ＭＳ ゴシック", 10, FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                    Case COL_B_Biko
                        ' The remarks cell is top-left aligned with Hiragana input, and its last
                        ' two style flags differ from the other cells'.
                        FpSpreadBko.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, False, True)
                        ' The cast requires the cell type set on the line above to be a
                        ' TextCellType; otherwise CType throws. It places the editor cursor at the
                        ' top of the cell.
                        CType(FpSpreadBko.ActiveSheet.Cells(r, c).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.Top
                End Select
            Next
            ' Remarks rows are twice the summary grid's 20-unit height to give the remarks text
            ' room.
            Me.FpSpreadBko.ActiveSheet.Rows(r).Height = 40
        Next
    End Sub

#End Region

    ''' <summary>
    ''' 表示モード切替制御
    ''' </summary>
    Private Sub ControlDisp()
        ' Shows exactly one grid. The clear and paste buttons and the preview/font panels are
        ' hidden in attendance mode.
        Select Case _DispMode
            Case 表示モード.出欠
                Me.FpSpread.Visible = True
                Me.FpSpreadBko.Visible = False

                Me.btnClear.Visible = False
                Me.btnMonthPasteGaki.Visible = False
                Me.btnGakiPasteNen.Visible = False
                Me.pnlImagePreviewSbk.Visible = False
                Me.pnlFontControl.Visible = False
            Case 表示モード.備考
                Me.FpSpread.Visible = False
                Me.FpSpreadBko.Visible = True

                Me.btnClear.Visible = True

                ' Only one paste button is shown: the term-to-year paste when G_Gaki is 9,
                ' otherwise the month-to-term paste.
                If G_Gaki = 9 Then
                    Me.btnMonthPasteGaki.Visible = False
                    Me.btnGakiPasteNen.Visible = True
                Else
                    Me.btnMonthPasteGaki.Visible = True
                    Me.btnGakiPasteNen.Visible = False
                End If
                ' The preview and font panels are only made visible here. In remarks mode outside
                ' the 通知表 start mode they keep whatever visibility they already had.
                If (_ExecMode = 起動モード.通知表) Then
                    Me.pnlImagePreviewSbk.Visible = True
                    Me.pnlFontControl.Visible = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Previewの設定に従ってボタンチェックをする
    ''' </summary>
    Private Sub ControlCheckImagePreview(ByVal Ctl As Control)
        ' Saves the current flag so that each recursion level restores its caller's value rather
        ' than forcing False.
        Dim prevLoadFlag As Boolean = _LoadFlag
        Try
            _LoadFlag = True

            For Each Con As Control In Ctl.Controls

                ' VB Like wildcard: any control whose name starts with chkImagePreview. The cast
                ' throws if such a control is not a ComCheckBox.
                If Con.Name Like "chkImagePreview*" Then
                    With CType(Con, ComControl.ComCheckBox)
                        If _Preview Then
                            .Checked = True
                            .Text = "ＯＮ"
                        Else
                            .Checked = False
                            .Text = "ＯＦＦ"
                        End If
                    End With
                End If
                ' Recurses into every child, including non-matching containers, so checkboxes
                ' nested at any depth are reached.
                ControlCheckImagePreview(Con)
            Next Con

        Finally
            ' Restored in Finally, so _LoadFlag is put back even if a cast or control update
            ' throws.
            _LoadFlag = prevLoadFlag
        End Try

    End Sub
    ''' <summary>
    ''' 期別情報の設定
    ''' </summary>
    Private Sub SetGakiInfo()
        ' Fills up to three term panels with the term name and a month-day range built from the
        ' period record found by FindData().
        Dim prd As ComTeacher.TC_PERIOD = C_TCN.L_TC_PERIOD.FindData()

        For i As Integer = 1 To 3

            Dim pnlAct As ComControl.ComHimaSubPanel = Nothing
            Dim lblAct As Label = Nothing

            Select Case i
                Case 1
                    pnlAct = Me.pnlGaki1
                    lblAct = Me.lblGaki1
                Case 2
                    pnlAct = Me.pnlGaki2
                    lblAct = Me.lblGaki2
                Case 3
                    pnlAct = Me.pnlGaki3
                    lblAct = Me.lblGaki3
            End Select

            ' Terms 1 and 2 are always shown. Term 3 is shown only when the first period entry's
            ' Gakisei is 1.
            If i <> 3 OrElse C_TCN.L_TC_PERIOD.LIST(0).Gakisei = 1 Then
                pnlAct.Visible = True
                pnlAct.Title = C_TCN.SyuuanGaki(DBGlobal.G_TC, i).NmGaki

                Dim dtF As Date = New Date
                Dim dtT As Date = New Date

                Dim prdF As String = String.Empty
                Dim prdT As String = String.Empty

                Select Case i
                    Case 1
                        prdF = prd.Period1F
                        prdT = prd.Period1T
                    Case 2
                        prdF = prd.Period2F
                        prdT = prd.Period2T
                    Case 3
                        If prd.Gakisei = 1 Then
                            prdF = prd.Period3F
                            prdT = prd.Period3T
                        End If
                End Select

                If Not String.IsNullOrEmpty(prdF) AndAlso Not String.IsNullOrEmpty(prdT) Then
                    ' Period bounds are read as yyyyMMdd strings and rebuilt as yyyy/MM/dd for
                    ' CDate. A string shorter than 8 characters makes Substring throw.
                    dtF = CDate(prdF.Substring(0, 4) & "/" & prdF.Substring(4, 2) & "/" & prdF.Substring(6, 2))
                    dtT = CDate(prdT.Substring(0, 4) & "/" & prdT.Substring(4, 2) & "/" & prdT.Substring(6, 2))

                    lblAct.Text = (MonthDayString(dtF) & "～" & MonthDayString(dtT))
                Else
                    ' If either bound is missing, the label is blanked instead of showing a half
                    ' range.
                    lblAct.Text = String.Empty
                End If
            Else
                ' A hidden term-3 panel is also cleared, so no text from an earlier display
                ' remains.
                pnlAct.Visible = False
                pnlAct.Title = String.Empty
                lblAct.Text = String.Empty
            End If

        Next

    End Sub

    ''' <summary>
    ''' 出席日数計算処理
    ''' </summary>
    ''' <remarks>
    ''' [2021/12/10] [ComClassの「EQUALITY宣言」を解除、参照ポインターを変更したため、計算パラメーター内容を修正する]
    ''' </remarks>
    Private Sub CalcSyusekiVal()
        ' Recomputes totals for each term listed for the Gakisei in G_TC's info. The monthly pass
        ' follows, and the weekly pass runs last because it adds into the monthly totals.
        For Each KotumuObj As ComSys.SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
            C_CL.L_JD_INFO.CalcSyusekiVal(DBGlobal.G_TC,
                                          C_CL,
                                          KotumuObj.Gaki,
                                          String.Empty)
        Next

        '月別情報の出欠計算
        CalcSyusekiMVal()
        '週（出欠入力行）の出欠情報を月合計に加算
        CalcSyusekiDValToBo()
    End Sub
    ''' <summary>
    ''' 出席日数（月別情報）計算処理
    ''' </summary>
    Private Sub CalcSyusekiMVal()
        ' Recomputes months 1 through 12 for each student of class G_ClassId, one call per student
        ' and month.
        For Each JDBase As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
            For m As Integer = 1 To 12 '月情報で計算
                C_CL.L_JD_INFO_M.CalcSyusekiVal(DBGlobal.G_TC,
                                                C_CL,
                                                m,
                                                JDBase.JidoId)
            Next
        Next
    End Sub
    ''' <summary>
    ''' 週（出欠入力行）の出欠情報を月合計に加算
    ''' </summary>
    Private Sub CalcSyusekiDValToBo()

        ' Calls the weekly calculation for m = 1, 2 and 3 in month mode, passing -1, -1 and an
        ' empty string for the remaining arguments.
        For m As Integer = 1 To 3
            C_CL.L_JD_SYUSSEKI_D.CalcSyusekiVal(C_CL,
                                                m,
                                                -1,
                                                -1,
                                                String.Empty,
                                                ComClass.LIST_JD_SYUSSEKI_D.算出モード.月)
        Next
    End Sub

    ''' <summary>
    ''' Number of blocks after the total block: term count in yearly mode (G_Gaki = 9), otherwise
    ''' the month count for term G_Gaki. Callers loop 0 through this value inclusive.
    ''' </summary>
    Private Function GetLoopCnt() As Integer
        Dim LoopCnt As Integer = 0
        If G_Gaki = 9 Then
            LoopCnt = C_TCN.GakiList.Count
        Else
            LoopCnt = C_TCN.MonthDictionary(G_Gaki).Count
        End If
        Return LoopCnt
    End Function

    Private Function GetSumTitle(ByVal intCnt As Integer) As String

        Dim strRtn As String = String.Empty
        If G_Gaki = 9 Then
            If intCnt = 0 Then
                strRtn = "年　間"
            Else
                strRtn = C_TCN.SyuuanGaki(DBGlobal.G_TC, intCnt).NmGaki
            End If
        Else
            ' In term mode, 0 gives the term's name and n gives the (n-1)th month of that term in
            ' full-width digits plus 月; for example, month 4 becomes "４月".
            If intCnt = 0 Then
                strRtn = C_TCN.SyuuanGaki(DBGlobal.G_TC, G_Gaki).NmGaki
            Else
                '月
                strRtn = StrConv(C_TCN.MonthDictionary(G_Gaki)(intCnt - 1).ToString, VbStrConv.Wide) & "月"
            End If
        End If
        Return strRtn
    End Function

    ''' <summary>
    ''' Writes one student's ten counts into block intCnt of row intRow. It uses the same block
    ''' offset formula as the layout methods, so it must match HeaderCellSetInfo.
    ''' </summary>
    Private Sub DispNisu(ByVal JidoId As String, ByVal intCnt As Integer, ByVal intRow As Integer)
        Dim UpdNisu As Integer = 0
        Dim UpdTeisi As Integer = 0
        Dim UpdKibiki As Integer = 0
        Dim UpdYousyuseki As Integer = 0
        Dim UpdKessekiSum As Integer = 0
        Dim UpdByouki As Integer = 0
        Dim UpdJiko As Integer = 0
        Dim UpdSyuseki As Integer = 0
        Dim UpdChikoku As Integer = 0
        Dim UpdSoutai As Integer = 0

        ' The ten counters start at 0 and are passed to GetNisu for this student and block index.
        ' Their values after the call are what gets written below.
        GetNisu(JidoId, intCnt, UpdNisu, UpdTeisi, UpdKibiki, UpdYousyuseki, UpdKessekiSum, UpdByouki, UpdJiko, UpdSyuseki, UpdChikoku, UpdSoutai)

        Dim intColI As Integer
        ' Block start column. For example, intCnt = 0 targets the total block just right of
        ' COL_JidoNm.
        intColI = COL_JidoNm + (intCnt * COL_SUM_CNT)

        ' Each count goes through gfncZeroEmptyCnvInt before it is stored in its cell.
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Jnichi).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdNisu)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Teishi).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdTeisi)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Kibiki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdKibiki)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_YouSyuseki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdYousyuseki)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Kesseki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdKessekiSum)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Byouki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdByouki)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Jiko).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdJiko)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Syuseki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdSyuseki)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Chikoku).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdChikoku)
        Me.FpSpread.ActiveSheet.Cells(intRow, intColI + COL_Soutai).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(UpdSoutai)

    End Sub

End Class
