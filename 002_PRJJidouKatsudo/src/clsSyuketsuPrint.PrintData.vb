' Builds the DataTables behind the attendance printouts and writes a daily attendance table into
' an Excel workbook. The two attendance builders read per-student records from the class data in
' C_CL. _ExecMode1 decides whether they sum daily records, sum monthly records or take the stored
' per-term record, and the totals are kept per term. Term month ranges come from C_TCN when it is
' set and otherwise from C_TC.D_TC_INFO. The remarks builder reads JD_INFO per student and term.
' ProcExcelDay writes an already filled table into a workbook the user names, saves it, and then
' passes the saved file to ProcExcelKenin when _ExecMode2 is one of two report modes.
Imports ExcelCreator.Xls
Imports System.IO

Imports ComShare.MS.clsMsg
Imports ComShare.CS.InputCharTypeExtend

Partial Public Class clsSyuketsuPrint

    ''' <summary>
    ''' 出欠状況（短期）データテーブル取得
    ''' </summary>
    ''' <param name="prmGaki"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPrintDataGaki(ByVal prmGaki As Integer) As DataTable

        ' Returns exactly 25 rows for one term, pairing roster number n on the left with roster
        ' number n+25 on the right, so each printed line shows two students side by side. All
        ' columns are strings, and every count is passed through a ComShare.clsUtil helper before
        ' it is stored.
        Dim L_DT_Print As New DataTable

        ' Columns ending in L belong to the left-hand student of a row and those ending in R to
        ' the right-hand one. Kesseki is not read from any record; it is derived later as Byouki
        ' plus Jiko.
        L_DT_Print.Columns.Add("MeiboNoL", GetType(System.String))
        L_DT_Print.Columns.Add("JidoNmL", GetType(System.String))
        L_DT_Print.Columns.Add("JnichiL", GetType(System.String))
        L_DT_Print.Columns.Add("TeishiL", GetType(System.String))
        L_DT_Print.Columns.Add("KibikiL", GetType(System.String))
        L_DT_Print.Columns.Add("YouSyusekiL", GetType(System.String))
        L_DT_Print.Columns.Add("KessekiL", GetType(System.String))
        L_DT_Print.Columns.Add("ByoukiL", GetType(System.String))
        L_DT_Print.Columns.Add("JikoL", GetType(System.String))
        L_DT_Print.Columns.Add("SyusekiL", GetType(System.String))
        L_DT_Print.Columns.Add("ChikokuL", GetType(System.String))
        L_DT_Print.Columns.Add("SoutaiL", GetType(System.String))
        L_DT_Print.Columns.Add("TenFlgL", GetType(System.String))
        L_DT_Print.Columns.Add("MeiboNoR", GetType(System.String))
        L_DT_Print.Columns.Add("JidoNmR", GetType(System.String))
        L_DT_Print.Columns.Add("JnichiR", GetType(System.String))
        L_DT_Print.Columns.Add("TeishiR", GetType(System.String))
        L_DT_Print.Columns.Add("KibikiR", GetType(System.String))
        L_DT_Print.Columns.Add("YouSyusekiR", GetType(System.String))
        L_DT_Print.Columns.Add("KessekiR", GetType(System.String))
        L_DT_Print.Columns.Add("ByoukiR", GetType(System.String))
        L_DT_Print.Columns.Add("JikoR", GetType(System.String))
        L_DT_Print.Columns.Add("SyusekiR", GetType(System.String))
        L_DT_Print.Columns.Add("ChikokuR", GetType(System.String))
        L_DT_Print.Columns.Add("SoutaiR", GetType(System.String))
        L_DT_Print.Columns.Add("TenFlgR", GetType(System.String))

        Dim L_JD_BASE_Lef As ComClass.JD_BASE
        Dim L_JD_BASE_Rig As ComClass.JD_BASE

        Dim L_Row As DataRow
        ' Per-row accumulators for each side. They are reset to zero at the start of every row, so
        ' totals never carry over from one student to the next.
        Dim L_Sum_Jnichi_Lef As Integer
        Dim L_Sum_Jnichi_Rig As Integer
        Dim L_Sum_Teishi_Lef As Integer
        Dim L_Sum_Teishi_Rig As Integer
        Dim L_Sum_Kibiki_Lef As Integer
        Dim L_Sum_Kibiki_Rig As Integer
        Dim L_Sum_YouSyuseki_Lef As Integer
        Dim L_Sum_YouSyuseki_Rig As Integer
        Dim L_Sum_Byouki_Lef As Integer
        Dim L_Sum_Byouki_Rig As Integer
        Dim L_Sum_Jiko_Lef As Integer
        Dim L_Sum_Jiko_Rig As Integer
        Dim L_Sum_Syuseki_Lef As Integer
        Dim L_Sum_Syuseki_Rig As Integer
        Dim L_Sum_Chikoku_Lef As Integer
        Dim L_Sum_Chikoku_Rig As Integer
        Dim L_Sum_Soutai_Lef As Integer
        Dim L_Sum_Soutai_Rig As Integer

        Dim L_JD_SYUSSEKI_D_Lef As ComClass.JD_SYUSSEKI_D
        Dim L_JD_SYUSSEKI_D_Rig As ComClass.JD_SYUSSEKI_D

        Dim L_Cnt_D As Integer

        Dim L_JD_SYUSSEKI_M_Lef As ComClass.JD_SYUSSEKI_M
        Dim L_JD_SYUSSEKI_M_Rig As ComClass.JD_SYUSSEKI_M

        Dim L_JD_SYUSSEKI_S_Lef As ComClass.JD_SYUSSEKI_S
        Dim L_JD_SYUSSEKI_S_Rig As ComClass.JD_SYUSSEKI_S

        Dim L_Row_null As DataRow

        Dim L_Cnt_Bangou As Integer

        ' Slots k and k+25 are looked up together. The code reads .JidoId straight from each
        ' lookup result and treats an empty JidoId as a roster number with no student.
        For L_Cnt_Bangou = 1 To 25
            L_JD_BASE_Lef = C_CL.L_JD_BASE.FindDataMeiboNo(L_Cnt_Bangou)
            L_JD_BASE_Rig = C_CL.L_JD_BASE.FindDataMeiboNo(L_Cnt_Bangou + 25)

            ' A filled row is built if either side has a student. When both sides are empty, an
            ' empty placeholder row is still added in the Else branch, so row k of the table
            ' always stands for roster numbers k and k+25. Example: with students at roster 1 to
            ' 30 only, rows 1 to 5 have both sides, rows 6 to 25 have only the left side.
            If String.IsNullOrEmpty(L_JD_BASE_Lef.JidoId) = False OrElse _
                String.IsNullOrEmpty(L_JD_BASE_Rig.JidoId) = False Then

                L_Row = L_DT_Print.NewRow

                '左用
                If String.IsNullOrEmpty(L_JD_BASE_Lef.JidoId) = False Then
                    ' Name, roster number and TenFlg are set only for a student who is present;
                    ' for an absent side these cells stay DBNull. TenFlg becomes the text True
                    ' only when the stored flag equals 1, and False otherwise.
                    L_Row.Item("MeiboNoL") = ComShare.clsUtil.gfncEmptyCnvInt(L_JD_BASE_Lef.MeiboNo)
                    L_Row.Item("JidoNmL") = L_JD_BASE_Lef.Name
                    L_Row.Item("TenFlgL") = (L_JD_BASE_Lef.TenFlg = 1).ToString
                End If

                '右用
                If String.IsNullOrEmpty(L_JD_BASE_Rig.JidoId) = False Then
                    L_Row.Item("MeiboNoR") = ComShare.clsUtil.gfncEmptyCnvInt(L_JD_BASE_Rig.MeiboNo)
                    L_Row.Item("JidoNmR") = L_JD_BASE_Rig.Name
                    L_Row.Item("TenFlgR") = (L_JD_BASE_Rig.TenFlg = 1).ToString
                End If

                ' The first and last month numbers of the term bound the loops below. They come
                ' from C_TCN when that object exists and otherwise from the teacher info. They are
                ' recomputed for every row, although they depend only on prmGaki.
                Dim L_GakkiStartMonth As Integer = 0
                Dim L_GakkiEndMonth As Integer = 0

                If C_TCN Is Nothing Then
                    L_GakkiStartMonth = Me.C_TC.D_TC_INFO.StartMonth(prmGaki)
                    L_GakkiEndMonth = Me.C_TC.D_TC_INFO.EndMonth(prmGaki)
                Else
                    L_GakkiStartMonth = Me.C_TCN.StartMonth(prmGaki)
                    L_GakkiEndMonth = Me.C_TCN.EndMonth(prmGaki)
                End If

                ' Both sides are cleared even when one side has no student, so an absent side
                ' still ends with all counts at zero and goes through the same conversion as a
                ' present one.
                L_Sum_Jnichi_Lef = 0
                L_Sum_Jnichi_Rig = 0
                L_Sum_Teishi_Lef = 0
                L_Sum_Teishi_Rig = 0
                L_Sum_Kibiki_Lef = 0
                L_Sum_Kibiki_Rig = 0
                L_Sum_YouSyuseki_Lef = 0
                L_Sum_YouSyuseki_Rig = 0
                L_Sum_Byouki_Lef = 0
                L_Sum_Byouki_Rig = 0
                L_Sum_Jiko_Lef = 0
                L_Sum_Jiko_Rig = 0
                L_Sum_Syuseki_Lef = 0
                L_Sum_Syuseki_Rig = 0
                L_Sum_Chikoku_Lef = 0
                L_Sum_Chikoku_Rig = 0
                L_Sum_Soutai_Lef = 0
                L_Sum_Soutai_Rig = 0

                ' _ExecMode1 chooses the source. Daily mode sums daily records over each month of
                ' the term, monthly mode sums one monthly record per month, and term mode copies
                ' the single stored term record. Any other mode leaves every sum at zero.
                Select Case _ExecMode1
                    Case F_WHICHI.起動モード.日別

                        '日別データの取得
                        For L_Cnt_D = L_GakkiStartMonth To L_GakkiEndMonth

                            '左用
                            If String.IsNullOrEmpty(L_JD_BASE_Lef.JidoId) = False Then
                                For Each L_JD_SYUSSEKI_D_Lef In C_CL.L_JD_SYUSSEKI_D.FindList(L_JD_BASE_Lef.JidoId, prmGaki, L_Cnt_D)
                                    ' Records with an empty JidoId are skipped. A record counts
                                    ' only when SyuketsuMonthYuko accepts its own Month value, so
                                    ' a month rejected there adds nothing even though it lies
                                    ' inside the term range.
                                    If String.IsNullOrEmpty(L_JD_SYUSSEKI_D_Lef.JidoId) = False Then
                                        If Me.C_TC.SyuketsuMonthYuko(L_JD_SYUSSEKI_D_Lef.Month) = True Then
                                            L_Sum_Jnichi_Lef += L_JD_SYUSSEKI_D_Lef.Jnichi
                                            L_Sum_Teishi_Lef += L_JD_SYUSSEKI_D_Lef.Teishi
                                            L_Sum_Kibiki_Lef += L_JD_SYUSSEKI_D_Lef.Kibiki
                                            L_Sum_YouSyuseki_Lef += L_JD_SYUSSEKI_D_Lef.YouSyuseki
                                            L_Sum_Byouki_Lef += L_JD_SYUSSEKI_D_Lef.Byouki
                                            L_Sum_Jiko_Lef += L_JD_SYUSSEKI_D_Lef.Jiko
                                            L_Sum_Syuseki_Lef += L_JD_SYUSSEKI_D_Lef.Syuseki
                                            L_Sum_Chikoku_Lef += L_JD_SYUSSEKI_D_Lef.Chikoku
                                            L_Sum_Soutai_Lef += L_JD_SYUSSEKI_D_Lef.Soutai
                                        End If
                                    End If
                                Next
                            End If

                            '右用
                            If String.IsNullOrEmpty(L_JD_BASE_Rig.JidoId) = False Then
                                ' The right-hand student is summed the same way, into its own
                                ' accumulators, so the two sides never mix.
                                For Each L_JD_SYUSSEKI_D_Rig In C_CL.L_JD_SYUSSEKI_D.FindList(L_JD_BASE_Rig.JidoId, prmGaki, L_Cnt_D)
                                    If String.IsNullOrEmpty(L_JD_SYUSSEKI_D_Rig.JidoId) = False Then
                                        If Me.C_TC.SyuketsuMonthYuko(L_JD_SYUSSEKI_D_Rig.Month) = True Then
                                            L_Sum_Jnichi_Rig += L_JD_SYUSSEKI_D_Rig.Jnichi
                                            L_Sum_Teishi_Rig += L_JD_SYUSSEKI_D_Rig.Teishi
                                            L_Sum_Kibiki_Rig += L_JD_SYUSSEKI_D_Rig.Kibiki
                                            L_Sum_YouSyuseki_Rig += L_JD_SYUSSEKI_D_Rig.YouSyuseki
                                            L_Sum_Byouki_Rig += L_JD_SYUSSEKI_D_Rig.Byouki
                                            L_Sum_Jiko_Rig += L_JD_SYUSSEKI_D_Rig.Jiko
                                            L_Sum_Syuseki_Rig += L_JD_SYUSSEKI_D_Rig.Syuseki
                                            L_Sum_Chikoku_Rig += L_JD_SYUSSEKI_D_Rig.Chikoku
                                            L_Sum_Soutai_Rig += L_JD_SYUSSEKI_D_Rig.Soutai
                                        End If
                                    End If
                                Next
                            End If
                        Next

                    Case F_WHICHI.起動モード.月別

                        Dim L_Cnt_M As Integer

                        '月別データの取得
                        For L_Cnt_M = L_GakkiStartMonth To L_GakkiEndMonth

                            '左用
                            If String.IsNullOrEmpty(L_JD_BASE_Lef.JidoId) = False Then
                                ' One monthly record per student and month. It is added only when
                                ' it has a JidoId and its Month passes SyuketsuMonthYuko, the same
                                ' filter the daily branch uses.
                                L_JD_SYUSSEKI_M_Lef = C_CL.L_JD_SYUSSEKI_M.FindData(L_JD_BASE_Lef.JidoId, prmGaki, L_Cnt_M)
                                If String.IsNullOrEmpty(L_JD_SYUSSEKI_M_Lef.JidoId) = False AndAlso _
                                    Me.C_TC.SyuketsuMonthYuko(L_JD_SYUSSEKI_M_Lef.Month) = True Then
                                    L_Sum_Jnichi_Lef += L_JD_SYUSSEKI_M_Lef.Jnichi
                                    L_Sum_Teishi_Lef += L_JD_SYUSSEKI_M_Lef.Teishi
                                    L_Sum_Kibiki_Lef += L_JD_SYUSSEKI_M_Lef.Kibiki
                                    L_Sum_YouSyuseki_Lef += L_JD_SYUSSEKI_M_Lef.YouSyuseki
                                    L_Sum_Byouki_Lef += L_JD_SYUSSEKI_M_Lef.Byouki
                                    L_Sum_Jiko_Lef += L_JD_SYUSSEKI_M_Lef.Jiko
                                    L_Sum_Syuseki_Lef += L_JD_SYUSSEKI_M_Lef.Syuseki
                                    L_Sum_Chikoku_Lef += L_JD_SYUSSEKI_M_Lef.Chikoku
                                    L_Sum_Soutai_Lef += L_JD_SYUSSEKI_M_Lef.Soutai
                                End If
                            End If

                            '右用
                            If String.IsNullOrEmpty(L_JD_BASE_Rig.JidoId) = False Then
                                L_JD_SYUSSEKI_M_Rig = C_CL.L_JD_SYUSSEKI_M.FindData(L_JD_BASE_Rig.JidoId, prmGaki, L_Cnt_M)
                                If String.IsNullOrEmpty(L_JD_SYUSSEKI_M_Rig.JidoId) = False AndAlso _
                                    Me.C_TC.SyuketsuMonthYuko(L_JD_SYUSSEKI_M_Rig.Month) = True Then
                                    L_Sum_Jnichi_Rig += L_JD_SYUSSEKI_M_Rig.Jnichi
                                    L_Sum_Teishi_Rig += L_JD_SYUSSEKI_M_Rig.Teishi
                                    L_Sum_Kibiki_Rig += L_JD_SYUSSEKI_M_Rig.Kibiki
                                    L_Sum_YouSyuseki_Rig += L_JD_SYUSSEKI_M_Rig.YouSyuseki
                                    L_Sum_Byouki_Rig += L_JD_SYUSSEKI_M_Rig.Byouki
                                    L_Sum_Jiko_Rig += L_JD_SYUSSEKI_M_Rig.Jiko
                                    L_Sum_Syuseki_Rig += L_JD_SYUSSEKI_M_Rig.Syuseki
                                    L_Sum_Chikoku_Rig += L_JD_SYUSSEKI_M_Rig.Chikoku
                                    L_Sum_Soutai_Rig += L_JD_SYUSSEKI_M_Rig.Soutai
                                End If
                            End If
                        Next

                    Case F_WHICHI.起動モード.学期別

                        '左用
                        If String.IsNullOrEmpty(L_JD_BASE_Lef.JidoId) = False Then
                            ' In term mode the stored term record replaces the sums outright
                            ' instead of being added to them, and no month filter is applied. If
                            ' no record is found, the zeros set above remain.
                            L_JD_SYUSSEKI_S_Lef = C_CL.L_JD_SYUSSEKI_S.FindData(L_JD_BASE_Lef.JidoId, prmGaki)
                            If String.IsNullOrEmpty(L_JD_SYUSSEKI_S_Lef.JidoId) = False Then
                                L_Sum_Jnichi_Lef = L_JD_SYUSSEKI_S_Lef.Jnichi
                                L_Sum_Teishi_Lef = L_JD_SYUSSEKI_S_Lef.Teishi
                                L_Sum_Kibiki_Lef = L_JD_SYUSSEKI_S_Lef.Kibiki
                                L_Sum_YouSyuseki_Lef = L_JD_SYUSSEKI_S_Lef.YouSyuseki
                                L_Sum_Byouki_Lef = L_JD_SYUSSEKI_S_Lef.Byouki
                                L_Sum_Jiko_Lef = L_JD_SYUSSEKI_S_Lef.Jiko
                                L_Sum_Syuseki_Lef = L_JD_SYUSSEKI_S_Lef.Syuseki
                                L_Sum_Chikoku_Lef = L_JD_SYUSSEKI_S_Lef.Chikoku
                                L_Sum_Soutai_Lef = L_JD_SYUSSEKI_S_Lef.Soutai
                            End If
                        End If

                        '右用
                        If String.IsNullOrEmpty(L_JD_BASE_Rig.JidoId) = False Then
                            L_JD_SYUSSEKI_S_Rig = C_CL.L_JD_SYUSSEKI_S.FindData(L_JD_BASE_Rig.JidoId, prmGaki)
                            If String.IsNullOrEmpty(L_JD_SYUSSEKI_S_Rig.JidoId) = False Then
                                L_Sum_Jnichi_Rig = L_JD_SYUSSEKI_S_Rig.Jnichi
                                L_Sum_Teishi_Rig = L_JD_SYUSSEKI_S_Rig.Teishi
                                L_Sum_Kibiki_Rig = L_JD_SYUSSEKI_S_Rig.Kibiki
                                L_Sum_YouSyuseki_Rig = L_JD_SYUSSEKI_S_Rig.YouSyuseki
                                L_Sum_Byouki_Rig = L_JD_SYUSSEKI_S_Rig.Byouki
                                L_Sum_Jiko_Rig = L_JD_SYUSSEKI_S_Rig.Jiko
                                L_Sum_Syuseki_Rig = L_JD_SYUSSEKI_S_Rig.Syuseki
                                L_Sum_Chikoku_Rig = L_JD_SYUSSEKI_S_Rig.Chikoku
                                L_Sum_Soutai_Rig = L_JD_SYUSSEKI_S_Rig.Soutai
                            End If
                        End If

                End Select

                'データセット
                L_Row.Item("JnichiL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Jnichi_Lef)
                ' Every count is stored through gfncZeroEmptyCnvInt rather than as a raw integer.
                ' For an absent side this conversion receives zero for every column.
                L_Row.Item("TeishiL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Teishi_Lef)
                L_Row.Item("KibikiL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Kibiki_Lef)
                L_Row.Item("YouSyusekiL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_YouSyuseki_Lef)
                ' Kesseki is Byouki plus Jiko. For example, Byouki 2 and Jiko 1 give Kesseki 3.
                L_Row.Item("KessekiL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Byouki_Lef + L_Sum_Jiko_Lef)
                L_Row.Item("ByoukiL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Byouki_Lef)
                L_Row.Item("JikoL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Jiko_Lef)
                L_Row.Item("SyusekiL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Syuseki_Lef)
                L_Row.Item("ChikokuL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Chikoku_Lef)
                L_Row.Item("SoutaiL") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Soutai_Lef)

                L_Row.Item("JnichiR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Jnichi_Rig)
                L_Row.Item("TeishiR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Teishi_Rig)
                L_Row.Item("KibikiR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Kibiki_Rig)
                L_Row.Item("YouSyusekiR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_YouSyuseki_Rig)
                L_Row.Item("KessekiR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Byouki_Rig + L_Sum_Jiko_Rig)
                L_Row.Item("ByoukiR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Byouki_Rig)
                L_Row.Item("JikoR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Jiko_Rig)
                L_Row.Item("SyusekiR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Syuseki_Rig)
                L_Row.Item("ChikokuR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Chikoku_Rig)
                L_Row.Item("SoutaiR") = ComShare.clsUtil.gfncZeroEmptyCnvInt(L_Sum_Soutai_Rig)

                ' The row is added only after both sides are filled, which keeps the left and
                ' right students of the same slot on one printed line.
                L_DT_Print.Rows.Add(L_Row)
            Else
                ' This placeholder has every column DBNull. It keeps later rows in their slot
                ' positions when both roster numbers of a pair are unused.
                L_Row_null = L_DT_Print.NewRow
                L_DT_Print.Rows.Add(L_Row_null)
            End If
        Next

        Return L_DT_Print

    End Function

    ''' <summary>
    ''' 出欠状況（年間表）データテーブル取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPrintDataNenkan() As DataTable

        ' Builds one row per student of the class G_ClassId, with count columns for terms 1, 2 and
        ' 3 and a year total in the columns ending in 9. Unlike the term table, counts are
        ' assigned as integers into string columns, so the DataTable converts them to text itself
        ' and zeros stay as 0.
        Dim L_DT_Print As New DataTable

        L_DT_Print.Columns.Add("MeiboNo", GetType(System.String))
        L_DT_Print.Columns.Add("JidoNm", GetType(System.String))

        Dim L_Cnt_JigenN As Integer
        ' Indices 4 to 8 are skipped, so only the suffixes 1, 2, 3 and 9 exist. For example, the
        ' Jnichi columns are Jnichi1, Jnichi2, Jnichi3 and Jnichi9, where 9 holds the year total.
        For L_Cnt_JigenN = 1 To 9
            If 4 <= L_Cnt_JigenN AndAlso L_Cnt_JigenN <= 8 Then
                '処理しない
            Else
                L_DT_Print.Columns.Add("Jnichi" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("Teishi" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("Kibiki" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("YouSyuseki" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("Kesseki" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("Byouki" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("Jiko" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("Syuseki" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("Chikoku" & L_Cnt_JigenN.ToString, GetType(System.String))
                L_DT_Print.Columns.Add("Soutai" & L_Cnt_JigenN.ToString, GetType(System.String))
            End If
        Next

        '点灯するしないカラム追加
        L_DT_Print.Columns.Add("TenFlg", GetType(System.String))

        Dim L_JD_SYUSSEKI_D As ComClass.JD_SYUSSEKI_D
        Dim L_JD_SYUSSEKI_M As ComClass.JD_SYUSSEKI_M
        Dim L_JD_SYUSSEKI_S As ComClass.JD_SYUSSEKI_S

        Dim L_Cnt_D As Integer

        Dim L_Row As DataRow
        Dim L_Sum_Jnichi As Integer
        Dim L_Sum_Teishi As Integer
        Dim L_Sum_Kibiki As Integer
        Dim L_Sum_YouSyuseki As Integer
        Dim L_Sum_Byouki As Integer
        Dim L_Sum_Jiko As Integer
        Dim L_Sum_Syuseki As Integer
        Dim L_Sum_Chikoku As Integer
        Dim L_Sum_Soutai As Integer

        Dim L_Sum_Jnichi_Nen As Integer
        Dim L_Sum_Teishi_Nen As Integer
        Dim L_Sum_Kibiki_Nen As Integer
        Dim L_Sum_YouSyuseki_Nen As Integer
        Dim L_Sum_Byouki_Nen As Integer
        Dim L_Sum_Jiko_Nen As Integer
        Dim L_Sum_Syuseki_Nen As Integer
        Dim L_Sum_Chikoku_Nen As Integer
        Dim L_Sum_Soutai_Nen As Integer

        Dim L_Gakki As Integer

        ' Students are taken from the class list in the order FindList returns them. There is no
        ' 25-slot pairing and no placeholder row here.
        For Each L_JD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)

            L_Row = L_DT_Print.NewRow

            L_Row.Item("MeiboNo") = ComShare.clsUtil.gfncEmptyCnvInt(L_JD_BASE.MeiboNo)
            L_Row.Item("JidoNm") = L_JD_BASE.Name

            '点灯するしないをセット
            L_Row.Item("TenFlg") = (L_JD_BASE.TenFlg = 1).ToString

            ' Year totals restart for each student.
            L_Sum_Jnichi_Nen = 0
            L_Sum_Teishi_Nen = 0
            L_Sum_Kibiki_Nen = 0
            L_Sum_YouSyuseki_Nen = 0
            L_Sum_Byouki_Nen = 0
            L_Sum_Jiko_Nen = 0
            L_Sum_Syuseki_Nen = 0
            L_Sum_Chikoku_Nen = 0
            L_Sum_Soutai_Nen = 0

            ' Terms are numbered 1 to 3. Each processed term writes its own columns and then adds
            ' its totals into the year totals.
            For L_Gakki = 1 To 3

                Dim L_GakkiStartMonth As Integer = 0
                Dim L_GakkiEndMonth As Integer = 0

                If C_TCN Is Nothing Then
                    L_GakkiStartMonth = Me.C_TC.D_TC_INFO.StartMonth(L_Gakki)
                    L_GakkiEndMonth = Me.C_TC.D_TC_INFO.EndMonth(L_Gakki)
                Else
                    L_GakkiStartMonth = Me.C_TCN.StartMonth(L_Gakki)
                    L_GakkiEndMonth = Me.C_TCN.EndMonth(L_Gakki)
                End If

                'チェックされている時
                If _SyuketsuBoPrint = True Then
                    ' Term 3 can be skipped in two ways. When _SyuketsuBoPrint is True, term 3 is
                    ' processed only if the first entry of C_TCN.L_TC_PERIOD.LIST has Gakisei 1.
                    ' Otherwise it is processed only if the teacher info's Gakisei, as text,
                    ' equals ToID of 学期制.三. Terms 1 and 2 always pass. A skipped term leaves its
                    ' columns DBNull and adds nothing to the year totals.
                    If L_Gakki <> 3 OrElse Me.C_TCN.L_TC_PERIOD.LIST(0).Gakisei = 1 Then
                    Else
                        Continue For
                    End If
                Else
                    If L_Gakki = 3 Then
                        If Me.C_TC.D_TC_INFO.Gakisei.ToString <> ToID(ComShare.CS.clsCst.学期制.三) Then
                            Continue For
                        End If
                    End If
                End If

                ' Term sums are reset after the skip check and before every processed term. This
                ' matters because the term branch below assigns values only when a record exists,
                ' and the other branches add onto the current value.
                L_Sum_Jnichi = 0
                L_Sum_Teishi = 0
                L_Sum_Kibiki = 0
                L_Sum_YouSyuseki = 0
                L_Sum_Byouki = 0
                L_Sum_Jiko = 0
                L_Sum_Syuseki = 0
                L_Sum_Chikoku = 0
                L_Sum_Soutai = 0

                Dim L_Cnt_M As Integer

                ' Same three sources as the term table, but for one student and the current loop
                ' term. Any other mode writes zeros for each processed term.
                Select Case _ExecMode1
                    Case F_WHICHI.起動モード.日別
                        '日別データの取得
                        For L_Cnt_D = L_GakkiStartMonth To L_GakkiEndMonth
                            ' Daily records here are summed with the SyuketsuMonthYuko month
                            ' filter that the monthly branch and the term table apply.
                            For Each L_JD_SYUSSEKI_D In C_CL.L_JD_SYUSSEKI_D.FindList(L_JD_BASE.JidoId, L_Gakki, L_Cnt_D)
                                If String.IsNullOrEmpty(L_JD_SYUSSEKI_D.JidoId) = False AndAlso _
                                    Me.C_TC.SyuketsuMonthYuko(L_JD_SYUSSEKI_D.Month) = True Then
                                    L_Sum_Jnichi += L_JD_SYUSSEKI_D.Jnichi
                                    L_Sum_Teishi += L_JD_SYUSSEKI_D.Teishi
                                    L_Sum_Kibiki += L_JD_SYUSSEKI_D.Kibiki
                                    L_Sum_YouSyuseki += L_JD_SYUSSEKI_D.YouSyuseki
                                    L_Sum_Byouki += L_JD_SYUSSEKI_D.Byouki
                                    L_Sum_Jiko += L_JD_SYUSSEKI_D.Jiko
                                    L_Sum_Syuseki += L_JD_SYUSSEKI_D.Syuseki
                                    L_Sum_Chikoku += L_JD_SYUSSEKI_D.Chikoku
                                    L_Sum_Soutai += L_JD_SYUSSEKI_D.Soutai
                                End If
                            Next
                        Next
                    Case F_WHICHI.起動モード.月別
                        '月別データの取得
                        For L_Cnt_M = L_GakkiStartMonth To L_GakkiEndMonth
                            ' One monthly record per month. L_Cnt_M runs over the month numbers of
                            ' the current term.
                            L_JD_SYUSSEKI_M = C_CL.L_JD_SYUSSEKI_M.FindData(L_JD_BASE.JidoId, L_Gakki, L_Cnt_M)
                            If String.IsNullOrEmpty(L_JD_SYUSSEKI_M.JidoId) = False Then
                                If Me.C_TC.SyuketsuMonthYuko(L_JD_SYUSSEKI_M.Month) = True Then
                                    L_Sum_Jnichi += L_JD_SYUSSEKI_M.Jnichi
                                    L_Sum_Teishi += L_JD_SYUSSEKI_M.Teishi
                                    L_Sum_Kibiki += L_JD_SYUSSEKI_M.Kibiki
                                    L_Sum_YouSyuseki += L_JD_SYUSSEKI_M.YouSyuseki
                                    L_Sum_Byouki += L_JD_SYUSSEKI_M.Byouki
                                    L_Sum_Jiko += L_JD_SYUSSEKI_M.Jiko
                                    L_Sum_Syuseki += L_JD_SYUSSEKI_M.Syuseki
                                    L_Sum_Chikoku += L_JD_SYUSSEKI_M.Chikoku
                                    L_Sum_Soutai += L_JD_SYUSSEKI_M.Soutai
                                End If
                            End If
                        Next
                    Case F_WHICHI.起動モード.学期別
                        ' The stored term record is copied as it is, without the SyuketsuMonthYuko
                        ' check that the daily and monthly branches apply.
                        L_JD_SYUSSEKI_S = C_CL.L_JD_SYUSSEKI_S.FindData(L_JD_BASE.JidoId, L_Gakki)
                        If String.IsNullOrEmpty(L_JD_SYUSSEKI_S.JidoId) = False Then
                            L_Sum_Jnichi = L_JD_SYUSSEKI_S.Jnichi
                            L_Sum_Teishi = L_JD_SYUSSEKI_S.Teishi
                            L_Sum_Kibiki = L_JD_SYUSSEKI_S.Kibiki
                            L_Sum_YouSyuseki = L_JD_SYUSSEKI_S.YouSyuseki
                            L_Sum_Byouki = L_JD_SYUSSEKI_S.Byouki
                            L_Sum_Jiko = L_JD_SYUSSEKI_S.Jiko
                            L_Sum_Syuseki = L_JD_SYUSSEKI_S.Syuseki
                            L_Sum_Chikoku = L_JD_SYUSSEKI_S.Chikoku
                            L_Sum_Soutai = L_JD_SYUSSEKI_S.Soutai
                        End If
                End Select

                'データセット
                L_Row.Item("Jnichi" & L_Gakki.ToString) = L_Sum_Jnichi
                ' Term columns are chosen by suffix from the loop term. The Kesseki column for the
                ' term is Byouki plus Jiko, as in the term table.
                L_Row.Item("Teishi" & L_Gakki.ToString) = L_Sum_Teishi
                L_Row.Item("Kibiki" & L_Gakki.ToString) = L_Sum_Kibiki
                L_Row.Item("YouSyuseki" & L_Gakki.ToString) = L_Sum_YouSyuseki
                L_Row.Item("Kesseki" & L_Gakki.ToString) = L_Sum_Byouki + L_Sum_Jiko
                L_Row.Item("Byouki" & L_Gakki.ToString) = L_Sum_Byouki
                L_Row.Item("Jiko" & L_Gakki.ToString) = L_Sum_Jiko
                L_Row.Item("Syuseki" & L_Gakki.ToString) = L_Sum_Syuseki
                L_Row.Item("Chikoku" & L_Gakki.ToString) = L_Sum_Chikoku
                L_Row.Item("Soutai" & L_Gakki.ToString) = L_Sum_Soutai

                ' Year totals collect only the terms that were processed. Example: term Jnichi
                ' totals of 70, 72 and 50 give Jnichi9 of 192. If term 3 was skipped, the result
                ' is 142.
                L_Sum_Jnichi_Nen += L_Sum_Jnichi
                L_Sum_Teishi_Nen += L_Sum_Teishi
                L_Sum_Kibiki_Nen += L_Sum_Kibiki
                L_Sum_YouSyuseki_Nen += L_Sum_YouSyuseki
                L_Sum_Byouki_Nen += L_Sum_Byouki
                L_Sum_Jiko_Nen += L_Sum_Jiko
                L_Sum_Syuseki_Nen += L_Sum_Syuseki
                L_Sum_Chikoku_Nen += L_Sum_Chikoku
                L_Sum_Soutai_Nen += L_Sum_Soutai
            Next

            'データセット
            L_Row.Item("Jnichi9") = L_Sum_Jnichi_Nen
            ' The year columns are written once, after all three terms. Kesseki9 is computed from
            ' the year Byouki and Jiko totals, which equals the sum of the per-term Kesseki
            ' values.
            L_Row.Item("Teishi9") = L_Sum_Teishi_Nen
            L_Row.Item("Kibiki9") = L_Sum_Kibiki_Nen
            L_Row.Item("YouSyuseki9") = L_Sum_YouSyuseki_Nen
            L_Row.Item("Kesseki9") = L_Sum_Byouki_Nen + L_Sum_Jiko_Nen
            L_Row.Item("Byouki9") = L_Sum_Byouki_Nen
            L_Row.Item("Jiko9") = L_Sum_Jiko_Nen
            L_Row.Item("Syuseki9") = L_Sum_Syuseki_Nen
            L_Row.Item("Chikoku9") = L_Sum_Chikoku_Nen
            L_Row.Item("Soutai9") = L_Sum_Soutai_Nen

            L_DT_Print.Rows.Add(L_Row)
        Next

        Return L_DT_Print

    End Function

    ''' <summary>
    ''' 児童別状況(F_WHICHI 39、40、41)の備考取得
    ''' </summary>
    ''' <param name="PrintMode"></param>
    ''' <param name="prmGaki"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPrintDataBiko(ByVal PrintMode As F_WHICHI.印刷モード, ByVal prmGaki As Integer) As DataTable

        ' Returns one row per class student with roster number, name, TenFlg and remark text. The
        ' remark columns depend on PrintMode: a single Biko column for one term, or Biko1, Biko2,
        ' Biko3 and Biko9 for the year. Any other PrintMode yields only the roster, name and
        ' TenFlg columns.
        Dim L_DT_Print As New DataTable

        L_DT_Print.Columns.Add("MeiboNo", GetType(System.String))
        L_DT_Print.Columns.Add("JidoNm", GetType(System.String))

        Select Case PrintMode
            Case F_WHICHI.印刷モード.学期別
                L_DT_Print.Columns.Add("Biko", GetType(System.String))
            Case F_WHICHI.印刷モード.年間

                Dim L_Cnt_Jigen As Integer

                For L_Cnt_Jigen = 1 To 3
                    L_DT_Print.Columns.Add("Biko" & L_Cnt_Jigen.ToString, GetType(System.String))
                Next

                ' Biko9 is read below by passing 9 as the term key to JD_INFO.FindData.
                L_DT_Print.Columns.Add("Biko9", GetType(System.String))

        End Select

        '点灯するしないカラム追加
        L_DT_Print.Columns.Add("TenFlg", GetType(System.String))

        For Each L_JD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)

            Dim L_Row As DataRow
            L_Row = L_DT_Print.NewRow

            L_Row.Item("MeiboNo") = ComShare.clsUtil.gfncEmptyCnvInt(L_JD_BASE.MeiboNo)
            L_Row.Item("JidoNm") = L_JD_BASE.Name

            '点灯するしないをセット
            L_Row.Item("TenFlg") = (L_JD_BASE.TenFlg = 1).ToString

            Select Case PrintMode
                Case F_WHICHI.印刷モード.学期別
                    Dim L_JD_INFO As ComClass.JD_INFO
                    ' Reads the remark for the requested term. The FindData result is used
                    ' directly, without any check for an empty result.
                    L_JD_INFO = C_CL.L_JD_INFO.FindData(prmGaki, L_JD_BASE.JidoId)
                    L_Row.Item("Biko") = L_JD_INFO.Biko

                Case F_WHICHI.印刷モード.年間
                    Dim L_Cnt_Biko As Integer
                    ' Looping 1 to 9 and skipping 4 to 8 visits terms 1, 2 and 3 and key 9, which
                    ' match the columns created above. Term 3 is read only when the teacher info's
                    ' Gakisei equals 学期制.三; otherwise Biko3 stays DBNull.
                    For L_Cnt_Biko = 1 To 9
                        If 4 <= L_Cnt_Biko AndAlso L_Cnt_Biko <= 8 Then
                            '処理しない
                        Else
                            If L_Cnt_Biko = 3 Then
                                If Me.C_TC.D_TC_INFO.Gakisei <> ComShare.CS.clsCst.学期制.三 Then
                                    Continue For
                                End If
                            End If
                            Dim L_JD_INFO_nen As ComClass.JD_INFO
                            ' The loop index itself is the term key, so index 9 fetches the remark
                            ' stored under 9.
                            L_JD_INFO_nen = C_CL.L_JD_INFO.FindData(L_Cnt_Biko, L_JD_BASE.JidoId)
                            L_Row.Item("Biko" & L_Cnt_Biko.ToString) = L_JD_INFO_nen.Biko
                        End If
                    Next

            End Select

            L_DT_Print.Rows.Add(L_Row)

        Next

        Return L_DT_Print

    End Function

    ''' <summary>
    ''' Excel出力(日別)処理
    ''' </summary>
    ''' <param name="dt1"></param>
    ''' <param name="dt2"></param>
    ''' <param name="SelMonth"></param>
    ''' <param name="SelDay"></param>
    ''' <remarks></remarks>
    Public Sub ProcExcelDay(ByVal dt1 As DataTable, ByVal dt2 As DataTable, _
                         ByVal SelMonth As Integer, ByVal SelDay As Integer)

        ' Writes a prepared daily table into a workbook the user names and saves it. For the two
        ' report modes it then passes the saved file to ProcExcelKenin, and finally it shows the
        ' completion message. The print defaults are looked up by the key Kenin or KeninSido. For
        ' any other _ExecMode2 they stay Nothing, and both later uses sit behind a check for the
        ' same two modes.
        Dim L_TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = Nothing

        Select Case _ExecMode2
            Case F_SYUKETSU_BIKO.起動モード.通知表
                L_TC_PRINT_DEFAULT = Me.C_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case F_SYUKETSU_BIKO.起動モード.指導要録
                L_TC_PRINT_DEFAULT = Me.C_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        Dim L_ExlTempFile As String = String.Empty
        Dim L_ExlFileName As String = String.Empty
        Dim L_ExlFileDir As String
        Dim L_SaveFile As String = String.Empty

        '出力ファイル名作成
        L_ExlFileDir = CStr(Me.C_CL.D_CL_INFO.Nen) & "年" & Me.C_CL.D_CL_INFO.Kumi & "組_"
        'テンプレートファイル名
        L_ExlTempFile = EXL_TMP_FILE_DAY
        'テンプレートファイル名
        L_ExlFileName = Path.GetFileNameWithoutExtension(L_ExlTempFile) & ".xlsx"

        ' The proposed file name is year, class and the template's base name, with the extension
        ' forced to .xlsx. Example: for year 3, class 2 and a template base name T, the name is
        ' 3年2組_T.xlsx.
        L_ExlFileName = L_ExlFileDir & L_ExlFileName

        '保存ファイル名入力画面
        L_SaveFile = ComShare.clsUtil.ExcelSaveFileDialog(Me.frmObj, L_ExlTempFile, L_ExlFileName)

        ' An empty path from the dialog ends the sub before any workbook is opened, so nothing is
        ' written and no message is shown.
        If String.IsNullOrEmpty(L_SaveFile) = True Then
            Exit Sub
        End If

        ' OpenBook runs outside the Try. From here on, any failure closes the book without saving
        ' and rethrows, and only a run that completes reaches CloseBook(True).
        XlsCreator1.OpenBook(L_SaveFile, String.Empty)
        Try

        XlsCreator1.SheetName = Me.C_CL.D_CL_INFO.Nen.ToString + " 年 " + Me.C_CL.D_CL_INFO.Kumi + " 組"

        ' SelMonth counts months from April of the school year G_Nendo. Values 1 to 9 map to April
        ' through December of G_Nendo, and 10 to 12 map to January through March of the next year.
        ' Example: SelMonth 10 with SelDay 5 gives 5 January of G_Nendo + 1. Any other SelMonth
        ' leaves C1 untouched. An impossible day throws from the Date constructor, inside the Try.
        Select Case SelMonth
            Case 1 To 9
                Me.XlsCreator1.Cell("C1").Value = "【" & New Date(ComShare.GL.clsGlobal.G_Nendo, SelMonth + 3, SelDay).ToString("yyyy年M月d日") & "】"
            Case 10 To 12
                Me.XlsCreator1.Cell("C1").Value = "【" & New Date(ComShare.GL.clsGlobal.G_Nendo + 1, SelMonth - 9, SelDay).ToString("yyyy年M月d日") & "】"
        End Select

        Me.XlsCreator1.Cell("H1").Value = Me.C_CL.D_CL_INFO.Nen.ToString + " 年 " + Me.C_CL.D_CL_INFO.Kumi + " 組"
        ' The output date is the machine's current date, not the selected day.
        Me.XlsCreator1.Cell("S1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")

        Dim L_Cnt_Row As Integer
        Dim L_DR As DataRow
        ' Data starts at sheet row 5, and each table row fills one sheet row. The left student
        ' goes in columns 2 to 9 and the right student in columns 12 to 19, with addresses built
        ' by ExlR1C1ToA1 from row and column numbers.
        L_Cnt_Row = 5

        For Each L_DR In dt1.Rows
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 2)).Value = L_DR.Item("JidoNmL").ToString

            ' Counts are written from the column text through SetNumValueInt. The columns read
            ' here have the Kigo suffix, so dt1 must contain those names; a missing column makes
            ' DataRow.Item throw inside the Try.
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 3), L_DR.Item("SyusekiKigoL").ToString)

            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 4), L_DR.Item("TeishiKigoL").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 5), L_DR.Item("KibikiKigoL").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 6), L_DR.Item("ByoukiKigoL").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 7), L_DR.Item("JikoKigoL").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 8), L_DR.Item("ChikokuKigoL").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 9), L_DR.Item("SoutaiKigoL").ToString)

            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 12)).Value = L_DR.Item("JidoNmR").ToString

            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 13), L_DR.Item("SyusekiKigoR").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 14), L_DR.Item("TeishiKigoR").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 15), L_DR.Item("KibikiKigoR").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 16), L_DR.Item("ByoukiKigoR").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 17), L_DR.Item("JikoKigoR").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 18), L_DR.Item("ChikokuKigoR").ToString)
            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(L_Cnt_Row, 19), L_DR.Item("SoutaiKigoR").ToString)

            L_Cnt_Row = L_Cnt_Row + 1
        Next

        If _ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 OrElse _
            _ExecMode2 = F_SYUKETSU_BIKO.起動モード.指導要録 Then
            ' _OutPutDateCol is set to 19, the last column the data rows use, for both report
            ' modes.
            Me._OutPutDateCol = 19
            ' When S01 of the chosen defaults is above zero, one row is inserted at the top and
            ' given height KENIN_MARGIN_EX. This pushes the header and data down by one row.
            ' Because it happens after the data loop, the row numbers used in the loop need no
            ' offset.
            If CInt(L_TC_PRINT_DEFAULT.S01) > 0 Then
                XlsCreator1.RowInsert(0, 1)

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = KENIN_MARGIN_EX
            End If
        End If

        Catch
            ' The book is closed without saving, and Throw passes the original exception on to the
            ' caller, so the completion message is not shown.
            XlsCreator1.CloseBook(False)
            Throw
        End Try
        XlsCreator1.CloseBook(True)

        If _ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 OrElse _
            _ExecMode2 = F_SYUKETSU_BIKO.起動モード.指導要録 Then
            ' ProcExcelKenin receives the saved path and the same defaults. It runs only after
            ' CloseBook(True), so it works on the file as saved above.
            ProcExcelKenin(L_SaveFile, L_TC_PRINT_DEFAULT)
        End If

        ' This point is reached only after saving and, for the two report modes, after
        ' ProcExcelKenin has returned.
        ComShare.MS.clsMsg.ShowMessage(Me.frmObj, ComShare.MS.clsMsg.メッセージID.処理終了)

    End Sub

End Class
