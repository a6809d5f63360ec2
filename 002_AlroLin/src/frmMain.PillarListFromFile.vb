' Builds the working pillar (column) tables in the database, either from an in-memory pillar array
' when opening saved data or from parsed import text. makePillarListbyOpen writes one
' Tm_PillarList row per array element. insertDBStrengthAll writes per-pillar stress rows for the
' base side into Tm_StrengthCaluculationSI and for the head side into Tm_StrengthCaluculationSI2,
' and falls back to copying the first table into the second. makePillarListbyImport runs each
' imported row through parsing, stress storage, calculation and list insertion, passing data
' between steps through shared form fields such as m_pillar and m_pNCModel. In every path,
' ManagementID values are a 1-based sequence that later reads depend on.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '補強合わせの計算をする.

    ' 2013/09/25 保有水平耐力の計算をするか判定

#Region "柱一覧を作成する(開きデータ開く時)"
    ''' <summary>
    ''' Inserts one Tm_PillarList row per element, using i + 1 as ManagementID, so with LBound 0
    ''' element 0 gets ID 1. It returns False on the first row whose numeric text fields fail
    ''' validation or whose insert fails, and stops there. Rows inserted before that point stay in
    ''' the table.
    ''' </summary>
    Private Function makePillarListbyOpen(ByRef typPillarInfo() As gDefine.pTypePillar, ByRef bCalcMode As Boolean) As Boolean
        Dim rtn As Boolean = True
        Dim i As Integer
        Dim sql As String

        ' bCalcMode is set to True before any row is checked, so the caller gets True here
        ' whatever the return value is.
        bCalcMode = True
        ' This column prefix is shared by every row. The values appended at the strSQL and execSQL
        ' steps must follow this column order exactly, one for one.
        sql = "INSERT INTO [Tm_PillarList] ("
        sql &= "[ManagementID], "
        sql &= "[PillarName],"
        sql &= "[XMark],"
        sql &= "[YMark],"
        sql &= "[PillarModel],"
        sql &= "[PillarMaterial],"
        sql &= "[NCBaseModel],"
        sql &= "[Remarks],"
        sql &= "[CalcMode],"
        sql &= "[ColumnLoc],"
        sql &= "[CorT],"
        sql &= "[ReinforcementRadius],"
        sql &= "[ReinforcementNumberX],"
        sql &= "[ReinforcementNumberY],"
        sql &= "[ReinforcementMaterial],"
        sql &= "[HoopRadius],"
        sql &= "[HoopNumberX],"
        sql &= "[HoopNumberY],"
        sql &= "[HoopMaterial],"
        sql &= "[HoopPitch],"
        sql &= "[HookNum],"
        sql &= "[FootingbeamRadius],"
        sql &= "[FootingbeamMaterial],"
        sql &= "[FootingbeamNum],"
        sql &= "[BaseStirDiameter],"
        sql &= "[BaseStirMaterial],"
        sql &= "[BaseStirNum],"
        sql &= "[BaseStirPitch],"
        sql &= "[RCPillarSize],"
        sql &= "[RCPillarMinimumSize],"
        sql &= "[caseHandbook],"
        sql &= "[caseHandbookBase],"
        sql &= "[ColumnGroup],"
        sql &= "[NCBendResult],"
        sql &= "[NCShearResult],"
        sql &= "[RCBendResult],"
        sql &= "[RCShearResult],"
        sql &= "[JutOutLength])"
        sql &= " VALUES ("
        For i = LBound(typPillarInfo) To UBound(typPillarInfo)
            ' These five fields are the ones later passed through CDbl. Checking them first keeps
            ' a non-numeric value from raising a conversion exception, and turns it into a False
            ' result instead.
            If Not (IsNumeric(typPillarInfo(i).strXMark) _
                    AndAlso IsNumeric(typPillarInfo(i).strYMark) _
                    AndAlso IsNumeric(typPillarInfo(i).strReinforcementRadius) _
                    AndAlso IsNumeric(typPillarInfo(i).strHoopRadius) _
                    AndAlso IsNumeric(typPillarInfo(i).strHoopPitch)) Then
                rtn = False
                Exit For
            End If

            ' Text values have each single quote doubled so that an apostrophe stays inside the
            ' SQL string literal. Numeric fields go through CDbl and ToString and are written
            ' without quotes. The calc mode is stored as its text from m_strCalcMode, not as the
            ' index.
            Dim strSQL As String = sql _
                            & (i + 1).ToString & " ,'" _
                            & replaceStrQuot(typPillarInfo(i).strPillarName) _
                            & "' ," & CDbl(typPillarInfo(i).strXMark).ToString _
                            & " ," & CDbl(typPillarInfo(i).strYMark).ToString _
                            & " ,'" & Replace(typPillarInfo(i).strPillarModel, "'", "''") _
                            & "' ,'" & Replace(typPillarInfo(i).strPillarMaterial, "'", "''") _
                            & "' ,'" & Replace(typPillarInfo(i).strNCBaseModel, "'", "''") _
                            & "' ,'" & Replace(typPillarInfo(i).strRemarks, "'", "''") _
                            & "' ,'" & m_strCalcMode(typPillarInfo(i).nCalcMode) & "','"

            With typPillarInfo(i)
                ' The calc mode picks the row of the two-dimensional m_strColumnLoc table. The
                ' same nColumnLoc index can therefore be stored as different text depending on the
                ' mode.
                Dim nPage As Integer = .nCalcMode
                ' Finishes the VALUES list that strSQL began. The statement closes with
                ' JutOutLength and ")" to match the column list. A False result from execSQL ends
                ' the loop in the same way a validation failure does.
                If Not execSQL(strSQL _
                    & gDefine.m_strColumnLoc(nPage, .nColumnLoc) & "' ,'" _
                    & gDefine.m_strColumnCorT(.nColumnCorT) & "' ," _
                    & CDbl(.strReinforcementRadius).ToString & " ," _
                    & .nReinforcementNumberX.ToString & " ," _
                    & .nReinforcementNumberY.ToString & " ,'" _
                    & Replace(.strReinforcementMaterial, "'", "''") & "' ," _
                    & CDbl(.strHoopRadius).ToString & " ," _
                    & .nHoopNumberX.ToString & " ," _
                    & .nHoopNumberY.ToString & " ,'" _
                    & Replace(.strHoopMaterial, "'", "''") & "' ," _
                    & CDbl(.strHoopPitch).ToString & " ," _
                    & .nHookNum.ToString & " ," _
                    & .nFootingbeamRadius.ToString & " ,'" _
                    & Replace(.strFootingbeamMaterial, "'", "''") & "' ," _
                    & .nFootingbeamNum.ToString & " ," _
                    & .nBaseStirDiameter.ToString & " ,'" _
                    & Replace(.strBaseStirMaterial, "'", "''") & "' ," _
                    & .nBaseStirNum.ToString & " ," _
                    & .nBaseStirPitch.ToString & " ," _
                    & .dPillarSize.ToString & " ," _
                    & .dPillarMinimumSize.ToString & " ," _
                    & .nCaseHandbook.ToString & " ," _
                    & .nCaseHandbookBase.ToString & " ,'" _
                    & .strColumnGroup.Replace("'", "''") & "','" _
                    & Replace(.strNCBendResult, "'", "''") & "','" _
                    & Replace(.strNCShearResult, "'", "''") & "','" _
                    & Replace(.strRCBendResult, "'", "''") & "','" _
                    & Replace(.strRCShearResult, "'", "''") & "'," _
                    & .nJutOutLength.ToString & " )") Then
                    rtn = False
                    Exit For
                End If

            End With
        Next
        ' True only when every element passed validation and was inserted.
        Return rtn
    End Function
#End Region

#Region "強度計算を一括入力"
    ''' <summary>
    ''' Writes two rows per pillar, both with ManagementID i + 1: the Pedestal values go into
    ''' Tm_StrengthCaluculationSI and the Pillartype values go into Tm_StrengthCaluculationSI2. Each
    ''' row holds 21 X_ columns followed by 21 Y_ columns. Stress fields are strings passed to CDbl,
    ''' so a non-numeric value raises an exception partway through the tables. execSQL results are
    ''' not checked here.
    ''' </summary>
    Private Sub insertDBStrengthAll(ByRef typPillarStress() As gDefine.pPillarStress)
        Dim sql, sql_Column_List As String
        Dim sql_XY_List(2) As String
        Dim strValue As String
        Dim i, j As Integer

        sql_XY_List(0) = "X_"
        sql_XY_List(1) = "Y_"

        '各方向共通のパラメーター設定
        sql_Column_List = ""
        ' The column list is built once and reused for both tables. Pass 0 uses the X_ prefix and
        ' pass 1 uses the Y_ prefix. The last column of each group has no trailing comma, so the
        ' ", " is added only after the X group, giving "...[X_ShearStressUltimate2] ,
        ' [Y_AxialStressLong], ...".
        For j = 0 To 1
            sql_Column_List &= "[" & sql_XY_List(j) & "AxialStressLong], "
            sql_Column_List &= "[" & sql_XY_List(j) & "MomentStressLong], "
            sql_Column_List &= "[" & sql_XY_List(j) & "ShearStressLong], "
            sql_Column_List &= "[" & sql_XY_List(j) & "AxialStressEarthquake], "
            sql_Column_List &= "[" & sql_XY_List(j) & "AxialStressEarthquake2], "
            sql_Column_List &= "[" & sql_XY_List(j) & "MomentStressEarthquake], "
            sql_Column_List &= "[" & sql_XY_List(j) & "MomentStressEarthquake2], "
            sql_Column_List &= "[" & sql_XY_List(j) & "ShearStressEarthquake], "
            sql_Column_List &= "[" & sql_XY_List(j) & "ShearStressEarthquake2], "
            sql_Column_List &= "[" & sql_XY_List(j) & "AxialStressShort], "
            sql_Column_List &= "[" & sql_XY_List(j) & "AxialStressShort2], "
            sql_Column_List &= "[" & sql_XY_List(j) & "MomentStressShort], "
            sql_Column_List &= "[" & sql_XY_List(j) & "MomentStressShort2], "
            sql_Column_List &= "[" & sql_XY_List(j) & "ShearStressShort], "
            sql_Column_List &= "[" & sql_XY_List(j) & "ShearStressShort2], "
            sql_Column_List &= "[" & sql_XY_List(j) & "AxialStressUltimate], "
            sql_Column_List &= "[" & sql_XY_List(j) & "AxialStressUltimate2], "
            sql_Column_List &= "[" & sql_XY_List(j) & "MomentStressUltimate], "
            sql_Column_List &= "[" & sql_XY_List(j) & "MomentStressUltimate2], "
            sql_Column_List &= "[" & sql_XY_List(j) & "ShearStressUltimate], "
            sql_Column_List &= "[" & sql_XY_List(j) & "ShearStressUltimate2] "

            If j = 0 Then
                sql_Column_List &= ", "
            End If
        Next

        ' First pass: base-side (Pedestal) values for each pillar.
        For i = LBound(typPillarStress) To UBound(typPillarStress)

            sql = "INSERT INTO Tm_StrengthCaluculationSI ("
            sql &= "[ManagementID], "
            sql &= sql_Column_List
            sql &= ") VALUES ("
            sql &= (i + 1).ToString & " ,"

            ' Values must be appended in the same order as the columns built above. j = 0 takes
            ' the X-direction member and j = 1 takes the Y-direction member. The comma handling
            ' mirrors the column list: no comma after the final value of a group, and ", " only
            ' between the two groups.
            For j = 0 To 1
                '■(基礎側)
                '[AxialStressLong]    			長期軸応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.NL, typPillarStress(i).PedestalY.NL)
                ' Converting with CDbl and back to text writes a plain number rather than the raw
                ' imported string.
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressLong]    			長期曲げ応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.ML, typPillarStress(i).PedestalY.ML)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressLong]    			長期せん断応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.QL, typPillarStress(i).PedestalY.QL)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressEarthquake]    	地震時軸(引)応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.NLE, typPillarStress(i).PedestalY.NLE)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressEarthquake2]    	地震時軸(引)応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.NRE, typPillarStress(i).PedestalY.NRE)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressEarthquake]    	地震時曲げ応力l
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.MLE, typPillarStress(i).PedestalY.MLE)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressEarthquake2]    	地震時曲げ応力R
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.MRE, typPillarStress(i).PedestalY.MRE)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressEarthquake]    	地震時せん断応力l
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.QLE, typPillarStress(i).PedestalY.QLE)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressEarthquake2]    	地震時せん断応力R
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.QRE, typPillarStress(i).PedestalY.QRE)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressShort]    			短期軸応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.NS, typPillarStress(i).PedestalY.NS)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressShort2]    			短期軸応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.NS2, typPillarStress(i).PedestalY.NS2)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressShort]    			短期曲げ応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.MS, typPillarStress(i).PedestalY.MS)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressShort2]    			短期曲げ応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.MS2, typPillarStress(i).PedestalY.MS2)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressShort]    			短期せん断応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.QS, typPillarStress(i).PedestalY.QS)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressShort2]    			短期せん断応力
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.QS2, typPillarStress(i).PedestalY.QS2)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressUltimate]
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.NU, typPillarStress(i).PedestalY.NU)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressUltimate2]
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.NU2, typPillarStress(i).PedestalY.NU2)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressUltimate]
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.MU, typPillarStress(i).PedestalY.MU)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressUltimate2]
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.MU2, typPillarStress(i).PedestalY.MU2)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressUltimate]
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.QU, typPillarStress(i).PedestalY.QU)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressUltimate2]
                strValue = IIf(j = 0, typPillarStress(i).PedestalX.QU2, typPillarStress(i).PedestalY.QU2)
                sql &= CDbl(strValue).ToString

                If j = 0 Then
                    sql &= ", "
                End If
            Next

            sql &= ") "

            ' A failed insert is not detected, and the loop goes on with the next pillar.
            execSQL(sql)

        Next

        '柱頭側(TypeR)
        For i = LBound(typPillarStress) To UBound(typPillarStress)
            ' Second pass: head-side (Pillartype) values, using the same ManagementIDs as the
            ' first table so the two rows for a pillar can be matched.
            sql = "INSERT INTO Tm_StrengthCaluculationSI2 ("
            sql &= "[ManagementID], "
            sql &= sql_Column_List
            sql &= ") VALUES ("
            sql &= (i + 1).ToString & " ,"

            For j = 0 To 1
                '[AxialStressLong]    			長期軸応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.NL, typPillarStress(i).PillartypeY.NL)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressLong]    			長期曲げ応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.ML, typPillarStress(i).PillartypeY.ML)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressLong]    			長期せん断応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.QL, typPillarStress(i).PillartypeY.QL)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressEarthquake]    	地震時軸(引)応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.NLE, typPillarStress(i).PillartypeY.NLE)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressEarthquake2]    	地震時軸(引)応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.NRE, typPillarStress(i).PillartypeY.NRE)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressEarthquake]    	地震時曲げ応力l
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.MLE, typPillarStress(i).PillartypeY.MLE)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressEarthquake2]    	地震時曲げ応力R
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.MRE, typPillarStress(i).PillartypeY.MRE)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressEarthquake]    	地震時せん断応力l
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.QLE, typPillarStress(i).PillartypeY.QLE)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressEarthquake2]    	地震時せん断応力R
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.QRE, typPillarStress(i).PillartypeY.QRE)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressShort]    			短期軸応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.NS, typPillarStress(i).PillartypeY.NS)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressShort2]    			短期軸応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.NS2, typPillarStress(i).PillartypeY.NS2)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressShort]    			短期曲げ応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.MS, typPillarStress(i).PillartypeY.MS)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressShort2]    			短期曲げ応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.MS2, typPillarStress(i).PillartypeY.MS2)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressShort]    			短期せん断応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.QS, typPillarStress(i).PillartypeY.QS)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressShort2]    			短期せん断応力
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.QS2, typPillarStress(i).PillartypeY.QS2)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressUltimate]
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.NU, typPillarStress(i).PillartypeY.NU)
                sql &= CDbl(strValue).ToString & ","
                '[AxialStressUltimate2]
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.NU2, typPillarStress(i).PillartypeY.NU2)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressUltimate]
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.MU, typPillarStress(i).PillartypeY.MU)
                sql &= CDbl(strValue).ToString & ","
                '[MomentStressUltimate2]
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.MU2, typPillarStress(i).PillartypeY.MU2)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressUltimate]
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.QU, typPillarStress(i).PillartypeY.QU)
                sql &= CDbl(strValue).ToString & ","
                '[ShearStressUltimate2]
                strValue = IIf(j = 0, typPillarStress(i).PillartypeX.QU2, typPillarStress(i).PillartypeY.QU2)
                sql &= CDbl(strValue).ToString

                If j = 0 Then
                    sql &= ", "
                End If
            Next

            sql &= ") "


            execSQL(sql)
        Next


        ' Only pillar 1's long-term axial values in the head-side table are tested. Val returns 0
        ' for empty or non-numeric text, so missing values count as zero here.
        sql = "SELECT [X_AxialStressLong] FROM [Tm_StrengthCaluculationSI2] WHERE ManagementID = 1"
        Dim strSumXNL As String = execSQLScalar(sql)
        sql = "SELECT [Y_AxialStressLong] FROM [Tm_StrengthCaluculationSI2] WHERE ManagementID = 1"
        Dim strSumYNL As String = execSQLScalar(sql)

        ' When both values are zero, the head-side data is treated as absent. The whole head-side
        ' table is replaced by a copy of the base-side table, for every pillar and not just pillar
        ' 1. SELECT * relies on both tables having the same columns in the same order.
        If (Val(strSumXNL) = 0 And Val(strSumYNL) = 0) Then
            sql = "DELETE * FROM [Tm_StrengthCaluculationSI2];"
            execSQL(sql)

            sql = "INSERT INTO [Tm_StrengthCaluculationSI2] SELECT * FROM [Tm_StrengthCaluculationSI]"
            execSQL(sql)
        End If

    End Sub
#End Region

#Region "短期、保有水平計算を行うかFlag設定"
    ''' <summary>
    ''' Copies the short-term, ultimate and symmetry flags from m_Env into the checkboxes.
    ''' m_bShownForm is held False while the Checked properties are set, so any CheckedChanged
    ''' handler that tests it sees False during these assignments. Its previous value is then
    ''' restored.
    ''' </summary>
    Private Sub setCalcSupportFlag()
        Dim bShow As Boolean = m_bShownForm
        m_bShownForm = False
        chkCalcShortSupport.Checked = m_Env.gbooShortCalucFlag
        chkCalcFinalSupport.Checked = m_Env.gbooUltimateCalucFlag
        chkSymmetriy.Checked = m_Env.bSymmetry
        m_bShownForm = bShow
    End Sub
#End Region

#Region "柱一覧を作成する(データインポート時)"
    ''' <summary>
    ''' Processes nPillarCount rows of strAllStressArray, taking each field from the column given by
    ''' gEnum.EIMPORT_STRESS. Rows that fail CSIZE, BPNAME or MCST parsing are skipped without using
    ''' up an ID, so stored IDs stay contiguous. It returns -1 on an axis error or when intColumnLoc
    ''' ends at 2. Otherwise it returns the next unused ID; for example, 5 rows with 1 skipped store
    ''' IDs 1 to 4 and return 5.
    ''' </summary>
    Public Function makePillarListbyImport(ByVal nPillarCount As Integer, ByRef strAllStressArray(,) As String, ByVal nCalcMode As Integer) As Integer

        Dim rtn As Integer

        Dim lngFammIndex As Integer
        Dim lngPillar_ID As Integer
        Dim dbCsize1 As Double
        Dim dbCsize2 As Double
        Dim dbMCSTHeight As Double
        Dim dbMCSTCJLength As Double
        Dim intColumnLoc As Integer

        ' Set once before the loop and passed only to getBPNAME. Its value after the loop decides
        ' the result at the end.
        intColumnLoc = 0

        lngPillar_ID = 1

        ' m_pillar is reused for every row. Only remarks, calc mode and nColumnLoc are reset here;
        ' any other field keeps the previous row's value unless a parser below overwrites it.
        For lngFammIndex = 0 To nPillarCount - 1

            m_pillar.strRemarks = ""
            m_pillar.nCalcMode = nCalcMode
            m_pillar.nColumnLoc = 2

            ' The axis counts g_intXnum and g_intYnum are checked right after parsing. A failure
            ' on any row returns -1 at once, leaving the rows already written in the tables.
            getCAXIS("CAXIS,", strAllStressArray(lngFammIndex, gEnum.EIMPORT_STRESS.eCOL_CAXIS))

            If g_intXnum <= 0 Or g_intYnum <= 0 Then
                MsgBox("通り芯の設定が読み込めません。")
                rtn = -1
                Return rtn
            End If

            getCNAME("CNAME,", strAllStressArray(lngFammIndex, gEnum.EIMPORT_STRESS.eCOL_CNAME), m_pillar.strPillarName)

            ' The two sizes and the two values named MCST come out of this call and are passed on
            ' to getBPNAME and getMCST. A failed parse skips the row before anything is stored for
            ' it.
            If Not getCSIZE("CSIZE,", strAllStressArray(lngFammIndex, gEnum.EIMPORT_STRESS.eCOL_PILAR_SIZE), dbCsize1, dbCsize2, dbMCSTHeight, dbMCSTCJLength) Then
                Continue For
            End If

            '柱頭柱脚の設定
            If Not getBPNAME("BPNAME,", strAllStressArray(lngFammIndex, gEnum.EIMPORT_STRESS.eCOL_BPNAME), dbCsize1, dbCsize2, intColumnLoc) Then
                Continue For
            End If


            ' Runs after CSIZE and BPNAME have passed. A failure here still skips the row before
            ' any table is written.
            If getMCST("MCST,", strAllStressArray(lngFammIndex, gEnum.EIMPORT_STRESS.eCOL_MCST), dbMCSTHeight, dbMCSTCJLength) = False Then
                Continue For
            End If

            '■ 強度計算設定を行う.
            b_chkUltimate = getStressFromImportData(lngFammIndex, strAllStressArray)

            '■臨時ファイルに保存
            InsertDBStrengthByID(lngPillar_ID, "Tm_StrengthCaluculationSI")
            ' The same ID is written to both strength tables. getStrenghtToArray reads back by
            ' that ID, so both inserts must come before it.
            InsertDBStrengthByID(lngPillar_ID, "Tm_StrengthCaluculationSI2")

            '■基礎計算モデル設定.
            getNCModelValueFromMasterList(m_pillar.strNCBaseModel, m_pNCModel)

            '■臨時ファイルのデータを元に、計算用配列にデータを格納する.
            getStrenghtToArray(lngPillar_ID)

            '■構造計算を行う
            calcOneColumn_NCBaseStress(False)

            '■断面算定
            gCommon.getStandardCombination(m_pillar, m_pNCModel, nCalcMode, m_bSepCorT)

            ' The list row is stored under the current ID, which then advances. Only rows that
            ' reach this point consume an ID.
            gCommon.InsertDBPillarListOne(lngPillar_ID)
            lngPillar_ID += 1

        Next

        ' Even when this message is shown, the rows processed above have already been written to
        ' the tables.
        If intColumnLoc = 2 Then
            MsgBox("別途ExⅡ専用のプログラムを立ち上げて、このデータをインポートして下さい。")
            rtn = -1
        Else
            ' lngPillar_ID has already been incremented past the last stored pillar, so the result
            ' is the stored count plus one; with no rows stored it is 1.
            rtn = lngPillar_ID
        End If
        Return rtn

    End Function
#End Region

End Class
