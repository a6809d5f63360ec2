Imports AlroLin

''' <summary>The column list jobs: edit mode, add, copy, delete, cell edits and recalculation, from the menu and the list.</summary>
Public Class ColumnListTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh ModalAnswers per test: xUnit builds a new instance of the class for each test and
    ''' calls Dispose after it, so replies queued in one test cannot reach the next.
    ''' </summary>
    Private ReadOnly m_answers As New ModalAnswers

    Public Sub Dispose() Implements IDisposable.Dispose
        m_answers.Dispose()
    End Sub

    ''' <summary>
    ''' Opens (ファイル → 開く) three columns with stresses and pedestal data, X labels XA, XB and Y
    ''' labels YA, YB; list rows: C1 赤1 (X1,Y1), C3 青 (X1,Y2), C2 赤2 (X2,Y1).
    ''' </summary>
    Private Function Doc() As frmMain
        ' The document is loaded through the real Open menu handler on the shown main form, so it
        ' goes through the same reading and list building a user triggers.
        Dim frm = TestApp.Show()
        ' EntryCounter=3 must match the three columns written below, each with keys indexed 1 to
        ' 3.
        Dim lines As New List(Of String) From {"[FileInfo]", "FileDate=2024/04/01", "[File Version]", "FileVersion=3.6", "[Baseplate Info]", "EntryCounter=3"}
        For i As Integer = 1 To 3
            ' Per column i the lookups give C1 at (X1,Y1), C2 at (X2,Y1) and C3 at (X1,Y2),
            ' CalcMode 0, 1 and 2, and MSx 40, 80 and 120, so every column's stress differs; C3
            ' sits on X1, which puts it above C2 in the list.
            For Each s As String In {"PillarName=C" & i, "XMark=" & {1, 2, 1}(i - 1), "YMark=" & {1, 1, 2}(i - 1), "CalcMode=" & i - 1, "ColumnLoc=" & {0, 0, 2}(i - 1),
                                     "PillarModel=□-300x300x9", "PillarMaterial=BCR295", "NCBaseModel=PS-300-4-24", "CorT=圧縮", "ColumnGroup=", "JutOutLength=0",
                                     "RCPillarSize=600", "RCPillarMinimumSize=550", "ReinforcementRadius=22", "ReinforcementNumberX=4", "ReinforcementNumberY=4",
                                     "ReinforcementMaterial=SD345", "HoopRadius=13", "HoopNumberX=2", "HoopNumberY=2", "HoopMaterial=SD295", "HoopPitch=100",
                                     "FootingbeamRadius=25", "FootingbeamMaterial=SD345", "FootingbeamNum=4", "BaseStirDiameter=13", "BaseStirMaterial=SD295",
                                     "BaseStirNum=2", "BaseStirPitch=200", "caseHandbook=1", "caseHandbookBase=1", "NLx=300", "MLx=10", "QLx=5", "NSx=300", "MSx=" & 40 * i, "QSx=30"}
                ' Each string holds a single '=', so only the key gets its index: for i = 2,
                ' "MSx=80" becomes "MSx[2]=80".
                lines.Add(s.Replace("=", "[" & i & "]="))
            Next
        Next
        ' MarkLabel[n] names mark n + 1: mark 1 shows XA and YA, and mark 2 shows XB and YB, as
        ' the label assertions in TextNumberAndLabelCellsAreEditedInPlace confirm.
        lines.AddRange({"[Label_X]", "MarkLabel[0]=XA", "MarkLabel[1]=XB", "[Label_Y]", "MarkLabel[0]=YA", "MarkLabel[1]=YB"})
        ' The same temp path is used on every call, so each test overwrites the file, and
        ' ClickedRowBecomesCurrentAndTakesTheEdit can reopen it by that name.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "columnlist.ncp")
        File.WriteAllLines(strFile, lines, Text.Encoding.GetEncoding("shift_jis"))
        ' The path is queued before the menu click, so the file dialog that Open shows takes it as
        ' its reply.
        m_answers.Answer(strFile)
        TestApp.Invoke(frm, "mnuFileOpen_Click", frm, EventArgs.Empty)
        ' The list follows only clicks that change its selection: row 1, then row 0, as after a fresh start.
        Click(frm, 1, 5)
        Click(frm, 0, 5)
        Return frm
    End Function

    ''' <summary>
    ''' Clicks (or double-clicks) a cell of the column list. The list's own mouse handling selects
    ''' the row; CellMouseDown, which .NET raises before the selection and Mono after it, goes first.
    ''' </summary>
    Private Shared Sub Click(frm As frmMain, r As Integer, c As Integer, Optional bDouble As Boolean = False)
        Dim g = frm.dgvColumnList
        ' The point is 5 px inside the cell's displayed rectangle, so the grid's own hit test
        ' lands on column c of row r.
        Dim rc As Rectangle = g.GetCellDisplayRectangle(c, r, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + 5, rc.Y + 5, 0)
        ' The handler is invoked by hand before the grid's mouse methods, which fixes the order
        ' that .NET gives on every platform.
        TestApp.Invoke(frm, "dgvColumnList_CellMouseDown", g, New DataGridViewCellMouseEventArgs(c, r, 5, 5, e))
        ' The protected OnMouseDown and OnMouseUp are called so the row is selected by the grid's
        ' own mouse code, not by setting CurrentCell.
        TestApp.Invoke(g, "OnMouseDown", e)
        TestApp.Invoke(g, "OnMouseUp", e)
        ' The double-click handler runs only after the row is selected, as it does after a real
        ' double-click.
        If bDouble Then TestApp.Invoke(frm, "dgvColumnList_CellDoubleClick", g, New DataGridViewCellEventArgs(c, r))
    End Sub

    Private Shared Function Cells(g As DataGridView, r As Integer) As String()
        ' Every cell of the row as text, with DBNull made empty, so whole rows compare as string
        ' arrays.
        Return g.Rows(r).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(IsDBNull(c.Value), "", c.Value))).ToArray()
    End Function

    Private Shared Function Stored(strField As String, nID As Integer) As String
        ' Reads one field of a column straight from Tm_PillarList by its ManagementID, and
        ' appending "" turns a Nothing result into "".
        Return mdlDB.execSQLScalar("SELECT " & strField & " FROM Tm_PillarList WHERE ManagementID = " & nID) & ""
    End Function

    <Fact>
    Public Sub EditModeRebuildsTheListAndGivesItBack()
        Dim frm = Doc()
        Dim g = frm.dgvColumnList
        ' Row 1 is C3, the file's third column, so its ManagementID is 3.
        Click(frm, 1, 5)
        Dim strRow() As String = Cells(g, 1)
        ' In edit mode the grid is unbound and takes a new-row placeholder: 3 columns plus 1 gives
        ' 4 rows.
        frm.mnuEditColumnEdit.PerformClick()
        Assert.Null(g.DataSource)
        Assert.Equal("柱の編集の解除(&E)", frm.mnuEditColumnEdit.Text)
        Assert.True(frm.mnuEditColumnCopy.Enabled And frm.mnuEditColumnDelete.Enabled And g.AllowUserToAddRows)
        Assert.Equal(4, g.Rows.Count)
        ' The row's content and the current ID must come through both rebuilds unchanged.
        Assert.Equal(strRow, Cells(g, 1))
        Assert.Equal(3, gDefine.m_nManagementID)
        frm.mnuEditColumnEdit.PerformClick()
        Assert.IsType(Of BindingSource)(g.DataSource)
        Assert.Equal("柱の編集(&E)", frm.mnuEditColumnEdit.Text)
        Assert.False(frm.mnuEditColumnCopy.Enabled Or frm.mnuEditColumnDelete.Enabled Or g.AllowUserToAddRows)
        Assert.Equal(strRow, Cells(g, 1))
        Assert.Equal(3, gDefine.m_nManagementID)
    End Sub

    <Fact>
    Public Sub ClickedRowBecomesCurrentAndTakesTheEdit()
        Dim frm = Doc()
        Dim g = frm.dgvColumnList
        ' The list opened again while another row was current: the first row is current, and its own cell is edited.
        Click(frm, 2, 5)
        m_answers.Answer(Path.Combine(Path.GetTempPath(), "columnlist.ncp"))
        TestApp.Invoke(frm, "mnuFileOpen_Click", frm, EventArgs.Empty)
        ' The double-click on the name cell (column 5) opens the text editor, prefilled with the
        ' current row's name.
        Click(frm, 0, 5, True)
        Assert.Equal("C1", frm.txtColumnInfo.Text)
        frm.txtColumnInfo.Text = "K1"
        ' Enter commits the name to the grid cell and to the stored row of ID 1 at the same time.
        TestApp.Invoke(frm, "txtColumnInfo_KeyDown", frm.txtColumnInfo, New KeyEventArgs(Keys.Enter))
        Assert.Equal({"K1", "K1"}, {Cells(g, 0)(5), Stored("PillarName", 1)})
        ' In edit mode the new row, once picked, gives way to the row clicked next.
        frm.mnuEditColumnEdit.PerformClick()
        ' Row 3 is the new-row placeholder, and row 1 is C3.
        Click(frm, 3, 5)
        Click(frm, 1, 5)
        Assert.Equal(3, gDefine.m_nManagementID)
        ' Distinct over the rows of the selected cells proves that nothing in the placeholder
        ' stays selected.
        Assert.Equal({1}, g.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct())
    End Sub

    <Fact>
    Public Sub LeavingEditModeWithTheNewRowCurrentTakesTheLastColumn()
        Dim frm = Doc()
        frm.mnuEditColumnEdit.PerformClick()
        Click(frm, 3, 5)
        ' Leaving edit mode while the placeholder is current falls back to the last real row, C2
        ' (ID 2).
        frm.mnuEditColumnEdit.PerformClick()
        Assert.Equal(2, gDefine.m_nManagementID)
        Click(frm, 0, 5)                        ' the list still answers
        Assert.Equal(1, gDefine.m_nManagementID)
        ' Deleting the last column selects the column above it, not the new row.
        frm.mnuEditColumnEdit.PerformClick()
        ' Row 2 is C2, the last real column, so after the delete, C3 (ID 3) above it becomes
        ' current.
        Click(frm, 2, 5)
        m_answers.Answer(DialogResult.Yes)
        frm.mnuEditColumnDelete.PerformClick()
        Assert.Equal(3, gDefine.m_nManagementID)
        frm.mnuEditColumnEdit.PerformClick()
        Assert.IsType(Of BindingSource)(frm.dgvColumnList.DataSource)
        Assert.Equal(3, gDefine.m_nManagementID)
    End Sub

    <Fact>
    Public Sub NewColumnTakesItsFirstStressAfterAnotherMode()
        Dim frm = Doc()
        Click(frm, 2, 5)                        ' C2 赤2
        frm.mnuEditColumnEdit.PerformClick()
        ' C2 (赤2) was current before the placeholder was picked.
        Click(frm, 3, 5)
        m_answers.Answer(New Action(Of Form)(Sub(f) DirectCast(f, frmSelectNCBase).btnOK.PerformClick()))
        TestApp.Invoke(frm, "btnNCBase_Click", frm, EventArgs.Empty)
        ' Cell 8 is the mode, and the new column starts as 赤1, not as C2's 赤2.
        Assert.Equal("赤1", Cells(frm.dgvColumnList, 3)(8))
        ' Stress grid column 3 is X_AxialStressLong: the typed 800 is stored under the new ID 4
        ' and shown again as 800.00.
        GridJobTests.Entry(frm.dgvNCBaseGraphList, 3, 3, "800")
        Assert.Equal("800", mdlDB.execSQLScalar("SELECT X_AxialStressLong FROM Tm_StrengthCaluculationSI WHERE ManagementID = 4") & "")
        Assert.Equal("800.00", frm.dgvNCBaseGraphList(3, 3).Value)
        Assert.StartsWith("OK", frm.dgvNCBaseGraphList(12, 3).Value)     ' M judgement of the typed row
    End Sub

    <Fact>
    Public Sub NewRowTakesTheNextIDAndThePickedBase()
        Dim frm = Doc()
        Dim g = frm.dgvColumnList
        frm.mnuEditColumnEdit.PerformClick()
        Click(frm, 3, 5)
        m_answers.Answer(New Action(Of Form)(Sub(f)
                   With DirectCast(f, frmSelectNCBase)
                       .cmbPillarSize.SelectedIndex = 1     ' 400
                       .cmbNumAnchor.SelectedIndex = 1      ' 8本タイプ
                       .btnOK.PerformClick()
                   End With
               End Sub))
        TestApp.Invoke(frm, "btnNCBase_Click", frm, EventArgs.Empty)
        ' Cells 0 to 8 are the ID, the X mark and label, the Y mark and label, the name, the
        ' model, the base and the mode; only the ID and the base data are filled for a picked
        ' base.
        Assert.Equal({"4", "", "", "", "", "", "□-400x400x12", "PK-400-8-30", "赤1"}, Cells(g, 3).Take(9))
        Assert.Equal({"□-400x400x12", "PK-400-8-30", "赤1"}, {Stored("PillarModel", 4), Stored("NCBaseModel", 4), Stored("CalcMode", 4)})
        ' The added column is followed by a fresh placeholder: 3 columns, the new one and the
        ' placeholder give 5 rows.
        Assert.Equal(5, g.Rows.Count)
        ' Without its pedestal the new column keeps the list in edit mode.
        m_answers.Answer(DialogResult.OK)
        frm.mnuEditColumnEdit.PerformClick()
        ' The refusal message is captured while the OK reply closes it.
        Assert.Equal({"柱型部情報が設定されていません。"}, m_answers.Msgs)
        Assert.Null(g.DataSource)
    End Sub

    <Fact>
    Public Sub CopyAddsTheSameColumnUnderTheNextID()
        Dim frm = Doc()
        Dim g = frm.dgvColumnList
        frm.mnuEditColumnEdit.PerformClick()
        Click(frm, 2, 5)
        ' Cleared first, so the assertion at the end shows that the copy itself marks the document
        ' changed.
        gDefine.m_dirty = False
        frm.mnuEditColumnCopy.PerformClick()
        ' Skip(1) drops the ID cell, the only cell where the copy may differ.
        Assert.Equal(Cells(g, 2).Skip(1), Cells(g, 3).Skip(1))
        Assert.Equal("4", Cells(g, 3)(0))
        Dim dt As DataTable = Nothing
        mdlDB.getDataTable(dt, gDefine.m_da, "t", "SELECT * FROM Tm_PillarList WHERE ManagementID IN (2, 4) ORDER BY ManagementID")
        ' The same check on the stored rows, where the first field is taken to be the ID.
        Assert.Equal(dt.Rows(0).ItemArray.Skip(1), dt.Rows(1).ItemArray.Skip(1))
        Assert.Equal(4, gDefine.m_nManagementID)
        Assert.True(gDefine.m_dirty)
    End Sub

    <Fact>
    Public Sub DeleteAsksThenRemovesTheColumn()
        Dim frm = Doc()
        Dim g = frm.dgvColumnList
        frm.mnuEditColumnEdit.PerformClick()
        Click(frm, 1, 5)
        ' A No reply first: the question is shown, but the grid keeps 3 columns plus the
        ' placeholder and the table keeps 3 rows.
        m_answers.Answer(DialogResult.No)
        frm.mnuEditColumnDelete.PerformClick()
        ' The question names the X and Y marks of C3, the selected row.
        Assert.Equal({"XNo.1, YNo.2柱を削除します。"}, m_answers.Msgs)
        Assert.Equal({4, 3}, {g.Rows.Count, CInt(mdlDB.execSQLScalar("SELECT COUNT(*) FROM Tm_PillarList"))})
        m_answers.Answer(DialogResult.Yes)
        frm.mnuEditColumnDelete.PerformClick()
        ' A Yes reply removes ID 3 from the column table and from both stress tables.
        For Each strTable In {"Tm_PillarList", "Tm_StrengthCaluculationSI", "Tm_StrengthCaluculationSI2"}
            Assert.Equal(0, Val(mdlDB.execSQLScalar("SELECT COUNT(*) FROM " & strTable & " WHERE ManagementID = 3")))
        Next
        ' C2 moves up into row 1 and becomes current.
        Assert.Equal("C2", Cells(g, 1)(5))
        Assert.Equal(2, gDefine.m_nManagementID)
        frm.mnuEditColumnEdit.PerformClick()      ' the removed row must not be left selected
        Assert.Equal({"C1", "C2"}, {Cells(g, 0)(5), Cells(g, 1)(5)})
    End Sub

    <Fact>
    Public Sub TextNumberAndLabelCellsAreEditedInPlace()
        Dim frm = Doc()
        Dim g = frm.dgvColumnList
        ' Column 5 is the name and column 17 the remarks, and both are edited through the same
        ' text box.
        For Each c In {5, 17}
            Click(frm, 0, c, True)
            Assert.True(frm.txtColumnInfo.Visible)
            ' An ASCII apostrophe is typed here, to show the conversion checked below.
            frm.txtColumnInfo.Text = "C'" & c
            TestApp.Invoke(frm, "txtColumnInfo_KeyDown", frm.txtColumnInfo, New KeyEventArgs(Keys.Enter))
            Assert.False(frm.txtColumnInfo.Visible)
        Next
        Assert.Equal({"C’5", "C’17"}, {Cells(g, 0)(5), Cells(g, 0)(17)})      ' quotes made full width
        Assert.Equal({"C’5", "C’17"}, {Stored("PillarName", 1), Stored("Remarks", 1)})
        ' The X mark cell (column 1) is edited through cmbColumnLoc; setting Text alone commits
        ' nothing.
        Click(frm, 0, 1, True)
        frm.cmbColumnLoc.Text = "2"
        Click(frm, 0, 3, True)                  ' the next double-click commits the open edit
        frm.cmbColumnLoc.Text = "2"
        ' A click on another row commits the second open edit.
        Click(frm, 1, 5)
        ' Mark 2 brings in the second labels, XB and YB.
        Assert.Equal({"2", "XB", "2", "YB"}, Cells(g, 0).Skip(1).Take(4))
        Assert.Equal({"2", "2"}, {Stored("XMark", 1), Stored("YMark", 1)})
        ' The reply edits cell (1, 1) of the X label grid and confirms; the assertion below shows
        ' that this cell is the label that row 0's X mark uses.
        m_answers.Answer(New Action(Of Form)(Sub(f)
                   Dim k = DirectCast(f, frmKeyLabelList)
                   k.dgvLabelX(1, 1).Value = "X-2"
                   k.btnOK.PerformClick()
               End Sub))
        ' A double-click on the X label cell (column 2) opens the label list.
        Click(frm, 0, 2, True)
        Assert.Equal("X-2", Cells(g, 0)(2))
    End Sub

    <Fact>
    Public Sub ModeLocationAndGroupAreEditedAndRecalculated()
        Dim frm = Doc()
        Dim g = frm.dgvColumnList
        Click(frm, 0, 8, True)
        Assert.True(frm.cmbColumnCalc.Visible)
        ' Choosing 青 commits at once without Enter, and it also sets the location cell to 一般柱.
        frm.cmbColumnCalc.SelectedItem = "青"
        Assert.Equal({"青", "一般柱"}, Cells(g, 0).Skip(8).Take(2))
        Assert.Equal({"青", "一般柱"}, {Stored("CalcMode", 1), Stored("ColumnLoc", 1)})
        Click(frm, 0, 9, True)
        ' Only two locations are offered.
        Assert.Equal({"一般柱", "独立柱"}, frm.cmbColumnLoc.Items.Cast(Of String))
        frm.cmbColumnLoc.SelectedItem = "独立柱"
        ' Choosing 独立柱 also stores caseHandbook as 2.
        Assert.Equal({"独立柱", "独立柱", "2"}, {Cells(g, 0)(9), Stored("ColumnLoc", 1), Stored("caseHandbook", 1)})
        Click(frm, 0, 15, True)
        ' The group editor shows the mode prefix, and the typed name is stored after it as 青.G.
        Assert.Equal("青.", frm.cmbColumnGroup.Text)
        frm.cmbColumnGroup.Text = "G"
        TestApp.Invoke(frm, "cmbColumnGroup_KeyDown", frm.cmbColumnGroup, New KeyEventArgs(Keys.Enter))
        Assert.Equal({"青.G", "青.G"}, {Cells(g, 0)(15), Stored("ColumnGroup", 1)})
        ' A base change releases the group once the user agrees.
        m_answers.Answer(DialogResult.Yes, New Action(Of Form)(Sub(f) DirectCast(f, frmSelectNCBase).btnOK.PerformClick()))
        ' The double-click on the base cell (column 7) takes both queued replies in order: Yes to
        ' the group question, then OK in the base selector.
        Click(frm, 0, 7, True)
        Assert.Equal({"グループ[青.G]は解除されます。"}, m_answers.Msgs)
        Assert.Equal({"", ""}, {Cells(g, 0)(15), Stored("ColumnGroup", 1)})
    End Sub

    <Fact>
    Public Sub RecalculateRedrawsTheStressGrid()
        Dim frm = Doc()
        Click(frm, 1, 5)
        ' The Q value is kept, so the recalculation can be shown to restore it.
        Dim strQ As String = frm.dgvNCBaseGraphList(5, 3).Value
        ' The axial cell is overwritten and the Q cell blanked in the grid only, with nothing
        ' stored.
        frm.dgvNCBaseGraphList(3, 3).Value = "999"
        frm.dgvNCBaseGraphList(5, 3).Value = ""
        TestApp.Invoke(frm, "btnNCBaseRecalc_Click", frm, EventArgs.Empty)
        ' Recalculation redraws from stored data: the file's 300 comes back as 300.00, and the
        ' blanked Q comes back as before.
        Assert.Equal({"300.00", strQ}, {frm.dgvNCBaseGraphList(3, 3).Value, frm.dgvNCBaseGraphList(5, 3).Value})
    End Sub
End Class
