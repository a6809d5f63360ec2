' Applies one section, key and value entry from a saved data file to the program's state.
' File-wide settings go into gDefine.m_Env and other globals. Per-element data goes into the
' caller's typPillarInfo and typPillarStress arrays. Slab and brace entries are passed to helper
' methods, and label text goes into the LabelX and LabelY arrays. The caller supplies entries one
' at a time and keeps the arrays and the element count between calls through ByRef parameters, so
' the "Baseplate Info" count entry must arrive before any indexed key that depends on it.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO.FileSystem

Imports System.IO

Imports AlroLin.gCommon
Imports AlroLin.gGet
Imports AlroLin.gGlobal
Imports AlroLin.gDefine
Imports AlroLin.gHeadOut
Imports AlroLin.ReadReportTemplate
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Logging


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns -1 when the entry is rejected: a Unit of 1, or a Baseplate count of zero or less.
    ''' Returns 1 when a non-empty NCBaseModel is stored, 2 for a positive ReinforcementRadius, 3
    ''' for a positive BaseStirDiameter, and 0 for anything else. Only the Baseplate count entry
    ''' writes lngPillarCount and reallocates typPillarInfo and typPillarStress. LabelX and LabelY
    ''' are never resized here, so their bounds must be set beforehand.
    ''' </summary>
    Private Function readOpenNCBaseData(ByVal strFilePath As String, ByVal strSecName As String,
                            ByVal strKeyName As String, ByVal strKeyValue As String,
                            ByRef typPillarInfo() As gDefine.pTypePillar,
                            ByRef typPillarStress() As pPillarStress,
                            ByRef LabelX() As String, ByRef LabelY() As String,
                            ByRef lngPillarCount As Integer) As Integer
        ' Declared inside the method, so it starts at 0 on every call and reflects only the entry
        ' handled in this call. Any combining of codes across many entries has to be done by
        ' whoever calls this method once per key.
        Dim readFlag As Integer = 0

        ' Holds the position of "[" in an indexed key name such as "PillarName[3]". The name part
        ' before it selects the field.
        Dim nIndexPillar As Integer
        ' Holds the number found between the brackets. Element sections treat it as 1-based and
        ' store at nCurrent - 1; the label sections accept 0 and store at nCurrent + 1.
        Dim nCurrent As Integer

        ' Keys are interpreted only within their section, so the same key name can mean different
        ' things in different sections. Section names outside this list are ignored, and the call
        ' returns 0.
        Select Case strSecName
            Case "FileInfo"
                Select Case strKeyName
                    Case "Unit"     '//2019/01/08 単位は常に[㎜]固定
                        ' A Unit of exactly 1 ends the call at once with -1, before any other
                        ' state is touched. Any other numeric value is accepted and changes
                        ' nothing. Non-numeric text makes CDbl raise an InvalidCastException.
                        If CDbl(strKeyValue) = 1 Then
                            readOpenNCBaseData = -1
                            Exit Function
                        End If
                    Case "Nvalue"       '//2008.07.08
                        ' dSIValue is used as a percentage factor when FcValue is read, so Nvalue
                        ' has to appear earlier in the file. Otherwise FcValue is scaled by
                        ' whatever dSIValue already held.
                        gDefine.m_Env.dSIValue = CDbl(strKeyValue)
                    Case "FcValue"
                        ' The raw value is scaled by dSIValue / 100, then passed through dAdjust
                        ' with 3. For example, FcValue 24 with Nvalue 100 gives 24 * 100 / 100 =
                        ' 24 before dAdjust, and Nvalue 50 would give 12.
                        gDefine.m_Env.dFcValue = dAdjust(CDbl(strKeyValue) * gDefine.m_Env.dSIValue / 100, 3)   ''''//2008.07.08
                    Case "γValue"
                        ' A plain γValue sets both axes at once. A later γValueX or γValueY
                        ' overrides one axis, and a later γValue overwrites both again, so the
                        ' last entry read wins.
                        gDefine.m_Env.dGammaCoefficientX = CDbl(strKeyValue)
                        gDefine.m_Env.dGammaCoefficientY = CDbl(strKeyValue)
                    Case "γValueX"
                        gDefine.m_Env.dGammaCoefficientX = CDbl(strKeyValue)
                    Case "γValueY"
                        gDefine.m_Env.dGammaCoefficientY = CDbl(strKeyValue)
                    Case "ShortType"                  ''''//2009.02.18
                        ' Val is lenient: "2abc" gives 2 and "abc" gives 0, so a malformed
                        ' ShortType quietly becomes 0 instead of raising an error.
                        gDefine.m_nShortType = Val(strKeyValue)
                    Case "ConcreteValue"                  '//Jun.18.02
                        gDefine.m_Env.dConCoe = CDbl(strKeyValue)
                    Case "ShortCalucFlag"                   '''' //2009.3.19
                        ' CBool on a string accepts "True" or "False" and numeric text, where any
                        ' non-zero number is True. Other text raises an InvalidCastException.
                        gDefine.m_Env.gbooShortCalucFlag = CBool(strKeyValue)
                    Case "UltimateCalucFlag"
                        gDefine.m_Env.gbooUltimateCalucFlag = CBool(strKeyValue)            '**s*** 2012/03/07 *********************
                    Case "YoungValue"
                        ' CLng rounds fractional text to the nearest whole number (banker's
                        ' rounding at .5) before storing it.
                        gDefine.m_Env.nYoungValue = CLng(strKeyValue)
                    Case "SDecRate"
                        gDefine.gdblSDecRate = CDbl(strKeyValue)  '//Aug.16.01
                    Case "SDecRateFlg"
                        ' Only the exact text "0" turns the flag off. "False", an empty string or
                        ' "00" all switch it on.
                        gDefine.gSDecRateFlg = CBool(IIf(strKeyValue = "0", False, True)) '//Aug.16.01
                    Case "FileName"  'vv11/11
                        ' FileName, FileDate and UserName are copied as text into globals, with no
                        ' parsing or checks.
                        g_strArticleName = strKeyValue
                    Case "FileDate" 'VV11/11
                        g_strDateandTime = strKeyValue
                    Case "UserName" 'VV11/11
                        g_strChargeName = strKeyValue
                    Case "Route3" '//040308
                        ' Only the exact text "True" sets the flag. Any other value leaves the
                        ' flag as it was, so a True left by an earlier file is never cleared here.
                        If strKeyValue = "True" Then gDefine.m_Env.bCalcedRoute3 = True
                End Select

            ' Every value in this section is kept as raw text, except ModeSepCorT.
            Case "File Version"
                Select Case strKeyName
                    Case "FileVersion"
                        g_strFileVersion = strKeyValue
                    Case "DefaultHoopPitch"
                        g_strDefaultHoopPitch = strKeyValue
                    Case "ModeSepCorT"
                        ' With Option Strict Off, the string is converted implicitly to the type
                        ' of m_bSepCorT at run time, and text that cannot be converted raises an
                        ' error.
                        m_bSepCorT = strKeyValue
                End Select

            ' Both sections share one parser. The two differ only in the count handling and in
            ' which stress sub-record the load keys fill (see the NLx case).
            Case "Baseplate Info", "RCPillar Info"
                Select Case strKeyName
                    Case "EntryCounter"
                        ' The count is honoured only in "Baseplate Info". An EntryCounter in
                        ' "RCPillar Info" is skipped, so that section's indexed keys are checked
                        ' against the count and arrays set up by the Baseplate section.
                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                            ' CLng raises an error on non-numeric text, so a count entry that is
                            ' not a number stops the read at this point.
                            lngPillarCount = CLng(strKeyValue)
                            If lngPillarCount <= 0 Then
                                readFlag = -1
                            End If
                            ' ReDim without Preserve throws away every element already stored, so
                            ' the count must come before the indexed keys it sizes. A count of 0
                            ' gives an upper bound of -1, which VB turns into an empty array.
                            ' Every later indexed key then fails the range check, and the -1
                            ' result is the only signal.
                            ReDim typPillarInfo(lngPillarCount - 1)
                            ReDim typPillarStress(lngPillarCount - 1)
                        End If
                    Case Else
                        ' A result of 0 (nothing before the bracket) or -1 (no bracket at all)
                        ' makes the key count as unindexed, and it is ignored in this section.
                        nIndexPillar = strKeyName.IndexOf("[")       '[]の位置を検索
                        If nIndexPillar > 0 Then
                            ' The index text is taken from just after "[" up to the last
                            ' character, which is assumed to be "]". For "PillarName[3]", IndexOf
                            ' gives 10 and the length is 13, so Substring(11, 1) yields "3".
                            ' Option Strict Off converts that to Integer implicitly, and
                            ' non-numeric text there raises an error.
                            nCurrent = strKeyName.Substring(nIndexPillar + 1, strKeyName.Length - nIndexPillar - 2)
                            strKeyName = strKeyName.Substring(0, nIndexPillar)
                            ' Indices outside 1 to lngPillarCount are dropped without notice,
                            ' because the arrays have only lngPillarCount elements, numbered from
                            ' 0.
                            If 1 <= nCurrent And nCurrent <= lngPillarCount Then
                                Select Case strKeyName
                                    Case "PillarName"
                                        typPillarInfo(nCurrent - 1).strPillarName = strKeyValue
                                    Case "XMark"
                                        typPillarInfo(nCurrent - 1).strXMark = strKeyValue
                                    Case "YMark"
                                        typPillarInfo(nCurrent - 1).strYMark = strKeyValue
                                    Case "PillarModel"
                                        typPillarInfo(nCurrent - 1).strPillarModel = strKeyValue
                                    Case "PillarMaterial"
                                        typPillarInfo(nCurrent - 1).strPillarMaterial = strKeyValue

                                    ' The model code is rewritten before it is stored, and the
                                    ' rewrite depends on its eighth character (offset 7). Values
                                    ' shorter than 8 characters are stored unchanged.
                                    Case "NCBaseModel"
                                        If strKeyValue.Length >= 8 Then
                                            ' When offset 7 is "4", the prefixes K2- and PK-
                                            ' become PS-, and M2- and PM- become PC-. For example,
                                            ' "K2-ABCD4" becomes "PS-ABCD4". The checks run one
                                            ' after another, but once a prefix is rewritten the
                                            ' later checks no longer match it.
                                            If strKeyValue.Substring(7, 1) = "4" Then
                                                If strKeyValue.Substring(0, 3) = "K2-" Then
                                                    strKeyValue = "PS-" & strKeyValue.Substring(3)
                                                End If
                                                If strKeyValue.Substring(0, 3) = "M2-" Then
                                                    strKeyValue = "PC-" & strKeyValue.Substring(3)
                                                End If
                                                If strKeyValue.Substring(0, 3) = "PK-" Then
                                                    strKeyValue = "PS-" & strKeyValue.Substring(3)
                                                End If
                                                If strKeyValue.Substring(0, 3) = "PM-" Then
                                                    strKeyValue = "PC-" & strKeyValue.Substring(3)
                                                End If
                                            Else
                                                ' For any other eighth character, only K2- and M2-
                                                ' are rewritten, to PK- and PM-. For example,
                                                ' "M2-ABCD1" becomes "PM-ABCD1", while PK- and PM-
                                                ' values stay as they are.
                                                If strKeyValue.Substring(0, 3) = "K2-" Then
                                                    strKeyValue = "PK-" & strKeyValue.Substring(3)
                                                End If
                                                If strKeyValue.Substring(0, 3) = "M2-" Then
                                                    strKeyValue = "PM-" & strKeyValue.Substring(3)
                                                End If
                                            End If
                                        End If
                                        typPillarInfo(nCurrent - 1).strNCBaseModel = strKeyValue
                                        ' An empty model is still stored, which clears the field,
                                        ' but it leaves the status at 0. Only a non-empty model
                                        ' reports 1.
                                        If strKeyValue = "" Then Exit Select
                                        If readFlag < 1 Then
                                            readFlag = 1
                                        End If

                                    Case "Remarks"                       '// 2009.2.12.
                                        ' FileReadWriteMulti receives the file path, the three
                                        ' indexed key names for this element and the value. When
                                        ' it returns False, the remark is not stored at all. When
                                        ' it returns True, the text stored is strKeyValue as it
                                        ' stands after the call.
                                        If Not FileReadWriteMulti(strFilePath, "HowtoInput[" & nCurrent & "]", "AutoCalc[" & nCurrent & "]",
                                                                  "Remarks[" & nCurrent & "]", strKeyValue, True) Then
                                            Exit Select
                                        End If
                                        typPillarInfo(nCurrent - 1).strRemarks = strKeyValue
                                    Case "CalcMode"
                                        ' This field and the other n-prefixed fields below take
                                        ' the text through Option Strict Off's implicit
                                        ' conversion. Any text that does not fit the field's type
                                        ' raises an error and ends the read.
                                        typPillarInfo(nCurrent - 1).nCalcMode = strKeyValue
                                    Case "ColumnLoc"
                                        typPillarInfo(nCurrent - 1).nColumnLoc = strKeyValue
                                    Case "CorT"
                                        ' Only the two exact literals map to 1 and 2. Any other
                                        ' text, including an empty value, stores 0.
                                        Select Case strKeyValue
                                            Case "圧縮"
                                                typPillarInfo(nCurrent - 1).nColumnCorT = 1
                                            Case "引張"
                                                typPillarInfo(nCurrent - 1).nColumnCorT = 2
                                            Case Else
                                                typPillarInfo(nCurrent - 1).nColumnCorT = 0
                                        End Select
                                    Case "ColumnGroup" 'ver3.7.1.0
                                        ' The length check guards Substring(0, 2) against
                                        ' one-character values. A group written with the short
                                        ' prefix is widened, so "赤.A" is stored as "赤2.A", and all
                                        ' other groups are stored unchanged.
                                        If strKeyValue.Length > 1 AndAlso strKeyValue.Substring(0, 2) = "赤." Then
                                            strKeyValue = "赤2." & strKeyValue.Substring(2)
                                        End If
                                        typPillarInfo(nCurrent - 1).strColumnGroup = strKeyValue
                                    Case "NCBendResult"
                                        typPillarInfo(nCurrent - 1).strNCBendResult = strKeyValue
                                    Case "NCShearResult"
                                        typPillarInfo(nCurrent - 1).strNCShearResult = strKeyValue
                                    Case "RCBendResult"
                                        typPillarInfo(nCurrent - 1).strRCBendResult = strKeyValue
                                    Case "RCShearResult"
                                        typPillarInfo(nCurrent - 1).strRCShearResult = strKeyValue
                                    Case "JutOutLength"
                                        typPillarInfo(nCurrent - 1).nJutOutLength = strKeyValue
                                    Case "ReinforcementRadius"
                                        typPillarInfo(nCurrent - 1).strReinforcementRadius = strKeyValue
                                        ' The radius is stored as text, but CInt must still parse
                                        ' it to decide the status. For example, "13" reports 2,
                                        ' "0" reports 0, and non-numeric text raises an error
                                        ' after the text has already been stored.
                                        If CInt(strKeyValue) > 0 Then
                                            If readFlag < 2 Then
                                                readFlag = 2
                                            End If
                                        End If
                                    Case "ReinforcementNumberX"
                                        typPillarInfo(nCurrent - 1).nReinforcementNumberX = strKeyValue
                                    Case "ReinforcementNumberY"
                                        typPillarInfo(nCurrent - 1).nReinforcementNumberY = strKeyValue
                                    Case "ReinforcementMaterial"
                                        typPillarInfo(nCurrent - 1).strReinforcementMaterial = strKeyValue
                                    Case "HoopRadius"
                                        typPillarInfo(nCurrent - 1).strHoopRadius = strKeyValue
                                    Case "HoopNumberX"
                                        typPillarInfo(nCurrent - 1).nHoopNumberX = strKeyValue
                                    Case "HoopNumberY"
                                        typPillarInfo(nCurrent - 1).nHoopNumberY = strKeyValue
                                    Case "HoopMaterial"
                                        typPillarInfo(nCurrent - 1).strHoopMaterial = strKeyValue
                                    Case "HoopPitch"
                                        typPillarInfo(nCurrent - 1).strHoopPitch = strKeyValue
                                    Case "HookNum"
                                        typPillarInfo(nCurrent - 1).nHookNum = strKeyValue
                                    Case "FootingbeamRadius"
                                        typPillarInfo(nCurrent - 1).nFootingbeamRadius = strKeyValue
                                    Case "FootingbeamMaterial"
                                        typPillarInfo(nCurrent - 1).strFootingbeamMaterial = strKeyValue
                                    Case "FootingbeamNum"
                                        typPillarInfo(nCurrent - 1).nFootingbeamNum = strKeyValue
                                    Case "BaseStirDiameter"
                                        typPillarInfo(nCurrent - 1).nBaseStirDiameter = strKeyValue
                                        ' Same pattern as ReinforcementRadius: the value is stored
                                        ' first, then CInt of it must be above 0 to report 3. A
                                        ' non-numeric diameter raises an error after it has been
                                        ' stored.
                                        If CInt(strKeyValue) > 0 Then
                                            If readFlag < 3 Then
                                                readFlag = 3
                                            End If
                                        End If
                                    Case "BaseStirMaterial"
                                        typPillarInfo(nCurrent - 1).strBaseStirMaterial = strKeyValue
                                    Case "BaseStirNum"
                                        typPillarInfo(nCurrent - 1).nBaseStirNum = strKeyValue
                                    Case "BaseStirPitch"
                                        typPillarInfo(nCurrent - 1).nBaseStirPitch = strKeyValue
                                    Case "RCPillarSize"
                                        ' Both size fields take the text through implicit
                                        ' conversion to their declared types, like the n-prefixed
                                        ' fields.
                                        typPillarInfo(nCurrent - 1).dPillarSize = strKeyValue
                                    Case "RCPillarMinimumSize"
                                        typPillarInfo(nCurrent - 1).dPillarMinimumSize = strKeyValue

                                    Case "caseHandbook"
                                        typPillarInfo(nCurrent - 1).nCaseHandbook = strKeyValue
                                    Case "caseHandbookBase"
                                        typPillarInfo(nCurrent - 1).nCaseHandbookBase = strKeyValue

                                    ' Every load key from here down follows one rule. The trailing
                                    ' x or y picks the X-axis or Y-axis sub-record of the same
                                    ' element. The section picks the sub-record type: "Baseplate
                                    ' Info" writes the Pedestal record and "RCPillar Info" writes
                                    ' the Pillartype record. The same key in the two sections
                                    ' therefore fills different parts of one typPillarStress
                                    ' element without overwriting each other.
                                    Case "NLx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.NL = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.NL = strKeyValue
                                        End If
                                    Case "MLx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.ML = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.ML = strKeyValue
                                        End If
                                    Case "QLx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.QL = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.QL = strKeyValue
                                        End If
                                    Case "NLEx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.NLE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.NLE = strKeyValue
                                        End If
                                    Case "NREx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.NRE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.NRE = strKeyValue
                                        End If
                                    Case "MLEx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.MLE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.MLE = strKeyValue
                                        End If
                                    Case "MREx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.MRE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.MRE = strKeyValue
                                        End If
                                    Case "QLEx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.QLE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.QLE = strKeyValue
                                        End If
                                    Case "QREx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.QRE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.QRE = strKeyValue
                                        End If
                                    ' The keys with a "2" variant (NS2x, MS2x and so on) are
                                    ' stored in separate fields next to the plain ones, so both
                                    ' values of a pair are kept.
                                    Case "NSx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.NS = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.NS = strKeyValue
                                        End If
                                    Case "NS2x"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.NS2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.NS2 = strKeyValue
                                        End If
                                    Case "MSx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.MS = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.MS = strKeyValue
                                        End If
                                    Case "MS2x"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.MS2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.MS2 = strKeyValue
                                        End If
                                    Case "QSx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.QS = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.QS = strKeyValue
                                        End If
                                    Case "QS2x"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.QS2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.QS2 = strKeyValue
                                        End If
                                    Case "NUx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.NU = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.NU = strKeyValue
                                        End If
                                    Case "NU2x"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.NU2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.NU2 = strKeyValue
                                        End If
                                    Case "MUx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.MU = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.MU = strKeyValue
                                        End If
                                    Case "MU2x"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.MU2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.MU2 = strKeyValue
                                        End If
                                    Case "QUx"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.QU = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.QU = strKeyValue
                                        End If
                                    Case "QU2x"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalX.QU2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeX.QU2 = strKeyValue
                                        End If
                                    ' The Y-axis keys mirror the X-axis block above, field for
                                    ' field, writing PedestalY or PillartypeY instead.
                                    Case "NLy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.NL = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.NL = strKeyValue
                                        End If
                                    Case "MLy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.ML = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.ML = strKeyValue
                                        End If
                                    Case "QLy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.QL = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.QL = strKeyValue
                                        End If
                                    Case "NLEy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.NLE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.NLE = strKeyValue
                                        End If
                                    Case "NREy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.NRE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.NRE = strKeyValue
                                        End If
                                    Case "MLEy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.MLE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.MLE = strKeyValue
                                        End If
                                    Case "MREy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.MRE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.MRE = strKeyValue
                                        End If
                                    Case "QLEy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.QLE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.QLE = strKeyValue
                                        End If
                                    Case "QREy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.QRE = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.QRE = strKeyValue
                                        End If
                                    Case "NSy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.NS = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.NS = strKeyValue
                                        End If
                                    Case "NS2y"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.NS2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.NS2 = strKeyValue
                                        End If
                                    Case "MSy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.MS = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.MS = strKeyValue
                                        End If
                                    Case "MS2y"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.MS2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.MS2 = strKeyValue
                                        End If
                                    Case "QSy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.QS = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.QS = strKeyValue
                                        End If
                                    Case "QS2y"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.QS2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.QS2 = strKeyValue
                                        End If
                                    Case "NUy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.NU = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.NU = strKeyValue
                                        End If
                                    Case "NU2y"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.NU2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.NU2 = strKeyValue
                                        End If
                                    Case "MUy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.MU = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.MU = strKeyValue
                                        End If
                                    Case "MU2y"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.MU2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.MU2 = strKeyValue
                                        End If
                                    Case "QUy"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.QU = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.QU = strKeyValue
                                        End If
                                    Case "QU2y"
                                        If strSecName = "Baseplate Info" Then      '//2019/01/08 NCBase Ver3.27 Bug
                                            typPillarStress(nCurrent - 1).PedestalY.QU2 = strKeyValue
                                        Else
                                            typPillarStress(nCurrent - 1).PillartypeY.QU2 = strKeyValue
                                        End If
                                End Select
                            End If
                        End If
                End Select

            ' Floor slab data has no arrays of its own here. Each indexed value is passed to
            ' setFloorSlabInfo with a side code.
            Case "FloorSlabInfo"
                Select Case strKeyName
                    Case "EntryCounter"
                        ' The slab count is ignored, so slab entries are bounded by the element
                        ' count stored from "Baseplate Info".
                        Exit Select

                    Case Else
                        nIndexPillar = strKeyName.IndexOf("[")       '[]の位置を検索
                        If nIndexPillar > 0 Then
                            nCurrent = strKeyName.Substring(nIndexPillar + 1, strKeyName.Length - nIndexPillar - 2)
                            strKeyName = strKeyName.Substring(0, nIndexPillar)
                            ' If the Baseplate count has not been read yet, lngPillarCount still
                            ' holds whatever the caller passed in, and slab entries are checked
                            ' against that value.
                            If 1 <= nCurrent And nCurrent <= lngPillarCount Then
                                Select Case strKeyName
                                    ' XL, XR, YL and YR are passed as codes 0 to 3. The 1-based
                                    ' index is passed on unchanged, not shifted to a 0-based one.
                                    Case "XL"
                                        setFloorSlabInfo(0, nCurrent, strKeyValue)
                                    Case "XR"
                                        setFloorSlabInfo(1, nCurrent, strKeyValue)
                                    Case "YL"
                                        setFloorSlabInfo(2, nCurrent, strKeyValue)
                                    Case "YR"
                                        setFloorSlabInfo(3, nCurrent, strKeyValue)
                                End Select
                            End If
                        End If
                End Select

            Case "VBraceInfo"
                Select Case strKeyName
                    Case "EntryCounter"
                        ' Val turns non-numeric text into 0, so a missing or malformed brace count
                        ' leaves m_pVBraceInfo as it was.
                        Dim nAlloc As Integer = Val(strKeyValue)
                        If nAlloc <= 0 Then
                            Exit Select
                        End If
                        ' Without Preserve, this reallocation discards any brace data already held
                        ' in the form field. The count therefore has to come before the VBRACE
                        ' entries.
                        ReDim m_pVBraceInfo(nAlloc - 1)
                    Case Else
                        nIndexPillar = strKeyName.IndexOf("[")       '[]の位置を検索
                        If nIndexPillar > 0 Then
                            nCurrent = strKeyName.Substring(nIndexPillar + 1, strKeyName.Length - nIndexPillar - 2)
                            strKeyName = strKeyName.Substring(0, nIndexPillar)
                            ' There is no range check in this section: the bracket number goes to
                            ' setVBraceInfo unchanged, and that method has to cope with indices
                            ' outside the array.
                            Select Case strKeyName
                                Case "VBRACE"
                                    setVBraceInfo(nCurrent, strKeyValue)
                            End Select
                        End If
                End Select

            ' The two label sections share one parser, and the section name alone decides whether
            ' the text goes to LabelX or LabelY.
            Case "Label_X", "Label_Y"
                nIndexPillar = strKeyName.IndexOf("[")       '[]の位置を検索
                If nIndexPillar > 0 Then
                    nCurrent = strKeyName.Substring(nIndexPillar + 1, strKeyName.Length - nIndexPillar - 2)
                    strKeyName = strKeyName.Substring(0, nIndexPillar)
                    ' Indices from 0 to 200 are accepted, whatever the element count is. Values
                    ' outside that range are dropped without notice.
                    If 0 <= nCurrent And nCurrent <= 200 Then
                        Select Case strKeyName
                            Case "MarkLabel"
                                Select Case strSecName
                                    Case "Label_X"
                                        ' Labels are stored one place higher than their index, so
                                        ' MarkLabel[0] goes into LabelX(1) and MarkLabel[200]
                                        ' needs LabelX to reach at least 201.
                                        LabelX(nCurrent + 1) = strKeyValue
                                    Case "Label_Y"
                                        LabelY(nCurrent + 1) = strKeyValue
                                End Select
                        End Select
                    End If
                End If

        End Select

        ' Only the paths that set readFlag change the result. Unit 1 already returned -1 above, so
        ' this line returns 0, -1 (a non-positive count), 1, 2 or 3.
        readOpenNCBaseData = readFlag
    End Function

End Class
