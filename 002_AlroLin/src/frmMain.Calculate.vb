' Runs the per-column base and anchor calculations for a steel-pillar base model and fills this
' form's controls with the inputs and results. It also lists all columns in a grid, asks the user
' for files to open, import or save, parses comma-separated floor-slab and brace records, and
' reads or appends keyed values in Shift-JIS text files. Most routines share the form-level state
' m_pillar, m_pNCModel and m_nCalcEntryLevel. CalculateOneColumn loads that state for one
' management ID and then fills the screen up to the current entry level. It runs the stress steps
' and writes results back to the database only at entry level 3. CalculateAllColumnListStress
' repeats this for every ID with the display off.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Startup, Load, Shown, FormClosing, FormClosed "
#End Region

#Region " Control Input StrengthTable StringList txtBase "
    ''' <summary>
    ''' Clears the base-beam boxes, then refills them from m_pillar. With a stirrup count of 0 the
    ''' boxes keep whatever clearBaseBeamTextBox left in them.
    ''' </summary>
    Private Sub setBaseBeamToTextBox()

        clearBaseBeamTextBox()

        ' Bar sizes are shown with a "D" prefix, so a main-bar value of 22 appears as "D22". The
        ' stirrup and main-bar boxes are filled together, but only when at least one stirrup is
        ' set.
        If m_pillar.nBaseStirNum > 0 Then
            txtBaseStir.Text = "D" + m_pillar.nBaseStirDiameter.ToString
            Me.txtBaseStirMaterial.Text = m_pillar.strBaseStirMaterial
            Me.txtBaseStirPitch.Text = m_pillar.nBaseStirPitch.ToString
            txtBaseMain.Text = "D" + m_pillar.nFootingbeamRadius.ToString
            Me.txtBaseMainMaterial.Text = m_pillar.strFootingbeamMaterial
            Me.txtBaseMainNum.Text = m_pillar.nFootingbeamNum.ToString
        End If

        ' Picks the stirrup picture by count. Counts 2 to 6 each have their own resource and 0
        ' removes the image; any other count matches no Case, so the image is not assigned here.
        Select Case m_pillar.nBaseStirNum
            Case 0
                picBaseStirNum.Image = Nothing
            Case 2
                picBaseStirNum.Image = My.Resources.ST2
            Case 3
                picBaseStirNum.Image = My.Resources.ST3
            Case 4
                picBaseStirNum.Image = My.Resources.ST4
            Case 5
                picBaseStirNum.Image = My.Resources.ST5
            Case 6
                picBaseStirNum.Image = My.Resources.ST6
        End Select
    End Sub
#End Region

#Region " Control Input StrengthTable StringList txtNCBase "
    ''' <summary>
    ''' Builds the explanation label from the material name. The last three characters are taken as
    ''' the strength, so "ロール325" (length 6) gives "325" and the text "ロール325：強度325でBCR形状のコラム". The
    ''' keyword checks run in order, so if a name holds several keywords the last match wins.
    ''' </summary>
    Private Sub showMaterialExplain(strMaterial As String)
        Dim strText As String = ""
        Dim strMat As String = ""
        Dim bShow As Boolean = False

        ' Names of 4 characters or fewer skip the lookup, leaving the label text untouched and the
        ' label hidden below.
        Dim nPos As Integer = strMaterial.Length
        If nPos > 4 Then
            strMat = strMaterial.Substring(nPos - 3)
            'BCPの場合
            If strMaterial.IndexOf("プレス") >= 0 Then
                strText = "プレス" & strMat & "：強度" & strMat & "でBCP形状のコラム(形状が、BCP,BCR以外の柱材もここに分類する。但し、コラムの断面性能は、BCPとして計算します。）"
                bShow = True
            End If
            If strMaterial.IndexOf("ロール") >= 0 Then
                strText = "ロール" & strMat & "：強度" & strMat & "でBCR形状のコラム"
                bShow = True
            End If
            If strMaterial.IndexOf("丸柱") >= 0 Then
                strText = "丸柱" & strMat & "：強度" & strMat & "の円形鋼管"
                bShow = True
            End If
            ' When no keyword matches, the label text is set to an empty string.
            Me.lblMaterialExplain.Text = strText
        End If

        ' The label is visible only when a name longer than 4 characters contained one of the
        ' three keywords.
        lblMaterialExplain.Visible = bShow
    End Sub
#End Region

#Region " Control Calculate StrengthTable StringList txtNCBase "
    ''' <summary>
    ''' The image is cleared before the new one is fetched. The plan picture is chosen from the base
    ''' number, NC type and base model string together.
    ''' </summary>
    Private Sub showNCBaseImage()
        picNCBasePlan.Image = Nothing
        picNCBasePlan.Image = getNCBasePlanImage(m_pNCModel.nBaseNumber, m_pNCModel.nNCType, m_pillar.strNCBaseModel)
    End Sub


    ''' <summary>
    ''' Copies the pillar and NC base model values into the NC base tab. It also refreshes the
    ''' material explanation from the pillar material just written, and redraws the plan image last
    ''' so it matches the displayed model.
    ''' </summary>
    Private Sub setNCBaseToTextBox()
        txtPillarModel.Text = m_pillar.strPillarModel
        txtPillarMaterial.Text = m_pillar.strPillarMaterial
        showMaterialExplain(txtPillarMaterial.Text)
        txtNCBaseModel.Text = m_pillar.strNCBaseModel
        txtDValue.Text = m_pNCModel.strDValue
        txtd1Value.Text = m_pNCModel.strd1Value
        txtd2Value.Text = m_pNCModel.strd2Value
        txtTyValue.Text = m_pNCModel.strTyValue
        txtTuValue.Text = m_pNCModel.strTuValue
        txtNCBaseT.Text = m_pNCModel.dThick.ToString
        txtNCBaseTm1.Text = m_pNCModel.dTm1.ToString
        txtValueF_mm.Text = m_pNCModel.dValueF_mm.ToString
        txtDepthGrout.Text = m_pNCModel.dDepthGrout.ToString
        txtCoverConcrete.Text = m_pNCModel.dCoverConcrete.ToString

        showNCBaseImage()
    End Sub
#End Region

#Region " Control Calculate StrengthTable StringList txtPillar "
#Region " Draw 1.4 "
#End Region
#End Region

#Region " Control Calculate StrengthTable StringList txtBaseBeam "
#Region " Draw 1.8 "

#End Region
#End Region

#Region " Control Calculate StrengthTable StringList txtAnchor "
    ''' <summary>
    ''' Shows or hides the second set of stirrup-strength controls. The judgment formula changes
    ''' with it: the added C term in the denominator appears only when these controls are shown.
    ''' </summary>
    Private Sub showAnchorTabR2Info(ByVal bShow As Boolean)
        grpR2Info1.Visible = bShow
        grpR2Info2.Visible = bShow
        lblR2text21.Visible = bShow
        lblR2text22.Visible = bShow
        lblR2text31.Visible = bShow
        lblR2text32.Visible = bShow
        txtStirPower_Short.Visible = bShow
        txtStirPower_Final.Visible = bShow
        picAnchor02.Visible = bShow

        If bShow Then
            lblJudge1.Text = "D = A/(B+C) "
            lblJudge2.Text = "D = A/(B+C) "
        Else
            lblJudge1.Text = "D = A/B "
            lblJudge2.Text = "D = A/B "
        End If
    End Sub
#End Region

#Region " Control Calculate StrengthTable StringList "
    ''' <summary>
    ''' Lays out the tabs for calculation mode 0, 1 or 2. Modes 0 and 1 differ only in the anchor
    ''' tab title suffix and in whether the R2 controls are shown. Mode 2 swaps which hide panel
    ''' fills the page, blanks the anchor tab title and shows the RC explanation button. Any other
    ''' value changes nothing in the Select.
    ''' </summary>
    Private Sub showTabSet(ByVal nCalcMode As Object)
        Select Case nCalcMode
            Case 0
                pnlRedHide.Visible = False
                pnlBlueHide.Visible = True
                pnlBlueHide.Dock = DockStyle.Fill
                TabControl1.TabPages.Item(2).Text = "柱型部-耐力情報"
                TabControl1.TabPages.Item(3).Text = "ｱﾝｶｰﾎﾞﾙﾄ定着計算(赤1)"
                btnShowMageExpRc.Visible = False
                showAnchorTabR2Info(False)
            Case 1
                pnlRedHide.Visible = False
                pnlBlueHide.Visible = True
                pnlBlueHide.Dock = DockStyle.Fill
                TabControl1.TabPages.Item(2).Text = "柱型部-耐力情報"
                TabControl1.TabPages.Item(3).Text = "ｱﾝｶｰﾎﾞﾙﾄ定着計算(赤2)"
                btnShowMageExpRc.Visible = False
                showAnchorTabR2Info(True)
            Case 2
                pnlRedHide.Visible = True
                pnlRedHide.Dock = DockStyle.Fill
                pnlBlueHide.Visible = False
                TabControl1.TabPages.Item(2).Text = "柱型部-耐力情報・応力グラフ(青)"
                TabControl1.TabPages.Item(3).Text = "---"
                btnShowMageExpRc.Visible = True
                showAnchorTabR2Info(False)
        End Select
        ' This runs for every mode, so the anchor message on the pillar tab is hidden after each
        ' layout change.
        showAnchorMessageInPillarTab(False)
    End Sub

#End Region

#Region " Calculate One or Multi "
    ''' <summary>
    ''' Recalculates one column in a fixed order: load the pillar, NC model, slab info and strength
    ''' arrays, then fill the screen, compute base stress and build the key plan. Anchor and pillar
    ''' stress run only at entry level 3. It returns True only when level 3 is reached and the
    ''' mode-1 stirrup pitch check passes. With bShowImage False no controls are filled, which the
    ''' batch loop relies on.
    ''' </summary>
    Public Function CalculateOneColumn(ByVal nManagementID As Integer, ByVal bShowImage As Boolean) As Boolean
        clearArrayGraphList()
        clearColumnTextBox()
        ' Every later step reads m_pillar, so it must be loaded from the pillar list first.
        getPillarfromDBPillarList(nManagementID, m_pillar)

        If bShowImage Then
            showTabSet(m_pillar.nCalcMode)
            initDGVGraphList(m_pillar.nCalcMode, False)
        End If

        '1.1 再計算 getNCModelValueFromMasterList
        getNCModelValueFromMasterList(m_pillar.strNCBaseModel, m_pNCModel)

        Dim i As Integer
        ' Copies the four slab entries (positions 0 to 3) stored for this ID into the
        ' current-column array.
        For i = 0 To 3
            m_clmFloorSlabInfo(i) = m_typeFloorSlabInfo(nManagementID, i)
        Next

        ' The NC base graph list always comes from the first strength table. The pillar graph list
        ' comes from the second table only in mode 2.
        selectDBStrengthArrayByID("Tm_StrengthCaluculationSI", nManagementID, m_sArrOneColumnNCBaseGraphList)
        Select Case m_pillar.nCalcMode
            Case 0
                selectDBStrengthArrayByID("Tm_StrengthCaluculationSI", nManagementID, m_sArrOneColumnPillarGraphList)
            Case 1
                selectDBStrengthArrayByID("Tm_StrengthCaluculationSI", nManagementID, m_sArrOneColumnPillarGraphList)
            Case 2
                selectDBStrengthArrayByID("Tm_StrengthCaluculationSI2", nManagementID, m_sArrOneColumnPillarGraphList)
        End Select

        If bShowImage Then
            ' The base-beam group is shown only in mode 1.
            If m_pillar.nCalcMode = 1 Then grpBase.Visible = True Else grpBase.Visible = False
            showAppNameWithFilename()
            initAnchorCalc()

            ' Each entry level fills one more group on top of the lower ones. For example, level 2
            ' shows gamma, the NC base tab and the drawn column, but not the base-beam boxes.
            If m_nCalcEntryLevel >= 0 Then
                setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)
            End If
            If m_nCalcEntryLevel >= 1 Then
                setNCBaseToTextBox()
            End If
            If m_nCalcEntryLevel >= 2 Then
                setColumnToTextBox()
                drawPillar()
            End If
            If m_nCalcEntryLevel >= 3 Then
                setBaseBeamToTextBox()
            End If
        End If
        '1.2 ベースモデル応力計算 => ベースモデル計算タブに値設定
        calcOneColumn_NCBaseStress(bShowImage)
        '4. 強度計算表 => 柱状部分の応力度グラフ(節点情報）
        makeKeyPlanStrengthNC(nManagementID)

        Dim bRet As Boolean
        ' Below level 3 the anchor and pillar stress steps and the database update are skipped,
        ' and the result is False.
        If m_nCalcEntryLevel < 3 Then
            bRet = False
        Else
            ' In mode 1 a zero stirrup pitch stops the calculation. A message names the X and Y
            ' marks of the column, and the user is sent back to base-beam input with False.
            If (m_pillar.nBaseStirPitch = 0) And (m_pillar.nCalcMode = 1) Then
                MsgBox("XNo." + m_pillar.strXMark + ", YNo." + m_pillar.strYMark + "の基礎梁スタラップ形状の補強筋のピッチが０です。" + vbCrLf + _
                       "「基礎梁配筋情報」を修正して下さい。")
                setCalcEntryLevel(3) '基礎梁情報から入力
                bRet = False
            Else
                '2. 柱脚アンカー計算
                m_strRCAnchorResult = ""
                ' The RC result strings are cleared before recalculating, so results of the
                ' previously calculated column are not carried over.
                m_strRCMomentResult = ""
                m_strRCStressResult = ""
                ' Both steps need a positive pillar size and a nonzero CorT value. The anchor
                ' calculation additionally runs only in modes 0 and 1, while pillar stress runs in
                ' all modes.
                If m_pillar.dPillarSize > 0 Then
                    If m_pillar.nColumnCorT <> 0 Then
                        If (m_pillar.nCalcMode = 0) Or (m_pillar.nCalcMode = 1) Then
                            calcOneColumn_PillarAnchor(bShowImage)
                        End If
                        '3. 柱型応力度計算
                        calcOneColumn_PillarStress(nManagementID, bShowImage)
                    End If
                End If
                '2.4 判定結果
                updateDBPillarByID(nManagementID, 5)
                ' After the pillar row is updated for this ID, the grid row's result is refreshed
                ' and the entry level is set to 3.
                updateDBPillarByID(nManagementID, 7)
                changeColumnListPillarResultID(nManagementID)
                bRet = True
                setCalcEntryLevel(3)
            End If
        End If
        Return bRet
    End Function

    '応力計算
    Public Sub CalculateAllColumnListStress(Optional ByVal bShowManagementID As Boolean = True)
        ' The row count is used as the highest ID. The loop below visits IDs 1 to this count, so
        ' it reaches every row only when the IDs run contiguously from 1.
        Dim nMaxManagementID As Integer = Val(execSQLScalar("SELECT COUNT(*) FROM [Tm_PillarList]"))
        '4. 強度計算表 => 全柱の節点情報配列（基礎データ)
        ReDim m_strAllStrengthKeyplanNC(nMaxManagementID + 50, C_CLMRESNC_B - 1)
        ' Both key-plan arrays get 50 spare rows beyond the count. ReDim without Preserve discards
        ' any earlier contents.
        ReDim m_strAllStrengthKeyPlanRC(nMaxManagementID + 50, C_CLMRESNC_B - 1)

        Dim nManagementID As Integer
        ' Forcing level 3 makes each CalculateOneColumn call run the full anchor and stress steps
        ' and write its results.
        m_nCalcEntryLevel = 3
        showStatusMessage("計算中...", "gold")
        showFrmMessage(True, "計算中...")
        ' Lets the status and message windows paint before the loop holds the UI thread.
        gCommon.DoEvents()
        ' The global fix-length result and its error ID list are reset, so they collect only this
        ' batch's columns.
        g_resultRCcolumnFixLength = 0
        g_lstErrFixLengthID.Clear()

        For nManagementID = 1 To nMaxManagementID
            ' Runs with display off, so controls are not refilled for each column.
            CalculateOneColumn(nManagementID, False)
        Next
        showFrmMessage(False, "")
        showStatusMessage("", "control")
        ' Finally recalculates the currently selected column with display on, so the form shows
        ' its values again.
        If bShowManagementID Then
            CalculateOneColumn(m_nManagementID, True)
        End If
    End Sub
#End Region

#Region " ColumnList "
    ''' <summary>
    ''' A column whose X or Y number cell holds "0" gets a grey background with white text;
    ''' otherwise it gets black on white.
    ''' </summary>
    Private Sub paintColumnNum(ByVal nRow As Integer)
        If dgvColumnList.Item(C_CLMXNO, nRow).Value = "0" Then
            dgvColumnList.Item(C_CLMXNO, nRow).Style.BackColor = Color.LightGray
            dgvColumnList.Item(C_CLMXNO, nRow).Style.ForeColor = Color.White
        Else
            dgvColumnList.Item(C_CLMXNO, nRow).Style.BackColor = Color.White
            dgvColumnList.Item(C_CLMXNO, nRow).Style.ForeColor = Color.Black
        End If

        If dgvColumnList.Item(C_CLMYNO, nRow).Value = "0" Then
            dgvColumnList.Item(C_CLMYNO, nRow).Style.BackColor = Color.LightGray
            dgvColumnList.Item(C_CLMYNO, nRow).Style.ForeColor = Color.White
        Else
            dgvColumnList.Item(C_CLMYNO, nRow).Style.BackColor = Color.White
            dgvColumnList.Item(C_CLMYNO, nRow).Style.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Colours the result cells, from C_CLMRESNC_B through C_CLMRESRC_S, red when they read "NG" or
    ''' "不可" and black otherwise. DBNull cells are left as they are.
    ''' </summary>
    Private Sub paintDGVColumnList()
        Dim irow As Integer, iCol As Integer
        For irow = 0 To dgvColumnList.RowCount - 1
            For iCol = C_CLMRESNC_B To C_CLMRESRC_S
                If Not IsDBNull(dgvColumnList.Item(iCol, irow).Value) Then
                    If dgvColumnList.Item(iCol, irow).Value = "NG" Or dgvColumnList.Item(iCol, irow).Value = "不可" Then
                        dgvColumnList.Item(iCol, irow).Style.ForeColor = Color.Red
                    Else
                        dgvColumnList.Item(iCol, irow).Style.ForeColor = Color.Black
                    End If
                End If
            Next
            paintColumnNum(irow)
        Next
    End Sub

    ''' <summary>
    ''' Reloads the column grid from the pillar query, sorted by X mark then Y mark, with Japanese
    ''' column captions. g_bIgnoreThisEvent stays True while the data is bound and restyled, and is
    ''' cleared at the end.
    ''' </summary>
    Public Sub showDGVColumnListFromDBPillarList(Optional ByVal nSelRow As Integer = -1)
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        Dim bs As New BindingSource
        Dim strSQL As String

        cleardgvColumnList()
        m_bColumnListConectDataSource = True
        bs.Clear()

        strSQL = "SELECT ManagementID AS [No],"
        strSQL &= " XMark AS [XNo], "
        strSQL &= " MarkLabelX AS [Xラベル], "
        strSQL &= " YMark AS [YNo], "
        strSQL &= " MarkLabelY AS [Yラベル], "
        strSQL &= " PillarName AS [柱符号], "
        strSQL &= " PillarModel AS [鋼管記号], "
        strSQL &= " NCBaseModel AS [NCベース型式], "
        strSQL &= " CalcMode AS [モード], "
        strSQL &= " ColumnLoc AS [柱位置], "
        strSQL &= " CorT AS [状態],  "
        strSQL &= " NCBendResult AS [NC曲げ], "
        strSQL &= " NCShearResult AS [NC剪断], "
        strSQL &= " RCBendResult AS [RC定曲], "
        strSQL &= " RCShearResult AS [RC剪断], "
        strSQL &= " ColumnGroup AS [グループ], "
        ' A jut-out length of zero is shown as an empty cell instead of 0.
        strSQL &= " IIF(JutOutLength = 0,'',JutOutLength) AS [突出], "
        strSQL &= " Remarks AS [備考] "
        strSQL &= " FROM q_PillarList ORDER BY [Tm_PillarList].[XMark],[Tm_PillarList].[YMark]"

        g_bIgnoreThisEvent = True
        da = New OleDb.OleDbDataAdapter(strSQL, m_sConnectionString)
        da.Fill(dt)
        bs.DataSource = dt
        dgvColumnList.DataSource = bs
        ' The caption is changed after binding, on the DataTable column, to add a line break and
        ' the unit cm.
        dt.Columns(C_CLMJUTOUT).ColumnName = "突出" + vbCrLf + "(cm)"

        paintDGVColumnList()

        setListColumnWidth()
        g_bIgnoreThisEvent = False
    End Sub
#End Region

#Region " FileOpenSave "
    ''' <summary>
    ''' Returns -1 on cancel, refusal or an unsupported extension, 0 for NCP data and 1 for import
    ''' data. Extensions are compared in upper case, so "plan.Nci" imports as type 1. An .nc2 file
    ''' that the user declines keeps the initial -1.
    ''' </summary>
    Private Function getOpenFileName(ByRef strFileName As String, ByVal isImport As Boolean) As Integer
        Dim nFileType As Integer = -1
        Dim openFileDlg As New OpenFileDialog()
        nFileType = -1 '-1:Error 0:NCP 1:NCI

        openFileDlg.FileName = ""

        If isImport Then
            'インポートデータの種類
            openFileDlg.Filter = "テキストファイル(*.txt)|*.txt|" & _
                "CSVファイル(*.csv)|*.csv|" & _
                "NCIファイル(*.nci)|*.nci|" & _
                "すべてのファイル(*.*)|*.*"
            ' FilterIndex is 1-based, so the import dialog starts on the all-files filter.
            openFileDlg.FilterIndex = 4
            openFileDlg.Title = "インポート"
        Else
            openFileDlg.Filter = "NCPファイル(*.ncp)|*.ncp|" & _
                "すべてのファイル(*.*)|*.*"
            openFileDlg.FilterIndex = 1
            openFileDlg.Title = "開く"
        End If
        openFileDlg.RestoreDirectory = True
        openFileDlg.CheckFileExists = True
        openFileDlg.CheckPathExists = True

        If openFileDlg.ShowDialog() = DialogResult.OK Then
            strFileName = openFileDlg.FileName
            ' The extension is everything from the last dot in the full path, including the dot. A
            ' path with no dot skips all checks and returns -1, though strFileName has already
            ' been set.
            Dim nPos As Integer = strFileName.LastIndexOf(".")

            If nPos > 0 Then
                Dim strExt As String = strFileName.Substring(nPos)

                If isImport Then
                    If (strExt.ToUpper <> ".TXT") And (strExt.ToUpper <> ".CSV") And (strExt.ToUpper <> ".NCI") Then
                        If strExt.ToUpper = ".NCP" Then
                            If MsgBox("拡張子[" + strExt + "]はインポートファイルではありませんが開きますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                nFileType = 0
                            Else
                                Return -1
                            End If
                        ElseIf strExt.ToUpper = ".NC2" Then
                            If MsgBox("拡張子[" + strExt + "]はEXⅡのデータですがNCベースPのデータとして開きますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                nFileType = 0
                            End If
                        Else
                            MsgBox("拡張子[" + strExt + "]はインポートできません。")
                            Return -1
                        End If
                    Else
                        nFileType = 1
                    End If
                Else
                    If (strExt.ToUpper <> ".NCP") Then
                        If strExt.ToUpper = ".NC2" Then
                            If MsgBox("拡張子[" + strExt + "]はEXⅡのデータですがNCベースPのデータとして開きますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                nFileType = 0
                            End If
                        Else
                            MsgBox("拡張子[" + strExt + "]はNCベースP柱脚検定プログラムのデータではありません。")
                            Return -1
                        End If
                    Else
                        nFileType = 0
                    End If
                End If
            End If
        End If

        Return nFileType
    End Function

    ''' <summary>
    ''' Returns True after the chosen path is stored in m_strFullPathName and the title is updated.
    ''' A name with no extension gets ".ncp" appended, so "C:\work\plan" becomes "C:\work\plan.ncp";
    ''' any other non-NCP extension is refused with False.
    ''' </summary>
    Private Function getSaveFileName(ByRef strFileName As String) As Boolean
        Dim saveFileDlg As New SaveFileDialog()
        Dim bRet As Boolean = False
        saveFileDlg.FileName = strFileName
        saveFileDlg.Filter = "NCPファイル(*.ncp)|*.ncp|" & _
                "すべてのファイル(*.*)|*.*"
        saveFileDlg.FilterIndex = 2
        saveFileDlg.Title = "保存先のファイルを選択してください"
        saveFileDlg.RestoreDirectory = True
        saveFileDlg.OverwritePrompt = True
        saveFileDlg.CheckPathExists = True

        If saveFileDlg.ShowDialog() = DialogResult.OK Then
            strFileName = saveFileDlg.FileName

            Dim strExt As String = System.IO.Path.GetExtension(strFileName)
            ' The comparison is case-insensitive, so ".Ncp" is accepted unchanged.
            If strExt.ToUpper <> ".NCP" Then
                If strFileName.Length > 4 And strExt = "" Then
                    strFileName &= ".ncp"
                Else
                    MsgBox("拡張子[" + strExt + "]はNCBaseP柱脚検定プログラムのデータではありません。")
                    Return False
                End If
            End If
            m_strFullPathName = strFileName
            showAppNameWithFilename()
            bRet = True
        End If

        Return bRet
    End Function
#End Region

#Region " FileReadWrite m_typeFloorSlabInfo m_pVBraceInfo "

    ''' <summary>
    ''' Parses one slab record into the [nNum, nLoc] slot. At least 7 fields are required. L1, L2
    ''' and LL are read only when the valid flag is 0, and an 8th field sets the anchor row. For
    ''' example "21,15,0,1,3000,4000,500" sets L1=3000, L2=4000 and LL=500 but no anchor row.
    ''' </summary>
    Private Sub setFloorSlabInfo(ByVal nLoc As Integer, ByVal nNum As Integer, ByVal strFloorSlab As String)
        Dim nUBound As Integer
        Dim strArr() As String = Split(strFloorSlab, ",")
        nUBound = UBound(strArr)
        If nUBound > 5 Then
            m_typeFloorSlabInfo(nNum, nLoc).dFC = Val(strArr(0))
            m_typeFloorSlabInfo(nNum, nLoc).dSb = Val(strArr(1))
            m_typeFloorSlabInfo(nNum, nLoc).bValidSlab = IIf(Val(strArr(2)) = 0, False, True)
            m_typeFloorSlabInfo(nNum, nLoc).nSteelType = strArr(3)
            If m_typeFloorSlabInfo(nNum, nLoc).bValidSlab = False Then
                m_typeFloorSlabInfo(nNum, nLoc).dL1 = Val(strArr(4))
                m_typeFloorSlabInfo(nNum, nLoc).dL2 = Val(strArr(5))
                m_typeFloorSlabInfo(nNum, nLoc).dLL = Val(strArr(6))
            End If

            If nUBound > 6 Then
                m_typeFloorSlabInfo(nNum, nLoc).nAnchorRow = Val(strArr(7))
            End If
        Else
            ' Shorter records assign nothing and show a message that the slab-info format has
            ' changed.
            MsgBox("床スラブ情報のバージョンが変更になりました。")
        End If
    End Sub

    ''' <summary>
    ''' Parses one brace record of at least 11 fields into slot nNum. It is skipped when both the
    ''' tension force and shear force fields are empty. Otherwise the needed counts for tension and
    ''' shear are computed from each force, column and resistance triple and stored as text.
    ''' </summary>
    Private Sub setVBraceInfo(ByVal nNum As Integer, ByVal strVBrace As String)
        Dim strArr() As String = Split(strVBrace, ",")

        If UBound(strArr) > 9 Then
            If strArr(5) <> "" Or strArr(8) <> "" Then
                '----
                '0     1      2      3      4          5          6          7          8         9      10
                'No.,BraceX1,BraceY1,BraceX2,BraceY2,TensForce, TensClm, TensResist, ShearForce,ShearClm,InputShearResist
                m_pVBraceInfo(nNum).num = strArr(0)
                m_pVBraceInfo(nNum).x1 = strArr(1)
                m_pVBraceInfo(nNum).y1 = strArr(2)
                m_pVBraceInfo(nNum).x2 = strArr(3)
                m_pVBraceInfo(nNum).y2 = strArr(4)
                m_pVBraceInfo(nNum).TensForce = strArr(5)
                m_pVBraceInfo(nNum).TensClm = strArr(6)
                m_pVBraceInfo(nNum).TensResist = strArr(7)
                m_pVBraceInfo(nNum).TensNumber = calcVBraceNeedNumber( _
                                                    Val(m_pVBraceInfo(nNum).TensForce), _
                                                    Val(m_pVBraceInfo(nNum).TensClm), _
                                                    Val(m_pVBraceInfo(nNum).TensResist)).ToString

                m_pVBraceInfo(nNum).ShearForce = strArr(8)
                m_pVBraceInfo(nNum).ShearClm = strArr(9)
                m_pVBraceInfo(nNum).ShearResist = strArr(10)
                m_pVBraceInfo(nNum).ShearNumber = calcVBraceNeedNumber( _
                                                    Val(m_pVBraceInfo(nNum).ShearForce), _
                                                    Val(m_pVBraceInfo(nNum).ShearClm), _
                                                    Val(m_pVBraceInfo(nNum).ShearResist)).ToString
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' In read mode, finds the first line starting with the key. Its value after "key=" is joined
    ''' by CrLf with the following lines until one starts with strTitle or strTitle2. In write mode,
    ''' appends one "key=value" line. A missing file gives False in both modes, so writing never
    ''' creates the file.
    ''' </summary>
    Public Function FileReadWriteMulti(ByVal strFilePath As String, ByVal strTitle As String, ByVal strTitle2 As String, _
                                       ByVal strKomoku As String, ByVal strNaiyo As String, ByVal BooRead As Boolean) As Boolean

        FileReadWriteMulti = True
        Dim ErrRet As Boolean = True
        Dim strLine As String, strLine2 As String = ""
        Dim sReader As IO.StreamReader = Nothing
        Dim sWriter As IO.StreamWriter = Nothing

        If fileExists(strFilePath) Then
            If BooRead Then
                strLine2 = ""
                strLine = ""
                Try
                    sReader = New IO.StreamReader(strFilePath, System.Text.Encoding.GetEncoding("shift_jis"))
                    Do While sReader.Peek() > -1
                        strLine = sReader.ReadLine()
                        If Strings.Left(strLine, Len(strKomoku)) = strKomoku Then
                            ' The value starts after the key plus "=". For key "A", the line
                            ' "A=xyz" yields "xyz". A key with an empty value ends the scan.
                            If Len(Strings.Right(strLine, Len(strLine) - Len(strKomoku + "="))) > 0 Then
                                strLine2 = Strings.Right(strLine, Len(strLine) - Len(strKomoku + "="))
                                Do While sReader.Peek() > -1
                                    strLine = sReader.ReadLine()
                                    If Strings.Left(strLine, Len(strTitle)) = strTitle Or Strings.Left(strLine, Len(strTitle2)) = strTitle2 Then
                                        Exit Do
                                    End If
                                    strLine2 = strLine2 + vbCrLf + strLine
                                Loop
                            Else
                                Exit Do
                            End If
                        End If
                    Loop
                Catch ex As Exception
                    ' A read failure is logged with the call arguments and makes the result False.
                    subSaveErrorToFile("FileReadWriteMulti" + "(" + strFilePath + "," + strTitle + "," + _
                                                                strKomoku + "," + strNaiyo + "," + CStr(BooRead) + ")")
                    ErrRet = False
                Finally
                    If sReader IsNot Nothing Then
                        sReader.Close()
                    End If
                End Try
                strNaiyo = strLine2
                ' A key that is missing or has an empty value also returns False.
                If strNaiyo = "" Then
                    ErrRet = False
                End If
            Else
                Try
                    ' Opened in append mode, so the line goes to the end of the existing file.
                    sWriter = New IO.StreamWriter(strFilePath, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    sWriter.WriteLine(strKomoku + "=" + strNaiyo)
                Catch ex As Exception
                    ErrRet = False
                End Try
                If sWriter IsNot Nothing Then
                    sWriter.Close()
                End If
            End If
        Else
            ErrRet = False
        End If
        FileReadWriteMulti = ErrRet
    End Function

End Class
