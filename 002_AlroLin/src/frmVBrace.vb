' Edits the V-brace list held in m_pVBraceInfo through a read-only DataGridView. Its first two
' rows are painted as merged headers and rows from index 2 hold braces. Loading copies array
' entries that have both forces into rows, then appends a numbered blank row. CellMouseDown
' records the pressed cell; a single click commits any open edit and presets the counts on a blank
' row, and a double click lays a TextBox or ComboBox over the cell. settleColumnListEditting
' commits edits, recomputes the derived tension or shear cells and appends a blank row once the
' last row is filled, and OK and Print copy the rows back into m_pVBraceInfo.
Option Strict Off
Option Explicit On

Public Class frmVBrace
    ''' <summary>
    ''' Set True only by btnOK_Click and False only by btnCancel_Click; nothing else in this class
    ''' reads it.
    ''' </summary>
    Public m_bResult As Boolean

    ''' <summary>
    ''' Row and column of the last mouse-down cell, or -1 before the first press; the click handlers
    ''' and editor setup read these fields.
    ''' </summary>
    Private g_nBraceRow As Integer = -1
    Private g_nBraceClm As Integer = -1
    ''' <summary>
    ''' Cell that the currently open overlay editor writes back to; set in selectListCell and reset
    ''' to -1 when a double click lands outside the data rows.
    ''' </summary>
    Private g_nRowEdited As Integer = -1
    Private g_nClmEdited As Integer = -1
    ''' <summary>
    ''' True while txtColumnInfo or cmbColumnLoc is shown over a cell with an uncommitted value;
    ''' settleColumnListEditting commits the value and clears both flags.
    ''' </summary>
    Private g_bTxtColumnEditing As Boolean
    Private g_bCmbColumnEditing As Boolean
    ''' <summary>
    ''' Guards selectListCell against re-entry while an editor is being placed.
    ''' </summary>
    Private g_bProcessBusy As Boolean = False
    ''' <summary>
    ''' Grid column indexes. The tension group spans C_TENS to C_TENS+4 (force, count, allowable,
    ''' required number, capacity) and the shear group spans C_SHEAR to C_SHEAR+4 in the same order;
    ''' several methods rely on these offsets.
    ''' </summary>
    Private C_BRACENO As Integer = 0
    Private C_X1 As Integer = 1
    Private C_Y1 As Integer = 2
    Private C_BL As Integer = 3
    Private C_X2 As Integer = 4
    Private C_Y2 As Integer = 5
    Private C_TENS As Integer = 6
    Private C_SHEAR As Integer = 11

    ''' <summary>
    ''' Fixed allowable resistances that calcVBraceCell writes for tension and shear respectively,
    ''' in kN as the column titles state.
    ''' </summary>
    Private C_RESIST_T As Double = 548.8
    Private C_RESIST_S As Double = 364

    ''' <summary>
    ''' m_pVBraceInfo is left as it is, unless Print has already copied the grid into it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' The overlay editors start hidden; only a double click on an editable cell shows one.
    ''' </summary>
    Private Sub frmVBrace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call initVBraceList()
        txtColumnInfo.Visible = False
        cmbColumnLoc.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds the grid in order: title rows, rows from m_pVBraceInfo, then the blank entry row.
    ''' The selected row is reset first so no stale row stays targeted.
    ''' </summary>
    Private Sub initVBraceList()
        g_nBraceRow = -1
        Call setDGVGraphListTitle()
        Call showVBraceDGV()
        Call addVBraceEmptyRow()
        ' RowsAdded also colours rows from index 2; the first data row is coloured here as well.
        Call setDGVBackgroundColor(dgvVBraceList, 2)
    End Sub

    Private Sub cleardgvVBraceList()
        dgvVBraceList.Rows.Clear()
        dgvVBraceList.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Colour codes run from white (1) to dark grey (4); any other value leaves the cell unchanged.
    ''' </summary>
    Private Sub setDGVCellPaint(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer, ByVal nColor As Integer)
        Select Case nColor
            Case 1
                objDGV(nCol, nRow).Style.BackColor = Color.FromArgb(255, 255, 255)
            Case 2
                objDGV(nCol, nRow).Style.BackColor = Color.FromArgb(219, 219, 219)
            Case 3
                objDGV(nCol, nRow).Style.BackColor = Color.FromArgb(192, 192, 192)
            Case 4
                objDGV(nCol, nRow).Style.BackColor = Color.FromArgb(128, 128, 128)
        End Select
    End Sub

    ''' <summary>
    ''' Greys exactly the columns for which selectListCell opens no editor: the separator, the
    ''' tension count and the three derived cells of each group. The shear count stays uncoloured
    ''' because the combo box edits it.
    ''' </summary>
    Public Sub setDGVBackgroundColor(ByRef objDGV As DataGridView, ByVal nRow As Integer)
        Call setDGVCellPaint(objDGV, C_BL, nRow, 2)
        Call setDGVCellPaint(objDGV, C_TENS + 1, nRow, 2)
        For i As Integer = C_TENS + 2 To C_TENS + 4 Step 1
            Call setDGVCellPaint(objDGV, i, nRow, 2)
        Next

        For i As Integer = C_SHEAR + 2 To C_SHEAR + 4 Step 1
            Call setDGVCellPaint(objDGV, i, nRow, 2)
        Next
    End Sub

    ''' <summary>
    ''' Appends the blank entry row, numbered one past the last row. With only the two title rows
    ''' present it gets "1"; if the last row's No. is "4" it gets "5"; a non-numeric No. gives Val
    ''' 0, so "1". Only No. and the separator are filled.
    ''' </summary>
    Private Sub addVBraceEmptyRow()
        Dim strDBData(20) As String
        Dim nVBraceCount As Integer = dgvVBraceList.Rows.Count
        Dim strNum As String = ""
        If nVBraceCount < 3 Then
            strNum = "1"
        Else
            strNum = (Val(dgvVBraceList(C_BRACENO, nVBraceCount - 1).Value) + 1).ToString
        End If
        strDBData(C_BRACENO) = strNum
        strDBData(C_BL) = "-"
        Call addDGVRow(dgvVBraceList, strDBData)
    End Sub

    ''' <summary>
    ''' Presets both counts to "2" when a blank row is first clicked, so the tension count, which
    ''' has no editor, holds a value for calcVBraceCell to read at nClm + 1.
    ''' </summary>
    Private Sub addVBraceRowColumn(ByVal nSelectedRow As Integer)
        dgvVBraceList(C_TENS + 1, nSelectedRow).Value = "2"
        dgvVBraceList(C_SHEAR + 1, nSelectedRow).Value = "2"
    End Sub

    ''' <summary>
    ''' True only when all eight input cells are empty or Nothing; No. and the separator are
    ''' ignored, so the numbered blank row counts as empty.
    ''' </summary>
    Private Function isBraceEmptyRow(ByVal nSelectedRow As Integer) As Boolean
        isBraceEmptyRow = False
        Dim strAll As String = ""
        strAll += dgvVBraceList(C_X1, nSelectedRow).Value
        strAll += dgvVBraceList(C_Y1, nSelectedRow).Value
        strAll += dgvVBraceList(C_X2, nSelectedRow).Value
        strAll += dgvVBraceList(C_Y2, nSelectedRow).Value
        strAll += dgvVBraceList(C_TENS, nSelectedRow).Value
        strAll += dgvVBraceList(C_TENS + 1, nSelectedRow).Value
        strAll += dgvVBraceList(C_SHEAR, nSelectedRow).Value
        strAll += dgvVBraceList(C_SHEAR + 1, nSelectedRow).Value

        If strAll = "" Then
            isBraceEmptyRow = True
        End If
    End Function

    ''' <summary>
    ''' Checks the same eight input cells: True only when none of them is empty. The derived cells
    ''' are not checked.
    ''' </summary>
    Private Function isBraceFullRow(ByVal nSelectedRow As Integer) As Boolean
        isBraceFullRow = True

        If CStr(dgvVBraceList(C_X1, nSelectedRow).Value) = "" Then
            isBraceFullRow = False
        End If
        If CStr(dgvVBraceList(C_Y1, nSelectedRow).Value) = "" Then
            isBraceFullRow = False
        End If
        If CStr(dgvVBraceList(C_X2, nSelectedRow).Value) = "" Then
            isBraceFullRow = False
        End If
        If CStr(dgvVBraceList(C_Y2, nSelectedRow).Value) = "" Then
            isBraceFullRow = False
        End If
        If CStr(dgvVBraceList(C_TENS, nSelectedRow).Value) = "" Then
            isBraceFullRow = False
        End If
        If CStr(dgvVBraceList(C_TENS + 1, nSelectedRow).Value) = "" Then
            isBraceFullRow = False
        End If
        If CStr(dgvVBraceList(C_SHEAR, nSelectedRow).Value) = "" Then
            isBraceFullRow = False
        End If
        If CStr(dgvVBraceList(C_SHEAR + 1, nSelectedRow).Value) = "" Then
            isBraceFullRow = False
        End If
    End Function

    ''' <summary>
    ''' Builds a grid row from array entry nCount. Required number and capacity are shown only when
    ''' the stored force is nonzero; for example, number 3 and resistance 548.8 give capacity
    ''' "1646.40".
    ''' </summary>
    Private Sub addVBraceInfoRow(ByVal nCount As Integer)
        Dim strDBData(20) As String

        strDBData(C_BRACENO) = m_pVBraceInfo(nCount).num
        strDBData(C_X1) = m_pVBraceInfo(nCount).x1
        strDBData(C_Y1) = m_pVBraceInfo(nCount).y1
        strDBData(C_BL) = "-"
        strDBData(C_X2) = m_pVBraceInfo(nCount).x2
        strDBData(C_Y2) = m_pVBraceInfo(nCount).y2
        strDBData(C_TENS) = m_pVBraceInfo(nCount).TensForce
        strDBData(C_TENS + 1) = m_pVBraceInfo(nCount).TensClm
        strDBData(C_TENS + 2) = m_pVBraceInfo(nCount).TensResist
        If Val(strDBData(C_TENS)) <> 0 Then
            strDBData(C_TENS + 3) = m_pVBraceInfo(nCount).TensNumber
            strDBData(C_TENS + 4) = (Val(m_pVBraceInfo(nCount).TensNumber) * Val(m_pVBraceInfo(nCount).TensResist)).ToString("0.00")
        End If

        strDBData(C_SHEAR) = m_pVBraceInfo(nCount).ShearForce
        strDBData(C_SHEAR + 1) = m_pVBraceInfo(nCount).ShearClm
        strDBData(C_SHEAR + 2) = m_pVBraceInfo(nCount).ShearResist

        If Val(strDBData(C_SHEAR)) <> 0 Then
            strDBData(C_SHEAR + 3) = m_pVBraceInfo(nCount).ShearNumber
            strDBData(C_SHEAR + 4) = (Val(m_pVBraceInfo(nCount).ShearNumber) * Val(m_pVBraceInfo(nCount).ShearResist)).ToString("0.00")
        End If

        ' addDGVRow returns the row count, so the new row's index is one less.
        Dim nRow As Integer = addDGVRow(dgvVBraceList, strDBData)
        Dim nIndex As Integer = nRow - 1
    End Sub

    ''' <summary>
    ''' Creates 16 columns and two title rows. Column headers are hidden and the grid is read-only,
    ''' so rows 0 and 1 act as the visible header and all input goes through the overlay editors.
    ''' AllowUserToAddRows is off because code manages the blank entry row.
    ''' </summary>
    Private Sub setDGVGraphListTitle()
        Const CLM_COUNT_VBRACE As Integer = 16
        Dim strDBData(20) As String
        Dim i As Integer, j As Integer
        Dim objDGV As DataGridView = dgvVBraceList

        With objDGV
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .GridColor = Color.Black
            .MultiSelect = False
            .Rows.Clear()
            .Columns.Clear()
            .ReadOnly = True
            For i = 0 To CLM_COUNT_VBRACE - 1 Step 1
                .Columns.Add("Clm" + i.ToString, "")
            Next

            ' Widths: No. and coordinates 50, the force groups 80, then narrower separator and
            ' count columns.
            .Columns(C_BRACENO).Width = 50
            For i = 1 To C_TENS - 1 Step 1
                .Columns(i).Width = 50
            Next
            For i = C_TENS To CLM_COUNT_VBRACE - 1 Step 1
                .Columns(i).Width = 80
            Next
            .Columns(C_BL).Width = 20
            .Columns(C_TENS + 1).Width = 50
            .Columns(C_SHEAR + 1).Width = 50

            .Columns(C_BL).DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            ' Right-aligns columns 6 to 15, which are the two force groups.
            For i = 6 To 15 Step 1
                .Columns(i).DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Next

            .RowHeadersVisible = False
            .ColumnHeadersVisible = False
            For Each dgCol As DataGridViewColumn In .Columns
                dgCol.SortMode = Windows.Forms.DataGridViewColumnSortMode.NotSortable
            Next
            .AllowUserToAddRows = False

            ' First title row: "brace", "column numbers at the ends", "tension" and "shear".
            ' CellPainting stretches each label across its group.
            strDBData(0) = "ブレース"
            strDBData(1) = "端部の柱番号"
            strDBData(2) = ""
            strDBData(3) = ""
            strDBData(4) = ""
            strDBData(5) = ""
            strDBData(6) = "引張"
            strDBData(7) = ""
            strDBData(8) = ""
            strDBData(9) = ""
            strDBData(10) = ""
            strDBData(11) = "せん断"
            strDBData(12) = ""
            strDBData(13) = ""
            strDBData(14) = ""
            Call addDGVRow(objDGV, strDBData)

            ' Second title row: per-column labels for force, count, allowable strength, required
            ' number and capacity, with kN units.
            strDBData(0) = "No."
            strDBData(1) = "X"
            strDBData(2) = "Y"
            strDBData(3) = "-"
            strDBData(4) = "X"
            strDBData(5) = "Y"
            strDBData(6) = "引張力(kN)"
            strDBData(7) = "列数"
            strDBData(8) = "許容耐力(kN)"
            strDBData(9) = "必要本数(本)"
            strDBData(10) = "引張耐力(kN)"
            strDBData(11) = "水平力(kN)"
            strDBData(12) = "列数"
            strDBData(13) = "許容耐力(kN)"
            strDBData(14) = "必要本数(本)"
            strDBData(15) = "せん断耐力(kN)"
            Call addDGVRow(objDGV, strDBData)

            For j = 0 To 1 Step 1
                For i = 0 To CLM_COUNT_VBRACE - 1 Step 1
                    setBackColor(objDGV, i, j, Color.Teal)
                    setForeColor(objDGV, i, j, Color.White)
                Next
            Next
            ' The title rows are coloured here after both are added, because RowsAdded skips
            ' indexes below 2.
            .Rows(0).ReadOnly = True
            .Rows(1).ReadOnly = True

            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Loads only entries whose tension and shear forces are both non-empty.
    ''' </summary>
    Private Sub showVBraceDGV()
        For i As Integer = 0 To m_pVBraceInfo.Length - 1
            If m_pVBraceInfo(i).TensForce <> "" And m_pVBraceInfo(i).ShearForce <> "" Then
                Call addVBraceInfoRow(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' strItem must hold at least ColumnCount elements; callers pass 21-element arrays for 16
    ''' columns, and unset elements leave the cell empty. The return value is the row count after
    ''' adding, not the new row's index.
    ''' </summary>
    Private Function addDGVRow(ByRef objGrid As Object, ByVal strItem() As String) As Integer
        Dim objRow As New DataGridViewRow
        objRow.CreateCells(objGrid)
        For i As Integer = 0 To objGrid.ColumnCount - 1 Step 1
            objRow.Cells(i).Value = strItem(i)
        Next
        objGrid.Rows.Add(objRow)
        Return objGrid.RowCount
    End Function

    Private Sub setBackColor(ByRef objDGV As DataGridView, _
                             ByVal nCol As Integer, _
                             ByVal nRow As Integer, _
                             ByVal cColor As Color)
        objDGV(nCol, nRow).Style.BackColor = cColor
    End Sub

    Private Sub setForeColor(ByRef objDGV As DataGridView, _
                            ByVal nCol As Integer, _
                            ByVal nRow As Integer, _
                            ByVal cColor As Color)
        objDGV(nCol, nRow).Style.ForeColor = cColor
    End Sub

    ''' <summary>
    ''' Paints a cell by hand: background from the cell style, a border in the grid colour, then
    ''' centred text. nColor -1 keeps the style's fore colour, 0 forces black and 1 forces white.
    ''' </summary>
    Private Sub drawCellString(ByRef objDGV As DataGridView, _
                               ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, _
                               ByVal rect As Rectangle, _
                               ByVal strCelString As String, _
                               Optional ByVal nColor As Integer = -1)
        Dim writeColor As Color
        Select Case nColor
            Case -1
                writeColor = e.CellStyle.ForeColor
            Case 0
                writeColor = Color.Black
            Case 1
                writeColor = Color.White
        End Select

        Using br As New SolidBrush(e.CellStyle.BackColor), pn As New Pen(objDGV.GridColor)
            e.Graphics.FillRectangle(br, rect)
            e.Graphics.DrawRectangle(pn, rect)
        End Using

        TextRenderer.DrawText(e.Graphics, strCelString, e.CellStyle.Font, _
            rect, writeColor, TextFormatFlags.HorizontalCenter _
            Or TextFormatFlags.VerticalCenter)
    End Sub

    ''' <summary>
    ''' WinForms raises CellMouseDown before CellClick and CellDoubleClick, so those handlers work
    ''' from the cell stored here rather than from their own event args.
    ''' </summary>
    Private Sub dgvVBraceList_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVBraceList.CellMouseDown
        Dim nRow As Integer = e.RowIndex
        Dim nClm As Integer = e.ColumnIndex

        g_nBraceRow = nRow
        g_nBraceClm = nClm
    End Sub

    ''' <summary>
    ''' Scans every cell row by row and reports the last selected one; if no cell is selected, the
    ''' ByRef arguments keep their incoming values.
    ''' </summary>
    Public Sub getSelectedCell(ByVal objDGV As DataGridView, _
                               ByRef nSelCol As Integer, _
                               ByRef nSelRow As Integer)
        Dim j As Integer
        Dim i As Integer
        For i = 0 To objDGV.RowCount - 1 Step 1
            For j = 0 To objDGV.ColumnCount - 1 Step 1
                If objDGV(j, i).Selected = True Then
                    nSelRow = i
                    nSelCol = j
                End If
            Next
        Next
    End Sub

    Private Sub dgvVBraceList_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvVBraceList.RowsAdded
        ' Skips the two title rows.
        If e.RowIndex >= 2 Then
            Call setDGVBackgroundColor(dgvVBraceList, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Fills the combo with axis labels from Tm_KeyplanLabel, ordered by MarkNo. It adds no more
    ''' labels than the largest mark for that axis in Tm_PillarList, and no more than the table has
    ''' rows. Example: max X 3, max Y 5 and ten X labels; i runs 0 to 5, but only 0 to 2 pass,
    ''' giving three labels.
    ''' </summary>
    Private Sub setComboColumnLoc(ByRef cmbObj As ComboBox, ByVal strXY As String)
        cmbObj.Items.Clear()
        Dim strSQL As String = "SELECT MAX([XMark]) FROM [Tm_PillarList]"
        Dim dMaxX As Double = Val(execSQLScalar(strSQL))
        strSQL = "SELECT MAX([YMark]) FROM [Tm_PillarList]"
        Dim dMaxY As Double = Val(execSQLScalar(strSQL))

        Dim dMaxCurrent As Double = Math.Max(dMaxX, dMaxY)

        Dim dMaxFromShaft As Object = IIf(strXY = "X", dMaxX, dMaxY)
        Dim dt As DataTable = Nothing

        ' Single quotes in the axis letter are doubled before it goes into the SQL text.
        strSQL = "SELECT * FROM Tm_KeyplanLabel WHERE Mark = '" + Replace(strXY, "'", "''") + "' ORDER BY MarkNo;"
        Call getDataTable(dt, gDefine.m_da, "t_KeyplanLabel", strSQL)

        For i As Double = 0 To dMaxCurrent Step 1
            If i < dMaxFromShaft Then
                If i < dt.Rows.Count Then
                    cmbObj.Items.Add(dt.Rows(i).Item("MarkLabel"))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only coordinate columns and the shear count get a combo; for any other column it returns
    ''' before the combo is shown or the editing flag is set.
    ''' </summary>
    Private Sub activateCmbColumnInfo(ByVal rect As Rectangle, ByVal nClm As Integer)
        Dim cmbObj As ComboBox = Nothing
        cmbObj = cmbColumnLoc

        Select Case nClm
            Case C_X1, C_X2
                Call setComboColumnLoc(cmbObj, "X")
            Case C_Y1, C_Y2
                Call setComboColumnLoc(cmbObj, "Y")
            Case C_SHEAR + 1
                cmbObj.Items.Clear()
                cmbObj.Items.Add("2")
                cmbObj.Items.Add("4")
            Case Else
                Exit Sub
        End Select

        cmbObj.DropDownStyle = ComboBoxStyle.DropDownList
        ' The editing flag is set only at the end, after the items and the initial text are in
        ' place. A SelectedIndexChanged raised during this setup therefore finds no pending edit
        ' in settleColumnListEditting and commits nothing.
        Call setComboDropDownListText(cmbObj, getColumnListValue(g_nBraceRow, g_nBraceClm))

        ' The cell rectangle is relative to the grid, so the grid's own position is added to place
        ' the combo over the cell.
        cmbObj.Top = dgvVBraceList.Top + rect.Top
        cmbObj.Left = dgvVBraceList.Left + rect.Left
        cmbObj.Width = rect.Width
        cmbObj.Height = rect.Height
        cmbObj.Visible = True
        cmbObj.Focus()
        g_bCmbColumnEditing = True

    End Sub

    ''' <summary>
    ''' Returns "" for Nothing or DBNull, so the editors never start from a null value.
    ''' </summary>
    Private Function getColumnListValue(ByVal nRow As Integer, ByVal nClm As Integer) As String
        getColumnListValue = ""
        If dgvVBraceList.Rows(nRow).Cells(nClm).Value Is Nothing _
            Or dgvVBraceList.Rows(nRow).Cells(nClm).Value Is DBNull.Value Then
            getColumnListValue = ""
        Else
            getColumnListValue = CStr(dgvVBraceList.Rows(nRow).Cells(nClm).Value)
        End If
    End Function

    ''' <summary>
    ''' Places the TextBox over the cell, preloaded with its current value; the caller has already
    ''' set g_nRowEdited and g_nClmEdited.
    ''' </summary>
    Private Sub activateTxtColumnInfo(ByVal rect As Rectangle)
        txtColumnInfo.Top = dgvVBraceList.Top + rect.Top
        txtColumnInfo.Left = dgvVBraceList.Left + rect.Left
        txtColumnInfo.Width = rect.Width
        txtColumnInfo.Height = rect.Height
        txtColumnInfo.Text = getColumnListValue(g_nBraceRow, g_nBraceClm)
        txtColumnInfo.Visible = True
        txtColumnInfo.Select()
        g_bTxtColumnEditing = True
    End Sub

    ''' <summary>
    ''' Appends a new blank row once the edited row is the last grid row and columns X1 through
    ''' tension force, plus shear force and shear count, are filled. The C_X1 to C_TENS range also
    ''' covers the separator, which holds "-" in every row this form adds. The tension count is not
    ''' checked.
    ''' </summary>
    Private Sub checkAddRow()
        Dim nCol As Integer
        Dim bResult As Boolean = True
        If g_nRowEdited >= 2 Then
            If g_nClmEdited >= 0 Then
                If g_nRowEdited = dgvVBraceList.Rows.Count - 1 Then
                    For nCol = C_X1 To C_TENS Step 1
                        If dgvVBraceList.Rows(g_nRowEdited).Cells(nCol).Value = "" Then
                            bResult = False
                        End If
                    Next
                    For nCol = C_SHEAR To C_SHEAR + 1 Step 1
                        If dgvVBraceList.Rows(g_nRowEdited).Cells(nCol).Value = "" Then
                            bResult = False
                        End If
                    Next

                    If bResult = True Then
                        Call addVBraceEmptyRow()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the three derived cells of the group starting at nClm; any column other than C_TENS or
    ''' C_SHEAR gets resistance 0. The force and the count at nClm + 1 go to calcVBraceNeedNumber,
    ''' and the capacity is that number times the fixed resistance. For example, a shear number of 2
    ''' gives 2 × 364 = "728.00".
    ''' </summary>
    Private Sub calcVBraceCell(ByVal dStress As Double, ByVal nRow As Integer, ByVal nClm As Integer)
        Dim dAllow As Double, dResist As Double = 0, dNum As Double
        If nClm = C_TENS Then
            dResist = C_RESIST_T
        End If
        If nClm = C_SHEAR Then
            dResist = C_RESIST_S
        End If
        dAllow = Val(dgvVBraceList.Rows(nRow).Cells(nClm + 1).Value)
        dgvVBraceList.Rows(nRow).Cells(nClm + 2).Value = dResist.ToString("0.00")
        dNum = calcVBraceNeedNumber(dStress, dAllow, dResist)
        dgvVBraceList.Rows(nRow).Cells(nClm + 3).Value = dNum.ToString
        dgvVBraceList.Rows(nRow).Cells(nClm + 4).Value = (dNum * dResist).ToString("0.00")
    End Sub

    ''' <summary>
    ''' Commits whichever overlay editor is open into g_nRowEdited/g_nClmEdited, hides it, sets
    ''' m_dirty and may append a blank row. Clicks, Enter, combo picks, deletes, OK and double
    ''' clicks call it first, so an open edit is written to its own cell before the target changes.
    ''' </summary>
    Private Sub settleColumnListEditting()
        Dim dVal As Double
        If g_bTxtColumnEditing = True Then
            If g_nClmEdited = C_BRACENO Then
                ' The No. column keeps the raw text without parsing.
                dgvVBraceList.Rows(g_nRowEdited).Cells(g_nClmEdited).Value = txtColumnInfo.Text
            Else
                ' Val turns non-numeric text into 0, and the value is stored with two decimals, so
                ' "150" becomes "150.00"; the group's derived cells are then recalculated.
                dVal = Val(txtColumnInfo.Text)
                dgvVBraceList.Rows(g_nRowEdited).Cells(g_nClmEdited).Value = dVal.ToString("0.00")
                Call calcVBraceCell(dVal, g_nRowEdited, g_nClmEdited)
            End If
            txtColumnInfo.Visible = False
            m_dirty = True
        End If

        If g_bCmbColumnEditing Then
            Select Case g_nClmEdited
                Case C_X1, C_Y1, C_X2, C_Y2, C_SHEAR + 1
                    dgvVBraceList.Rows(g_nRowEdited).Cells(g_nClmEdited).Value = cmbColumnLoc.Text
                    ' Changing the shear count recomputes the shear group from the shear force
                    ' already in the row.
                    If g_nClmEdited = C_SHEAR + 1 Then
                        Call calcVBraceCell(Val(dgvVBraceList.Rows(g_nRowEdited).Cells(C_SHEAR).Value), _
                                            g_nRowEdited, C_SHEAR)
                    End If
            End Select
            cmbColumnLoc.Visible = False
            m_dirty = True
        End If

        ' A new blank row can only be needed after a commit, so the row check runs only then.
        If g_bTxtColumnEditing Or g_bCmbColumnEditing Then
            Call checkAddRow()
        End If
        g_bTxtColumnEditing = False
        g_bCmbColumnEditing = False

    End Sub

    ''' <summary>
    ''' Single-click handling: ignores the title rows, commits any open edit and presets the counts
    ''' when the clicked row is still blank.
    ''' </summary>
    Private Sub selectListLine()
        If g_nBraceRow < 2 Then
            Exit Sub
        End If

        Call settleColumnListEditting()

        If isBraceEmptyRow(g_nBraceRow) = True Then
            Call addVBraceRowColumn(g_nBraceRow)
        End If

    End Sub

    ''' <summary>
    ''' Double-click handling: commits any open edit, then opens a combo for coordinate and
    ''' shear-count columns or a TextBox for No. and the two force columns. Other columns get no
    ''' editor.
    ''' </summary>
    Private Sub selectListCell()
        Dim cellR As System.Drawing.Rectangle
        If g_bProcessBusy = True Then
            Exit Sub
        End If

        Call settleColumnListEditting()

        If g_nBraceClm >= 0 And g_nBraceRow >= 2 Then
            g_bProcessBusy = True
            g_nRowEdited = g_nBraceRow
            g_nClmEdited = g_nBraceClm
            cellR = dgvVBraceList.GetCellDisplayRectangle(g_nClmEdited, g_nRowEdited, False)

            Select Case g_nClmEdited
                Case C_X1, C_Y1, C_X2, C_Y2, C_SHEAR + 1
                    Call activateCmbColumnInfo(cellR, g_nClmEdited)
                Case C_BRACENO, C_TENS, C_SHEAR
                    Call activateTxtColumnInfo(cellR)
            End Select
        Else
            ' A double click on a title row clears the edit target.
            g_nRowEdited = -1
            g_nClmEdited = -1
        End If
        g_bProcessBusy = False
    End Sub

    Private Sub dgvVBraceList_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVBraceList.CellClick
        Call selectListLine()
    End Sub

    Private Sub dgvVBraceList_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVBraceList.CellDoubleClick
        Call selectListCell()
    End Sub

    ''' <summary>
    ''' Picking an item commits it at once, so the combo closes after a single selection.
    ''' </summary>
    Private Sub cmbColumnLoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumnLoc.SelectedIndexChanged
        Call settleColumnListEditting()
    End Sub

    ''' <summary>
    ''' In the TextBox, Enter is the key that commits the typed value.
    ''' </summary>
    Private Sub txtColumnInfo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtColumnInfo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call settleColumnListEditting()
        End If
    End Sub

    ''' <summary>
    ''' Marks Enter and Escape as handled so the TextBox does not process them further; the commit
    ''' for Enter has already happened in KeyDown.
    ''' </summary>
    Private Sub noBeepCheck(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) OrElse e.KeyChar = ChrW(27) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtColumnInfo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtColumnInfo.KeyPress
        Call noBeepCheck(e)
    End Sub

    ''' <summary>
    ''' Deletes the selected data row after confirmation, ignoring title rows and blank rows.
    ''' Whether or not the user confirms, a blank row is then added if only the titles remain or if
    ''' the last row is complete.
    ''' </summary>
    Private Sub btnOneDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOneDelete.Click
        If g_nBraceRow < 2 Then
            Exit Sub
        End If

        If isBraceEmptyRow(g_nBraceRow) = True Then
            Exit Sub
        End If

        Call settleColumnListEditting()

        ' The message asks the user to confirm deleting the V-brace with the row's No.
        Dim strMsg As String = "No." + dgvVBraceList(0, g_nBraceRow).Value + " のＶブレースを削除します。"

        If MsgBox(strMsg, MsgBoxStyle.OkCancel, "確認") = MsgBoxResult.Ok Then
            dgvVBraceList.Rows.RemoveAt(g_nBraceRow)
        End If

        If dgvVBraceList.Rows.Count < 3 Then
            Call addVBraceEmptyRow()
        Else
            If isBraceFullRow(dgvVBraceList.Rows.Count - 1) = True Then
                Call addVBraceEmptyRow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' n counts the data rows, including the blank one; with fewer than two there is nothing to
    ''' delete. Rows go from the bottom up so the remaining indexes stay valid. Example: 6 rows give
    ''' n = 4, rows 5, 4, 3 and 2 are removed, and a fresh blank row numbered "1" is added.
    ''' </summary>
    Private Sub btnAllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllDelete.Click
        Dim n As Integer = dgvVBraceList.Rows.Count - 2
        If n < 2 Then
            Exit Sub
        End If

        Call settleColumnListEditting()

        Dim strMsg As String = "全てのVブレースを削除します"

        If MsgBox(strMsg, MsgBoxStyle.OkCancel, "確認") = MsgBoxResult.Ok Then
            For i As Integer = n + 1 To 2 Step -1
                dgvVBraceList.Rows.RemoveAt(i)
            Next

            Call addVBraceEmptyRow()
        End If
    End Sub

    ''' <summary>
    ''' Copies grid rows back into m_pVBraceInfo, leaving out the last grid row, which is treated as
    ''' the blank entry row. With 5 rows (two titles, three data), n = 2: ReDim gives indexes 0 to
    ''' 2, rows 2 and 3 fill elements 0 and 1, and element 2 is not filled. Capacity cells are not
    ''' stored, because addVBraceInfoRow recomputes them from number and resistance.
    ''' </summary>
    Private Sub setDGVtoVBraceData()
        Dim n As Integer = dgvVBraceList.Rows.Count - 3
        ReDim m_pVBraceInfo(n)

        For i As Integer = 0 To n - 1 Step 1
            m_pVBraceInfo(i).num = CStr(dgvVBraceList(C_BRACENO, i + 2).Value)
            m_pVBraceInfo(i).x1 = CStr(dgvVBraceList(C_X1, i + 2).Value)
            m_pVBraceInfo(i).y1 = CStr(dgvVBraceList(C_Y1, i + 2).Value)
            m_pVBraceInfo(i).x2 = CStr(dgvVBraceList(C_X2, i + 2).Value)
            m_pVBraceInfo(i).y2 = CStr(dgvVBraceList(C_Y2, i + 2).Value)
            m_pVBraceInfo(i).TensForce = CStr(dgvVBraceList(C_TENS, i + 2).Value)
            m_pVBraceInfo(i).TensClm = CStr(dgvVBraceList(C_TENS + 1, i + 2).Value)
            m_pVBraceInfo(i).TensResist = CStr(dgvVBraceList(C_TENS + 2, i + 2).Value)
            m_pVBraceInfo(i).TensNumber = CStr(dgvVBraceList(C_TENS + 3, i + 2).Value)

            m_pVBraceInfo(i).ShearForce = CStr(dgvVBraceList(C_SHEAR, i + 2).Value)
            m_pVBraceInfo(i).ShearClm = CStr(dgvVBraceList(C_SHEAR + 1, i + 2).Value)
            m_pVBraceInfo(i).ShearResist = CStr(dgvVBraceList(C_SHEAR + 2, i + 2).Value)
            m_pVBraceInfo(i).ShearNumber = CStr(dgvVBraceList(C_SHEAR + 3, i + 2).Value)
        Next
    End Sub

    ''' <summary>
    ''' Commits any open edit before copying, so a value still in the editor reaches the array.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Call settleColumnListEditting()
        Call setDGVtoVBraceData()

        m_bResult = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws the title rows as a header. In row 0, column 1 spans columns 1 to 5 and each force
    ''' column spans its five-column group; setting Handled on the covered cells skips their
    ''' painting. Row 1 is drawn cell by cell with centred text, and column 0 of row 0 keeps the
    ''' default painting.
    ''' </summary>
    Private Sub dgvGraphList_CellPainting(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) _
                                          Handles dgvVBraceList.CellPainting
        Dim objDGV As DataGridView = CType(sender, DataGridView)

        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then
            Exit Sub
        End If

        Dim rect As Rectangle = e.CellBounds
        Dim cellCell As DataGridViewCell, cellCell_2 As DataGridViewCell, _
            cellCell_3 As DataGridViewCell, cellCell_4 As DataGridViewCell

        Select Case e.ColumnIndex
            Case C_BRACENO
                If e.RowIndex = 0 Then
                    rect.X -= 1
                    rect.Height -= 1
                End If
            Case C_X1
                If e.RowIndex = 0 Then
                    rect.X -= 1
                    rect.Height -= 1

                    cellCell = objDGV.Item(e.ColumnIndex + 1, e.RowIndex)
                    cellCell_2 = objDGV.Item(e.ColumnIndex + 2, e.RowIndex)
                    cellCell_3 = objDGV.Item(e.ColumnIndex + 3, e.RowIndex)
                    cellCell_4 = objDGV.Item(e.ColumnIndex + 4, e.RowIndex)
                    ' Widens the rectangle by the next four cells so one label covers the group;
                    ' for X1 that is 50 + 50 + 20 + 50 + 50 = 220 pixels.
                    rect.Width += cellCell.Size.Width + cellCell_2.Size.Width + cellCell_3.Size.Width + cellCell_4.Size.Width
                    drawCellString(objDGV, e, rect, objDGV.Item(e.ColumnIndex, e.RowIndex).Value)
                    e.Handled = True
                End If
            ' Cells covered by a merged label are not painted at all.
            Case C_Y1, C_BL, C_X2, C_Y2
                If e.RowIndex = 0 Then
                    e.Handled = True
                End If
            Case C_TENS, C_SHEAR
                If e.RowIndex = 0 Then
                    rect.X -= 1
                    rect.Height -= 1

                    cellCell = objDGV.Item(e.ColumnIndex + 1, e.RowIndex)
                    cellCell_2 = objDGV.Item(e.ColumnIndex + 2, e.RowIndex)
                    cellCell_3 = objDGV.Item(e.ColumnIndex + 3, e.RowIndex)
                    cellCell_4 = objDGV.Item(e.ColumnIndex + 4, e.RowIndex)
                    ' For the tension group the width becomes 80 + 50 + 80 + 80 + 80 = 370 pixels,
                    ' and the shear group gets the same.
                    rect.Width += cellCell.Size.Width + cellCell_2.Size.Width + cellCell_3.Size.Width + cellCell_4.Size.Width
                    drawCellString(objDGV, e, rect, objDGV.Item(e.ColumnIndex, e.RowIndex).Value)
                    e.Handled = True
                End If
            Case C_TENS + 1, _
                C_TENS + 2, _
                C_TENS + 3, _
                C_TENS + 4, _
                C_SHEAR + 1, _
                C_SHEAR + 2, _
                C_SHEAR + 3, _
                C_SHEAR + 4
                If e.RowIndex = 0 Then
                    e.Handled = True
                End If
        End Select

        ' Every cell of row 1 is painted here, including columns the Select above also handled.
        If e.RowIndex = 1 Then
            rect.X -= 1
            rect.Y -= 1
            drawCellString(objDGV, e, rect, objDGV.Item(e.ColumnIndex, e.RowIndex).Value)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the grid into m_pVBraceInfo before printing, so the array is updated even if the
    ''' dialog is later cancelled.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim printFrm As New frmPrint

        Call setDGVtoVBraceData()

        Call printFrm.subSetForm(5)
        printFrm.ShowDialog()
        printFrm.Dispose()

    End Sub

End Class
