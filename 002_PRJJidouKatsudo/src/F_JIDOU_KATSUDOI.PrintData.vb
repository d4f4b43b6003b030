' Builds the data for a printed report of this class's students, and sets up the print settings
' record that goes with it. GetPrintData makes one DataTable row per student returned for
' G_ClassId. Each row holds stored per-student values from JD_INFO, a total read from the matching
' student row of the on-screen sheet, and class-level values copied from the sheet's last row. One
' test on G_Gaki and rdbNenkan1 chooses the layout: single-term columns filled from FpSpread1, or
' columns for terms 1, 2, 3 and 9 filled from FpSpread2. GetPrintData and GetKoudouSumCellValue
' both repeat that test. SetTC_PRINT_DEFAULT loads the form's print-default record and writes the
' teacher, title and cursor choice into it.
Option Strict Off
Option Explicit On
Imports ComClass
Imports ComClass.CL_ClassInfo
Imports ComShare.GL.clsGlobal
Imports ComTeacher
Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Returns a new table and does not save anything. Its column set and its row-filling code must
    ''' use the same layout test. Assigning to a DataRow column name that was never added throws
    ''' ArgumentException, so a change to one branch needs the same change in the other.
    ''' </summary>
    Private Function GetPrintData() As DataTable

        Dim dt As DataTable
        dt = New DataTable()

        ' All columns are strings, including the student number. Values from JD_INFO and the sheet
        ' end up stored as text whatever their source type.
        dt.Columns.Add("MeiboNo", Type.GetType("System.String"))
        dt.Columns.Add("JidoNm", Type.GetType("System.String"))

        ' A single-term layout is used when G_Gaki is anything other than 9, or when it is 9 and
        ' rdbNenkan1 is checked. Otherwise G_Gaki is 9 with the other option selected, and the
        ' multi-term layout below is built.
        If G_Gaki <> 9 OrElse (G_Gaki = 9 And rdbNenkan1.Checked = True) Then

            ' Koudou1 to Koudou10 and KoudouSum hold one student's values for the single term. The
            ' ClassKoudou set holds the class-level values that every row repeats.
            dt.Columns.Add("Koudou1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou4", Type.GetType("System.String"))
            dt.Columns.Add("Koudou5", Type.GetType("System.String"))
            dt.Columns.Add("Koudou6", Type.GetType("System.String"))
            dt.Columns.Add("Koudou7", Type.GetType("System.String"))
            dt.Columns.Add("Koudou8", Type.GetType("System.String"))
            dt.Columns.Add("Koudou9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou10", Type.GetType("System.String"))
            dt.Columns.Add("KoudouSum", Type.GetType("System.String"))
            '----------------------------------------------------------------------------------------------------------------------------------------------------------
            dt.Columns.Add("ClassKoudou1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou4", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou5", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou6", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou7", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou8", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou10", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudouSum", Type.GetType("System.String"))
            '----------------------------------------------------------------------------------------------------------------------------------------------------------
        Else

            ' The columns come in blocks suffixed _1, _2, _3 and _9, one block per term read in
            ' the row loop. The loop builds these names at run time, for example "Koudou3_" &
            ' 2.ToString gives "Koudou3_2", so these names must stay in that exact pattern.
            dt.Columns.Add("Koudou1_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou2_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou3_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou4_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou5_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou6_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou7_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou8_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou9_1", Type.GetType("System.String"))
            dt.Columns.Add("Koudou10_1", Type.GetType("System.String"))
            dt.Columns.Add("KoudouSum_1", Type.GetType("System.String"))

            dt.Columns.Add("Koudou1_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou2_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou3_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou4_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou5_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou6_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou7_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou8_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou9_2", Type.GetType("System.String"))
            dt.Columns.Add("Koudou10_2", Type.GetType("System.String"))
            dt.Columns.Add("KoudouSum_2", Type.GetType("System.String"))

            dt.Columns.Add("Koudou1_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou2_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou3_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou4_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou5_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou6_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou7_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou8_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou9_3", Type.GetType("System.String"))
            dt.Columns.Add("Koudou10_3", Type.GetType("System.String"))
            dt.Columns.Add("KoudouSum_3", Type.GetType("System.String"))

            dt.Columns.Add("Koudou1_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou2_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou3_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou4_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou5_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou6_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou7_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou8_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou9_9", Type.GetType("System.String"))
            dt.Columns.Add("Koudou10_9", Type.GetType("System.String"))
            dt.Columns.Add("KoudouSum_9", Type.GetType("System.String"))
            '----------------------------------------------------------------------------------------------------------------------------------------------------------
            dt.Columns.Add("ClassKoudou1_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou2_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou3_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou4_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou5_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou6_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou7_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou8_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou9_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou10_1", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudouSum_1", Type.GetType("System.String"))

            dt.Columns.Add("ClassKoudou1_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou2_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou3_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou4_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou5_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou6_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou7_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou8_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou9_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou10_2", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudouSum_2", Type.GetType("System.String"))

            dt.Columns.Add("ClassKoudou1_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou2_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou3_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou4_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou5_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou6_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou7_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou8_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou9_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou10_3", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudouSum_3", Type.GetType("System.String"))

            dt.Columns.Add("ClassKoudou1_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou2_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou3_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou4_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou5_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou6_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou7_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou8_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou9_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudou10_9", Type.GetType("System.String"))
            dt.Columns.Add("ClassKoudouSum_9", Type.GetType("System.String"))
            '----------------------------------------------------------------------------------------------------------------------------------------------------------
        End If


        ' Rows are added in the order FindList returns students for the current class. If no
        ' students are returned, the table still has all its columns but no rows.
        For Each jdbase As JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)

            ' This skip applies only in the start mode named here. It drops a student whose TenFlg
            ' is 1 when chkTenFlg is checked; in any other mode every student is printed.
            If _ExecMode = 起動モード.校務支援連携_指導要録 Then
                If chkTenFlg.Checked = True AndAlso jdbase.TenFlg = 1 Then Continue For
            End If

            Dim tmprow As DataRow
            ' NewRow gives a row with this table's columns, but the row is not part of the table
            ' until Rows.Add at the end of the loop body.
            tmprow = dt.NewRow

            tmprow("MeiboNo") = ComShare.clsUtil.gfncEmptyCnvInt(jdbase.MeiboNo)
            '----------------------------------------------------------------------------------------------------------------------------------------------------------
            tmprow("JidoNm") = jdbase.Name
            '----------------------------------------------------------------------------------------------------------------------------------------------------------
            If G_Gaki <> 9 OrElse (G_Gaki = 9 And rdbNenkan1.Checked = True) Then
                ' This is the same layout test as the one that built the columns, so the names
                ' written below exist. The JD_INFO record is used without a check, so FindData
                ' must return one for this student and G_Gaki.
                Dim jdInfo As JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, jdbase.JidoId)
                tmprow("Koudou1") = jdInfo.Koudou1
                tmprow("Koudou2") = jdInfo.Koudou2
                tmprow("Koudou3") = jdInfo.Koudou3
                tmprow("Koudou4") = jdInfo.Koudou4
                tmprow("Koudou5") = jdInfo.Koudou5
                tmprow("Koudou6") = jdInfo.Koudou6
                tmprow("Koudou7") = jdInfo.Koudou7
                tmprow("Koudou8") = jdInfo.Koudou8
                tmprow("Koudou9") = jdInfo.Koudou9
                tmprow("Koudou10") = jdInfo.Koudou10
                ' The total is taken from the student's row on FpSpread1, not from the stored
                ' record. That way the printed sum matches what the screen currently shows.
                tmprow("KoudouSum") = GetKoudouSumCellValue(jdbase.JidoId, G_Gaki) '-- 学期別行動を含めた値を取得  231024
                '----------------------------------------------------------------------------------------------------------------------------------------------------------
                tmprow("ClassKoudou1") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou1).Text
                ' This line and the one above read the sheet's last row (RowCount - 1). The
                ' class-level values are therefore identical in every student's row and depend on
                ' that row being the class line.
                tmprow("ClassKoudou2") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou2).Text
                tmprow("ClassKoudou3") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou3).Text
                tmprow("ClassKoudou4") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou4).Text
                tmprow("ClassKoudou5") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou5).Text
                tmprow("ClassKoudou6") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou6).Text
                tmprow("ClassKoudou7") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou7).Text
                tmprow("ClassKoudou8") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou8).Text
                tmprow("ClassKoudou9") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou9).Text
                tmprow("ClassKoudou10") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_Koudou10).Text
                tmprow("ClassKoudouSum") = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount() - 1, COL_KoudouSum).Text
                '----------------------------------------------------------------------------------------------------------------------------------------------------------
            Else
                ' The loop runs cnt through 1 to 9, and the skip drops 4 to 8. That leaves exactly
                ' 1, 2, 3 and 9, the four suffixes the columns were created with.
                For cnt As Integer = 1 To 9
                    If 4 <= cnt And cnt <= 8 Then Continue For

                    ' Each kept term gets its own JD_INFO lookup. A record must exist for every
                    ' student for terms 1, 2, 3 and 9.
                    Dim jdInfo As JD_INFO = C_CL.L_JD_INFO.FindData(cnt, jdbase.JidoId)
                    tmprow("Koudou1_" & cnt.ToString) = jdInfo.Koudou1
                    tmprow("Koudou2_" & cnt.ToString) = jdInfo.Koudou2
                    tmprow("Koudou3_" & cnt.ToString) = jdInfo.Koudou3
                    tmprow("Koudou4_" & cnt.ToString) = jdInfo.Koudou4
                    tmprow("Koudou5_" & cnt.ToString) = jdInfo.Koudou5
                    tmprow("Koudou6_" & cnt.ToString) = jdInfo.Koudou6
                    tmprow("Koudou7_" & cnt.ToString) = jdInfo.Koudou7
                    tmprow("Koudou8_" & cnt.ToString) = jdInfo.Koudou8
                    tmprow("Koudou9_" & cnt.ToString) = jdInfo.Koudou9
                    tmprow("Koudou10_" & cnt.ToString) = jdInfo.Koudou10
                    ' For term cnt, the total is read from the column of that student's FpSpread2
                    ' row that GetKoudouSumCellValue chooses for cnt. For example, cnt = 2 reads
                    ' COL_KoudouSum_2 into KoudouSum_2.
                    tmprow("KoudouSum_" & cnt.ToString) = GetKoudouSumCellValue(jdbase.JidoId, cnt) '-- 学期別行動を含めた値を取得  231024
                    '----------------------------------------------------------------------------------------------------------------------------------------------------------

                    Select Case cnt
                        ' Only the block for the current cnt is written on each pass. After all
                        ' four passes, every class-level column is filled from FpSpread2's last
                        ' row.
                        Case 1
                            tmprow("ClassKoudou1_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou1_1).Text
                            tmprow("ClassKoudou2_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou2_1).Text
                            tmprow("ClassKoudou3_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou3_1).Text
                            tmprow("ClassKoudou4_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou4_1).Text
                            tmprow("ClassKoudou5_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou5_1).Text
                            tmprow("ClassKoudou6_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou6_1).Text
                            tmprow("ClassKoudou7_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou7_1).Text
                            tmprow("ClassKoudou8_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou8_1).Text
                            tmprow("ClassKoudou9_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou9_1).Text
                            tmprow("ClassKoudou10_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou10_1).Text
                            tmprow("ClassKoudouSum_1") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_KoudouSum_1).Text

                        Case 2

                            tmprow("ClassKoudou1_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou1_2).Text
                            tmprow("ClassKoudou2_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou2_2).Text
                            tmprow("ClassKoudou3_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou3_2).Text
                            tmprow("ClassKoudou4_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou4_2).Text
                            tmprow("ClassKoudou5_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou5_2).Text
                            tmprow("ClassKoudou6_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou6_2).Text
                            tmprow("ClassKoudou7_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou7_2).Text
                            tmprow("ClassKoudou8_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou8_2).Text
                            tmprow("ClassKoudou9_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou9_2).Text
                            tmprow("ClassKoudou10_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou10_2).Text
                            tmprow("ClassKoudouSum_2") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_KoudouSum_2).Text
                        Case 3
                            tmprow("ClassKoudou1_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou1_3).Text
                            tmprow("ClassKoudou2_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou2_3).Text
                            tmprow("ClassKoudou3_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou3_3).Text
                            tmprow("ClassKoudou4_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou4_3).Text
                            tmprow("ClassKoudou5_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou5_3).Text
                            tmprow("ClassKoudou6_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou6_3).Text
                            tmprow("ClassKoudou7_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou7_3).Text
                            tmprow("ClassKoudou8_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou8_3).Text
                            tmprow("ClassKoudou9_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou9_3).Text
                            tmprow("ClassKoudou10_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou10_3).Text
                            tmprow("ClassKoudouSum_3") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_KoudouSum_3).Text
                        Case 9
                            tmprow("ClassKoudou1_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou1_9).Text
                            tmprow("ClassKoudou2_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou2_9).Text
                            tmprow("ClassKoudou3_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou3_9).Text
                            tmprow("ClassKoudou4_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou4_9).Text
                            tmprow("ClassKoudou5_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou5_9).Text
                            tmprow("ClassKoudou6_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou6_9).Text
                            tmprow("ClassKoudou7_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou7_9).Text
                            tmprow("ClassKoudou8_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou8_9).Text
                            tmprow("ClassKoudou9_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou9_9).Text
                            tmprow("ClassKoudou10_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_Koudou10_9).Text
                            tmprow("ClassKoudouSum_9") = FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount() - 1, COL_KoudouSum_9).Text
                    End Select
                Next
                '----------------------------------------------------------------------------------------------------------------------------------------------------------
            End If

            ' The row joins the table only here, after all of its columns for the chosen layout
            ' have been assigned.
            dt.Rows.Add(tmprow)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Finds a student's total on the visible sheet by matching JidoId. In the single-term layout
    ''' the Gaki argument is ignored and COL_KoudouSum on FpSpread1 is read.
    ''' </summary>
    Private Function GetKoudouSumCellValue(JidoId As String, Gaki As Integer) As String

        ' The result stays an empty string when no row matches, or when Gaki is not 1, 2, 3 or 9.
        Dim RetValue As String = String.Empty

        ' This must match the layout test in GetPrintData so that the sheet searched is the one
        ' its columns came from.
        If G_Gaki <> 9 OrElse (G_Gaki = 9 And rdbNenkan1.Checked = True) Then

            ' The search starts below the ROW_Title3 header row and stops at RowCount - 3, so the
            ' last two rows are never treated as students. Every scanned row's name cell needs a
            ' Tag, because ToString is called on it.
            For row As Integer = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount() - 3

                ' The student is identified by the Tag on the name cell, not by the displayed
                ' name.
                If JidoId <> FpSpread1_Sheet1.Cells(row, COL_JidoNm).Tag.ToString Then Continue For

                RetValue = FpSpread1_Sheet1.Cells(row, COL_KoudouSum).Text
                ' The search stops at the first match, so if a JidoId appears on two rows, only
                ' the upper one is used.
                Exit For
            Next

        Else

            ' This is the same scan range and Tag match as above, applied to FpSpread2.
            For row As Integer = ROW_Title3 + 1 To FpSpread2_Sheet1.RowCount() - 3

                If JidoId <> FpSpread2_Sheet1.Cells(row, COL_JidoNm).Tag.ToString Then Continue For

                ' Gaki chooses which term's total column to read. For example, Gaki = 9 reads
                ' COL_KoudouSum_9.
                Select Case Gaki
                    Case 1
                        RetValue = FpSpread2_Sheet1.Cells(row, COL_KoudouSum_1).Text
                    Case 2
                        RetValue = FpSpread2_Sheet1.Cells(row, COL_KoudouSum_2).Text
                    Case 3
                        RetValue = FpSpread2_Sheet1.Cells(row, COL_KoudouSum_3).Text
                    Case 9
                        RetValue = FpSpread2_Sheet1.Cells(row, COL_KoudouSum_9).Text
                End Select

                ' The loop exits after the first matching row even when Gaki matched no case, so
                ' the result is then empty.
                Exit For
            Next

        End If

        ' The cell's displayed Text is returned, so the total prints in the same format the sheet
        ' shows.
        Return RetValue

    End Function

    ''' <summary>
    ''' Loads the print-default record for this form by Me.Name and fills in the current settings.
    ''' The record is returned to the caller and not written back here.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        ' These two codes are the only values this method writes to S01.
        Const FMX10_Cursor1 As String = "1"
        Const FMX10_Cursor2 As String = "2"

        ' The record is used without a check, so FindData must return one for this form's name.
        Dim tcPrn As TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        tcPrn.TeacherId = G_TeacherId
        tcPrn.Title = Me.Name

        ' Select Case True runs the first case that is True. If rdbCursor1 is checked it wins; if
        ' neither option is checked, S01 keeps the value it was loaded with.
        Select Case True

            Case rdbCursor1.Checked
                tcPrn.S01 = FMX10_Cursor1

            Case rdbCursor2.Checked
                tcPrn.S01 = FMX10_Cursor2

        End Select

        ' The returned record has TeacherId and Title always set; S01 is set only if one of the
        ' cursor options is checked.
        Return tcPrn

    End Function

End Class
