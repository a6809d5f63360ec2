' Holds the main form's event handlers for choosing the NC base, the pillar and the base beam, for
' the two stress graph grids, and for the graph and plan picture boxes. Each dialog writes into
' the shared gDefine state (m_pillar, m_pNCModel, m_nManagementID). The handler then stores one
' numbered section of that state in Tm_PillarList, raises the calculation entry level,
' recalculates the current column and refreshes the column list. An edit to a graph grid is
' formatted and compared with its stored array copy. Only a changed value is pushed through
' UpdateSIwithSupport, and when the list is bound to the database it is reloaded with its scroll,
' sort and selection put back.
Imports System.Math
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the plan of the current pillar into picPillarPlan. It does nothing until the entry
    ''' level is at least 2 and a pillar size has been chosen, so it draws only after
    ''' showSelectPillarDialog or btnBaseInfo_Click has raised the level.
    ''' </summary>
    Private Sub drawPillar()
        If (m_nCalcEntryLevel < 2) Then Exit Sub
        If m_pillar.dPillarSize <= 0 Then Exit Sub
        ' The drawing flag is set before the plan is cleared and redrawn, and cleared again once
        ' the view has been reset.
        m_bPillarDrawing = True
        Dim dDValue As Double
        Dim dD1Value As Double
        Dim dD2Value As Double
        Dim dNCBoltSize As Double
        Dim dJReinforcementRadius As Double
        Dim dHoopRadius As Double
        Dim nReinfoementNumberX As Integer
        Dim dCoverConcrete As Double
        Dim dPillarHalfThicknessX As Double
        Dim dPillarHalfThicknessXToCenter As Double
        Dim dTotalCoverConcrete As Double
        gCommon.imageClear(ginPlan, picPillarPlan)
        dDValue = Valdbl(m_pNCModel.strDValue)
        dD1Value = Valdbl(m_pNCModel.strd1Value)
        dD2Value = Valdbl(m_pNCModel.strd2Value)
        dNCBoltSize = Valdbl(m_pNCModel.strNCBoltSize)
        dJReinforcementRadius = Valdbl(m_pillar.strReinforcementRadius)
        dHoopRadius = Valdbl(m_pillar.strHoopRadius)
        nReinfoementNumberX = m_pillar.nReinforcementNumberX
        dCoverConcrete = m_pNCModel.dCoverConcrete
        ' The factor is 3 for hoop sizes up to 16 and 4 above. For example, a hoop of 10 gives
        ' 3*10/2 = 15, and a hoop of 19 gives 4*19/2 = 38.
        dPillarHalfThicknessX = IIf(dHoopRadius <= 16, 3, 4) * dHoopRadius / 2
        ' This pulls the half thickness back toward the bar centre along a 45° diagonal. With a
        ' half thickness of 15 and a reinforcement size of 22: (15 - 11)/√2 ≈ 2.83, so the result
        ' is 15 - 2.83 ≈ 12.17.
        dPillarHalfThicknessXToCenter = dPillarHalfThicknessX - (dPillarHalfThicknessX - dJReinforcementRadius / 2) / Sqrt(2)
        ' The total cover adds the concrete cover, the hoop size and that offset. A cover of 40
        ' with the numbers above gives 40 + 10 + 12.17 = 62.17.
        dTotalCoverConcrete = dCoverConcrete + dHoopRadius + dPillarHalfThicknessXToCenter
        gCommon.drawPillarPlan(ginPlan, gDefine.m_pillar.dPillarSize,
                           dDValue, dD1Value, dD2Value, dNCBoltSize, dJReinforcementRadius, nReinfoementNumberX,
                           dTotalCoverConcrete, dHoopRadius, dPillarHalfThicknessX, dCoverConcrete)
        gCommon.MoveHome(ginPlan, picPillarPlan)
        gDefine.m_bPillarDrawing = False
    End Sub

    ''' <summary>
    ''' Returns True when Tm_PillarList already holds at least one row with this ManagementID. The
    ''' COUNT(*) result is read through Val.
    ''' </summary>
    Private Function isExistManagementID(nManagementID As Integer) As Boolean
        isExistManagementID = False
        If Val(mdlDB.execSQLScalar("SELECT COUNT(*) FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID.ToString)) > 0 Then
            isExistManagementID = True
        End If
    End Function

    ''' <summary>
    ''' Puts the NC base choice into dgvColumnList. When the column already exists, the selected row
    ''' is updated in place. Otherwise a new row is appended, and gDefine.m_nManagementID is set as
    ''' a side effect, which later steps rely on.
    ''' </summary>
    Private Sub changeColumnListNCBase(bExist As Boolean, nManagementID As Integer)
        Dim nSelectedRow As Integer
        Dim nRowCount As Integer
        Dim strName As String
        Dim strPillerModel As String
        nSelectedRow = gCommon.getnSelectedRow(dgvColumnList)
        nRowCount = dgvColumnList.RowCount
        strName = dgvColumnList.Item(C_CLMXNO, nSelectedRow).Value
        strPillerModel = dgvColumnList.Item(C_CLMYNO, nSelectedRow).Value
        ' For an existing column, only the pillar and NC base models are written. The C/T, the
        ' four result cells and the group are blanked, because the earlier results no longer match
        ' the new base.
        If bExist Then
            dgvColumnList.Item(C_CLMPSIZE, nSelectedRow).Value = gDefine.m_pillar.strPillarModel
            dgvColumnList.Item(C_CLMNCBASE, nSelectedRow).Value = gDefine.m_pillar.strNCBaseModel
            dgvColumnList.Item(C_CLMCORT, nSelectedRow).Value = ""
            dgvColumnList.Item(C_CLMRESNC_B, nSelectedRow).Value = ""
            dgvColumnList.Item(C_CLMRESNC_S, nSelectedRow).Value = ""
            dgvColumnList.Item(C_CLMRESRC_B, nSelectedRow).Value = ""
            dgvColumnList.Item(C_CLMRESRC_S, nSelectedRow).Value = ""
            dgvColumnList.Item(C_CLMGROUP, nSelectedRow).Value = ""
            Exit Sub
        End If
        Dim myRow As DataGridViewRow
        myRow = New DataGridViewRow()
        ' A negative ID asks for a new one, one past the largest in the table. Empty grid marks
        ' become "0" so the later Val calls and the key-plan labels have a value to work with.
        If nManagementID < 0 Then
            gDefine.m_nManagementID = getMaxManagementID() + 1
            If m_pillar.strXMark = "" Then
                m_pillar.strXMark = "0"
            End If
            If m_pillar.strYMark = "" Then
                m_pillar.strYMark = "0"
            End If
        Else
            gDefine.m_nManagementID = nManagementID
        End If
        myRow.CreateCells(dgvColumnList)
        myRow.Cells(0).Value = gDefine.m_nManagementID.ToString
        ' A mark of "0" is shown as a blank cell, but it is still passed to getKeyPlanLabel.
        If m_pillar.strXMark = "0" Then
            myRow.Cells(C_CLMXNO).Value = ""
        Else
            myRow.Cells(C_CLMXNO).Value = m_pillar.strXMark.ToString
        End If
        myRow.Cells(C_CLMXLABEL).Value = getKeyPlanLabel("X", m_pillar.strXMark)
        If m_pillar.strYMark = "0" Then
            myRow.Cells(C_CLMYNO).Value = ""
        Else
            myRow.Cells(C_CLMYNO).Value = gDefine.m_pillar.strYMark.ToString
        End If
        myRow.Cells(C_CLMYLABEL).Value = getKeyPlanLabel("Y", m_pillar.strYMark)
        myRow.Cells(C_CLMPNAME).Value = m_pillar.strPillarName
        myRow.Cells(C_CLMPSIZE).Value = m_pillar.strPillarModel
        myRow.Cells(C_CLMNCBASE).Value = m_pillar.strNCBaseModel
        ' The calculation mode and column location are shown as text looked up in m_strCalcMode
        ' and m_strColumnLoc, indexed by the pillar's numeric codes.
        myRow.Cells(C_CLMCALC).Value = m_strCalcMode(m_pillar.nCalcMode)
        myRow.Cells(C_CLMLOC).Value = m_strColumnLoc(m_pillar.nCalcMode, m_pillar.nColumnLoc)
        myRow.Cells(C_CLMCORT).Value = m_strColumnCorT(m_pillar.nColumnCorT)
        myRow.Cells(C_CLMRESNC_B).Value = m_pillar.strNCBendResult
        myRow.Cells(C_CLMRESNC_S).Value = m_pillar.strNCShearResult
        myRow.Cells(C_CLMRESRC_B).Value = m_pillar.strRCBendResult
        myRow.Cells(C_CLMRESRC_S).Value = m_pillar.strRCShearResult
        myRow.Cells(C_CLMGROUP).Value = m_pillar.strColumnGroup
        ' The jut-out cell only shows 有 when a jut-out length is set; a length of zero leaves it
        ' blank.
        myRow.Cells(C_CLMJUTOUT).Value = IIf(m_pillar.nJutOutLength = 0, "", "有")
        myRow.Cells(C_CLMREMARK).Value = m_pillar.strRemarks
        dgvColumnList.Rows.Add(myRow)
        For nColumn As Integer = 1 To C_CLMREMARK
            dgvColumnList.Item(nColumn, nRowCount).Value = ""
        Next
        changeDGVColumnListRow(nSelectedRow, True)
    End Sub

    ''' <summary>
    ''' Inserts a Tm_PillarList row from gDefine.m_pillar under the given ID. Single quotes in the
    ''' free-text fields are doubled so they stay inside their SQL string literals.
    ''' </summary>
    Private Sub insertNCBaseDBPillarbyID(nManagementID As Integer)
        Dim strSQL As String
        strSQL = "INSERT INTO [Tm_PillarList] ("
        strSQL = strSQL & "[ManagementID], "
        strSQL = strSQL & "[PillarName],"
        strSQL = strSQL & "[XMark],"
        strSQL = strSQL & "[YMark],"
        strSQL = strSQL & "[PillarModel],"
        strSQL = strSQL & "[PillarMaterial],"
        strSQL = strSQL & "[NCBaseModel],"
        strSQL = strSQL & "[CalcMode],"
        strSQL = strSQL & "[ColumnLoc],"
        strSQL = strSQL & "[Remarks])"
        strSQL = strSQL & " VALUES ("
        strSQL = strSQL & nManagementID.ToString & " ,'"
        strSQL = strSQL & Replace(gDefine.m_pillar.strPillarName, "'", "''") & "' ,"
        ' Marks are stored as numbers: Val turns an empty or non-numeric mark into 0, and Str
        ' gives a non-negative value a leading space, so "3" becomes " 3".
        strSQL = strSQL & Str(Val(gDefine.m_pillar.strXMark)) & " ,"
        strSQL = strSQL & Str(Val(gDefine.m_pillar.strYMark)) & " ,'"
        strSQL = strSQL & Replace(gDefine.m_pillar.strPillarModel, "'", "''") & "' ,'"
        strSQL = strSQL & Replace(gDefine.m_pillar.strPillarMaterial, "'", "''") & "' ,'"
        strSQL = strSQL & Replace(gDefine.m_pillar.strNCBaseModel, "'", "''") & "' ,'"
        ' The mode and location columns receive the same text labels that the column list shows,
        ' not the numeric codes.
        strSQL = strSQL & gDefine.m_strCalcMode(gDefine.m_pillar.nCalcMode) & "' ,'"
        strSQL = strSQL & gDefine.m_strColumnLoc(gDefine.m_pillar.nCalcMode, gDefine.m_pillar.nColumnLoc) & "' ,'"
        strSQL = strSQL & Replace(gDefine.m_pillar.strRemarks, "'", "''") & "' )"
        execSQL(strSQL)
    End Sub

    ''' <summary>
    ''' Shows the NC base dialog and returns its result. When the user confirms, the pillar info is
    ''' reset, the NC model values are reloaded from the master list, the column is stored or
    ''' created, and the grids and text boxes are refreshed.
    ''' </summary>
    Private Function showSelectNCBase() As Boolean
        frmSelectNCBase.subSetForm(Me)
        frmSelectNCBase.ShowDialog()
        showSelectNCBase = frmSelectNCBase.m_bRet
        If frmSelectNCBase.m_bRet Then
            gDefine.m_dirty = True
            gDefine.m_bDataLoaded = True
            gCommon.clearPillarInfo(gDefine.m_pillar)
            gDefine.m_pNCModel.nBaseNumber = 0
            ' nBaseNumber is zeroed first, then the values of the newly chosen base model are read
            ' into m_pNCModel.
            getNCModelValueFromMasterList(gDefine.m_pillar.strNCBaseModel, gDefine.m_pNCModel)
            ' Existence is tested on the ID from before changeColumnListNCBase, which always
            ' receives -1 here and so assigns a new ID whenever the column is missing.
            Dim bExist As Boolean = isExistManagementID(gDefine.m_nManagementID)
            changeColumnListNCBase(bExist, -1)
            If bExist Then
                gCommon.updateDBPillarByID(gDefine.m_nManagementID, 2)  'NCBase，柱脚タブの初期データをSQLに格納
                gCommon.updateDBPillarByID(gDefine.m_nManagementID, 3)  'NCBase，柱脚補助タブの初期データをSQLに格納
            Else
                ' This must follow changeColumnListNCBase, because only that call assigns the new
                ' m_nManagementID used for the insert.
                Call insertNCBaseDBPillarbyID(gDefine.m_nManagementID)
            End If
            ' A new base puts the entry level back to 1, below the level drawPillar needs, until a
            ' pillar is chosen again.
            setCalcEntryLevel(1)
            ' The recalculation runs only when stress input already exists. Without it the grids still
            ' take the column's mode, before a first stress is typed into them.
            If checkExsistStress() Then
                CalculateOneColumn(gDefine.m_nManagementID, True)
            Else
                initDGVGraphList(gDefine.m_pillar.nCalcMode, False)
            End If
            '       GammaXYがコピーしない問題
            setShowGamma(gDefine.m_Env.dGammaCoefficientX, gDefine.m_Env.dGammaCoefficientY)
            '       End GammaXYがコピーしない
            setNCBaseToTextBox()
            ' Column editing is enabled only when the list is not bound to its data source.
            If Not m_bColumnListConectDataSource Then
                enableColumnEdit(2)
            End If
        End If
    End Function

    Private Sub btnNCBase_Click(sender As Object, e As EventArgs) Handles btnNCBase.Click
        showSelectNCBase()
    End Sub

    ''' <summary>
    ''' Opens the pillar dialog. When it is confirmed, section 3 is stored for this column alone or
    ''' for every column in its group, the entry level is set by calculation mode, and the column is
    ''' recalculated and its result cell refreshed.
    ''' </summary>
    Private Sub showSelectPillarDialog()
        Dim dlg As frmSelectPillar
        dlg = New frmSelectPillar
        dlg.subSetForm(Me)
        dlg.ShowDialog()
        If dlg.m_bResult = True Then
            gDefine.m_dirty = True
            If gDefine.m_pillar.strColumnGroup = "" Then
                gCommon.updateDBPillarByID(gDefine.m_nManagementID, 3) 'NCBase，柱脚補助タブの初期データをSQLに格納
            Else
                ' For a grouped column, every column of the group is updated and then all list
                ' stresses are recalculated.
                gCommon.updateDBPillarbyColumnGroup(gDefine.m_pillar.strColumnGroup, 3)
                'NCBase，柱脚補助タブの初期データをSQLに格納
                CalculateAllColumnListStress(True)
            End If
            ' Modes 0 and 2 go to level 3 and mode 1 to level 2. Any other mode leaves the level
            ' unchanged.
            Select Case gDefine.m_pillar.nCalcMode
                Case 0                  'Ⅰ型（鉄骨柱は山形鋼）
                    setCalcEntryLevel(3)
                Case 1                  'Ⅱ（鉄骨柱はチャンネル）
                    setCalcEntryLevel(2)
                Case 2                  'Ⅲ ( Ｉ形鋼)
                    setCalcEntryLevel(3)
            End Select
            CalculateOneColumn(gDefine.m_nManagementID, True)
            changeColumnListPillarResultID(gDefine.m_nManagementID)
            setColumnToTextBox()
        End If
    End Sub

    ''' <summary>
    ''' A pillar can only be chosen after stresses exist, because they decide the
    ''' compression/tension region.
    ''' </summary>
    Private Sub btnPillar_Click(sender As Object, e As EventArgs) Handles btnPillar.Click
        If Not checkExsistStress() Then
            MsgBox("「柱脚部-耐力情報・応力グラフ」で応力の入力を先に行い、" & vbCrLf & "圧縮・引張領域を決定してください。")
            Exit Sub
        End If
        ' A pillar size of 0 means no pillar has been chosen yet. A C/T code of 0 is refused, and
        ' otherwise a standard combination is fetched for the current mode before the dialog
        ' opens.
        If gDefine.m_pillar.dPillarSize = 0 Then
            If (gDefine.m_pillar.nColumnCorT = 0) Then
                MsgBox("圧縮・引張の領域がエラーです。")
                Exit Sub
            End If
            Call gCommon.getStandardCombination(gDefine.m_pillar, gDefine.m_pNCModel, gDefine.m_pillar.nCalcMode, m_bSepCorT)
        End If
        showSelectPillarDialog()
    End Sub

    ''' <summary>
    ''' Stores section 4 after the base beam dialog, for one column or its whole group, then always
    ''' moves to entry level 3 and recalculates.
    ''' </summary>
    Private Sub btnBaseInfo_Click(sender As Object, e As EventArgs) Handles btnBaseInfo.Click
        Dim dlg As frmSelectBaseBeam
        dlg = New frmSelectBaseBeam
        dlg.subSetForm(Me)
        dlg.ShowDialog()
        If dlg.m_bResult = True Then
            gDefine.m_dirty = True
            If gDefine.m_pillar.strColumnGroup = "" Then
                gCommon.updateDBPillarByID(gDefine.m_nManagementID, 4)
            Else
                gCommon.updateDBPillarbyColumnGroup(gDefine.m_pillar.strColumnGroup, 4)
                'Columnテーブルの背景色を変えるため
                CalculateAllColumnListStress(True)
            End If

            setCalcEntryLevel(3)
            CalculateOneColumn(gDefine.m_nManagementID, True)
            changeColumnListPillarResultID(gDefine.m_nManagementID)
            setBaseBeamToTextBox()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the pressed cell in g_nNCBaseRow/g_nNCBaseClm, because the double-click handler reads
    ''' these globals and not its own event arguments. A header press stores -1.
    ''' </summary>
    Private Sub dgvNCBaseGraphList_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvNCBaseGraphList.CellMouseDown
        Dim nSelectedRow As Integer
        Dim nSelectedClm As Integer
        nSelectedRow = e.RowIndex
        nSelectedClm = e.ColumnIndex
        g_nNCBaseRow = nSelectedRow
        g_nNCBaseClm = nSelectedClm
    End Sub

    ''' <summary>
    ''' Stops with an error when IsCurrentColumnSetAll reports 1. Otherwise it reruns the support
    ''' calculation only if symmetry, short-term or ultimate calculation is switched on. The row
    ''' argument is not read.
    ''' </summary>
    Private Sub showColumnList(ByVal nRow As Integer)
        Dim nRet As Integer
        nRet = IsCurrentColumnSetAll()
        If nRet = 1 Then
            ColumnListClickError()
            Exit Sub
        End If
        If gDefine.m_Env.bSymmetry Or gDefine.m_Env.gbooShortCalucFlag Or gDefine.m_Env.gbooUltimateCalucFlag Then
            Call doCalcSupport()
        End If
    End Sub

    ''' <summary>
    ''' Handles a double-click on a result cell of either graph grid; nDGV is 1 for the NC base grid
    ''' and 2 for the pillar grid. Graph arrays are indexed three below grid rows, so grid row 5
    ''' reads array row 2.
    ''' </summary>
    Private Sub dgvDoubleClick( _
                                nDGV As Integer, _
                                ByRef objDGV As DataGridView, _
                                ByRef objGraphList As String(,), _
                                nDGVRow As Integer, _
                                nDGVClm As Integer)
        Dim nRow As Integer = 0
        Dim nChar As Integer = 0
        Dim sVal As String
        Dim dNCStress As Double
        Dim dRCStress As Double
        Dim dTS As Double
        Dim dTCP As Double

        nRow = nDGVRow - 3
        If nDGVRow >= 0 And nDGVClm = C_CLMRESRC_B Then
            ' The cell text is read before the slab dialog opens, so the OK-A warning depends on
            ' the value as it was when clicked.
            sVal = objDGV.Rows(nDGVRow).Cells(nDGVClm).Value
            Call getEachShearStrength(objGraphList, nRow, dNCStress, dRCStress, dTS, dTCP)
            nChar = getShearStrengthLoc(nRow)
            ' A negative location from getShearStrengthLoc means no slab dialog is shown for this
            ' row.
            If nChar >= 0 Then
                frmFloorSlab.initForm(nDGV, dNCStress, dRCStress, dTS, dTCP, gDefine.m_nManagementID, nChar)
                frmFloorSlab.ShowDialog()
                If frmFloorSlab.bResult Then
                    showColumnList(gDefine.m_nSelectedRow)
                End If
            End If
            If sVal = "OK-A" Then
                frmJutOutWarnning.ShowDialog()
            End If
        End If
    End Sub

    Private Sub dgvNCBaseGraphList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvNCBaseGraphList.CellDoubleClick
        dgvDoubleClick(1, dgvNCBaseGraphList, gDefine.m_sArrOneColumnNCBaseGraphList, g_nNCBaseRow, g_nNCBaseClm)
    End Sub

    ''' <summary>
    ''' Records scroll position, current cell, sort column and order, and selected rows, so the grid
    ''' can be put back after it is reloaded. Rows are recorded by index, so after a reload they
    ''' match by position, not by content.
    ''' </summary>
    Private Function SaveGridState(dgv As DataGridView) As DataGridViewState
        Dim state As New DataGridViewState()

        ' 現在の表示位置を保存
        state.FirstDisplayedRowIndex = dgv.FirstDisplayedScrollingRowIndex
        state.FirstDisplayedColumnIndex = dgv.FirstDisplayedScrollingColumnIndex

        ' 現在カーソルがあるセル
        If dgv.CurrentCell IsNot Nothing Then
            state.CurrentRowIndex = dgv.CurrentCell.RowIndex
            state.CurrentColumnIndex = dgv.CurrentCell.ColumnIndex
        End If

        ' ソート状態
        If dgv.SortedColumn IsNot Nothing Then
            state.SortColumnName = dgv.SortedColumn.Name
            state.SortOrder = dgv.SortOrder
        End If

        ' 選択行
        For Each row As DataGridViewRow In dgv.SelectedRows
            state.SelectedRowIndexes.Add(row.Index)
        Next

        Return state
    End Function

    ''' <summary>
    ''' Puts a saved state back in a fixed order. Sorting comes first so the saved indexes refer to
    ''' the sorted order, selection and current cell come next, and scrolling comes last so it
    ''' overrides any scrolling caused by moving the current cell. Indexes out of range are skipped
    ''' and failures are ignored.
    ''' </summary>
    Private Sub RestoreGridState(dgv As DataGridView, state As DataGridViewState)
        If state Is Nothing Then Exit Sub

        ' ソート状態の復元
        If state.SortColumnName <> "" AndAlso dgv.Columns.Contains(state.SortColumnName) Then
            Dim col = dgv.Columns(state.SortColumnName)
            If col.SortMode <> DataGridViewColumnSortMode.NotSortable Then
                Dim direction = If(state.SortOrder = SortOrder.Ascending, ListSortDirection.Ascending, ListSortDirection.Descending)
                Try
                    dgv.Sort(col, direction)
                Catch ex As Exception
                    ' ソート失敗時は何もしない
                End Try
            End If
        End If

        ' 選択行の復元
        dgv.ClearSelection()
        ' Saved indexes that no longer exist after a reload, for example because rows were
        ' removed, are skipped.
        For Each idx In state.SelectedRowIndexes
            If idx >= 0 AndAlso idx < dgv.RowCount Then
                dgv.Rows(idx).Selected = True
            End If
        Next

        ' セルカーソル位置の復元
        If state.CurrentRowIndex >= 0 AndAlso state.CurrentRowIndex < dgv.RowCount AndAlso
       state.CurrentColumnIndex >= 0 AndAlso state.CurrentColumnIndex < dgv.ColumnCount Then
            Try
                dgv.CurrentCell = dgv.Rows(state.CurrentRowIndex).Cells(state.CurrentColumnIndex)
            Catch ex As Exception
                ' 無視
            End Try
        End If

        ' スクロール位置の復元
        Try
            If state.FirstDisplayedRowIndex >= 0 AndAlso state.FirstDisplayedRowIndex < dgv.RowCount Then
                dgv.FirstDisplayedScrollingRowIndex = state.FirstDisplayedRowIndex
            End If
            If state.FirstDisplayedColumnIndex >= 0 AndAlso state.FirstDisplayedColumnIndex < dgv.ColumnCount Then
                dgv.FirstDisplayedScrollingColumnIndex = state.FirstDisplayedColumnIndex
            End If
        Catch ex As Exception
            ' 無視
        End Try
    End Sub


    ''' <summary>
    ''' Reformats an edited NC base graph cell to two decimals and pushes a changed value through
    ''' the support calculation. In mode 2 the value is mirrored into the pillar grid, and a bound
    ''' column list is reloaded from the database.
    ''' </summary>
    Private Sub dgvNCBaseGraphList_CellEndEdit( _
            sender As Object, _
            e As System.Windows.Forms.DataGridViewCellEventArgs _
            ) Handles dgvNCBaseGraphList.CellEndEdit

        Dim nRow As Integer
        Dim nClm As Integer
        ' The list state is taken before anything else, because the database reload below rebuilds
        ' dgvColumnList.
        Dim stateBefore = SaveGridState(dgvColumnList)
        Call getSelectedCell(dgvNCBaseGraphList, nClm, nRow)

        '******************************************************************
        ': 処理名 :NC基礎応力グラフセル編集後変換処理
        ':
        ': 機能   :NC基礎応力グラフ編集後(非ReadOnlyセル)、
        ':       : 入力値を数値に変換後小数点2位まで表示
        ':       : 入力値がExcelで作成した応力値と異なる場合、
        ':       : 柱脚部応力情報・グラフタブグリッドに変化量反映
        ':       : 併せて基礎応力グラフタブグリッドに変化量反映
        ':
        'NC基礎応力グラフグループボックススタイル取得
        If Not dgvNCBaseGraphList(nClm, nRow).ReadOnly Then

            Dim strValue As String = dgvNCBaseGraphList(nClm, nRow).Value

            ' Blank input is left as typed. Any other input goes through Val, so "1.5" becomes
            ' "1.50" and non-numeric text becomes "0.00".
            If strValue <> "" Then
                'グリッド入力値を数値に変換後、文字列調整
                dgvNCBaseGraphList(nClm, nRow).Value = Val(strValue).ToString("0.00")
                'グリッド元値と変換値と異なる場合反応
                If dgvNCBaseGraphList(nClm, nRow).Value <> m_sArrOneColumnNCBaseGraphList(nClm - 3, nRow - 3) Then
                    Call UpdateSIwithSupport(dgvNCBaseGraphList, 1)

                    '柱応力グラフタブ，基礎応力グラフタブは接続されているため、夫々のグリッドに反映する
                    If m_pillar.nCalcMode = 2 Then
                        ' 追加 2024/01/16 ============================================================================
                        ' Ｉ形鋼選択時の場合、NC基礎応力グラフ（「基礎梁の断面力」のスタブグリッド）内の数値が変化した場合、
                        ' 柱脚部応力情報　グラフグリッドにも自動に反映あれかし
                        dgvPillarGraphList(nClm, nRow).Value = Val(strValue).ToString("0.00")
                        Call UpdateSIwithSupport(dgvPillarGraphList, 2)
                    End If
                    If m_bColumnListConectDataSource Then
                        ' The selected row index is held across the reload, because
                        ' showDGVColumnListFromDBPillarList may change m_nSelectedRow. It is then
                        ' reapplied before the grid state is restored.
                        Dim nSelectedRow As Integer = m_nSelectedRow
                        Call updateDBPillarByID(m_nManagementID, 7)
                        Call showDGVColumnListFromDBPillarList(m_nSelectedRow)
                        m_nSelectedRow = nSelectedRow
                        Call changeDGVColumnListRow(m_nSelectedRow, False)
                        RestoreGridState(dgvColumnList, stateBefore)
                    End If
                End If
            End If
        End If
        ' Lets pending window messages run so the reformatted cells and the reloaded list repaint
        ' before the handler returns.
        DoEvents()
    End Sub

    Private Sub picAnchor01_Click(sender As Object, e As EventArgs)
        Dim dlg As frmImage
        dlg = New frmImage
        dlg.Text = "立上り筋毎の付着長さ"
        dlg.picAnchor.Image = picAnchor01.Image
        dlg.ShowDialog()
    End Sub

    Private Sub picAnchor02_Click(sender As Object, e As EventArgs)
        Dim dlg As frmImage
        dlg = New frmImage
        dlg.Text = "スタラップ形状の補強筋による効果"
        dlg.picAnchor.Image = picAnchor02.Image
        dlg.picAnchor.Image = My.Resources.anchor04
        dlg.ShowDialog()
    End Sub

    Private Sub btnNCBaseHome_Click(sender As Object, e As EventArgs) Handles btnNCBaseHome.Click
        ' Passes command code 7 to the NC base graph. The zoom buttons pass 1 and 2, and a resize
        ' passes 8.
        ginNCBase.SelectInCommand(picNCBaseGraph, 7)
    End Sub

    Private Sub btnNCBaseRecalc_Click(sender As Object, e As EventArgs) Handles btnNCBaseRecalc.Click
        Call CalculateOneColumn(gDefine.m_nManagementID, True)
    End Sub

    ''' <summary>
    ''' Turns the mouse button into the code the graph objects take: left 1, right 2, middle 3. No
    ''' button or an extra button gives 0, which is what MouseMove sends when no button is held.
    ''' </summary>
    Private Function getMouseButton(e As MouseEventArgs) As Integer
        Dim nButton As Integer
        Select Case e.Button
            Case MouseButtons.Left
                nButton = 1
            Case MouseButtons.Right
                nButton = 2
            Case MouseButtons.Middle
                nButton = 3
        End Select
        getMouseButton = nButton
    End Function

    Private Sub btnNCBaseZoomIn_Click(sender As Object, e As EventArgs) Handles btnNCBaseZoomIn.Click
        ginNCBase.SelectInCommand(picNCBaseGraph, 1)
    End Sub

    Private Sub btnNCBaseZoomOut_Click(sender As Object, e As EventArgs) Handles btnNCBaseZoomOut.Click
        ginNCBase.SelectInCommand(picNCBaseGraph, 2)
    End Sub
    Private Sub picGin_MouseWheel(sender As Object, e As MouseEventArgs) Handles picNCBaseGraph.MouseWheel
        Dim pb As PictureBox
        pb = CType(sender, PictureBox)
        ginNCBase.MouseWheel(pb, e.X, e.Y, e.Delta)
    End Sub

    ''' <summary>
    ''' The cursor changes to the move shape on press and back to the default on release, around the
    ''' drag that the graph object handles.
    ''' </summary>
    Private Sub picNCBaseGraph_MouseDown(sender As Object, e As MouseEventArgs) Handles picNCBaseGraph.MouseDown
        Dim nButton As Integer
        Me.Cursor = Cursors.SizeAll
        nButton = getMouseButton(e)
        ginNCBase.MouseDown(picNCBaseGraph, nButton, e.X, e.Y)
        Call picNCBaseGraph.Focus()
    End Sub

    Private Sub picNCBaseGraph_MouseMove(sender As Object, e As MouseEventArgs) Handles picNCBaseGraph.MouseMove
        Dim nButton As Integer
        nButton = getMouseButton(e)
        ginNCBase.MouseMove(picNCBaseGraph, nButton, e.X, e.Y)
    End Sub

    Private Sub picNCBaseGraph_MouseUp(sender As Object, e As MouseEventArgs) Handles picNCBaseGraph.MouseUp
        Dim nButton As Integer
        Me.Cursor = Cursors.Default
        nButton = getMouseButton(e)
        ginNCBase.MouseUp(picNCBaseGraph, nButton, e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Guarded by m_bShownForm so that layout changes made before the form is shown cause no
    ''' redraw.
    ''' </summary>
    Private Sub picNCBaseGraph_Resize(sender As Object, e As EventArgs)
        If gDefine.m_bShownForm Then
            ginNCBase.SelectInCommand(picNCBaseGraph, 8)
        End If
    End Sub

    Private Sub btnPillarHome_Click(sender As Object, e As EventArgs) Handles btnPillarHome.Click
        ginPillar.SelectInCommand(picPillarGraph, 7)
    End Sub

    Private Sub btnPillarZoomIn_Click(sender As Object, e As EventArgs) Handles btnPillarZoomIn.Click
        ginPillar.SelectInCommand(picPillarGraph, 1)
    End Sub

    Private Sub btnPillarZoomOut_Click(sender As Object, e As EventArgs) Handles btnPillarZoomOut.Click
        ginPillar.SelectInCommand(picPillarGraph, 2)
    End Sub

    Private Sub picPillarGraph_MouseDown(sender As Object, e As MouseEventArgs) Handles picPillarGraph.MouseDown
        Dim nButton As Integer
        Me.Cursor = Cursors.SizeAll
        nButton = getMouseButton(e)
        ginPillar.MouseDown(picPillarGraph, nButton, e.X, e.Y)
        Call picPillarGraph.Focus()
    End Sub

    Private Sub picPillarGraph_MouseMove(sender As Object, e As MouseEventArgs) Handles picPillarGraph.MouseMove
        Dim nButton As Integer
        nButton = getMouseButton(e)
        ginPillar.MouseMove(picPillarGraph, nButton, e.X, e.Y)
    End Sub

    Private Sub picPillar_MouseWheel(sender As Object, e As MouseEventArgs) Handles picPillarGraph.MouseWheel
        Dim pb As PictureBox
        pb = CType(sender, PictureBox)
        ginPillar.MouseWheel(pb, e.X, e.Y, e.Delta)
    End Sub

    Private Sub picPillarGraph_MouseUp(sender As Object, e As MouseEventArgs) Handles picPillarGraph.MouseUp
        Dim nButton As Integer
        Me.Cursor = Cursors.Default
        nButton = getMouseButton(e)
        ginPillar.MouseUp(picPillarGraph, nButton, e.X, e.Y)
    End Sub

    Private Sub picPillarGraph_Resize(sender As Object, e As EventArgs)
        If gDefine.m_bShownForm Then
            ginNCBase.SelectInCommand(picPillarGraph, 8)
        End If
    End Sub

    ''' <summary>
    ''' Stores the line option and recalculates the column, so the graphs are redrawn with the new
    ''' setting.
    ''' </summary>
    Private Sub chkPillarLine_CheckedChanged(sender As Object, e As EventArgs) Handles chkPillarLine.CheckedChanged
        m_bPillarLine = chkPillarLine.Checked
        Call CalculateOneColumn(gDefine.m_nManagementID, True)
    End Sub

    ''' <summary>
    ''' These three option boxes set the same flags that showColumnList checks. m_bShownForm stops
    ''' them from recalculating while their values are set during loading.
    ''' </summary>
    Private Sub chkCalcShortSupport_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcShortSupport.CheckedChanged
        If gDefine.m_bShownForm Then
            m_Env.gbooShortCalucFlag = chkCalcShortSupport.Checked
            doCalcSupport()
        End If
    End Sub

    Private Sub chkCalcFinalSupport_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcFinalSupport.CheckedChanged
        If gDefine.m_bShownForm Then
            m_Env.gbooUltimateCalucFlag = chkCalcFinalSupport.Checked
            doCalcSupport()
        End If
    End Sub

    Private Sub chkSymmetriy_CheckedChanged(sender As Object, e As EventArgs) Handles chkSymmetriy.CheckedChanged
        If gDefine.m_bShownForm Then
            m_Env.bSymmetry = chkSymmetriy.Checked
            doCalcSupport()
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being cleared as well as the one being set. Only the
    ''' checked sender recalculates, so a direction switch runs the calculation once. Checked is
    ''' read late-bound from Object.
    ''' </summary>
    Private Sub changeColumnDirect(ByVal sender As Object)
        If gDefine.m_bShownForm Then
            If sender.Checked Then
                CalculateOneColumn(gDefine.m_nManagementID, True)
            End If
        End If
    End Sub

    Private Sub rdoDirectX_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDirectX.CheckedChanged
        changeColumnDirect(sender)
    End Sub

    Private Sub rdoDirectY_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDirectY.CheckedChanged
        changeColumnDirect(sender)
    End Sub

    Private Sub rdoPillarDirectX_CheckedChanged(sender As Object, e As EventArgs) Handles rdoPillarDirectX.CheckedChanged
        changeColumnDirect(sender)
    End Sub

    Private Sub rdoPillarDirectY_CheckedChanged(sender As Object, e As EventArgs) Handles rdoPillarDirectY.CheckedChanged
        changeColumnDirect(sender)
    End Sub

    ''' <summary>
    ''' Enter commits the current column list edit, and pending messages are then processed so the
    ''' list repaints.
    ''' </summary>
    Private Sub txtColumnInfo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtColumnInfo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call settleColumnListEditting()
            DoEvents()
        End If
    End Sub

    Private Sub txtColumnInfo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtColumnInfo.KeyPress
        noBeepCheck(e)
    End Sub

    Private Sub btnShowSendanExpAnc_Click(sender As Object, e As EventArgs)
        ' The file name is relative, so it is resolved against the current working directory and
        ' opened by its associated application.
        Call shellOpen("せん断耐力説明.pdf")
    End Sub

    Private Sub btnShowCalcFlow_Click(sender As Object, e As EventArgs) Handles btnShowCalcFlow.Click
        Call shellOpen("定着計算フロー.pdf")
    End Sub

    Private Sub btnShowMageExpRc_Click(sender As Object, e As EventArgs) Handles btnShowMageExpRc.Click
        Call shellOpen("曲げ耐力説明.pdf")
    End Sub

    Private Sub btnShowSendanExpRc_Click(sender As Object, e As EventArgs) Handles btnShowSendanExpRc.Click
        Call shellOpen("せん断耐力説明.pdf")
    End Sub

    ''' <summary>
    ''' Every user delete from the column list is cancelled, so rows leave the list only through
    ''' code.
    ''' </summary>
    Private Sub dgvColumnList_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles dgvColumnList.UserDeletingRow
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Uses the row and column recorded by dgvPillarGraphList_CellMouseDown, with grid code 2 and
    ''' the pillar graph array.
    ''' </summary>
    Private Sub dgvPillarGraphList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPillarGraphList.CellDoubleClick
        dgvDoubleClick(2, dgvPillarGraphList, gDefine.m_sArrOneColumnPillarGraphList, g_nPillarRow, g_nPillarClm)
    End Sub

    Private Sub dgvPillarGraphList_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvPillarGraphList.CellMouseDown
        Dim nSelectedRow As Integer
        Dim nSelectedClm As Integer
        nSelectedRow = e.RowIndex
        nSelectedClm = e.ColumnIndex
        g_nPillarRow = nSelectedRow
        g_nPillarClm = nSelectedClm
    End Sub

    ''' <summary>
    ''' Does the same formatting and change test as the NC base grid, against the pillar array, with
    ''' grid code 2. It writes no mirror and no database update, and it saves no list state.
    ''' </summary>
    Private Sub dgvPillarGraphList_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPillarGraphList.CellEndEdit
        Dim nRow As Integer
        Dim nClm As Integer
        Call getSelectedCell(dgvPillarGraphList, nClm, nRow)
        If Not dgvPillarGraphList(nClm, nRow).ReadOnly Then
            Dim strValue As String = dgvPillarGraphList(nClm, nRow).Value
            If strValue <> "" Then
                dgvPillarGraphList(nClm, nRow).Value = Val(strValue).ToString("0.00")
                If dgvPillarGraphList(nClm, nRow).Value <> m_sArrOneColumnPillarGraphList(nClm - 3, nRow - 3) Then
                    Call UpdateSIwithSupport(dgvPillarGraphList, 2)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the anchor picture enlarged in its own dialog, under a fixed caption.
    ''' </summary>
    Private Sub picAnchor01_Click_1(sender As Object, e As EventArgs) Handles picAnchor01.Click
        Dim dlg As frmImage
        dlg = New frmImage
        dlg.Text = "立上り筋毎の付着長さ"
        dlg.picAnchor.Image = picAnchor01.Image
        dlg.ShowDialog()
    End Sub
End Class
