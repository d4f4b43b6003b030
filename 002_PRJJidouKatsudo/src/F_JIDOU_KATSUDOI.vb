' Designer half of a partial form class built on ComControl.ComHimaFormC. It declares the form's
' labels, two ComSpread grids with their sheet views, buttons, radio buttons and check boxes, as
' well as one public linking event and some integer size and margin constants. Code in the rest of
' the partial class reaches the controls through these fields, and the Dispose override releases
' the designer's component container.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the container throws, so the
        ' base form's cleanup is never skipped.
        Try
            ' Only an explicit dispose, where disposing is True, releases the container; the
            ' finalizer path, or a components value of Nothing, skips this step.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents on each control field lets handlers attach through Handles clauses, and assigning
    ''' a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each ComSpread grid is paired with its own SheetView field, so code can address that sheet
    ''' directly.
    ''' </summary>
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents FpSpread2 As ComSpread.ComSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents btnAllMaru As ComControl.ComHimaButton
    Friend WithEvents ComHimaSubPanel2 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbCursor2 As ComControl.ComRadioButton
    Friend WithEvents rdbCursor1 As ComControl.ComRadioButton
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents pnlNenkan As ComControl.ComHimaSubPanel
    Friend WithEvents rdbNenkan2 As ComControl.ComRadioButton
    Friend WithEvents rdbNenkan1 As ComControl.ComRadioButton
    Friend WithEvents btnPrintIchiran As ComControl.ComHimaButton
    Friend WithEvents btnExcelIchiran As ComControl.ComHimaButton
    Friend WithEvents chkTenFlg As ComControl.ComCheckBox
    Friend WithEvents chkDisp As ComControl.ComCheckBox
    Friend WithEvents btnExcelRW As ComControl.ComHimaButton

#Region "校務支援連携インターフェイス"

    ''' <summary>校務支援連携用イベント(F12)定義</summary>
    ''' <remarks></remarks>
    Public Event 校務支援連携指導要録 As 校務支援連携指導要録EventHandler

#End Region
#Region "変数定義"
    '起動時モード
    '出力列

    '雛形ファイルネーム

    '出力保持用列

    '展開しない ヘッダーの色に近い色を指定
    '縞々色

    Private Const KENIN_WIDTH_EX As Integer = 48
    Private Const KENIN_HEIGHT_EX As Integer = 48
    Private Const KENIN_T_HEIGHT_EX As Integer = 16
    Private Const KENIN_Y_EX As Integer = 0
    ''' <summary>
    ''' Unlike the other four constants, this margin is Public, so code outside F_JIDOU_KATSUDOI can
    ''' read it; the others are visible only inside the class.
    ''' </summary>
    Public Const KENIN_MARGIN_EX As Integer = 65
#End Region
End Class
