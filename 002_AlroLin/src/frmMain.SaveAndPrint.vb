' Writes the current project to a Shift-JIS text file made of bracketed sections and key=value
' lines, and handles saving and printing from the main form. writeCalreLinData opens one
' StreamWriter and passes it in a fixed order to the pillar, floor slab, vertical brace and
' key-plan label writers, so their output follows one another in the file. Pillar and label data
' are read from database tables through getDataTable and m_da, while slab and brace data come from
' the form's in-memory arrays. doSave calls ColumnEditEND, asks for a file name, writes, and
' clears m_dirty only when the write returns True; askSave puts a yes/no prompt around doSave, and
' doPrint also calls ColumnEditEND before opening the print form.
Imports System.IO
Imports AlroLin.gDefine
Imports AlroLin.gCommon
Imports AlroLin.mdlDB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one numbered block per row of Tm_PillarList. nType 1 writes the baseplate keys and
    ''' reads stresses from Tm_StrengthCaluculationSI; any other value writes the RC pillar keys and
    ''' reads Tm_StrengthCaluculationSI2. Both stress tables are read with the same X_/Y_ column
    ''' names.
    ''' </summary>
    Private Sub writeCalreLinDataPillarStrength(ByVal nType As Integer, ByRef sWriter As StreamWriter)
        Dim strTableName As String
        If nType = 1 Then
            strTableName = "Tm_StrengthCaluculationSI"
        Else
            strTableName = "Tm_StrengthCaluculationSI2"
        End If

        Dim strSQL As String
        Dim strType As String
        Dim strShortAxial As String
        Dim nCountX As Long

        Dim nCount As Long
        Dim dbTable1 As System.Data.DataTable = Nothing

        strSQL = "SELECT * FROM [Tm_PillarList]"
        ' The query has no ORDER BY, so the [n] numbering follows the order the data source
        ' returns the rows, and the Baseplate and RCPillar sections both number pillars this same
        ' way.
        getDataTable(dbTable1, m_da, "t_PillarList", strSQL)

        nCount = dbTable1.Rows.Count
        ' The count comes first so a reader knows the index range; keys that follow use indexes 1
        ' to nCount, and an empty table writes only EntryCounter=0.
        sWriter.WriteLine("EntryCounter=" & nCount)
        Dim i As Integer
        Dim nColumn As Integer
        Dim nIndex As Integer
        nColumn = 0
        For i = 0 To nCount - 1
            ' The file index is one-based: the third row (i = 2) is written as "[3]".
            nIndex = i + 1

            'MODIFY 2000 2002.12.09 =====
            If nType = 1 Then
                'ADD 2005/01/20 =====<S>=====
                sWriter.WriteLine("PillarName[" & nIndex & "]=" & dbTable1.Rows(i).Item("PillarName"))
                sWriter.WriteLine("XMark[" & nIndex & "]=" & dbTable1.Rows(i).Item("XMark"))
                sWriter.WriteLine("YMark[" & nIndex & "]=" & dbTable1.Rows(i).Item("YMark"))
                sWriter.WriteLine("PillarModel[" & nIndex & "]=" & dbTable1.Rows(i).Item("PillarModel"))
                sWriter.WriteLine("PillarMaterial[" & nIndex & "]=" & dbTable1.Rows(i).Item("PillarMaterial"))
                sWriter.WriteLine("NCBaseModel[" & nIndex & "]=" & dbTable1.Rows(i).Item("NCBaseModel"))
                ' Remarks is written only when chkNull returns something other than "", so some
                ' pillars have no Remarks key and a reader has to allow for that.
                If chkNull(dbTable1.Rows(i).Item("Remarks")) <> "" Then
                    sWriter.WriteLine("Remarks[" & nIndex & "]=" & dbTable1.Rows(i).Item("Remarks"))
                End If
                ' CalcMode is written as the integer from getnCalcMode, not as the raw column
                ' value.
                sWriter.WriteLine("CalcMode[" & nIndex & "]=" & getnCalcMode(dbTable1.Rows(i).Item("CalcMode")).ToString)
                'ADD 2005/01/20 =====<E>=====
            Else
                ' nMode selects a row of m_strColumnLoc. The stored ColumnLoc text is compared
                ' with that row's four entries and the matching position 0 to 3 is written.
                ' nColumn is reset to 0 for each pillar, so text that matches none of them is
                ' written as 0, the same as the first entry. If two entries are equal, the lower
                ' position wins because Select Case takes the first match.
                Dim nMode As Integer = getnCalcMode(dbTable1.Rows(i).Item("CalcMode"))
                nColumn = 0
                Select Case dbTable1.Rows(i).Item("ColumnLoc")
                    Case m_strColumnLoc(nMode, 0)
                        nColumn = 0
                    Case m_strColumnLoc(nMode, 1)
                        nColumn = 1
                    Case m_strColumnLoc(nMode, 2)
                        nColumn = 2
                    Case m_strColumnLoc(nMode, 3)
                        nColumn = 3
                End Select
                sWriter.WriteLine("ColumnLoc[" & nIndex & "]=" & nColumn.ToString)
                sWriter.WriteLine("CorT[" & nIndex & "]=" & dbTable1.Rows(i).Item("CorT"))
                sWriter.WriteLine("ColumnGroup[" & nIndex & "]=" & dbTable1.Rows(i).Item("ColumnGroup"))
                sWriter.WriteLine("ReinforcementRadius[" & nIndex & "]=" & dbTable1.Rows(i).Item("ReinforcementRadius"))
                sWriter.WriteLine("ReinforcementNumberX[" & nIndex & "]=" & dbTable1.Rows(i).Item("ReinforcementNumberX"))
                sWriter.WriteLine("ReinforcementNumberY[" & nIndex & "]=" & dbTable1.Rows(i).Item("ReinforcementNumberY"))
                sWriter.WriteLine("ReinforcementMaterial[" & nIndex & "]=" & dbTable1.Rows(i).Item("ReinforcementMaterial"))
                sWriter.WriteLine("HoopRadius[" & nIndex & "]=" & dbTable1.Rows(i).Item("HoopRadius"))
                sWriter.WriteLine("HoopNumberX[" & nIndex & "]=" & dbTable1.Rows(i).Item("HoopNumberX"))
                sWriter.WriteLine("HoopNumberY[" & nIndex & "]=" & dbTable1.Rows(i).Item("HoopNumberY"))
                sWriter.WriteLine("HoopMaterial[" & nIndex & "]=" & dbTable1.Rows(i).Item("HoopMaterial"))
                sWriter.WriteLine("HoopPitch[" & nIndex & "]=" & dbTable1.Rows(i).Item("HoopPitch"))
                sWriter.WriteLine("HookNum[" & nIndex & "]=" & dbTable1.Rows(i).Item("HookNum"))
                sWriter.WriteLine("FootingbeamRadius[" & nIndex & "]=" & dbTable1.Rows(i).Item("FootingbeamRadius"))
                sWriter.WriteLine("FootingbeamMaterial[" & nIndex & "]=" & dbTable1.Rows(i).Item("FootingbeamMaterial"))
                sWriter.WriteLine("FootingbeamNum[" & nIndex & "]=" & dbTable1.Rows(i).Item("FootingbeamNum"))
                '2018.10.11 add start
                sWriter.WriteLine("BaseStirDiameter[" & nIndex & "]=" & dbTable1.Rows(i).Item("BaseStirDiameter"))
                sWriter.WriteLine("BaseStirMaterial[" & nIndex & "]=" & dbTable1.Rows(i).Item("BaseStirMaterial"))
                sWriter.WriteLine("BaseStirNum[" & nIndex & "]=" & dbTable1.Rows(i).Item("BaseStirNum"))
                sWriter.WriteLine("BaseStirPitch[" & nIndex & "]=" & dbTable1.Rows(i).Item("BaseStirPitch"))
                sWriter.WriteLine("RCPillarSize[" & nIndex & "]=" & dbTable1.Rows(i).Item("RCPillarSize"))
                sWriter.WriteLine("RCPillarMinimumSize[" & nIndex & "]=" & dbTable1.Rows(i).Item("RCPillarMinimumSize"))
                sWriter.WriteLine("caseHandbook[" & nIndex & "]=" & dbTable1.Rows(i).Item("caseHandbook"))
                sWriter.WriteLine("caseHandbookBase[" & nIndex & "]=" & dbTable1.Rows(i).Item("caseHandbookBase"))
                sWriter.WriteLine("JutOutLength[" & nIndex & "]=" & dbTable1.Rows(i).Item("JutOutLength"))
                '2018.10.11 add end
            End If

            ' The stress row is found by this pillar's ManagementID in the table chosen at the top
            ' of the method.
            strSQL = "SELECT * FROM " & strTableName & " WHERE ManagementID =" & dbTable1.Rows(i).Item("ManagementID")
            'MODIFY 2000 END =====

            Dim dbTable2 As System.Data.DataTable = Nothing
            getDataTable(dbTable2, m_da, "t_Baseplate", strSQL)
            ' A pillar with no stress row gets no N/M/Q keys at all. When several rows match, only
            ' row 0 is used.
            If dbTable2.Rows.Count > 0 Then
                nCountX = 0
                ' The loop runs exactly twice. Pass 0 reads X_ columns and adds the suffix x; pass
                ' 1 reads Y_ columns and adds y. For pillar 2, X_AxialStressLong becomes "NLx[2]="
                ' and Y_AxialStressLong becomes "NLy[2]=".
                Do
                    strType = IIf(nCountX = 0, "X_", "Y_")
                    strShortAxial = IIf(nCountX = 0, "x", "y")

                    ' Key prefixes follow the column names: N, M and Q come from Axial, Moment and
                    ' Shear. L is Long, LE/RE are Earthquake and Earthquake2, S/S2 are Short and
                    ' Short2, and U/U2 are Ultimate and Ultimate2.
                    sWriter.WriteLine("NL" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "AxialStressLong"))
                    sWriter.WriteLine("ML" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "MomentStressLong"))
                    sWriter.WriteLine("QL" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "ShearStressLong"))

                    sWriter.WriteLine("NLE" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "AxialStressEarthquake"))
                    '2000 MODIFY START
                    sWriter.WriteLine("NRE" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "AxialStressEarthquake2"))
                    '2000 MODIFY END
                    sWriter.WriteLine("MLE" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "MomentStressEarthquake"))
                    '2000 MODIFY START
                    sWriter.WriteLine("MRE" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "MomentStressEarthquake2"))
                    '2000 MODIFY END
                    sWriter.WriteLine("QLE" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "ShearStressEarthquake"))
                    '2000 MODIFY START
                    sWriter.WriteLine("QRE" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "ShearStressEarthquake2"))
                    '2000 MODIFY END

                    sWriter.WriteLine("NS" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "AxialStressShort"))
                    '2000 MODIFY START
                    sWriter.WriteLine("NS2" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "AxialStressShort2"))
                    '2000 MODIFY END
                    sWriter.WriteLine("MS" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "MomentStressShort"))
                    '2000 MODIFY START
                    sWriter.WriteLine("MS2" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "MomentStressShort2"))
                    '2000 MODIFY END
                    sWriter.WriteLine("QS" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "ShearStressShort"))
                    '2000 MODIFY START
                    sWriter.WriteLine("QS2" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "ShearStressShort2"))
                    '2000 MODIFY END

                    sWriter.WriteLine("NU" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "AxialStressUltimate"))
                    '2000 MODIFY START
                    sWriter.WriteLine("NU2" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "AxialStressUltimate2"))
                    '2000 MODIFY END
                    sWriter.WriteLine("MU" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "MomentStressUltimate"))
                    '2000 MODIFY START
                    sWriter.WriteLine("MU2" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "MomentStressUltimate2"))
                    '2000 MODIFY END
                    sWriter.WriteLine("QU" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "ShearStressUltimate"))
                    '2000 MODIFY START
                    sWriter.WriteLine("QU2" & strShortAxial & "[" & nIndex & "]=" & dbTable2.Rows(0).Item(strType & "ShearStressUltimate2"))
                    '2000 MODIFY END

                    nCountX = nCountX + 1
                Loop Until nCountX > 1

            End If
        Next i
    End Sub

    Private Sub writeFloorSlab(ByRef sWriter As StreamWriter)
        Dim nCounter As Integer
        Dim strSlabinfo As String = ""
        Dim strType As String = ""
        Dim i As Integer

        ' Only the upper bound of the first dimension is used. i starts at 1, so row 0 of
        ' m_typeFloorSlabInfo is never written; the second dimension is walked as four axes, 0 to
        ' 3.
        nCounter = UBound(m_typeFloorSlabInfo, 1)
        Dim nAxis As Integer
        For nAxis = 0 To 3
            For i = 1 To nCounter
                ' dFC is tested as a Boolean, so an entry whose dFC is zero is skipped. Indexes
                ' can therefore have gaps, such as XL[1] and XL[3] with no XL[2].
                If m_typeFloorSlabInfo(i, nAxis).dFC Then

                    'MODIFY 2000 START
                    Select Case nAxis
                        ' Axis 0 to 3 maps to the key prefixes XL, XR, YL and YR, and all entries
                        ' of one axis are written before the next axis starts.
                        Case 0
                            strType = "XL"
                        Case 1
                            strType = "XR"
                        Case 2
                            strType = "YL"
                        Case 3
                            strType = "YR"
                    End Select
                    ' The buffer is cleared for each entry and gets eight fields, each followed by
                    ' a comma, so the line ends in a trailing comma. For example, dFC 24 and dSb
                    ' 15 with a valid slab give "XL[2]=24,15,1," and then steel type, L1, L2, LL
                    ' and anchor row.
                    strSlabinfo = ""
                    strSlabinfo = strSlabinfo & m_typeFloorSlabInfo(i, nAxis).dFC.ToString & ","
                    strSlabinfo = strSlabinfo & m_typeFloorSlabInfo(i, nAxis).dSb.ToString & ","
                    ' The Boolean bValidSlab is written as 1 or 0.
                    strSlabinfo = strSlabinfo + IIf(m_typeFloorSlabInfo(i, nAxis).bValidSlab, "1", "0") + ","
                    strSlabinfo = strSlabinfo & m_typeFloorSlabInfo(i, nAxis).nSteelType.ToString & ","
                    strSlabinfo = strSlabinfo & m_typeFloorSlabInfo(i, nAxis).dL1.ToString & ","
                    strSlabinfo = strSlabinfo & m_typeFloorSlabInfo(i, nAxis).dL2.ToString & ","
                    strSlabinfo = strSlabinfo & m_typeFloorSlabInfo(i, nAxis).dLL.ToString & ","
                    strSlabinfo = strSlabinfo & m_typeFloorSlabInfo(i, nAxis).nAnchorRow.ToString & ","
                    sWriter.WriteLine(strType & "[" & i & "]=" & strSlabinfo)
                End If
            Next
        Next
    End Sub

    Private Sub writeVBrceInfo(ByRef sWriter As StreamWriter)
        'ADD 2023.4.20 BRACE & TIE
        'ADD 2003.05.06 ====>
        Dim nCounter As Integer = m_pVBraceInfo.Length - 1
        ' EntryCounter is Length - 1, and elements 0 to Length - 2 are written. An array of length
        ' 3 gives EntryCounter=2, VBRACE[0] and VBRACE[1]. With length 0 or 1, nothing is written
        ' under the section header, not even EntryCounter.
        If nCounter > 0 Then
            Dim i As Integer
            Dim strVBrace As String
            Dim strLine As String

            sWriter.WriteLine("EntryCounter=" & nCounter)
            For i = 0 To nCounter - 1
                ' Fields are num, then the two end points x1,y1,x2,y2, then the tension triple and
                ' the shear triple, with no trailing comma. The VBRACE index is zero-based, unlike
                ' the pillar keys.
                strVBrace = m_pVBraceInfo(i).num & ","
                strVBrace = strVBrace & m_pVBraceInfo(i).x1 & "," & m_pVBraceInfo(i).y1 & "," & m_pVBraceInfo(i).x2 & "," & m_pVBraceInfo(i).y2
                strVBrace = strVBrace & "," & m_pVBraceInfo(i).TensForce & "," & m_pVBraceInfo(i).TensClm & "," & m_pVBraceInfo(i).TensResist
                strVBrace = strVBrace & "," & m_pVBraceInfo(i).ShearForce & "," & m_pVBraceInfo(i).ShearClm & "," & m_pVBraceInfo(i).ShearResist
                strLine = "VBRACE[" & i & "]=" & strVBrace
                sWriter.WriteLine(strLine)
            Next i
        End If
        'ADD 2003.05.06 <====

    End Sub

    ''' <summary>
    ''' Runs the given query and writes MarkLabel from row 1 onward, using file index = row index -
    ''' 1. Row 0 is never written: four rows give MarkLabel[0] to MarkLabel[2] from rows 1 to 3. No
    ''' EntryCounter is written for labels.
    ''' </summary>
    Public Sub writeCalreLinDataKeyPlanLabel(ByVal strSQL As String, ByRef sWriter As StreamWriter)

        Dim nCount As Long
        Dim dbTable As System.Data.DataTable = Nothing
        Dim i As Integer

        getDataTable(dbTable, m_da, "t_KeyplanLabel", strSQL)

        nCount = dbTable.Rows.Count
        For i = 1 To nCount - 1
            sWriter.WriteLine("MarkLabel[" & i - 1 & "]=" & dbTable.Rows(i).Item("MarkLabel"))
        Next i
    End Sub

    '=================================================
    ' 機能     :「名前をつけて保存」で指定された名前で、CalreLinEXデータを保存する
    ' 返り値   :True/False
    ' 機能説明 :
    ' 備考     :
    '=================================================
    Public Function writeCalreLinData(ByVal strFilePath As String) As Boolean

        Dim strSQL As String
        Dim dbTable1 As System.Data.DataTable
        Dim sWriter As StreamWriter

        ' When Tm_CommonInfo has no row, a default row is inserted first so the [FileInfo] header
        ' always has a source row.
        strSQL = "SELECT COUNT(*) FROM [Tm_CommonInfo]"
        If Val(execSQLScalar(strSQL)) = 0 Then
            Dim strToday As String, strNvalue As Double
            ' The date is built as year/month/day with no zero padding, so a single-digit month or
            ' day is written with one digit.
            strToday = CStr(System.DateTime.Now.Year) & "/" & CStr(System.DateTime.Now.Month) & "/" & CStr(System.DateTime.Now.Day)
            ' FcValue is stored as dFcValue * 100 / dSIValue: dFcValue 30 with dSIValue 10 gives
            ' 300. This is the same expression written to FcValue below, but without dAdjust.
            strNvalue = CDbl(m_Env.dFcValue) * 100 / m_Env.dSIValue
            strSQL = "INSERT INTO Tm_CommonInfo (ArticleName, DateandTime, ChargeName, FcValue) VALUES ('CalreLinEx2','" & strToday & "','TempUser','" & strNvalue & "')"
            execSQL(strSQL)
        End If

        strSQL = "SELECT * FROM Tm_CommonInfo"
        dbTable1 = Nothing
        getDataTable(dbTable1, m_da, "t_CommonInfo", strSQL)

        ' This check runs again after the insert. If there is still no row, a message is shown and
        ' False is returned before any file is created.
        If dbTable1.Rows.Count = 0 Then
            MsgBox("共有情報がないため、登録できません。", vbExclamation)
            writeCalreLinData = False
            Exit Function
        End If

        ' The second argument False overwrites any existing file. Shift-JIS is the encoding for
        ' the whole file, including the γ keys.
        sWriter = New StreamWriter(strFilePath, False, System.Text.Encoding.GetEncoding("shift_jis"))

        sWriter.WriteLine("[FileInfo]")
        ' Header values are taken from the first Tm_CommonInfo row only.
        sWriter.WriteLine("FileName=" & getDtString(dbTable1, "ArticleName", 0))
        sWriter.WriteLine("FileDate=" & getDtString(dbTable1, "DateandTime", 0))
        sWriter.WriteLine("UserName=" & getDtString(dbTable1, "ChargeName", 0))
        ' Route3 is written only when the flag is set, so when present its value is always True.
        If m_Env.bCalcedRoute3 Then
            sWriter.WriteLine("Route3=" & m_Env.bCalcedRoute3.ToString())
        End If
        sWriter.WriteLine("Unit=2")                             '長さの単位は常にcm(2)
        sWriter.WriteLine("Nvalue=" & m_Env.dSIValue)
        sWriter.WriteLine("NFlag=1")     'SI,重力
        ' The same scaling as the inserted FcValue, passed through dAdjust with 3.
        sWriter.WriteLine("FcValue=" & dAdjust(m_Env.dFcValue / m_Env.dSIValue * 100, 3))
        ' γValue repeats the X coefficient alongside the separate X and Y keys.
        sWriter.WriteLine("γValue=" & m_Env.dGammaCoefficientX)      'ADD 2016/11/07
        sWriter.WriteLine("γValueX=" & m_Env.dGammaCoefficientX)      'ADD 2016/11/07
        sWriter.WriteLine("γValueY=" & m_Env.dGammaCoefficientY)      'ADD 2016/11/07
        sWriter.WriteLine("ShortType=" & m_nShortType)
        sWriter.WriteLine("ConcreteValue=" & m_Env.dConCoe)      'ADD 2016/11/07
        If m_Env.gbooShortCalucFlag = True Then  '2002_1012
            ' These flag lines put spaces around "=" unlike most keys, so a reader must trim both
            ' key and value.
            sWriter.WriteLine("ShortCalucFlag = True")
        Else                                      '2002_1012
            sWriter.WriteLine("ShortCalucFlag = False")
        End If                                   '2002_1012
        If m_Env.gbooUltimateCalucFlag = True Then
            sWriter.WriteLine("UltimateCalucFlag = True")
        Else
            sWriter.WriteLine("UltimateCalucFlag = False")
        End If
        sWriter.WriteLine("YoungValue=" & m_Env.nYoungValue)    '2003_1127
        'ADD START
        sWriter.WriteLine("SDecRate=" & gdblSDecRate)    '2003_1127
        ' The flag is written as 1 or 0 rather than True/False.
        sWriter.WriteLine("SDecRateFlg=" & IIf(gSDecRateFlg = True, "1", "0"))  'ADD 2009.11.30
        sWriter.WriteLine()

        ' File Version
        sWriter.WriteLine("[File Version]")
        ' The version is a fixed literal.
        sWriter.WriteLine("FileVersion = 3.6")
        ' DefaultHoopPitch is 0 when m_bHoopHandbook is True and 100 otherwise.
        If (m_bHoopHandbook = True) Then        'ADD 2018.03.12
            sWriter.WriteLine("DefaultHoopPitch = 0")
        Else
            sWriter.WriteLine("DefaultHoopPitch = 100")
        End If
        '分離タイプ
        If m_bSepCorT = True Then
            sWriter.WriteLine("ModeSepCorT = True")
        Else
            sWriter.WriteLine("ModeSepCorT = False")
        End If
        sWriter.WriteLine()
        ' Baseplate Info
        sWriter.WriteLine("[Baseplate Info]")
        ' The same pillar writer fills both sections; each section starts with its own
        ' EntryCounter taken from the same pillar table.
        writeCalreLinDataPillarStrength(1, sWriter)

        sWriter.WriteLine()
        ' RCPillar Info
        sWriter.WriteLine("[RCPillar Info]")
        writeCalreLinDataPillarStrength(2, sWriter)

        sWriter.WriteLine()
        'floor slab
        sWriter.WriteLine("[FloorSlabInfo]")
        Call writeFloorSlab(sWriter)

        'ADD 2023.4.19 BRACE & TIE
        sWriter.WriteLine()
        sWriter.WriteLine("[VBraceInfo]")
        writeVBrceInfo(sWriter)

        sWriter.WriteLine()
        ' Keyplan Label Info
        ' X方向
        sWriter.WriteLine("[Label_X]")
        ' X labels are ordered by MarkNo and written before Y labels. Both go through
        ' writeCalreLinDataKeyPlanLabel, which leaves out the first row of each result.
        strSQL = "SELECT * FROM Tm_KeyplanLabel WHERE Mark = 'X' ORDER BY MarkNo ;"
        writeCalreLinDataKeyPlanLabel(strSQL, sWriter)

        sWriter.WriteLine()
        ' Y方向
        sWriter.WriteLine("[Label_Y]")
        strSQL = "SELECT * FROM Tm_KeyplanLabel WHERE Mark = 'Y' ORDER BY MarkNo ;"
        writeCalreLinDataKeyPlanLabel(strSQL, sWriter)

        ' The writer is closed before True is returned. An exception during writing propagates out
        ' of this method instead of returning False.
        sWriter.Close()

        Return True
    End Function

    '=================================================
    ' 機能     :データを保存する。dirtyフラグをクリアする
    ' 返り値   :
    ' 機能説明 :
    ' 備考     :
    '=================================================
    Private Sub doSave()

        Dim strFileName As String
        '追加Modeless 2002/10/15 Start
        Dim strNoBaseplate As String = ""
        'データの現状を吸い上げる
        ColumnEditEND()

        ' A pillar without baseplate information only triggers a warning listing the names; saving
        ' still goes on.
        If checkPillarExist(strNoBaseplate) = False Then
            MsgBox("柱型部情報が設定されていない柱があります。" & vbCrLf & strNoBaseplate)
        End If

        '追加Modeless 2002/10/15 End

        strFileName = ""
        ' The current file name is handed to getSaveFileName, and writing happens only when that
        ' call returns True.
        strFileName = getCurrentFileName()

        If getSaveFileName(strFileName) Then
            If writeCalreLinData(strFileName) Then
                ' m_dirty is cleared only after writeCalreLinData returns True, so a cancelled
                ' dialog or a missing common-info row keeps the data marked as changed.
                m_dirty = False
            End If
        End If

    End Sub

    '=================================================
    ' 機能     :必要ならSAVEするかを聞く
    ' 返り値   :
    ' 機能説明 :
    ' 備考     :
    '=================================================
    Private Sub askSave()

        ' The prompt appears only when m_dirty is set. Answering No returns without saving, and
        ' callers get no result to tell which answer was chosen.
        If m_dirty Then
            If MsgBox("[" & getCurrentFileName() & "]への変更内容を保存しますか？", vbYesNo) = MsgBoxResult.Yes Then
                doSave()
            End If
        End If

    End Sub

    ''' <summary>
    ''' ColumnEditEND runs before the print form is built, so the form is prepared from the current
    ''' edit state.
    ''' </summary>
    Private Sub doPrint()
        Dim frmP As New frmPrint

        '追加Modeless 2002/10/15 Start
        'まずデータを吸い上げる
        ColumnEditEND()
        ' The status text is shown only while subSetForm(-1) runs and is cleared before the dialog
        ' opens.
        showStatusMessage("印刷準備中...", "control")
        frmP.subSetForm(-1)
        showStatusMessage("", "control")

        ' ShowDialog blocks until the print form closes, and the form is disposed right after
        ' because it is not reused.
        frmP.ShowDialog()
        frmP.Dispose()
        ' After printing, CalculateOneColumn runs for m_nManagementID with True.
        CalculateOneColumn(m_nManagementID, True)  'MOD 2002/10/19

        '追加Modeless 2002/10/15 End

    End Sub

End Class
