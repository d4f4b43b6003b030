' Designer-generated partial half of a form built on ComControl.ComHimaFormC that declares its
' controls, disposes them, and holds fixed layout numbers. The controls include three ComSpread
' grids, each paired with its first FarPoint SheetView, and a TabControl with two pages, each
' carrying its own Panel. Sub-panels hold ComCheckBox options, alongside buttons and labels. All
' fields are WithEvents, so handlers elsewhere in the class can attach with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if releasing the components container throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True). On the
            ' finalizer path (False) they are skipped because they may already be finalized.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    ''' <summary>
    ''' Each grid's SheetView field refers to a sheet of that grid, so cell access goes through it
    ''' rather than through the grid control.
    ''' </summary>
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpread2 As ComSpread.ComSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlInput As ComControl.ComHimaSubPanel
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FpSpread3 As ComSpread.ComSpread
    Friend WithEvents FpSpread3_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlImagePreviewTok As ComControl.ComHimaSubPanel
    Friend WithEvents chkImagePreviewTok As ComControl.ComCheckBox
    Friend WithEvents pnlFontControlTok As ComControl.ComHimaSubPanel
    Friend WithEvents chkFontControlTok As ComControl.ComCheckBox
    Friend WithEvents pnlFontControlMeya As ComControl.ComHimaSubPanel
    Friend WithEvents lblCounterTok As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents btnGakiPaste As ComControl.ComHimaButton
    Friend WithEvents lblTab As System.Windows.Forms.Label
    Friend WithEvents btnWordChanged As ComControl.ComHimaButton

#Region "変数定義"

#Region "コンスト定義"
    'Spread制御定数

    Private Const KENIN_WIDTH_EX As Integer = 48
    Private Const KENIN_HEIGHT_EX As Integer = 48
    Private Const KENIN_T_HEIGHT_EX As Integer = 16
    Private Const KENIN_Y_EX As Integer = 0
    ''' <summary>
    ''' Only this constant is Public, so code outside the form can read it; the other three stay
    ''' private to this class.
    ''' </summary>
    Public Const KENIN_MARGIN_EX As Integer = 65

#End Region
#End Region

End Class
