' Manages the pillar list grid on the main form: switching it between a database-bound view and a
' hand-filled edit view, copying and deleting pillar records, and turning double-clicks on cells
' into in-place edits that are written back to the current pillar. The state shared by these
' routines is the current cell (g_nRowNow, g_nClmNow), the current pillar (m_pillar,
' m_nManagementID), the view mode flag m_bColumnListConectDataSource, and g_bIgnoreThisEvent. That
' flag mutes SelectionChanged while the code moves the selection itself. A double-click opens a
' text box or combo over the cell, and settleColumnListEditting commits it; menu handlers call it
' first so pending edits are saved before other work. changeDGVColumnListRow is the common path
' that makes a row current and recalculates its pillar.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '柱リスト（アイテムは、DGV列番号）｜DGV列番号１から

    Private Sub picAnchor02_Click_1(sender As Object, e As EventArgs) Handles picAnchor02.Click
        ' Opens the stirrup-effect illustration as a modal dialog; the caption is fixed text.
        Dim f As New frmImage
        f.Text = "スタラップ形状の補強筋による効果"
        f.picAnchor.Image = picAnchor02.Image
        f.picAnchor.Image = My.Resources.anchor04
        f.ShowDialog()
    End Sub

    Private Sub mnuHandBookHoopHandbook_Click(sender As Object, e As EventArgs) Handles mnuHandBookHoopHandbook.Click
        ' Commits any open in-grid text or combo edit first, so the handbook hoop-pitch setting is
        ' applied to the edited values.
        Call settleColumnListEditting()

        Call setHoopPitchHandBook()
    End Sub

    ''' <summary>
    ''' Same order as the handbook item: settle pending cell edits, then apply the 100 setting.
    ''' </summary>
    Private Sub mnuHandbookHoop100_Click(sender As Object, e As EventArgs) Handles mnuHandbookHoop100.Click
        Call settleColumnListEditting()

        Call setHoopPitch100()
    End Sub

    ''' <summary>
    ''' Enables or disables both hoop-pitch menu items together, so they cannot differ in state.
    ''' </summary>
    Private Sub enableHandbookMenu(bEnble As Boolean)

        mnuHandBookHoopHandbook.Enabled = bEnble
        mnuHandbookHoop100.Enabled = bEnble

    End Sub
    Private Sub mnuSetting_Click(sender As Object, e As EventArgs) Handles mnuSetting.Click
        ' The hoop-pitch choices can only be changed while no data is loaded; once m_bDataLoaded
        ' is set, they are greyed out each time the Setting menu opens.
        If m_bDataLoaded Then
            enableHandbookMenu(False)
        Else
            enableHandbookMenu(True)
        End If

    End Sub

    ''' <summary>
    ''' Grouping by pillar name is allowed only when every name maps to a single combination of
    ''' model, material, base model and location. The code checks this by comparing the number of
    ''' distinct names with the number of distinct 5-tuples. Example: two rows named C1 with models
    ''' H1 and H2 give 1 vs 2, so False. An empty table gives 0 and is also False.
    ''' </summary>
    Private Function enableGroup() As Boolean
        Dim bEnable As Boolean = False
        Dim sql1 As String = "SELECT COUNT(*) FROM (SELECT DISTINCT [PillarName] FROM [Tm_PillarList])"
        Dim strCount1 As String = execSQLScalar(sql1)
        Dim sql As String = "SELECT COUNT(*) FROM (SELECT DISTINCT [PillarName],[PillarModel],[PillarMaterial],[NCBaseModel],[ColumnLoc] FROM [Tm_PillarList])"
        Dim strCount As String = execSQLScalar(sql)
        If Val(strCount1) > 0 And Val(strCount1) = Val(strCount) Then
            bEnable = True
        End If
        Return bEnable
    End Function


    ''' <summary>
    ''' Rebuilds the group label and standard combination of every pillar record by loading each one
    ''' into m_pillar, changing it and writing it back. It then refreshes the form, and warns when
    ''' grouping was not possible. nMode only selects the wording of that warning: 2 adds that the
    ''' overwrite itself was done.
    ''' </summary>
    Private Sub doCNameGroup(nMode As Integer)
        Dim nManagementID As Integer = m_nManagementID
        'グループ項目を設定
        Dim bEnableGroup As Boolean = enableGroup()

        Dim dtID As DataTable = Nothing
        ' IDs come back in ascending order, so records are rewritten in ID order.
        getDataTable(dtID, m_da, "t_ManagementID", "SELECT [ManagementID] FROM [Tm_PillarList] ORDER BY [ManagementID]")

        m_nCalcEntryLevel = 3
        ' The same ID i is used to load the pillar and to write it back, so each pass updates
        ' the record it has just read. The IDs are read from the list, as they have gaps after a
        ' column is deleted.
        For Each rowID As DataRow In dtID.Rows
            Dim i As Integer = rowID.Item("ManagementID")
            Call getPillarfromDBPillarList(i, m_pillar)
            Dim sColumnGroup As String = ""
            ' When grouping is not allowed or the name is empty, sColumnGroup stays empty and the
            ' write-back clears any old group. Example: calc mode 1, name C1, m_bSepCorT on and
            ' nColumnCorT 2 give "赤2.C1引". Mode 2 never gets the compression/tension suffix, and a
            ' mode outside 0–2 gets the name with no prefix.
            If bEnableGroup And m_pillar.strPillarName <> "" Then
                Select Case m_pillar.nCalcMode
                    Case 0 : sColumnGroup = "赤1."
                    Case 1 : sColumnGroup = "赤2."
                    Case 2 : sColumnGroup = "青."
                End Select
                sColumnGroup = sColumnGroup & m_pillar.strPillarName
                If m_pillar.nCalcMode <> 2 Then
                    If Me.m_bSepCorT = True Then
                        Select Case m_pillar.nColumnCorT
                            Case 1 : sColumnGroup = sColumnGroup & "圧"
                            Case 2 : sColumnGroup = sColumnGroup & "引"
                        End Select
                    End If
                End If
            End If

            ' 標準組み合わせを設定
            getStandardCombination(m_pillar, m_pNCModel, m_pillar.nCalcMode, Me.m_bSepCorT)
            ' Every pillar is switched to handbook case 1, whatever it was before.
            m_pillar.nCaseHandbook = 1
            m_pillar.strColumnGroup = sColumnGroup

            ' The same record is written with codes 3, 4 and 8; these are the parts changed above
            ' (combination, handbook case and group).
            Call updateDBPillarByID(i, 3)
            Call updateDBPillarByID(i, 4)
            Call updateDBPillarByID(i, 8)

        Next

        Call showFrmMessage(False, "")
        Call showStatusMessage("", "control")
        ' The loop left m_pillar holding the last record read, so the pillar that was current on
        ' entry, saved in nManagementID, is recalculated before the text boxes are refilled.
        Call CalculateOneColumn(nManagementID, True)
        Call setColumnToTextBox()
        ' The list is redrawn from the database so that the new group labels show.
        Call showDGVColumnListFromDBPillarList(-1)
        If bEnableGroup = False Then
            Dim sMsg As String = ""
            Select Case nMode
                Case 1 : sMsg = "柱符号でグループ化できませんでした。再定義してください。"
                Case 2 : sMsg = "上書きしましたが、柱符号でグループ化できませんでした。再定義してください。"
            End Select
            MsgBox(sMsg)
        End If

    End Sub

    Private Sub btnVBrace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVBrace.Click
        Call frmVBrace.ShowDialog()
    End Sub

    '個別に入力した検討パターン（圧縮のみのとき、圧縮・引張時入力不能を表示）
    Private Sub setDispSetCorT(ByVal bSetCorT As Boolean)

        ' Black text for a design over both compression and tension regions; blue marks the
        ' tension-only assumption.
        If bSetCorT Then
            txtSetCorT.Text = "圧縮・引張領域で設計"
            txtSetCorT.ForeColor = Color.Black
        Else
            txtSetCorT.Text = "引張領域と見なして設計"
            txtSetCorT.ForeColor = Color.Blue
        End If

    End Sub
    Private Sub mnuSettingHoop_MouseEnter(sender As Object, e As EventArgs) Handles mnuSettingHoop.MouseEnter
        ' The checks are refreshed as the pointer enters the menu, so they always match
        ' m_bHoopHandbook and exactly one of the two is checked.
        mnuHandBookHoopHandbook.Checked = m_bHoopHandbook
        mnuHandbookHoop100.Checked = Not m_bHoopHandbook
    End Sub

    Private Function getMaxManagementID() As Integer
        ' Used by the copy to take the next ID as max + 1. For example, with IDs 3, 7 and 12 the
        ' copy gets 13, so IDs freed by earlier deletions in the middle are not reused.
        Dim sql1 As String = "SELECT MAX(ManagementID) FROM [Tm_PillarList] "
        Return Val(execSQLScalar(sql1))
    End Function

    Private Sub enableColumnEdit(nEnable As Integer)

        ' 0 disables edit, copy and delete. 1 is the bound view, with only "edit" available. 2 is
        ' edit mode, where the same item reads as "cancel edit" and copy and delete are enabled.
        ' Any other value leaves the menus as they are.
        Select Case nEnable
            Case 0
                mnuEditColumnEdit.Enabled = False
                mnuEditColumnCopy.Enabled = False
                mnuEditColumnDelete.Enabled = False
            Case 1
                mnuEditColumnEdit.Enabled = True
                mnuEditColumnEdit.Text = "柱の編集(&E)"
                mnuEditColumnCopy.Enabled = False
                mnuEditColumnDelete.Enabled = False
            Case 2
                mnuEditColumnEdit.Enabled = True
                mnuEditColumnEdit.Text = "柱の編集の解除(&E)"
                mnuEditColumnCopy.Enabled = True
                mnuEditColumnDelete.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Switches the grid to edit mode. It drops the DataSource and adds one unbound row per pillar
    ''' from q_PillarList, sorted by XMark then YMark, which lets rows be removed directly by the
    ''' delete handler. g_bIgnoreThisEvent stays set while rows are added so the grid's selection
    ''' events do nothing.
    ''' </summary>
    Private Sub ColumnEditSTART()

        Dim nSelectedRow As Integer = g_nRowNow
        Dim dtPillarList As DataTable = Nothing
        Dim tmpRow As DataGridViewRow
        g_bIgnoreThisEvent = True
        dgvColumnList.DataSource = Nothing

        Call initColumnListHeader()

        Dim sSql As String = " SELECT * FROM q_PillarList ORDER BY [Tm_PillarList].[XMark],[Tm_PillarList].[YMark]"
        Call getDataTable(dtPillarList, m_da, "t_PillarList", sSql)

        '柱リストにカラムを設定
        For i As Integer = 0 To dtPillarList.Rows.Count - 1
            tmpRow = New DataGridViewRow()
            tmpRow.CreateCells(dgvColumnList)
            tmpRow.Cells(0).Value = dtPillarList.Rows(i)("ManagementID")
            ' A mark stored as "0" is shown blank in both the X and Y columns.
            If dtPillarList.Rows(i)("XMark") = "0" Then
                tmpRow.Cells(1).Value = ""
            Else
                tmpRow.Cells(1).Value = dtPillarList.Rows(i)("XMark")
            End If
            tmpRow.Cells(2).Value = dtPillarList.Rows(i)("MarkLabelX")
            If dtPillarList.Rows(i)("YMark") = "0" Then
                tmpRow.Cells(3).Value = ""
            Else
                tmpRow.Cells(3).Value = dtPillarList.Rows(i)("YMark")
            End If
            tmpRow.Cells(4).Value = dtPillarList.Rows(i)("MarkLabelY")
            tmpRow.Cells(5).Value = dtPillarList.Rows(i)("PillarName")
            tmpRow.Cells(6).Value = dtPillarList.Rows(i)("PillarModel")
            tmpRow.Cells(7).Value = dtPillarList.Rows(i)("NCBaseModel")
            tmpRow.Cells(8).Value = dtPillarList.Rows(i)("CalcMode")
            tmpRow.Cells(9).Value = dtPillarList.Rows(i)("ColumnLoc")
            tmpRow.Cells(C_CLMCORT).Value = dtPillarList.Rows(i)("CorT")
            tmpRow.Cells(C_CLMRESNC_B).Value = dtPillarList.Rows(i)("NCBendResult")
            tmpRow.Cells(C_CLMRESNC_S).Value = dtPillarList.Rows(i)("NCShearResult")
            tmpRow.Cells(C_CLMRESRC_B).Value = dtPillarList.Rows(i)("RCBendResult")
            tmpRow.Cells(C_CLMRESRC_S).Value = dtPillarList.Rows(i)("RCShearResult")
            tmpRow.Cells(C_CLMGROUP).Value = dtPillarList.Rows(i)("ColumnGroup")
            Dim nJutOutLength As Integer
            ' JutOutLength must be an integer string, or Integer.Parse throws and the fill stops.
            ' Any nonzero length is shown as "有", and zero is shown blank.
            nJutOutLength = Integer.Parse(dtPillarList.Rows(i)("JutOutLength"))
            tmpRow.Cells(16).Value = IIf(nJutOutLength = 0, "", "有")
            tmpRow.Cells(C_CLMREMARK).Value = dtPillarList.Rows(i)("Remarks")
            dgvColumnList.Rows.Add(tmpRow)
        Next i
        Call paintDGVColumnList()
        ' The calculation entry level is raised to 3 only when the remembered row is past the
        ' first one; on row 0 it keeps its previous value.
        If g_nRowNow > 0 Then
            m_nCalcEntryLevel = 3
        End If
        ' The flag is cleared here, then the menus switch to edit-mode wording.
        m_bColumnListConectDataSource = False
        Call enableColumnEdit(2)
        ' The flag must be cleared before this call, because changeDGVColumnListRow returns at
        ' once while it is set. The row index saved on entry is reselected.
        g_bIgnoreThisEvent = False
        Call changeDGVColumnListRow(nSelectedRow)
    End Sub

    ''' <summary>
    ''' Leaves edit mode only when the grid is unbound. It rebinds the list from the database and
    ''' returns the menus to state 1.
    ''' </summary>
    Private Sub ColumnEditEND()
        Dim nSelectedRow As Integer = g_nRowNow
        If m_bColumnListConectDataSource = False Then
            Call showDGVColumnListFromDBPillarList(-1)
            m_bColumnListConectDataSource = True
            Call enableColumnEdit(1)
            ' The rebound list has no new row: with the new row current, the last column is taken.
            Call changeDGVColumnListRow(Math.Min(nSelectedRow, dgvColumnList.RowCount - 1))
        End If

    End Sub
    Private Sub mnuEditColumnEdit_Click(sender As Object, e As EventArgs) Handles mnuEditColumnEdit.Click

        ' Toggling is refused while the current pillar has a base model but no reinforcement
        ' material (state 1).
        If IsCurrentColumnSetAll() = 1 Then
            Call ColumnListClickError()
            Exit Sub
        End If

        ' The same menu item enters or leaves edit mode depending on whether the grid is currently
        ' bound.
        If m_bColumnListConectDataSource = True Then
            Call ColumnEditSTART()
        Else
            Call ColumnEditEND()
        End If
    End Sub

    ''' <summary>
    ''' Builds the column list for the temporary tables used by the copy. It holds ManagementID plus
    ''' 21 DOUBLE columns for each axis prefix X_ and Y_, 43 in all, with a comma only after the X_
    ''' block so the list ends without one. The copy fills these tables with SELECT *, so count,
    ''' order and types must match both strength tables.
    ''' </summary>
    Private Function getStrengthSQL() As String

        Dim [sTop](2) As String
        [sTop](0) = "X_"
        [sTop](1) = "Y_"
        Dim sSQL As String = "ManagementID INT, "
        For i As Integer = 0 To 1
            sSQL &= "[" & [sTop](i) & "AxialStressLong] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "MomentStressLong] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "ShearStressLong] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "AxialStressEarthquake] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "AxialStressEarthquake2] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "MomentStressEarthquake] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "MomentStressEarthquake2] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "ShearStressEarthquake] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "ShearStressEarthquake2] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "AxialStressShort] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "AxialStressShort2] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "MomentStressShort] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "MomentStressShort2] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "ShearStressShort] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "ShearStressShort2] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "AxialStressUltimate] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "AxialStressUltimate2] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "MomentStressUltimate] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "MomentStressUltimate2] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "ShearStressUltimate] DOUBLE, "
            sSQL &= "[" & [sTop](i) & "ShearStressUltimate2] DOUBLE "
            If i = 0 Then
                sSQL &= ", "
            End If
        Next i
        Return sSQL
    End Function
    ''' <summary>
    ''' Reports how completely the current pillar is set: 0 when the base model is empty, 1 when the
    ''' base model is set but the reinforcement material is empty, and 2 when both are set.
    ''' </summary>
    Private Function IsCurrentColumnSetAll() As Integer
        IsCurrentColumnSetAll = 0
        If m_pillar.strNCBaseModel = "" Then
            IsCurrentColumnSetAll = 0
        Else
            If m_pillar.strReinforcementMaterial = "" Then
                IsCurrentColumnSetAll = 1
            Else
                IsCurrentColumnSetAll = 2
            End If
        End If

    End Function
    ''' <summary>
    ''' Duplicates the current pillar under a new ManagementID. The X and Y strength rows are copied
    ''' through temporary tables, then the pillar record is created and its parts written. Only
    ''' fully set pillars (state 2) can be copied.
    ''' </summary>
    Private Sub mnuEditColumnCopy_Click(sender As Object, e As EventArgs) Handles mnuEditColumnCopy.Click

        Dim nBaseManagementID As Integer

        Dim nSetAll As Integer = IsCurrentColumnSetAll()
        If nSetAll = 0 Or nSetAll = 1 Then
            Call ColumnListClickError()
            Exit Sub
        End If

        nBaseManagementID = m_nManagementID
        ' m_nManagementID is switched to the new ID before anything is written, so every later
        ' update and refresh below targets the copy. The source ID is kept in nBaseManagementID.
        m_nManagementID = getMaxManagementID() + 1

        ' Each copy goes create, fill with the source row, renumber, insert back, then drop. The
        ' drop must run, because the next copy issues the same CREATE TABLE. If the source has no
        ' strength row, nothing is inserted.
        execSQL("CREATE TABLE [tmp_item](" & getStrengthSQL() & ")")
        execSQL("INSERT INTO [tmp_item] SELECT * FROM  [Tm_StrengthCaluculationSI] WHERE  [ManagementID] = " & nBaseManagementID.ToString)
        execSQL("UPDATE [tmp_item] SET [ManagementID]  = " & m_nManagementID.ToString)
        execSQL("INSERT INTO [Tm_StrengthCaluculationSI] SELECT * FROM [tmp_item] ")
        execSQL("DROP TABLE [tmp_item] ")

        execSQL("CREATE TABLE [tmp_item2](" & getStrengthSQL() & ")")
        execSQL("INSERT INTO [tmp_item2] SELECT * FROM  [Tm_StrengthCaluculationSI2] WHERE  [ManagementID] = " & nBaseManagementID.ToString)
        execSQL("UPDATE [tmp_item2] SET [ManagementID]  = " & m_nManagementID.ToString)
        execSQL("INSERT INTO [Tm_StrengthCaluculationSI2] SELECT * FROM [tmp_item2] ")
        execSQL("DROP TABLE [tmp_item2] ")

        ' The grid row and the NC base record are created for the new ID before the pillar data is
        ' written to it with the codes below.
        Call changeColumnListNCBase(False, m_nManagementID)
        Call insertNCBaseDBPillarbyID(m_nManagementID)
        Call setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)
        Call setNCBaseToTextBox()
        Call updateDBPillarByID(m_nManagementID, 3)
        ' Only calc mode 1 also writes code 4 and shows the base beam; modes 0 and 2 only set the
        ' entry level.
        Select Case m_pillar.nCalcMode
            Case 1
                Call updateDBPillarByID(m_nManagementID, 4)
                Call setCalcEntryLevel(3)
                Call setBaseBeamToTextBox()
            Case 0, 2
                Call setCalcEntryLevel(3)
        End Select
        Call updateDBPillarByID(m_nManagementID, 5)
        Call updateDBPillarByID(m_nManagementID, 7)
        Call updateDBPillarByID(m_nManagementID, 8)
        Call changeColumnListPillarResultID(m_nManagementID)

        Call setColumnToTextBox()

        ' The new record and strength rows mark the project as changed.
        m_dirty = True

        Exit Sub
    End Sub

    ''' <summary>
    ''' Deletes the selected pillar from the pillar list and from both strength tables. It then
    ''' removes the grid row and moves the selection to a neighbouring row.
    ''' </summary>
    Private Sub mnuEditColumnDelete_Click(sender As Object, e As EventArgs) Handles mnuEditColumnDelete.Click
        Dim nDGVRowNO As Integer
        ' The new row of edit mode is not counted.
        Dim nRowCount As Integer = dgvColumnList.RowCount - 1

        ' With no pillar rows there is nothing to delete.
        If nRowCount < 1 Then
            Exit Sub
        End If

        Call IsCurrentColumnSetAll()

        nDGVRowNO = getnSelectedRow(dgvColumnList)
        ' The ID comes from column 0. The new row, or a cell that is not a number, gives 0, and
        ' nothing is deleted.
        Dim nDelete As Integer = Val(dgvColumnList.Item(0, nDGVRowNO).Value)
        If nDelete = 0 Then
            Exit Sub
        End If

        ' The prompt shows the X and Y marks of the current m_pillar, which is the pillar loaded
        ' for the selected row.
        If MsgBox("XNo." & m_pillar.strXMark & ", YNo." & m_pillar.strYMark & "柱を削除します。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        execSQL("DELETE FROM [Tm_PillarList] WHERE [ManagementID] = " & nDelete.ToString)
        execSQL("DELETE FROM [Tm_StrengthCaluculationSI] WHERE [ManagementID] = " & nDelete.ToString)
        execSQL("DELETE FROM [Tm_StrengthCaluculationSI2] WHERE [ManagementID] = " & nDelete.ToString)

        ' Ignored so that SelectionChanged does not select the row again while it is removed.
        g_bIgnoreThisEvent = True
        dgvColumnList.Rows.RemoveAt(nDGVRowNO)
        g_bIgnoreThisEvent = False
        ' When the last pillar row was deleted, the selection moves up one. Example: 5 pillar rows
        ' (RowCount 6) and deleting index 4 gives nRowCount − 1 = 4, so row 3 is selected.
        If nRowCount - 1 = nDGVRowNO Then
            nDGVRowNO = nDGVRowNO - 1
        End If
        ' More than one row means at least one pillar row remains besides the new row; otherwise
        ' edit, copy and delete are all disabled.
        If dgvColumnList.Rows.Count > 1 Then
            Call changeDGVColumnListRow(nDGVRowNO)
        Else
            Call enableColumnEdit(0)
        End If

        m_dirty = True
        Exit Sub
    End Sub
    Private Sub dgvColumnList_SelectionChanged(sender As Object, e As EventArgs) Handles dgvColumnList.SelectionChanged
        ' Mono raises this also part way through a click, before a whole row is selected.
        If g_bIgnoreThisEvent Or dgvColumnList.SelectedCells.Count < dgvColumnList.ColumnCount Then
            Exit Sub
        End If
        ' With several rows selected (Mono selects the clicked row before it clears the others), the
        ' row of the current cell becomes the current row, else the last one in SelectedCells (Mono
        ' leaves the new row out of SelectedRows).
        For Each dc As DataGridViewCell In Me.dgvColumnList.SelectedCells
            ' Without a cell on the current row, m_nSelectedRow ends as the row of the last cell
            ' enumerated.
            m_nSelectedRow = dc.RowIndex
            If dc.RowIndex = dgvColumnList.CurrentCellAddress.Y Then Exit For
        Next

        ' The chosen row then becomes the current pillar.
        Call selectColumnListOneLine()
    End Sub

    ''' <summary>
    ''' Only the column is recorded here. g_nRowNow is set by the selection code, and the
    ''' double-click handler reads both.
    ''' </summary>
    Private Sub dgvColumnList_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvColumnList.CellMouseDown

        Dim nRow As Integer = e.RowIndex
        Dim nClm As Integer = e.ColumnIndex

        g_nClmNow = nClm
    End Sub

    ''' <summary>
    ''' Opens the editor that fits the double-clicked column. g_bProcessBusy blocks re-entry while a
    ''' dialog or overlay is active. Column 0 (ID), the columns from C_CLMCORT up to the group
    ''' column, and column 16 cannot be edited this way.
    ''' </summary>
    Private Sub dgvColumnListDoubleClicked()

        If g_bProcessBusy Then
            Exit Sub
        End If

        Dim nClm As Integer = g_nClmNow

        Select Case nClm
            Case 0, C_CLMCORT To C_CLMGROUP - 1, 16
                Return
        End Select


        If g_nClmNow < 0 Or g_nRowNow < 0 Then
            Return
        End If

        g_bProcessBusy = True
        ' The cell rectangle is taken so the combo or text box can be placed over the cell.
        Dim rect As Rectangle = dgvColumnList.GetCellDisplayRectangle(g_nClmNow, g_nRowNow, False)
        Dim strGroupName As String
        strGroupName = chkNull(dgvColumnList.Rows(g_nRowNow).Cells(C_CLMGROUP).Value)
        Dim nCalcMode As Integer
        nCalcMode = m_pillar.nCalcMode
        Select Case g_nClmNow
            Case 1, 3
                Call activateCmbColumnInfo(rect, nCalcMode, g_nClmNow)
            Case 2, 4
                Call DoKigouList()
            Case 6, 7   ' 鉄骨柱種類、パターン
                ' Changing model or pattern dissolves the group. On Yes, the group is cleared and
                ' the cell is marked "."; if the base selection dialog then returns False, the old
                ' group is restored in the data and the cell. On No, the dialog still opens and
                ' the group is kept.
                If strGroupName <> "" Then
                    If MsgBox("グループ[" & strGroupName & "]は解除されます。", MsgBoxStyle.YesNo, "計算式の変更") = MsgBoxResult.Yes Then
                        Call changeColumnGroup("", "")
                        dgvColumnList.Rows(g_nRowNow).Cells(C_CLMGROUP).Value = "."
                        If showSelectNCBase() Then

                        Else
                            Call changeColumnGroup(strGroupName, "")
                            dgvColumnList.Rows(g_nRowNow).Cells(C_CLMGROUP).Value = strGroupName
                        End If
                    Else
                        Call showSelectNCBase()
                    End If
                Else
                    Call showSelectNCBase()
                End If
            Case 8  ' 計算式
                If strGroupName <> "" Then
                    ' The "." marker left here tells settleColumnListEditting to build a new group
                    ' name from the chosen calc mode once the combo is committed. Answering No
                    ' opens no editor.
                    If MsgBox("グループ[" & strGroupName & "]は解除されます。", MsgBoxStyle.YesNo, "計算式の変更") = MsgBoxResult.Yes Then
                        Call changeColumnGroup("", "")
                        dgvColumnList.Rows(g_nRowNow).Cells(C_CLMGROUP).Value = "."
                        Call activateCmbColumnInfo(rect, nCalcMode, g_nClmNow)
                    End If
                Else
                    Call activateCmbColumnInfo(rect, nCalcMode, g_nClmNow)

                End If
            Case 9 ' 柱位置
                ' Calc mode 0 has no location choice. Here the group cell is set to "" rather than
                ' ".", so no group name is rebuilt afterwards.
                If nCalcMode = 0 Then
                    Exit Select
                End If
                If strGroupName <> "" Then
                    If MsgBox("グループ[" & strGroupName & "]は解除されます。", MsgBoxStyle.YesNo, "柱位置の変更") = MsgBoxResult.Yes Then
                        Call changeColumnGroup("", "")
                        dgvColumnList.Rows(g_nRowNow).Cells(C_CLMGROUP).Value = ""
                        Call activateCmbColumnInfo(rect, nCalcMode, g_nClmNow)
                    End If
                Else
                    Call activateCmbColumnInfo(rect, nCalcMode, g_nClmNow)

                End If

            Case C_CLMGROUP   ' グループ定義
                Call activateCmbColumnInfo(rect, nCalcMode, g_nClmNow)

            Case 5, C_CLMREMARK
                Call activateTxtColumnInfo(rect)
            Case C_CLMRESNC_B
            Case C_CLMRESRC_B

            Case C_CLMRESNC_S, C_CLMRESRC_S
                ' Only an "NG" shear result opens the slab dialog. getNGShearStrength returns an
                ' index, or a negative value when there is nothing to show. The dialog is given
                ' mode 1 for the NC column and 2 for the RC column, and the list is refreshed only
                ' when it reports a result.
                If CStr(dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value) = "NG" Then
                    Dim nRet As Integer
                    Dim dQd As Double
                    Dim dSt As Double
                    Dim dArm As Double
                    Dim dNum As Double

                    Select Case g_nClmNow
                        Case C_CLMRESNC_S
                            TabControl1.SelectedIndex = 1
                            nRet = getNGShearStrength(m_sArrOneColumnNCBaseGraphList, dQd, dSt, dArm, dNum)
                        Case C_CLMRESRC_S
                            TabControl1.SelectedIndex = 2
                            nRet = getNGShearStrength(m_sArrOneColumnPillarGraphList, dQd, dSt, dArm, dNum)
                    End Select
                    If nRet >= 0 Then
                        frmFloorSlab.initForm(IIf(g_nClmNow = C_CLMRESNC_S, 1, 2), dQd, dSt, dArm, dNum, m_nManagementID, nRet)
                        frmFloorSlab.ShowDialog()
                        If frmFloorSlab.bResult Then
                            Call showColumnList(g_nRowNow)
                        End If
                    End If
                End If

        End Select
        ' Every path, including the early Exit Select for calc mode 0, reaches this reset; only
        ' the early Returns above skip it, and those run before the flag is set.
        g_bProcessBusy = False
        Return
    End Sub

    ''' <summary>
    ''' Commits whichever in-grid editor is open into the grid cell and into the current pillar,
    ''' hides the overlay, and recalculates the pillar. When neither editor is open, it does
    ''' nothing.
    ''' </summary>
    Private Sub settleColumnListEditting()
        If g_bTxtColumnEditing Or g_bCmbColumnEditing Then
            ' ignore event
            g_bIgnoreThisEvent = True
            If g_bTxtColumnEditing Then

                Dim strText As String
                strText = checkTEXT(txtColumnInfo.Text)

                ' Text is filtered by checkTEXT before storage. Only the name and remarks columns
                ' change pillar data; other text columns only update the cell.
                dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value = strText
                Select Case g_nClmNow
                    Case 5
                        Call changeColumnPillarName(strText)
                    Case C_CLMREMARK
                        Call changeColumnRemarks(strText)
                End Select
                txtColumnInfo.Visible = False
                m_dirty = True
            End If

            If g_bCmbColumnEditing Then
                Dim strText As String
                Select Case g_nClmNow
                    Case 1, 3
                        Call changeColumnNumber(cmbColumnLoc.Text, g_nClmNow)
                    Case 8
                        ' The flag is reset before changeColumnCalc so that a -1 seen afterwards
                        ' comes from this change alone.
                        g_resultRCcolumnFixLength = 0
                        Call changeColumnCalc(cmbColumnCalc.Text)
                        dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value = cmbColumnCalc.Text

                        ' The "." marker set when the group was dissolved leads to a new name:
                        ' calc value, ".", pillar name, and, except for 青 with m_bSepCorT on, the
                        ' first character of the CorT cell. Example: 赤1, C1 and a CorT cell
                        ' starting with 圧 give "赤1.C1圧".
                        If dgvColumnList.Rows(g_nRowNow).Cells(C_CLMGROUP).Value = "." Then

                            Dim strGroupnameFromCalc As String
                            strGroupnameFromCalc = dgvColumnList.Rows(g_nRowNow).Cells(C_CLMCALC).Value
                            strGroupnameFromCalc = strGroupnameFromCalc + "." + dgvColumnList.Rows(g_nRowNow).Cells(C_CLMPNAME).Value
                            If dgvColumnList.Rows(g_nRowNow).Cells(C_CLMCALC).Value <> "青" Then
                                If Me.m_bSepCorT = True Then
                                    strText = dgvColumnList.Rows(g_nRowNow).Cells(C_CLMCORT).Value
                                    strGroupnameFromCalc = strGroupnameFromCalc & strText.Substring(0, 1)
                                End If
                            End If
                            dgvColumnList.Rows(g_nRowNow).Cells(C_CLMGROUP).Value = strGroupnameFromCalc
                            Call changeColumnGroup(strGroupnameFromCalc, strGroupnameFromCalc)
                            dgvColumnList.Rows(g_nRowNow).Cells(C_CLMGROUP).Value = strGroupnameFromCalc
                        Else
                        End If
                        ' -1 flags that the fix length came out short. Choice 1 takes the material
                        ' picked in the warning dialog, and choice 2 sets the hook count equal to
                        ' nReinforcementNumberY; the pillar is then written with code 3.
                        If g_resultRCcolumnFixLength = -1 Then
                            Call DoEvents()
                            Call frmWarnShortage.ShowDialog()
                            Select Case frmWarnShortage.m_nResult
                                Case 1
                                    m_pillar.strReinforcementMaterial = frmWarnShortage.cmbReinforcementMaterial.Text
                                Case 2
                                    m_pillar.nHookNum = m_pillar.nReinforcementNumberY
                            End Select
                            Call updateDBPillarByID(m_nManagementID, 3)
                        End If
                    Case 9
                        Call changeColumnLoc(cmbColumnLoc.Text)
                        dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value = cmbColumnLoc.Text
                    Case 15
                        Dim strOrg As String
                        strOrg = dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value
                        ' The group name is normalized and filtered before it replaces the old
                        ' name strOrg, so the cell and the data receive the same text.
                        cmbColumnGroup.Text = checkTEXT(normalizedGroupName(cmbColumnGroup.Text))
                        Call changeColumnGroup(cmbColumnGroup.Text, strOrg)
                        dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value = cmbColumnGroup.Text
                End Select
                cmbColumnCalc.Visible = False
                cmbColumnLoc.Visible = False
                cmbColumnGroup.Visible = False
                m_dirty = True
            End If
            g_bTxtColumnEditing = False
            g_bCmbColumnEditing = False
            ' The flags are cleared before the recalculation so that later selection events are
            ' handled again.
            g_bIgnoreThisEvent = False
            Call CalculateOneColumn(m_nManagementID, True)

        End If
    End Sub
    ''' <summary>
    ''' Makes grid row nRow current. nRow must be within 0 to Rows.Count − 1. With bMoveOnly, only
    ''' the selection moves. Otherwise a pillar row loads and recalculates its pillar, while the new
    ''' row (ID 0) clears the form.
    ''' </summary>
    Private Sub changeDGVColumnListRow(nRow As Integer, Optional ByVal bMoveOnly As Boolean = False)
        If g_bIgnoreThisEvent Then
            Exit Sub
        End If
        If dgvColumnList.Rows.Count <= 0 Then
            Exit Sub
        End If

        ' The flag stops SelectionChanged from running again because of the selection made on the
        ' next lines. The rows selected before are cleared first (Mono keeps them selected).
        g_bIgnoreThisEvent = True
        dgvColumnList.ClearSelection()
        dgvColumnList.Rows(nRow).Selected = True
        m_nSelectedRow = nRow
        g_nRowNow = nRow
        g_bIgnoreThisEvent = False

        If bMoveOnly = True Then
            Exit Sub
        End If
        Dim nMyID As Integer = m_nManagementID
        ' A row with ID 0 is the new row, which has no stored pillar.
        m_nManagementID = ValEx(dgvColumnList.Rows(nRow).Cells(0).Value)
        If m_nManagementID > 0 Then
            m_nCalcEntryLevel = 3
            Call CalculateOneColumn(m_nManagementID, True)
        Else
            ' If the current pillar has no base model, nothing is cleared and the support
            ' calculation below is skipped.
            If IsCurrentColumnSetAll() = 0 Then
                Exit Sub
            End If
            ' Size, text boxes, graph lists and graphs are reset so that nothing from the previous
            ' pillar remains; calc mode 2 also clears the pillar graph list.
            m_pillar.dPillarSize = 0
            Call clearAllTextBox()
            Call initDGVGraphList(m_pillar.nCalcMode, False)
            Call setCalcEntryLevel(0)
            m_nCalcEntryLevel = 0
            Call clearArrayGraphList()
            Call clearStressGraphList(dgvNCBaseGraphList)
            Call subGraphClear(ginNCBase, picNCBaseGraph)
            Select Case m_pillar.nCalcMode
                Case 0
                    Call subGraphClear(ginNCBase, picNCBaseGraph)
                Case 1
                    Call subGraphClear(ginNCBase, picNCBaseGraph)
                Case 2
                    Call subGraphClear(ginNCBase, picNCBaseGraph)
                    Call clearStressGraphList(dgvPillarGraphList)
            End Select

            Call setCalcEntryLevel(0)

            m_strRCAnchorResult = ""
            m_strRCStressResult = ""
        End If
        ' The support calculation runs after loading or clearing whenever symmetry, short-term or
        ' ultimate calculation is switched on in m_Env.
        If m_Env.bSymmetry Or m_Env.gbooShortCalucFlag Or m_Env.gbooUltimateCalucFlag Then
            Call doCalcSupport()
        End If
    End Sub
End Class
