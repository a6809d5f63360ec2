' Declares part of the main window, a Windows Forms form: the fixed column positions of its pillar
' grid, its form-level state fields and the controls it handles events from. With Option Strict
' and Option Explicit on, every variable must be declared and every narrowing conversion between
' these Integer, Double, Boolean and String fields must be written out.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices 'COMの利用に必要

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "定数"
    ''' <summary>
    ''' Column indexes run consecutively from 1 to 17, so grid column 0 is named by none of these
    ''' constants. Inserting a grid column means shifting every later constant by one.
    ''' </summary>
    Private Const C_CLMXNO As Integer = 1           'DataGridViewの列　X通り位置
    Private Const C_CLMXLABEL As Integer = 2        'DataGridViewの列　X通りラベル
    Private Const C_CLMYNO As Integer = 3           'DataGridViewの列　Y通り位置
    Private Const C_CLMYLABEL As Integer = 4        'DataGridViewの列　Y通りラベル
    Private Const C_CLMPNAME As Integer = 5         'DataGridViewの列　柱符号
    Private Const C_CLMPSIZE As Integer = 6         'DataGridViewの列　柱断面
    Private Const C_CLMNCBASE As Integer = 7        'DataGridViewの列　NCベース符号
    Private Const C_CLMCALC As Integer = 8          'DataGridViewの列　計算モード
    Private Const C_CLMLOC As Integer = 9           'DataGridViewの列　位置
    ''' <summary>
    ''' Holds the C or T marker for a row. The four result columns that follow split NC and RC
    ''' results each into a base and a steel column.
    ''' </summary>
    Private Const C_CLMCORT As Integer = 10         'DataGridViewの列　 C or T
    Private Const C_CLMRESNC_B As Integer = 11      'DataGridViewの列　結果NC　ベース
    Private Const C_CLMRESNC_S As Integer = 12      'DataGridViewの列　結果NC　鉄骨
    Private Const C_CLMRESRC_B As Integer = 13      'DataGridViewの列　結果RC　ベース
    Private Const C_CLMRESRC_S As Integer = 14      'DataGridViewの列　結果RC　鉄骨
    Private Const C_CLMGROUP As Integer = 15        'DataGridViewの列　柱グループ
    Private Const C_CLMJUTOUT As Integer = 16       'DataGridViewの列　柱芯からの出寸法
    Private Const C_CLMREMARK As Integer = 17       'DataGridViewの列　備考

#End Region

#Region "変数"

    Private g_strDBVer As String                            'DBのバージョンを保存、C#のAppSettings.Settingsに行数が結構あるのでintでなくStringにした
    Private g_AppNameWithVersion As String                  '「アプリケーション名・バージョン」を格納


    ''' <summary>
    ''' These three fzGraph fields hold Nothing until assigned, so using one before that raises a
    ''' NullReferenceException.
    ''' </summary>
    Private ginNCBase As fzGraph
    Private ginPillar As fzGraph                             '柱　エクセル出力用
    Private ginPlan As fzGraph                               'ベース伏　エクセル出力用

    ''' <summary>
    ''' Both editing flags default to False, so a new form starts with neither the text box nor the
    ''' combo box marked as editing.
    ''' </summary>
    Private g_bTxtColumnEditing As Boolean                      '柱情報：編集スタートかどうか
    Private g_bCmbColumnEditing As Boolean

    ''' <summary>
    ''' Declared Public, unlike the other flags, so code outside this class can read or set whether
    ''' the pillar list is ready to start editing.
    ''' </summary>
    Public m_bColumnListConectDataSource As Boolean             '柱リスト：編集スタートの準備が整ったかどうか

    ''' <summary>
    ''' These numeric fields start at 0. Because intCalcFlg is an Integer rather than a Boolean, it
    ''' can hold more than two states.
    ''' </summary>
    Private dblMAvalue As Double
    Private intCalcFlg As Integer
    Private dblQAvalue As Double

    Private g_strArticleName As String
    Private g_strDateandTime As String
    Private g_strChargeName As String

    Private g_strFileVersion As String


#End Region

    '1/19 T計算時のCとTのコンボボックスを別々にする
    '1/19

    '10/22 警告メッセージをまとめる
    Private m_nErrmsgCnt As Integer
    '10/22

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers whenever one of these fields is
    ''' assigned. Friend opens the controls to other code in the same assembly.
    ''' </summary>
    Friend WithEvents mnuHandBookHoopHandbook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHandbookHoop100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpR2Info2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblJutOutLengthUnit As System.Windows.Forms.Label
    Friend WithEvents lblJutOutLengthName As System.Windows.Forms.Label
    Friend WithEvents txtJutout As System.Windows.Forms.TextBox
    Friend WithEvents pnlPillarGraph As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtResultStress_Final_Pillar As System.Windows.Forms.TextBox
    Friend WithEvents txtJudge_Final_Pillar As System.Windows.Forms.TextBox
    Friend WithEvents txtResultStress_Short_Pillar As System.Windows.Forms.TextBox
    Friend WithEvents txtJudge_Short_Pillar As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents mnuFileImportStressOnly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVBrace As System.Windows.Forms.Button
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtSetCorT As System.Windows.Forms.TextBox
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditColumnEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditColumnCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditColumnDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label46 As System.Windows.Forms.Label

End Class
