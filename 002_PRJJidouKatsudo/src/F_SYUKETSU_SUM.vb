Imports ComSpread
Imports PRJ_Preview
Imports ComControl
Imports FarPoint.Win.Spread.CellType
Imports PRJ_JidouKatsudo.F_KOUMOKU_KIHON
Imports PRJ_JidouKatsudo.F_KOUMOKU_DETAIL

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_SYUKETSU_SUM
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed even if releasing the designer
        ' components throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True). During
            ' finalization other managed objects may already be gone, so they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container releases the components that were added to it; child
                ' controls such as the labels and spreads below are not in it and are disposed
                ' through the base form's Controls collection.
                components.Dispose()
            End If
        Finally
            ' Passing the same disposing flag on lets the base form choose between full managed
            ' cleanup and finalizer-only cleanup in the same way this override does.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses;
    ''' each field is Nothing until a control is assigned, so touching it earlier throws a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FpSpread As ComSpread.ComSpread
    ''' <summary>
    ''' The sheet is held as its own typed SheetView field so cells and formatting can be reached
    ''' directly instead of through FpSpread's Sheets collection.
    ''' </summary>
    Friend WithEvents FpSpread_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlKikan As ComControl.ComHimaSubPanel
    Friend WithEvents btnGakkiSet As ComControl.ComHimaButton
    Friend WithEvents btnEventPlan As ComControl.ComHimaButton
    Friend WithEvents pnlGaki1 As ComControl.ComHimaSubPanel
    Friend WithEvents pnlGaki3 As ComControl.ComHimaSubPanel
    Friend WithEvents lblGaki3 As System.Windows.Forms.Label
    Friend WithEvents pnlGaki2 As ComControl.ComHimaSubPanel
    Friend WithEvents lblGaki2 As System.Windows.Forms.Label
    Friend WithEvents lblGaki1 As System.Windows.Forms.Label
    Friend WithEvents FpSpreadBko As ComSpread.ComSpread
    Friend WithEvents FpSpreadBko_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlDisp As ComControl.ComHimaSubPanel
    ''' <summary>
    ''' Reassigning a WithEvents field moves any Handles-clause handlers from the old control to the
    ''' new one.
    ''' </summary>
    Friend WithEvents rdbDisp2 As ComControl.ComRadioButton
    Friend WithEvents rdbDisp1 As ComControl.ComRadioButton
    Friend WithEvents btnGakiPasteNen As ComControl.ComHimaButton
    Friend WithEvents btnMonthPasteGaki As ComControl.ComHimaButton
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents pnlFontControl As ComControl.ComHimaSubPanel
    Friend WithEvents chkFontControlSyu As ComControl.ComCheckBox
    Friend WithEvents pnlImagePreviewSbk As ComControl.ComHimaSubPanel
    Friend WithEvents chkImagePreviewSbk As ComControl.ComCheckBox
    Friend WithEvents FpSpreadPrint As ComSpread.ComSpread
    Friend WithEvents FpSpreadPrint_Sheet1 As FarPoint.Win.Spread.SheetView

#Region "フィールド"

    'Excelテンプレートファイル名

    Private _TC_PRINT_DEFAULT_G As ComTeacher.TC_PRINT_DEFAULT
    ''' <summary>
    ''' Like _TC_PRINT_DEFAULT_G, this field starts at its type's default value, so it must be
    ''' assigned before its members are read.
    ''' </summary>
    Private _TC_PRINT_DEFAULT_N As ComTeacher.TC_PRINT_DEFAULT

#End Region

#Region "Const"

    ' 年月類

    '項目見出し列

    '備考見出し列


    'ExcelCreator関連

    '色設定

    '印刷設定 プリセット名

#End Region

End Class
