' Partial Windows Forms print dialog that declares its preview, printer-property, zoom and
' page-stepping buttons, option check boxes, range radio buttons and group boxes, along with
' counters for column-list pages and floor/slab pages. The constructor builds the controls through
' InitializeComponent, and Dispose releases the components container before the base form.
Option Explicit On

Imports System.Drawing.Printing
Imports NCBaseCls3
Imports NCBaseDll3
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnPreview As Button
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents btnPrintProperty As Button
    Friend WithEvents txtPrinterName As TextBox
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents btnHome As Button
    Friend WithEvents btnZoomOut As Button
    Friend WithEvents btnZoomIn As Button
    Friend WithEvents grpNCBaseKeyPlan As GroupBox
    Friend WithEvents chkDispValue As CheckBox
    Friend WithEvents chkDispList As CheckBox
    Friend WithEvents chkDispCorT As CheckBox
    Friend WithEvents grpPrintRange As GroupBox
    Friend WithEvents txtPrintPage As TextBox
    Friend WithEvents btnPrintPageLast As Button
    Friend WithEvents btnPrintPageNext As Button
    Friend WithEvents btnPrintPageTop As Button
    Friend WithEvents btnPrintPagePrev As Button
    Friend WithEvents rdoNCBaseCurrent As RadioButton
    Friend WithEvents rdoNCBaseAll As RadioButton
    Friend WithEvents btnListSelect As Button
    Friend WithEvents rdoNCBaseList As RadioButton
    Friend WithEvents grpPrintLoc As GroupBox
    Friend WithEvents btnFloorSlab As Button
    Friend WithEvents grpFloorSlab As GroupBox
    Friend WithEvents btnFloorNext As Button
    Friend WithEvents btnFloorPrev As Button
    Friend WithEvents btnSlab As Button

    Private g_fc As fzFunc
    Private g_ginPrint As fzGraph
    Private g_bShown As Boolean = False
    ''' <summary>
    ''' Created by the field initializer, so each form instance gets its own PrintDocument before
    ''' the constructor body runs.
    ''' </summary>
    Dim g_PrintDocument As New PrintDocument  'プリントドキュメント
    Private g_nDispKind As Integer 'プリントサブメニュー選択値

    Private Const PRMOJIMM As Integer = 3
    Private Const PR_LISTMAX As Integer = 45
    Private g_nColumnListPage As Integer = 1  '柱脚列表　初期表示ページ番号
    Private g_nCurrentColumnPage As Integer = -1   'カレントページ
    Private g_nListRow As Integer '印刷対象行
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until it is first sized.
    ''' </summary>
    Private g_bArrPage() As Boolean '印刷対象データ格納配列
    Private g_nManagementID As Integer  '選択柱脚管理ID

    Private g_nSlabCurrentPage As Integer  'カレント床･スラブページ
    Private g_nSlabPage As Integer = 0     '床･スラブページ数
    ''' <summary>
    ''' VB array bounds are upper indices, so PRMOJIMM * 3 + 1 = 3 * 3 + 1 = 10 gives 11 elements,
    ''' indexed 0 to 10.
    ''' </summary>
    Private g_SlabPage(PRMOJIMM * 3 + 1) As Integer  '床･スラブページ判別
    Private g_bShowSlab As Boolean  '床･スラブ設定画面表示フラグ

    Private g_e As PrintPageEventArgs

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), and
            ' only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
