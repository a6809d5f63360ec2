' Sets up, paints and fills the form's grids and panels, resets the form for a new NC base
' document, and condenses one column's graph-list results into a key-plan row. Both stress grids
' use two blocks of seven rows, rows 3–9 and 10–16, and the first block is labelled X and the
' second Y. The painting and clearing routines all address those rows through the offset 7.
' setDGVBackgroundColor paints every cell from a code table and then has setCalcSupportColor
' recolour the value columns 3, 4 and 6 from flags in m_Env, so that second pass must stay last.
' initNCBaseDocument resets the environment, grids, arrays, data tables and key-plan labels before
' it clears the dirty flags, and makeKeyPlanStrengthNC later fills the arrays it sizes.
Option Explicit On

Imports AlroLin.gDefine
Imports AlroLin.gCommon
Imports AlroLin.mdlAnchor
Imports AlroLin.mdlDB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "定数定義"
#End Region

#Region "変数定義"

#End Region

#Region "コントロール"
#End Region

    '----------------------------------------------------------------------------------
    '   機能　  : DGVセル塗りつぶし
    '   返り値  : なし
    '   機能説明: 
    '   備　考  :
    '----------------------------------------------------------------------------------
    Private Sub setDGVCellPaint(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer, ByVal nColor As Integer)
        ' Paint codes are 1 = white and editable, 2 = light grey read-only, 3 = mid grey read-only
        ' and 4 = dark grey read-only (used for hidden cells). Any other code leaves the cell's
        ' colour and ReadOnly state as they were.
        Select Case nColor
            Case 1 '1=適応
                objDGV(nCol, nRow).Style.BackColor = Color.FromArgb(255, 255, 255)
                objDGV(nCol, nRow).ReadOnly = False
            Case 2 '2=入力無効
                objDGV(nCol, nRow).Style.BackColor = Color.FromArgb(219, 219, 219)
                objDGV(nCol, nRow).ReadOnly = True
            Case 3 '3=グレー
                objDGV(nCol, nRow).Style.BackColor = Color.FromArgb(192, 192, 192)
                objDGV(nCol, nRow).ReadOnly = True
            Case 4 '4=非表示
                objDGV(nCol, nRow).Style.BackColor = Color.FromArgb(128, 128, 128)
                objDGV(nCol, nRow).ReadOnly = True
        End Select
    End Sub

    ''' <summary>
    ''' The picture box's Image is dropped first, and then the graph object's delete-all and clear
    ''' calls run against the same picture box.
    ''' </summary>
    Public Sub subGraphClear(ByRef objGin As fzGraph, ctrPic As PictureBox)
        ctrPic.Image = Nothing
        objGin.ginDeleteAll()
        objGin.ginCls(ctrPic)
    End Sub

    ''' <summary>
    ''' nDGV selects the grid (1 = graph list, 2 = section calculation) and nCalcMode the
    ''' calculation kind (0, 1 or 2). g_nGraphListClm(nDGV) gives the last column painted. A column
    ''' number with no Case, or a combination no inner Select matches, keeps its previous style.
    ''' </summary>
    Public Sub setDGVBackgroundColor(ByRef objDGV As DataGridView, ByVal nDGV As Integer, ByVal nCalcMode As Integer)
        Dim nMaxClm As Integer = g_nGraphListClm(nDGV)
        Dim nI As Long = 0
        Dim nJ As Long

        Dim colNum As Integer
        Dim rowNum As Integer

        ' nI takes the values 0 and 1, one per seven-row block, and nJ runs from 1 to 7 inside
        ' each block. For example, nI = 1 and nJ = 4 give rowNum = 2 + 4 + 7 = 13.
        Do
            nJ = 1
            Do
                rowNum = 2 + nJ + nI * 7

                ' Columns begin at 3, so columns 0–2 are never repainted here. If nMaxClm is below
                ' 3, the row is skipped entirely.
                For colNum = 3 To nMaxClm
                    Select Case colNum
                        Case 3, 4 '添字
                            Select Case nDGV
                                Case 1 'グラフ一覧
                                    setDGVCellPaint(objDGV, colNum, rowNum, 1) '編集可
                                Case 2 '断面算定
                                    Select Case nCalcMode
                                        Case 0, 1 '柱種別,せん断補強筋
                                            setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                        Case 2 '断面検定
                                            setDGVCellPaint(objDGV, colNum, rowNum, 1) '適応
                                    End Select
                            End Select

                        Case 5 '処理メニュー
                            ' In section calculation under modes 0 and 1 the whole column is
                            ' hidden on every row. Otherwise rows 2 and 3 of each block are hidden
                            ' and the rest are read-only.
                            If nDGV = 2 And (nCalcMode = 0 Or nCalcMode = 1) Then '断面算定かつ柱種別またはせん断補強筋
                                setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                            Else
                                Select Case nJ
                                    Case 1
                                        setDGVCellPaint(objDGV, colNum, rowNum, 2) '入力無効
                                    Case 2, 3
                                        setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                    Case 4, 5, 6, 7
                                        setDGVCellPaint(objDGV, colNum, rowNum, 2) '入力無効
                                End Select
                            End If

                        Case 6 '応力算定
                            Select Case nDGV
                                Case 1 'グラフ一覧
                                    setDGVCellPaint(objDGV, colNum, rowNum, 1) '適応
                                Case 2 '断面算定
                                    Select Case nCalcMode
                                        Case 0, 1 '柱種別,せん断補強筋
                                            setDGVCellPaint(objDGV, colNum, rowNum, 2)
                                        Case 2 '断面検定
                                            setDGVCellPaint(objDGV, colNum, rowNum, 1)
                                    End Select
                            End Select

                        ' Columns 7, 11, 8 and 9 share one pattern with no dependence on grid or
                        ' mode: block rows 2 and 3 are hidden and the others are read-only.
                        Case 7, 11
                            Select Case nJ
                                Case 1
                                    setDGVCellPaint(objDGV, colNum, rowNum, 2) '入力無効
                                Case 2, 3
                                    setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                Case 4, 5, 6, 7
                                    setDGVCellPaint(objDGV, colNum, rowNum, 2) '入力無効
                            End Select

                        Case 8, 9
                            Select Case nJ
                                Case 1
                                    setDGVCellPaint(objDGV, colNum, rowNum, 2) '入力無効
                                Case 2, 3
                                    setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                Case 4, 5, 6, 7
                                    setDGVCellPaint(objDGV, colNum, rowNum, 2) '入力無効
                            End Select

                        Case 10
                            If nDGV = 2 And (nCalcMode = 0 Or nCalcMode = 1) Then
                                setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                            Else
                                Select Case nJ
                                    Case 1
                                        setDGVCellPaint(objDGV, colNum, rowNum, 2) '入力無効
                                    Case 2, 3
                                        setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                    Case 4, 5, 6, 7
                                        setDGVCellPaint(objDGV, colNum, rowNum, 2) '入力無効
                                End Select
                            End If
                        ' Column 12 follows the column 5 and 10 pattern, except that its visible
                        ' rows get the mid-grey code 3 instead of code 2.
                        Case 12
                            If nDGV = 2 And (nCalcMode = 0 Or nCalcMode = 1) Then
                                setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                            Else
                                Select Case nJ
                                    Case 1
                                        setDGVCellPaint(objDGV, colNum, rowNum, 3) 'グレー
                                    Case 2, 3
                                        setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                    Case 4, 5, 6, 7
                                        setDGVCellPaint(objDGV, colNum, rowNum, 3) 'グレー
                                End Select
                            End If
                        Case 13
                            Select Case nJ
                                Case 1
                                    setDGVCellPaint(objDGV, colNum, rowNum, 3) 'グレー
                                Case 2, 3
                                    setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                Case 4, 5, 6, 7
                                    setDGVCellPaint(objDGV, colNum, rowNum, 3) 'グレー
                            End Select

                        ' Columns 14–17 are painted only on the graph list. On the section
                        ' calculation grid they keep whatever style they already had.
                        Case 14, 15, 16, 17
                            If nDGV = 1 Then 'グラフ一覧
                                Select Case nCalcMode
                                    Case 0, 1 '柱種別、せん断補強筋
                                        Select Case nJ
                                            Case 1, 2, 3
                                                setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                            Case 4, 5, 6, 7
                                                setDGVCellPaint(objDGV, colNum, rowNum, 3) 'グレー
                                        End Select
                                    Case 2 '断面検定
                                        setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                End Select
                            End If

                        ' The remarks column, like columns 14–17, is repainted only on the graph
                        ' list. Its block rows 1–3 are hidden and rows 4–7 are grey.
                        Case 18 '備考
                            If nDGV = 1 Then 'グラフ一覧
                                Select Case nJ
                                    Case 1, 2, 3
                                        setDGVCellPaint(objDGV, colNum, rowNum, 4) '非表示
                                    Case 4, 5, 6, 7
                                        setDGVCellPaint(objDGV, colNum, rowNum, 3) 'グレー
                                End Select
                            End If
                    End Select
                Next colNum

                nJ += 1
            Loop While nJ <= 7

            nI += 1
        Loop While nI <= 1
        ' Runs after the main pass because it overwrites columns 3, 4 and 6. Calling it first
        ' would let the table above undo the flag-driven states.
        setCalcSupportColor(objDGV, nDGV, nCalcMode)
    End Sub

    Private Sub setCalcSupportColor(objDGV As DataGridView, nDGV As Integer, nCalcMode As Integer)
        ' In section calculation under modes 0 and 1 these cells were already hidden, so nothing
        ' is reopened.
        If nDGV = 2 And (nCalcMode = 0 Or nCalcMode = 1) Then Exit Sub '断面算定かつ柱種別またはせん断補強筋
        Dim r_rowNum As Integer
        Dim nI As Integer = 0
        Do
            Dim nJ As Integer = 1
            Do
                r_rowNum = 2 + nJ + nI * 7
                ' The loop runs to C_CLMREMARK, but only columns 3, 4 and 6 are touched. Block row
                ' 3 follows bSymmetry, rows 4–5 the short-term flag and rows 6–7 the ultimate
                ' flag, and rows 1–2 are left alone. For example, with bSymmetry True, rows 5 and
                ' 12 become read-only.
                For colNum As Integer = 3 To C_CLMREMARK
                    If colNum = 3 OrElse colNum = 4 OrElse colNum = 6 Then
                        Select Case nJ
                            Case 3
                                If m_Env.bSymmetry Then '対称断面時
                                    setDGVCellPaint(objDGV, colNum, r_rowNum, 2) '入力無効
                                Else
                                    setDGVCellPaint(objDGV, colNum, r_rowNum, 1) '適応
                                End If

                            Case 4, 5
                                If m_Env.gbooShortCalucFlag Then
                                    setDGVCellPaint(objDGV, colNum, r_rowNum, 2) '入力無効
                                Else
                                    setDGVCellPaint(objDGV, colNum, r_rowNum, 1) '適応
                                End If

                            Case 6, 7
                                If m_Env.gbooUltimateCalucFlag Then
                                    setDGVCellPaint(objDGV, colNum, r_rowNum, 2) '入力無効
                                Else
                                    setDGVCellPaint(objDGV, colNum, r_rowNum, 1) '適応
                                End If
                        End Select
                    End If
                Next colNum
                nJ += 1
            Loop While nJ <= 7
            nI += 1
        Loop While nI <= 1
    End Sub

    ''' <summary>
    ''' Has the same guard and row walk as setCalcSupportColor, but only block rows 6–7 (grid rows
    ''' 8, 9, 15 and 16) are set. Those cells are read-only when b_chkUltimate is True and editable
    ''' otherwise.
    ''' </summary>
    Private Sub setImportUltimateColor(objDGV As DataGridView, nDGV As Integer, nCalcMode As Integer)
        If Not (nDGV = 2 And (nCalcMode = 0 Or nCalcMode = 1)) Then
            Dim r_rowNum As Integer
            Dim nI As Integer = 0
            Do
                Dim nJ As Integer = 1
                Do
                    r_rowNum = 2 + nJ + nI * 7
                    For colNum As Integer = 3 To C_CLMREMARK
                        If colNum = 3 OrElse colNum = 4 OrElse colNum = 6 Then
                            Select Case nJ
                                Case 6, 7 '終局
                                    If b_chkUltimate Then
                                        setDGVCellPaint(objDGV, colNum, r_rowNum, 2) '入力無効
                                    Else
                                        setDGVCellPaint(objDGV, colNum, r_rowNum, 1) '適応
                                    End If
                            End Select
                        End If
                    Next colNum
                    nJ += 1
                Loop While nJ <= 7
                nI += 1
            Loop While nI <= 1
        End If
    End Sub

#Region "係数の表示"
    Private Sub setShowGamma(ByVal dGammaX As Double, ByVal dGammaY As Double)
        ' After a route-3 calculation both factors show "-" whatever values are passed in.
        If gDefine.m_Env.bCalcedRoute3 = True Then
            txtGammaValueX.Text = "-"
            txtGammaValueY.Text = "-"
            Exit Sub
        End If

        ' A zero factor is shown as "-". Other values are rounded to two decimals, so 1.234 is
        ' shown as "1.23".
        If dGammaX = 0 Then
            txtGammaValueX.Text = "-"
        Else
            txtGammaValueX.Text = dGammaX.ToString("0.00")
        End If

        If dGammaY = 0 Then
            txtGammaValueY.Text = "-"
        Else
            txtGammaValueY.Text = dGammaY.ToString("0.00")
        End If
    End Sub

    Public Sub setShowFC()
        ' The default ToString is used, so the value is shown with no fixed number of decimals.
        txtFcValue.Text = m_Env.dFcValue.ToString
    End Sub
#End Region

    ''' <summary>
    ''' Resets to "0.00" the same value cells (columns 3, 4 and 6 of rows 3–9 and 10–16) that
    ''' setCalcSupportColor unlocks.
    ''' </summary>
    Public Sub clearStressGraphList(ByRef ctrsprList As DataGridView)
        Dim nOffset As Long
        Dim nCol As Integer
        Dim nRow As Integer
        Dim nI, nJ As Integer
        For nI = 0 To 1
            ' The offset is 0 for the first block and 7 for the second, so nJ 3–9 reaches rows 3–9
            ' and then rows 10–16.
            nOffset = IIf(nI = 0, 0, 7)

            nCol = 3
            For nJ = 3 To 9
                nRow = nJ + nOffset
                ctrsprList.Item(nCol, nRow).Value = "0.00"
            Next nJ

            nCol = 4
            For nJ = 3 To 9
                nRow = nJ + nOffset
                ctrsprList.Item(nCol, nRow).Value = "0.00"
            Next nJ

            nCol = 6
            For nJ = 3 To 9
                nRow = nJ + nOffset
                ctrsprList.Item(nCol, nRow).Value = "0.00"
            Next nJ
        Next nI
    End Sub

#Region "初期処理・計算書作成"
    Private Sub initfrmMain()
        ' The gamma and Fc boxes are filled from the current m_Env after the text boxes are
        ' cleared, so the clear does not blank them.
        clearAllTextBox()

        'Gammaの表示
        setShowGamma(gDefine.m_Env.dGammaCoefficientX, gDefine.m_Env.dGammaCoefficientY)

        'Fcの表示
        setShowFC()

        Me.chkPillarLine.Checked = False
        m_bPillarLine = False

        'Ultimate
        gDefine.m_strUltimate = "1.0"
        ' The shared m_strUltimate is set before the text box copies it, so both start with the
        ' same "1.0".
        Me.txtUltimate.Text = gDefine.m_strUltimate
        Me.lblTy.Text = "kN"
        Me.lblTu.Text = "kN"

        '算定コンボの項目
        Me.cmbColumnCalc.Items.Clear()
        ' The items are added in a fixed order, so each combo index matches its label: 0 = 赤1, 1 =
        ' 赤2, 2 = 青.
        Me.cmbColumnCalc.Items.Add("赤1")
        Me.cmbColumnCalc.Items.Add("赤2")
        Me.cmbColumnCalc.Items.Add("青")

        ' The in-grid editors start hidden, and the two editing flags are cleared with them so
        ' that no edit is left pending.
        Me.txtColumnInfo.Visible = False
        Me.cmbColumnLoc.Visible = False
        Me.cmbColumnGroup.Visible = False

        Me.cmbColumnCalc.Visible = False
        g_bTxtColumnEditing = False
        g_bCmbColumnEditing = False

        showTabSet(0)
    End Sub

    Private Sub cleardgvColumnList()
        ' A bound grid is only detached from its data source. An unbound grid has its rows and
        ' then its columns removed.
        If m_bColumnListConectDataSource Then
            dgvColumnList.DataSource = Nothing
        Else
            dgvColumnList.Rows.Clear()
            dgvColumnList.Columns.Clear()
        End If
    End Sub

    Private Sub setListColumnWidth()
        ' Column indexes come from the C_CLM constants, so this must run after the columns have
        ' been created. The ID column at index 0 is hidden below.
        dgvColumnList.Columns(0).Width = 30
        dgvColumnList.Columns(C_CLMXNO).Width = 35
        dgvColumnList.Columns(C_CLMXLABEL).Width = 65
        dgvColumnList.Columns(C_CLMYNO).Width = 38
        dgvColumnList.Columns(C_CLMYLABEL).Width = 65
        dgvColumnList.Columns(C_CLMPNAME).Width = 70
        dgvColumnList.Columns(C_CLMPSIZE).Width = 100
        dgvColumnList.Columns(C_CLMNCBASE).Width = 105
        dgvColumnList.Columns(C_CLMCALC).Width = 58
        dgvColumnList.Columns(C_CLMLOC).Width = 66
        dgvColumnList.Columns(C_CLMCORT).Width = 38
        dgvColumnList.Columns(C_CLMRESNC_B).Width = 30
        dgvColumnList.Columns(C_CLMRESNC_S).Width = 30
        dgvColumnList.Columns(C_CLMRESRC_B).Width = 30
        dgvColumnList.Columns(C_CLMRESRC_S).Width = 30
        dgvColumnList.Columns(C_CLMGROUP).Width = 120
        dgvColumnList.Columns(C_CLMJUTOUT).Width = 40
        dgvColumnList.Columns(C_CLMJUTOUT).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvColumnList.Columns(C_CLMREMARK).Width = 100

        dgvColumnList.Columns(0).Visible = False    'ID列を隠す
        ' New-row entry is allowed only when the grid is not bound to a data source.
        If m_bColumnListConectDataSource = True Then
            dgvColumnList.AllowUserToAddRows = False
        Else
            dgvColumnList.AllowUserToAddRows = True
        End If
    End Sub

    Private Sub initColumnListHeader()
        cleardgvColumnList()

        ' The flag is cleared after unbinding, so the later setListColumnWidth call switches
        ' AllowUserToAddRows on for this unbound layout.
        m_bColumnListConectDataSource = False

        ' The order of these Add calls fixes each column's index, and setListColumnWidth relies on
        ' those indexes through the C_CLM constants, so the two must be changed together.
        dgvColumnList.Columns.Add("No", "No")

        dgvColumnList.Columns.Add("XNo", "XNo")
        dgvColumnList.Columns.Add("Xラベル", "Xラベル")
        dgvColumnList.Columns.Add("YNo", "YNo")
        dgvColumnList.Columns.Add("Yラベル", "Yラベル")

        dgvColumnList.Columns.Add("柱符号", "柱符号")
        dgvColumnList.Columns.Add("鋼管記号", "鋼管記号")
        dgvColumnList.Columns.Add("NCベース型式", "NCベース型式")
        dgvColumnList.Columns.Add("モード", "モード")
        dgvColumnList.Columns.Add("柱位置", "柱位置")
        dgvColumnList.Columns.Add("状態", "状態")
        dgvColumnList.Columns.Add("NC_B", "NC曲げ")
        dgvColumnList.Columns.Add("NC_S", "NC剪断")
        dgvColumnList.Columns.Add("RC_B", "RC定曲")
        dgvColumnList.Columns.Add("RC_S", "RC剪断")
        dgvColumnList.Columns.Add("グループ", "グループ")
        dgvColumnList.Columns.Add("突出", "突出" & vbCrLf & "(cm)")
        dgvColumnList.Columns.Add("備考", "備考")
        setListColumnWidth()
    End Sub

    Private Sub insertDBKeyPlanLabel(ByRef LabelX() As String, ByRef LabelY() As String)
        ' The label table is emptied and rebuilt. An empty-label row 0 is written first for each
        ' axis, then rows 1 through nMax.
        execSQL("DELETE * FROM [Tm_KeyplanLabel];")
        Dim nI As Integer
        Dim nMax As Integer = 199

        'X Label挿入
        '  0行目
        execSQL("INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) " &
                "VALUES ('X','0','')")
        '  1行目以降
        For nI = 1 To nMax
            ' Single quotes in a label are doubled so they stay inside the SQL string literal.
            ' LabelX must hold non-null entries from 1 to nMax, or Replace fails.
            execSQL("INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) " &
                    "VALUES ('X', " & nI.ToString & ",'" & LabelX(nI).Replace("'", "''") & "')")
        Next nI

        'Y Label挿入
        '  0行目
        execSQL("INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) " &
                "VALUES ('Y','0','')")
        For nI = 1 To nMax
            execSQL("INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) " &
                    "VALUES ('Y', " & nI.ToString & ",'" & LabelY(nI).Replace("'", "''") & "')")
        Next nI
    End Sub

    Private Sub initKeyPlan()
        ' Both arrays are declared with indexes 0–200, and each label is its own index as text, so
        ' LabelX(5) = "5".
        Dim LabelX(200) As String
        Dim LabelY(200) As String
        Dim nI As Integer

        'label初期化
        LabelX(0) = ""
        LabelY(0) = ""

        For nI = 1 To 200
            LabelX(nI) = nI.ToString
            LabelY(nI) = nI.ToString
        Next

        'ラベルをＤＢに挿入
        insertDBKeyPlanLabel(LabelX, LabelY)
    End Sub
#End Region

#Region "断面検定のみ使用する領域の初期化"
    '初期化
    Private Sub addTitleItem(ByRef objDGV As DataGridView, ByVal strItem As String)
        ' CreateCells builds the row's cells from the grid's current columns, so the columns must
        ' already exist. Only the first cell gets the caption.
        Dim fpD As New DataGridViewRow
        fpD.CreateCells(objDGV)
        fpD.Cells(0).Value = strItem
        objDGV.Rows.Add(fpD)
    End Sub

    Public Sub setDgvCalcReinStressTitle(ByRef objDGV As DataGridView, ByVal nmaxClm As Integer)
        Dim nI As Integer
        Dim strTitle As String = ""
        objDGV.Rows.Clear()
        objDGV.Columns.Clear()
        ' The first column's header shows the bar count. One right-aligned "#n" column follows per
        ' bar, so nmaxClm = 0 leaves only the title column.
        objDGV.Columns.Add("No", "立上筋本数：" & nmaxClm.ToString & "本/辺")
        objDGV.Columns(0).Width = 120
        For nI = 1 To nmaxClm
            strTitle = "#" & nI.ToString
            objDGV.Columns.Add(strTitle, strTitle)
            objDGV.Columns(nI).Width = 55
            objDGV.Columns(nI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        ' These five calls make five title rows, in this fixed order.
        addTitleItem(objDGV, "該当本数")
        addTitleItem(objDGV, "付着長さ")
        addTitleItem(objDGV, "付着力+フック効果")
        addTitleItem(objDGV, "引張力")
        addTitleItem(objDGV, "min(付着,引張)")

        objDGV.RowHeadersVisible = False
        objDGV.AllowUserToAddRows = False

        ' Sorting is disabled so the title rows stay in their fixed order.
        For Each clm As DataGridViewColumn In objDGV.Columns
            clm.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' All four group-count boxes start grey, and only the box chosen by nKind (1 = middle, 2 =
    ''' side, 3 = corner, 4 = isolated) gets the normal control colour. nKind 0 or any other value
    ''' leaves all four grey.
    ''' </summary>
    Public Sub setAnchorNumColor(ByVal nKind As Integer)
        Dim colorData As Color = Color.Gray
        txtStirMidNum.BackColor = colorData
        txtStirSideNum.BackColor = colorData
        txtStirCornerNum.BackColor = colorData
        txtStirIsolateNum.BackColor = colorData

        colorData = SystemColors.Control
        Select Case nKind
            Case 1
                txtStirMidNum.BackColor = colorData

            Case 2
                txtStirSideNum.BackColor = colorData

            Case 3
                txtStirCornerNum.BackColor = colorData

            Case 4
                txtStirIsolateNum.BackColor = colorData

        End Select
    End Sub

    Private Sub initAnchorCalc()
        '鉄筋修正係数テキストボックス
        lblStressCorT.Text = ""
        lblStressCorT.BackColor = Color.White

        '該当本数算定表
        setDgvCalcReinStressTitle(dgvCalcReinStress_Short, 0)
        setDgvCalcReinStressTitle(dgvCalcReinStress_Final, 0)

        '立上筋の群本数
        txtStirMidNum.Text = ""
        txtStirSideNum.Text = ""
        txtStirCornerNum.Text = ""
        txtStirIsolateNum.Text = ""
        setAnchorNumColor(0)

        '引張応力度
        txtAnchorStress_Short.Text = ""
        txtAnchorStress_Final.Text = ""

        '短期、長期引張応力度
        txtStressSum_Short.Text = ""
        txtStressSum_Final.Text = ""

        '有効な立上筋（標準）
        txtStirShape.Text = ""

        '有効な立上筋（セット数）
        txtStirValidSetNum.Text = ""

        '有効な立上筋（総本数）
        txtStirNum.Text = ""

        '有効な立上筋（RC部）
        txtStirValidAllNum.Text = ""

        '立上り筋の引張力
        txtStirPower_Short.Text = ""
        txtStirPower_Final.Text = ""

        '検定
        txtJudge_Short.Text = ""
        txtJudge_Final.Text = ""

        '鉄筋量
        txtResultStress_Short.Text = ""
        txtResultStress_Final.Text = ""

        '図
        picAnchor01.Image = Nothing
        picAnchor02.Image = Nothing
    End Sub

    ''' <summary>
    ''' Resets state, environment and grids in dependency order. bImport disables the gamma boxes
    ''' and the environment button.
    ''' </summary>
    Private Sub initNCBaseDocument(Optional bImport As Boolean = False)
        '新規のとき
        m_nCalcEntryLevel = 0
        m_nManagementID = 1
        m_pillar.initialize()
        m_nState = -1
        m_Env.bCalcedRoute3 = False

        '環境初期化
        initEnvironment()

        '短期処理の文字列の設定
        SetShortCaption(m_nShortType)

        'グラフ一覧
        initDGVGraphList(0, True)

        '入力段階レベルの変更
        setCalcEntryLevel(0)

        'インポート時はテキストボックスは使用しない
        txtGammaValueX.Enabled = Not bImport
        txtGammaValueY.Enabled = Not bImport
        btnEnvironment.Enabled = Not bImport

        '柱一覧 Header設定
        initColumnListHeader()

        '断面算定表
        initAnchorCalc()

        ' The first dimension runs 0–100 and is indexed by management ID. makeKeyPlanStrengthNC
        ' writes columns 0–8 of the NC array, so C_CLMRESNC_B - 1 must be at least 8 and IDs must
        ' not exceed 100.
        ReDim m_strAllStrengthKeyplanNC(100, C_CLMRESNC_B - 1)
        ReDim m_strAllStrengthKeyPlanRC(100, C_CLMRESNC_B - 1)

        ReDim m_typeFloorSlabInfo(1000, 4)

        ReDim m_pVBraceInfo(0)

        clearDataTable()

        ' initKeyPlan rewrites the key-plan label table, so it comes after clearDataTable.
        initKeyPlan()

        '変更したデータがないことを初期化
        m_dirty = False
        m_bDataLoaded = False

        'NCベースの強度計算時のエラーチェック用
        g_resultRCcolumnFixLength = 0
        g_lstErrFixLengthID.Clear()

    End Sub
#End Region

    ''' <summary>
    ''' Writes the load captions into column 2 at block rows 4–7, which are grid rows 4–7 and 11–14.
    ''' The Do loop runs for nI = 0 and nI = 1.
    ''' </summary>
    Public Sub setShortTitle(ByRef objDGV As DataGridView)
        Dim nCol As Integer = 2
        Dim nJ As Integer = 4
        Dim nOffSet As Integer
        Dim nRow As Integer
        Dim nI As Integer = 0
        Do
            nOffSet = nI * 7
            nRow = nJ + nOffSet + 0
            objDGV(nCol, nRow).Value = m_strLoadL
            nRow = nJ + nOffSet + 1
            objDGV(nCol, nRow).Value = m_strLoadR
            nRow = nJ + nOffSet + 2
            objDGV(nCol, nRow).Value = m_strShortL
            nRow = nJ + nOffSet + 3
            objDGV(nCol, nRow).Value = m_strShortR
            nI += 1
        Loop Until nI > 1
    End Sub

    Private Sub showShortTitle()
        ' Both graph grids get the same captions, so this must be called again after m_strLoadL,
        ' m_strLoadR, m_strShortL or m_strShortR change.
        setShortTitle(dgvNCBaseGraphList)
        setShortTitle(dgvPillarGraphList)
    End Sub

    Private Sub showFrmMessage(ByVal bShow As Boolean, Optional ByVal strMessage As String = "")
        If bShow Then
            frmMessage.StartPosition = FormStartPosition.Manual
            ' Centres the message form over the main form. For example, Left 100, Width 800 and a
            ' message width of 300 give x = 100 + 400 − 150 = 350.
            frmMessage.Location = New Point((Me.Left + Me.Width / 2) - (frmMessage.Width / 2) _
                                        , (Me.Top + Me.Height / 2) - (frmMessage.Height / 2))
            frmMessage.lblMessage.Text = strMessage
            ' Show(Me) makes the main form the owner, and hiding the message keeps the same
            ' instance for reuse.
            frmMessage.Show(Me)
        Else
            frmMessage.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Maps a grid row to its SHORTMODE code. Rows 6–7 and 13–14 give 2, rows 8–9 and 15–16 give 3,
    ''' and every other row, including 3–5 and 10–12, gives −1.
    ''' </summary>
    Private Function getStressMode(ByVal nRow As Integer) As Integer
        Dim nResult As Integer = -1
        'DB上のSHORTMODEを設定
        Select Case nRow
            Case 3, 4, 5
                nResult = -1
            Case 10, 11, 12
                nResult = -1
            Case 6, 7
                nResult = 2
            Case 13, 14
                nResult = 2
            Case 8, 9
                nResult = 3
            Case 15, 16
                nResult = 3
        End Select
        Return nResult
    End Function

    ''' <summary>
    ''' Reduces one column's 14 graph-list rows to a single key-plan row. The row holds the column
    ''' name, the base model, the state text, the largest left and right values, and the name and
    ''' code of the row that produced each one.
    ''' </summary>
    Private Sub makeKeyPlanStrengthNC(ByVal nManagementID As Integer)
        '------------------------------------------------------------------------------------------
        '計画平面図の強度計算の結果表示を作成する

        '算定柱符号
        '鋼管記号
        '最大曲
        '状態
        '剪断
        '状態
        '最大曲
        '状態
        '剪断
        '状態

        Dim strPillarName As String
        Dim nCortL As Double
        Dim nCortR As Double
        Dim dResultL1 As Double
        Dim dResultR1 As Double
        Dim bOK_ALL1L As Boolean = True
        Dim bOK_ALL1R As Boolean = True

        Dim strLMODEL1 As String = ""
        Dim strRMODEL1 As String = ""
        Dim strLCodeL1 As String = ""
        Dim strRCodeL1 As String = ""
        Dim arrPillarName(20) As String

        Dim nCP As Integer

        ' Starting both maximums near the lowest Double lets the first row that is checked always
        ' replace them.
        dResultL1 = -1.7E+308
        dResultR1 = -1.7E+308

        bOK_ALL1L = True
        bOK_ALL1R = True

        strPillarName = execSQLScalar("SELECT [PillarName] FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID.ToString)
        ' Row names come from column 2 of grid rows 3–16 and are tagged X for the first seven rows
        ' and Y for the next seven.
        For nCP = 0 To 13
            arrPillarName(nCP) = dgvNCBaseGraphList.Item(2, nCP + 3).Value _
                                & "(" & IIf(nCP < 7, "X方向", "Y方向") & ")"
        Next

        For nCP = 0 To 13
            ' When m_nShortType > 0, rows with mode 3 are skipped. Those are nCP 5, 6, 12 and 13,
            ' which are grid rows 8, 9, 15 and 16.
            If m_nShortType > 0 And getStressMode(nCP + 3) = 3 Then Continue For

            '   曲げ
            '   左
            '   右
            If (m_sArrOneColumnNCBaseGraphList(9, nCP).IndexOf("NG") >= 0) Then
                bOK_ALL1L = False
            End If
            If (m_sArrOneColumnNCBaseGraphList(10, nCP).IndexOf("NG") >= 0) Then
                bOK_ALL1R = False
            End If

            ' Val reads the leading number, so a blank or non-numeric entry counts as 0.
            nCortL = Val(m_sArrOneColumnNCBaseGraphList(7, nCP))
            nCortR = Val(m_sArrOneColumnNCBaseGraphList(8, nCP))

            ' The strict comparison means that on a tie the earlier row keeps its name and code.
            If dResultL1 < nCortL Then
                dResultL1 = nCortL
                strLMODEL1 = arrPillarName(nCP)
                strLCodeL1 = m_sArrOneColumnNCBaseGraphList(9, nCP)
            End If

            If dResultR1 < nCortR Then
                dResultR1 = nCortR
                strRMODEL1 = arrPillarName(nCP)
                strRCodeL1 = m_sArrOneColumnNCBaseGraphList(10, nCP)
            End If
        Next

        'KEYPLANのNC断面算定表記号には柱符号を出力する
        m_strAllStrengthKeyplanNC(nManagementID, 0) = strPillarName
        m_strAllStrengthKeyplanNC(nManagementID, 1) = m_pillar.strNCBaseModel
        m_strAllStrengthKeyplanNC(nManagementID, 2) = m_strColumnCorT(m_pillar.nColumnCorT)
        If bOK_ALL1L = True Then
            ' A passing maximum is formatted to two decimals and padded to five characters, so
            ' 0.85 becomes " 0.85". A failing side stores "NG" instead of a number.
            m_strAllStrengthKeyplanNC(nManagementID, 3) = dResultL1.ToString("0.00").PadLeft(5)
        Else
            m_strAllStrengthKeyplanNC(nManagementID, 3) = "NG"
        End If

        m_strAllStrengthKeyplanNC(nManagementID, 4) = strLMODEL1
        m_strAllStrengthKeyplanNC(nManagementID, 5) = strLCodeL1

        If bOK_ALL1R = True Then
            m_strAllStrengthKeyplanNC(nManagementID, 6) = dResultR1.ToString("0.00").PadLeft(5)
        Else
            m_strAllStrengthKeyplanNC(nManagementID, 6) = "NG"
        End If

        m_strAllStrengthKeyplanNC(nManagementID, 7) = strRMODEL1
        m_strAllStrengthKeyplanNC(nManagementID, 8) = strRCodeL1
    End Sub

    '値を設定するときに文字が"NG"ならば文字を赤色に設定する
    Private Sub setdgvNCBaseGraphList(nClm As Integer, nRow As Integer, strValue As String)
        ' Any other text resets the colour to black, so a cell that was NG does not stay red.
        dgvNCBaseGraphList(nClm, nRow).Value = strValue
        If strValue = "NG" Then
            dgvNCBaseGraphList(nClm, nRow).Style.ForeColor = Color.Red
        Else
            dgvNCBaseGraphList(nClm, nRow).Style.ForeColor = Color.Black
        End If
    End Sub

    '---------------------------------------------------------------------------------------
    '   機能    : 判定がNGのときRC定着の結果をNGにする
    '   引数    : strJudge 検定結果
    '   返り値  : なし
    '   機能説明:
    '   備  考  :
    '---------------------------------------------------------------------------------------
    Private Sub setJudgeValue(ByVal strJudge As String)
        ' This only ever sets NG and never restores a passing value, so one NG judgment sticks
        ' until m_strRCAnchorResult is reassigned.
        If strJudge = "NG" Then
            m_strRCAnchorResult = "NG"
        End If
    End Sub

    Private Sub showCalcAnchorSpread()
        ' Does nothing until the form has been shown. The passes run long-term (2) and then
        ' short-term (3), the same codes getStressMode returns.
        If m_bShownForm Then
            '長期
            Call calcEachCase_PillarAnchor(2, True)
            '短期
            Call calcEachCase_PillarAnchor(3, True)
        End If
    End Sub


End Class
