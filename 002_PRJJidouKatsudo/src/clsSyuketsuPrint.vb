' Builds print-ready DataTables for class attendance records, laying the roster out as 25 rows
' with roll numbers 1–25 on the left half of each row and 26–50 on the right half. Callers first
' set the shared objects and the write-only mode, term and month properties, then call a builder.
' The builder reads pupils and attendance from C_CL and returns the table. _ExecMode1 decides
' which attendance source is used: day-level records, or for the monthly table either daily
' records summed over the month or a single monthly record. The column and row offsets, workbook
' template names and size constants are held here as class state.
Option Strict On
Option Explicit On
Imports ComShare
Imports ComShare.GL.clsGlobal

Partial Public Class clsSyuketsuPrint
#Region "共有項目"
    Property frmObj As Form = Nothing
    Property C_SY As ComSys.SY = Nothing
    Property C_TC As ComTeacher.TC = Nothing
    Property C_TCN As ComTeacher.TCN = Nothing
    ''' <summary>
    ''' Objects supplied by the caller; C_CL must be assigned before either builder runs, because
    ''' both dereference C_CL.L_JD_BASE and its attendance lists without a Nothing check.
    ''' </summary>
    Property C_CL As ComClass.CL = Nothing
#End Region

#Region "クラス共有"
    Property _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = Nothing
    Property _DicInputKigo As Dictionary(Of String, String) = Nothing
    Property _InputKigoInfo As String = String.Empty
    ''' <summary>
    ''' Has no initializer, so it stays Nothing until a caller assigns a list.
    ''' </summary>
    Property P_OutputGaki As List(Of Integer)
#End Region

#Region "初期設定"
    '起動モードを受取る
    WriteOnly Property ExecMode1 As F_WHICHI.起動モード
        Set(value As F_WHICHI.起動モード)
            ' Stored only; both builders branch on this value through Select Case.
            _ExecMode1 = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to the daily mode, so a caller that never sets ExecMode1 gets the daily behaviour
    ''' in both builders.
    ''' </summary>
    Private _ExecMode1 As F_WHICHI.起動モード = F_WHICHI.起動モード.日別
    'モードを受取る
    WriteOnly Property ExecMode2 As F_SYUKETSU_BIKO.起動モード
        Set(value As F_SYUKETSU_BIKO.起動モード)
            _ExecMode2 = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to the pupil-information mode when the caller does not set ExecMode2.
    ''' </summary>
    Private _ExecMode2 As F_SYUKETSU_BIKO.起動モード = F_SYUKETSU_BIKO.起動モード.児童情報
    'MODEの受け取り(出欠簿用)
    WriteOnly Property SyuketsuBoPrint As Boolean
        Set(value As Boolean)
            _SyuketsuBoPrint = value
        End Set
    End Property
    ''' <summary>
    ''' False unless a caller explicitly turns on the attendance-book output.
    ''' </summary>
    Private _SyuketsuBoPrint As Boolean = False
    'FpSpreadを受け取る
    WriteOnly Property FpSpread As ComSpread.ComSpread
        Set(value As ComSpread.ComSpread)
            _FpSpread = value
        End Set
    End Property
    ''' <summary>
    ''' Declared WithEvents, so any Handles clauses for _FpSpread are attached to whichever spread
    ''' the FpSpread setter assigns, and are detached from the previous one.
    ''' </summary>
    Private WithEvents _FpSpread As ComSpread.ComSpread = Nothing
    '学期を受取る
    WriteOnly Property SelGaki As String
        Set(value As String)
            _SelGaki = value
        End Set
    End Property
    ''' <summary>
    ''' The term arrives as text and stays empty until set; the builders take their term as a
    ''' parameter instead.
    ''' </summary>
    Private _SelGaki As String = String.Empty
    '学期ﾃｷｽﾄの受取り
    WriteOnly Property PrintGakiNm As String
        Set(ByVal value As String)
            _PrintGakiNm = value
        End Set
    End Property
    Private _PrintGakiNm As String = String.Empty
    '月ﾃｷｽﾄボックスの受取り
    WriteOnly Property PrintMonthNm As String
        Set(ByVal value As String)
            _PrintMonthNm = value
        End Set
    End Property
    Private _PrintMonthNm As String = String.Empty
    'シート名
    Property PrintSheetNm As String = String.Empty
    ' クラス名
    Property PrintClassNm As String = String.Empty
    '印字する欄数（1欄複数項目入力対応）キャラ項目
    Dim _KeninX As Integer = 0
    ''' <summary>
    ''' Read-only from outside; only code inside this class can change _KeninX, which starts at 0.
    ''' </summary>
    ReadOnly Property KeninX As Integer
        Get
            Return _KeninX
        End Get
    End Property

    ''' <summary>
    ''' Public field, starting at 1, so outside code can read and overwrite it directly.
    ''' </summary>
    Public _OutPutDateCol As Integer = 1
    ''' <summary>
    ''' Starts as Nothing; nothing allocates the array when the class is constructed.
    ''' </summary>
    Private _BreakCol() As Integer = Nothing
    Private _YM As String = String.Empty
    Private _Month As Integer = -1
    Private _MonthVal As Integer = -1
    Private _fstDate As Date = Nothing
    Private _lstDate As Date = Nothing

    ''' <summary>
    ''' Zero-based offsets for the ten totals columns, 0 through 9 in the order listed; _SumColNum
    ''' holds their count of 10. Adding a column means shifting the later offsets and raising that
    ''' count.
    ''' </summary>
    Private _JnichiCol As Integer = 0
    Private _TeishiCol As Integer = 1
    Private _KibikiCol As Integer = 2
    Private _YouSyusekiCol As Integer = 3
    Private _KessekiCol As Integer = 4
    Private _ByoukiCol As Integer = 5
    Private _JikoCol As Integer = 6
    Private _SyusekiCol As Integer = 7
    Private _ChikokuCol As Integer = 8
    Private _SoutaiCol As Integer = 9
    Private _SumColNum As Integer = 10
    Private _BikoColNum As Integer = 1

    ''' <summary>
    ''' Zero-based offsets for six per-category rows, 0 through 5.
    ''' </summary>
    Private _TeishiRow As Integer = 0
    Private _KibikiRow As Integer = 1
    Private _ByoukiRow As Integer = 2
    Private _JikoRow As Integer = 3
    Private _ChikokuRow As Integer = 4
    Private _SoutaiRow As Integer = 5

    ''' <summary>
    ''' Created together with each instance of this class, so every print object has its own
    ''' workbook helper.
    ''' </summary>
    Private XlsCreator1 As New ComControl.ComExcel

    ''' <summary>
    ''' Workbook template file names, one for each report layout: day, month, term, year, per-month
    ''' and the attendance book.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE_DAY As String = "出欠の記録一覧表【日別】.xlsx"
    Private ReadOnly EXL_TMP_FILE_MONTH As String = "出欠の記録一覧表【月別】.xlsx"
    Private ReadOnly EXL_TMP_FILE_GAKI As String = "出欠の記録一覧表【学期別】.xlsx"
    Private ReadOnly EXL_TMP_FILE_NENKAN As String = "出欠の記録一覧表【年間】.xlsx"
    Private ReadOnly EXL_TMP_FILE_GM As String = "出欠の記録一覧表【月ごと】.xlsx"
    Private ReadOnly EXL_TMP_FILE_BO As String = "出欠簿.xlsx"

    ''' <summary>
    ''' Public set of layout sizes with the EX suffix; the private set below holds separate values,
    ''' including one horizontal position per paper size (A3, A4, B4, B5).
    ''' </summary>
    Public ReadOnly KENIN_WIDTH_EX As Integer = 48
    Public ReadOnly KENIN_HEIGHT_EX As Integer = 48
    Public ReadOnly KENIN_T_HEIGHT_EX As Integer = 16
    Public ReadOnly KENIN_Y_EX As Integer = 0
    Public ReadOnly KENIN_MARGIN_EX As Integer = 65

    Private ReadOnly KENIN_WIDTH As Integer = 60
    Private ReadOnly KENIN_HEIGHT As Integer = 80
    Private ReadOnly KENIN_T_HEIGHT As Integer = 20
    Private ReadOnly KENIN_Y As Integer = 10
    Private ReadOnly KENIN_MARGIN As Integer = 90
    Private ReadOnly KENIN_MARGIN_BO As Integer = 95
    Private ReadOnly KENIN_X_A3_U As Integer = 1528
    Private ReadOnly KENIN_X_A4_U As Integer = 1052
    Private ReadOnly KENIN_X_B4_U As Integer = 1308
    Private ReadOnly KENIN_X_B5_U As Integer = 888

    ''' <summary>
    ''' Highlight colour paired by name with a holiday flag.
    ''' </summary>
    Private ReadOnly CLR_KyujitsuFlg As Color = Color.LightPink
#End Region

    'プロパティ用ＤＴ
#Region "印刷用データ(日別）"
    ''' <summary>
    ''' Returns exactly 25 rows whatever the class size, so a printed page keeps a fixed layout. Row
    ''' i pairs roll number i on the left with i+25 on the right. For example, with 30 pupils, rows
    ''' 1–5 fill both halves (1 with 26 … 5 with 30) and rows 6–25 fill only the left. Roll numbers
    ''' above 50 are never read. All 20 columns are strings, and a missing value stays DBNull.
    ''' </summary>
    Public Function GetPrintDataDay(ByVal prmGaki As Integer, ByVal prmMonth As Integer, ByVal prmDay As Integer) As DataTable
        Dim workDt As New DataTable

        workDt.Columns.Add("MeiboNoL", Type.GetType("System.String"))
        workDt.Columns.Add("JidoNmL", Type.GetType("System.String"))
        workDt.Columns.Add("SyusekiKigoL", Type.GetType("System.String"))
        workDt.Columns.Add("TeishiKigoL", Type.GetType("System.String"))
        workDt.Columns.Add("KibikiKigoL", Type.GetType("System.String"))
        workDt.Columns.Add("ByoukiKigoL", Type.GetType("System.String"))
        workDt.Columns.Add("JikoKigoL", Type.GetType("System.String"))
        workDt.Columns.Add("ChikokuKigoL", Type.GetType("System.String"))
        workDt.Columns.Add("SoutaiKigoL", Type.GetType("System.String"))
        workDt.Columns.Add("TenFlgL", Type.GetType("System.String"))

        workDt.Columns.Add("MeiboNoR", Type.GetType("System.String"))
        workDt.Columns.Add("JidoNmR", Type.GetType("System.String"))
        workDt.Columns.Add("SyusekiKigoR", Type.GetType("System.String"))
        workDt.Columns.Add("TeishiKigoR", Type.GetType("System.String"))
        workDt.Columns.Add("KibikiKigoR", Type.GetType("System.String"))
        workDt.Columns.Add("ByoukiKigoR", Type.GetType("System.String"))
        workDt.Columns.Add("JikoKigoR", Type.GetType("System.String"))
        workDt.Columns.Add("ChikokuKigoR", Type.GetType("System.String"))
        workDt.Columns.Add("SoutaiKigoR", Type.GetType("System.String"))
        workDt.Columns.Add("TenFlgR", Type.GetType("System.String"))

        Dim jdBaseL As ComClass.JD_BASE
        Dim jdBaseR As ComClass.JD_BASE

        For i As Integer = 1 To 25
            ' The code treats an empty JidoId on the returned object as "no pupil at this roll
            ' number" and uses the result directly, without a Nothing check.
            jdBaseL = C_CL.L_JD_BASE.FindDataMeiboNo(i)
            jdBaseR = C_CL.L_JD_BASE.FindDataMeiboNo(i + 25)

            ' A row is filled when at least one half has a pupil; otherwise the Else branch adds a
            ' blank placeholder row.
            If jdBaseL.JidoId <> String.Empty OrElse jdBaseR.JidoId <> String.Empty Then
                Dim dataRow As DataRow = workDt.NewRow

                If jdBaseL.JidoId <> String.Empty Then
                    dataRow("MeiboNoL") = clsUtil.gfncEmptyCnvInt(jdBaseL.MeiboNo)
                    dataRow("JidoNmL") = jdBaseL.Name
                    ' Stored as the text "True" only when TenFlg equals 1; any other value gives
                    ' "False".
                    dataRow("TenFlgL") = (jdBaseL.TenFlg = 1).ToString
                End If

                If jdBaseR.JidoId <> String.Empty Then
                    dataRow("MeiboNoR") = clsUtil.gfncEmptyCnvInt(jdBaseR.MeiboNo)
                    dataRow("JidoNmR") = jdBaseR.Name
                    dataRow("TenFlgR") = (jdBaseR.TenFlg = 1).ToString
                End If

                ' Only the daily mode fills the symbol columns. In any other mode, the row still
                ' carries the roll number, name and flag, but all symbol columns stay DBNull.
                Select Case _ExecMode1
                    Case F_WHICHI.起動モード.日別
                        If jdBaseL.JidoId <> String.Empty Then
                            ' Looks up the record for this pupil, term, month and day. A result
                            ' with an empty JidoId means no entry exists for that day, so the
                            ' seven symbol columns for that half are left blank.
                            Dim syussekiL As ComClass.JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(jdBaseL.JidoId, prmGaki, prmMonth, prmDay)
                            If syussekiL.JidoId <> String.Empty Then
                                dataRow("SyusekiKigoL") = syussekiL.SyusekiKigo
                                dataRow("TeishiKigoL") = syussekiL.TeishiKigo
                                dataRow("KibikiKigoL") = syussekiL.KibikiKigo
                                dataRow("ByoukiKigoL") = syussekiL.ByoukiKigo
                                dataRow("JikoKigoL") = syussekiL.JikoKigo
                                dataRow("ChikokuKigoL") = syussekiL.ChikokuKigo
                                dataRow("SoutaiKigoL") = syussekiL.SoutaiKigo
                            End If
                        End If

                        If jdBaseR.JidoId <> String.Empty Then
                            ' Same lookup for the right-hand pupil, who is independent of the left
                            ' half. One side can have symbols while the other is blank.
                            Dim syussekiR As ComClass.JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(jdBaseR.JidoId, prmGaki, prmMonth, prmDay)
                            If syussekiR.JidoId <> String.Empty Then
                                dataRow("SyusekiKigoR") = syussekiR.SyusekiKigo
                                dataRow("TeishiKigoR") = syussekiR.TeishiKigo
                                dataRow("KibikiKigoR") = syussekiR.KibikiKigo
                                dataRow("ByoukiKigoR") = syussekiR.ByoukiKigo
                                dataRow("JikoKigoR") = syussekiR.JikoKigo
                                dataRow("ChikokuKigoR") = syussekiR.ChikokuKigo
                                dataRow("SoutaiKigoR") = syussekiR.SoutaiKigo
                            End If
                        End If
                End Select

                workDt.Rows.Add(dataRow)

            Else
                ' Placeholder row with every column DBNull, which keeps the row count at 25.
                Dim dataRow As DataRow = workDt.NewRow
                workDt.Rows.Add(dataRow)
            End If
        Next

        Return workDt
    End Function
#End Region

#Region "印刷用データ(月別）"
    ''' <summary>
    ''' Builds the monthly totals table using the same 25-row, left/right layout as GetPrintDataDay.
    ''' Each half gets ten counts, and an extra Kesseki count is derived here rather than read from
    ''' storage. All 26 columns hold strings.
    ''' </summary>
    Public Function GetPrintDataMonth(ByVal prmGaki As Integer, ByVal prmMonth As Integer) As DataTable
        Dim workDt As New DataTable

        workDt.Columns.Add("MeiboNoL", Type.GetType("System.String"))
        workDt.Columns.Add("JidoNmL", Type.GetType("System.String"))
        workDt.Columns.Add("JnichiL", Type.GetType("System.String"))
        workDt.Columns.Add("TeishiL", Type.GetType("System.String"))
        workDt.Columns.Add("KibikiL", Type.GetType("System.String"))
        workDt.Columns.Add("YouSyusekiL", Type.GetType("System.String"))
        workDt.Columns.Add("KessekiL", Type.GetType("System.String"))
        workDt.Columns.Add("ByoukiL", Type.GetType("System.String"))
        workDt.Columns.Add("JikoL", Type.GetType("System.String"))
        workDt.Columns.Add("SyusekiL", Type.GetType("System.String"))
        workDt.Columns.Add("ChikokuL", Type.GetType("System.String"))
        workDt.Columns.Add("SoutaiL", Type.GetType("System.String"))
        workDt.Columns.Add("TenFlgL", Type.GetType("System.String"))

        workDt.Columns.Add("MeiboNoR", Type.GetType("System.String"))
        workDt.Columns.Add("JidoNmR", Type.GetType("System.String"))
        workDt.Columns.Add("JnichiR", Type.GetType("System.String"))
        workDt.Columns.Add("TeishiR", Type.GetType("System.String"))
        workDt.Columns.Add("KibikiR", Type.GetType("System.String"))
        workDt.Columns.Add("YouSyusekiR", Type.GetType("System.String"))
        workDt.Columns.Add("KessekiR", Type.GetType("System.String"))
        workDt.Columns.Add("ByoukiR", Type.GetType("System.String"))
        workDt.Columns.Add("JikoR", Type.GetType("System.String"))
        workDt.Columns.Add("SyusekiR", Type.GetType("System.String"))
        workDt.Columns.Add("ChikokuR", Type.GetType("System.String"))
        workDt.Columns.Add("SoutaiR", Type.GetType("System.String"))
        workDt.Columns.Add("TenFlgR", Type.GetType("System.String"))

        Dim jdBaseL As ComClass.JD_BASE
        Dim jdBaseR As ComClass.JD_BASE

        For i As Integer = 1 To 25
            jdBaseL = C_CL.L_JD_BASE.FindDataMeiboNo(i)
            jdBaseR = C_CL.L_JD_BASE.FindDataMeiboNo(i + 25)

            If jdBaseL.JidoId <> String.Empty OrElse jdBaseR.JidoId <> String.Empty Then
                Dim dataRow As DataRow = workDt.NewRow

                If jdBaseL.JidoId <> String.Empty Then
                    dataRow("MeiboNoL") = clsUtil.gfncEmptyCnvInt(jdBaseL.MeiboNo)
                    dataRow("JidoNmL") = jdBaseL.Name
                    dataRow("TenFlgL") = (jdBaseL.TenFlg = 1).ToString
                End If

                If jdBaseR.JidoId <> String.Empty Then
                    dataRow("MeiboNoR") = clsUtil.gfncEmptyCnvInt(jdBaseR.MeiboNo)
                    dataRow("JidoNmR") = jdBaseR.Name
                    dataRow("TenFlgR") = (jdBaseR.TenFlg = 1).ToString
                End If

                ' The counters are declared inside the loop, so they restart at zero for every
                ' row. If _ExecMode1 matches neither case, every count is stored from 0.
                Dim Jnichi As Integer = 0
                Dim Teishi As Integer = 0
                Dim Kibiki As Integer = 0
                Dim YouSyuseki As Integer = 0
                Dim Byouki As Integer = 0
                Dim Jiko As Integer = 0
                Dim Syuseki As Integer = 0
                Dim Chikoku As Integer = 0
                Dim Soutai As Integer = 0

                Dim JnichiR As Integer = 0
                Dim TeishiR As Integer = 0
                Dim KibikiR As Integer = 0
                Dim YouSyusekiR As Integer = 0
                Dim ByoukiR As Integer = 0
                Dim JikoR As Integer = 0
                Dim SyusekiR As Integer = 0
                Dim ChikokuR As Integer = 0
                Dim SoutaiR As Integer = 0

                Select Case _ExecMode1
                    Case F_WHICHI.起動モード.日別
                        If jdBaseL.JidoId <> String.Empty Then
                            ' In daily mode, the month's figures are the sum of every daily record
                            ' FindList returns for the pupil, term and month. For example, three
                            ' daily records with Jnichi 1, 1 and 0 give Jnichi = 2. Entries whose
                            ' JidoId is empty are skipped, and an empty list leaves every count at
                            ' 0.
                            For Each syuL As ComClass.JD_SYUSSEKI_D In C_CL.L_JD_SYUSSEKI_D.FindList(jdBaseL.JidoId, prmGaki, prmMonth)
                                If syuL.JidoId <> String.Empty Then
                                    Jnichi += syuL.Jnichi
                                    Teishi += syuL.Teishi
                                    Kibiki += syuL.Kibiki
                                    YouSyuseki += syuL.YouSyuseki
                                    Byouki += syuL.Byouki
                                    Jiko += syuL.Jiko
                                    Syuseki += syuL.Syuseki
                                    Chikoku += syuL.Chikoku
                                    Soutai += syuL.Soutai
                                End If
                            Next
                        End If

                        If jdBaseR.JidoId <> String.Empty Then
                            ' Sums the right-hand pupil's daily records separately, using the R
                            ' counters, so the two halves never mix.
                            For Each syuR As ComClass.JD_SYUSSEKI_D In C_CL.L_JD_SYUSSEKI_D.FindList(jdBaseR.JidoId, prmGaki, prmMonth)
                                If syuR.JidoId <> String.Empty Then
                                    JnichiR += syuR.Jnichi
                                    TeishiR += syuR.Teishi
                                    KibikiR += syuR.Kibiki
                                    YouSyusekiR += syuR.YouSyuseki
                                    ByoukiR += syuR.Byouki
                                    JikoR += syuR.Jiko
                                    SyusekiR += syuR.Syuseki
                                    ChikokuR += syuR.Chikoku
                                    SoutaiR += syuR.Soutai
                                End If
                            Next
                        End If

                        '【月別】
                    Case F_WHICHI.起動モード.月別
                        If jdBaseL.JidoId <> String.Empty Then
                            ' Reads a single monthly record, keyed by G_Gaki from the imported
                            ' clsGlobal module and by prmMonth.
                            Dim syuL As ComClass.JD_SYUSSEKI_M = C_CL.L_JD_SYUSSEKI_M.FindData(jdBaseL.JidoId, G_Gaki, prmMonth)
                            If syuL.JidoId <> String.Empty Then
                                ' Monthly counts are assigned, not added, because one record
                                ' carries the whole month for that pupil.
                                Jnichi = syuL.Jnichi
                                Teishi = syuL.Teishi
                                Kibiki = syuL.Kibiki
                                YouSyuseki = syuL.YouSyuseki
                                Byouki = syuL.Byouki
                                Jiko = syuL.Jiko
                                Syuseki = syuL.Syuseki
                                Chikoku = syuL.Chikoku
                                Soutai = syuL.Soutai
                            End If
                        End If

                        If jdBaseR.JidoId <> String.Empty Then
                            ' Same monthly lookup for the right-hand pupil. If its JidoId is
                            ' empty, the R counters stay 0.
                            Dim syuR As ComClass.JD_SYUSSEKI_M = C_CL.L_JD_SYUSSEKI_M.FindData(jdBaseR.JidoId, G_Gaki, prmMonth)
                            If syuR.JidoId <> String.Empty Then
                                JnichiR = syuR.Jnichi
                                TeishiR = syuR.Teishi
                                KibikiR = syuR.Kibiki
                                YouSyusekiR = syuR.YouSyuseki
                                ByoukiR = syuR.Byouki
                                JikoR = syuR.Jiko
                                SyusekiR = syuR.Syuseki
                                ChikokuR = syuR.Chikoku
                                SoutaiR = syuR.Soutai
                            End If
                        End If
                End Select

                ' Every count goes through clsUtil.gfncZeroEmptyCnvInt before it is stored, in
                ' both modes.
                dataRow("JnichiL") = clsUtil.gfncZeroEmptyCnvInt(Jnichi)
                dataRow("TeishiL") = clsUtil.gfncZeroEmptyCnvInt(Teishi)
                dataRow("KibikiL") = clsUtil.gfncZeroEmptyCnvInt(Kibiki)
                dataRow("YouSyusekiL") = clsUtil.gfncZeroEmptyCnvInt(YouSyuseki)
                ' Kesseki is derived as Byouki plus Jiko, not read from a stored field. For
                ' example, Byouki 2 and Jiko 1 store Kesseki from 3. The two parts are still
                ' written to their own columns.
                dataRow("KessekiL") = clsUtil.gfncZeroEmptyCnvInt(Byouki + Jiko)
                dataRow("ByoukiL") = clsUtil.gfncZeroEmptyCnvInt(Byouki)
                dataRow("JikoL") = clsUtil.gfncZeroEmptyCnvInt(Jiko)
                dataRow("SyusekiL") = clsUtil.gfncZeroEmptyCnvInt(Syuseki)
                dataRow("ChikokuL") = clsUtil.gfncZeroEmptyCnvInt(Chikoku)
                dataRow("SoutaiL") = clsUtil.gfncZeroEmptyCnvInt(Soutai)

                ' The right half is written even when no pupil sits at roll number i+25; in that
                ' case it is written from counters that are still zero.
                dataRow("JnichiR") = clsUtil.gfncZeroEmptyCnvInt(JnichiR)
                dataRow("TeishiR") = clsUtil.gfncZeroEmptyCnvInt(TeishiR)
                dataRow("KibikiR") = clsUtil.gfncZeroEmptyCnvInt(KibikiR)
                dataRow("YouSyusekiR") = clsUtil.gfncZeroEmptyCnvInt(YouSyusekiR)
                ' Same derivation for the right half: ByoukiR plus JikoR.
                dataRow("KessekiR") = clsUtil.gfncZeroEmptyCnvInt(ByoukiR + JikoR)
                dataRow("ByoukiR") = clsUtil.gfncZeroEmptyCnvInt(ByoukiR)
                dataRow("JikoR") = clsUtil.gfncZeroEmptyCnvInt(JikoR)
                dataRow("SyusekiR") = clsUtil.gfncZeroEmptyCnvInt(SyusekiR)
                dataRow("ChikokuR") = clsUtil.gfncZeroEmptyCnvInt(ChikokuR)
                dataRow("SoutaiR") = clsUtil.gfncZeroEmptyCnvInt(SoutaiR)

                workDt.Rows.Add(dataRow)

            Else
                ' Blank placeholder row with every column DBNull, which keeps the table at exactly
                ' 25 rows.
                Dim dataRow As DataRow = workDt.NewRow
                workDt.Rows.Add(dataRow)
            End If
        Next

        ' The caller receives a new table on every call; nothing built here is kept on the
        ' instance.
        Return workDt
    End Function
#End Region

End Class
