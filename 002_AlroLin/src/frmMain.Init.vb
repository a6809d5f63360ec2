' Sets up the main form and its result grids. DoInitApp runs the startup in a fixed order: license
' check, application name and DB version, copying the installer database to the roaming folder,
' grid-column counts, graphs, screen DPI, DB connection, document load, and hoop-pitch mode. The
' other helpers clear text boxes, enable controls by calculation level, load default environment
' values, pick the short-term load captions, and build the two stress grids. SetShortCaption fills
' m_strLoadL, m_strLoadR, m_strShortL and m_strShortR, which setDGVGraphListTitle reads as row
' labels, so it must run first. g_nGraphListClm, set in DoInitApp, decides how wide each grid is.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 0 is never used; index 1 and 2 hold the last column index of grid 1 and grid 2, so 18
    ''' means columns 0 to 18.
    ''' </summary>
    Dim g_nGraphListClm(2) As Integer
    Dim g_nRowNow As Integer = 0
    ' 0 before the first click: Mono raises CellMouseDown after a bound list has selected the clicked row.
    Dim g_nClmNow As Integer = 0
    ''' <summary>
    ''' These selection indices start at -1, a value no grid row or column can have.
    ''' </summary>
    Dim g_nNCBaseRow As Integer = -1
    Dim g_nNCBaseClm As Integer = -1
    Dim g_nPillarRow As Integer = -1
    Dim g_nPillarClm As Integer = -1

    Dim g_bProcessBusy As Boolean = False
    Dim g_bIgnoreThisEvent As Boolean = False
    Dim g_strDefaultHoopPitch As String = ""
    Dim g_lstErrFixLengthID As New List(Of Integer)

    ''' <summary>
    ''' Passed to setDispSetCorT at startup, so the form opens with this mode on.
    ''' </summary>
    Friend m_bSepCorT As Boolean = True
    Dim b_chkUltimate As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Show Graph and Message "

    ''' <summary>
    ''' Sets the text and tints the whole status strip, not just the label.
    ''' </summary>
    Sub showStatusMessageWithColor(ByVal strMessage As String, ByVal bColor As Color)
        Me.ToolStripStatusLabel1.Text = strMessage
        Me.StatusStrip1.BackColor = bColor
    End Sub

    ''' <summary>
    ''' Only the exact lower-case names "control", "red" and "gold" match; any other value, such as
    ''' "Red", leaves the status bar unchanged.
    ''' </summary>
    Sub showStatusMessage(ByVal strMessage As String, Optional ByVal strColor As String = "control")
        Select Case strColor
            Case "control"
                showStatusMessageWithColor(strMessage, Drawing.Color.FromKnownColor(KnownColor.Control))
            Case "red"
                showStatusMessageWithColor(strMessage, Drawing.Color.Red)
            Case "gold"
                showStatusMessageWithColor(strMessage, Drawing.Color.Gold)
        End Select
    End Sub
#End Region

#Region " SetupInit "

    Private Sub initSetup()
        ' This version string is written to the ini file by installerDBUpdateCheck, so initSetup
        ' has to run before that call.
        g_strDBVer = "210421"
        '-----------------
        'Initialize
        Me.Icon = My.Resources.P3
        Dim strProduct As String = Application.ProductVersion
        m_AppName = "NCベースP3 柱脚検定"
        ' Becomes the form caption in DoInitApp, e.g. the app name followed by " Ver." and the
        ' assembly's product version.
        g_AppNameWithVersion = m_AppName & " Ver." & strProduct
    End Sub

#End Region

#Region " Init DB "
    ''' <summary>
    ''' End stops the whole application at once, so a missing roaming database or a failed
    ''' connection never returns to the caller.
    ''' </summary>
    Public Sub initNCBaseDB()
        If Not fileExists(m_strRomingDBPath) Then
            MsgBox("ﾃﾞｰﾀﾍﾞｰｽﾌｧｲﾙが見つかりません。", vbExclamation)
            End
        End If

        If Not initConnectionString(m_sConnectionString) Then
            MsgBox("コネクションに失敗しました。", vbExclamation)
            End
        End If
    End Sub

#End Region

#Region " Installer DB update check "
    ''' <summary>
    ''' Runs on every start: the installer database always overwrites any existing roaming copy, so
    ''' initNCBaseDB then finds the file it checks for.
    ''' </summary>
    Private Sub installerDBUpdateCheck()
        IO.Directory.CreateDirectory(m_strRomingDir) '--roming フォルダーがない場合作成
        IO.File.Copy(m_strCurrentDBPath, m_strRomingDBPath, True)
        WriteIniString("Application", "DBVersion", g_strDBVer, m_strIniPath)

        ' The license file is copied only when the install folder has one and the roaming folder
        ' does not, so an existing roaming license is kept.
        If fileExists(m_strCurrentDir & "\" & m_strLicpath) Then
            If Not fileExists(m_strRomingDir & "\" & m_strLicpath) Then
                IO.File.Copy(m_strCurrentDir & "\" & m_strLicpath, m_strRomingDir & "\" & m_strLicpath, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' More than one distinct HoopPitchComp value in T_StandardCombinationP_R2 is read as handbook
    ''' data; after setHoopPitch100 every value is 100, the count is 1 and the result is False.
    ''' </summary>
    Private Function chkHoopHandbook() As Boolean
        chkHoopHandbook = True
        Dim nHoopPitchKind As Double = Val(execSQLScalar("SELECT COUNT(*) FROM (SELECT DISTINCT [HoopPitchComp] FROM [T_StandardCombinationP_R2])"))
        If nHoopPitchKind > 1 Then
            chkHoopHandbook = True
        Else
            chkHoopHandbook = False
        End If
    End Function

    ''' <summary>
    ''' The connection is closed before the installer database is copied over the roaming file, then
    ''' reopened, and cached tables and the key plan are rebuilt from the fresh data. On any
    ''' exception only a message box is shown, and the mode display is not switched because
    ''' setDispHoopPitch comes last.
    ''' </summary>
    Private Sub setHoopPitchHandBook()
        Try
            '設計ハンドブックの場合、フープ筋選定マスターをソースデータへ置き換え
            closeDBConnection()
            ''設計ハンドブック適用：eXDB選択
            IO.File.Copy(m_strCurrentDBPath, m_strRomingDBPath, True)
            initConnectionString(m_sConnectionString)
            clearDataTable()
            initKeyPlan()
            setDispHoopPitch(True)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Both tables get 100 for compression and tension pitch in every row, which is what makes
    ''' chkHoopHandbook report False afterwards.
    ''' </summary>
    Private Sub setHoopPitch100()
        execSQL("UPDATE [T_StandardCombinationP_R1] SET [HoopPitchComp] = 100,[HoopPitchPull] = 100")
        execSQL("UPDATE [T_StandardCombinationP_R2] SET [HoopPitchComp] = 100,[HoopPitchPull] = 100")
        setDispHoopPitch(False)
    End Sub

    ''' <summary>
    ''' Keeps m_bHoopHandbook and the text box in step; both hoop-pitch setters end here.
    ''' </summary>
    Private Sub setDispHoopPitch(ByVal bHandbook As Boolean)
        m_bHoopHandbook = bHandbook
        If bHandbook Then
            txtHoopPitch.Text = "設計ハンドブック"
        Else
            txtHoopPitch.Text = "フープ筋間隔100mm"
        End If
    End Sub

#End Region

#Region " App Init "

    ''' <summary>
    ''' The order matters: the DB version is set before the installer copy, the copy happens before
    ''' initNCBaseDB checks for the roaming file, and the hoop-pitch check runs only after the
    ''' connection exists. If the license check fails, nothing else is initialised.
    ''' </summary>
    Private Sub DoInitApp()
        '起動許可を確認
        If Not licenseCheck() Then
            exitProc()
            Exit Sub
        End If

        '-----------------
        'Application init
        initSetup()

        'ベースSysのアインストーラDBバージョンチェック
        installerDBUpdateCheck()

        '-----------------
        '柱脚グラフリストのクリームの数量決定
        g_nGraphListClm(1) = 18
        ' Grid 2 ends at column C_CLMRESRC_B, so initGridColumnInfo skips the extra columns that
        ' only grid 1 has.
        g_nGraphListClm(2) = C_CLMRESRC_B


        '-----------------
        '関数クラス作成
        m_fc = New fzFunc

        '-----------------
        '変数初期化
        initHashTable()

        'DataGridView Initialize
        dgvColumnList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvColumnList.MultiSelect = False
        dgvColumnList.ReadOnly = True
        dgvColumnList.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.Transparent
        '-----------------
        ' Graph Initialize
        initGraph(ginNCBase, picNCBaseGraph)
        initGraph(ginPillar, picPillarGraph)
        initGraph(ginPlan, picPillarPlan)

        '-----------------
        ' Caption of Form
        Me.Text = g_AppNameWithVersion

        '-----------------
        ' Initialize Twips Value
        Dim g As Graphics = Me.CreateGraphics

        ' There are 1440 twips per inch, so at 96 DPI one pixel is 15 twips and at 120 DPI it is
        ' 12.
        m_TwipsPerPixelX = 1440 / g.DpiX
        m_TwipsPerPixelY = 1440 / g.DpiY
        m_dDpi = g.DpiX
        ' The Graphics from CreateGraphics is disposed straight after reading the DPI.
        g.Dispose()

        '----------------
        ' データグリッドを初期化する
        initfrmMain()

        '----------------
        'DB接続
        initNCBaseDB()

        '-----------------
        ' Initialize Zoom ratio
        dblZoomRatio = 1

        '-----------------
        ' Initialize document
        Me.initNCBaseDocument(False)
        ' The mode shown is derived from the database content each start, not from a stored
        ' setting.
        setDispHoopPitch(chkHoopHandbook())

        'フィードするように設定
        setDispSetCorT(m_bSepCorT)
        '------------------
        'Finally Set form loadid To True 
        m_bShownForm = True
        '----------------------------
        ' Turn off the VBrace Button
        btnVBrace.Visible = False

        enableColumnEdit(0)
    End Sub
#End Region

#Region " Set Text "
    Private Sub clearKeyPlanTextBox()
        txtGammaValueX.Text = ""
        txtGammaValueY.Text = ""
    End Sub

    Private Sub clearNCBaseTextBox()
        'NCベース基礎タブの一番左のTextをクリアする
        txtPillarModel.Text = ""
        txtNCBaseModel.Text = ""
        txtPillarMaterial.Text = ""
        lblMaterialExplain.Visible = False
        picNCBasePlan.Image = Nothing
        txtDValue.Text = ""
        txtd1Value.Text = ""
        txtd2Value.Text = ""
        txtTyValue.Text = ""
        txtTuValue.Text = ""
        txtValueF_mm.Text = ""
        txtCoverConcrete.Text = ""
        txtDepthGrout.Text = ""
    End Sub

    Private Sub clearColumnTextBox()
        '柱タブの一番左のTextをクリアする
        txtColumnLoc.Text = ""
        txtPillarSize.Text = ""
        txtTekkinhi.Text = ""
        txtReinMainName.Text = ""
        txtHoopName.Text = ""
        picHoopName.Image = Nothing
        picPillarPlan.Image = Nothing
        txtHookNum.Text = ""
        txtHookNumAll.Text = ""
        txtPw.Text = ""
    End Sub

    Private Sub clearBaseBeamTextBox()
        txtBaseMain.Text = ""
        txtBaseMainMaterial.Text = ""
        txtBaseMainNum.Text = ""
        txtBaseStir.Text = ""
        txtBaseStirMaterial.Text = ""
        txtBaseStirPitch.Text = ""
        picBaseStirNum.Image = Nothing
    End Sub

    ''' <summary>
    ''' Clears all four groups; setCalcEntryLevel at level 0 clears only three and leaves the
    ''' key-plan gamma boxes.
    ''' </summary>
    Private Sub clearAllTextBox()
        clearKeyPlanTextBox()
        clearNCBaseTextBox()
        clearColumnTextBox()
        clearBaseBeamTextBox()
    End Sub
#End Region

#Region " EnableButton "
    ''' <summary>
    ''' Mode 0, 1 and 2 give the red 1, red 2 and blue captions; any other mode keeps whatever
    ''' caption the button already had. The same flag enables or disables every control listed here.
    ''' </summary>
    Private Sub enableTabButton(ByVal bEnable As Boolean)
        If bEnable Then
            Select Case m_pillar.nCalcMode
                Case 0
                    btnPillar.Text = "柱型部情報(赤1)"
                Case 1
                    btnPillar.Text = "柱型部情報(赤2)"
                Case 2
                    btnPillar.Text = "柱型部情報(青)"
            End Select
        Else
            btnPillar.Text = "柱型部情報"
        End If
        btnPillar.Enabled = bEnable
        dgvNCBaseGraphList.Enabled = bEnable
        tpgPillarGraph.Enabled = bEnable

        tsbSave.Enabled = bEnable '//保存可否
        mnuFileSave.Enabled = bEnable '//保存可否
        tsbPrint.Enabled = bEnable '//印刷可否
        mnuFilePrint.Enabled = bEnable '//印刷可否
        mnuFileImportStressOnly.Enabled = bEnable '//応力込で不可

        mnuFileImportStressPlus.Enabled = bEnable '//応力のみで不可

        mnuViewDispKeyPlan.Enabled = bEnable
        btnVBrace.Enabled = bEnable

    End Sub

    ''' <summary>
    ''' -1 resets the stored level to 0 and is then handled as 0. Level 1 is always stored, even
    ''' when it lowers a higher level. Higher values are stored only when they raise it: stored 3,
    ''' call with 2, stays 3. A plain 0 clears the screen but leaves m_nCalcEntryLevel unchanged.
    ''' </summary>
    Private Sub setCalcEntryLevel(ByVal nCalcLevel As Integer)
        If nCalcLevel = -1 Then
            nCalcLevel = 0
            m_nCalcEntryLevel = 0
        ElseIf nCalcLevel = 1 Or m_nCalcEntryLevel < nCalcLevel Then
            m_nCalcEntryLevel = nCalcLevel
        End If


        ' Uses the local value, so -1 arrives here as 0.
        Select Case nCalcLevel
            Case 0
                Call clearNCBaseTextBox()
                Call clearColumnTextBox()
                Call clearBaseBeamTextBox()
                enableTabButton(False)
                btnBaseInfo.Enabled = False
            Case 1
                '柱タブをClear
                Call clearColumnTextBox()
                Call clearBaseBeamTextBox()
                enableTabButton(True)
                btnBaseInfo.Enabled = False

            ' At level 2 and above, the base-shape button is enabled only in calculation mode 1
            ' (red 2).
            Case Else
                enableTabButton(True)
                Select Case m_pillar.nCalcMode
                    Case 0
                        '赤１
                        '基礎形状タブを消す
                        btnBaseInfo.Enabled = False
                    Case 1
                        '赤2
                        '基礎形状タブを表示する
                        btnBaseInfo.Enabled = True
                    Case 2
                        '青ボタン
                        '基礎形状タブを消す
                        btnBaseInfo.Enabled = False
                End Select

        End Select

    End Sub
#End Region


#Region " SetZokusei "
    ''' <summary>
    ''' 9.80665 is standard gravity, used for unit conversion. The calculation and symmetry check
    ''' boxes are set from the flags just assigned, so the screen matches the defaults.
    ''' </summary>
    Public Sub initEnvironment()
        m_Env.dSIValue = 9.80665
        m_Env.dConCoe = 1.1
        m_Env.nYoungValue = 15
        m_Env.dFcValue = 21.0#
        m_pillar.nHookNum = 0

        ' Each step divides by 1.5: index 2 is 30, index 1 is 20 and index 0 is about 13.33.
        m_dF30(2) = 30.0#
        m_dF30(1) = m_dF30(2) / 1.5#
        m_dF30(0) = m_dF30(1) / 1.5#

        m_Env.dGammaCoefficientX = 2#
        m_Env.dGammaCoefficientY = 2#

        m_Env.bSymmetry = False
        m_Env.gbooShortCalucFlag = False
        m_Env.gbooUltimateCalucFlag = False
        chkCalcShortSupport.Checked = m_Env.gbooShortCalucFlag
        chkCalcFinalSupport.Checked = m_Env.gbooUltimateCalucFlag
        chkSymmetriy.Checked = m_Env.bSymmetry

        ''---- ↓変更 20190801---'
        gdblSDecRate = 1
        gSDecRateFlg = True
        ''---- ↑変更 20190801---'
    End Sub


    ''' <summary>
    ''' 0 is seismic, 1 wind and 2 snow. The ultimate-calculation box is enabled only for seismic,
    ''' and then only when m_EnabelEltimateCalc allows it. Any other value leaves all captions and
    ''' m_strShortLoad empty. For snow, both short-term captions are the same text.
    ''' </summary>
    Public Sub SetShortCaption(ByVal ShortType As Integer)

        Dim strLoadL As String = ""
        Dim strLoadR As String = ""
        Dim strShortL As String = ""
        Dim strShortR As String = ""

        m_strShortLoad = ""
        chkCalcFinalSupport.Enabled = False
        Select Case ShortType
            Case 0
                strLoadL = "地震LE"
                strLoadR = "地震RE"
                strShortL = "短期L+LE"
                strShortR = "短期L+RE"
                m_strShortLoad = "地震"
                chkCalcFinalSupport.Enabled = m_EnabelEltimateCalc
            Case 1
                strLoadL = "暴風LW"
                strLoadR = "暴風RW"
                strShortL = "短期L+LW"
                strShortR = "短期L+RW"
                m_strShortLoad = "暴風"

            Case 2
                strLoadL = "積雪LS"
                strLoadR = "積雪RS"
                strShortL = "短期"
                strShortR = "短期"
                m_strShortLoad = "積雪"

        End Select
        m_strLoadL = strLoadL
        m_strLoadR = strLoadR
        m_strShortL = strShortL
        m_strShortR = strShortR
        Me.txtShortLoad.Text = m_strShortLoad
    End Sub

    Private Sub clearArrayStressSub(ByRef strArrStress(,) As String)
        Dim nRow As Integer
        Dim nClm As Integer
        ' Both loops stop one below UBound, so the highest row and column index are left
        ' untouched. Rows 2 and 4–10 get blanks instead of "0.00" in columns 1–2 and 8–9.
        For nRow = 0 To UBound(strArrStress, 1) - 1 '-- 拡大
            For nClm = 0 To UBound(strArrStress, 2) - 1
                strArrStress(nRow, nClm) = "0.00"
                If nRow = 2 _
                    Or (nRow >= 4 And nRow <= 10) _
                    Then
                    If (nClm >= 1 And nClm <= 2) _
                        Or (nClm >= 8 And nClm <= 9) _
                        Then
                        strArrStress(nRow, nClm) = ""
                    End If
                End If
            Next
        Next
    End Sub
    Private Sub clearArrayStressSubColor(ByRef strArrStressCol(,) As System.Drawing.Color)
        Dim nRow As Integer
        Dim nClm As Integer
        ' Uses the same bounds as clearArrayStressSub, so the colour arrays line up with the text
        ' arrays.
        For nRow = 0 To UBound(strArrStressCol, 1) - 1 '-- 拡大
            For nClm = 0 To UBound(strArrStressCol, 2) - 1
                strArrStressCol(nRow, nClm) = Color.Black
            Next
        Next
    End Sub

    ''' <summary>
    ''' Resets the text and colour arrays of both the NC-base grid and the pillar grid.
    ''' </summary>
    Private Sub clearArrayGraphList()
        clearArrayStressSub(m_sArrOneColumnNCBaseGraphList)
        clearArrayStressSub(m_sArrOneColumnPillarGraphList)
        clearArrayStressSubColor(m_sArrNCBaseGraphListColor)

        clearArrayStressSubColor(m_sArrPillarGraphListColor)

    End Sub

    ''' <summary>
    ''' The grid is late-bound as Object. Cells 0 to nSetClm are filled inclusive, so strItem needs
    ''' at least nSetClm+1 entries and the grid at least nSetClm+1 columns.
    ''' </summary>
    Private Sub addDGVRow(ByRef dataGridView As Object, ByVal strItem() As String, ByVal nSetClm As Integer)
        Dim aRow As DataGridViewRow = New DataGridViewRow

        aRow.CreateCells(dataGridView)
        For i = 0 To nSetClm
            aRow.Cells(i).Value = strItem(i)
        Next
        dataGridView.Rows.Add(aRow)
    End Sub

    Private Sub addDGVRowClm(ByVal objDGV As DataGridView, ByVal strItem1 As String, ByVal strItem2 As String, ByVal nSetClm As Integer)
        ' 21 slots limit nSetClm to 20; only indices 1 and 2 get text, so the rest of the row is
        ' empty and serves as a label row.
        Dim strItem(20) As String

        strItem(1) = strItem1
        strItem(2) = strItem2

        Call addDGVRow(objDGV, strItem, nSetClm)
    End Sub

    ''' <summary>
    ''' Adds nEndClm+1 columns, e.g. 19 for grid 1 with 18. Callers must have cleared the columns
    ''' first, as setDGVGraphListTitle does.
    ''' </summary>
    Private Sub initGridColumnInfo(ByVal objDGV As Object, ByVal nDGV As Integer)
        Dim nClm As Integer
        Dim nEndClm As Integer

        nEndClm = g_nGraphListClm(nDGV)


        For nClm = 0 To nEndClm
            objDGV.Columns.Add("Clm" & nClm.ToString, "")
        Next
        For nClm = 0 To nEndClm
            objDGV.Columns(nClm).Width = 60
        Next
        objDGV.Columns(1).Width = 20

        ' The two additional-moment columns 8 and 9 show only on grid 2 in calculation mode 2.
        objDGV.Columns(8).visible = IIf(m_pillar.nCalcMode = 2 And nDGV = 2, True, False)
        objDGV.Columns(9).visible = IIf(m_pillar.nCalcMode = 2 And nDGV = 2, True, False)

        objDGV.Columns(C_CLMCORT).Width = 35
        objDGV.Columns(C_CLMRESNC_B).Width = 35
        objDGV.Columns(C_CLMRESNC_S).Width = 40
        objDGV.Columns(C_CLMRESRC_B).Width = 40

        ' Only grid 1 is wider than C_CLMRESRC_B; the literal indices 16 and 18 need the grid to
        ' reach column 18.
        If nEndClm > C_CLMRESRC_B Then
            objDGV.Columns(C_CLMRESRC_S).Width = 32
            objDGV.Columns(C_CLMGROUP).Width = 32
            objDGV.Columns(16).Width = 32
            objDGV.Columns(C_CLMREMARK).Width = 32
            objDGV.Columns(18).Width = 60
        End If
        ' Columns 3 to C_CLMRESNC_B hold numbers, so they are right-aligned.
        For nClm = 3 To C_CLMRESNC_B
            objDGV.Columns(nClm).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        If nDGV = 1 Then objDGV.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        objDGV.RowHeadersVisible = False
        objDGV.ColumnHeadersVisible = False

        ' Sorting is turned off so the fixed header and load rows keep their order.
        For Each cl As DataGridViewColumn In objDGV.Columns
            cl.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    Private Sub setBackColor(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer, ByVal cColor As Color)
        objDGV.Item(nCol, nRow).Style.BackColor = cColor
    End Sub

    Private Sub setForeColor(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer, ByVal cColor As Color)
        objDGV.Item(nCol, nRow).Style.ForeColor = cColor
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch: hidden row 0, title rows 1–2, then X rows 3–9 and Y rows
    ''' 10–16. Each axis block holds long-term, left and right load, two short-term rows and two
    ''' ultimate rows. The axis letter sits in column 1 of rows 6 and 13.
    ''' </summary>
    Private Sub setDGVGraphListTitle(ByRef objDGV As DataGridView, ByVal nDGV As Integer, ByVal nCalc As Integer)
        Dim strItem(20) As String
        Dim nClm As Integer, nRow As Integer
        Dim nEndClm As Integer

        nEndClm = g_nGraphListClm(nDGV)


        objDGV.SelectionMode = DataGridViewSelectionMode.CellSelect
        objDGV.GridColor = Color.Black
        objDGV.MultiSelect = False
        '------------------------------------------------
        objDGV.Columns.Clear()
        objDGV.Rows.Clear()
        'Initialize columns and rows in this dataGridView
        Call initGridColumnInfo(objDGV, nDGV)

        ' This empty row becomes row 0, which is hidden below.
        Call addDGVRowClm(objDGV, "", "", nEndClm)

        strItem(0) = ""
        strItem(1) = ""
        strItem(2) = ""
        strItem(3) = "軸力(kN)"
        strItem(4) = "曲げモーメント(kNm)"
        strItem(5) = ""
        strItem(6) = "せん断力(kN)"
        strItem(7) = ""
        strItem(8) = "突出モーメント(kNm)"
        strItem(9) = ""
        strItem(C_CLMCORT) = "応力/耐力"
        strItem(C_CLMRESNC_B) = ""
        strItem(C_CLMRESNC_S) = "判定"
        strItem(C_CLMRESRC_B) = ""
        ' The rebar-check titles apply only to grid 1; grid 2 stops at C_CLMRESRC_B, so these
        ' slots are never copied for it.
        If nDGV = 1 Then
            strItem(C_CLMRESRC_S) = "配筋検討"
            strItem(C_CLMGROUP) = ""
            strItem(16) = ""
            strItem(C_CLMREMARK) = ""
            strItem(18) = "鋼管耐力" & vbCrLf & "(kNm)"
        End If

        Call addDGVRow(objDGV, strItem, nEndClm)

        strItem(0) = ""
        strItem(1) = ""
        strItem(2) = ""
        strItem(3) = "応力"
        strItem(4) = "応力"
        strItem(5) = "耐力"
        strItem(6) = "応力"
        strItem(7) = "耐力"
        strItem(8) = "追加応力"
        strItem(9) = "合計応力"


        strItem(C_CLMCORT) = "M"
        strItem(C_CLMRESNC_B) = "Q"
        strItem(C_CLMRESNC_S) = "M"
        strItem(C_CLMRESRC_B) = "Q"
        ' strItem is reused from the first title row, so on grid 1 an nCalc other than 0–2 leaves
        ' the first row's texts in these columns.
        If nDGV = 1 Then
            Select Case nCalc
                Case 0
                    strItem(C_CLMRESRC_S) = " - "
                    strItem(C_CLMGROUP) = " - "
                    strItem(16) = " - "
                    strItem(C_CLMREMARK) = " - "
                Case 1
                    strItem(C_CLMRESRC_S) = "中柱"
                    strItem(C_CLMGROUP) = "側柱"
                    strItem(16) = "隅柱"
                    strItem(C_CLMREMARK) = "独立"
                Case 2
                    strItem(C_CLMRESRC_S) = "一般"
                    strItem(C_CLMGROUP) = "独立"
                    strItem(16) = ""
                    strItem(C_CLMREMARK) = ""
            End Select
        End If

        Call addDGVRow(objDGV, strItem, nEndClm)

        Call addDGVRowClm(objDGV, "", "長期L", nEndClm)

        ' These captions come from SetShortCaption; if it has not run yet, the rows are
        ' unlabelled.
        Call addDGVRowClm(objDGV, "", m_strLoadL, nEndClm)
        Call addDGVRowClm(objDGV, "", m_strLoadR, nEndClm)
        Call addDGVRowClm(objDGV, "X", m_strShortL, nEndClm)
        Call addDGVRowClm(objDGV, "", m_strShortR, nEndClm)
        Call addDGVRowClm(objDGV, "", "終局 L", nEndClm)
        Call addDGVRowClm(objDGV, "", "終局 R", nEndClm)

        Call addDGVRowClm(objDGV, "", "長期L", nEndClm)

        Call addDGVRowClm(objDGV, "", m_strLoadL, nEndClm)
        Call addDGVRowClm(objDGV, "", m_strLoadR, nEndClm)
        Call addDGVRowClm(objDGV, "Y", m_strShortL, nEndClm)
        Call addDGVRowClm(objDGV, "", m_strShortR, nEndClm)
        Call addDGVRowClm(objDGV, "", "終局 L", nEndClm)
        Call addDGVRowClm(objDGV, "", "終局 R", nEndClm)
        ' Stops the grid from showing an empty new-entry row under row 16.
        objDGV.AllowUserToAddRows = False

        ' Row 0 and column 0 are hidden by minimum size and Visible = False, so visible data starts
        ' at index 1 (Mono refuses a width below MinimumWidth).
        objDGV.Rows(0).Height = 0
        objDGV.Columns(0).Width = objDGV.Columns(0).MinimumWidth
        objDGV.Rows(0).Visible = False
        objDGV.Columns(0).Visible = False

        'Chage the color of header-block for graph
        For nRow = 1 To 2
            For nClm = 1 To nEndClm
                setBackColor(objDGV, nClm, nRow, Color.Teal)
                setForeColor(objDGV, nClm, nRow, Color.White)
                objDGV(nClm, nRow).ReadOnly = True
            Next
        Next

        'Chage the color of header-block for stress
        For nRow = 1 To 16
            For nClm = 1 To 2
                setBackColor(objDGV, nClm, nRow, Color.Teal)
                setForeColor(objDGV, nClm, nRow, Color.White)
                objDGV(nClm, nRow).ReadOnly = True
            Next

        Next
    End Sub

#End Region
End Class
