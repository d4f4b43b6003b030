' Works out, stores and shows attendance-book figures for one class and one month. Recalculation
' methods drive the calculation routines of the JD_INFO, JD_INFO_M and JD_SYUSSEKI_D lists held by
' C_CL. Other methods map the attendance codes "1" to "9" to input symbols and build legend text,
' count codes from the FpSpreadSyu grid into FpSpreadR and FpSpreadD, and write grid contents back
' as JD_SYUSSEKI_D and JD_INFO_M records. Most methods share the fields _YM, _MonthVal and
' _lstDate. Day strings are built as _YM & "/" & a two-digit day, and C_TCN.GetGaki returning -1
' marks a day outside any term. SetInputKigo must run before SetKigo, GetInputKigoInfo or
' RefreshTenkey, because they read the dictionary or record it loads.
Partial Public Class F_SYUKETSU_BO
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' 出席簿運用計算
    ''' </summary>
    Private Sub CalcSyusekiVal()
        ' Recalculates JD_INFO once per term found for the Gakisei setting, with an empty string
        ' as the last argument, and then refreshes the monthly values so both levels agree.
        For Each Gaki In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
            C_CL.L_JD_INFO.CalcSyusekiVal(ComDB.DBGlobal.G_TC, C_CL, Gaki.Gaki, String.Empty)
        Next
        CalcSyusekiMVal()
    End Sub
    ''' <summary>
    ''' 出席簿運用計算（月日数）処理月無し
    ''' </summary>
    Private Sub CalcSyusekiMVal()
        ' Every child of the current class (G_ClassId) gets a recalculation for each month number
        ' 1 to 12, passed as an Integer, whereas the overloads below take the month as a String.
        For Each Bse In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
            For intI As Integer = 1 To 12
                C_CL.L_JD_INFO_M.CalcSyusekiVal(ComDB.DBGlobal.G_TC, C_CL, intI, Bse.JidoId)
            Next
        Next
    End Sub
    ''' <summary>
    ''' 出席簿運用計算（月日数）処理月指定
    ''' </summary>
    ''' <param name="Month">月</param>
    Private Sub CalcSyusekiMVal(ByVal Month As String)
        ' Same as the parameterless overload but limited to the given month, still covering every
        ' child of the class.
        For Each Bse In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
            C_CL.L_JD_INFO_M.CalcSyusekiVal(ComDB.DBGlobal.G_TC, C_CL, Month, Bse.JidoId)
        Next
    End Sub
    ''' <summary>
    ''' 出席簿運用計算（月日数）処理月・児童指定
    ''' </summary>
    ''' <param name="Month">月</param>
    Private Sub CalcSyusekiMVal(ByVal Month As String, ByVal JidoId As String)
        ' The narrowest form, recalculating a single child's values for a single month.
        C_CL.L_JD_INFO_M.CalcSyusekiVal(ComDB.DBGlobal.G_TC, C_CL, Month, JidoId)
    End Sub
    ''' <summary>
    ''' 運用計算（出席簿基の値）
    ''' </summary>
    Private Sub CalcSyusekiDValToBo()

        ' Runs 全件処理 mode once with 1, 2 and 3 in the first slot and -1 or an empty string in the
        ' others; CalcSyusekiDBoToVal, by contrast, fixes a month and leaves the first slot at -1.
        For intI As Integer = 1 To 3
            C_CL.L_JD_SYUSSEKI_D.CalcSyusekiVal(C_CL, intI, -1, -1, String.Empty, ComClass.LIST_JD_SYUSSEKI_D.算出モード.全件処理)
        Next

    End Sub
    ''' <summary>
    ''' 運用計算（出席簿の値）
    ''' </summary>
    Private Sub CalcSyusekiDBoToVal(ByVal Month As String)
        ' Uses 出席簿基準 mode for the given month across all children, since the child argument is an
        ' empty string.
        C_CL.L_JD_SYUSSEKI_D.CalcSyusekiVal(C_CL, -1, Month, -1, String.Empty, ComClass.LIST_JD_SYUSSEKI_D.算出モード.出席簿基準)
    End Sub
    ''' <summary>
    ''' 運用計算（出席簿の値）【児童】
    ''' </summary>
    Private Sub CalcSyusekiDBoToVal(ByVal Month As String, ByVal JidoId As String)
        ' Same as the overload above, but the calculation is limited to one child.
        C_CL.L_JD_SYUSSEKI_D.CalcSyusekiVal(C_CL, -1, Month, -1, JidoId, ComClass.LIST_JD_SYUSSEKI_D.算出モード.出席簿基準)
    End Sub
    ''' <summary>
    ''' 出欠入力記号設定
    ''' </summary>
    Private Sub SetInputKigo()
        ' An empty TeacherId is treated as no stored record. SetTC_PRINT_INPUT then fills this
        ' same object with default symbols and saves it, so the dictionary below is never built
        ' from an empty record.
        _TC_PRINT_INPUT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.TC_PRINT_INPUT_NAME)
        If String.IsNullOrEmpty(_TC_PRINT_INPUT.TeacherId) Then
            SetTC_PRINT_INPUT()
        End If

        ' Replaces any earlier dictionary. Keys "1" to "9" are the codes kept in grid cell Tags
        ' and in BoValue, and values are the symbols shown. SetKigo does the reverse lookup, so
        ' two codes with the same symbol resolve to whichever matches first.
        _DicInputKigo = New Dictionary(Of String, String)
        _DicInputKigo.Add("1", _TC_PRINT_INPUT.S01)                             '出席
        _DicInputKigo.Add("2", _TC_PRINT_INPUT.S02)                             '出席停止
        _DicInputKigo.Add("3", _TC_PRINT_INPUT.S03)                             '忌引
        _DicInputKigo.Add("4", _TC_PRINT_INPUT.S04)                             '病気
        _DicInputKigo.Add("5", _TC_PRINT_INPUT.S05)                             '事故
        _DicInputKigo.Add("6", _TC_PRINT_INPUT.S06)                             '遅刻
        _DicInputKigo.Add("7", _TC_PRINT_INPUT.S07)                             '早退
        _DicInputKigo.Add("8", _TC_PRINT_INPUT.S08)                             '転入前・転出後
        _DicInputKigo.Add("9", _TC_PRINT_INPUT.S09)                             '遅刻・早退
    End Sub
    ''' <summary>
    ''' 入力記号表示設定
    ''' </summary>
    Private Function GetInputKigoInfo() As String
        ' Builds the on-screen legend in four two-column lines, each followed by a blank line.
        ' Code "1" (出席) and code "9" are not listed, and full-width spaces keep the columns
        ' aligned.
        Dim sbInfo As Text.StringBuilder = New Text.StringBuilder()

        sbInfo.Append("　" & _TC_PRINT_INPUT.S02 & "　出席停止")  '出席停止
        sbInfo.Append("　　" & _TC_PRINT_INPUT.S06 & "　遅刻　　　　　")  '遅刻
        sbInfo.AppendLine("")
        sbInfo.AppendLine("")

        sbInfo.Append("　" & _TC_PRINT_INPUT.S03 & "　忌引　　")  '忌引
        sbInfo.Append("　　" & _TC_PRINT_INPUT.S07 & "　早退　　　　　")  '早退
        sbInfo.AppendLine("")
        sbInfo.AppendLine("")

        sbInfo.Append("　" & _TC_PRINT_INPUT.S04 & "　病気　　")  '病気
        sbInfo.Append("　　" & _TC_PRINT_INPUT.S08 & "　転入前・転出後")  '転入前・転出後
        sbInfo.AppendLine("")
        sbInfo.AppendLine("")

        sbInfo.Append("　" & _TC_PRINT_INPUT.S05 & "　事故　　")  '事故
        ' Full-width spaces stand in for the empty second column so this line has the same width
        ' as the ones above.
        sbInfo.Append("　　　　　　　　　　　")  '空白
        sbInfo.AppendLine("")
        sbInfo.AppendLine("")

        Return sbInfo.ToString()
    End Function


    ''' <summary>
    ''' 印刷用入力記号設定
    ''' </summary>
    Private Function GetPrintInputKigo() As Dictionary(Of String, String)

        ' Reloads _TC_PRINT_INPUT, seeding defaults if none are stored, the same way SetInputKigo
        ' does; the shared field is overwritten as a side effect.
        _TC_PRINT_INPUT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.TC_PRINT_INPUT_NAME)
        If String.IsNullOrEmpty(_TC_PRINT_INPUT.TeacherId) Then
            SetTC_PRINT_INPUT()
        End If

        Dim dic As Dictionary(Of String, String) = New Dictionary(Of String, String)

        ' _TC_PRINT_DEFAULT is read here but not loaded, so it must already be populated. When its
        ' S16 is "1", printouts show S17 for attendance instead of the input symbol S01; codes "2"
        ' to "9" always use the input symbols.
        If _TC_PRINT_DEFAULT.S16 = "1" Then
            dic.Add("1", _TC_PRINT_DEFAULT.S17)           '出席
        Else
            dic.Add("1", _TC_PRINT_INPUT.S01)             '出席
        End If
        dic.Add("2", _TC_PRINT_INPUT.S02)                             '出席停止
        dic.Add("3", _TC_PRINT_INPUT.S03)                             '忌引
        dic.Add("4", _TC_PRINT_INPUT.S04)                             '病気
        dic.Add("5", _TC_PRINT_INPUT.S05)                             '事故
        dic.Add("6", _TC_PRINT_INPUT.S06)                             '遅刻
        dic.Add("7", _TC_PRINT_INPUT.S07)                             '早退
        dic.Add("8", _TC_PRINT_INPUT.S08)                             '転入前・転出後
        dic.Add("9", _TC_PRINT_INPUT.S09)                             '遅刻・早退

        Return dic
    End Function


    ''' <summary>
    ''' 印刷用記号表示設定
    ''' </summary>
    Private Function GetPrintInputKigoInfo(ByVal ExcelFlg As Boolean) As String
        Dim sbInfo As Text.StringBuilder = New Text.StringBuilder()

        ' The S16 = "1" layout adds an 出席 entry (S17) and reflows the pairs into five lines,
        ' leaving 病気 and 事故 alone. The Else branch reproduces the on-screen legend of
        ' GetInputKigoInfo.
        If _TC_PRINT_DEFAULT.S16 = "1" Then
            sbInfo.Append("　" & _TC_PRINT_DEFAULT.S17 & "　出席　　") '出席
            sbInfo.Append("　　" & _TC_PRINT_INPUT.S06 & "　遅刻　　　　　")  '遅刻
            sbInfo.AppendLine("") '改行
            ' With ExcelFlg True each entry line ends with a single line break. Otherwise a blank
            ' line follows, so the Else branch yields 8 line breaks for screen or print and 4 for
            ' Excel.
            If ExcelFlg = False Then
                sbInfo.AppendLine("") '改行
            End If

            sbInfo.Append("　" & _TC_PRINT_INPUT.S02 & "　出席停止")  '出席停止
            sbInfo.Append("　　" & _TC_PRINT_INPUT.S07 & "　早退　　　　　")  '早退
            sbInfo.AppendLine("") '改行
            If ExcelFlg = False Then
                sbInfo.AppendLine("") '改行
            End If

            sbInfo.Append("　" & _TC_PRINT_INPUT.S03 & "　忌引　　")  '忌引
            sbInfo.Append("　　" & _TC_PRINT_INPUT.S08 & "　転入前・転出後")  '転入前・転出後
            sbInfo.AppendLine("") '改行
            If ExcelFlg = False Then
                sbInfo.AppendLine("") '改行
            End If

            sbInfo.Append("　" & _TC_PRINT_INPUT.S04 & "　病気　　")  '病気
            sbInfo.Append("　　　　　　　　　　　")  '空白
            sbInfo.AppendLine("") '改行
            If ExcelFlg = False Then
                sbInfo.AppendLine("") '改行
            End If

            sbInfo.Append("　" & _TC_PRINT_INPUT.S05 & "　事故　　")  '事故
            sbInfo.Append("　　　　　　　　　　　")  '空白
            sbInfo.AppendLine("")
            If ExcelFlg = False Then
                sbInfo.AppendLine("")
            End If

        Else
            sbInfo.Append("　" & _TC_PRINT_INPUT.S02 & "　出席停止") '出席停止
            sbInfo.Append("　　" & _TC_PRINT_INPUT.S06 & "　遅刻　　　　　")  '遅刻
            sbInfo.AppendLine("") '改行
            If ExcelFlg = False Then
                sbInfo.AppendLine("") '改行
            End If

            sbInfo.Append("　" & _TC_PRINT_INPUT.S03 & "　忌引　　")  '忌引
            sbInfo.Append("　　" & _TC_PRINT_INPUT.S07 & "　早退　　　　　")  '早退
            sbInfo.AppendLine("") '改行
            If ExcelFlg = False Then
                sbInfo.AppendLine("") '改行
            End If

            sbInfo.Append("　" & _TC_PRINT_INPUT.S04 & "　病気　　")  '病気
            sbInfo.Append("　　" & _TC_PRINT_INPUT.S08 & "　転入前・転出後")  '転入前・転出後
            sbInfo.AppendLine("") '改行
            If ExcelFlg = False Then
                sbInfo.AppendLine("") '改行
            End If

            sbInfo.Append("　" & _TC_PRINT_INPUT.S05 & "　事故　　")  '事故
            sbInfo.Append("　　　　　　　　　　　")  '空白
            sbInfo.AppendLine("")
            If ExcelFlg = False Then
                sbInfo.AppendLine("")
            End If
        End If

        Return sbInfo.ToString()
    End Function

    ''' <summary>
    ''' 日数取得
    ''' </summary>
    ''' <param name="JidoId">児童ID</param>
    ''' <param name="intRow">集計行</param>
    Private Sub DispNisuR(ByVal JidoId As String, ByVal intRow As Integer)
        ' Counters must start at zero because GetNisu adds to its ByRef arguments rather than
        ' assigning them.
        Dim Jnichi As Integer = 0
        Dim Teishi As Integer = 0
        Dim Kibiki As Integer = 0
        Dim YouSyuseki As Integer = 0
        Dim Kesseki As Integer = 0

        Dim Byouki As Integer = 0
        Dim Jiko As Integer = 0
        Dim Syuseki As Integer = 0
        Dim Chikoku As Integer = 0
        Dim Soutai As Integer = 0

        GetNisu(JidoId, Jnichi, Teishi, Kibiki, YouSyuseki, Kesseki, Byouki,
                Jiko, Syuseki, Chikoku, Soutai)

        ' Writes the totals into row intRow of FpSpreadR, one column per counter. Kesseki arrives
        ' as the sum of Byouki and Jiko.
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Jnichi).Value = Jnichi
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Teishi).Value = Teishi
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Kibiki).Value = Kibiki
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_YouSyuseki).Value = YouSyuseki
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Kesseki).Value = Kesseki

        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Byouki).Value = Byouki
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Jiko).Value = Jiko
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Syuseki).Value = Syuseki
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Chikoku).Value = Chikoku
        FpSpreadR.ActiveSheet.Cells(intRow, COL_R_Soutai).Value = Soutai
    End Sub

    ''' <summary>
    ''' 日別人数取得
    ''' </summary>
    ''' <param name="intCol">処理列</param>
    Private Sub DispNisuD(ByVal intCol As Integer)

        ' Counts, for one day column of FpSpreadSyu, how many children carry each code and writes
        ' the counts into that column of FpSpreadD.
        Dim GetBo As Boolean = False
        Dim MonthVal As Integer
        Dim DayVal As Integer
        Dim YMD As String

        Dim Teishi As Integer = 0
        Dim Kibiki As Integer = 0
        Dim Byouki As Integer = 0
        Dim Jiko As Integer = 0
        Dim Chikoku As Integer = 0
        Dim Soutai As Integer = 0

        '表示日
        DayVal = intCol - COL_JidoNm
        ' Day columns start immediately after COL_JidoNm, so the day number is the column offset.
        ' For example, the column at COL_JidoNm + 5 becomes _YM & "/05".
        YMD = Me._YM & "/" & (DayVal).ToString.PadLeft(2, "0"c)

        MonthVal = C_TCN.GetGaki(YMD)
        ' On a holiday the loop is skipped, so every count for that column is written as 0.
        GetBo = C_TCN.GetKyujitsuFlg(YMD)
        If GetBo = False Then
            ' Scans every child row below ROW_Title2, reading the code that SetKigo stored in each
            ' cell Tag.
            For intI As Integer = (ROW_Title2 + 1) To FpSpreadSyu.ActiveSheet.RowCount - 1
                ' Codes "1" (出席) and "8" (転入前・転出後) are not counted, and code "9" increments both
                ' late and early leave. For example, tags "9", "6" and "7" give Chikoku 2 and
                ' Soutai 2.
                Select Case FpSpreadSyu.ActiveSheet.Cells(intI, intCol).Tag.ToString
                    Case "2"
                        Teishi += 1
                    Case "3"
                        Kibiki += 1
                    Case "4"
                        Byouki += 1
                    Case "5"
                        Jiko += 1
                    Case "6"
                        Chikoku += 1
                    Case "7"
                        Soutai += 1
                    Case "9"
                        Chikoku += 1
                        Soutai += 1
                End Select
            Next
        End If

        ' Writes all six counts, including zeros, so a column cleared back to attendance
        ' overwrites stale figures.
        FpSpreadD.ActiveSheet.Cells(ROW_D_Teishi, intCol).Value = Teishi
        FpSpreadD.ActiveSheet.Cells(ROW_D_Kibiki, intCol).Value = Kibiki
        FpSpreadD.ActiveSheet.Cells(ROW_D_Byouki, intCol).Value = Byouki
        FpSpreadD.ActiveSheet.Cells(ROW_D_Jiko, intCol).Value = Jiko
        FpSpreadD.ActiveSheet.Cells(ROW_D_Chikoku, intCol).Value = Chikoku
        FpSpreadD.ActiveSheet.Cells(ROW_D_Soutai, intCol).Value = Soutai
    End Sub

    ''' <summary>
    ''' 日数取得
    ''' </summary>
    ''' <param name="JidoId">児童ID</param>
    Private Sub GetNisu(ByVal JidoId As String, ByRef Jnichi As Integer, _
                        ByRef Teishi As Integer, _
                       ByRef Kibiki As Integer, ByRef YouSyuseki As Integer, _
                       ByRef Kesseki As Integer, _
                       ByRef Byouki As Integer, ByRef Jiko As Integer, _
                       ByRef Syuseki As Integer, ByRef Chikoku As Integer, _
                       ByRef Soutai As Integer)


        ' Adds up every day record of the child for _MonthVal, with -1 in the term position.
        ' Records with an empty JidoId are skipped, and absence (Kesseki) accumulates only illness
        ' plus accident.
        For Each Syussek In C_CL.L_JD_SYUSSEKI_D.FindList(JidoId, -1, _MonthVal)
            If String.IsNullOrEmpty(Syussek.JidoId) = False Then
                Jnichi += Syussek.Jnichi
                Teishi += Syussek.Teishi
                Kibiki += Syussek.Kibiki
                YouSyuseki += Syussek.YouSyuseki
                Kesseki += Syussek.Byouki + Syussek.Jiko
                Byouki += Syussek.Byouki
                Jiko += Syussek.Jiko
                Syuseki += Syussek.Syuseki
                Chikoku += Syussek.Chikoku
                Soutai += Syussek.Soutai
            End If
        Next
    End Sub
    ''' <summary>
    ''' 処理月が有効処理済かを判断する
    ''' </summary>
    ''' <returns>True:有効</returns>
    Private Function GetMonthYuko() As Boolean
        Dim RTN As Boolean = False
        Dim MonthVal As Integer
        Dim YMD As String
        ' _lstDate.Day serves as the number of days in the month. Returns True at the first day
        ' that GetGaki places in a term, and False only when every day of the month yields -1.
        For intI As Integer = 1 To _lstDate.Day
            YMD = Me._YM & "/" & (intI).ToString.PadLeft(2, "0"c)
            MonthVal = C_TCN.GetGaki(YMD)
            If MonthVal <> -1 Then
                RTN = True
                Exit For
            End If
        Next
        Return RTN
    End Function


    ''' <summary>
    ''' 行事予定実行
    ''' </summary>
    Private Function ExecGyoujiyotei() As Boolean
        Dim RtnVal As Boolean = False
        ' Returns True only when the month has at least one term day and no class in L_TC_CLASS
        ' has any JD_SYUSSEKI_D record for _MonthVal yet.
        If GetMonthYuko() = True Then

            Dim Find As Boolean = False

            Try
                ' A connection is opened explicitly because a new list object is built on G_DB for
                ' every class. The Finally block ensures DisConnect(True) runs even if a lookup
                ' throws.
                Call ComDB.DBGlobal.G_DB.Connect()

                For Each Cls In ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST
                    Dim LstJdSyusseki_D As ComClass.LIST_JD_SYUSSEKI_D
                    LstJdSyusseki_D = New ComClass.LIST_JD_SYUSSEKI_D(ComDB.DBGlobal.G_DB, Cls.ClassId)

                    ' The loop keeps going after a match, so every class is queried, but one class
                    ' with records is enough to make the result False.
                    If LstJdSyusseki_D.FindList(String.Empty, -1, _MonthVal).Count > 0 Then
                        Find = True
                    End If
                Next
            Finally
                Call ComDB.DBGlobal.G_DB.DisConnect(True)
            End Try

            If Find = False Then
                RtnVal = True
            End If
        End If
        Return RtnVal
    End Function

    ''' <summary>
    ''' JD_SYUSSEKI_D作成要否
    ''' </summary>
    Private Function ExecCreateJD_SYUSSEKI_D() As Boolean
        ' Unlike ExecGyoujiyotei this checks only the current class's list. True means the month
        ' has term days and none of its day records exist, which is the case CreateJD_SYUSSEKI_D
        ' fills.
        If GetMonthYuko() = True Then
            If C_CL.L_JD_SYUSSEKI_D.FindList(String.Empty, -1, _MonthVal).Count = 0 Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' フォーム取得
    ''' </summary>
    Public Function GetForm() As Form
        ' While the ten-key form is open it is returned in place of this form; after CloseTenkey
        ' clears it, the form itself is returned.
        If _TenkeyBo Is Nothing Then
            Return Me
        Else
            Return CType(_TenkeyBo, F_TenkeyBo)
        End If
    End Function

    ''' <summary>
    ''' テンキー再設定
    ''' </summary>
    Private Sub RefreshTenkey()
        ' Pushes the current state (C_TCN, C_CL, the symbol dictionary and _YM) to an open ten-key
        ' form and refreshes it, so it should be called after any of these change.
        If _TenkeyBo Is Nothing = False Then

            _TenkeyBo.P_TCN = Me.C_TCN
            _TenkeyBo.P_CL = Me.C_CL
            _TenkeyBo.DicInputKigo = _DicInputKigo
            _TenkeyBo.YM = Me._YM
            _TenkeyBo.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' テンキー閉じる
    ''' </summary>
    Private Sub CloseTenkey()
        If _TenkeyBo Is Nothing = True Then
            Exit Sub
        End If

        ' Clearing the field after Close makes GetForm return this form and makes RefreshTenkey do
        ' nothing.
        _TenkeyBo.Close()
        _TenkeyBo = Nothing
    End Sub

    ''' <summary>
    ''' 入力記号設定
    ''' </summary>
    ''' <param name="intRow">行番号</param>
    ''' <param name="intCol">列番号</param>
    Private Sub SetKigo(ByVal intRow As Integer, ByVal intCol As Integer)
        ' Reverse lookup from the displayed symbol to its code. With the default S01 of "", a
        ' blank cell gets Tag "1" (出席); if no symbol matches, the Tag is left unchanged.
        For Each Item In _DicInputKigo.Keys
            If _DicInputKigo(Item) = FpSpreadSyu_Sheet1.Cells(intRow, intCol).Text Then
                FpSpreadSyu_Sheet1.Cells(intRow, intCol).Tag = Item
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' TC_PRINT_DEFAULT設定（入力分）
    ''' </summary>
    Private Sub SetTC_PRINT_INPUT()
        ' Setting TeacherId makes the record non-empty by the test SetInputKigo and
        ' GetPrintInputKigo use. The record is then filled with default symbols and saved through
        ' SetData, so the defaults are created only once.
        _TC_PRINT_INPUT.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
        _TC_PRINT_INPUT.Title = TC_PRINT_INPUT_NAME
        _TC_PRINT_INPUT.S01 = ""    '出席
        _TC_PRINT_INPUT.S02 = "停"  '出席停止
        _TC_PRINT_INPUT.S03 = "忌"  '忌引
        _TC_PRINT_INPUT.S04 = "病"  '病気
        _TC_PRINT_INPUT.S05 = "事"  '事故
        _TC_PRINT_INPUT.S06 = "遅"  '遅刻
        _TC_PRINT_INPUT.S07 = "早"  '早退
        _TC_PRINT_INPUT.S08 = "－"  '転入前・転出後
        _TC_PRINT_INPUT.S09 = "遅早" '遅刻・早退

        '設定反映（DBに登録）
        ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_INPUT)
    End Sub


    ''' <summary>
    ''' JD_SYUSSEKI_D作成
    ''' </summary>
    Private Sub CreateJD_SYUSSEKI_D()
        ' Creates missing day records for every child of the class and every term day of the
        ' month; days where GetGaki returns -1 are skipped.
        For Each Bse In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
            For intI As Integer = 1 To _lstDate.Day

                Dim YMD As String = Me._YM & "/" & (intI).ToString.PadLeft(2, "0"c)

                Dim MonthVal As Integer = C_TCN.GetGaki(YMD)
                If MonthVal <> -1 Then

                    Dim Syussek As ComClass.JD_SYUSSEKI_D
                    ' Looked up by child, term, month and day; an empty JidoId means no record
                    ' exists. Existing records are left untouched, so running this again never
                    ' resets entered data.
                    Syussek = C_CL.L_JD_SYUSSEKI_D.FindData(Bse.JidoId, MonthVal, _MonthVal, intI)

                    If String.IsNullOrEmpty(Syussek.JidoId) = True Then
                        '休日判定
                        Dim GetBo As Boolean = C_TCN.GetKyujitsuFlg(YMD)
                        Syussek.JidoId = Bse.JidoId
                        Syussek.Gaki = MonthVal
                        Syussek.Month = _MonthVal
                        Syussek.Day = intI

                        ' A holiday counts no usage day (Jnichi 0). A term weekday counts one, so
                        ' a child with 20 term weekdays starts the month with Jnichi totalling 20
                        ' in GetNisu.
                        If GetBo = True Then
                            Syussek.Jnichi = 0      '利用日数
                            Syussek.Teishi = 0  '出席停止
                            Syussek.Kibiki = 0  '忌引
                            Syussek.Byouki = 0  '病気
                            Syussek.Jiko = 0    '事故
                            Syussek.Chikoku = 0 '遅刻
                            Syussek.Soutai = 0  '早退
                            Syussek.TenNyuSyu = 0  '転入前・転出後
                        Else
                            Syussek.Jnichi = 1  '利用日数
                            Syussek.Teishi = 0  '出席停止
                            Syussek.Kibiki = 0  '忌引
                            Syussek.Byouki = 0  '病気
                            Syussek.Jiko = 0    '事故
                            Syussek.Chikoku = 0 '遅刻
                            Syussek.Soutai = 0  '早退
                            Syussek.TenNyuSyu = 0  '転入前・転出後

                            '転入前・転出後の対応
                            Dim obj = C_CL.L_JD_SYUSSEKI_BO.FindData(Bse.JidoId, _MonthVal, intI)
                            ' A matching JD_SYUSSEKI_BO entry with TenNyuSyu = 1 removes the usage
                            ' day and carries the flag. If 2 of those 20 days are flagged, Jnichi
                            ' totals 18; AndAlso guards against a missing entry.
                            If obj IsNot Nothing AndAlso
                               obj.TenNyuSyu = 1 Then  '【転入前・転出後】時
                                Syussek.Jnichi = 0      '利用日数
                                Syussek.TenNyuSyu = 1  '転入前・転出後
                            End If

                        End If

                        ' UpdFlg marks the record for saving when SetData is called.
                        Syussek.UpdFlg = 1
                        C_CL.L_JD_SYUSSEKI_D.SetData(Syussek)
                    End If
                End If
            Next
        Next
        ' Marks the month's JD_SYUSSEKI_BO entries through 参照済 after the loops, whether or not any
        ' record was created.
        C_CL.L_JD_SYUSSEKI_BO.参照済(_MonthVal)

    End Sub


    ''' <summary>
    ''' JD_SYUSSEKI_Dセット処理（DBへの登録）
    ''' </summary>
    ''' <param name="intPos">行番号</param>
    Private Sub SetJD_SYUSSEKI_D(ByVal intPos As Integer)
        ' intPos = -1 processes every child row below ROW_Title2; any other value limits the pass
        ' to that single row.
        Dim intStartRow As Integer = ROW_Title2 + 1
        Dim intEndRow As Integer = FpSpreadSyu.ActiveSheet.RowCount - 1

        '一行を処理する場合
        If intPos <> -1 Then
            intStartRow = intPos
            intEndRow = intPos
        End If

        For intI As Integer = intStartRow To intEndRow
            '全行を処理
            Dim JidoID As String = FpSpreadSyu.ActiveSheet.Cells(intI, COL_JidoNm).Tag.ToString

            ' Rows whose name cell has an empty Tag carry no child ID and are skipped entirely.
            If String.IsNullOrEmpty(JidoID) = False Then
                Dim DayVal As Integer
                Dim YMD As String

                ' Visits one column per day of the month, from COL_JidoNm + 1 up to COL_JidoNm +
                ' _lstDate.Day.
                For intJ As Integer = COL_JidoNm + 1 To COL_JidoNm + _lstDate.Day
                    '全列を処理

                    '表示日
                    DayVal = intJ - COL_JidoNm
                    YMD = Me._YM & "/" & (DayVal).ToString.PadLeft(2, "0"c)

                    Dim MonthVal As Integer = C_TCN.GetGaki(YMD)
                    ' A day outside every term has no term to key by, so each term of the Gakisei
                    ' setting is searched. Any record found for that day is flagged with DelFlg
                    ' and saved.
                    If MonthVal = -1 Then
                        '学期外の場合は削除
                        For Each Gaki In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
                            Dim Syussek As ComClass.JD_SYUSSEKI_D = Nothing
                            Syussek = C_CL.L_JD_SYUSSEKI_D.FindData(JidoID, Gaki.Gaki, _MonthVal, DayVal)
                            If String.IsNullOrEmpty(Syussek.JidoId) = False Then
                                Syussek.DelFlg = 1
                                C_CL.L_JD_SYUSSEKI_D.SetData(Syussek)
                            End If
                        Next
                    Else
                        Dim GetBo As Boolean = C_TCN.GetKyujitsuFlg(YMD)
                        Dim Syussek As ComClass.JD_SYUSSEKI_D = Nothing

                        ' FindData may return an empty record. Setting all four key fields makes
                        ' SetData treat it as the record for this child, term, month and day
                        ' either way.
                        Syussek = C_CL.L_JD_SYUSSEKI_D.FindData(JidoID, MonthVal, _MonthVal, DayVal)
                        Syussek.JidoId = JidoID         '児童ID(PK)
                        Syussek.Gaki = MonthVal         '学期(PK)
                        Syussek.Month = _MonthVal       '月(PK)
                        Syussek.Day = DayVal            '日(PK)

                        ' Holidays store an empty BoValue. On other days a blank Tag is stored as
                        ' "1" (出席); otherwise the Tag code is stored, so a cell tagged "4" saves
                        ' BoValue "4".
                        If GetBo = True Then
                            Syussek.BoValue = String.Empty
                        Else
                            If String.IsNullOrEmpty(FpSpreadSyu.ActiveSheet.Cells(intI, intJ).Tag.ToString) = True Then
                                Syussek.BoValue = "1"    '出席簿の値
                            Else
                                Syussek.BoValue = FpSpreadSyu.ActiveSheet.Cells(intI, intJ).Tag.ToString    '出席簿の値
                            End If
                        End If
                        Syussek.UpdFlg = 1
                        C_CL.L_JD_SYUSSEKI_D.SetData(Syussek)

                    End If

                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' JD_INFO_Mセット処理（DBへの登録）
    ''' </summary>
    Private Sub SetJD_INFO_M()

        ' Saves the remarks cell of each FpSpreadBko row below ROW_Title2 as the child's JD_INFO_M
        ' Biko for _MonthVal, keyed by the ID in the row's name-cell Tag.
        For intI As Integer = ROW_Title2 + 1 To FpSpreadBko.ActiveSheet.RowCount - 1
            '全行を処理
            Dim JidoID As String = FpSpreadBko.ActiveSheet.Cells(intI, COL_JidoNm).Tag.ToString

            Dim Info As ComClass.JD_INFO_M
            Info = C_CL.L_JD_INFO_M.FindData(_MonthVal, JidoID)
            Info.JidoId = JidoID
            Info.Month = _MonthVal
            Info.Biko = FpSpreadBko.ActiveSheet.Cells(intI, COL_B_Biko).Text
            C_CL.L_JD_INFO_M.SetData(Info)
        Next

    End Sub

    ''' <summary>
    ''' 印刷データ取得処理
    ''' </summary>
    ''' <param name="Gaki">学期のリスト</param>
    Private Function GetPrintData(ByVal Gaki As List(Of Integer), ByVal Month As Integer) As DataTable

        ' Every column is String so the converted values of gfncEmptyCnvInt and
        ' gfncZeroEmptyCnvInt can be stored as returned.
        Dim dTbl As DataTable = New DataTable()
        dTbl.Columns.Add("MeiboNo", Type.GetType("System.String"))
        dTbl.Columns.Add("JidoNm", Type.GetType("System.String"))
        dTbl.Columns.Add("Jnichi", Type.GetType("System.String"))
        dTbl.Columns.Add("Teishi", Type.GetType("System.String"))
        dTbl.Columns.Add("Kibiki", Type.GetType("System.String"))
        dTbl.Columns.Add("YouSyuseki", Type.GetType("System.String"))
        dTbl.Columns.Add("Kesseki", Type.GetType("System.String"))
        dTbl.Columns.Add("Byouki", Type.GetType("System.String"))
        dTbl.Columns.Add("Jiko", Type.GetType("System.String"))
        dTbl.Columns.Add("Syuseki", Type.GetType("System.String"))
        dTbl.Columns.Add("Chikoku", Type.GetType("System.String"))
        dTbl.Columns.Add("Soutai", Type.GetType("System.String"))
        dTbl.Columns.Add("Biko", Type.GetType("System.String"))

        ' Builds one row per child of the current class; the counters are declared inside the
        ' loop, so each child starts from zero.
        For Each Bse In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
            Dim dr As DataRow
            dr = dTbl.NewRow
            dr("MeiboNo") = ComShare.clsUtil.gfncEmptyCnvInt(Bse.MeiboNo)
            dr("JidoNm") = Bse.Name

            Dim Jnichi As Integer = 0
            Dim Teishi As Integer = 0
            Dim Kibiki As Integer = 0
            Dim YouSyuseki As Integer = 0
            Dim Byouki As Integer = 0
            Dim Jiko As Integer = 0
            Dim Syuseki As Integer = 0
            Dim Chikoku As Integer = 0
            Dim Soutai As Integer = 0

            Dim Info As ComClass.JD_INFO_M
            ' Biko always comes from _MonthVal, while the counts below use the Gaki list and the
            ' Month argument.
            Info = C_CL.L_JD_INFO_M.FindData(_MonthVal, Bse.JidoId)

            GetNisu(Bse.JidoId, Gaki, Month, Jnichi, Teishi, Kibiki, YouSyuseki, Byouki,
                    Jiko, Syuseki, Chikoku, Soutai)

            dr("Jnichi") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Jnichi)
            dr("Teishi") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Teishi)
            dr("Kibiki") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Kibiki)
            dr("YouSyuseki") = ComShare.clsUtil.gfncZeroEmptyCnvInt(YouSyuseki)
            ' Kesseki is computed here as illness plus accident, matching how GetNisu accumulates
            ' it for the screen.
            dr("Kesseki") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Byouki + Jiko)
            dr("Byouki") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Byouki)
            dr("Jiko") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Jiko)
            dr("Syuseki") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Syuseki)
            dr("Chikoku") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Chikoku)
            dr("Soutai") = ComShare.clsUtil.gfncZeroEmptyCnvInt(Soutai)
            dr("Biko") = Info.Biko

            dTbl.Rows.Add(dr)
        Next
        Return dTbl
    End Function


End Class
