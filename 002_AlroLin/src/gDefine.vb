' Defines the program-wide constants, record structures and shared mutable state for the
' column-base and foundation calculations, drawing and printing. Because everything sits in one
' Module, each field is a single global instance that any file reads or writes without
' qualification. Field initializers run once, in declaration order, so the print-area fields near
' the end are computed from the paper size declared just before them. Structure-typed fields start
' zero-filled; the structures' initialize methods set their own defaults. Option Strict Off
' permits the implicit conversions that the untyped Hashtable values and the Object-typed pen
' style rely on.
Option Strict Off
Option Explicit On 
Imports System.Drawing
Imports Microsoft.VisualBasic

Module gDefine
    ''' <summary>
    ''' Declared without an As clause, so its type comes from the literal and it is a Boolean
    ''' constant.
    ''' </summary>
    Public Const C_VBRACE_DISP = False
    ''' <summary>
    ''' These bounds lie just inside Double's range of about ±1.797E+308, so they are finite values
    ''' and stay usable as starting points for min/max searches.
    ''' </summary>
    Public Const MINVALUE As Double = -1.7E+308
    Public Const MAXVALUE As Double = 1.7E+308

    ' 定数定義
    Public Const NM_MAXACASE As Integer = 3

    'ライン属性
    Public Const LT_TRANS As Integer = 99 '透明
    ''' <summary>
    ''' The line-style codes run consecutively from 100 to 104, with the transparent code 99 just
    ''' below them.
    ''' </summary>
    Public Const LT_SOLID As Integer = 100         '実線
    Public Const LT_DASHLINE As Integer = 101      '点線
    Public Const LT_DOTLINE As Integer = 102       '点線２
    Public Const LT_DASHDOT As Integer = 103       '一点鎖線
    Public Const LT_DASHDOTDOT As Integer = 104    '二点鎖線
    'ソフト名定数定義
    Public Const cstrSoftName1 As String = "BUS-"
    Public Const cstrSoftName2 As String = "BUILD.一貫"
    Public Const cstrSoftName3 As String = "ＳＳ１－改訂版"
    Public Const cstrSoftName4 As String = "BRAIN-Ⅱ"
    Public Const cstrSoftName5 As String = "SEIN La CREA"
    Public Const cstrSoftName6 As String = "DENCO-ACE3"
    Public Const cstrSoftName7 As String = "Super Build"
    Public Const cstrSoftName8 As String = "NBUS"
    Public Const cstrSoftName9 As String = "柱脚検定プログラム取込テンプレート"

    '計算モード定数定義
    Public Const C_CALC_RED1 As Integer = 0
    Public Const C_CALC_RED2 As Integer = 1
    Public Const C_CALC_BLUE As Integer = 2
    ''' <summary>
    ''' m_strCalcMode has labels only for indices 0 to 2, so this value of 3 has no label there.
    ''' </summary>
    Public Const C_CALC_BOTH As Integer = 3
    ''' <summary>
    ''' These aliases share their values with the calculation modes: R1 is 0, R2 is 1 and HYP is 2.
    ''' </summary>
    Public Const C_RULE_R1 As Integer = C_CALC_RED1
    Public Const C_RULE_R2 As Integer = C_CALC_RED2
    Public Const C_RULE_HYP As Integer = C_CALC_BLUE

    '圧縮・引張領域の設計 (nColumnCorT)
    Public Const C_RECT_C_LINE As Integer = 1
    Public Const C_RECT_T_LINE As Integer = 2

    '柱位置 (0 中柱, 1 側柱, 2 隅柱, 3 独立柱)
    Public Const C_CORNER_COLUMN As Integer = 2
    Public Const C_INDEPENDENT_COLUMN As Integer = 3

    '立上筋・帯筋の検定結果 (g_resultRCcolumnFixLength)
    Public Enum convertReturnCode
        OK = 0
        Reinforcement_bar_over_False = -1
        Horizontal_rebar_ratio_False = -2
    End Enum

    Public m_TwipsPerPixelX As Double
    Public m_TwipsPerPixelY As Double

    Public m_AppName As String
    Public m_dirty As Boolean ' 更新ファラグ

    Public m_bShownForm As Boolean = False
    Public m_strFullPathName As String = ""

    ''' <summary>
    ''' Created once when the module initializes, so every caller shares the same adapter instance.
    ''' </summary>
    Public m_da As New OleDb.OleDbDataAdapter  'データアダプタ

    Public m_fc As fzFunc                '計算クラス
    ''' <summary>
    ''' Each table is created empty at module initialization and holds untyped keys and values.
    ''' Looking up a missing key returns Nothing, and values must be converted back on the way out,
    ''' which Option Strict Off allows implicitly.
    ''' </summary>
    Public m_htReinSize As New Hashtable   '鉄筋諸元用
    Public m_htReinCrossSec As New Hashtable   '鉄筋量用
    Public m_htCircumference As New Hashtable   '鉄筋量の鉄筋径用
    Public m_htHoleOneW1 As New Hashtable   'アンカーのl2/l1用
    Public m_htHoleTwoB1 As New Hashtable   'アンカーのl9/l0用
    Public m_htHoleTwoB2 As New Hashtable   'アンカーのl12/l11用
    Public m_htBoltFiedLength4 As New Hashtable   'ボルト長さ用
    Public m_htBoltFiedLength8 As New Hashtable   'ボルト長さ用
    Public m_htBoltAs As New Hashtable    'アンカーのぼると断面積用
    Public m_htBoltAb As New Hashtable    'アンカーのぼると支圧面積用
    Public m_htBF4W1 As New Hashtable   'ボルトフィード長4自動計算のW1
    Public m_htBF4W2 As New Hashtable   'ボルトフィード長4自動計算のW2
    Public m_htBF8W1 As New Hashtable   'ボルトフィード長8自動計算のW1
    Public m_htBF8W2 As New Hashtable   'ボルトフィード長8自動計算のW2
    Public m_htBF8W4 As New Hashtable   'ボルトフィード長8自動計算のW4
    Public m_htBF8W5 As New Hashtable   'ボルトフィード長8自動計算のW5
    Public m_htBF8W6 As New Hashtable   'ボルトフィード長8自動計算のW6
    Public m_htBF8G As New Hashtable   'ボルトフィード長8自動計算のg
    'ＮＣ造基礎梁用
    Public m_sArrOneColumnNCBaseGraphList(17, 20) As String
    Public m_sArrOneColumnPillarGraphList(17, 20) As String
    '一本ずつの線の色を設定
    Public m_sArrNCBaseGraphListColor(17, 20) As Color
    Public m_sArrPillarGraphListColor(17, 20) As Color
    ''' <summary>
    ''' Zero until assigned. Because it is a Double, dividing by it before then gives Infinity or
    ''' NaN rather than raising an error.
    ''' </summary>
    Public m_dDpi As Double
    Public m_strUltimate As String = "" '極限状態表示用"極限時"
    ''' <summary>
    ''' Both are value-type fields and start zero-filled. Strings in m_pillar are Nothing and
    ''' nColumnLoc is 0 until pTypePillar.initialize is called on this field itself.
    ''' </summary>
    Public m_pNCModel As pTypeNCBaseModel
    Public m_pillar As pTypePillar

    Public Structure pTypeNCBaseModel
        Public strDValue As String '巾方向の間隔
        Public strd1Value As String '基礎梁幅方向の間隔
        Public strd2Value As String '基礎梁の深さ
        Public strTyValue As String '鉄骨厚
        Public strTuValue As String '基礎梁上端より
        Public nBaseNumber As Integer '基礎梁数
        Public dThick As Double '鉄骨厚
        Public dTm1 As Double 'd1 - Ty
        Public dValueF_mm As Double 'アンカーフレームの幅
        Public dCoverConcrete As Double ' Tu - Fl + Sb - Cb
        Public dDepthGrout As Double
        Public strNCBoltSize As String ' NCボルトサイズ
        Public nNCType As Integer ' NC造柱脚タイプ
    End Structure

    'フルールスラブ（床スラブ）
    Public m_clmFloorSlabInfo(4) As FLOORSLABINFO
    'パラメータファイルの床スラブ情報格納
    Public m_typeFloorSlabInfo(,) As FLOORSLABINFO

    ''' <summary>
    ''' initialize writes every field back to 0 or False, which equals the structure's default
    ''' value. It only matters when an instance is reused after being filled.
    ''' </summary>
    Public Structure FLOORSLABINFO
        Public dFC As Double                 'フルールスラブのＦc
        Public dSb As Double                 'フルールスラぶのsb
        Public bValidSlab As Boolean         'スラブデータが有効かどうか　true:有効なスラブ　false:無効なデータ
        Public nSteelType As Integer         '鋼材種類
        Public dL1 As Double                 '短辺寸法
        Public dL2 As Double                 '長辺寸法
        Public dLL As Double                 '有効長さ
        Public dShortShearStrength As Double '短期長期許容せん断応力度
        Public dShortShearCapacity As Double '短期長期許容応力度
        Public dUltimateShearStrength As Double '終局時許容せん断応力度
        Public dUltimateShearCapacity As Double '終局時許容応力度
        Public nNCBaseResult As Integer      'NC基礎梁の計算結果 0=未計算　1=OK　2=NG
        Public nPillarResult As Integer      '柱のの計算結果 0=未計算　1=OK　2=NG
        Public nAnchorRow As Integer         'アンカー本数
        Public Sub initialize()
            dFC = 0
            dSb = 0
            bValidSlab = False
            nSteelType = 0
            dL1 = 0
            dL2 = 0
            dLL = 0
            dShortShearStrength = 0
            dShortShearCapacity = 0
            dUltimateShearStrength = 0
            dUltimateShearCapacity = 0
            nNCBaseResult = 0
            nPillarResult = 0
            nAnchorRow = 0
        End Sub
    End Structure
    Public Structure FLOORLOC
        Public nManagementID As Integer     ' 現在の管理ID
        Public nSelLoc As Integer           ' 位置 0:中柱 1:側柱 2:隅柱
        Public nColumnLoc As Integer        'UI選択する柱の位置
    End Structure

    ''' <summary>
    ''' Like every structure field here, this holds a copy. Assigning it from an element of
    ''' m_clmFloorSlabInfo does not link the two.
    ''' </summary>
    Public m_pFloorSlabInfo As FLOORSLABINFO
    Public m_pFloorLoc As FLOORLOC
    Public m_nManagementID As Int32


    ''' <summary>
    ''' Members declared with Dim inside a Structure are Public, so all of these are accessible the
    ''' same way as nCaseHandbook.
    ''' </summary>
    Public Structure pTypePillar
        Dim strPillarName As String                ' 柱の記号
        Dim strXMark As String                     ' x通り
        Dim strYMark As String                     ' y通り

        Dim strPillarModel As String               ' 柱脚型名
        Dim strPillarMaterial As String            ' 柱脚鋼材種類
        Dim strNCBaseModel As String               ' コンクリートタイプ
        Dim strRemarks As String                   ' 備考
        Dim nCalcMode As Integer                   ' 計算モード
        Dim nColumnLoc As Integer                  ' 柱の位置 0:中柱 1:側柱 2:隅柱
        Dim nColumnCorT As Integer ' 圧縮引張 0:未定 1:圧縮 2:引張
        Dim strReinforcementRadius As String          ' 主筋径
        Dim nReinforcementNumberX As Integer       ' 主筋本数（X)
        Dim nReinforcementNumberY As Integer       ' 主筋本数（Y)
        Dim strReinforcementMaterial As String     ' 主筋材質
        Dim strHoopRadius As String                ' フープ径
        Dim nHoopNumberX As Integer                ' フープ本数(X)
        Dim nHoopNumberY As Integer                ' フープ本数(Y)
        Dim strHoopMaterial As String              ' フープ材質
        Dim strHoopPitch As String                 ' フープピッチ
        Dim nHookNum As Integer                    ' フックされてる鉄筋本数
        Dim nFootingbeamRadius As Integer          ' 基礎梁幅
        Dim strFootingbeamMaterial As String       ' 基礎梁材質
        Dim nFootingbeamNum As Integer             ' 基礎梁数
        Dim nBaseStirDiameter As Integer           ' 基礎梁スタラップ径
        Dim strBaseStirMaterial As String          ' 基礎梁スタラップ材質
        Dim nBaseStirNum As Integer                ' 基礎梁スタラップ数
        Dim nBaseStirPitch As Integer              ' 基礎梁スタラップピッチ
        Dim dPillarSize As Double                  ' 柱の巾
        Dim dPillarMinimumSize As Double           '柱の最小値
        Public nCaseHandbook As Integer        ' 便覧の場合わけ
        Public nCaseHandbookBase As Integer
        Dim strColumnGroup As String               ' 突き合わせる組番号（オリジナル組)
        Dim strNCBendResult As String              'NC柱の曲げ結果
        Dim strNCShearResult As String             'NC柱のせん断結果
        Dim strRCBendResult As String              ' RC柱の曲げ結果
        Dim strRCShearResult As String             ' RC柱のせん断結果
        Dim nJutOutLength As Integer
        ''' <summary>
        ''' Because the structure is a value type, calling this on a copy, such as a function result
        ''' or a For Each variable, resets only that copy. Afterwards strXMark, strYMark and
        ''' strHoopPitch hold "0" rather than "", nColumnLoc is 2 (the same value as
        ''' C_CORNER_COLUMN), and nCaseHandbook is 1. A structure that never gets this call has
        ''' Nothing strings and zero numbers instead.
        ''' </summary>
        Sub initialize()

            strPillarName = ""

            strXMark = "0"
            strYMark = "0"

            strPillarModel = ""
            strPillarMaterial = ""

            strNCBaseModel = ""
            strRemarks = ""
            nCalcMode = 0
            nColumnLoc = 2
            nColumnCorT = 0
            strReinforcementRadius = ""
            nReinforcementNumberX = 0
            nReinforcementNumberY = 0
            strReinforcementMaterial = ""
            strHoopRadius = ""

            nHoopNumberX = 0
            nHoopNumberY = 0
            strHoopMaterial = ""
            strHoopPitch = "0"
            nHookNum = 0
            nFootingbeamRadius = 0
            strFootingbeamMaterial = ""
            nFootingbeamNum = 0
            nBaseStirDiameter = 0

            strBaseStirMaterial = ""
            nBaseStirNum = 0
            nBaseStirPitch = 0
            dPillarSize = 0
            dPillarMinimumSize = 0
            nCaseHandbook = 1
            nCaseHandbookBase = 0
            strColumnGroup = ""
            strNCBendResult = ""
            strNCShearResult = ""

            strRCBendResult = ""
            strRCShearResult = ""
            nJutOutLength = 0
        End Sub
    End Structure

    ''' <summary>
    ''' No instance of this type is declared in this module.
    ''' </summary>
    Public Structure pTypeImportOption
        Dim strArticleName As String ' 記事名
        Dim strDateandTime As String ' 日時
        Dim strChargeName As String ' 担当者名
        Dim intSoftflg As Integer ' 取込ソフト名
        Dim sInpVer As String ' 取込総計ソフトバージョン
        Dim dImportGammaX As Double  'NBUSX軸同時形成率
        Dim dImportGammaY As Double  'NBUSY軸同時形成率
        Dim strRoot As String
        Dim intWind As Integer
        Dim intSnow As Integer
        Dim strAlfa1 As String
        Dim strAlfa2 As String
        Dim strShortSelect As String
        Dim nCalcMode As Integer ' 計算モード
        Dim bSepCorT As Boolean '圧縮力も引張も極小の場合に陽に指定された計算用
    End Structure

    '鉄筋径
    Public m_strReinMain As String

    ''' <summary>
    ''' Counts are held as Double, so fractional values can be stored in them.
    ''' </summary>
    Public m_dReinMainNum As Double '鉄筋本数
    Public m_dStirMidNum As Double
    Public m_dStirSideNum As Double
    Public m_dStirCornerNum As Double
    Public m_dStirIsolateNum As Double

    ''' <summary>
    ''' The colour codes run consecutively from 1 to 4.
    ''' </summary>
    Public Const C_COLOR_WHITE As Integer = 1
    Public Const C_COLOR_GRAY1 As Integer = 2
    Public Const C_COLOR_GRAY2 As Integer = 3
    Public Const C_COLOR_GRAY3 As Integer = 4
    '-- 単位変換 --
    Public Const gcdblPai As Double = 3.14159265
    Public dblZoomRatio As Double
    Public m_strJudge As String
    Public m_strStirMidJudge As String
    Public m_strStirSideJudge As String
    Public m_strStirCornerJudge As String
    Public m_strHookIsolateJudge As String
    Public m_strNCBendResult As String
    Public m_strNCShearResult As String
    Public m_strRCAnchorResult As String
    Public m_strRCMomentResult As String
    Public m_strRCStressResult As String
    '-- 透視図用 --
    Public Const LW_THIN As Double = 0.1
    Public Const LW_NORMAL As Double = 0.3
    Public Const LW_BOLD As Double = 0.6

    ''' <summary>
    ''' Nothing until dimensioned. Every VBRACEINFO field is a String, so numeric use needs
    ''' conversion.
    ''' </summary>
    Public m_pVBraceInfo() As VBRACEINFO

    Public Structure VBRACEINFO
        Public num As String
        Public x1 As String
        Public y1 As String
        Public x2 As String
        Public y2 As String
        Public TensForce As String
        Public TensClm As String
        Public TensResist As String
        Public TensNumber As String
        Public ShearForce As String
        Public ShearClm As String
        Public ShearResist As String
        Public ShearNumber As String
    End Structure


    ''' <summary>
    ''' penStyle is typed Object, so any use of it is late bound under Option Strict Off.
    ''' </summary>
    Public Structure PENSet
        Public penStyle As Object
        Public penWidth As Integer
        Public col As Color
    End Structure

    ''' <summary>
    ''' nStirEffectNum and nStirValidAllNum are Doubles despite their n prefix.
    ''' </summary>
    Public Structure pAnchorCalc
        Public dValidBaseBeamNum As Double
        Public dStirStrength As Double
        Public dAnchorStress As Double
        Public dStressSum As Double
        Public dPermitAdhesibleStressShort As Double
        Public dPermitAdhesibleStressFinal As Double
        Public nStirEffectNum As Double
        Public nStirValidAllNum As Double
    End Structure
    Public m_pAnchorCalc As pAnchorCalc
    '2009.06.05 長期検定追加
    '引数用構造体
    Public Structure pEnvironment
        Public dFcValue As Double      'コンクリート強度
        Public dSIValue As Double      '換算係数
        Public dGammaCoefficientX As Double    'NBUSのX方向の入力形成率
        Public dGammaCoefficientY As Double    'NBUSのY方向の入力形成率
        Public bCalcedRoute3 As Boolean       'ルート3の計算を行ったか否か
        Public dConCoe As Double       'コンクリートの強度補正係数
        Public gbooShortCalucFlag As Boolean       '短期計算の入力結果フラグ
        Public gbooUltimateCalucFlag As Boolean       '終局計算の入力結果フラグ
        Public bSymmetry As Boolean     ' 段鉄筋有の場合に対称にするかどうか
        'メイン主筋ヤング係数
        Public nYoungValue As Int64
    End Structure
    Public m_Env As pEnvironment
    Public m_bHoopHandbook As Boolean = False

    'データロード済フラグ（プロジェクト表示のみでもロード処理が入るため）
    Public m_bDataLoaded As Boolean = False

    '計算根拠の入り口（0:Form1から  1:プロジェクト一覧から）
    Public m_nCalcEntryLevel As Integer = 0
    'プロジェクト設定用 柱一覧
    Public m_strColumnLoc As String(,) = {{" -  ", " -  ", " -  ", " -  "}, {"中柱", "側柱", "隅柱", "独立柱"}, {"Error", "Error", "一般柱", "独立柱"}}
    ''' <summary>
    ''' Indexed by nColumnCorT. The values 0 to 2 are valid and anything else is out of range.
    ''' </summary>
    Public m_strColumnCorT As String() = {"未定", "圧縮", "引張"}  '圧縮引張
    ''' <summary>
    ''' Indexed by calculation mode 0 to 2. C_CALC_BOTH (3) is past the end.
    ''' </summary>
    Public m_strCalcMode As String() = {"赤1", "赤2", "青"}
    'ＢＵＳデータ取込表示用文字列
    Public m_strLoadL As String
    Public m_strLoadR As String
    Public m_strShortLoad As String
    Public m_strShortL As String
    Public m_strShortR As String
    Public m_EnabelEltimateCalc As Boolean
    Public m_nSoftflg As Integer
    Public m_nShortType As Integer
    Public gdblSDecRate As Double
    Public gSDecRateFlg As Boolean

    '計算根拠出力時、プロジェクトでの選択計算モード番号
    Public m_nState As Integer
    '計算根拠出力時、プロジェクトでの選択列番号
    Public m_nSelectedRow As Integer
    '計算根拠出力時、プロジェクトでの中か端かの判断（中はTrue, 端はFalse)
    Public m_bPillarLine As Boolean

    Public m_strResultString As String = ""
    ''' <summary>
    ''' Both arrays are Nothing until dimensioned elsewhere.
    ''' </summary>
    Public m_strAllStrengthKeyplanNC(,) As String
    Public m_strAllStrengthKeyPlanRC(,) As String

    ''' <summary>
    ''' Each of these arrays has four elements, indices 0 to 3. That is the same upper bound as
    ''' NM_MAXACASE.
    ''' </summary>
    Public m_dF30(3) As Double
    Public m_pilN0(3) As Double
    Public m_pilN1(3) As Double
    Public m_pilN2(3) As Double
    Public m_pilN3(3) As Double
    Public m_pilN4(3) As Double
    Public m_ncT(3) As Double
    Public m_ncN0(3) As Double
    Public m_ncN1(3) As Double
    Public m_ncN2(3) As Double
    Public m_ncN3(3) As Double
    Public m_ncN4(3) As Double
    Public m_ncN5(3) As Double
    Public m_ncN6(3) As Double
    Public m_ncN7(3) As Double
    Public m_ncN8(3) As Double
    Public m_ncN9(3) As Double
    Public m_ncN10(3) As Double
    Public m_ncN11(3) As Double
    Public m_ncN12(3) As Double
    Public m_ncN0Q(3) As Double
    Public m_ncN1Q(3) As Double
    Public m_ncN2Q(3) As Double
    Public m_ncN3Q(3) As Double
    Public m_ncN4Q(3) As Double
    Public m_ncN5Q(3) As Double
    Public m_ncN6Q(3) As Double
    Public m_ncN7Q(3) As Double
    Public m_ncN8Q(3) As Double
    Public m_ncN9Q(3) As Double
    Public m_ncN10Q(3) As Double
    Public m_ncN11Q(3) As Double
    Public m_ncN12Q(3) As Double
    Public m_dFn(3) As Double

    Public m_ncL1 As Double
    Public m_ncL2 As Double
    '定着長さL3
    Public m_ncL3 As Double
    Public m_ncL4 As Double
    '定着長さL5
    Public m_ncL5 As Double
    Public m_ncSDrate As Double
    Public m_dDepthGrout As Double
    Public m_bPillarDrawing As Boolean = False

    'ＢＯＵＴファイルから取得した内力(軸力、モーメント、せん断力)を格納するための
    '構造体
    Public Structure STRESSINFO
        Dim NL As Double                 '左端柱脚下端軸力
        Dim ML As Double                 '左端柱脚下端曲げモーメント
        Dim QL As Double                 '左端柱脚下端せん断力
        Dim NLE As Double                '左柱モデルの地上1階の長期時柱下端軸力
        Dim NRE As Double                '右柱モデルの地上1階の長期時柱下端軸力
        Dim MLE As Double                '左柱モデルの地上1階の長期時柱下端曲げモーメント
        Dim MRE As Double                '右柱モデルの地上1階の長期時柱下端曲げモーメント
        Dim QLE As Double                '左柱モデルの地上1階の短期時柱下端軸力
        Dim QRE As Double                '右柱モデルの地上1階の短期時柱下端軸力
        Dim NS As Double                 '地上階のm短期時軸力
        Dim NS2 As Double               '2連目～
        Dim MS As Double                 '地上階のm短期時曲げモーメント
        Dim MS2 As Double               '2連目～
        Dim QS As Double                 '地上階のm短期時せん断
        Dim QS2 As Double               '2連目～
        Dim NU As Double                 '地上階のm終局時軸力
        Dim NU2 As Double               '2連目～
        Dim MU As Double                 '地上階のm終局時曲げモーメント
        Dim MU2 As Double               '2連目～
        Dim QU As Double                 '地上階のm終局時せん断力
        Dim QU2 As Double               '2連目～
    End Structure

    ''' <summary>
    ''' Holds four independent STRESSINFO copies: X and Y for each of the two groups.
    ''' </summary>
    Public Structure pPillarStress
        Public PedestalX As STRESSINFO
        Public PedestalY As STRESSINFO
        Public PillartypeX As STRESSINFO
        Public PillartypeY As STRESSINFO
    End Structure

    '柱脚、基礎現状軸力比較結果印刷用
    Public m_strCalcReinStress(,) As String
    '
    '柱脚のフォームロード時に計算根拠の縮小サイズ印刷を行わないためのインデックス値
    Public g_resultRCcolumnFixLength As Integer

    ' NC柱脚基礎の図に関する変数
    ' 各寸法は全てmm単位です
    Public g_prOffX As Double
    Public g_prOffY As Double

    '余白を計算すると出てくるが，いちいち計算しなくてもよい.
    Public Const PR_MARGINTOP As Integer = 15
    Public Const PR_MARGIN As Integer = 19

    '印刷領域と用紙サイズ
    ''' <summary>
    ''' Paper size in mm: 297 x 210, which is A4 portrait.
    ''' </summary>
    Public m_dPaper_H As Double = 297
    ''' <summary>
    ''' These fields are initialized in order after m_dPaper_H. Changing the paper size at run time
    ''' does not recompute them.
    ''' </summary>
    Public m_dPaper_W As Double = 210
    Public m_dPrOffX As Double = 19
    ''' <summary>
    ''' 297 - 15 = 282.
    ''' </summary>
    Public m_dPrOffY As Double = m_dPaper_H - 15
    ''' <summary>
    ''' CInt(210 - 38) = 172. Here 38 is twice the 19 used as the left offset.
    ''' </summary>
    Public m_dPrRight As Integer = CInt(m_dPaper_W - 38)
    ''' <summary>
    ''' CInt(282 - 19) = 263. Both operands are whole numbers, so CInt's rounding of fractional
    ''' values never comes into play.
    ''' </summary>
    Public m_dPrBottom As Integer = CInt(m_dPrOffY - 19)

    '詳細表示の時の縮小率用 ex) 文字の大きさetc

    Public Const MOJIMM As Integer = 3
End Module
