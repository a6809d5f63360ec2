' Handles the pillar side of this form: it saves strength-calculation grid values to a database
' table, loads pillar records into a pTypePillar, moves pillars into and out of column groups, and
' custom-paints the header cells of the two graph grids. When supports are recalculated,
' doCalcSupport colours each grid, UpdateSIwithSupport revises the stress cells, and
' setStrengthCalculation chooses between insertDBStrengthCalculation and
' updateDBStrengthCalculation before CalculateOneColumn reruns the column. A group change first
' checks that the group's NC base model and column location match the current pillar. If they do,
' it copies the group pillar's data into m_pillar through getPillarfromDBPillarList and
' setGroupPillar, then writes it back with updateDBPillarByID. Most of these methods share the
' form state m_pillar, m_nManagementID and m_pNCModel, and grid edits rely on the current cell
' held in g_nRowNow and g_nClmNow.
Option Strict Off
Option Explicit On

Imports AlroLin.gDefine
Imports AlroLin.gCommon
Imports AlroLin.mdlGrid
Imports AlroLin.mdlDB
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one UPDATE statement covering both the X_ and Y_ column sets. Each pass reads seven
    ''' stress cases from each of the axial, moment and shear rows, so the statement sets 42 columns
    ''' in total. The last argument to makeCalcSQL is False only for the very first fragment,
    ''' X_AxialStressLong; every later fragment passes True.
    ''' </summary>
    Private Sub updateDBStrengthCalculation(ByRef objDGV As DataGridView, ByVal strTableName As String, ByVal nManagementID As Integer)
        ' The table name is placed inside brackets as given, with no escaping, so callers pass
        ' only fixed table names.
        Dim strSQL As String = "UPDATE [" & strTableName & "] SET "
        Dim strColP As String
        Dim nRowOffset As Integer
        Dim nRow As Integer
        Dim nColTmp As Integer
        For nCorT As Integer = 0 To 1
            strColP = CStr(IIf(nCorT = 0, "X_", "Y_"))
            ' The Y values sit seven grid columns to the right of the matching X values. For
            ' example, Y's AxialStressShort cell is at kStHAxialStressShort + 7.
            nRowOffset = CInt(IIf(nCorT = 0, 0, 7))
            nRow = kStrengthCalculationPosition.kStHBa
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressLong
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "AxialStressLong", CBool(IIf(nCorT > 0, True, False)))
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressEarthquake
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "AxialStressEarthquake", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressEarthquake2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "AxialStressEarthquake2", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressShort
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "AxialStressShort", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressShort2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "AxialStressShort2", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressUltimate
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "AxialStressUltimate", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressUltimate2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "AxialStressUltimate2", True)
            '曲げ
            nRow = kStrengthCalculationPosition.kStHMb
            ' The moment row reuses the kStHAxialStress* column constants; only nRow changes, so
            ' the columns line up with the axial row above.
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressLong
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "MomentStressLong", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressEarthquake
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "MomentStressEarthquake", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressEarthquake2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "MomentStressEarthquake2", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressShort
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "MomentStressShort", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressShort2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "MomentStressShort2", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressUltimate
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "MomentStressUltimate", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressUltimate2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "MomentStressUltimate2", True)
            'せん断
            nRow = kStrengthCalculationPosition.kStHQd
            ' The shear row likewise reuses the axial column constants, with nRow set to kStHQd.
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressLong
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "ShearStressLong", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressEarthquake
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "ShearStressEarthquake", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressEarthquake2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "ShearStressEarthquake2", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressShort
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "ShearStressShort", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressShort2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "ShearStressShort2", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressUltimate
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "ShearStressUltimate", True)
            nColTmp = nRowOffset + kStrengthCalculationPosition.kStHAxialStressUltimate2
            strSQL = strSQL & makeCalcSQL(objDGV, nRow, nColTmp, strColP, "ShearStressUltimate2", True)
        Next
        ' The WHERE clause is added only after all 42 assignments. nManagementID is an Integer, so
        ' it goes into the SQL without quotes.
        strSQL = strSQL & "  WHERE [ManagementID] = " & nManagementID.ToString
        Call execSQL(strSQL)
    End Sub

    ''' <summary>
    ''' Performs an upsert keyed on ManagementID. A count of 0 inserts a new row; any other count
    ''' updates the existing row or rows.
    ''' </summary>
    Private Sub setStrengthCalculation(ByRef objDGV As DataGridView, ByVal strTableName As String, ByVal nManagementID As Integer)

        ' Val turns an empty or non-numeric scalar into 0, so an unreadable count falls through to
        ' the insert path.
        Dim nRecMax As Integer = CInt(Val(execSQLScalar("SELECT COUNT(*) FROM " & strTableName & " WHERE [ManagementID] = " & nManagementID.ToString)))
        If nRecMax = 0 Then
            Call insertDBStrengthCalculation(objDGV, strTableName, nManagementID)
        Else
            Call updateDBStrengthCalculation(objDGV, strTableName, nManagementID)
        End If

    End Sub
    ''' <summary>
    ''' Revises the X and Y stress values on the axial, moment and shear rows of one grid, then
    ''' saves the grid to the table for that grid. nDGV 1 maps to Tm_StrengthCaluculationSI and 2
    ''' maps to Tm_StrengthCaluculationSI2. Any other nDGV skips the save but still recalculates and
    ''' marks the form dirty.
    ''' </summary>
    Private Sub UpdateSIwithSupport(ByRef objDGV As DataGridView, ByVal nDGV As Long)

        Dim nRowOffset As Integer
        Dim nCorT As Integer

        For nCorT = 0 To 1
            ' The same 0/7 column offset as in updateDBStrengthCalculation selects the X or the Y
            ' block.
            nRowOffset = CInt(IIf(nCorT = 0, 0, 7))
            setReviseStressVal(objDGV, nRowOffset, kStrengthCalculationPosition.kStHBa)
            setReviseStressVal(objDGV, nRowOffset, kStrengthCalculationPosition.kStHMb)
            setReviseStressVal(objDGV, nRowOffset, kStrengthCalculationPosition.kStHQd)
        Next nCorT

        Select Case nDGV
            Case 1
                Call setStrengthCalculation(objDGV, "Tm_StrengthCaluculationSI", m_nManagementID)
            Case 2
                Call setStrengthCalculation(objDGV, "Tm_StrengthCaluculationSI2", m_nManagementID)
        End Select

        ' The column is recalculated only after the grid values are stored, so CalculateOneColumn
        ' sees the revised figures.
        Call CalculateOneColumn(m_nManagementID, True)
        m_dirty = True

    End Sub
    ''' <summary>
    ''' Always processes the NC base graph grid. The pillar graph grid is processed only in calc
    ''' mode 2, and that check reads m_pillar.nCalcMode again after the first grid has been updated.
    ''' </summary>
    Private Sub doCalcSupport()
        Dim nCalcMode As Integer = m_pillar.nCalcMode
        Call setCalcSupportColor(dgvNCBaseGraphList, 1, nCalcMode)
        Call UpdateSIwithSupport(dgvNCBaseGraphList, 1)
        If m_pillar.nCalcMode = 2 Then
            Call setCalcSupportColor(dgvPillarGraphList, 2, nCalcMode)
            Call UpdateSIwithSupport(dgvPillarGraphList, 2)
        End If
    End Sub

    ''' <summary>
    ''' The ID arrives as a string and is concatenated unquoted, so it must already be numeric text,
    ''' as CStr(m_nManagementID) is.
    ''' </summary>
    Private Function getNCBaseModelbyID(ByVal nManagementID As String) As String

        Dim strSQL As String = "SELECT [NCBaseModel] FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID
        getNCBaseModelbyID = execSQLScalar(strSQL)

    End Function
    Private Function getNCBaseModelbyGroup(ByVal strGroup As String) As String

        ' Single quotes in the group name are doubled so the name stays inside the SQL string
        ' literal.
        Dim strSQL As String = "SELECT [NCBaseModel] FROM [Tm_PillarList] WHERE [ColumnGroup] = '" & Replace(strGroup, "'", "''") & "'"
        getNCBaseModelbyGroup = execSQLScalar(strSQL)

    End Function
    Private Function getColumnLocbyID(ByVal nManagementID As String) As String

        Dim strSQL As String = "SELECT [ColumnLoc] FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID
        getColumnLocbyID = execSQLScalar(strSQL)

    End Function
    Private Function getColumnLocbyGroup(ByVal strGroup As String) As String

        Dim strSQL As String = "SELECT [ColumnLoc] FROM [Tm_PillarList] WHERE [ColumnGroup] = '" & Replace(strGroup, "'", "''") & "'"
        getColumnLocbyGroup = execSQLScalar(strSQL)

    End Function
    ''' <summary>
    ''' Returns the ManagementID of a pillar in the group as text; changeColumnGroup converts it
    ''' with CInt.
    ''' </summary>
    Private Function getManagementIDbyGroup(ByVal strGroup As String) As String

        Dim strSQL As String = "SELECT [ManagementID] FROM [Tm_PillarList] WHERE [ColumnGroup] = '" & Replace(strGroup, "'", "''") & "'"
        getManagementIDbyGroup = execSQLScalar(strSQL)

    End Function
    ''' <summary>
    ''' Fills pPillar from the Tm_PillarList row for the given ID. If no row is found, pPillar is
    ''' left exactly as the caller passed it, because initialize is called only once a row exists.
    ''' Only row 0 of the result is read.
    ''' </summary>
    Private Sub getPillarfromDBPillarList(ByVal nManagementID As Long, ByRef pPillar As pTypePillar)

        Dim strSQL As String
        strSQL = "SELECT * FROM [Tm_PillarList] WHERE ManagementID = " & nManagementID & " ;"
        Dim dt As DataTable = Nothing
        getDataTable(dt, m_da, "t_PillarList", strSQL)

        If dt.Rows.Count > 0 Then

            Call pPillar.initialize()
            ' Maps the stored calc-mode text to an index: 赤1 becomes 0, 赤2 becomes 1, 青 becomes 2,
            ' and any other text falls back to 0.
            Select Case getDtString(dt, "CalcMode", 0)
                Case "赤1"
                    pPillar.nCalcMode = 0
                Case "赤2"
                    pPillar.nCalcMode = 1
                Case "青"
                    pPillar.nCalcMode = 2
                Case Else
                    pPillar.nCalcMode = 0
            End Select
            pPillar.strXMark = getDtString(dt, "XMark", 0)
            pPillar.strYMark = getDtString(dt, "YMark", 0)
            pPillar.strPillarName = getDtString(dt, "PillarName", 0)
            pPillar.strRemarks = getDtString(dt, "Remarks", 0)
            pPillar.strPillarModel = getDtString(dt, "PillarModel", 0)
            pPillar.strPillarMaterial = getDtString(dt, "PillarMaterial", 0)
            pPillar.strNCBaseModel = getDtString(dt, "NCBaseModel", 0)
            ' The bolt size is taken from m_pillar.strNCBaseModel, the form's current pillar, and
            ' not from the strNCBaseModel just read into pPillar. Val followed by CStr turns a
            ' missing or non-numeric piece into "0".
            m_pNCModel.strNCBoltSize = CStr(Val(getSplitValue(m_pillar.strNCBaseModel, "-", 3)))
            pPillar.dPillarSize = getDtDouble(dt, "RCPillarSize", 0)
            ' The size-dependent fields below are read only when RCPillarSize is positive;
            ' otherwise they keep the values set by initialize.
            If pPillar.dPillarSize > 0 Then

                Dim strColumnLoc As String
                strColumnLoc = getDtString(dt, "ColumnLoc", 0)
                ' The stored location text is compared with the four labels defined for this calc
                ' mode. If none match, nColumnLoc keeps its initialized value.
                If strColumnLoc = m_strColumnLoc(pPillar.nCalcMode, 0) Then
                    pPillar.nColumnLoc = 0
                ElseIf strColumnLoc = m_strColumnLoc(pPillar.nCalcMode, 1) Then
                    pPillar.nColumnLoc = 1
                ElseIf strColumnLoc = m_strColumnLoc(pPillar.nCalcMode, 2) Then
                    pPillar.nColumnLoc = 2
                ElseIf strColumnLoc = m_strColumnLoc(pPillar.nCalcMode, 3) Then
                    pPillar.nColumnLoc = 3
                End If
                ' In calc mode 2, locations 0 and 1 are folded into location 2, so a blue-mode
                ' pillar only ever ends up at location 2 or 3 when a match is found.
                If pPillar.nCalcMode = 2 AndAlso _
                    (pPillar.nColumnLoc = 0 Or pPillar.nColumnLoc = 1) Then
                    pPillar.nColumnLoc = 2
                End If
                ' Maps the stored text to CorT codes: 圧縮 becomes 1, 引張 becomes 2, and anything
                ' else becomes 0.
                Select Case getDtString(dt, "CorT", 0)
                    Case "圧縮"
                        pPillar.nColumnCorT = 1
                    Case "引張"
                        pPillar.nColumnCorT = 2
                    Case Else
                        pPillar.nColumnCorT = 0
                End Select
                pPillar.dPillarMinimumSize = getDtDouble(dt, "RCPillarMinimumSize", 0)
                ' HookNum is read as text and passed through Val, so an empty or non-numeric value
                ' becomes 0 instead of raising an error.
                pPillar.nHookNum = CInt((Val(getDtString(dt, "HookNum", 0))))

                pPillar.strReinforcementRadius = getDtString(dt, "ReinforcementRadius", 0)
                pPillar.strReinforcementMaterial = getDtString(dt, "ReinforcementMaterial", 0)
                pPillar.nReinforcementNumberX = CInt((getDtInteger(dt, "ReinforcementNumberX", 0)))
                pPillar.nReinforcementNumberY = CInt((getDtInteger(dt, "ReinforcementNumberY", 0)))

                pPillar.strHoopRadius = getDtString(dt, "HoopRadius", 0)
                pPillar.strHoopMaterial = getDtString(dt, "HoopMaterial", 0)
                pPillar.nHoopNumberX = CInt((getDtInteger(dt, "HoopNumberX", 0)))
                pPillar.nHoopNumberY = CInt((getDtInteger(dt, "HoopNumberY", 0)))
                pPillar.strHoopPitch = getDtString(dt, "HoopPitch", 0)

                pPillar.nCaseHandbook = CInt(getDtInteger(dt, "caseHandbook", 0))
                pPillar.nCaseHandbookBase = CInt(getDtInteger(dt, "caseHandbookBase", 0))
                pPillar.nJutOutLength = CInt(getDtInteger(dt, "JutOutLength", 0))

                pPillar.nBaseStirDiameter = CInt((Val(getDtString(dt, "BaseStirDiameter", 0))))
                pPillar.strBaseStirMaterial = getDtString(dt, "BaseStirMaterial", 0)
                pPillar.nBaseStirNum = CInt((Val(getDtString(dt, "BaseStirNum", 0))))
                pPillar.nBaseStirPitch = CInt((Val(getDtString(dt, "BaseStirPitch", 0))))

                pPillar.nFootingbeamRadius = CInt((getDtInteger(dt, "FootingbeamRadius", 0)))
                pPillar.strFootingbeamMaterial = getDtString(dt, "FootingbeamMaterial", 0)
                pPillar.nFootingbeamNum = CInt((getDtInteger(dt, "FootingbeamNum", 0)))

            End If

            ' The group name is read whether or not the pillar has a size, so even a pillar
            ' without size data keeps its group.
            pPillar.strColumnGroup = getDtString(dt, "ColumnGroup", 0)
            Call setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)

        End If

    End Sub
    ''' <summary>
    ''' Copies the geometry, reinforcement, hoop, base and footing data of the group pillar into
    ''' m_pillar. Marks, name, model, material, calc mode, CorT and group name stay as they are.
    ''' </summary>
    Private Sub setGroupPillar(ByRef pPillar As pTypePillar)
        m_pillar.nColumnLoc = pPillar.nColumnLoc
        m_pillar.dPillarSize = pPillar.dPillarSize
        m_pillar.dPillarMinimumSize = pPillar.dPillarMinimumSize
        m_pillar.nHookNum = pPillar.nHookNum
        m_pillar.strReinforcementRadius = pPillar.strReinforcementRadius
        m_pillar.strReinforcementMaterial = pPillar.strReinforcementMaterial
        m_pillar.nReinforcementNumberX = pPillar.nReinforcementNumberX
        m_pillar.nReinforcementNumberY = pPillar.nReinforcementNumberY

        m_pillar.strHoopRadius = pPillar.strHoopRadius
        m_pillar.strHoopMaterial = pPillar.strHoopMaterial
        m_pillar.nHoopNumberX = pPillar.nHoopNumberX
        m_pillar.nHoopNumberY = pPillar.nHoopNumberY
        m_pillar.strHoopPitch = pPillar.strHoopPitch
        ' When the two pillars differ in compression or tension, the handbook case is forced to 2
        ' instead of being copied. For example, a current CorT of 1 against a group CorT of 2
        ' gives nCaseHandbook = 2.
        If m_pillar.nColumnCorT <> pPillar.nColumnCorT Then
            m_pillar.nCaseHandbook = 2
        Else
            m_pillar.nCaseHandbook = pPillar.nCaseHandbook
        End If
        m_pillar.nJutOutLength = pPillar.nJutOutLength

        m_pillar.nBaseStirDiameter = pPillar.nBaseStirDiameter
        m_pillar.strBaseStirMaterial = pPillar.strBaseStirMaterial
        m_pillar.nBaseStirNum = pPillar.nBaseStirNum
        m_pillar.nBaseStirPitch = pPillar.nBaseStirPitch

        m_pillar.nFootingbeamRadius = pPillar.nFootingbeamRadius
        m_pillar.strFootingbeamMaterial = pPillar.strFootingbeamMaterial
        m_pillar.nFootingbeamNum = pPillar.nFootingbeamNum
        ' The same CorT rule applies to the base handbook case.
        If m_pillar.nColumnCorT <> pPillar.nColumnCorT Then
            m_pillar.nCaseHandbookBase = 2
        Else
            m_pillar.nCaseHandbookBase = pPillar.nCaseHandbookBase
        End If

    End Sub
    ''' <summary>
    ''' Moves the current pillar into strColumnGroup, or out of a group when the name is empty, and
    ''' returns False only when the group is rejected. The pillar joins only if both its NC base
    ''' model and its column location equal those of the group; otherwise the combo box and the name
    ''' revert to strPrevGroup. In every path the final group name is stored in m_pillar and saved
    ''' with update code 8.
    ''' </summary>
    Private Function changeColumnGroup(ByVal strColumnGroup As String, ByVal strPrevGroup As String) As Boolean
        Dim nManagementID As Integer = -1
        Dim pPillar As New pTypePillar
        Dim strNCBaseModel As String
        Dim strColumnLoc As String
        Dim strModel As String
        Dim strCurColumnLoc As String
        Dim bRet As Boolean = True
        If strColumnGroup <> "" Then
            strNCBaseModel = getNCBaseModelbyGroup(strColumnGroup)
            strColumnLoc = getColumnLocbyGroup(strColumnGroup)
            ' An empty model for the group skips both the copy and the rejection, so only the new
            ' group name is saved.
            If strNCBaseModel.Length > 0 Then
                strModel = getNCBaseModelbyID(CStr(m_nManagementID))
                strCurColumnLoc = getColumnLocbyID(CStr(m_nManagementID))
                If strNCBaseModel = strModel And strColumnLoc = strCurColumnLoc Then
                    ' The data of the pillar whose ID the group query returns becomes the template
                    ' that is copied into m_pillar.
                    nManagementID = CInt(getManagementIDbyGroup(strColumnGroup))
                    Call getPillarfromDBPillarList(nManagementID, pPillar)
                    Call setGroupPillar(pPillar)
                    ' Saves the copied data with update codes 3 and 4, then recalculates and
                    ' refreshes the list and text boxes from m_pillar.
                    Call updateDBPillarByID(m_nManagementID, 3)
                    Call updateDBPillarByID(m_nManagementID, 4)
                    Call CalculateOneColumn(m_nManagementID, True)
                    Call changeColumnListPillarResultID(m_nManagementID)
                    Call setColumnToTextBox()
                Else
                    ' When both the model and the location differ, one combined message is shown;
                    ' otherwise a separate message is shown for each value that differs.
                    If strNCBaseModel <> strModel And strColumnLoc <> strCurColumnLoc Then
                        MsgBox("グループ:" & strColumnGroup & "は型式が[" & strNCBaseModel & "]で、柱位置が[" & strColumnLoc & "]です。グループ化できません。")
                    Else
                        If strNCBaseModel <> strModel Then
                            MsgBox("グループ:" & strColumnGroup & "は型式が[" & strNCBaseModel & "]です。グループ化できません。")
                        End If
                        If strColumnLoc <> strCurColumnLoc Then
                            MsgBox("グループ:" & strColumnGroup & "は柱位置が[" & strColumnLoc & "]です。グループ化できません。")
                        End If
                    End If
                    cmbColumnGroup.Text = strPrevGroup
                    strColumnGroup = strPrevGroup
                    bRet = False
                End If
            End If
        Else
            ' Leaving a group restores the standard combination and sets handbook case 1 before
            ' saving and recalculating. A pillar that was not in a group is left untouched.
            If strPrevGroup <> "" Then
                Call getStandardCombination(m_pillar, m_pNCModel, m_pillar.nCalcMode, m_bSepCorT)
                m_pillar.nCaseHandbook = 1
                Call updateDBPillarByID(m_nManagementID, 3)
                Call updateDBPillarByID(m_nManagementID, 4)
                Call CalculateOneColumn(m_nManagementID, True)
                Call changeColumnListPillarResultID(m_nManagementID)
                Call setColumnToTextBox()
            End If
        End If
        m_pillar.strColumnGroup = strColumnGroup
        Call updateDBPillarByID(m_nManagementID, 8)

        changeColumnGroup = bRet
    End Function

    ''' <summary>
    ''' Prefixes a group name with the current calc-mode label and a dot. Taking P as a label: "" or
    ''' "P." gives "", "3" gives "P.3", "P.3" stays unchanged, and "Q.3" gives "P.Q.3".
    ''' </summary>
    Private Function normalizedGroupName(ByVal strColumnGroup As String) As String

        Dim strCalcMode As String

        normalizedGroupName = ""
        strCalcMode = m_strCalcMode(m_pillar.nCalcMode) & "."
        If strColumnGroup = "" Or strColumnGroup = strCalcMode Then
            normalizedGroupName = ""
        ElseIf strColumnGroup.Length = 1 Then
            normalizedGroupName = strCalcMode & strColumnGroup
        Else
            ' With no dot, IndexOf returns -1, so nPos is 0 and the compared prefix is "". A name
            ' such as "12" therefore becomes "P.12".
            Dim nPos As Integer = strColumnGroup.IndexOf(".") + 1
            If strColumnGroup.Substring(0, nPos) = strCalcMode Then
                normalizedGroupName = strColumnGroup
            Else
                normalizedGroupName = strCalcMode & strColumnGroup
            End If

        End If

    End Function
    ''' <summary>
    ''' Looks up the key-plan label for an X mark (nEdit 1) or a Y mark (nEdit 3); Val turns the
    ''' mark text into the mark number. Any other nEdit leaves strSQL empty, and that empty string
    ''' is still passed to execSQLScalar. There is no As clause, so the result is an Object and
    ''' callers apply CStr.
    ''' </summary>
    Private Function getColumnLabel(ByVal strNumber As String, ByVal nEdit As Integer)

        Dim strXmark As String
        Dim strSQL: strSQL = ""
        Select Case nEdit
            Case 1
                strXmark = "X"
                strSQL = "SELECT [MarkLabel] FROM [Tm_KeyplanLabel] WHERE [Mark] = '" & strXmark & "' AND [MarkNo] = " & CStr(Val(strNumber))
            Case 3
                strXmark = "Y"
                strSQL = "SELECT [MarkLabel] FROM [Tm_KeyplanLabel] WHERE [Mark] = '" & strXmark & "' AND [MarkNo] = " & CStr(Val(strNumber))
        End Select
        getColumnLabel = execSQLScalar(strSQL)

    End Function
    ''' <summary>
    ''' Writes the new mark into the current cell and the looked-up label into the cell just to its
    ''' right. It mirrors the mark into m_pillar, repaints the row, and saves with update code 1;
    ''' nEdit 1 sets the X mark and 3 sets the Y mark.
    ''' </summary>
    Private Sub changeColumnNumber(ByVal strColumnMark As String, ByVal nEdit As Integer)

        Dim strLabel As String

        dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value = strColumnMark
        Select Case nEdit
            Case 1
                m_pillar.strXMark = strColumnMark
            Case 3
                m_pillar.strYMark = strColumnMark
        End Select
        strLabel = CStr(getColumnLabel(strColumnMark, nEdit))
        dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow + 1).Value = strLabel
		Call paintColumnNum(g_nRowNow)
        Call updateDBPillarByID(m_nManagementID, 1)
    End Sub

	Private Sub cmbColumnCalc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbColumnCalc.SelectedIndexChanged
		settleColumnListEditting()
	End Sub
	
	
	Private Sub cmbColumnLoc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbColumnLoc.SelectedIndexChanged
		settleColumnListEditting()
	End Sub
	
	''' <summary>
	''' g_bIgnoreThisEvent is raised only while settleColumnListEditting runs and is cleared
	''' straight afterwards.
	''' </summary>
	Private Sub cmbColumnGroup_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbColumnGroup.SelectedIndexChanged
        g_bIgnoreThisEvent = True
        settleColumnListEditting()
        g_bIgnoreThisEvent = False

    End Sub

    ''' <summary>
    ''' Marks Enter (13) and Escape (27) key presses as handled, so the combo box skips its default
    ''' handling of those characters.
    ''' </summary>
    Private Sub noBeepCheck(ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = Chr(13) OrElse e.KeyChar = Chr(27) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enter commits the group edit; gCommon.DoEvents then runs before the key handling returns.
    ''' </summary>
    Private Sub cmbColumnGroup_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbColumnGroup.KeyDown
        With eventArgs
            Select Case .KeyCode
                Case System.Windows.Forms.Keys.Enter
                    Call settleColumnListEditting()
                    Call gCommon.DoEvents()
            End Select
        End With
    End Sub
    Private Sub cmbColumnGroup_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbColumnGroup.KeyPress
        With eventArgs
            Call noBeepCheck(eventArgs)
        End With
    End Sub
    ''' <summary>
    ''' Scans the shear-power row of both CorT blocks for cells containing "NG" and returns the
    ''' short and ultimate shear strength and capacity for the match. It returns -1 when nothing is
    ''' NG. The loop never exits early, so the last NG cell found wins. The return value is ((nRow +
    ''' 1) Mod 2) + nCorT * 2; for example, nRow 1 in the Y block gives 0 + 2 = 2.
    ''' </summary>
    Public Function getNGShearStrength(ByVal objGraphList(,) As String, ByRef dShortShearStrength As Double, ByRef dShortShearCapacity As Double, _
        ByRef dUltimateShearStrength As Double, ByRef dUltimateShearCapacity As Double) As Integer

        Dim nCorT As Integer
        Dim nRow As Integer
        Dim strPower As String
        Dim nCap As Integer

        getNGShearStrength = -1
        For nCorT = 0 To 1
            For nRow = kStrengthCalculationPosition.kStHAxialStressLong To kStrengthCalculationPosition.kStHAxialStressShort
                strPower = objGraphList(kStrengthCalculationPosition.kStRShearStressPower, nCorT * 7 + nRow)
                If strPower.IndexOf("NG") >= 0 Then
                    ' Cells from Earthquake2 onward are shifted back two columns, so both cases
                    ' read the short value at nCap and the ultimate value two columns further on,
                    ' at nCap + 2.
                    If nRow < kStrengthCalculationPosition.kStHAxialStressEarthquake2 Then
                        nCap = nCorT * 7 + nRow
                    Else
                        nCap = nCorT * 7 + nRow - 2
                    End If
                    dShortShearStrength = Val(objGraphList(kStrengthCalculationPosition.kStRShearStress, nCap))
                    dShortShearCapacity = Val(objGraphList(kStrengthCalculationPosition.kStRShearCapacity, nCap))
                    dUltimateShearStrength = Val(objGraphList(kStrengthCalculationPosition.kStRShearStress, nCap + 2))
                    dUltimateShearCapacity = Val(objGraphList(kStrengthCalculationPosition.kStRShearCapacity, nCap + 2))
                    getNGShearStrength = ((nRow + 1) Mod 2) + nCorT * 2
                End If
            Next nRow
        Next nCorT

    End Function

    Private Sub dgvColumnList_CellDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvColumnList.CellDoubleClick
        Call dgvColumnListDoubleClicked()

    End Sub

    ''' <summary>
    ''' Reports whether columns 1 to C_CLMRESRC_S of the selected row are all empty. When the grid
    ''' has no rows, the function returns the default False.
    ''' </summary>
    Private Function isSelectBlankRow() As Boolean
        Dim nSelectedRows As Integer
        Dim nSelectedRow As Integer
        Dim nCount As Integer = 0
        Dim nClm As Integer

        nSelectedRows = dgvColumnList.RowCount
        nSelectedRow = getnSelectedRow(dgvColumnList)

        If nSelectedRows >= 1 Then
            For nClm = 1 To C_CLMRESRC_S
                If getColumnListValue(nSelectedRow, nClm) <> "" Then
                    nCount = nCount + 1
                End If
            Next nClm
            If nCount = 0 Then
                isSelectBlankRow = True
                Exit Function
            Else
                isSelectBlankRow = False
            End If
        End If

    End Function

    ''' <summary>
    ''' Paints a cell area by hand: a back-colour fill, a border in the grid colour, then centred
    ''' text. nColor -1 uses the cell's own fore colour, 0 uses black and 1 uses white. Any other
    ''' value leaves colorFore at its default structure value.
    ''' </summary>
    Private Sub drawCellString(ByRef objDGV As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal rect As Rectangle, ByVal strCelString As String, Optional ByVal nColor As Integer = -1)
        Dim cb As System.Drawing.SolidBrush
        Dim colorFore As System.Drawing.Color
        Select Case nColor
            Case -1
                colorFore = e.CellStyle.ForeColor
            Case 0
                colorFore = System.Drawing.Color.Black
            Case 1
                colorFore = System.Drawing.Color.White
        End Select
        ' 背景を描く
        cb = New System.Drawing.SolidBrush(e.CellStyle.BackColor)
        e.Graphics.FillRectangle(cb, rect)
        cb.Dispose()
        Using pn As New System.Drawing.Pen(objDGV.GridColor)
            e.Graphics.DrawRectangle(pn, rect)
        End Using

        TextRenderer.DrawText(e.Graphics, strCelString, e.CellStyle.Font, rect, colorFore, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)

    End Sub

    ''' <summary>
    ''' Draws merged header cells in both graph grids. The first cell of each merged group paints
    ''' the whole enlarged rectangle, and the cells it covers set Handled without drawing, so
    ''' default painting cannot draw over the merged area. Each rectangle is moved up and left by
    ''' one pixel so its border lands on the neighbouring gridlines.
    ''' </summary>
    Private Sub dgvGraphList_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvNCBaseGraphList.CellPainting, dgvPillarGraphList.CellPainting

        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim cellBounds As Rectangle
        Dim dc As DataGridViewCell

        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

        cellBounds = e.CellBounds
        cellBounds.X -= 1
        cellBounds.Y -= 1

        If e.RowIndex = 1 Then
            Select Case e.ColumnIndex
                ' The cell at row 1, column 1 spans columns 1 and 2 and rows 1 and 2.
                Case 1
                    dc = dgv(e.ColumnIndex + 1, e.RowIndex)
                    cellBounds.Width += dc.Size.Width
                    dc = dgv(e.ColumnIndex, e.RowIndex + 1)
                    cellBounds.Height += dc.Size.Height
                    Call drawCellString(dgv, e, cellBounds, CStr(dgv(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                Case 3
                    Call drawCellString(dgv, e, cellBounds, CStr(dgv(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                Case 4, 6, 8, 10, 12
                    dc = dgv(e.ColumnIndex + 1, e.RowIndex)
                    cellBounds.Width += dc.Size.Width
                    Call drawCellString(dgv, e, cellBounds, CStr(dgv(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                ' Width plus three times the next column's width spans columns 14 to 17, which
                ' assumes those columns are equally wide.
                Case 14
                    dc = dgv(e.ColumnIndex + 1, e.RowIndex)
                    cellBounds.Width += dc.Size.Width * 3
                    Call drawCellString(dgv, e, cellBounds, CStr(dgv(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                ' These cells lie under a merged rectangle drawn from a neighbouring cell, so only
                ' default painting is suppressed here.
                Case 2, 5, 7, 9, 11, 13, 15, 16, 17
                    e.Handled = True
                ' Column 18 spans rows 1 and 2, which is why row 2, column 18 is suppressed below.
                Case 18
                    dc = dgv(e.ColumnIndex, e.RowIndex + 1)
                    cellBounds.Height += dc.Size.Height
                    Call drawCellString(dgv, e, cellBounds, CStr(dgv(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
            End Select
        End If

        If e.RowIndex = 2 Then
            Select Case e.ColumnIndex
                ' Row 2, columns 1 and 2 are covered by the two-by-two block drawn from row 1,
                ' column 1.
                Case 1, 2
                    e.Handled = True
                Case 18
                    e.Handled = True
                Case Else
                    Call drawCellString(dgv, e, cellBounds, CStr(dgv(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
            End Select
        End If

        ' In column 1, row 3 draws "X" and row C_CLMCORT draws "Y", each seven rows tall (its own
        ' height plus six more). The other rows of the column are suppressed; rows 1 and 2 were
        ' already handled above.
        If e.ColumnIndex = 1 Then
            Select Case e.RowIndex
                Case 1, 2
                Case 3, C_CLMCORT
                    Dim strCorT As Object = IIf(e.RowIndex = 3, "X", "Y")
                    dc = dgv(e.ColumnIndex, e.RowIndex)
                    cellBounds.Height += dc.Size.Height * 6
                    Call drawCellString(dgv, e, cellBounds, CStr(strCorT), 1)
                    e.Handled = True
                Case Else
                    e.Handled = True
            End Select
        End If

    End Sub

End Class
