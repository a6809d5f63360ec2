' Collects shared helpers: ini access, string-keyed lookup tables, conversions and rounding, SQL
' that reads T_StandardCombinationP_R1 or _R2 and writes Tm_PillarList, strength checks, and
' pillar-plan drawing on an fzGraph. Most routines use module-level state declared elsewhere,
' chiefly m_pillar, m_pNCModel, the m_ht tables and the result strings, rather than parameters.
' getStandardCombination fills a pillar from the combination table. The SQL builders, the name
' builders and isP1Rank read m_pillar, and drawPillarPlan reads m_pNCModel. initHashTable must run
' before any plate is drawn, since the plate routines index its tables by bolt size.
Option Explicit On
Imports AlroLin.gDefine
Imports CTFZSYS.gDefine
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices


Module gCommon
#Region "API関連"
    ' WritePrivateProfileString and GetPrivateProfileString come from the KERNEL32 stand-in
    ' (stubs/Kernel32), which reads and writes the ini file in managed code.

    Public Function GetIniString(ByVal ApName As String, ByVal KeyName As String, ByVal Defaults As String, ByVal Filename As String) As String
        ' GetPrivateProfileString writes into this buffer, so it must exist at full size before
        ' the call. The returned count in nCount is not used afterwards; the length comes from the
        ' null terminator instead.
        Dim ReturnedString As String
        Dim nCount As Integer

        ' Space(255) reserves 255 characters, and Len passes that same 255 as the capacity, so no
        ' value read back can be longer than the buffer.
        ReturnedString = Space(255)
        nCount = GetPrivateProfileString(ApName, KeyName, Defaults, ReturnedString, Len(ReturnedString), Filename)
        ' Cuts the buffer at the first vbNullChar; InStr is 1-based, hence the -1. If the value
        ' read is "abc", the buffer holds "abc" then a null, InStr returns 4 and Left keeps 3
        ' characters. The result depends on a null being written, because Space fills the buffer
        ' with blanks only.
        GetIniString = Microsoft.VisualBasic.Left(ReturnedString, InStr(ReturnedString, vbNullChar) - 1)
    End Function

    ''' <summary>
    ''' Writes one key under section ApName into Filename through WritePrivateProfileString. The
    ''' returned value stays in a local, so callers receive no status from this Sub.
    ''' </summary>
    Public Sub WriteIniString(ByVal ApName As String, ByVal KeyName As String, ByVal Param As String, ByVal Filename As String)
        Dim ReturnedValue As Integer
        ReturnedValue = WritePrivateProfileString(ApName, KeyName, Param, Filename)
    End Sub
#End Region

#Region "DoEvent"
    ''' <summary>
    ''' Wraps Application.DoEvents so a long loop can let queued window messages run. Any exception
    ''' raised while those messages are handled is caught and discarded, so the calling loop keeps
    ''' going.
    ''' </summary>
    Public Sub DoEvents()
        Try
            Application.DoEvents()

        Catch ex As Exception
        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Fills every module-level lookup table. Each table is cleared before its entries are set, so
    ''' repeated calls leave exactly these keys. Keys are strings such as "30" or "D10", and a
    ''' lookup must use the same text. The plate routines index m_htBF4W*, m_htBF8* and
    ''' m_htHoleOneW1 with m_pNCModel.strNCBoltSize, so this must run before drawPillarPlan.
    ''' </summary>
    Public Sub initHashTable()
        ' Twelve keys, "D10" to "D51"; m_htReinCrossSec and m_htCircumference below use the same
        ' twelve keys.
        m_htReinSize.Clear()
        m_htReinSize("D10") = 11
        m_htReinSize("D13") = 14
        m_htReinSize("D16") = 18
        m_htReinSize("D19") = 21
        m_htReinSize("D22") = 25
        m_htReinSize("D25") = 28
        m_htReinSize("D29") = 33
        m_htReinSize("D32") = 36
        m_htReinSize("D35") = 40
        m_htReinSize("D38") = 43
        m_htReinSize("D41") = 46
        m_htReinSize("D51") = 57


        ' Same key set as m_htReinSize. "D51" holds 0 here and in m_htCircumference, while
        ' m_htReinSize has a nonzero entry for it.
        m_htReinCrossSec.Clear()
        m_htReinCrossSec("D10") = 0.71
        m_htReinCrossSec("D13") = 1.27
        m_htReinCrossSec("D16") = 1.99
        m_htReinCrossSec("D19") = 2.87
        m_htReinCrossSec("D22") = 3.87
        m_htReinCrossSec("D25") = 5.07
        m_htReinCrossSec("D29") = 6.42
        m_htReinCrossSec("D32") = 7.94
        m_htReinCrossSec("D35") = 9.57
        m_htReinCrossSec("D38") = 11.4
        m_htReinCrossSec("D41") = 13.4
        m_htReinCrossSec("D51") = 0

        m_htCircumference.Clear()
        m_htCircumference("D10") = 3
        m_htCircumference("D13") = 4
        m_htCircumference("D16") = 5
        m_htCircumference("D19") = 6
        m_htCircumference("D22") = 7
        m_htCircumference("D25") = 8
        m_htCircumference("D29") = 9
        m_htCircumference("D32") = 10
        m_htCircumference("D35") = 11
        m_htCircumference("D38") = 12
        m_htCircumference("D41") = 13
        m_htCircumference("D51") = 0


        ' Nine bolt-size keys, "24" to "72"; drawPlate12MidType reads its square side from here.
        ' For the seven keys it shares with m_htBF4W1, the values are identical.
        m_htHoleOneW1.Clear()
        m_htHoleOneW1("24") = 62
        m_htHoleOneW1("27") = 70
        m_htHoleOneW1("30") = 78
        m_htHoleOneW1("36") = 94
        m_htHoleOneW1("42") = 108
        m_htHoleOneW1("48") = 124
        m_htHoleOneW1("56") = 144
        m_htHoleOneW1("64") = 152
        m_htHoleOneW1("72") = 168

        ' Keys carry letter suffixes ("30a", "42c", ...), plus the bare keys "64" and "72". "64"
        ' and "64a" hold the same value, as do "72" and "72a", so either spelling finds an entry.
        m_htHoleTwoB1.Clear()
        m_htHoleTwoB1("30a") = 39.598
        m_htHoleTwoB1("30b") = 39.598
        m_htHoleTwoB1("36a") = 46.669
        m_htHoleTwoB1("36b") = 46.669
        m_htHoleTwoB1("42a") = 55.8614
        m_htHoleTwoB1("42b") = 55.8614
        m_htHoleTwoB1("42c") = 95.4594
        m_htHoleTwoB1("48a") = 62.9325
        m_htHoleTwoB1("48b") = 62.9325
        m_htHoleTwoB1("48c") = 109.6016
        m_htHoleTwoB1("56a") = 70.0036
        m_htHoleTwoB1("56b") = 127.2792
        m_htHoleTwoB1("64") = 80.6102
        m_htHoleTwoB1("72") = 89.0955
        m_htHoleTwoB1("64a") = 80.6102
        m_htHoleTwoB1("72a") = 89.0955

        ' Same sixteen keys as m_htHoleTwoB1. For "42c", "48c" and "56b" both tables hold the same
        ' value (95.4594, 109.6016, 127.2792); for every other key the entry here is larger.
        m_htHoleTwoB2.Clear()
        m_htHoleTwoB2("30a") = 52.3259
        m_htHoleTwoB2("30b") = 52.3259
        m_htHoleTwoB2("36a") = 62.2254
        m_htHoleTwoB2("36b") = 62.2254
        m_htHoleTwoB2("42a") = 73.5391
        m_htHoleTwoB2("42b") = 73.5391
        m_htHoleTwoB2("42c") = 95.4594
        m_htHoleTwoB2("48a") = 83.4386
        m_htHoleTwoB2("48b") = 83.4386
        m_htHoleTwoB2("48c") = 109.6016
        m_htHoleTwoB2("56a") = 96.1665
        m_htHoleTwoB2("56b") = 127.2792
        m_htHoleTwoB2("64") = 113.8442
        m_htHoleTwoB2("72") = 126.5721
        m_htHoleTwoB2("64a") = 113.8442
        m_htHoleTwoB2("72a") = 126.5721


        ' m_htBoltAs and m_htBoltAb share the nine keys "24" to "72", and for every key the Ab
        ' value is larger than the As value.
        m_htBoltAs.Clear()
        m_htBoltAs("24") = 3.53
        m_htBoltAs("27") = 4.59
        m_htBoltAs("30") = 5.61
        m_htBoltAs("36") = 8.17
        m_htBoltAs("42") = 11.2
        m_htBoltAs("48") = 14.7
        m_htBoltAs("56") = 20.3
        m_htBoltAs("64") = 26.8
        m_htBoltAs("72") = 34.6

        m_htBoltAb.Clear()
        m_htBoltAb("24") = 4.52
        m_htBoltAb("27") = 5.73
        m_htBoltAb("30") = 7.07
        m_htBoltAb("36") = 10.18
        m_htBoltAb("42") = 13.85
        m_htBoltAb("48") = 18.1
        m_htBoltAb("56") = 24.63
        m_htBoltAb("64") = 32.17
        m_htBoltAb("72") = 40.72

        ' "24" holds 16.667 and every other key holds 15.
        m_htBoltFiedLength4.Clear()
        m_htBoltFiedLength4("24") = 16.667
        m_htBoltFiedLength4("27") = 15
        m_htBoltFiedLength4("30") = 15
        m_htBoltFiedLength4("36") = 15
        m_htBoltFiedLength4("42") = 15
        m_htBoltFiedLength4("48") = 15
        m_htBoltFiedLength4("56") = 15
        m_htBoltFiedLength4("64") = 15
        m_htBoltFiedLength4("72") = 15

        ' "24" and "27" hold 0 and the rest hold 20, so reading either of the two smallest sizes
        ' finds an entry of 0 rather than no entry.
        m_htBoltFiedLength8.Clear()
        m_htBoltFiedLength8("24") = 0
        m_htBoltFiedLength8("27") = 0
        m_htBoltFiedLength8("30") = 20
        m_htBoltFiedLength8("36") = 20
        m_htBoltFiedLength8("42") = 20
        m_htBoltFiedLength8("48") = 20
        m_htBoltFiedLength8("56") = 20
        m_htBoltFiedLength8("64") = 20
        m_htBoltFiedLength8("72") = 20

        ' The two BF4 tables cover only "24" to "56". They are read by drawPlate4Type, which
        ' drawPillarPlan reaches only for base number 4.
        m_htBF4W1.Clear()
        m_htBF4W1("24") = 62
        m_htBF4W1("27") = 70
        m_htBF4W1("30") = 78
        m_htBF4W1("36") = 94
        m_htBF4W1("42") = 108
        m_htBF4W1("48") = 124
        m_htBF4W1("56") = 144

        ' drawPlate4Type uses this value as the length cut from one corner of the W1 square; for
        ' "30" it cuts 24 from a 78 square.
        m_htBF4W2.Clear()
        m_htBF4W2("24") = 19
        m_htBF4W2("27") = 20
        m_htBF4W2("30") = 24
        m_htBF4W2("36") = 29
        m_htBF4W2("42") = 32
        m_htBF4W2("48") = 37
        m_htBF4W2("56") = 43

        ' The BF8 tables each hold seven keys, "30" to "72", and feed drawPlate8Type, which both
        ' drawPlate8 and drawPlate12 call. Bolt sizes "24" and "27" have no entry in any of them.
        m_htBF8W1.Clear()
        m_htBF8W1("30") = 89
        m_htBF8W1("36") = 102
        m_htBF8W1("42") = 120
        m_htBF8W1("48") = 132
        m_htBF8W1("56") = 152
        m_htBF8W1("64") = 161
        m_htBF8W1("72") = 179

        ' drawPlate8Type uses W2 as the full plate width and halves it, so "30" gives an outline
        ' from -84.5 to 84.5 across.
        m_htBF8W2.Clear()
        m_htBF8W2("30") = 169
        m_htBF8W2("36") = 197
        m_htBF8W2("42") = 230
        m_htBF8W2("48") = 269
        m_htBF8W2("56") = 305
        m_htBF8W2("64") = 335
        m_htBF8W2("72") = 365

        ' W4 minus W5 sets the height where the plate's straight sides end; for "30" that is 74 -
        ' 37 = 37.
        m_htBF8W4.Clear()
        m_htBF8W4("30") = 74
        m_htBF8W4("36") = 88
        m_htBF8W4("42") = 104
        m_htBF8W4("48") = 118
        m_htBF8W4("56") = 136
        m_htBF8W4("64") = 161
        m_htBF8W4("72") = 179

        ' W5 is the offset of the plate's straight edge below its local origin, so for "30" that
        ' edge lies at y = -37.
        m_htBF8W5.Clear()
        m_htBF8W5("30") = 37
        m_htBF8W5("36") = 44
        m_htBF8W5("42") = 52
        m_htBF8W5("48") = 59
        m_htBF8W5("56") = 68
        m_htBF8W5("64") = 76
        m_htBF8W5("72") = 84

        ' W6 is the corner cut at both ends of that straight edge: 18 for "30".
        m_htBF8W6.Clear()
        m_htBF8W6("30") = 18
        m_htBF8W6("36") = 22
        m_htBF8W6("42") = 25
        m_htBF8W6("48") = 29
        m_htBF8W6("56") = 37
        m_htBF8W6("64") = 38
        m_htBF8W6("72") = 42

        ' G is the local y of the V-notch tip. The values do not rise with size: "64" holds 47,
        ' below 49.9 for "56". drawPlate8Type also subtracts G from W1 - W5 to get the notch
        ' half-width.
        m_htBF8G.Clear()
        m_htBF8G("30") = 27.6
        m_htBF8G("36") = 33.2
        m_htBF8G("42") = 38.9
        m_htBF8G("48") = 46
        m_htBF8G("56") = 49.9
        m_htBF8G("64") = 47
        m_htBF8G("72") = 48.4
    End Sub
#Region "Graph Object"
    ''' <summary>
    ''' Replaces whatever objGin held with a new fzGraph, so the caller's reference always ends up
    ''' on a fresh instance. setGFunc with m_fc, initGinApp and InitDocument then run on it in that
    ''' order, with obj handed to InitDocument.
    ''' </summary>
    Public Sub initGraph(ByRef objGin As fzGraph, ByRef obj As Object)
        objGin = New fzGraph
        objGin.setGFunc(m_fc)
        objGin.initGinApp()
        objGin.InitDocument(obj)

    End Sub
#End Region

    ''' <summary>
    ''' Empties the five Tm_ working tables through mdlDB.execSQL. The T_ lookup tables, such as the
    ''' standard-combination tables, are left untouched.
    ''' </summary>
    Public Sub clearDataTable()
        mdlDB.execSQL("DELETE * FROM [Tm_CommonInfo];")
        mdlDB.execSQL("DELETE * FROM [Tm_PillarList];")
        mdlDB.execSQL("DELETE * FROM [Tm_StrengthCaluculationSI];")
        mdlDB.execSQL("DELETE * FROM [Tm_StrengthCaluculationSI2];")
        mdlDB.execSQL("DELETE * FROM [Tm_KeyplanLabel];")
    End Sub

#Region "Color"
    ''' <summary>
    ''' Packs red into the high byte: (1, 2, 3) gives 65536 + 512 + 3 = 66051. VB's RGB() puts red
    ''' in the low byte instead, so the two values are not interchangeable. Components above 255
    ''' spill into the next byte.
    ''' </summary>
    Public Function getIntFromRGB(ByVal nRed As Integer, ByVal nGreen As Integer, ByVal nBlue As Integer) As Integer
        getIntFromRGB = nRed * 256 * 256 + nGreen * 256 + nBlue
    End Function

    ''' <summary>
    ''' Reverses getIntFromRGB using float division and Int. 66051 gives red Int(1.0079) = 1, green
    ''' Int(515 / 256) = 2 and blue 515 - 512 = 3. A negative nColor yields negative components.
    ''' </summary>
    Public Sub getRGBFromColor(ByVal nColor As Integer, ByRef nRed As Integer, ByRef nGreen As Integer, ByRef nBlue As Integer)
        nRed = Int(nColor / 256 / 256)
        nGreen = Int((nColor - nRed * 256 * 256) / 256)
        nBlue = Int((nColor - nRed * 256 * 256 - nGreen * 256))
    End Sub

    ''' <summary>
    ''' Color.FromArgb with three arguments sets alpha to 255. It throws ArgumentException when a
    ''' component falls outside 0 to 255, so nColor must lie between 0 and 16777215.
    ''' </summary>
    Public Function getColorFromInt(ByVal nColor As Integer) As Color
        Dim r As Integer, g As Integer, b As Integer
        getRGBFromColor(nColor, r, g, b)
        getColorFromInt = System.Drawing.Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Alpha is dropped, so a colour survives a round trip through getColorFromInt only when it is
    ''' opaque.
    ''' </summary>
    Public Function getIntFromColor(ByVal cColor As Color) As Integer
        getIntFromColor = getIntFromRGB(cColor.R, cColor.G, cColor.B)
    End Function

#End Region

#Region "Strings"
    '-----------------------------------------------------------------------------
    '   機能      :   半角換算によるバイト数取得
    '
    '   返り値    :   半角換算によるバイト数
    '
    '   機能説明  :   文字列の半角換算によるバイト数を取得する
    '-----------------------------------------------------------------------------
    Public Function LenB(ByVal stTarget As String) As Integer
        ' Shift_JIS counts single-byte characters as 1 and double-byte characters as 2, so "AB漢"
        ' gives 4. Empty text returns 0 without touching the encoding. So does Nothing, because VB
        ' compares Nothing equal to "".
        LenB = 0
        If stTarget <> "" Then
            LenB = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
        End If
    End Function

#End Region

#Region "Get Table Value"
    ''' <summary>
    ''' DBNull becomes "". Any other value goes through CType to String, so a numeric column comes
    ''' back as its text, and a Nothing argument stays Nothing.
    ''' </summary>
    Public Function chkNull(ByVal dtclm As Object) As String
        chkNull = ""
        If IsDBNull(dtclm) Then
            chkNull = ""
        Else
            chkNull = CType(dtclm, String)
        End If
    End Function

    ''' <summary>
    ''' Val reads the leading number and stops at the first character that cannot continue it, so
    ''' "12.5mm" gives 12.5, while "" and DBNull give 0. Val always treats "." as the decimal point,
    ''' whatever the current culture. The result is a Double boxed as Object.
    ''' </summary>
    Public Function ValEx(ByVal objVal As Object) As Object
        ValEx = 0
        ValEx = Val(chkNull(objVal))
    End Function

    ''' <summary>
    ''' Empty text, and Nothing, which VB compares equal to "", give 0.0. Anything else goes through
    ''' Double.Parse with the current culture, which throws FormatException for non-numeric text,
    ''' unlike ValEx.
    ''' </summary>
    Public Function Valdbl(ByVal strVal As String) As Object
        Valdbl = 0.0
        If strVal = "" Then
            Valdbl = 0.0
        Else
            Valdbl = Double.Parse(strVal)
        End If

    End Function

    ''' <summary>
    ''' There is no empty check here: Integer.Parse throws on "", on Nothing, and on text with a
    ''' decimal part such as "2.0".
    ''' </summary>
    Public Function Valint(ByVal strVal As String) As Object
        Valint = 0
        Valint = Integer.Parse(strVal)

    End Function

#End Region

#Region "Get Value"
    ''' <summary>
    ''' Reads row nLoc (default 0) with no row-count check, so an empty table raises an exception.
    ''' getDtInteger is the only reader in this group that guards against that.
    ''' </summary>
    Public Function getDtString(ByRef dt As DataTable, ByVal strField As String, Optional ByVal nLoc As Integer = 0) As String
        getDtString = ""

        getDtString = chkNull(dt.Rows(nLoc).Item(strField))

    End Function

    Public Function getDtDouble(ByRef dt As DataTable, ByVal strField As String, Optional ByVal nLoc As Integer = 0) As Double

        ' The cell goes through chkNull and Val, then the boxed Double is turned back into text
        ' for Double.Parse. A cell holding "7.5kN" gives 7.5 and DBNull gives 0, so only a missing
        ' row or column raises an error.
        getDtDouble = Double.Parse(ValEx(dt.Rows(nLoc).Item(strField)))

    End Function

    ''' <summary>
    ''' Despite its name, this returns Double. An empty table returns 0 instead of throwing. Val's
    ''' result is turned back into text for Integer.Parse, so a whole value such as 12 parses, but a
    ''' cell holding 2.5 becomes "2.5" and Integer.Parse throws.
    ''' </summary>
    Public Function getDtInteger(ByRef dt As DataTable, ByVal strField As String, Optional ByVal nLoc As Integer = 0) As Double
        Dim dblRet As Double = 0
        If dt.Rows.Count > 0 Then
            dblRet = Integer.Parse(ValEx(dt.Rows(nLoc).Item(strField)))

        End If
        getDtInteger = dblRet
    End Function

#End Region

#Region "Calc"
    ''' <summary>
    ''' Floors at nLoc decimals rather than cutting toward zero. Trunc(1.239, 2) = floor(123.9) /
    ''' 100 = 1.23, but Trunc(-1.231, 2) = -124 / 100 = -1.24. Binary rounding can cost one last
    ''' unit: 0.29 * 100 evaluates to 28.999999999999996, so Trunc(0.29, 2) returns 0.28. No return
    ''' type is declared, so the Double comes back as Object.
    ''' </summary>
    Public Function Trunc(ByVal dValue As Double, ByVal nLoc As Integer)
        Dim dCont As Double = Math.Pow(10, nLoc)
        Trunc = Math.Floor(dValue * dCont) / dCont
    End Function

    ''' <summary>
    ''' Resets only the reinforcement, hoop, base stirrup, footing beam, size, hook, result and
    ''' group fields. Name, marks, models, location, CorT, calc mode, remarks, handbook cases and
    ''' jut-out length keep their values. Radius and pitch strings become "0" rather than "",
    ''' because the SQL builders put them into statements without quotes and need numeric text
    ''' there. Bar and hoop counts reset to 2 per side.
    ''' </summary>
    Public Sub clearPillarInfo(ByRef pPillar As pTypePillar)
        pPillar.strReinforcementRadius = "0"
        pPillar.nReinforcementNumberX = 2
        pPillar.nReinforcementNumberY = 2
        pPillar.strReinforcementMaterial = ""

        pPillar.strHoopRadius = "0"
        pPillar.nHoopNumberX = 2
        pPillar.nHoopNumberY = 2
        pPillar.strHoopMaterial = ""
        pPillar.strHoopPitch = "0"

        pPillar.nFootingbeamRadius = 0
        pPillar.strFootingbeamMaterial = ""
        pPillar.nFootingbeamNum = 0

        pPillar.nBaseStirDiameter = 0
        pPillar.strBaseStirMaterial = ""
        pPillar.nBaseStirNum = 0
        pPillar.nBaseStirPitch = 0

        pPillar.dPillarSize = 0
        pPillar.dPillarMinimumSize = 0
        pPillar.nHookNum = 0

        pPillar.strNCBendResult = ""
        pPillar.strNCShearResult = ""
        pPillar.strRCBendResult = ""
        pPillar.strRCShearResult = ""

        pPillar.strColumnGroup = ""

    End Sub

    ''' <summary>
    ''' Looks up pPillar.strNCBaseModel in a standard-combination table and copies one side's values
    ''' into pPillar and pNCModel.nBaseNumber. Results are cleared first, so a failed lookup leaves
    ''' clearPillarInfo's defaults and a base number of 0. With bSepCorT False every pillar uses
    ''' eConrT.CorT; with True, the pillar's own nColumnCorT decides. A missing row is reported in
    ''' m_strResultString and pPillar.strRemarks.
    ''' </summary>
    Public Sub getStandardCombination(ByRef pPillar As pTypePillar, ByRef pNCModel As pTypeNCBaseModel, ByVal nCalcMode As Integer, ByVal bSepCorT As Boolean)
        Dim bexist As Boolean
        Dim strSQL As String
        Dim dt As DataTable = Nothing
        Dim nReinNum(3) As Integer
        '-----------------------------------------------------
        ' 結果の変数をクリア
        '-----------------------------------------------------
        clearPillarInfo(pPillar)
        ' Reset here so that an eConrT.None pillar or a missing row leaves 0, a value the Select
        ' Case blocks in drawPillarPlan and getNCBasePlanImage do not match.
        pNCModel.nBaseNumber = 0

        '-----------------------------------------------------
        ' 仕上りのデータを取出し
        '-----------------------------------------------------
        Dim nWork As Integer
        ' With bSepCorT False, the pillar's own nColumnCorT is ignored and eConrT.CorT is used for
        ' every pillar.
        If Not bSepCorT Then
            nWork = eConrT.CorT
        Else
            nWork = pPillar.nColumnCorT
        End If
        ' eConrT.None skips the query entirely: no message is added, and pPillar keeps its cleared
        ' values.
        If nWork = eConrT.None Then

        Else
            ' RC_C2 overrides the choice above with the literal 2, which is then compared with
            ' eConrT.Comp when the columns are chosen.
            If nCalcMode = e_CalcMode.RC_C2 Then
                nWork = 2
            End If

            '-----------------------------------------------------
            ' 標準組合せ表から含み基礎情報を取得する
            '-----------------------------------------------------
            bexist = False
            ' NC reads the _R1 table and every other mode reads _R2. Single quotes are doubled so
            ' a model name that contains one stays inside the SQL literal.
            If nCalcMode = e_CalcMode.NC Then

                strSQL = "SELECT * FROM T_StandardCombinationP_R1 WHERE NCBaseModel = '" & Replace(pPillar.strNCBaseModel, "'", "''") & "';"
            Else

                strSQL = "SELECT * FROM T_StandardCombinationP_R2 WHERE NCBaseModel = '" & Replace(pPillar.strNCBaseModel, "'", "''") & "';"

            End If
            ' Only the first row matters: every getDt* call below reads row 0 by default.
            getDataTable(dt, m_da, "t_Combination", strSQL)
            If dt.Rows.Count > 0 Then
                bexist = True


            End If

            '-----------------------------------------------------
            ' 基本的に、圧縮側を使っている。ないときは引き抜きを使う。
            '-----------------------------------------------------
            If bexist Then
                ' eConrT.Comp reads the ...Comp... columns; every other value of nWork reads the
                ' ...Pull... columns.
                If nWork = eConrT.Comp Then
                    '-----------------------------------------------------
                    ' 圧縮の場合
                    '-----------------------------------------------------
                    pPillar.strReinforcementRadius = getDtString(dt, "ReinforcementCompRadius")
                    pPillar.strReinforcementMaterial = getDtString(dt, "ReinforcementCompMaterial")
                    ' nReinNum holds three counts from the row. Indexes 0 to 2 are filled here,
                    ' and index 3 stays 0 because Dim nReinNum(3) allocates four slots; an
                    ' nColumnLoc of 3 therefore yields 1 bar per side below.
                    nReinNum(0) = CInt(getDtInteger(dt, "ReinforcementCompNumInside"))
                    nReinNum(1) = CInt(getDtInteger(dt, "ReinforcementCompNumSide"))
                    nReinNum(2) = CInt(getDtInteger(dt, "ReinforcementCompNumCorner"))

                Else
                    '-----------------------------------------------------
                    ' 引き抜きの場合
                    '-----------------------------------------------------
                    pPillar.strReinforcementRadius = getDtString(dt, "ReinforcementPullRadius")
                    pPillar.strReinforcementMaterial = getDtString(dt, "ReinforcementPullMaterial")
                    nReinNum(0) = CInt(getDtInteger(dt, "ReinforcementPullNumInside"))
                    nReinNum(1) = CInt(getDtInteger(dt, "ReinforcementPullNumSide"))
                    nReinNum(2) = CInt(getDtInteger(dt, "ReinforcementPullNumCorner"))
                End If
                ' Turns the count for this pillar's nColumnLoc into bars per side as (n + 4) / 4,
                ' passed through CInt, which rounds halves to even. n = 12 gives 4 and n = 8 gives
                ' 3. n = 6 gives 2.5 and so 2, while n = 10 gives 3.5 and so 4. X and Y always get
                ' the same value, and getReinMainName reverses it: (4 + 4) * 2 - 4 = 12.
                pPillar.nReinforcementNumberX = CInt((nReinNum(pPillar.nColumnLoc) + 4) / 4)
                pPillar.nReinforcementNumberY = CInt((nReinNum(pPillar.nColumnLoc) + 4) / 4)

                '-----------------------------------------------------
                ' 共通部分
                '-----------------------------------------------------
                pNCModel.nBaseNumber = CInt(getDtDouble(dt, "NCBaseNumber"))

                ' The hoop, size and minimum-size columns follow the same Comp or Pull choice as
                ' the main bars.
                If nWork = eConrT.Comp Then
                    pPillar.strHoopRadius = getDtString(dt, "HoopRadiusComp")
                    pPillar.strHoopMaterial = getDtString(dt, "HoopMaterialComp")
                    pPillar.nHoopNumberX = getDtInteger(dt, "HoopNumberXComp")
                    pPillar.nHoopNumberY = getDtInteger(dt, "HoopNumberYComp")
                    pPillar.strHoopPitch = getDtString(dt, "HoopPitchComp")
                    pPillar.dPillarSize = getDtDouble(dt, "RCCompPillarSize")
                    pPillar.dPillarMinimumSize = getDtDouble(dt, "RCCompMinimumSize")

                Else
                    pPillar.strHoopRadius = getDtString(dt, "HoopRadiusPull")
                    pPillar.strHoopMaterial = getDtString(dt, "HoopMaterialPull")
                    pPillar.nHoopNumberX = getDtInteger(dt, "HoopNumberXPull")
                    pPillar.nHoopNumberY = getDtInteger(dt, "HoopNumberYPull")
                    pPillar.strHoopPitch = getDtString(dt, "HoopPitchPull")
                    pPillar.dPillarSize = getDtDouble(dt, "RCPullPillarSize")
                    pPillar.dPillarMinimumSize = getDtDouble(dt, "RCPullMinimumSize")
                    ' Hooks are set only on the Pull side and only for base number 12, one per bar
                    ' along X, so X = 4 gives 4 hooks. The Comp side keeps the 0 from
                    ' clearPillarInfo.
                    If pNCModel.nBaseNumber = 12 Then
                        pPillar.nHookNum = pPillar.nReinforcementNumberX
                    Else
                        pPillar.nHookNum = 0
                    End If

                End If

                ' The base stirrup and footing-beam values are shared by both sides. CInt rounds
                ' any fractional cell value half to even before it is stored.
                pPillar.nBaseStirDiameter = CInt(getDtDouble(dt, "MainBeamStalapRadius"))
                pPillar.strBaseStirMaterial = getDtString(dt, "MainBeamStalapMaterial")
                pPillar.nBaseStirNum = CInt(getDtInteger(dt, "MainBeamStalapNum"))
                pPillar.nBaseStirPitch = CInt(getDtInteger(dt, "MainBeamStalapPitch"))
                pPillar.nFootingbeamRadius = CInt(getDtInteger(dt, "FootingbeamRadius"))
                pPillar.strFootingbeamMaterial = getDtString(dt, "FootingbeamMaterial")
                pPillar.nFootingbeamNum = CInt(getDtInteger(dt, "FootingbeamNum"))

                '-----------------------------------------------------
                ' 柱脚は[一般]になる
                '-----------------------------------------------------
                pPillar.nCaseHandbookBase = 1

            Else
                ' The message says the column data cannot be found and only stresses are imported.
                ' It takes the position from g_intXnum and g_intYnum rather than from pPillar, so
                ' those globals must already hold this pillar's grid position.
                m_strResultString = m_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の柱型の情報が取得できません。応力のみｲﾝﾎﾟｰﾄします。"
                ' A line break goes in only between an existing remark and the new one, so a first
                ' remark has no leading blank line.
                If pPillar.strRemarks <> "" Then
                    pPillar.strRemarks = pPillar.strRemarks & vbCrLf
                End If
                pPillar.strRemarks = pPillar.strRemarks & "柱型の情報が取得できません。応力のみｲﾝﾎﾟｰﾄします。"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds "UPDATE [Tm_PillarList] SET ..." for one group of columns chosen by nCase. Values
    ''' always come from m_pillar and module-level result strings, never from parameters. No WHERE
    ''' clause is added; updateDBPillarByID and updateDBPillarbyColumnGroup append one. An nCase
    ''' with no matching Case (6, below 1 or above 11) adds no assignment, leaving only the SET
    ''' keyword.
    ''' </summary>
    Public Function updateDBPillarSQL(ByVal nCase As Integer) As String
        Dim strSQL As String
        strSQL = "UPDATE [Tm_PillarList] SET "
        Select Case nCase
            Case 1
                strSQL = strSQL & "  [PillarName] = '" & Replace(m_pillar.strPillarName, "'", "''") & "' "
                strSQL = strSQL & ", [XMark] = '" & Replace(m_pillar.strXMark, "'", "''") & "' "
                strSQL = strSQL & ", [YMark] = '" & Replace(m_pillar.strYMark, "'", "''") & "' "
                strSQL = strSQL & ", [Remarks] = '" & Replace(m_pillar.strRemarks, "'", "''") & "' "
            Case 2
                strSQL = strSQL & "  [PillarModel] = '" & Replace(m_pillar.strPillarModel, "'", "''") & "' "
                strSQL = strSQL & ", [PillarMaterial] = '" & Replace(m_pillar.strPillarMaterial, "'", "''") & "' "
                strSQL = strSQL & ", [NCBaseModel] = '" & Replace(m_pillar.strNCBaseModel, "'", "''") & "' "
            Case 3
                ' m_strColumnLoc is indexed by calc mode as well as location, so the stored label
                ' depends on both m_pillar.nCalcMode and nColumnLoc.
                strSQL = strSQL & "  [ColumnLoc] = '" & m_strColumnLoc(m_pillar.nCalcMode, m_pillar.nColumnLoc) & "' "
                ' ReinforcementRadius and HoopPitch are written unquoted, so their strings must
                ' hold plain numbers; that is why clearPillarInfo resets them to "0".
                strSQL = strSQL & ", [ReinforcementRadius] = " & m_pillar.strReinforcementRadius & " "
                strSQL = strSQL & ", [ReinforcementMaterial] = '" & Replace(m_pillar.strReinforcementMaterial, "'", "''") & "' "
                strSQL = strSQL & ", [ReinforcementNumberX] = " & m_pillar.nReinforcementNumberX.ToString & " "
                strSQL = strSQL & ", [ReinforcementNumberY] = " & m_pillar.nReinforcementNumberY.ToString & " "
                strSQL = strSQL & ", [HoopRadius] = '" & Replace(m_pillar.strHoopRadius, "'", "''") & "' "
                strSQL = strSQL & ", [HoopMaterial] = '" & Replace(m_pillar.strHoopMaterial, "'", "''") & "' "
                strSQL = strSQL & ", [HoopNumberX] = " & m_pillar.nHoopNumberX.ToString & " "
                strSQL = strSQL & ", [HoopNumberY] = " & m_pillar.nHoopNumberY.ToString & " "
                strSQL = strSQL & ", [HoopPitch] = " & m_pillar.strHoopPitch & " "
                strSQL = strSQL & ", [HookNum] = " & m_pillar.nHookNum.ToString & " "
                strSQL = strSQL & ", [RCPillarSize] = " & m_pillar.dPillarSize.ToString & " "
                strSQL = strSQL & ", [RCPillarMinimumSize] = " & m_pillar.dPillarMinimumSize.ToString & " "
                strSQL = strSQL & ", [caseHandbook] ='" & m_pillar.nCaseHandbook.ToString & "' "
                strSQL = strSQL & ", [JutOutLength] =" & m_pillar.nJutOutLength.ToString & " "

            Case 4
                strSQL = strSQL & "  [BaseStirDiameter] = '" & m_pillar.nBaseStirDiameter.ToString & "' "
                strSQL = strSQL & ", [BaseStirMaterial] = '" & Replace(m_pillar.strBaseStirMaterial, "'", "''") & "' "
                strSQL = strSQL & ", [BaseStirNum] = '" & m_pillar.nBaseStirNum.ToString & "' "
                strSQL = strSQL & ", [BaseStirPitch] = '" & m_pillar.nBaseStirPitch.ToString & "' "
                strSQL = strSQL & ", [caseHandbookBase] = " & m_pillar.nCaseHandbookBase.ToString & " "
                strSQL = strSQL & ", [FootingbeamRadius] = '" & m_pillar.nFootingbeamRadius.ToString & "' "
                strSQL = strSQL & ", [FootingbeamMaterial] = '" & Replace(m_pillar.strFootingbeamMaterial, "'", "''") & "' "
                strSQL = strSQL & ", [FootingbeamNum] = '" & m_pillar.nFootingbeamNum.ToString & "' "

            Case 5
                strSQL = strSQL & "  [CorT] = '" & m_strColumnCorT(m_pillar.nColumnCorT) & "' "
            Case 7
                ' Case 7 takes its results from the module strings m_strNCBendResult,
                ' m_strNCShearResult, m_strRCAnchorResult, m_strRCMomentResult and
                ' m_strRCStressResult, not from m_pillar's result fields. Those strings must
                ' already be set before this update.
                strSQL = strSQL & "  [NCBendResult] = '" & m_strNCBendResult & "' "
                strSQL = strSQL & ",  [NCShearResult] = '" & m_strNCShearResult & "' "

                ' RCBendResult depends on the calc mode: NC and RC_C1 store the anchor result,
                ' RC_C2 stores the moment result, and any other mode leaves that column out.
                Select Case m_pillar.nCalcMode
                    Case e_CalcMode.NC, e_CalcMode.RC_C1
                        strSQL = strSQL & ", [RCBendResult] = '" & m_strRCAnchorResult & "' "
                    Case e_CalcMode.RC_C2
                        strSQL = strSQL & ", [RCBendResult] = '" & m_strRCMomentResult & "' "
                End Select

                strSQL = strSQL & ",  [RCShearResult] = '" & m_strRCStressResult & "' "
            Case 8
                strSQL = strSQL & "  [ColumnGroup] = '" & m_pillar.strColumnGroup.Replace("'", "''") & "' "
            Case 9
                strSQL = strSQL & "  [CalcMode] = '" & m_strCalcMode(m_pillar.nCalcMode) & "' "
            Case 10
                strSQL = strSQL & "  [Remarks] = '" & Replace(m_pillar.strRemarks, "'", "''") & "' "
            Case 11
                ' Case 11 repeats only the first assignment of Case 3, updating ColumnLoc without
                ' touching the reinforcement columns.
                strSQL = strSQL & "  [ColumnLoc] = '" & m_strColumnLoc(m_pillar.nCalcMode, m_pillar.nColumnLoc) & "' "
        End Select
        updateDBPillarSQL = strSQL

    End Function
    ''' <summary>
    ''' 柱の情報をGUIDでアップデート
    ''' </summary>
    ''' <param name="nManagementID"></param>
    ''' <param name="nCase"></param>
    ''' <remarks></remarks>
    Public Sub updateDBPillarByID(ByVal nManagementID As Integer, ByVal nCase As Integer)

        Dim strSQL As String

        ' Takes the SET part from updateDBPillarSQL and restricts it to one row by ManagementID,
        ' which is written as a bare number.
        strSQL = updateDBPillarSQL(nCase)

        '-----------------------------------------------------
        ' レコード更新
        '-----------------------------------------------------
        strSQL = strSQL & "  WHERE [ManagementID] = " & nManagementID.ToString

        mdlDB.execSQL(strSQL)

    End Sub
    ''' <summary>
    ''' 柱の情報をコラムグループでアップデート
    ''' </summary>
    ''' <param name="strColumnGroup"></param>
    ''' <param name="nCase"></param>
    ''' <remarks></remarks>
    Public Sub updateDBPillarbyColumnGroup(ByVal strColumnGroup As String, ByVal nCase As Integer)

        Dim strSQL As String

        ' Every row with this ColumnGroup receives the same values from m_pillar, so one pillar's
        ' data is copied across the whole group. Quotes in the group name are doubled before it
        ' goes into the literal.
        strSQL = updateDBPillarSQL(nCase)

        '-----------------------------------------------------
        ' レコード更新
        '-----------------------------------------------------
        strSQL = strSQL & "  WHERE [ColumnGroup] = '" & Replace(strColumnGroup, "'", "''") & "'"

        mdlDB.execSQL(strSQL)

    End Sub
    ''' <summary>
    ''' Builds one INSERT for m_pillar under the given ManagementID by growing the column list and
    ''' the VALUES list in step. Each column is appended to both lists at once, so they stay
    ''' aligned. Optional columns are added or skipped as a pair, leaving the table default where
    ''' skipped. caseHandbook and caseHandbookBase are always written as 1, whatever m_pillar holds.
    ''' </summary>
    Public Sub InsertDBPillarListOne(ByVal nManagementID As Integer)

        Dim strSQLPart As String = "INSERT INTO [Tm_PillarList] ("
        Dim strValuePart As String = " VALUES ("
        Dim strSQL As String

        strSQLPart = strSQLPart & "[ManagementID]"
        strValuePart = strValuePart & nManagementID.ToString & ""

        strSQLPart = strSQLPart & ", [PillarName]"
        strValuePart = strValuePart & ", '" & Replace(m_pillar.strPillarName, "'", "''") & "'"

        ' XMark and YMark come from the globals g_intXnum and g_intYnum, not from
        ' m_pillar.strXMark or strYMark, and are written only when positive. With g_intXnum = 0
        ' and g_intYnum = 3 the lists read "[ManagementID], [PillarName], [YMark], ..." and "5,
        ' 'A1', 3, ...".
        If g_intXnum > 0 Then
            strSQLPart = strSQLPart & ", [XMark]"
            strValuePart = strValuePart & ", " & g_intXnum.ToString & ""
        End If

        If g_intYnum > 0 Then
            strSQLPart = strSQLPart & ", [YMark]"
            strValuePart = strValuePart & ", " & g_intYnum.ToString & ""
        End If

        strSQLPart = strSQLPart & ", [PillarModel]"
        strValuePart = strValuePart & ", '" & Replace(m_pillar.strPillarModel, "'", "''") & "'"

        ' PillarMaterial and Remarks are skipped when empty rather than stored as ''.
        If m_pillar.strPillarMaterial <> "" Then
            strSQLPart = strSQLPart & ", [PillarMaterial]"
            strValuePart = strValuePart & ", '" & Replace(m_pillar.strPillarMaterial, "'", "''") & "'"
        End If

        strSQLPart = strSQLPart & ", [NCBaseModel]"
        strValuePart = strValuePart & ", '" & Replace(m_pillar.strNCBaseModel, "'", "''") & "'"

        If m_pillar.strRemarks <> "" Then
            strSQLPart = strSQLPart & ", [Remarks]"
            strValuePart = strValuePart & ", '" & Replace(m_pillar.strRemarks, "'", "''") & "'"
        End If

        strSQLPart = strSQLPart & ", [CalcMode]"
        strValuePart = strValuePart & ", '" & m_strCalcMode(m_pillar.nCalcMode) & "'"

        strSQLPart = strSQLPart & ", [ColumnLoc]"
        strValuePart = strValuePart & ", '" & m_strColumnLoc(m_pillar.nCalcMode, m_pillar.nColumnLoc) & "'"

        strSQLPart = strSQLPart & ", [CorT]"
        strValuePart = strValuePart & ",'" & m_strColumnCorT(m_pillar.nColumnCorT) & "'"

        strSQLPart = strSQLPart & ", [ReinforcementRadius]"
        ' ReinforcementRadius, and below it HoopRadius and HoopPitch, go in as raw text without
        ' quotes, so they must be numeric strings such as the "0" set by clearPillarInfo.
        strValuePart = strValuePart & ", " & m_pillar.strReinforcementRadius & ""

        strSQLPart = strSQLPart & ", [ReinforcementNumberX]"
        strValuePart = strValuePart & ", " & m_pillar.nReinforcementNumberX.ToString & ""

        strSQLPart = strSQLPart & ", [ReinforcementNumberY]"
        strValuePart = strValuePart & ", " & m_pillar.nReinforcementNumberY.ToString & ""

        strSQLPart = strSQLPart & ", [ReinforcementMaterial]"
        strValuePart = strValuePart & ", '" & Replace(m_pillar.strReinforcementMaterial, "'", "''") & "'"

        strSQLPart = strSQLPart & ", [HoopRadius]"
        strValuePart = strValuePart & ", " & m_pillar.strHoopRadius & ""

        strSQLPart = strSQLPart & ", [HoopNumberX]"
        strValuePart = strValuePart & ", " & m_pillar.nHoopNumberX.ToString & ""

        strSQLPart = strSQLPart & ", [HoopNumberY]"
        strValuePart = strValuePart & ", " & m_pillar.nHoopNumberY.ToString & ""

        strSQLPart = strSQLPart & ", [HoopMaterial]"
        strValuePart = strValuePart & ", '" & Replace(m_pillar.strHoopMaterial, "'", "''") & "'"

        strSQLPart = strSQLPart & ", [HoopPitch]"
        strValuePart = strValuePart & ", " & m_pillar.strHoopPitch & ""

        strSQLPart = strSQLPart & ", [HookNum]"
        strValuePart = strValuePart & ", " & m_pillar.nHookNum.ToString & ""

        strSQLPart = strSQLPart & ", [BaseStirDiameter]"
        strValuePart = strValuePart & ", " & m_pillar.nBaseStirDiameter.ToString & ""

        strSQLPart = strSQLPart & ", [BaseStirMaterial]"
        strValuePart = strValuePart & ", '" & Replace(m_pillar.strBaseStirMaterial, "'", "''") & "'"

        strSQLPart = strSQLPart & ", [BaseStirNum]"
        strValuePart = strValuePart & ", " & m_pillar.nBaseStirNum.ToString & ""

        strSQLPart = strSQLPart & ", [BaseStirPitch]"
        strValuePart = strValuePart & ", " & m_pillar.nBaseStirPitch.ToString & ""

        strSQLPart = strSQLPart & ", [FootingbeamRadius]"
        strValuePart = strValuePart & ", " & m_pillar.nFootingbeamRadius.ToString & ""

        strSQLPart = strSQLPart & ", [FootingbeamMaterial]"
        strValuePart = strValuePart & ",'" & Replace(m_pillar.strFootingbeamMaterial, "'", "''") & "'"

        strSQLPart = strSQLPart & ", [FootingbeamNum]"
        strValuePart = strValuePart & ", " & m_pillar.nFootingbeamNum.ToString & ""

        strSQLPart = strSQLPart & ", [RCPillarSize]"
        strValuePart = strValuePart & ", " & m_pillar.dPillarSize.ToString & ""

        strSQLPart = strSQLPart & ", [RCPillarMinimumSize]"
        strValuePart = strValuePart & ", " & m_pillar.dPillarMinimumSize.ToString & ""

        strSQLPart = strSQLPart & ", [caseHandbook]"
        ' Both handbook case columns start at 1 on insert; later changes go through
        ' updateDBPillarSQL Cases 3 and 4.
        strValuePart = strValuePart & ", 1" & ""

        strSQLPart = strSQLPart & ", [caseHandbookBase]"
        strValuePart = strValuePart & ", 1" & ""

        strSQLPart = strSQLPart & ", [NCBendResult]"
        strValuePart = strValuePart & ", '" & m_pillar.strNCBendResult & "'"

        strSQLPart = strSQLPart & ", [NCShearResult]"
        strValuePart = strValuePart & ", '" & m_pillar.strNCShearResult & "'"

        strSQLPart = strSQLPart & ", [RCBendResult]"
        strValuePart = strValuePart & ", '" & m_pillar.strRCBendResult & "'"

        strSQLPart = strSQLPart & ", [RCShearResult]"
        strValuePart = strValuePart & ", '" & m_pillar.strRCShearResult & "'"

        strSQLPart = strSQLPart & ", [ColumnGroup]"
        strValuePart = strValuePart & ", '" & m_pillar.strColumnGroup.Replace("'", "''") & "'"

        strSQLPart = strSQLPart & ", [JutOutLength]"
        strValuePart = strValuePart & ", '" & m_pillar.nJutOutLength.ToString & "'"

        strSQLPart = strSQLPart & ")"
        strValuePart = strValuePart & ")"

        strSQL = strSQLPart & strValuePart

        mdlDB.execSQL(strSQL)

    End Sub
#End Region

#Region "PictureBox"
    ''' <summary>
    ''' Searches linearly, comparing each item with strText through late-bound Object equality, and
    ''' the first match wins. With no match nIndex stays -1, and the combo ends up with no
    ''' selection. setComboItemText, by contrast, leaves the selection as it was.
    ''' </summary>
    Public Sub setComboDropDownListText(ByRef selCombo As ComboBox, ByVal strText As String)
        '-----------------------------------------------------
        ' コンボボックスのテキストを設定
        '-----------------------------------------------------
        Dim i As Integer
        Dim nComboBoxCnt As Integer = selCombo.Items.Count
        Dim nIndex As Integer
        nIndex = -1
        For i = 0 To nComboBoxCnt - 1
            If selCombo.Items(i) = strText Then
                nIndex = i
                Exit For
            End If
        Next

        '-----------------------------------------------------
        'コンボボックスの中から探して最初に見つかったnIndexを設定
        '-----------------------------------------------------
        selCombo.SelectedIndex = nIndex

    End Sub
#End Region

#Region "DataGridView"

    Public Function getnSelectedRow(ByVal objDGV As DataGridView) As Integer
        Dim cell As DataGridViewCell
        ' Returns the row of the last cell enumerated (cells, since Mono leaves the new row out of
        ' SelectedRows). With no selected row it returns 0, which looks the same as row 0 being
        ' selected.
        For Each cell In objDGV.SelectedCells
            getnSelectedRow = cell.RowIndex
        Next
    End Function
#End Region

#Region "fromsGlbBuilding.vb"
    '-----------------------------------------------------------------------  
    '　機能　:　Pw t Val計算
    '-----------------------------------------------------------------------  
    Public Sub subCalcPw(ByVal intHoopX As Integer, ByVal intHoopY As Integer, ByVal HoopRadius As String, ByVal ctrtxtPw As TextBox, _
                  ByVal dblRCPillarSize As Double, ByVal dblHoopPitch As Double)
        ' Both ratios stay 0, shown as "0.00", when HoopRadius is empty or the T_BeamList lookup
        ' gives no positive area. Val turns non-numeric scalar text into 0.
        Dim dblPwX As Double = 0
        Dim dblPwY As Double = 0
        If HoopRadius <> "" Then
            Dim dblHoopArea As Double = Val(mdlDB.execSQLScalar("SELECT BeamArea FROM T_BeamList WHERE BeamName = '" & Replace(HoopRadius, "'", "''") & "' ;"))
            If dblHoopArea > 0 Then
                ' Ratio = count * area / (size * 0.1 * pitch * 0.1), capped at 0.012, then scaled
                ' by 100. With 2 hoops, area 0.71, size 600 and pitch 100: 1.42 / (60 * 10) =
                ' 0.00237, shown as "0.24". Because of the cap, the box never shows more than
                ' 1.20. A zero size or pitch with a positive count gives an infinite ratio, which
                ' the cap also turns into 1.20.
                dblPwX = intHoopX * dblHoopArea / (dblRCPillarSize * 0.1 * (dblHoopPitch * 0.1))
                If dblPwX > 0.012 Then dblPwX = 0.012
                dblPwX *= 100
                dblPwY = intHoopY * dblHoopArea / (dblRCPillarSize * 0.1 * (dblHoopPitch * 0.1))
                If dblPwY > 0.012 Then dblPwY = 0.012
                dblPwY *= 100

            End If
        End If
        ' The X and Y format strings differ only in their integer digits; since both values are at
        ' most 1.20, they print alike.
        ctrtxtPw.Text = "X " & Format(dblPwX, "##,##0.#0") + vbNewLine + "Y " & Format(dblPwY, "##,###0.#0")

    End Sub

    '-----------------------------------------------------------------------  
    '　機能　:　配筋主筋名称の生成
    '-----------------------------------------------------------------------  
    Public Function getReinMainName()
        Dim strWork As String
        ' Total bars = (X + Y) * 2 - 4, because each corner bar belongs to both an X side and a Y
        ' side. X = 4 and Y = 3 give 10, producing "10-D22 (material)". An empty material makes
        ' the whole name "", even when the counts and radius are set. No return type is declared,
        ' so the String comes back as Object.
        strWork = ((m_pillar.nReinforcementNumberX + m_pillar.nReinforcementNumberY) * 2 - 4) & "-D" & m_pillar.strReinforcementRadius
        If m_pillar.strReinforcementMaterial <> "" Then
            strWork = strWork & " (" & m_pillar.strReinforcementMaterial & ")"
        Else
            strWork = ""
        End If
        getReinMainName = strWork
    End Function

    '-----------------------------------------------------------------------  
    '　機能　:　フープ筋（帯筋）名称の生成
    '-----------------------------------------------------------------------  
    Public Function getHoopName()
        Dim strWork As String
        ' Radius and pitch are joined as "D" + radius + "@" + pitch, so "13" and "100" give
        ' "D13@100", followed by the material in brackets. As in getReinMainName, an empty
        ' material returns "" regardless of the other fields. strHoopRadius is taken without its
        ' own "D": "D13" would produce "DD13".
        strWork = "D" & m_pillar.strHoopRadius & "@" & m_pillar.strHoopPitch
        If m_pillar.strHoopMaterial <> "" Then
            strWork = strWork & " (" & m_pillar.strHoopMaterial & ")"
        Else
            strWork = ""
        End If
        getHoopName = strWork

    End Function

    ''' <summary>
    ''' An empty mark returns "" without running a query. strXY is quoted with its quotes doubled,
    ''' but strMark goes in bare as MarkNo, so it must be numeric text.
    ''' </summary>
    Public Function getKeyPlanLabel(ByVal strXY As String, ByVal strMark As String) As String
        If strMark = "" Then
            getKeyPlanLabel = ""
        Else
            getKeyPlanLabel = mdlDB.execSQLScalar("SELECT MarkLabel FROM Tm_KeyplanLabel WHERE Mark = '" & Replace(strXY, "'", "''") & "' AND MarkNo = " & strMark & ";")
        End If
    End Function
#End Region

    ''' <summary>
    ''' Returns True when the slab passes. nCase 1 compares the short-term demand with a capacity
    ''' built from dLR, and nCase 2 does the same for the ultimate case. Any other nCase skips both
    ''' comparisons and returns True. dLR reads m_pillar and m_pNCModel, so those must describe the
    ''' same pillar as pFloorSlabInfo. No return type is declared, so the Boolean comes back as
    ''' Object.
    ''' </summary>
    Public Function calcFloorSlab(ByVal pFloorSlabInfo As FLOORSLABINFO, ByVal nCase As Integer)
        Dim dMs1 As Double
        Dim dMs2 As Double
        Dim dQA As Double
        Dim dd As Double
        Dim bResult As Boolean = True

        ' isP1Rank runs on every call and reads m_pillar; only nCase 2 uses its answer.
        Dim bP1 As Boolean = isP1Rank(pFloorSlabInfo.nSteelType) 'p1ランクか判定

        ' Takes the number after the first "-" in the base model. Example: model "A-4", dSb 200,
        ' dThick 50 and strDValue "30" give 4 * (200 - 50) + 30 * 50 = 2100. Val reads the model
        ' part leniently, whereas Valdbl throws when strDValue is not numeric.
        Dim dLR As Double = Val(getSplitValue(m_pillar.strNCBaseModel, "-", 1)) * (pFloorSlabInfo.dSb - m_pNCModel.dThick) + Valdbl(m_pNCModel.strDValue) * m_pNCModel.dThick

        ' dFt is dFC raised by 10%: dFC 24 gives 26.4.
        Dim dFt As Double = pFloorSlabInfo.dFC * 1.1
        Select Case nCase
            Case 1

                ' With dFt 26.4 and dLR 2100: 2 / 3 * 26.4 * 2100 / 1000 = 36.96.
                dMs1 = 2 / 3 * dFt * dLR / 1000 '短期基準せん断応力度（床のコンクリート） = 2/3 * Fc * Lr [N/mm2]
                ' The demand is the excess of |strength| over |capacity|, floored at 0. The check
                ' fails when dMs1 is not larger than that demand, so a positive dMs1 always passes
                ' a zero demand.
                dQA = Math.Abs(pFloorSlabInfo.dShortShearStrength) - Math.Abs(pFloorSlabInfo.dShortShearCapacity)
                If dQA < 0 Then dQA = 0
                If dMs1 <= dQA Then
                    bResult = False
                End If

            Case 2
                ' A p1-rank column uses the 0.85 factor and any other uses 2/3. With dFt 26.4 and
                ' dLR 2100 that gives 47.124 against 36.96.
                If bP1 = True Then
                    dMs2 = 0.85 * dFt * dLR / 1000      '終局時 床のコンクリート負担せん断力
                Else
                    dMs2 = 2 / 3 * dFt * dLR / 1000     '終局時 床のコンクリート負担せん断力
                End If

                ' Same floor at 0 as nCase 1, here applied to the ultimate strength and capacity.
                dQA = Math.Abs(pFloorSlabInfo.dUltimateShearStrength) - Math.Abs(pFloorSlabInfo.dUltimateShearCapacity)
                If dQA < 0 Then dQA = 0
                If dMs2 <= dQA Then
                    bResult = False
                End If

        End Select

        '---------------------------
        '曲げに対するチェック
        If pFloorSlabInfo.bValidSlab = False Then
            ' This bending check runs only when bValidSlab is False. dd = 1.5 * min(dFC / 30, 0.49
            ' + dFC / 100), so dFC 24 gives min(0.8, 0.73) * 1.5 = 1.095.
            Dim dValue1 As Double = pFloorSlabInfo.dFC / 30
            Dim dValue2 As Double = 0.49 + pFloorSlabInfo.dFC / 100
            Dim dMs As Double

            If dValue1 < dValue2 Then
                dd = dValue1 * 1.5
            Else
                dd = dValue2 * 1.5
            End If

            Dim dL As Double
            ' When L1 + L2 is positive, the length is √2 * (L1 + L2 - D): L1 300, L2 300 and D
            ' "30" give 1.4142 * 570 = 806.1. Otherwise dLL passes through Valdbl, which gives 0
            ' for empty text.
            If (pFloorSlabInfo.dL1 + pFloorSlabInfo.dL2) > 0 Then
                dL = Math.Sqrt(2) * (pFloorSlabInfo.dL1 + pFloorSlabInfo.dL2 - CDbl(m_pNCModel.strDValue))
            Else
                dL = Valdbl(pFloorSlabInfo.dLL)
            End If

            ' With dSb 200, dL 806.1 and dd 1.095, dMs is about 176.5.
            dMs = pFloorSlabInfo.dSb * dL * dd / 1000

            Select Case nCase
                Case 1
                    ' The smaller of the shear value and dMs is compared with the same demand, so
                    ' this step can only turn a pass into a fail, never the reverse. dd is reused
                    ' here to hold that minimum.
                    dd = IIf(dMs1 < dMs, dMs1, dMs)
                    If dd <= dQA Then
                        bResult = False
                    End If
                Case 2
                    dd = IIf(dMs2 < dMs, dMs2, dMs)
                    If dd <= dQA Then
                        bResult = False
                    End If
            End Select

        End If

        '-----------------------------------------------------
        ' 判定
        '-----------------------------------------------------
        calcFloorSlab = bResult

    End Function

    ''' <summary>
    ''' Reorders the arguments for fzGraph.addText and passes the angle as text via CStr. x1 and y1
    ''' are Integer, so Double coordinates from callers such as drawSunpou are rounded to whole
    ''' units, with halves going to even.
    ''' </summary>
    Public Sub addText(ByRef objGin As fzGraph, ByVal moji As String, ByVal strFont As String, ByVal x1 As Integer, ByVal y1 As Integer, ByVal dAng As Double, ByVal dHeight As Double, Optional ByVal nBase As Integer = 8)

        objGin.addText(x1, y1, strFont, dHeight, CStr(dAng), nBase, moji)

    End Sub

    ''' <summary>
    ''' nID defaults to 102, the same value addBox passes explicitly.
    ''' </summary>
    Public Sub addLine(ByRef objGin As fzGraph, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double, Optional ByVal nID As Integer = 102)

        objGin.addLine(dx1, dy1, dx2, dy2, nID)

    End Sub

    Public Sub addCircle(ByRef objGin As fzGraph, ByVal cx As Double, ByVal cy As Double, ByVal dR As Double)

        objGin.addCircle(cx, cy, dR)

    End Sub

    ''' <summary>
    ''' Centre, radius and angles are Integer, so drawReinCorner's Double values are rounded (halves
    ''' to even) before the arc is drawn, while circles and lines keep their fractions.
    ''' </summary>
    Public Sub AddArc(ByRef objGin As fzGraph, ByVal cx As Integer, ByVal cy As Integer, ByVal dR As Integer, ByVal sa As Integer, ByVal ea As Integer)

        objGin.addArc(cx, cy, dR, sa, ea)

    End Sub

    ''' <summary>
    ''' Draws the rectangle as four lines, (x1,y1)→(x2,y1)→(x2,y2)→(x1,y2)→(x1,y1), each ending
    ''' where the next starts. The corners need not be ordered, so drawSquare's (-s, -s, s, s) and
    ''' the reverse give the same outline.
    ''' </summary>
    Public Sub addBox(ByRef objGin As fzGraph, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double)

        addLine(objGin, dx1, dy1, dx2, dy1, 102)
        addLine(objGin, dx2, dy1, dx2, dy2, 102)
        addLine(objGin, dx2, dy2, dx1, dy2, 102)
        addLine(objGin, dx1, dy2, dx1, dy1, 102)

    End Sub

    ''' <summary>
    ''' A negative argument means "leave as is", so drawPillarPlan and drawSunpou pass -1 for width
    ''' and colour to change only the line type. Zero counts as a value and is applied.
    ''' </summary>
    Public Sub setGLineType(ByRef objGin As fzGraph, ByVal nLineType As Integer, ByVal sLineWidth As Single, ByVal nLineColor As Integer)

        If nLineType >= 0 Then
            objGin.setCurrentLineType(nLineType)
        End If

        If sLineWidth >= 0 Then
            objGin.setCurrentLineWidth(sLineWidth)
        End If

        If nLineColor >= 0 Then
            objGin.setCurrentColor(nLineColor)
        End If

    End Sub

    ''' <summary>
    ''' Rounds half away from zero to iDigits decimals. dAdjust(1.25, 1) = floor(12.5 + 0.5) / 10 =
    ''' 1.3, and dAdjust(-1.25, 1) = ceiling(-12.5 - 0.5) / 10 = -1.3. Zero takes the Else branch
    ''' and stays 0.
    ''' </summary>
    Public Function dAdjust(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        Dim dMult As Double
        Const dBias As Double = 0.5#

        dMult = 10 ^ iDigits
        If dValue > 0 Then
            dAdjust = Math.Floor(dValue * dMult + dBias) / dMult
        Else
            dAdjust = Math.Ceiling(dValue * dMult - dBias) / dMult
        End If
    End Function

    ''' <summary>
    ''' Rounds half away from zero to an Integer: 2.5 gives 3, -2.5 gives Fix(-3.0) = -3, and -2.4
    ''' gives Fix(-2.9) = -2. CInt and Math.Round would give 2 for 2.5, since they round halves to
    ''' even.
    ''' </summary>
    Public Function roundEx(ByVal dVal As Double) As Integer
        If dVal > 0 Then
            roundEx = Int(dVal + 0.5#)
        Else
            roundEx = Fix(dVal - 0.5#)
        End If

    End Function

    ''' <summary>
    ''' Works as a ceiling for both signs: 2.1 gives 3, 2.0 gives 2, and -2.1 gives Int(-2.1) + 1 =
    ''' -3 + 1 = -2.
    ''' </summary>
    Public Function roundUp(ByVal dVal As Double) As Integer
        If dVal <> Int(dVal) Then
            roundUp = Int(dVal) + 1
        Else
            roundUp = Int(dVal)
        End If
    End Function

    ''' <summary>
    ''' Decides p1 rank from m_pillar rather than from parameters. The divisor Ds comes from
    ''' strPillarModel, the numerator from the number after the first "-" in strNCBaseModel, and the
    ''' limit from nSteelType and strPillarMaterial. Lamb = numerator / Ds is compared with a fixed
    ''' limit, and the result is True only when Lamb is within it.
    ''' </summary>
    Public Function isP1Rank(ByVal nSteelType As Integer) As Boolean
        Dim bP1 As Boolean = False
        Dim nType As Integer
        '------------------------------------------------
        'p1ランク判定
        '------------------------------------------------
        Dim Ds As Double
        Dim Ts As Double
        Dim strPillarType As String
        Dim strPillarMaterial As String
        strPillarType = m_pillar.strPillarModel
        strPillarMaterial = m_pillar.strPillarMaterial

        Dim dLabelValue As Double = Val(getSplitValue(m_pillar.strNCBaseModel, "-", 1))

        Dim LAngle() As String
        ' The model is split on a lowercase "x". A model starting with "□" takes Ds from the third
        ' part, any other model from the second. "□-300x300x9" gives parts "□-300", "300" and "9",
        ' so Ds is 9. A "□" model with only two parts throws on LAngle(2).
        LAngle = Split(strPillarType, "x")

        '------------------------------------------------
        '□-□_0
        'O-□_-1
        '------------------------------------------------
        If UBound(LAngle) >= 1 Then
            ' The nType values 0 and 1 set here are compared with e_PillarType.Sq below. A model
            ' with no "x" leaves Ds at 0, so Lamb becomes infinite (or NaN for a zero numerator),
            ' and every limit comparison is False.
            If LAngle(0).Substring(0, 1) = "□" Then
                nType = 0
                Ds = LAngle(2)
            Else
                nType = 1
                Ds = LAngle(1)

            End If
        End If

        ' Example: numerator 250 and Ds 9 give Lamb 27.78.
        Dim Lamb As Double = dLabelValue / Ds

        If nType = e_PillarType.Sq Then

            If nSteelType = e_SteelType.p1 Then

                ' p1 steel passes when Lamb ≤ 70 / 2.5 = 28, so the example above passes.
                If Lamb <= 70 / 2.5 Then

                    bP1 = True
                End If

            Else

                ' Other steel depends on the material. STKR400 or BCP235 allow 96 / 2.5 = 38.4,
                ' and STKR490 or BCP325 allow 65.2 / 2 = 32.6. Any other material name leaves bP1
                ' False.
                If strPillarMaterial = "STKR400" Or strPillarMaterial = "BCP235" Then
                    If Lamb <= 96 / 2.5 Then
                        bP1 = True
                    End If

                ElseIf strPillarMaterial = "STKR490" Or strPillarMaterial = "BCP325" Then
                    If Lamb <= 65.2 / 2 Then
                        bP1 = True
                    End If
                End If
            End If
        Else

            ' Every non-"□" model uses the single limit 54, whatever nSteelType or material.
            If Lamb <= 54 Then

                bP1 = True
            End If

        End If

        '-------------------------------------------------------------
        ' 戻り
        '-------------------------------------------------------------
        isP1Rank = bP1

    End Function

    ''' <summary>
    ''' Looks up a code from -1 to 2 by base number, bar radius and bolt size. The parameters are
    ''' Integer but the Case labels are strings; with Option Strict off, each label is converted to
    ''' a number, so 19 matches "19". Base 4 covers radii 16 to 29, while bases 8 and 12 share radii
    ''' 19 to 38; bolts run from 24 to 72. An unlisted combination returns 0, the same as a listed
    ''' 0. Example: (4, 19, 24) gives -1 and (12, 38, 56) gives 2.
    ''' </summary>
    Private Function getResultcolumnLength21(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nRes = 0

        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0

                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "35"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 2
                        End Select
                    Case "38"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = -1
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 2
                        End Select


                End Select

        End Select


        getResultcolumnLength21 = nRes

    End Function

    ''' <summary>
    ''' Same layout and codes as getResultcolumnLength21, with a few cells changed. For example,
    ''' base 4, radius 29, bolt 42 gives 2 here but -1 there, and base 4, radius 25, bolt 56 gives 1
    ''' here but 2 there.
    ''' </summary>
    Private Function getResultcolumnLength24(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nRes = 0

        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0

                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "35"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 2
                        End Select
                    Case "38"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = -1
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 2
                        End Select


                End Select

        End Select


        getResultcolumnLength24 = nRes

    End Function

    ''' <summary>
    ''' Same layout again. Here base 4 with radius 19 gives 2 for every bolt from 24 to 36, so (4,
    ''' 19, 24) is 2 where the 21 and 24 tables give -1. Base 8 or 12 with radius 22 and bolt 36
    ''' gives 1.
    ''' </summary>
    Private Function getResultcolumnLength27(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nRes = 0

        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "35"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 2
                        End Select
                    Case "38"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 2
                        End Select


                End Select

        End Select


        getResultcolumnLength27 = nRes

    End Function
    ''' <summary>
    ''' Same layout. Base 8 or 12 with radius 19 gives 1 for every bolt from 30 upward, so (8, 19,
    ''' 30) is 1 here and 2 in the 27 table. (8, 35, 72) gives 1.
    ''' </summary>
    Private Function getResultcolumnLength30(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nRes = 0

        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 1
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "35"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 1
                        End Select
                    Case "38"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 2
                        End Select


                End Select

        End Select


        getResultcolumnLength30 = nRes

    End Function

    ''' <summary>
    ''' Same layout. Base 4, radius 16, bolt 30 gives 1 here, where the 21 to 30 tables give 2. Base
    ''' 4, radius 25, bolt 30 gives 2, where those tables give -1.
    ''' </summary>
    Private Function getResultcolumnLength33(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nRes = 0

        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 1
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 1
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "35"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 1
                        End Select
                    Case "38"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = -1
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 2
                        End Select


                End Select

        End Select


        getResultcolumnLength33 = nRes

    End Function

    ''' <summary>
    ''' Same layout. Base 4 with radius 22 gives 2 for every bolt from 24 to 36. Base 8 or 12 with
    ''' radius 38 gives 2 for bolt 42 and 1 for bolt 72.
    ''' </summary>
    Private Function getResultcolumnLength36(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nRes = 0

        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 1
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 2
                            Case "27"
                                nRes = 2
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = -1
                            Case "27"
                                nRes = -1
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 0
                            Case "72"
                                nRes = 0
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 1
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 1
                            Case "42"
                                nRes = 1
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 1
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = 2
                            Case "36"
                                nRes = 2
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 1
                            Case "64"
                                nRes = 1
                            Case "72"
                                nRes = 1
                        End Select
                    Case "35"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 1
                        End Select
                    Case "38"
                        Select Case strNCBoltSize
                            Case "24"
                                nRes = 0
                            Case "27"
                                nRes = 0
                            Case "30"
                                nRes = -1
                            Case "36"
                                nRes = -1
                            Case "42"
                                nRes = 2
                            Case "48"
                                nRes = 2
                            Case "56"
                                nRes = 2
                            Case "64"
                                nRes = 2
                            Case "72"
                                nRes = 1
                        End Select


                End Select

        End Select


        getResultcolumnLength36 = nRes

    End Function


    ''' <summary>
    ''' Computes the code from dimensions instead of a table. dBib is set by base number and bolt
    ''' size (base 4: 24 to 56; bases 8 and 12: 30 to 72), and any other pair leaves it 0. Both
    ''' lengths share the divisor 10 * (dFcValue / 40 + 0.9) and differ only in factor, 1.25 for
    ''' dLa4 and 0.7 for dLa4Max. With positive inputs, dLa4Max &lt; dLa4, which makes three bands.
    ''' </summary>
    Public Function getRCcolumnFixLength(ByVal dFcValue As Double, ByVal m_nHookNum As Integer, ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As String, ByVal strNCBoltSize As Integer, ByVal dDeltaT As Double) As Integer
        Dim nRes = 0

        Dim dDD1 As Double
        Dim dD As Double
        Dim dLa4 As Double
        Dim dLa4Max As Double
        Dim dAlpa As Double = 1.0
        Dim dBeta As Double = 1.25
        Dim dGamma As Double = 0.7
        ' CDbl needs a plain number such as "22"; "D22" throws InvalidCastException.
        Dim dDb As Double = CDbl(strReinforcementRadius)

        Dim strBoltname As String = strReinforcementRadius
        Dim strBoltTname As String = "D" & strReinforcementRadius
        Dim dBib As Double
        Dim dAjSc As Double
        Dim dAsb As Double
        Dim dSqrtFc As Double

        Select Case nBaseNumber
            Case 4
                Select Case strNCBoltSize
                    Case "24"
                        dBib = 300
                    Case "27"
                        dBib = 305
                    Case "30"
                        dBib = 350
                    Case "36"
                        dBib = 440
                    Case "42"
                        dBib = 530
                    Case "48"
                        dBib = 620
                    Case "56"
                        dBib = 740
                End Select
            Case 8, 12
                Select Case strNCBoltSize
                    Case "30"
                        dBib = 500
                    Case "36"
                        dBib = 620
                    Case "42"
                        dBib = 740
                    Case "48"
                        dBib = 860
                    Case "56"
                        dBib = 1020
                    Case "64"
                        dBib = 1180
                    Case "72"
                        dBib = 1335
                End Select
        End Select

        ' Example: dFcValue 24 gives 24 / 40 + 0.9 = 1.5. With dDeltaT 200 and radius 22, dLa4 =
        ' 1.25 * 200 * 22 / 15 = 366.7 and dLa4Max = 0.7 * 200 * 22 / 15 = 205.3. Base 4 with bolt
        ' 30 (dBib 350) falls between the two and gives 2, while base 8 with bolt 30 (dBib 500)
        ' gives 1.
        dSqrtFc = dFcValue / 40 + 0.9
        dLa4 = dAlpa * (dBeta * dDeltaT * dDb / (10 * dSqrtFc))
        dLa4Max = dAlpa * (dGamma * dDeltaT * dDb / (10 * dSqrtFc))
        ' A dBib above dLa4 gives 1, a dBib between the two lengths gives 2, and anything at or
        ' below dLa4Max gives -1. A dBib of 0 from an unlisted pair is never above a non-negative
        ' dLa4Max, so it returns -1.
        If dBib > dLa4Max Then

            If dBib > dLa4 Then
                nRes = 1
            Else
                nRes = 2
            End If
        Else
            nRes = -1
        End If

        getRCcolumnFixLength = nRes


    End Function

    ''' <summary>
    ''' Turns the code into pass or fail. With m_nHookNum above 0, both 1 and 2 pass; without hooks
    ''' only 1 passes; -1 always fails. The worked example that gives 2 therefore passes only for a
    ''' pillar with hooks.
    ''' </summary>
    Public Function chkRCcolumnFixLength(ByVal dFcValue As Double, ByVal m_nHookNum As Integer, ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As String, ByVal strNCBoltSize As Integer, ByVal dDeltaT As Double) As Boolean
        Dim nRes = True
        Dim nResult = getRCcolumnFixLength(dFcValue, m_nHookNum, nBaseNumber, strReinforcementRadius, strNCBoltSize, dDeltaT)

        If m_nHookNum > 0 Then
            If nResult > 0 Then
                nRes = True
            Else
                nRes = False
            End If
        Else
            If nResult = 1 Then
                nRes = True
            Else
                nRes = False
            End If
        End If
        chkRCcolumnFixLength = nRes

    End Function

#Region "Error message"
    ''' <summary>
    ''' Reads the global Err object, which VB fills for On Error handlers and also inside Catch
    ''' blocks, so the text describes the most recent error: "Unexpected error 5 in LoadData."
    ''' followed by a new line and Err.Description.
    ''' </summary>
    Public Function fncMakeErrorMessage(ByVal strRoutine_Name As String) As String
        fncMakeErrorMessage = "Unexpected error " & Format(Err.Number, "") & " in " & strRoutine_Name & "." + vbNewLine & Err.Description

    End Function
    ''' <summary>
    ''' Shows the error in a message box first, then appends it to errors.log in the application's
    ''' base directory: one line with Now, one with the message, then a line of asterisks. If the
    ''' append fails, the Catch rebuilds the message from Err, which now describes the file error,
    ''' so the second box shows both errors. Finally closes the writer whether or not the write
    ''' succeeded.
    ''' </summary>
    Public Sub subSaveErrorToFile(ByVal strRoutine_Name As String)
        Dim strErrorMessage As String
        Dim strSaveErrorMessage As String
        Dim stw As StreamWriter = Nothing
        Dim strErrFilePath As String
        strErrorMessage = fncMakeErrorMessage(strRoutine_Name)
        MsgBox(strErrorMessage, MsgBoxStyle.Critical)
        strErrFilePath = AppDomain.CurrentDomain.BaseDirectory() + "errors.log"
        Try
            stw = New StreamWriter(strErrFilePath, True, Encoding.GetEncoding("Shift-JIS"))
            stw.WriteLine(Now)
            stw.WriteLine(strErrorMessage)
            stw.WriteLine("**********")
        Catch e As Exception
            strSaveErrorMessage = fncMakeErrorMessage(strRoutine_Name)
            MsgBox("Error saving error message to file." + vbNewLine + "Please record the following infomation and send it to the development team:" + vbNewLine + vbNewLine + strSaveErrorMessage + vbNewLine + vbNewLine + strErrorMessage, MsgBoxStyle.Critical)
        Finally
            If stw IsNot Nothing Then
                stw.Close()
            End If
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Picks an embedded plan picture. nNCType 1 covers base numbers 4, 8 and 12, and nNCType 2
    ''' covers 4 and 8. For base 4, a model starting "PS" (type 1) or "PC" (type 2) selects the p
    ''' variant. Any other combination, including base 0 after a failed lookup, returns Nothing.
    ''' Substring(0, 2) throws when the model is shorter than two characters.
    ''' </summary>
    Public Function getNCBasePlanImage(ByVal nBaseNumber As Integer, ByVal nNCType As Integer, ByVal strNCBaseModel As String) As Image
        Dim imgPic As Image = Nothing
        '------------------------------------------------
        'ベース図を表示
        '------------------------------------------------

        Select Case nNCType
            Case 1
                '-----------------------------------------------------
                ' 標準型の時
                '-----------------------------------------------------
                Select Case nBaseNumber
                    Case 4
                        If strNCBaseModel.Substring(0, 2) = "PS" Then
                            '-----------------------------------------------------
                            ' 狭幅(従来の図に足場を含めた図)
                            '-----------------------------------------------------
                            imgPic = My.Resources.ncp_4p
                        Else
                            imgPic = My.Resources.ncp_4
                        End If
                    Case 8
                        imgPic = My.Resources.ncp_8

                    Case 12
                        imgPic = My.Resources.ncp_12

                End Select
            Case 2
                '-----------------------------------------------------
                ' 丸型の時
                '-----------------------------------------------------
                Select Case nBaseNumber
                    Case 4
                        If strNCBaseModel.Substring(0, 2) = "PC" Then
                            '-----------------------------------------------------
                            ' 狭幅(従来の図に足場を含めた図)
                            '-----------------------------------------------------
                            imgPic = My.Resources.ncp_4rp
                        Else
                            imgPic = My.Resources.ncp_4r
                        End If
                    Case 8
                        imgPic = My.Resources.ncp_8r
                End Select
        End Select
        getNCBasePlanImage = imgPic
    End Function
    ''' <summary>
    ''' Detaches the picture from the PictureBox, deletes every graph entity, then clears the
    ''' PictureBox through ginCls.
    ''' </summary>
    Public Sub imageClear(ByRef objGin As fzGraph, ByRef objPic As System.Windows.Forms.PictureBox)

        objPic.Image = Nothing
        objGin.ginDeleteAll()
        objGin.ginCls(objPic)
    End Sub
    ''' <summary>
    ''' Draws dnRein bar circles per side on a square whose corners sit dReinCenter inside the
    ''' pillar edge. Each of the four loops draws dnRein - 1 circles starting from a different
    ''' corner, so all 4 * (dnRein - 1) positions appear once. Example: side 600, dReinCenter 60 and
    ''' dnRein 4 give x0 240, spacing 480 / 3 = 160 and 12 circles. dnRein 1 makes the spacing
    ''' infinite, but then no loop runs.
    ''' </summary>
    Private Sub drawRainPlan(ByRef objGin As fzGraph, ByVal dSide As Double, ByVal dMainSize As Double, ByVal dHoopSize As Double, ByVal dnRein As Integer, ByVal dReinCenter As Double)

        Dim x0 As Double
        Dim y0 As Double
        Dim dx As Double
        Dim dy As Double
        Dim dr As Double
        Dim i As Integer

        '-----------------------------------------------------
        ' 主筋
        '-----------------------------------------------------
        x0 = dSide / 2 - dReinCenter
        y0 = dSide / 2 - dReinCenter
        dr = (dMainSize / 2)

        '-----------------------------------------------------
        ' 上部
        '-----------------------------------------------------
        Dim dCc1 As Double
        dCc1 = (dSide - (dReinCenter * 2)) / (dnRein - 1)
        ' dCc2 equals dCc1, so the vertical spacing matches the horizontal one and the bars sit on
        ' a square.
        Dim dCc2 As Double
        dCc2 = (dSide - (dReinCenter * 2)) / (dnRein - 1)

        ' Top row: runs from the (-x0, -y0) corner to one spacing short of (x0, -y0).
        For i = 0 To dnRein - 2
            dx = i * dCc1
            addCircle(objGin, -x0 + dx, -y0, dr)
        Next

        ' Right side: runs from (x0, -y0) to one spacing short of (x0, y0).
        For i = 0 To dnRein - 2
            dy = i * dCc2
            addCircle(objGin, x0, -y0 + dy, dr)
        Next

        '-----------------------------------------------------
        ' 下部
        '-----------------------------------------------------
        For i = 1 To dnRein - 1
            ' Bottom row: starts one spacing in from (-x0, y0) and ends on (x0, y0).
            dx = i * dCc1
            addCircle(objGin, -x0 + dx, y0, dr)
        Next
        For i = 1 To dnRein - 1
            ' Left side: starts one spacing below (-x0, -y0) and ends on (-x0, y0), which closes
            ' the ring without drawing any corner twice.
            dy = i * dCc2
            addCircle(objGin, -x0, -y0 + dy, dr)
        Next

    End Sub
    ''' <summary>
    ''' Draws two concentric arcs with the same start and end angles; the band between them is dROut
    ''' - dRIn wide, which drawHoopPlan sets to dHoopSize.
    ''' </summary>
    Private Sub drawReinCorner(ByRef objGin As fzGraph, ByVal x0 As Double, ByVal y0 As Double, ByVal dROut As Double, ByVal dRIn As Double, ByVal sa As Double, ByVal ea As Double)

        '-----------------------------------------------------
        ' 外側の円弧
        '-----------------------------------------------------
        AddArc(objGin, x0, y0, dROut, sa, ea)

        '-----------------------------------------------------
        ' 内側の円弧
        '-----------------------------------------------------
        AddArc(objGin, x0, y0, dRIn, sa, ea)

    End Sub

    ''' <summary>
    ''' Draws the hoop as two parallel lines per side plus a double arc at each corner. x0 = dCover
    ''' + dHoopSize + dHoopCorner places each arc centre so the outer radius reaches exactly the
    ''' cover line, and the straight lines run between arc centres. Example: side 600, cover 40,
    ''' hoop 10 and corner 20 give x0 70, arc centres at ±230, and top lines at y = -260 and -250
    ''' from x = -230 to 230.
    ''' </summary>
    Private Sub drawHoopPlan(ByRef objGin As fzGraph, ByVal dSide As Double, ByVal dMainSize As Double, ByVal dHoopSize As Double, ByVal dHoopCorner As Double, ByVal dCover As Double)

        Dim x0 As Double
        Dim x1 As Double
        Dim y1 As Double

        '-----------------------------------------------------
        ' フープコーナー筋
        '-----------------------------------------------------
        x0 = dCover + dHoopSize + dHoopCorner

        '左上
        x1 = (-dSide / 2) + x0
        y1 = (-dSide / 2) + x0
        ' The angle pairs 180-270, 270-0, 0-90 and 90-180 step round the four corners in turn, one
        ' quarter arc each.
        drawReinCorner(objGin, x1, y1, dHoopCorner + dHoopSize, dHoopCorner, 180, 270)

        '右上
        x1 = (dSide / 2) - x0
        y1 = (-dSide / 2) + x0
        drawReinCorner(objGin, x1, y1, dHoopCorner + dHoopSize, dHoopCorner, 270, 0)

        '右下
        x1 = (dSide / 2) - x0
        y1 = (dSide / 2) - x0
        drawReinCorner(objGin, x1, y1, dHoopCorner + dHoopSize, dHoopCorner, 0, 90)

        '左下
        x1 = (-dSide / 2) + x0
        y1 = (dSide / 2) - x0
        drawReinCorner(objGin, x1, y1, dHoopCorner + dHoopSize, dHoopCorner, 90, 180)

        Dim ax1 As Double
        Dim ay1 As Double
        Dim ax2 As Double
        Dim ay2 As Double

        '-----------------------------------------------------
        ' フープ上
        '-----------------------------------------------------
        ax1 = (-dSide / 2) + x0
        ay1 = (-dSide / 2) + dCover
        ax2 = (dSide / 2) - x0
        ay2 = (-dSide / 2) + dCover
        addLine(objGin, ax1, ay1, ax2, ay2)

        ax1 = (-dSide / 2) + x0
        ay1 = (-dSide / 2) + dCover + dHoopSize
        ax2 = (dSide / 2) - x0
        ay2 = (-dSide / 2) + dCover + dHoopSize
        addLine(objGin, ax1, ay1, ax2, ay2)

        '-----------------------------------------------------
        ' フープ右
        '-----------------------------------------------------
        ax1 = (dSide / 2) - dCover
        ay1 = (-dSide / 2) + x0
        ax2 = (dSide / 2) - dCover
        ay2 = (dSide / 2) - x0
        addLine(objGin, ax1, ay1, ax2, ay2)

        ax1 = (dSide / 2) - dCover - dHoopSize
        ay1 = (-dSide / 2) + x0
        ax2 = (dSide / 2) - dCover - dHoopSize
        ay2 = (dSide / 2) - x0
        addLine(objGin, ax1, ay1, ax2, ay2)

        '-----------------------------------------------------
        ' フープ下
        '-----------------------------------------------------
        ax1 = (dSide / 2) - x0
        ay1 = (dSide / 2) - dCover
        ax2 = (-dSide / 2) + x0
        ay2 = (dSide / 2) - dCover
        addLine(objGin, ax1, ay1, ax2, ay2)

        ax1 = (dSide / 2) - x0
        ay1 = (dSide / 2) - dCover - dHoopSize
        ax2 = (-dSide / 2) + x0
        ay2 = (dSide / 2) - dCover - dHoopSize
        addLine(objGin, ax1, ay1, ax2, ay2)

        '-----------------------------------------------------
        ' フープ左
        '-----------------------------------------------------
        ax1 = (-dSide / 2) + dCover
        ay1 = (-dSide / 2) + x0
        ax2 = (-dSide / 2) + dCover
        ay2 = (dSide / 2) - x0
        addLine(objGin, ax1, ay1, ax2, ay2)

        ax1 = (-dSide / 2) + dCover + dHoopSize
        ay1 = (-dSide / 2) + x0
        ax2 = (-dSide / 2) + dCover + dHoopSize
        ay2 = (dSide / 2) - x0
        addLine(objGin, ax1, ay1, ax2, ay2)

    End Sub

    ''' <summary>
    ''' Draws the full plan in a fixed order: pillar outline, the dD outline in line type 104,
    ''' dimensions, holes and plates for base number 4, 8 or 12, then bars and hoop. The line type
    ''' returns to 100 after the dD outline, and drawSunpou also ends on 100, so everything after it
    ''' uses type 100. Any other base number draws no holes or plates. dD3 is halved into the hole
    ''' radius.
    ''' </summary>
    Public Sub drawPillarPlan(ByRef objGin As fzGraph, ByVal dPillarSize As Double, ByVal dD As Double, ByVal dD1 As Double, ByVal dD2 As Double, ByVal dD3 As Double, ByVal dMainSize As Double, ByVal dnRein As Integer, ByVal dReinCenter As Double, ByVal dHoopSize As Double, ByVal dHoopCorner As Double, ByVal dCover As Double)

        Dim dMidD As Double
        dMidD = (dD1 + dD2) / 2

        '-----------------------------------------------------
        ' ベース(鉄筋コンクリートを指す)
        '-----------------------------------------------------
        drawSquare(objGin, dPillarSize)

        '-----------------------------------------------------
        ' ベース(鉄筋コンクリートを指す)共用床スラブを指す
        '-----------------------------------------------------
        setGLineType(objGin, 104, -1, -1)
        drawSquare(objGin, dD)
        setGLineType(objGin, 100, -1, -1)

        '-----------------------------------------------------
        ' 寸法
        '-----------------------------------------------------
        drawSunpou(objGin, dPillarSize)

        ' The base number comes from m_pNCModel, not from a parameter, so it must already be in
        ' module state.
        Select Case m_pNCModel.nBaseNumber
            Case 4
                '-----------------------------------------------------
                ' Ａ04型添付図
                '-----------------------------------------------------
                drawHole4(objGin, dD1, dD3 / 2)
                ' Base 4 places one plate on each hole of the dD1 square.
                drawPlate4(objGin, dD1)
            Case 8
                '-----------------------------------------------------
                ' Ａ08型添付図
                '-----------------------------------------------------
                drawHole8(objGin, dD1, dD2, dD3 / 2)
                ' Base 8 centres each plate between its two holes. With dD1 500 and dD2 300, one
                ' hole pair sits at (250, 150) and (150, 250), and its plate sits at (200, 200).
                drawPlate8(objGin, dMidD)
            Case 12
                '-----------------------------------------------------
                ' Ａ12型添付図
                '-----------------------------------------------------
                drawHole12(objGin, dD1, dD2, dD3 / 2)
                ' Base 12 places the four corner plates on dMidD and the four side plates on dD1,
                ' matching the mid-side holes that drawHole12 puts at dD1 / 2.
                drawPlate12(objGin, dMidD, dD1)
        End Select

        '-----------------------------------------------------
        ' 鉄筋の中心線(細い線で表現)
        '-----------------------------------------------------
        drawRainPlan(objGin, dPillarSize, dMainSize, dHoopSize, dnRein, dReinCenter)

        drawHoopPlan(objGin, dPillarSize, dMainSize, dHoopSize, dHoopCorner, dCover)

    End Sub

    Public Sub MoveHome(ByRef objGin As fzGraph, ByRef objPic As System.Windows.Forms.PictureBox)

        objGin.MoveHome(objPic, 1.0)

    End Sub


    ''' <summary>
    ''' Draws a square of side dSide centred on the origin: 600 gives corners at ±300.
    ''' </summary>
    Public Sub drawSquare(ByRef objGin As fzGraph, ByVal dSide As Double)
        Dim x0 As Double
        Dim y0 As Double

        x0 = dSide / 2
        y0 = dSide / 2

        addBox(objGin, -x0, -y0, x0, y0)

    End Sub

#Region " Anchor Plan "
    ''' <summary>
    ''' Draws four holes of radius dR at the corners of a square of side dD1, in the order (-,-),
    ''' (+,-), (+,+), (-,+).
    ''' </summary>
    Private Sub drawHole4(ByRef objGin As fzGraph, ByVal dD1 As Double, ByVal dR As Double)

        Dim ox As Double
        Dim oy As Double

        ox = dD1 / 2
        oy = dD1 / 2

        addCircle(objGin, -ox, -oy, dR)
        addCircle(objGin, ox, -oy, dR)

        addCircle(objGin, ox, oy, dR)
        addCircle(objGin, -ox, oy, dR)

    End Sub

    ''' <summary>
    ''' Draws two holes near each corner, mirrored across the diagonal, at (D1/2, D2/2) and (D2/2,
    ''' D1/2) with matching signs. With D1 500 and D2 300, the (-,-) pair sits at (-250, -150) and
    ''' (-150, -250).
    ''' </summary>
    Private Sub drawHole8(ByRef objGin As fzGraph, ByVal dD1 As Double, ByVal dD2 As Double, ByVal dR As Double)

        Dim ox1 As Double
        Dim oy1 As Double
        Dim ox2 As Double
        Dim oy2 As Double

        ox1 = dD1 / 2
        oy1 = dD1 / 2

        ox2 = dD2 / 2
        oy2 = dD2 / 2

        addCircle(objGin, -ox1, -oy2, dR)
        addCircle(objGin, -ox2, -oy1, dR)

        addCircle(objGin, ox1, -oy2, dR)
        addCircle(objGin, ox2, -oy1, dR)

        addCircle(objGin, ox1, oy2, dR)
        addCircle(objGin, ox2, oy1, dR)

        addCircle(objGin, -ox1, oy2, dR)
        addCircle(objGin, -ox2, oy1, dR)

    End Sub

    ''' <summary>
    ''' Draws the eight corner holes of drawHole8 plus four at the side midpoints, (0, ±D1/2) and
    ''' (±D1/2, 0), for twelve in all.
    ''' </summary>
    Private Sub drawHole12(ByRef objGin As fzGraph, ByVal dD1 As Double, ByVal dD2 As Double, ByVal dR As Double)

        Dim ox1 As Double
        Dim oy1 As Double
        Dim ox2 As Double
        Dim oy2 As Double

        ox1 = dD1 / 2
        oy1 = dD1 / 2

        ox2 = dD2 / 2
        oy2 = dD2 / 2

        addCircle(objGin, 0, -oy1, dR)
        addCircle(objGin, ox1, 0, dR)
        addCircle(objGin, 0, oy1, dR)
        addCircle(objGin, -ox1, 0, dR)

        addCircle(objGin, -ox1, -oy2, dR)
        addCircle(objGin, -ox2, -oy1, dR)

        addCircle(objGin, ox1, -oy2, dR)
        addCircle(objGin, ox2, -oy1, dR)

        addCircle(objGin, ox1, oy2, dR)
        addCircle(objGin, ox2, oy1, dR)

        addCircle(objGin, -ox1, oy2, dR)
        addCircle(objGin, -ox2, oy1, dR)

    End Sub

    ''' <summary>
    ''' Rotates both endpoints about the local origin by dAng through m_fc.rotate, then shifts them
    ''' by (dx0, dy0). Each plate outline is therefore described around (0, 0) and placed
    ''' afterwards.
    ''' </summary>
    Private Sub rotateLine(ByRef objGin As fzGraph, ByVal dx0 As Double, ByVal dy0 As Double, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double, ByVal dAng As Double)

        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double

        m_fc.rotate(dAng, dx1, dy1, x1, y1)
        m_fc.rotate(dAng, dx2, dy2, x2, y2)

        addLine(objGin, dx0 + x1, dy0 + y1, dx0 + x2, dy0 + y2)

    End Sub

    ''' <summary>
    ''' Outlines a W1 square with one corner cut off by W2, using m_htBF4W1 and m_htBF4W2 at the
    ''' current bolt size. Five lines run from (-W1/2, -W1/2) along the edge, across the cut to
    ''' (W1/2, -W1/2 + W2), then around the remaining sides. For "30", W1 78 and W2 24 give corners
    ''' at ±39 and a cut from (15, -39) to (39, -15).
    ''' </summary>
    Private Sub drawPlate4Type(ByRef objGin As fzGraph, ByVal dx0 As Double, ByVal dy0 As Double, ByVal dAng As Double)

        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim dW1 As Double = m_htBF4W1(m_pNCModel.strNCBoltSize)
        Dim dW2 As Double = m_htBF4W2(m_pNCModel.strNCBoltSize)

        x1 = -dW1 / 2
        y1 = -dW1 / 2
        x2 = (dW1 / 2) - dW2
        y2 = -dW1 / 2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = (dW1 / 2) - dW2
        y1 = -dW1 / 2
        x2 = dW1 / 2
        y2 = (-dW1 / 2) + dW2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = dW1 / 2
        y1 = (-dW1 / 2) + dW2
        x2 = dW1 / 2
        y2 = dW1 / 2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = dW1 / 2
        y1 = dW1 / 2
        x2 = -dW1 / 2
        y2 = dW1 / 2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = -dW1 / 2
        y1 = dW1 / 2
        x2 = -dW1 / 2
        y2 = -dW1 / 2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

    End Sub

    ''' <summary>
    ''' Places one plate at each corner of a square of side dDPL, turned 270, 0, 90 and 180 degrees.
    ''' At the (+, -) corner the angle is 0, so the cut stays on the plate's own (+, -) corner, the
    ''' one facing away from the centre. The other three plates take the remaining quarter turns.
    ''' </summary>
    Private Sub drawPlate4(ByRef objGin As fzGraph, ByVal dDPL As Double)

        Dim ox As Double
        Dim oy As Double

        ox = dDPL / 2
        oy = dDPL / 2

        drawPlate4Type(objGin, -ox, -oy, 270)
        drawPlate4Type(objGin, ox, -oy, 0)
        drawPlate4Type(objGin, ox, oy, 90)
        drawPlate4Type(objGin, -ox, oy, 180)

    End Sub

    ''' <summary>
    ''' Outlines a nine-segment plate symmetric about its local y-axis. The parts are a straight
    ''' bottom edge at y = -W5 with W6 corner cuts, vertical sides up to y = W4 - W5, slopes to
    ''' (±WW, W1 - W5), and a V-notch down to (0, G). For "30": bottom at y = -37 from x = -66.5 to
    ''' 66.5, cuts to (±84.5, -19), sides up to y = 37, slopes to (±24.4, 52), notch tip at (0,
    ''' 27.6).
    ''' </summary>
    Private Sub drawPlate8Type(ByRef objGin As fzGraph, ByVal dx0 As Double, ByVal dy0 As Double, ByVal dAng As Double)

        Dim dW1 As Double = m_htBF8W1(m_pNCModel.strNCBoltSize)
        Dim dW2 As Double = m_htBF8W2(m_pNCModel.strNCBoltSize)
        Dim dW4 As Double = m_htBF8W4(m_pNCModel.strNCBoltSize)
        Dim dW5 As Double = m_htBF8W5(m_pNCModel.strNCBoltSize)
        Dim dW6 As Double = m_htBF8W6(m_pNCModel.strNCBoltSize)
        Dim dWG As Double = m_htBF8G(m_pNCModel.strNCBoltSize)
        ' dWW is the notch half-width at the top edge, W1 - W5 - G: 89 - 37 - 27.6 = 24.4 for
        ' "30".
        Dim dWW As Double = dW1 - dW5 - dWG

        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double

        x1 = -dW2 / 2 + dW6
        y1 = -dW5
        x2 = dW2 / 2 - dW6
        y2 = -dW5
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = dW2 / 2 - dW6
        y1 = -dW5
        x2 = dW2 / 2
        y2 = -dW5 + dW6
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = dW2 / 2
        y1 = -dW5 + dW6
        x2 = dW2 / 2
        y2 = -dW5 + dW4
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = dW2 / 2
        y1 = dW4 - dW5
        x2 = dWW
        y2 = dW1 - dW5
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = dWW
        y1 = dW1 - dW5
        x2 = 0
        y2 = dWG
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = 0
        y1 = dWG
        x2 = -dWW
        y2 = dW1 - dW5
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = -dWW
        y1 = dW1 - dW5
        x2 = -dW2 / 2
        y2 = dW4 - dW5
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = -dW2 / 2
        y1 = dW4 - dW5
        x2 = -dW2 / 2
        y2 = -dW5 + dW6
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        ' This last segment ends at (-W2/2 + W6, -W5), the start of the first, which closes the
        ' outline.
        x1 = -dW2 / 2
        y1 = -dW5 + dW6
        x2 = -dW2 / 2 + dW6
        y2 = -dW5
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

    End Sub

    ''' <summary>
    ''' Plain square of side W1 from the one-hole W1 table, with no cut corner. drawPlate12 always passes
    ''' angle 0.
    ''' </summary>
    Private Sub drawPlate12MidType(ByRef objGin As fzGraph, ByVal dx0 As Double, ByVal dy0 As Double, ByVal dAng As Double)

        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        ' For "30" the side is 78, so the square spans ±39 around (dx0, dy0).
        Dim dW1 As Double = m_htHoleOneW1(m_pNCModel.strNCBoltSize)

        x1 = -dW1 / 2
        y1 = -dW1 / 2
        x2 = dW1 / 2
        y2 = -dW1 / 2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = dW1 / 2
        y1 = -dW1 / 2
        x2 = dW1 / 2
        y2 = dW1 / 2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = dW1 / 2
        y1 = dW1 / 2
        x2 = -dW1 / 2
        y2 = dW1 / 2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

        x1 = -dW1 / 2
        y1 = dW1 / 2
        x2 = -dW1 / 2
        y2 = -dW1 / 2
        rotateLine(objGin, dx0, dy0, x1, y1, x2, y2, dAng)

    End Sub

    ''' <summary>
    ''' Places a plate at each corner of a square of side dDPL, turned -45, 45, 135 and -135
    ''' degrees; the four angles are 90 degrees apart, one per corner.
    ''' </summary>
    Private Sub drawPlate8(ByRef objGin As fzGraph, ByVal dDPL As Double)

        Dim ox As Double
        Dim oy As Double

        ox = dDPL / 2
        oy = dDPL / 2

        drawPlate8Type(objGin, -ox, -oy, -45)
        drawPlate8Type(objGin, ox, -oy, 45)
        drawPlate8Type(objGin, ox, oy, 135)
        drawPlate8Type(objGin, -ox, oy, -135)

    End Sub

    ''' <summary>
    ''' Draws four plain squares at the side midpoints of a dDPL2 square, plus the same four corner
    ''' plates as drawPlate8 on dDPL.
    ''' </summary>
    Private Sub drawPlate12(ByRef objGin As fzGraph, ByVal dDPL As Double, ByVal dDPL2 As Double)

        Dim ox As Double
        Dim oy As Double

        ox = dDPL2 / 2
        oy = dDPL2 / 2

        drawPlate12MidType(objGin, 0, -oy, 0)
        drawPlate12MidType(objGin, ox, 0, 0)
        drawPlate12MidType(objGin, 0, oy, 0)
        drawPlate12MidType(objGin, -ox, 0, 0)

        ox = dDPL / 2
        oy = dDPL / 2

        drawPlate8Type(objGin, -ox, -oy, -45)
        drawPlate8Type(objGin, ox, -oy, 45)
        drawPlate8Type(objGin, ox, oy, 135)
        drawPlate8Type(objGin, -ox, oy, -135)

    End Sub

    ''' <summary>
    ''' Draws centre lines in type 101, then, in type 100, two "Dc" dimension lines, one at y + dH
    ''' and one at x + dH. dH = dSide / 10 sets the offset and is twice the text height; dW = dH /
    ''' 10 is the end-circle radius. For side 600: dH 60, extension lines from 312 to 360, dimension
    ''' line at 360, circles of radius 6, text 30 high.
    ''' </summary>
    Private Sub drawSunpou(ByRef objGin As fzGraph, ByVal dSide As Double)

        Dim x As Double
        Dim y As Double
        Dim dH As Double
        Dim dW As Double

        x = dSide / 2
        y = dSide / 2
        dH = dSide / 10
        dW = dH / 10

        Dim strFont As String
        strFont = "ＭＳ ゴシック"

        setGLineType(objGin, 101, -1, -1)
        addLine(objGin, -x, 0.0, x, 0.0)
        addLine(objGin, 0.0, -y, 0.0, y)

        setGLineType(objGin, 100, -1, -1)
        addLine(objGin, -x, y + (dH / 5), -x, y + dH)
        addLine(objGin, x, y + (dH / 5), x, y + dH)

        addLine(objGin, -x, y + dH, x, y + dH)
        addCircle(objGin, -x, y + dH, dW)
        addCircle(objGin, x, y + dH, dW)

        ' The horizontal label is centred at (0, y + dH) with base 8. The vertical one uses angle
        ' 90 and base 5 at (x + dH / 2, -dH / 2), which is (330, -30) for side 600.
        addText(objGin, "Dc", strFont, 0, y + dH, 0, dH / 2, 8)

        addLine(objGin, x + (dH / 5), y, x + dH, y)
        addLine(objGin, x + (dH / 5), -y, x + dH, -y)
        addLine(objGin, x + dH, -y, x + dH, y)
        addCircle(objGin, x + dH, y, dW)
        addCircle(objGin, x + dH, -y, dW)

        addText(objGin, "Dc", strFont, x + (dH / 2), -(dH / 2), 90, dH / 2, 5)

    End Sub

    ''' <summary>
    ''' Splits on "-" and returns the element at 0-based position num: "AB-250-3" with num 1 gives
    ''' "250", and a num past the last element gives "". A Nothing strValue throws.
    ''' </summary>
    Public Function getSplitValue(ByVal strValue As String, ByVal strDelimiter As String, ByVal num As Integer) As String

        Dim r() As String = strValue.Split("-")
        'INPUTで受け取った数字分の要素数があればその値をリターン
        If UBound(r) >= num Then
            getSplitValue = r(num)
        Else
            getSplitValue = ""
        End If
    End Function

    ''' <summary>
    ''' Returns True for Enter (carriage return, character 13) and sets Handled so the control does
    ''' not process that character further. Every other key returns False and is left alone.
    ''' </summary>
    Public Function checkKeyPRess(ByRef e As KeyPressEventArgs) As Boolean

        '-------------------------------------------------------------
        ' キー入力をチェックする
        '-------------------------------------------------------------
        Dim isCheck As Boolean = False '初期値

        ' e.keycharがEnterの時

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            isCheck = True
            e.Handled = True
        End If

        checkKeyPRess = isCheck

    End Function

    ''' <summary>
    ''' Selects the first item whose ToString equals strValue. With no match, the current selection
    ''' is left unchanged, unlike setComboDropDownListText, which clears it.
    ''' </summary>
    Public Sub setComboItemText(ByRef comObj As ComboBox, ByVal strValue As String)

        Dim i As Integer
        For i = 0 To comObj.Items.Count - 1

            If comObj.Items(i).ToString = strValue Then
                comObj.SelectedIndex = i
                Exit For
            End If

        Next i

    End Sub


    ''' <summary>
    ''' Scans every cell row by row, so when several cells are selected, the last one in that order
    ''' wins. With none selected, nSelCol and nSelRow keep whatever the caller passed in.
    ''' </summary>
    Public Sub getSelectedCell(ByVal objDGV As DataGridView, ByRef nSelCol As Integer, ByRef nSelRow As Integer)

        For iRow As Integer = 0 To objDGV.RowCount - 1
            For iCol As Integer = 0 To objDGV.ColumnCount - 1
                If objDGV(iCol, iRow).Selected Then
                    nSelRow = iRow
                    nSelCol = iCol
                End If
            Next
        Next


    End Sub


    ''' <summary>
    ''' Adds a leading "D" once: "19" gives "D19", "D19" stays as it is, and "" or Nothing give "".
    ''' The check is case-sensitive, so "d19" becomes "Dd19".
    ''' </summary>
    Public Function addPrefixD(ByVal strDiameter As String) As String

        addPrefixD = ""
        If strDiameter <> "" Then
            If strDiameter.Substring(0, 1) = "D" Then
                addPrefixD = strDiameter
            Else
                addPrefixD = "D" & strDiameter
            End If
        End If

    End Function

    ''' <summary>
    ''' Passes the height as text via CStr and the width as a Double, in the order PictureBox, x, y,
    ''' height, width, image.
    ''' </summary>
    Public Sub AddImage(ByRef objGin As fzGraph, ByRef objPic As PictureBox, ByVal x1 As Integer, ByVal y1 As Integer, ByVal dHeight As Double, ByVal dWidth As Double, ByVal img As Image)

        objGin.addImage(objPic, x1, y1, CStr(dHeight), dWidth, img)

    End Sub

#End Region


#Region "Excel Related"
    '--------------------------------------------------------------------
    '   機能      :　COMクラスを終了する
    '   機能説明  :　COMクラスを終了する
    '--------------------------------------------------------------------
    Public Sub MRComObject(Of T As Class)(ByRef objCom As T, _
            Optional ByVal force As Boolean = True)

        ' A Nothing argument is ignored. force True calls FinalReleaseComObject, which drops the
        ' reference count to zero; False calls ReleaseComObject, which decrements it once. A
        ' non-COM object is not released. For any non-Nothing argument, Finally clears the
        ' caller's variable through ByRef, even if the release throws.
        If objCom Is Nothing Then
            '無視
        Else

            Try
                '-------------------------------------
                'リリースが必要なCOMオブジェクトならリリース
                '-------------------------------------
                If Marshal.IsComObject(objCom) Then
                    If (force) Then
                        Marshal.FinalReleaseComObject(objCom)
                    Else
                        Marshal.ReleaseComObject(objCom)
                    End If
                Else
                    '-------------------------------------
                    'リリースが要らなかったら無視
                    '-------------------------------------
                End If
            Finally
                objCom = Nothing
            End Try
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Maps a label back to its mode by comparing it with m_strCalcMode. Any text that matches
    ''' neither RC label, including "", gives NC. RC_C2 is tested last, so if both labels were equal
    ''' it would win.
    ''' </summary>
    Public Function getnCalcMode(ByVal strCalcMode As String) As Integer
        getnCalcMode = e_CalcMode.NC

        If m_strCalcMode(e_CalcMode.RC_C1) = strCalcMode Then
            getnCalcMode = e_CalcMode.RC_C1
        End If
        If m_strCalcMode(e_CalcMode.RC_C2) = strCalcMode Then
            getnCalcMode = e_CalcMode.RC_C2
        End If
    End Function
    ''' <summary>
    ''' The count is |dStress| / dResist rounded up, then rounded up again to a whole multiple of
    ''' dBraceRow. Example: dStress -250, dResist 60 and dBraceRow 2 give ceiling(4.17) = 5,
    ''' ceiling(5 / 2) = 3, and 3 * 2 = 6. dBraceRow 0 returns 0 without dividing. dResist 0 gives a
    ''' quotient that cannot be stored in the Integer nNum, which throws OverflowException.
    ''' </summary>
    Public Function calcVBraceNeedNumber(ByVal dStress As Double, ByVal dBraceRow As Double, ByVal dResist As Double) As Integer
        Dim nNum As Integer
        Dim nRet As Integer = 0
        If dBraceRow <> 0 Then
            dStress = Math.Abs(dStress)
            nNum = Math.Ceiling(dStress / dResist)
            nRet = Math.Ceiling(nNum / dBraceRow) * dBraceRow
        End If
        calcVBraceNeedNumber = nRet
    End Function
    ''' <summary>
    ''' Replaces ASCII single and double quotes with typographic ones, ’ and U+201D, so It's "A"
    ''' becomes It’s ”A” and no ASCII quote is left to end an SQL or string literal. No return type
    ''' is declared, so the String comes back as Object.
    ''' </summary>
    Public Function checkTEXT(ByVal strText As String)

        strText = strText.Replace("'", "’")
        strText = strText.Replace("""", ChrW(&H201D))
        Return strText

    End Function

    ''' <summary>
    ''' These are the typographic and fullwidth double quotes as Char constants; checkTEXT writes
    ''' U+201D with its own ChrW call instead of using RightDoubleQuote.
    ''' </summary>
    Public Const LeftDoubleQuote As Char = ChrW(&H201C)
    Public Const RightDoubleQuote As Char = ChrW(&H201D)
    Public Const FullwidthQuote As Char = ChrW(&HFF02)

End Module
