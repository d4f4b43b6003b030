' Builds the attendance-summary spreadsheet for one term and the class-name header text, as part
' of the print class. PrintGakiSpreadSet sizes the sheet and lays out one block of columns for the
' term total, followed by one block per month. It calls SetSumItemGaki once per block to fill the
' row-1 item labels and to move the shared column cursor forward. It also records page-break
' columns in _BreakCol for later printing. The remaining functions read the print-default
' settings: one remaps settings fields, and two build the class-name string.
Imports System.Drawing
Imports System.Windows.Forms
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document

Partial Public Class clsSyuketsuPrint

#Region "プロパティ"

#End Region

#Region "PrintGakiSpreadSet スプレッドシート特集処理"
    ''' <summary>
    ''' スプレッドシート形式期間指定時用のスプレッドシート設定処理
    ''' </summary>
    ''' <param name="prmGaki">学期</param>
    ''' <param name="staMonth"></param>
    ''' <param name="endMonth"></param>
    Private Sub PrintGakiSpreadSet(prmGaki As Integer, staMonth As Integer, endMonth As Integer)
        ' intCol is the running column cursor; SetSumItemGaki advances it ByRef past each block it
        ' fills.
        Dim intRow As Integer = 0
        Dim intCol As Integer = 0
        Dim intCount As Integer = 0
        Dim intBreakCol As Integer = 0

        '行間ページ設定はピッチ設定でなくページ設定から半角文字中心で指定されているのでその座標と合わせる
        Dim intTateHead As Integer = 2     '列タイトルの行数
        Dim intYokoHead As Integer = 2     '生徒番号〜出席番号の列数
        Dim intRowCount As Integer = C_CL.L_JD_BASE.LIST.Count + intTateHead           '行数
        ' The +1 adds the term-total block in front of the months. For example, months 1 to 3 give
        ' (3+1)*_SumColNum+2 columns. This only fits if _SumColNum equals the number of columns
        ' SetSumItemGaki writes per block: 10 when S08 is "1", otherwise 8.
        Dim intColCount As Integer = ((endMonth - staMonth) + 1 + 1) * _SumColNum + intYokoHead  '列数  後ろに合計分を表示するために＋１

        intCol = intYokoHead

        _FpSpread.ActiveSheet.RowCount = intRowCount
        _FpSpread.ActiveSheet.ColumnCount = intColCount

        ' The two header rows and the two identifying columns are frozen so they stay visible
        ' while scrolling.
        _FpSpread.ActiveSheet.FrozenRowCount = intTateHead
        _FpSpread.ActiveSheet.FrozenColumnCount = intYokoHead

        '学期
        _FpSpread.CustomCellSetText(0, intCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.Horizontal, False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)
        ' Row 0 carries the block title spanning all the item columns, and row 1 gets the
        ' individual item labels.
        _FpSpread.ActiveSheet.Cells(0, intCol).Value = C_TCN.SyuuanGaki(C_TC, prmGaki).NmGaki
        _FpSpread.ActiveSheet.Cells(0, intCol).ColumnSpan = _SumColNum

        SetSumItemGaki(intCol)

        intCount += 1
        ' intCount is 1 here, so the term block alone never triggers a break; the check only keeps
        ' the counting rule the same as in the loop.
        If intCount Mod 4 = 0 Then
            ReDim Preserve _BreakCol(intBreakCol)
            _BreakCol(intBreakCol) = intCol
            intBreakCol = intBreakCol + 1
        End If

        '月
        Dim intMonth As Integer
        '学期の月が3月から始まる前提での抽出
        For i As Integer = staMonth To endMonth
            ' A month index maps to a calendar month by adding 3 and wrapping past 12. For
            ' example, i=1 gives April and i=10 gives 13-12 = January.
            intMonth = i + 3
            If intMonth > 12 Then
                intMonth = intMonth - 12
            End If
            _FpSpread.CustomCellSetText(0, intCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.Horizontal, False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)
            _FpSpread.ActiveSheet.Cells(0, intCol).Value = intMonth.ToString() & "月"
            _FpSpread.ActiveSheet.Cells(0, intCol).ColumnSpan = _SumColNum

            SetSumItemGaki(intCol)

            intCount += 1
            ' A break is recorded after every fourth block, counting the term block, except after
            ' the last month. Because intCol has already moved past the block, the stored value is
            ' the first column of the next block. With staMonth=1, the break falls before the
            ' block for i=4.
            If i <> endMonth Then
                If intCount Mod 4 = 0 Then
                    '改ページバッファ格納行番号をとっておく　１行目にキャッシュしないと実際に改ページされる行の前の行にカーソルがある状態なのでコケる　カーソルがない、もしくは実際に改ページされる行にカーソルがある状態でないと改ページが行われませんので
                    ReDim Preserve _BreakCol(intBreakCol)
                    _BreakCol(intBreakCol) = intCol
                    intBreakCol = intBreakCol + 1
                End If
            End If
        Next

        ' Data rows start below the headers: column 0 is right-aligned, column 1 is left-aligned,
        ' and all item columns are right-aligned.
        _FpSpread.CustomCellSetText(intTateHead, 0, _FpSpread.ActiveSheet.RowCount - 1, 0, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.Horizontal, False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)
        _FpSpread.CustomCellSetText(intTateHead, 1, _FpSpread.ActiveSheet.RowCount - 1, 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.Horizontal, False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)
        _FpSpread.CustomCellSetText(intTateHead, intYokoHead, _FpSpread.ActiveSheet.RowCount - 1, _FpSpread.ActiveSheet.ColumnCount - 1, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.Horizontal, False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)

        _FpSpread.ActiveSheet.Rows(intTateHead, _FpSpread.ActiveSheet.RowCount - 1).Height = 20
        _FpSpread.ActiveSheet.Columns(intYokoHead, _FpSpread.ActiveSheet.ColumnCount - 1).Width = 23

        '背景色
        _FpSpread.ActiveSheet.Cells(0, 0, intTateHead - 1, _FpSpread.ActiveSheet.ColumnCount - 1).BackColor = ComShare.CS.clsCst.Color_ヘッダ
        _FpSpread.ActiveSheet.AlternatingRows(1).BackColor = ComShare.CS.clsCst.Color_Alternate

        '枠線
        _FpSpread.CustomCellSetLineOnly(0, 0, intTateHead - 1, 0, Color.Black, 1, False, False, True, False)
        _FpSpread.CustomCellSetLineOnly(0, 1, _FpSpread.ActiveSheet.RowCount - 1, 1, Color.Black, 1, False, False, True, False)
        _FpSpread.CustomCellSetLineOnly(0, 0, 0, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
        _FpSpread.CustomCellSetLineOnly(1, 0, 1, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
    End Sub
#End Region

#Region "SetSumItemGaki 合計項目設定"

    ''' <summary>
    ''' 合計項目設定
    ''' </summary>
    ''' <param name="intCol"></param>
    Private Sub SetSumItemGaki(ByRef intCol As Integer)
        ' Writes up to ten vertical item labels on row 1, starting at intCol, and leaves intCol
        ' just past the last one written.
        Dim dblFontSize As Single
        For i As Integer = 1 To 10
            ' Items 6 and 7 are the illness/accident breakdown. They get columns only when S08 is
            ' "1"; otherwise the block is two columns narrower.
            If _TC_PRINT_DEFAULT.S08 = "1" OrElse (i <> 6 AndAlso i <> 7) Then    '期間指定形式
                dblFontSize = 9.75
                ' Item 4 has the longest label, so it uses a slightly smaller font.
                If i = 4 Then
                    dblFontSize = 9
                End If
                _FpSpread.CustomCellSetVertical(1, intCol, CellHorizontalAlignment.Center, False, False, "ＭＳ ゴシック", dblFontSize, FontStyle.Regular, ImeMode.Disable, True, False)
                Select Case i
                    Case 1
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "授業日数"
                    Case 2
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "出席停止"
                    Case 3
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "忌引"
                    Case 4
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "要出席日数"
                    Case 5
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "欠席日数"
                    Case 6
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "（病気）"
                    Case 7
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "（事故）"
                    Case 8
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "出席日数"
                    Case 9
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "（遅刻）"
                    Case 10
                        _FpSpread.ActiveSheet.Cells(1, intCol).Value = "（早退）"
                End Select

                ' A full-height line closes each group of items. Item 5 closes the absence group
                ' when there is no breakdown, and item 7 closes it when the breakdown columns are
                ' shown.
                If i = 4 OrElse (i = 5 AndAlso _TC_PRINT_DEFAULT.S08 <> "1") OrElse (i = 7 AndAlso _TC_PRINT_DEFAULT.S08 = "1") OrElse i = 8 OrElse i = 10 Then       '要出席 欠席
                    _FpSpread.CustomCellSetLineOnly(0, intCol, _FpSpread.ActiveSheet.RowCount - 1, intCol, Color.Black, 1, False, False, True, False)
                End If
                If i = 1 Then       '他のデータ項目でやっているので合わせる
                    _FpSpread.CustomCellSetLineOnly(0, intCol, 0, intCol, Color.Black, 1, False, False, True, False)
                End If

                ' The cursor advances only for items actually written, so skipped items leave no
                ' empty columns.
                intCol = intCol + 1
            End If
        Next
    End Sub

#End Region

#Region "ChangeSyuketsuBoKenin 出欠簿登録の設定を書き換える"
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="TC_PRINT_DEFAULT"></param>
    ''' <returns></returns>
    Public Function ChangeSyuketsuBoKenin(TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT) As ComTeacher.TC_PRINT_DEFAULT
        ' Builds a fresh settings object whose S01 to S06 come from S10 to S15 of the input; every
        ' other field keeps its default. Settings stored in the later slots can then be passed to
        ' code that reads S01 to S06, such as GetClassName.
        Dim ret As New ComTeacher.TC_PRINT_DEFAULT
        ret.S01 = TC_PRINT_DEFAULT.S10
        ret.S02 = TC_PRINT_DEFAULT.S11
        ret.S03 = TC_PRINT_DEFAULT.S12
        ret.S04 = TC_PRINT_DEFAULT.S13
        ret.S05 = TC_PRINT_DEFAULT.S14
        ret.S06 = TC_PRINT_DEFAULT.S15

        Return ret

    End Function
#End Region

#Region "GetClassName 組名表記(文字列出力)"
    ''' <summary>
    ''' ヘッダー情報の組名表記の設定より組名称を取得
    ''' </summary>
    ''' <param name="TC_PRINT_DEFAULT"></param>
    ''' <returns>組名文字列</returns>
    Public Function GetClassName(TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT) As String
        ' The result is assembled in order: the optional S03 prefix when S02 is "1", then year and
        ' class, then the optional S05 name. For example, Nen=2, Kumi="3", S02="0", S04="1" and
        ' S05="A" give "2 年 3 組 A".
        Dim ret As String

        ret = String.Empty

        '年度表記
        If TC_PRINT_DEFAULT.S02 = "1" Then
            ret &= TC_PRINT_DEFAULT.S03
        End If

        If Not String.IsNullOrEmpty(ret) Then
            ret &= " "
        End If

        '年組
        ret = ret & C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

        '組名称
        If TC_PRINT_DEFAULT.S04 = "1" AndAlso Not String.IsNullOrEmpty(TC_PRINT_DEFAULT.S05) Then
            If Not String.IsNullOrEmpty(ret) Then
                ret &= " "
            End If
            ret &= TC_PRINT_DEFAULT.S05
        End If

        Return ret

    End Function

    ''' <summary>
    ''' ヘッダー情報の組名表記の設定より組名称を取得
    ''' </summary>
    ''' <param name="prmCL"></param>
    ''' <param name="TC_PRINT_DEFAULT"></param>
    ''' <returns>組名文字列</returns>
    Public Shared Function GetClassNameEx(prmCL As ComClass.CL, TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT) As String
        ' Uses the same assembly rules as GetClassName, but it is Shared and reads the year and
        ' class from the prmCL argument instead of the instance's C_CL, so it can be called
        ' without an instance.
        Dim ret As String

        ret = String.Empty

        '年度表記
        If TC_PRINT_DEFAULT.S02 = "1" Then
            ret &= TC_PRINT_DEFAULT.S03
        End If

        If Not String.IsNullOrEmpty(ret) Then
            ret &= " "
        End If

        '年組
        ret = ret & prmCL.D_CL_INFO.Nen.ToString & " 年 " & prmCL.D_CL_INFO.Kumi & " 組"

        '組名称
        If TC_PRINT_DEFAULT.S04 = "1" AndAlso Not String.IsNullOrEmpty(TC_PRINT_DEFAULT.S05) Then
            If Not String.IsNullOrEmpty(ret) Then
                ret &= " "
            End If
            ret &= TC_PRINT_DEFAULT.S05
        End If

        Return ret

    End Function
#End Region


End Class
