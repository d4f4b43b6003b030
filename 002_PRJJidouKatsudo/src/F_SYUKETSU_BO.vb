Imports ComClass.CmnClass
Imports ComClass.CmnSchoolInfo
Imports ComClass.TeacherPlusInfo
Imports ComClass.Gakusei
Imports ComClass.DM_GAKKOU
Imports ComClass.Gyouji
Imports ComClass.Gyoujiyotei
Imports ComClass.CmnCalendarClass
Imports ComClass.TeibetuClassInfo
Imports ComClass.Kougi
Imports ComClass.KoumokuKekka
Imports ComClass.Syokituka
Imports ComClass.KoumokuKei
Imports ComClass.Kengaku
Imports ComClass.DM_CLASS
Imports ComClass.Taisyou
Imports System.Drawing.Design
Imports FarPoint.Win.Spread
Imports ComSpread.SpreadCommon
Imports ComSpread.SpreadSheet
Imports ComSpread.Kekka
Imports ComSpread.Common
Imports ComSpread.KeySledCustom
Imports ComSpread.Kekka.Row_Style
Imports ComSys.SysCommon
Imports ComSys.JavaScriptUtility
Imports ComSys.ErrorSystem
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.ActiveReports
Imports PRJ_Sido.F_SidouSyurui
Imports PRJ_Sido.F_SidouIppan
Imports PRJ_Sido.F_SidouTomei
Imports PRJ_Sido.F_SidouHikkei
Imports PRJ_Sido.F_ShidoJisseki
Imports PRJ_Sido.F_ShidoJisskiNyuryoku
Imports PRJ_Sido.F_ShidoJisskiNyuryoku_Color
Imports PRJ_TsutiSakusei
Imports PRJ_KoumuRenkei
Imports PRJ_ExcelReadWrite.UtilExcel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_SYUKETSU_BO
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so the managed
            ' components container is left alone and only the base class is disposed.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes every component it holds in one call, so each
                ' one does not need its own Dispose call here.
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still disposed even when disposing the
            ' components container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new object to a
    ''' field moves its handlers to that object.
    ''' </summary>
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each ComSpread grid in this list is paired with a SheetView field: FpSpreadSyu with
    ''' FpSpreadSyu_Sheet1, and likewise for D, R, Bko and Print. The row and column constants
    ''' further down are zero-based positions in sheets of this kind.
    ''' </summary>
    Friend WithEvents FpSpreadSyu As ComSpread.ComSpread
    Friend WithEvents FpSpreadSyu_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlDisp As ComControl.ComHimaSubPanel
    Friend WithEvents btnKigoSet As ComControl.ComHimaButton
    Friend WithEvents btnGakiSyukei As ComControl.ComHimaButton
    Friend WithEvents btnGakkiSet As ComControl.ComHimaButton
    Friend WithEvents btnEventPlan As ComControl.ComHimaButton
    Friend WithEvents rdbDisp2 As ComControl.ComRadioButton
    Friend WithEvents rdbDisp1 As ComControl.ComRadioButton
    Friend WithEvents cmbMonth As ComControl.ComHimaMonthCombo
    Friend WithEvents btnBack As ComControl.ComHimaButton
    Friend WithEvents btnNext As ComControl.ComHimaButton
    Friend WithEvents FpSpreadR_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadD As ComSpread.ComSpread
    Friend WithEvents FpSpreadD_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlKigo As System.Windows.Forms.Panel
    Friend WithEvents FpSpreadBko As ComSpread.ComSpread
    Friend WithEvents FpSpreadBko_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadR As ComSpread.ComSpread
    Friend WithEvents lblKigo As System.Windows.Forms.Label
    Friend WithEvents btnToday As ComControl.ComHimaButton
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents FpSpreadPrint As ComSpread.ComSpread
    Friend WithEvents FpSpreadPrint_Sheet1 As FarPoint.Win.Spread.SheetView

    '------------------------------------------------------
    ' メニューから使用した時用の変数
    '------------------------------------------------------
    Private _ExecMode As 起動モード
    ''' <summary>
    ''' Until it is assigned, _MenuExec is False and _ExecMode holds the enum's zero value, so code
    ''' that checks the menu-launched case sees the non-menu state by default.
    ''' </summary>
    Private _MenuExec As Boolean

    '印刷内容選択
    Private _Preview As Boolean
    Private _PreviewMove As Boolean
    ''' <summary>
    ''' These are Decimal rather than Integer, so the preview position can hold fractional
    ''' coordinates. Along with _PreviewMove, they start as False and 0 until they are set.
    ''' </summary>
    Private _PreviewX As Decimal
    Private _PreviewY As Decimal

    'クラス変更再表示
    Private _ClassReload As Boolean

    '選択された年月
    Private _YM As String       '現在の出欠を表示
    ''' <summary>
    ''' _Month and _MonthVal are Public fields, so code outside the form can change them directly
    ''' without going through any check in this class.
    ''' </summary>
    Public _Month As Integer      '月
    Public _MonthVal As Integer
    ''' <summary>
    ''' DateTime fields default to DateTime.MinValue until they are assigned. Code that reads
    ''' _fstDate or _lstDate before a month is chosen gets that value, not Nothing.
    ''' </summary>
    Private _fstDate As DateTime    '対象の月の最初の日
    Private _lstDate As DateTime    '対象の月の最終日

    'テンキー用オブジェクト

    'モード制御
    Private _DispMode As 表示モード

    '値の格納先
    Private _DicInputKigo As Dictionary(Of String, String)

    '帳票設定
    Private _TC_PRINT_INPUT As ComTeacher.TC_PRINT_DEFAULT         '入力画面の設定
    Private _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT       '印刷用の設定


#Region "スプレッドシート用定数定義"
    'システム 出欠一覧
    Private ReadOnly ROW_Title1 As Integer = 0     'システム：正課併用
    ''' <summary>
    ''' ROW_Title1 and ROW_Title2 are rows 0 and 1, so the first two rows of the sheet they address
    ''' are kept for the two system headings.
    ''' </summary>
    Private ReadOnly ROW_Title2 As Integer = 1     'システム：課外
    'ヘッダー
    Private ReadOnly COL_MeiboNo As Integer = 0    '名簿番号
    ''' <summary>
    ''' Columns 0 and 1 hold the roster number and the pupil name. The print column constants start
    ''' at 2, which leaves exactly these two columns free.
    ''' </summary>
    Private ReadOnly COL_JidoNm As Integer = 1     '児童名
    '日付
    Private ReadOnly ROW_D_Teishi As Integer = 0      '入力欄を広く時の停止
    ''' <summary>
    ''' There are six rows, 0 to 5, for the wide-input layout. They follow the same order as the
    ''' COL_R_ columns Teishi, Kibiki, Byouki, Jiko, Chikoku and Soutai, and skip Jnichi,
    ''' YouSyuseki, Kesseki and Syuseki.
    ''' </summary>
    Private ReadOnly ROW_D_Kibiki As Integer = 1      '入力欄を広く時の忌引
    Private ReadOnly ROW_D_Byouki As Integer = 2      '入力欄を広く時の病気
    Private ReadOnly ROW_D_Jiko As Integer = 3      '入力欄を広く時の事故
    Private ReadOnly ROW_D_Chikoku As Integer = 4      '入力欄を広く時の遅刻
    Private ReadOnly ROW_D_Soutai As Integer = 5      '入力欄を広く時の早退
    '出欠
    Private ReadOnly COL_R_Jnichi As Integer = 0   '授業日数
    ''' <summary>
    ''' There are ten attendance columns, 0 to 9. They are ReadOnly instance fields rather than
    ''' Const, so each form instance sets them once and they cannot be reassigned after
    ''' construction.
    ''' </summary>
    Private ReadOnly COL_R_Teishi As Integer = 1      '停止
    Private ReadOnly COL_R_Kibiki As Integer = 2      '忌引
    Private ReadOnly COL_R_YouSyuseki As Integer = 3        '要出席日数
    Private ReadOnly COL_R_Kesseki As Integer = 4      '欠席
    Private ReadOnly COL_R_Byouki As Integer = 5      '病気
    Private ReadOnly COL_R_Jiko As Integer = 6      '事故
    Private ReadOnly COL_R_Syuseki As Integer = 7   '出席
    Private ReadOnly COL_R_Chikoku As Integer = 8      '遅刻
    Private ReadOnly COL_R_Soutai As Integer = 9      '早退
    '印刷
    Private ReadOnly COL_B_Jnichi As Integer = 2   '授業日数
    ''' <summary>
    ''' Each print column is its COL_R_ counterpart plus 2. For example, COL_R_Teishi 1 becomes
    ''' COL_B_Teishi 3 and COL_R_Soutai 9 becomes COL_B_Soutai 11, so a change to one set needs the
    ''' matching change in the other.
    ''' </summary>
    Private ReadOnly COL_B_Teishi As Integer = 3      '停止
    Private ReadOnly COL_B_Kibiki As Integer = 4      '忌引
    Private ReadOnly COL_B_YouSyuseki As Integer = 5        '要出席日数
    Private ReadOnly COL_B_Kesseki As Integer = 6      '欠席
    Private ReadOnly COL_B_Byouki As Integer = 7      '病気
    Private ReadOnly COL_B_Jiko As Integer = 8      '事故
    Private ReadOnly COL_B_Syuseki As Integer = 9   '出席
    Private ReadOnly COL_B_Chikoku As Integer = 10      '遅刻
    Private ReadOnly COL_B_Soutai As Integer = 11      '早退
    ''' <summary>
    ''' COL_B_Biko, at 12, is the only print column with no COL_R_ counterpart, and it sits right
    ''' after the last shifted column.
    ''' </summary>
    Private ReadOnly COL_B_Biko As Integer = 12      '備考


    'カラー
    Private ReadOnly CLR_Header As System.Drawing.Color = System.Drawing.Color.Lavender
    ''' <summary>
    ''' FromArgb with three arguments gives a fully opaque colour, so alternating rows get a faint
    ''' warm off-white with no transparency.
    ''' </summary>
    Private ReadOnly CLR_AlternatingRows As System.Drawing.Color = System.Drawing.Color.FromArgb(247, 247, 240)
    ''' <summary>
    ''' CLR_TenFlg is a light grey with each channel at 225, and CLR_KyujitsuFlg is a darker grey at
    ''' 200. Cells that use CLR_KyujitsuFlg therefore stand out more than those that use CLR_TenFlg.
    ''' </summary>
    Private ReadOnly CLR_TenFlg As System.Drawing.Color = System.Drawing.Color.FromArgb(225, 225, 225)
    Private ReadOnly CLR_KyujitsuFlg As System.Drawing.Color = System.Drawing.Color.FromArgb(200, 200, 200)

    '帳票
    Private ReadOnly TC_PRINT_INPUT_NAME As String = "F_SyuketsuBoInputSet"
    ''' <summary>
    ''' These names are fixed strings set once per instance. TC_PRINT_DEFAULT_NAME matches the
    ''' form's own class name, and TC_PRINT_PAPER_NAME adds a _PAPER suffix to it, so renaming the
    ''' class does not change either value.
    ''' </summary>
    Private ReadOnly TC_PRINT_DEFAULT_NAME As String = "F_SYUKETSU_BO"
    Private ReadOnly TC_PRINT_PAPER_NAME As String = "F_SYUKETSU_BO_PAPER"

#End Region


End Class
