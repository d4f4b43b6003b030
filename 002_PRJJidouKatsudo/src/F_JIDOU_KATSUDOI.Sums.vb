' Keeps the "○" tallies of an activity grid current: a count per data row, a count per activity
' column in the sheet's last row, and a grand total where the two meet. When G_Gaki is not 9, or
' is 9 with rdbNenkan1 checked, the work is done on FpSpread1_Sheet1 with ten activity columns.
' Otherwise it is done on FpSpread2_Sheet1, where each activity column is repeated for periods 1,
' 2, 3 and 9, and each period has its own sum column. ControlSum drives the work. It writes row
' totals through GetKoudouSum first, then the column counts, and then calls GetClassKoudouSum,
' which reads those row totals back from the cells. Both helpers test the same layout condition
' again, so it must not change during a call.
Imports FarPoint.Win.Spread
Imports ComSys
Imports ComShare.GL.clsGlobal
Imports ComDB.clsDBMain
Imports ComDB.DBGlobal

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Pass prmRow = -1 to recount every data row and every activity column. Otherwise only row
    ''' prmRow and column prmCol are recounted, while the bottom-row grand total is always rebuilt
    ''' from all rows. Rows from ROW_Title3 + 1 to RowCount - 3 are data. Results go to RowCount -
    ''' 1, and RowCount - 2 is never touched.
    ''' </summary>
    Private Sub ControlSum(ByVal prmRow As Integer, ByVal prmCol As Integer)
        Dim intRow As Integer
        Dim intCol As Integer
        Dim intRowSt As Integer
        Dim intRowEd As Integer
        Dim intColSt As Integer
        Dim intColEd As Integer
        Dim intSupport As Integer

        Dim intGakki As Integer

        Dim intSpdCol As Integer


        ' Single-layout branch. Its test must match the one in GetKoudouSum and GetClassKoudouSum,
        ' or the sums would be read from the other sheet.
        If (G_Gaki <> 9) OrElse (G_Gaki = 9 And rdbNenkan1.Checked = True) Then
            intRowSt = ROW_Title3 + 1
            intRowEd = FpSpread1_Sheet1.RowCount - 3

            ' One changed cell only needs its own row recounted. The column counts and the grand
            ' total below still rescan every row.
            If prmRow <> -1 Then
                intRowSt = prmRow
                intRowEd = prmRow
            End If

            intColSt = COL_Koudou1
            intColEd = COL_Koudou10

            ' The column range is narrowed on prmRow, not on prmCol, so a call with prmRow = -1
            ' recounts all ten columns whatever prmCol is.
            If prmRow <> -1 Then
                intColSt = prmCol
                intColEd = prmCol
            End If


            ' Row totals must be written before GetClassKoudouSum runs, because it adds up these
            ' cells.
            For intRow = intRowSt To intRowEd
                FpSpread1_Sheet1.Cells(intRow, COL_KoudouSum).Value = GetKoudouSum(intRow, G_Gaki)
            Next

            ' Each column count is rebuilt from zero over all data rows, so a cell that changes
            ' from "○" to anything else lowers the count. For example, three rows marked "○" in
            ' COL_Koudou2 put "3" in that column's last-row cell.
            For intCol = intColSt To intColEd
                intSupport = 0

                For intRow = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 3
                    If FpSpread1_Sheet1.Cells(intRow, intCol).Text = "○" Then
                        intSupport = intSupport + 1
                    End If
                Next intRow

                FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount - 1, intCol).Value = intSupport.ToString()
            Next

            ' G_Gaki is passed, but the single-layout branch of GetClassKoudouSum ignores the
            ' period and sums COL_KoudouSum over all data rows.
            FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount - 1, COL_KoudouSum).Value = GetClassKoudouSum(G_Gaki)

        Else
            ' Two-sheet branch. Row and column narrowing follow the same prmRow rules as the
            ' single layout, over the span from COL_Koudou1_1 to COL_Koudou10_9.
            intRowSt = ROW_Title3 + 1
            intRowEd = FpSpread2_Sheet1.RowCount - 3

            If prmRow <> -1 Then
                intRowSt = prmRow
                intRowEd = prmRow
            End If

            intColSt = COL_Koudou1_1
            intColEd = COL_Koudou10_9

            If prmRow <> -1 Then
                intColSt = prmCol
                intColEd = prmCol
            End If

            ' intSpdCol limits the row and class sums to the period that owns prmCol. If prmCol is
            ' -1 or matches none of the listed columns, it stays -1 and periods 1, 2, 3 and 9 are
            ' all refreshed. Example: prmRow = 5 and prmCol = COL_Koudou4_2 give intSpdCol = 2, so
            ' only COL_KoudouSum_2 of row 5 and the period-2 grand total are rewritten.
            intSpdCol = -1
            If prmCol <> -1 Then
                Select Case prmCol
                    Case COL_Koudou1_1, _
                         COL_Koudou2_1, _
                         COL_Koudou3_1, _
                         COL_Koudou4_1, _
                         COL_Koudou5_1, _
                         COL_Koudou6_1, _
                         COL_Koudou7_1, _
                         COL_Koudou8_1, _
                         COL_Koudou9_1, _
                         COL_Koudou10_1
                        intSpdCol = 1
                    Case COL_Koudou1_2, _
                         COL_Koudou2_2, _
                         COL_Koudou3_2, _
                         COL_Koudou4_2, _
                         COL_Koudou5_2, _
                         COL_Koudou6_2, _
                         COL_Koudou7_2, _
                         COL_Koudou8_2, _
                         COL_Koudou9_2, _
                         COL_Koudou10_2
                        intSpdCol = 2
                    Case COL_Koudou1_3, _
                         COL_Koudou2_3, _
                         COL_Koudou3_3, _
                         COL_Koudou4_3, _
                         COL_Koudou5_3, _
                         COL_Koudou6_3, _
                         COL_Koudou7_3, _
                         COL_Koudou8_3, _
                         COL_Koudou9_3, _
                         COL_Koudou10_3
                        intSpdCol = 3
                    Case COL_Koudou1_9, _
                         COL_Koudou2_9, _
                         COL_Koudou3_9, _
                         COL_Koudou4_9, _
                         COL_Koudou5_9, _
                         COL_Koudou6_9, _
                         COL_Koudou7_9, _
                         COL_Koudou8_9, _
                         COL_Koudou9_9, _
                         COL_Koudou10_9
                        intSpdCol = 9
                End Select
            End If

            For intRow = intRowSt To intRowEd
                For intGakki = 1 To 9
                    ' Only periods 1, 2, 3 and 9 have columns on this sheet, so 4 through 8 are
                    ' skipped.
                    If 4 <= intGakki AndAlso intGakki <= 8 Then
                        Continue For
                    End If

                    ' When a single column changed, the sums of the other periods cannot have
                    ' moved, so they are left as they are.
                    If intSpdCol <> -1 AndAlso intGakki <> intSpdCol Then
                        Continue For
                    End If

                    Select Case intGakki
                        Case 1
                            FpSpread2_Sheet1.Cells(intRow, COL_KoudouSum_1).Value = GetKoudouSum(intRow, intGakki)
                        Case 2
                            FpSpread2_Sheet1.Cells(intRow, COL_KoudouSum_2).Value = GetKoudouSum(intRow, intGakki)
                        Case 3
                            Dim udtSY_GAKI As SY_GAKI
                            ' Period 3 is written only when the G_SY.L_SY_GAKI lookup for the
                            ' current Gakisei and period 3 returns a record whose Gaki is 3. If it
                            ' does not, COL_KoudouSum_3 keeps whatever it held.
                            udtSY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, 3)
                            If udtSY_GAKI.Gaki <> 3 Then
                                Continue For
                            End If
                            FpSpread2_Sheet1.Cells(intRow, COL_KoudouSum_3).Value = GetKoudouSum(intRow, intGakki)
                        Case 9
                            FpSpread2_Sheet1.Cells(intRow, COL_KoudouSum_9).Value = GetKoudouSum(intRow, intGakki)
                    End Select
                Next intGakki
            Next

            ' Column counts run over every index from intColSt to intColEd. With no narrowing,
            ' that is the whole span from COL_Koudou1_1 to COL_Koudou10_9.
            For intCol = intColSt To intColEd
                intSupport = 0

                For intRow = ROW_Title3 + 1 To FpSpread2_Sheet1.RowCount - 3
                    If FpSpread2_Sheet1.Cells(intRow, intCol).Text = "○" Then
                        intSupport = intSupport + 1
                    End If
                Next intRow

                ' Counts for the ten period-3 activity columns face the same period-3 lookup as
                ' the period-3 row sums. Counts for every other column are always written.
                If intCol <> COL_Koudou1_3 AndAlso _
                   intCol <> COL_Koudou2_3 AndAlso _
                   intCol <> COL_Koudou3_3 AndAlso _
                   intCol <> COL_Koudou4_3 AndAlso _
                   intCol <> COL_Koudou5_3 AndAlso _
                   intCol <> COL_Koudou6_3 AndAlso _
                   intCol <> COL_Koudou7_3 AndAlso _
                   intCol <> COL_Koudou8_3 AndAlso _
                   intCol <> COL_Koudou9_3 AndAlso _
                   intCol <> COL_Koudou10_3 Then

                    FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, intCol).Value = intSupport.ToString()
                Else
                    Dim udtSY_GAKI As SY_GAKI
                    udtSY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, 3)
                    If udtSY_GAKI.Gaki = 3 Then
                        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, intCol).Value = intSupport.ToString()
                    End If
                End If
            Next

            ' The grand totals per period follow the same skip rules as the row sums above. Each
            ' one therefore reads only sum cells that the same rules allowed to be written.
            For intGakki = 1 To 9
                If 4 <= intGakki AndAlso intGakki <= 8 Then
                    Continue For
                End If

                If intSpdCol <> -1 AndAlso intGakki <> intSpdCol Then
                    Continue For
                End If

                Select Case intGakki
                    Case 1
                        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_KoudouSum_1).Value = GetClassKoudouSum(intGakki)
                    Case 2
                        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_KoudouSum_2).Value = GetClassKoudouSum(intGakki)
                    Case 3
                        Dim udtSY_GAKI As SY_GAKI
                        udtSY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, 3)
                        If udtSY_GAKI.Gaki <> 3 Then
                            Continue For
                        End If
                        ' This adds up COL_KoudouSum_3 over all data rows. Any row in that column
                        ' that was never filled must still hold integer text for the sum to work.
                        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_KoudouSum_3).Value = GetClassKoudouSum(intGakki)
                    Case 9
                        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_KoudouSum_9).Value = GetClassKoudouSum(intGakki)
                End Select
            Next

        End If

    End Sub

    ''' <summary>
    ''' Returns how many of the ten activity columns in row intRow hold exactly "○". The result is 0
    ''' to 10. Gaki picks the period column set only on the two-sheet layout, and the single layout
    ''' ignores it. On the two-sheet layout, a Gaki other than 1, 2, 3 or 9 matches no case and
    ''' returns 0.
    ''' </summary>
    Private Function GetKoudouSum(ByVal intRow As Integer, ByVal Gaki As Integer) As Integer
        Dim intSUm As Integer = 0

        ' Same layout test as in ControlSum, so the count is taken from the sheet that ControlSum
        ' is writing to.
        If (G_Gaki <> 9) OrElse (G_Gaki = 9 And rdbNenkan1.Checked = True) Then
            ' Matching is an exact text comparison, so any other mark or a blank is not counted.
            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou1).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou2).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou3).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou4).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou5).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou6).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou7).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou8).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou9).Text = "○" Then
                intSUm = intSUm + 1
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Koudou10).Text = "○" Then
                intSUm = intSUm + 1
            End If
        Else
            ' Each case checks the ten activity columns that carry that period's suffix. For
            ' example, Gaki = 2 reads COL_Koudou1_2 through COL_Koudou10_2.
            Select Case Gaki
                Case 1

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou1_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou2_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou3_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou4_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou5_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou6_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou7_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou8_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou9_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou10_1).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                Case 2

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou1_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou2_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou3_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou4_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou5_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou6_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou7_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou8_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou9_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou10_2).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                Case 3

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou1_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou2_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou3_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou4_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou5_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou6_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou7_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou8_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou9_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou10_3).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                Case 9

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou1_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou2_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou3_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou4_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou5_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou6_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou7_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou8_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou9_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If

                    If FpSpread2_Sheet1.Cells(intRow, COL_Koudou10_9).Text = "○" Then
                        intSUm = intSUm + 1
                    End If
            End Select
        End If
        Return intSUm
    End Function

    ''' <summary>
    ''' Returns the grand total by adding up the row-total cells that ControlSum has already
    ''' written, not by recounting marks. Every data row's sum cell for the chosen layout and period
    ''' must hold text that CInt can convert. CInt throws on blank or non-numeric text, so the row
    ''' totals must be filled in before this is called.
    ''' </summary>
    Private Function GetClassKoudouSum(ByVal Gaki As Integer) As Integer
        Dim intSUm As Integer = 0
        Dim intRow As Integer

        ' Here the period is ignored, and only COL_KoudouSum of FpSpread1_Sheet1 is read.
        If (G_Gaki <> 9) OrElse (G_Gaki = 9 And rdbNenkan1.Checked = True) Then
            For intRow = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 3
                intSUm = intSUm + CInt(FpSpread1_Sheet1.Cells(intRow, COL_KoudouSum).Text)
            Next
        Else
            ' The rows scanned are the same data-row range that ControlSum uses, so the total
            ' covers exactly the rows whose sums it maintains. Example: row sums of 2, 0 and 5 in
            ' COL_KoudouSum_1 give 7 for Gaki = 1.
            For intRow = ROW_Title3 + 1 To FpSpread2_Sheet1.RowCount - 3
                Select Case Gaki
                    Case 1
                        intSUm = intSUm + CInt(FpSpread2_Sheet1.Cells(intRow, COL_KoudouSum_1).Text)
                    Case 2
                        intSUm = intSUm + CInt(FpSpread2_Sheet1.Cells(intRow, COL_KoudouSum_2).Text)
                    Case 3
                        intSUm = intSUm + CInt(FpSpread2_Sheet1.Cells(intRow, COL_KoudouSum_3).Text)
                    Case 9
                        intSUm = intSUm + CInt(FpSpread2_Sheet1.Cells(intRow, COL_KoudouSum_9).Text)
                End Select
            Next
        End If

        ' A Gaki outside 1, 2, 3 and 9 on the two-sheet layout matches no case, so 0 is returned.
        Return intSUm

    End Function

End Class
