' Handles in-place editing of the pillar list grid dgvColumnList and the follow-up work on the
' current pillar held in m_pillar. A click lays a combo box or text box over the cell, fills it
' for the current calculation mode, and seeds it from the cell at g_nRowNow and g_nClmNow. A
' chosen calculation or position then runs in this order: it updates m_pillar, saves through
' updateDBPillarByID, recalculates with CalculateOneColumn, and writes back with
' changeColumnListPillarResultID and setColumnToTextBox. Every save and recalculation uses
' m_nManagementID. The file also resets the graph lists, derives combined stress rows in a stress
' grid, and builds SQL text for one pillar's stress results.
Imports System.Math
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub setComboColumnGroup(ByRef objCmb As ComboBox)
        ' Fills the group combo with the distinct ColumnGroup values in Tm_PillarList that start
        ' with the current mode's prefix, so only groups of the active mode are offered. If the
        ' query or binding fails, the error appears in a message box and the combo stays unbound.
        Dim objDA As New OleDbDataAdapter
        Dim strSQL As String            'SQL文
        Dim dt As New DataTable
        ' The prefix is the current mode's text followed by a dot. For example, a mode text of "A"
        ' gives "A." and the LIKE pattern "A.%".
        Dim strGroup As String : strGroup = m_strCalcMode(m_pillar.nCalcMode) & "." 'ローカル変数(m_strCalcMode(m_pillar.nCalcMode)
        Try
            ' Unbinding first lets the list be replaced even when the combo was still bound to an
            ' earlier table.
            objCmb.DataSource = Nothing

            strSQL = _
                "SELECT DISTINCT [ColumnGroup]" & _
                " FROM [Tm_PillarList] " & _
                "WHERE [ColumnGroup] LIKE ?"

            ' OleDb matches ? markers by position, not by name, so the parameter added below fills
            ' the single marker. The pattern is passed as a value rather than joined into the SQL
            ' text.
            objDA = New OleDbDataAdapter(strSQL, m_sConnectionString)
            objDA.SelectCommand.Parameters.AddWithValue("@ColumnGroup", strGroup & "%")
            objDA.Fill(dt)
            ' DisplayMember makes the ColumnGroup column the text shown for each row of the table.
            objCmb.DataSource = dt
            objCmb.DisplayMember = "ColumnGroup"

        Catch ex As Exception
            MsgBox("グループのデータをセット中にエラーが発生しました。" & vbCrLf & ex.ToString)
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub setComboColumnLoc(ByRef cmbObj As ComboBox, ByVal nActiveCalcMode As Integer)

        ' The list is rebuilt on every call. Modes 0 and 1 offer four positions, mode 2 offers
        ' two, and any other mode leaves the list empty. The combo also edits XNo/YNo, bound to
        ' their marks, so it is unbound first.
        cmbObj.DataSource = Nothing
        cmbObj.Items.Clear()

        Select Case nActiveCalcMode
            Case 0    '通常計算
                cmbObj.Items.Add("中柱")
                cmbObj.Items.Add("側柱")
                cmbObj.Items.Add("隅柱")
                cmbObj.Items.Add("独立柱")
            Case 1        '従来計算
                cmbObj.Items.Add("中柱")
                cmbObj.Items.Add("側柱")
                cmbObj.Items.Add("隅柱")
                cmbObj.Items.Add("独立柱")
            Case 2     '従来法（付着を見ない）計算
                cmbObj.Items.Add("一般柱")
                cmbObj.Items.Add("独立柱")
            Case Else
        End Select


    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Function getColumnListValue(nRow As Integer, nClm As Integer) As String
        ' Returns the cell as a string. Both an unset cell (Nothing) and a database null become
        ' "", so callers can compare with "" directly; any other value is converted to String
        ' implicitly.
        getColumnListValue = ""
        If dgvColumnList.Rows(nRow).Cells(nClm).Value Is Nothing Or dgvColumnList.Rows(nRow).Cells(nClm).Value Is DBNull.Value Then
            getColumnListValue = ""
        Else
            getColumnListValue = dgvColumnList.Rows(nRow).Cells(nClm).Value
        End If
    End Function
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub activateCmbColumnInfo(ByVal rect As Rectangle, ByVal nActiveCalcMode As Integer, ByVal nClm As Integer)
        ' Opens an in-place combo editor over a grid cell. nClm picks the editor: columns 1 and 3
        ' use the location combo loaded with X or Y numbers, column 8 the calculation combo,
        ' column 9 the location combo with the position list, and column 15 the group combo. The
        ' current value is always read from g_nRowNow and g_nClmNow, not from nClm, so those
        ' globals must point at the clicked cell before the call.
        Dim objCmb As ComboBox : objCmb = Nothing
        Dim strValue As String : strValue = ""
        Select Case nClm
            Case 1, 3
                ' The value is read before the list is filled and is put back as the combo text
                ' afterwards.
                strValue = getColumnListValue(g_nRowNow, g_nClmNow)

                objCmb = cmbColumnLoc

                If nClm = 1 Then
                    setComboColumnNumber(objCmb, "X")
                End If

                If nClm = 3 Then
                    setComboColumnNumber(objCmb, "Y")
                End If

                objCmb.Text = strValue

                ' DropDownList limits the entry to the listed items.
                objCmb.DropDownStyle = ComboBoxStyle.DropDownList

            Case 8

                objCmb = cmbColumnCalc
                objCmb.DropDownStyle = ComboBoxStyle.DropDownList
                '2011.11.22 リストの行が連動して変わらない不具合対応　組合せがの中身になる
                setComboDropDownListText(objCmb, getColumnListValue(g_nRowNow, g_nClmNow))

            Case 9
                '通常計算では選択させない。TIG計算の場合のみ可能　2011.08.15
                If nActiveCalcMode = 0 Then Exit Sub

                ' In mode 0 the sub has already returned, so no combo appears and
                ' g_bCmbColumnEditing stays as it was.
                objCmb = cmbColumnLoc

                ' setComboColumnLoc rebuilds the items for the given mode, so mode 2 offers only
                ' its two positions.
                setComboColumnLoc(objCmb, nActiveCalcMode)

                objCmb.DropDownStyle = ComboBoxStyle.DropDownList
                '2011.11.22 リストの行が連動して変わらない不具合対応　組合せがの中身になる
                setComboDropDownListText(objCmb, getColumnListValue(g_nRowNow, g_nClmNow))
            ' Column 15 ends up as DropDown, so a new group name can be typed as well as an
            ' existing one picked.
            Case 15
                strValue = getColumnListValue(g_nRowNow, g_nClmNow)
                objCmb = cmbColumnGroup

                setComboColumnGroup(objCmb)
                ' An empty cell starts with the same mode prefix the list is filtered by, so a
                ' newly typed group matches that filter.
                If strValue = "" Then
                    objCmb.Text = m_strCalcMode(m_pillar.nCalcMode) & "."
                Else
                    objCmb.Text = strValue
                End If
                '.NET用に変更 090507
                objCmb.DropDownStyle = ComboBoxStyle.DropDown
        End Select

        ' The chosen combo is laid exactly over the cell rectangle, shown and focused; the grid
        ' cell itself is not written here.
        objCmb.Top = rect.Top
        objCmb.Left = rect.Left
        objCmb.Width = rect.Width
        objCmb.Height = rect.Height
        objCmb.Visible = True
        objCmb.Focus()

        Try
            ' Puts the caret after the text; the empty Catch swallows any exception raised while
            ' setting the selection.
            objCmb.SelectionStart = objCmb.Text.Length
        Catch ex As Exception

        End Try
        ' The editing flag is raised only after the combo has been positioned and shown.
        g_bCmbColumnEditing = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub activateTxtColumnInfo(ByVal rect As Rectangle)
        'そこに合った形でテキストボックスを表示する
        txtColumnInfo.Top = rect.Top
        ' Text-box counterpart of activateCmbColumnInfo for free-text cells. It lays txtColumnInfo
        ' over rect, loads the current cell value through getColumnListValue, selects the box, and
        ' sets g_bTxtColumnEditing.
        txtColumnInfo.Left = rect.Left
        txtColumnInfo.Width = rect.Width
        txtColumnInfo.Height = rect.Height

        txtColumnInfo.Text = getColumnListValue(g_nRowNow, g_nClmNow)
        txtColumnInfo.Visible = True
        txtColumnInfo.Select()
        g_bTxtColumnEditing = True
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub setdgvColumnList(ByVal nClm As Integer, ByVal nRow As Integer, ByVal strValue As String)
        ' Writes a result text into a cell and colours it: "NG" or "不可" in red, and any other
        ' value, "" included, in black. A cell that changes from failing to passing therefore
        ' loses its red.
        dgvColumnList.Item(nClm, nRow).Value = strValue
        If strValue = "NG" Or strValue = "不可" Then
            dgvColumnList.Item(nClm, nRow).Style.ForeColor = Color.Red
        Else
            dgvColumnList.Item(nClm, nRow).Style.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Writes the current m_pillar results into the row whose first column equals nManagementID.
    ''' The search starts from the selected row: if no row matches, the selected row is written, and
    ''' if several match, the last one wins. With an empty grid nothing is written.
    ''' </summary>
    Private Sub changeColumnListPillarResultID(ByVal nManagementID As Integer)

        Dim nRowPos As Integer : nRowPos = -1
        Dim nRowMax As Integer
        Dim i As Integer

        nRowPos = getnSelectedRow(dgvColumnList)
        nRowMax = dgvColumnList.RowCount
        If nRowMax >= 1 Then
            For i = 0 To nRowMax - 1
                If dgvColumnList.Item(0, i).Value = nManagementID Then
                    nRowPos = i
                End If
            Next

            ' The position stays negative only when getnSelectedRow gave a negative row and no row
            ' matched; then the row is left untouched.
            If nRowPos >= 0 Then
                '位置
                dgvColumnList.Item(C_CLMLOC, nRowPos).Value = m_strColumnLoc(m_pillar.nCalcMode, m_pillar.nColumnLoc)

                dgvColumnList.Item(C_CLMCORT, nRowPos).Value = m_strColumnCorT(m_pillar.nColumnCorT)

                ' The NC results go through setdgvColumnList so that failing values are coloured
                ' red.
                setdgvColumnList(C_CLMRESNC_B, nRowPos, m_strNCBendResult)
                setdgvColumnList(C_CLMRESNC_S, nRowPos, m_strNCShearResult)

                ' The RC bending column takes the anchor result in modes 0 and 1 and the moment
                ' result in mode 2. Any other mode leaves that cell as it was.
                Select Case m_pillar.nCalcMode
                    Case 0
                        setdgvColumnList(C_CLMRESRC_B, nRowPos, m_strRCAnchorResult)
                    Case 1
                        setdgvColumnList(C_CLMRESRC_B, nRowPos, m_strRCAnchorResult)
                    Case 2
                        setdgvColumnList(C_CLMRESRC_B, nRowPos, m_strRCMomentResult)
                    Case Else
                End Select

                setdgvColumnList(C_CLMRESRC_S, nRowPos, m_strRCStressResult)

                ' Val reads the length as a number: a positive length is written, and zero or less
                ' gives an empty cell. For example, 150 shows "150" and 0 shows "".
                If Val(m_pillar.nJutOutLength) > 0 Then
                    setdgvColumnList(C_CLMJUTOUT, nRowPos, m_pillar.nJutOutLength)
                Else
                    setdgvColumnList(C_CLMJUTOUT, nRowPos, "")                          'TIG計算で無い場合は空欄を表示
                End If

            End If

        End If

    End Sub

    '柱名称の変更
    Private Sub changeColumnPillarName(ByVal strColumnPillarName As String)
        ' Stores the name on m_pillar and saves it with 1 as the second argument; the list cell is
        ' not refreshed here.
        m_pillar.strPillarName = strColumnPillarName
        updateDBPillarByID(m_nManagementID, 1)                            '柱情報のテーブルtm_pillarcalcの指定したＩＤのフィールドを更新 2011.11.10
    End Sub
    '備考の変更
    Private Sub changeColumnRemarks(ByVal strColumnRemarks As String)
        ' Same pattern as changeColumnPillarName, passing C_CLMCORT as the second argument.
        m_pillar.strRemarks = strColumnRemarks
        updateDBPillarByID(m_nManagementID, C_CLMCORT)                              '柱情報のテーブルtm_pillarcalcの指定したＩＤのフィールドを更新 2011.11.10
    End Sub
    'ＴＩＧ=>柱の場合表示するコントロールを表示・非表示にする
    Private Sub showTekkinHi(ByVal bShow As Boolean)
        ' The label, the text box and the unit label are always shown or hidden together.
        lblTekkinhi.Visible = bShow
        txtTekkinhi.Visible = bShow
        lblTekkinhi2.Visible = bShow
    End Sub
    '柱事例に設定されていないとき高さを指定する
    Private Sub bShowJutOutLength(ByVal bShow As Boolean)
        ' Hiding also resets the text to "0", so a hidden box never keeps a length left over from
        ' another pillar.
        If bShow = False Then
            txtJutout.Text = "0"
        End If
        lblJutOutLengthName.Visible = bShow
        txtJutout.Visible = bShow
        lblJutOutLengthUnit.Visible = bShow

    End Sub
    '情報をテキストボックスに表示する
    Private Sub setColumnToTextBox()
        ' Refreshes the detail boxes from m_pillar. The hook label and location are always set;
        ' everything else is set only when dPillarSize is nonzero, so a pillar without a section
        ' size keeps what the boxes showed before. It reads computed values, so callers run it
        ' after recalculating.
        Dim dRebarSectionArea As Double : dRebarSectionArea = 0              'Sh 鉄筋の断面積
        Dim dHoopPitch As Double : dHoopPitch = 0                          'S  フップのピッチ

        'フックのあり/なし　2011.11.11
        Select Case m_pillar.nHookNum
            Case 0
                lblHookLoc.Text = "本 (フックなし)"
            Case 2
                lblHookLoc.Text = "本 (四隅)"
            Case Else
                lblHookLoc.Text = "本 (全数)"
        End Select

        txtColumnLoc.Text = m_strColumnLoc(m_pillar.nCalcMode, m_pillar.nColumnLoc)

        If m_pillar.dPillarSize <> 0 Then           'Add 柱断面計算していない場合、計算しない　2011.08.15
            '量の計算
            subCalcPw(m_pillar.nHoopNumberX, m_pillar.nHoopNumberY, m_pillar.strHoopRadius, txtPw, m_pillar.dPillarSize, Val(m_pillar.strHoopPitch))
            txtPillarSize.Text = m_pillar.dPillarSize.ToString
            txtJutout.Text = m_pillar.nJutOutLength.ToString

            Select Case m_pillar.nCalcMode
                Case 0              '通常
                    '常に表示しない
                    showTekkinHi(False)
                    '常に表示しない
                    bShowJutOutLength(False)
                Case 1                    '従来
                    showTekkinHi(False)
                    bShowJutOutLength(False)
                Case 2                 'tig
                    'TIG計算
                    '計算テキストボックスに値を表示する

                    Dim dTekkinHi As Double ' 鉄筋比
                    Dim dTekkinCnt As Double

                    ' Counts the bars around a rectangular perimeter: each side's count is
                    ' doubled, then the four corner bars counted twice are removed. For example, 4
                    ' along X and 4 along Y give (4+4)*2-4 = 12.
                    dTekkinCnt = (m_pillar.nReinforcementNumberX + m_pillar.nReinforcementNumberY) * 2 - 4                '鉄筋の総数
                    ' The single-bar area is looked up in m_htReinCrossSec under "D" followed by
                    ' strReinforcementRadius.
                    dRebarSectionArea = m_htReinCrossSec("D" & m_pillar.strReinforcementRadius)                           '鉄筋の断面積   変更 @130924 DCStringをStringに変更

                    ' Despite its name, this holds the section size divided by 10 and serves as
                    ' the square's side below; a size of 500 gives 50. The size is nonzero here,
                    ' so the division below cannot be by zero.
                    dHoopPitch = m_pillar.dPillarSize / 10

                    ' Gives total bar area over the square section, in percent. With 12 bars of
                    ' area 3.0 and a side of 50: 12*3.0/2500*100 = 1.44, shown as "1.44".
                    dTekkinHi = dTekkinCnt * dRebarSectionArea / (dHoopPitch * dHoopPitch) * 100

                    txtTekkinhi.Text = dTekkinHi.ToString("0.00")


                    ' Below 0.8 the value is shown in red on the control colour. Otherwise only
                    ' the text turns black and the back colour is left as it was.
                    If dTekkinHi < 0.8 Then
                        txtTekkinhi.BackColor = SystemColors.Control
                        txtTekkinhi.ForeColor = Color.Red
                    Else
                        txtTekkinhi.ForeColor = Color.Black
                    End If

                    '柱タイプならば表示
                    showTekkinHi(True)
                    ' In mode 2 the jut-out field is offered for every position except 3; position
                    ' 3 hides it and resets it to "0".
                    If m_pillar.nColumnLoc <> 3 Then
                        bShowJutOutLength(True)

                    Else
                        bShowJutOutLength(False)
                    End If
            End Select

            txtReinMainName.Text = getReinMainName()
            txtHoopName.Text = getHoopName()

            ' Pictures exist only for hoop counts 2 to 6 along X; any other count keeps the
            ' previous image.
            Select Case m_pillar.nHoopNumberX
                Case 2
                    picHoopName.Image = My.Resources.HP2
                Case 3
                    picHoopName.Image = My.Resources.HP3
                Case 4
                    picHoopName.Image = My.Resources.HP4
                Case 5
                    picHoopName.Image = My.Resources.HP5
                Case 6
                    picHoopName.Image = My.Resources.HP6
                Case Else
            End Select
            'フープコンのピッチを算出する　2011.08.18
            setShowFC()

            ' The total follows nHookNum: 0 gives 0, 1 gives 4, and larger values give
            ' nHookNum*4-4 (for example, 3 gives 8).
            txtHookNum.Text = m_pillar.nHookNum.ToString
            If m_pillar.nHookNum = 0 Then                                           'フックなし
                txtHookNumAll.Text = "0"
            ElseIf m_pillar.nHookNum = 1 Then                                       '四隅
                txtHookNumAll.Text = "4"
            Else                                                                    '全数
                txtHookNumAll.Text = (m_pillar.nHookNum * 4 - 4).ToString
            End If

            txtHookNum_Anc.Text = m_pillar.nHookNum.ToString

        End If
    End Sub
    ''' <summary>
    ''' Applies a calculation choice from the list. The three texts map to modes 0, 1 and 2 and move
    ''' the position into the set the new mode lists. Any other text leaves mode and position
    ''' unchanged, but the rest still runs. The standard combination is then reloaded and four
    ''' fields are saved; the pillar is recalculated and redisplayed only when IsCurrentColumnSetAll
    ''' returns 2 or more.
    ''' </summary>
    Private Sub changeColumnCalc(ByVal strColumnText As String)
        Select Case strColumnText
            Case "赤1"                                 '赤1
                'TIG=>柱でない場合自動的に隅に設定する
                If m_pillar.nCalcMode = 2 Then             'TIG
                    m_pillar.nColumnLoc = 2
                End If
                m_pillar.nCalcMode = 0                   '通常計算に
            Case "赤2"                                    '赤2
                '位置は自動的に隅に設定
                m_pillar.nColumnLoc = 2
                m_pillar.nCalcMode = 1                       '従来計算に
            Case "青"                                     '青
                '位置は自動的に隅に設定する
                If m_pillar.nColumnLoc < 2 Then                         '隅や独立柱以外は
                    m_pillar.nColumnLoc = 2                             '隅に寄せる
                End If
                m_pillar.nCalcMode = 2                    'TIG計算に
        End Select

        'TIG計算でない場合、常時のジャッキアウトは０
        If m_pillar.nCalcMode <> 2 Then
            ' The stored 0 is later shown as an empty jut-out cell by
            ' changeColumnListPillarResultID.
            m_pillar.nJutOutLength = 0
        End If

        '計算書モード取り込み
        getStandardCombination(m_pillar, m_pNCModel, m_pillar.nCalcMode, m_bSepCorT)

        ' These saves run after getStandardCombination, so they store the values it just loaded
        ' together with the new mode and position.
        updateDBPillarByID(m_nManagementID, 3)                      '柱情報のテーブルtm_pillarcalcの指定したＩＤのフィールドを更新 2011.11.10
        updateDBPillarByID(m_nManagementID, 4)                      '柱情報のテーブルtm_pillarcalcの指定したＩＤのフィールドを更新 2011.11.10
        updateDBPillarByID(m_nManagementID, 9)                      '柱情報のテーブルtm_pillarcalcの指定したＩＤのフィールドを更新 2011.11.10
        updateDBPillarByID(m_nManagementID, C_CLMRESNC_B)
        ' With a result below 2, the changes are saved but the list row and the detail boxes keep
        ' their old results.
        If IsCurrentColumnSetAll() >= 2 Then
            CalculateOneColumn(m_nManagementID, True)                   '指定されたレコードに対応するDBの更新 2011.11.10
            changeColumnListPillarResultID(m_nManagementID)
            setColumnToTextBox()
        End If

    End Sub
    ''' <summary>
    ''' Applies a position picked from the list. The mapping depends on the mode: in modes 0 and 1
    ''' the four texts give 0 to 3, while in mode 2 "一般柱" gives 2 and "独立柱" gives 3. Text not listed
    ''' for the mode leaves the position unchanged. Unlike changeColumnCalc, the pillar is always
    ''' recalculated and redisplayed.
    ''' </summary>
    Private Sub changeColumnLoc(ByVal strColumnText As String)
        Select Case m_pillar.nCalcMode
            Case 0
                Select Case strColumnText
                    Case "中柱"
                        m_pillar.nColumnLoc = 0
                    Case "側柱"
                        m_pillar.nColumnLoc = 1
                    Case "隅柱"
                        m_pillar.nColumnLoc = 2
                    Case "独立柱"
                        m_pillar.nColumnLoc = 3
                End Select
            Case 1
                Select Case strColumnText
                    Case "中柱"
                        m_pillar.nColumnLoc = 0
                    Case "側柱"
                        m_pillar.nColumnLoc = 1
                    Case "隅柱"
                        m_pillar.nColumnLoc = 2
                    Case "独立柱"
                        m_pillar.nColumnLoc = 3
                End Select
            Case 2
                Select Case strColumnText
                    Case "一般柱"
                        m_pillar.nColumnLoc = 2
                    Case "独立柱"
                        m_pillar.nColumnLoc = 3
                End Select
        End Select

        ' Position 3 sets nCaseHandbook to 2 instead of reloading the standard combination; every
        ' other position reloads it for the current mode.
        If m_pillar.nColumnLoc = 3 Then
            '独立柱図表　最初は２  2011.09.17
            m_pillar.nCaseHandbook = 2
        Else
            '2011.09.21 DBの設定パターンを選択
            ' 2011.09.29設定パターンをごちゃにしちゃだめ、局面のパターンを読み込み位置情報で厳選する
            getStandardCombination(m_pillar, m_pNCModel, m_pillar.nCalcMode, m_bSepCorT)
        End If
        ' The save runs only after the position and combination are settled.
        updateDBPillarByID(m_nManagementID, 3)                      '柱情報のテーブルtm_pillarcalcの指定したＩＤのフィールドを更新 2011.11.10

        ' The grid row and the detail boxes are filled after CalculateOneColumn, from the m_pillar
        ' values and result strings as they stand then.
        CalculateOneColumn(m_nManagementID, True)                   '指定されたレコードに対応するDBの更新 2011.11.10
        changeColumnListPillarResultID(m_nManagementID)
        setColumnToTextBox()
    End Sub
    '設計条件があるのに、柱情報を入れたいと思っても
    Private Sub ColumnListClickError()
        ' Shows a missing-input message at most once while m_nErrmsgCnt is above 0; the counter is
        ' raised here and never lowered in this file. Levels 0 to 2 name the missing input in a
        ' message box. Any other level writes to the status bar, choosing the text by whether
        ' nColumnCorT is 0.
        If m_nErrmsgCnt > 0 Then
            Exit Sub
        End If
        m_nErrmsgCnt = m_nErrmsgCnt + 1
        Select Case m_nCalcEntryLevel
            Case 0
                MsgBox("柱脚部情報が設定されていません。")
            Case 1
                MsgBox("柱型部情報が設定されていません。")
            Case 2
                MsgBox("基礎梁配筋情報が設定されていません。")
            Case Else

                If m_pillar.nColumnCorT = 0 Then
                    showStatusMessage("状態が未定です。", "control")
                Else
                    showStatusMessage("柱の情報で未設定の項目があります。", "control")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Resets the graph lists and images. The Static nCurCalcMode keeps its value between calls and
    ''' starts at -1, so the first call always sets titles and colours. After that they are redone
    ''' only when the mode changes or bForceClear is True, while the graph array and both images are
    ''' cleared on every call.
    ''' </summary>
    Private Sub initDGVGraphList(ByVal nCalcMode As Integer, ByVal bForceClear As Boolean)
        Static nCurCalcMode As Integer = -1 '通常|従来|TIG

        clearArrayGraphList()               '生成グラフの管理配列をクリアする
        '前回の計算モードと現在の計算モードが違う場合
        If nCurCalcMode <> nCalcMode Or bForceClear Then
            '計算モードに合った表題のセット
            setDGVGraphListTitle(dgvNCBaseGraphList, 1, nCalcMode)
            setDGVBackgroundColor(dgvNCBaseGraphList, 1, nCalcMode)

            setDGVGraphListTitle(dgvPillarGraphList, 2, nCalcMode)
            setDGVBackgroundColor(dgvPillarGraphList, 2, nCalcMode)

            clearStressGraphList(dgvNCBaseGraphList)                         '応力度
            ' Keeping the mode here lets a later call with the same mode skip the titles, colours
            ' and stress list.
            nCurCalcMode = nCalcMode                                    '計算モードのキープ
        End If
        '指定されたグラフイメージィの初期化を行う
        subGraphClear(ginNCBase, picNCBaseGraph)
        subGraphClear(ginPillar, picPillarGraph)

    End Sub
    ''' <summary>
    ''' Fills derived rows of one grid column from the values in rows lngRow+3 and lngRow+4. lngRow
    ''' 0 uses the X gamma and any other base row the Y gamma. Cells are read through Val, so an
    ''' empty or non-numeric cell counts as 0, and results are written with two decimals.
    ''' </summary>
    Private Sub setReviseStressVal(ByRef objDGV As DataGridView, ByVal lngRow As Integer, ByVal nCol As Integer)
        Dim dStress As Double                         'データグリッドのRow,0に設定されているγのキャスト
        Dim dGammaCoefficientX As Double            'X方向のγのキャスト
        'X方向の取り扱い
        If lngRow = 0 Then
            dGammaCoefficientX = m_Env.dGammaCoefficientX
        Else
            dGammaCoefficientX = m_Env.dGammaCoefficientY
        End If


        '左右対称
        If m_Env.bSymmetry Then
            ' Row +5 is written before the sums below read it. For example, row +4 = 4 gives row
            ' +5 = "-4.00".
            dStress = Val(objDGV(nCol, lngRow + 4).Value) * -1
            objDGV(nCol, lngRow + 5).Value = dStress.ToString("0.00")
        End If

        '逆対称の組み合わせ
        If m_Env.gbooShortCalucFlag Then

            '鉛直地震時（上）
            dStress = Val(objDGV(nCol, lngRow + 3).Value) + Val(objDGV(nCol, lngRow + 4).Value)
            ' Rows +6 and +7 add row +3 to row +4 and to row +5. With row +3 = 10, row +4 = 4 and
            ' symmetry on, they get 14.00 and 6.00.
            objDGV(nCol, lngRow + 6).Value = dStress.ToString("0.00")

            '鉛直地震時（下）
            dStress = Val(objDGV(nCol, lngRow + 3).Value) + Val(objDGV(nCol, lngRow + 5).Value)
            objDGV(nCol, lngRow + 7).Value = dStress.ToString("0.00")

        End If
        '保有水平耐力を加算している場合
        If m_EnabelEltimateCalc AndAlso m_Env.gbooUltimateCalucFlag Then

            '鉛直地震時（上）
            dStress = Val(objDGV(nCol, lngRow + 3).Value) + Val(objDGV(nCol, lngRow + 4).Value) * dGammaCoefficientX
            ' Same sums, with row +4 or +5 scaled by gamma; both flags must be set. With gamma
            ' 1.5: 10 + 4*1.5 = 16.00 goes to row +8, and 10 + (-4)*1.5 = 1.00 goes to row +9.
            objDGV(nCol, lngRow + 8).Value = dStress.ToString("0.00")

            '鉛直地震時（下）
            dStress = Val(objDGV(nCol, lngRow + 3).Value) + Val(objDGV(nCol, lngRow + 5).Value) * dGammaCoefficientX
            objDGV(nCol, lngRow + 9).Value = dStress.ToString("0.00")

        End If

    End Sub
    ''' <summary>
    ''' Inserts one row into strTableName: nManagementID plus 21 stress values for each of X and Y,
    ''' taken from grid columns 3, 4 and 6. Each value goes into the SQL text through
    ''' Val(...).ToString, so it is a plain number, and an empty or non-numeric cell is stored as 0.
    ''' strTableName is placed in square brackets as given.
    ''' </summary>
    Private Sub insertDBStrengthCalculation(ByRef objDGV As DataGridView, ByVal strTableName As String, ByVal nManagementID As Integer) '2012.04.25
        Dim X As Integer, Y As Integer                  'X方向=0  Y方向=1
        Dim strClm As String
        Dim strSQL As String
        Dim nPlus As Integer, nRow As Integer

        strSQL = "INSERT INTO [" & strTableName & "] ("

        strSQL = strSQL & "[ManagementID], "
        For X = 0 To 1
            strClm = IIf(X = 0, "X_", "Y_")
            strSQL = strSQL & "[" & strClm & "AxialStressLong], "
            strSQL = strSQL & "[" & strClm & "AxialStressEarthquake], "
            strSQL = strSQL & "[" & strClm & "AxialStressEarthquake2], "
            strSQL = strSQL & "[" & strClm & "AxialStressShort], "
            strSQL = strSQL & "[" & strClm & "AxialStressShort2], "
            strSQL = strSQL & "[" & strClm & "AxialStressUltimate], "
            strSQL = strSQL & "[" & strClm & "AxialStressUltimate2], "

            strSQL = strSQL & "[" & strClm & "MomentStressLong], "
            strSQL = strSQL & "[" & strClm & "MomentStressEarthquake], "
            strSQL = strSQL & "[" & strClm & "MomentStressEarthquake2], "
            strSQL = strSQL & "[" & strClm & "MomentStressShort], "
            strSQL = strSQL & "[" & strClm & "MomentStressShort2], "
            strSQL = strSQL & "[" & strClm & "MomentStressUltimate], "
            strSQL = strSQL & "[" & strClm & "MomentStressUltimate2], "

            strSQL = strSQL & "[" & strClm & "ShearStressLong], "
            strSQL = strSQL & "[" & strClm & "ShearStressEarthquake], "
            strSQL = strSQL & "[" & strClm & "ShearStressEarthquake2], "
            strSQL = strSQL & "[" & strClm & "ShearStressShort], "
            strSQL = strSQL & "[" & strClm & "ShearStressShort2], "
            strSQL = strSQL & "[" & strClm & "ShearStressUltimate], "

            strSQL = strSQL & "[" & strClm & "ShearStressUltimate2] "
            ' Only the X group ends with a comma, which joins it to the Y group; the last Y name
            ' is followed directly by the closing parenthesis.
            If X = 0 Then
                strSQL = strSQL & ", "
            End If
        Next

        strSQL = strSQL & ") VALUES ("
        strSQL = strSQL & nManagementID.ToString & " ,"
        ' The value order must mirror the column list above. For each direction there are 7 axial
        ' values (grid column 3), then 7 moment values (column 4), then 7 shear values (column 6).
        ' X reads rows 3 to 9 and Y reads rows 10 to 16 through nPlus = 7. That gives 1 + 42
        ' values in all.
        For X = 0 To 1
            nPlus = IIf(X = 0, 0, 7)
            Y = 3 : nRow = 3 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '軸による必要面積　長期
            nRow = 4 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '軸による必要面積　地震時
            nRow = 5 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '軸による必要面積　地震時（2）
            nRow = 6 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '軸による必要面積　短期
            nRow = 7 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '軸による必要面積　短期（2）
            nRow = 8 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '軸による必要面積　保有水平
            nRow = 9 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '軸による必要面積　保有水平（2）

            Y = 4 : nRow = 3 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '曲げによる必要面積　長期
            nRow = 4 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '曲げによる必要面積　地震時
            nRow = 5 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '曲げによる必要面積　地震時（2）
            nRow = 6 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '曲げによる必要面積　短期
            nRow = 7 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '曲げによる必要面積　短期（2）
            nRow = 8 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '曲げによる必要面積　保有水平
            nRow = 9 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," '曲げによる必要面積　保有水平（2）

            Y = 6 : nRow = 3 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," 'せん断による必要面積　長期
            nRow = 4 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," 'せん断による必要面積　地震時
            nRow = 5 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," 'せん断による必要面積　地震時（2）
            nRow = 6 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," 'せん断による必要面積　短期
            nRow = 7 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," 'せん断による必要面積　短期（2）
            nRow = 8 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString & "," 'せん断による必要面積　保有水平
            nRow = 9 + nPlus
            strSQL = strSQL & Val(objDGV(Y, nRow).Value).ToString       'せん断による必要面積　保有水平（2）
            ' As in the column list, only the X group gets a trailing comma, so the value list
            ' closes without an empty entry.
            strSQL = strSQL + IIf(X = 0, ",", "")

        Next

        strSQL = strSQL & ")"

        ' For example, an X long axial cell holding "12.5" appears as 12.5 in the VALUES list.
        execSQL(strSQL)

    End Sub
    ''' <summary>
    ''' Builds one "name = value" piece for a comma-separated assignment list, such as a SET clause.
    ''' Example: strDirection "X_", strFieldName "AxialStressLong" and a cell of 12.5 give ",
    ''' X_AxialStressLong = 12.5 ". Pass bComma False for the first piece so it has no leading
    ''' comma. The value goes through Val, so an empty cell gives 0, and the name is not bracketed.
    ''' </summary>
    Private Function makeCalcSQL(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer _
                                    , ByVal strDirection As String, ByVal strFieldName As String, Optional ByVal bComma As Boolean = True) As String
        makeCalcSQL = ""
        Dim strComma As String : strComma = ""

        Dim strValue As String : strValue = Val(objDGV(nCol, nRow).Value).ToString

        If bComma Then
            strComma = ", "
        End If
        makeCalcSQL = strComma & strDirection & strFieldName & " = " & strValue & " "
    End Function

End Class
