<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_JIDOU_KATSUDO
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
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
    Friend WithEvents lstJido As ComControl.ComListJido
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblKanten As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents cmbGkatsu As ComControl.ComClassicComboBox2
    Friend WithEvents txtGyojiM As ComControl.ComEdit
    Friend WithEvents cmbGyoji As ComControl.ComClassicComboBox2
    Friend WithEvents txtCkatsuM As ComControl.ComEdit
    Friend WithEvents cmbCkatsu As ComControl.ComClassicComboBox2
    Friend WithEvents txtJkatsuM As ComControl.ComEdit
    Friend WithEvents cmbJkatsu As ComControl.ComClassicComboBox2
    Friend WithEvents txtGkatsuM As ComControl.ComEdit
    Friend WithEvents txtTKanten As ComControl.ComEdit
    Friend WithEvents txtBiko As ComControl.ComEdit
    Friend WithEvents lblSyuketsubiko As System.Windows.Forms.Label
    Friend WithEvents lblSoutai As System.Windows.Forms.Label
    Friend WithEvents lblChikoku As System.Windows.Forms.Label
    Friend WithEvents lblByouki As System.Windows.Forms.Label
    Friend WithEvents lblSyuseki As System.Windows.Forms.Label
    Friend WithEvents lblJiko As System.Windows.Forms.Label
    Friend WithEvents lblTeishi As System.Windows.Forms.Label
    Friend WithEvents lblJnichi As System.Windows.Forms.Label
    Friend WithEvents lblYouSyuseki As System.Windows.Forms.Label
    Friend WithEvents lblKibiki As System.Windows.Forms.Label
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents pnlSyusseki As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtJnichi As ComControl.ComNumber
    Friend WithEvents txtSoutai As ComControl.ComNumber
    Friend WithEvents txtChikoku As ComControl.ComNumber
    Friend WithEvents txtSyuseki As ComControl.ComNumber
    Friend WithEvents txtJiko As ComControl.ComNumber
    Friend WithEvents txtByouki As ComControl.ComNumber
    Friend WithEvents txtYouSyuseki As ComControl.ComNumber
    Friend WithEvents txtKibiki As ComControl.ComNumber
    Friend WithEvents txtTeishi As ComControl.ComNumber
    Friend WithEvents lblLinkTok5 As System.Windows.Forms.Label
    Friend WithEvents lblLinkTok4 As System.Windows.Forms.Label
    Friend WithEvents lblLinkTok3 As System.Windows.Forms.Label
    Friend WithEvents lblLinkTok2 As System.Windows.Forms.Label
    Friend WithEvents lblLinkTok1 As System.Windows.Forms.Label
    Friend WithEvents lblLinkSyu5 As System.Windows.Forms.Label
    Friend WithEvents lblLinkSyu4 As System.Windows.Forms.Label
    Friend WithEvents lblLinkSyu3 As System.Windows.Forms.Label
    Friend WithEvents lblLinkSyu2 As System.Windows.Forms.Label
    Friend WithEvents lblLinkSyu1 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth2 As ComControl.ComClassicComboBox
    Friend WithEvents cmbMonth1 As ComControl.ComClassicComboBox
    Friend WithEvents cmbSyuseki As ComControl.ComClassicComboBox
    Friend WithEvents txtKoudou8 As ComControl.ComEdit
    Friend WithEvents txtKoudou4 As ComControl.ComEdit
    Friend WithEvents txtKoudou7 As ComControl.ComEdit
    Friend WithEvents txtKoudou3 As ComControl.ComEdit
    Friend WithEvents txtKoudou10 As ComControl.ComEdit
    Friend WithEvents txtKoudou6 As ComControl.ComEdit
    Friend WithEvents txtKoudou2 As ComControl.ComEdit
    Friend WithEvents txtKoudou9 As ComControl.ComEdit
    Friend WithEvents txtKoudou5 As ComControl.ComEdit
    Friend WithEvents txtKoudou1 As ComControl.ComEdit
    Friend WithEvents lblKoudoubiko As System.Windows.Forms.Label
    Friend WithEvents lblKoudou10 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou9 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou8 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou7 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou6 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou5 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou4 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou2 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou3 As System.Windows.Forms.Label
    Friend WithEvents lblKoudou1 As System.Windows.Forms.Label
    Friend WithEvents txtKoudoubiko As ComControl.ComEdit
    Friend WithEvents pnlAllBiko As ComControl.ComHimaSubPanel
    Friend WithEvents btnAllBiko As ComControl.ComHimaButton
    Friend WithEvents pnlAllSyuseki As ComControl.ComHimaSubPanel
    Friend WithEvents btnAllSyuseki As ComControl.ComHimaButton
    Friend WithEvents btnAllInput As ComControl.ComHimaButton
    Friend WithEvents btnKatsuEdit As ComControl.ComHimaButton
    Friend WithEvents btnGakiPaste As ComControl.ComHimaButton
    Friend WithEvents lblLinkKou3 As System.Windows.Forms.Label
    Friend WithEvents lblLinkKou2 As System.Windows.Forms.Label
    Friend WithEvents lblLinkKou1 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents btnGakiPasteNen As ComControl.ComHimaButton
    Friend WithEvents btnMonthPasteGaki As ComControl.ComHimaButton
    Friend WithEvents pnlFontControlMeya As ComControl.ComHimaSubPanel
    Friend WithEvents lblMeyasu As Label

#Region " Class variable "
    Dim _ExecMode As 起動モード

#End Region

#Region " Class property "
    Dim _JidoId As String            '自動活動のID

    Dim _Syusskei As String      '子の欠席情報

    Dim b As SolidBrush '子の欠席情報色付け　2015/07/06

#End Region

End Class
