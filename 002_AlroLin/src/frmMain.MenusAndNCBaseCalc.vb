Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '確認した軸力M0 モーメントM0の関係(ギャップ処理用)


    '*** User Functions
    '外部データインポート
    '戻り値 成功=true
    Public Function overLoadImport(ByVal strFilePath As String, bStress As Boolean, bCName As Boolean, bKeyPlan As Boolean) As Boolean
        ' youso counts the non-empty lines kept so far and is also the index where the next one is
        ' stored, so after the loop it equals the number of entries in strGaiyou.
        Dim youso As Long
        Dim cnt As Integer
        ' The array starts with one slot and is grown by ReDim Preserve to youso+1 before each
        ' store; a file with three non-empty lines ends with indices 0 to 2, while a file with
        ' none still leaves the single unset element.
        Dim strGaiyou(0) As String
        Dim sRed As System.IO.StreamReader
        Dim textLine As String
        Dim nStressData As Long

        ' The file is decoded as Shift_JIS, and the reader is created outside the Try, so a
        ' failure to open the path goes to the caller rather than to the message box below.
        sRed = New System.IO.StreamReader(strFilePath, System.Text.Encoding.GetEncoding("shift_jis"))
        Try
            '全行読み込む
            '1行読み込
            While sRed.Peek > -1
                ' Trim runs before the empty test, so lines holding only spaces or tabs are
                ' dropped as well.
                textLine = sRed.ReadLine.Trim

                '空の場合は除外
                If textLine <> "" Then
                    ReDim Preserve strGaiyou(youso)
                    ' Each kept line goes through mdlImport.convSEIN first, and then every single
                    ' quote is doubled, which is how a quote is written inside a quoted SQL
                    ' literal.
                    textLine = mdlImport.convSEIN(textLine)
                    textLine = textLine.Replace("'", "''")
                    strGaiyou(youso) = textLine
                    youso += 1
                End If
            End While
        Catch e As Exception
            ' A read error closes the reader and returns False before anything is written to the
            ' database, so the tables and the grid are left as they were.
            youso = 0
            MsgBox(e.ToString)
            sRed.Close()
            Return False
        End Try
        sRed.Close()

        '*応力インポート
        '応力データをDataBaseへ登録. 戻り値は応力データ数
        Dim nKeyPlan As Integer
        ' The key plan flag reaches createDBKeyPlanLabel as 2 or 0 and is not used anywhere else
        ' in this method.
        If bKeyPlan Then nKeyPlan = 2 Else nKeyPlan = 0

        ' createDBKeyPlanLabel returns the number of stress records found in the lines. If that
        ' count differs from the rows now in dgvColumnList, the import stops here, before either
        ' table is cleared.
        nStressData = mdlImport.createDBKeyPlanLabel(strGaiyou, nKeyPlan)

        If nStressData <> dgvColumnList.RowCount Then
            MsgBox("インポートする応力の数が正しくありません。")
            Return False
        End If

        '応力データ 組み上げ
        '戻り値は応力情報配列引数
        Dim strAllStressArray(nStressData, 20) As String
        mdlImport.importStressToArray(strGaiyou, strAllStressArray)

        '**応力データをDBに登録する
        If bStress = True Then
            ' Both strength tables are emptied completely before the loop refills them, so no row
            ' from an earlier import survives alongside the new ones.
            execSQL("DELETE * FROM [Tm_StrengthCaluculationSI];")
            execSQL("DELETE * FROM [Tm_StrengthCaluculationSI2];")
            ' IDs are given in file order starting at 1, so record i is stored under ID i+1 in
            ' both tables, and the two tables keep matching IDs.
            cnt = 1
            For i As Long = 0 To nStressData - 1
                ' InsertDBStrengthByID receives only an ID and a table name, so record data
                ' reaches it through shared state. The remarks field is cleared for each record so
                ' text from the previous record does not carry over.
                m_pillar.strRemarks = ""
                Dim optionSettingX As New pTypeImportOption
                With optionSettingX
                    .intSoftflg = 1
                End With
                ' getStressFromImportData has to load record i before the two inserts below,
                ' because they write whatever that shared state currently holds.
                mdlImport.getStressFromImportData(i, strAllStressArray)

                mdlImport.InsertDBStrengthByID(cnt, "Tm_StrengthCaluculationSI")
                '応力情報2を取り込む
                mdlImport.InsertDBStrengthByID(cnt, "Tm_StrengthCaluculationSI2")
                cnt = cnt + 1
            Next
        End If

        ' Renaming uses the same parsed array as the stress insert and can run whether or not
        ' bStress was set.
        If bCName = True Then
            '応力から通り芯と名称を取得する
            overWriteCNAME(nStressData, strAllStressArray)
        End If

        Return True
    End Function

    ''' <summary>
    ''' For each of the first nPillarCount rows, the axis column is parsed into mdlImport.g_intXnum
    ''' and g_intYnum and the name column into strCName. The name is then written to the
    ''' Tm_PillarList row whose XMark and YMark equal those numbers. The first row whose axis
    ''' numbers are not both positive stops the loop, and rows already renamed stay renamed.
    ''' </summary>
    Public Sub overWriteCNAME(ByVal nPillarCount As Integer, ByRef strAllStressArray(,) As String)
        Dim strCName As String = ""

        For i As Integer = 0 To nPillarCount - 1
            mdlImport.getCAXIS("CAXIS,", strAllStressArray(i, gEnum.EIMPORT_STRESS.eCOL_CAXIS))
            ' Because the axis numbers are module-level values set by getCAXIS, this check reads
            ' what was parsed from row i. A zero or negative on either axis ends the whole sub,
            ' not just this row.
            If mdlImport.g_intXnum <= 0 Or mdlImport.g_intYnum <= 0 Then
                MsgBox("通り芯の設定が読み込めません。")
                Exit Sub
            End If

            mdlImport.getCNAME("CNAME,", strAllStressArray(i, gEnum.EIMPORT_STRESS.eCOL_CNAME), strCName)

            ' Only a row matching both XMark and YMark is changed. If no pillar has that pair, the
            ' UPDATE affects nothing and no message is shown.
            execSQL("UPDATE [Tm_PillarList]" &
                    " SET [PillarName] = '" & strCName & "'" &
                    " WHERE [XMark] = " & mdlImport.g_intXnum.ToString & " AND [YMark] = " & mdlImport.g_intYnum.ToString & ";")
        Next
    End Sub

    ''' <summary>
    ''' Asks for confirmation and a file, then imports stress only, with names and key plan off. On
    ''' success the grid is rebuilt from Tm_PillarList, all stresses are recalculated and the
    ''' document is marked dirty. showColumnList runs whenever a file was chosen, even if the import
    ''' returned False.
    ''' </summary>
    Private Sub doImportDataOverLoadStressOnly()
        Dim f As String = ""
        ColumnEditEND()

        If MsgBox("現在の検定条件に応力のみをインポートし上書きします。", MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        ' A positive return is taken to mean that f now holds the chosen path.
        If getOpenFileName(f, True) > 0 Then
            If overLoadImport(f, True, False, False) Then
                showDGVColumnListFromDBPillarList(-1)
                CalculateAllColumnListStress(True)
                m_dirty = True
            End If
            showColumnList(m_nSelectedRow)
        End If
    End Sub

    ''' <summary>
    ''' The frmOverLoad dialog must report m_bret True before a file is requested. The import then
    ''' runs with stress, names and the key plan flag all on, and doCNameGroup(2) runs before the
    ''' grid is rebuilt so the rebuild sees the renamed pillars.
    ''' </summary>
    Private Sub doImportDataOverLoadStressPlus()
        Dim f As String = ""

        Dim frmPlus As New frmOverLoad
        ColumnEditEND()
        frmPlus.ShowDialog()
        If Not frmPlus.m_bret Then Exit Sub

        If getOpenFileName(f, True) > 0 Then
            If overLoadImport(f, True, True, True) Then
                doCNameGroup(2)
                showDGVColumnListFromDBPillarList(-1)
                CalculateAllColumnListStress(True)
                m_dirty = True
            End If
            showColumnList(m_nSelectedRow)
        End If
    End Sub

    ''' <summary>
    ''' Opens the key plan view without blocking this form; Owner is set and subSetForm is called
    ''' before Show.
    ''' </summary>
    Private Sub DoDispKeyPlan()
        Dim frmDisp As New frmDispKeyPlan

        frmDisp.Owner = Me
        frmDisp.subSetForm()
        frmDisp.Show()
    End Sub

    ''' <summary>
    ''' Opens the label list modally. When it reports a result, the gamma display is refreshed and
    ''' each row's X and Y labels are looked up again from its X and Y numbers, so the grid shows
    ''' labels changed in the dialog.
    ''' </summary>
    Private Sub DoKigouList()
        Dim frmK As New frmKeyLabelList
        frmK.subSetForm()
        frmK.ShowDialog()

        If frmK.m_bResult Then
            'ガンマ値変更の可能性はある。
            setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)

            Dim index As Integer
            For index = 0 To dgvColumnList.RowCount - 1
                ' Each label is looked up through getKeyPlanLabel from the number stored in the
                ' same row, so rows that share a number get the same label.
                dgvColumnList.Item(C_CLMXLABEL, index).Value = getKeyPlanLabel("X", dgvColumnList.Item(C_CLMXNO, index).Value)
                dgvColumnList.Item(C_CLMYLABEL, index).Value = getKeyPlanLabel("Y", dgvColumnList.Item(C_CLMYNO, index).Value)
            Next index
        End If
    End Sub

    ''' <summary>
    ''' Calling Close raises FormClosing, where askSave and the database close run, so this path
    ''' only needs to end grid editing first.
    ''' </summary>
    Private Sub exitProc()
        ColumnEditEND()
        Me.Close()
    End Sub

    Private Sub tsbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExit.Click
        exitProc()
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        exitProc()
    End Sub

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        ColumnEditEND()
        ' askSave runs before initNCBaseDocument(False) resets the document, so unsaved changes
        ' can still be kept.
        askSave()

        '新規ファイルの作成

        'イレギュラー処理
        '　フォーム上のコントロールを初期化するため
        '　本来 ファイル->開く と同じ処理 中身は同じ
        initNCBaseDocument(False)
        '同盟を設定　新規･無題
        m_strFullPathName = ""

        'フォームのタイトル表示
        showAppNameWithFilename()
        enableColumnEdit(0)
    End Sub

    Private Sub mnuFileImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImport.Click
        ' Import and Open both go through OpenImportFile; only the Boolean argument differs, True
        ' for import and False for open.
        OpenImportFile(True)
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        OpenImportFile(False)
    End Sub

    Private Sub mnuFileImportStressOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImportStressOnly.Click
        doImportDataOverLoadStressOnly()
    End Sub

    Private Sub mnuFileImportStressPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImportStressPlus.Click
        doImportDataOverLoadStressPlus()
    End Sub

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        doSave()
    End Sub

    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        doPrint()
    End Sub

    ''' <summary>
    ''' askSave runs while the database connection is still open. Holding Shift when the form closes
    ''' also offers to delete the cache folder.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        askSave()
        closeDBConnection()

        If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
            'キャッシュディレクトリをクリア。
            If MsgBox("キャッシュ[" & m_strRomingDir & "]を削除して終了します。", MsgBoxStyle.OkCancel, "確認") = MsgBoxResult.Ok Then
                ' Deletion is recursive, so the folder and everything under it are removed, and
                ' this happens after the connection has been closed.
                System.IO.Directory.Delete(m_strRomingDir, True)
            End If
        End If
    End Sub

    Private Sub tsbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImport.Click
        ' The toolbar buttons settle grid editing first and then follow the same path as the
        ' matching menu items.
        settleColumnListEditting()
        OpenImportFile(True)
    End Sub

    Private Sub tsbOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbOpen.Click
        settleColumnListEditting()
        OpenImportFile(False)
    End Sub

    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        settleColumnListEditting()
        doSave()
    End Sub

    Private Sub tsbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrint.Click
        settleColumnListEditting()
        doPrint()
    End Sub

    Private Sub mnuViewDispKeyPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewDispKeyPlan.Click
        settleColumnListEditting()
        DoDispKeyPlan()
    End Sub

    Private Sub mnuViewKigouList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewKigouList.Click
        settleColumnListEditting()
        DoKigouList()
    End Sub

    ''' <summary>
    ''' Opens the settings dialog modally. On OK the gamma and Fc displays are refreshed. When
    ''' m_nCalcEntryLevel is above 2, the current column m_nManagementID is recalculated so its
    ''' results match the new settings.
    ''' </summary>
    Private Sub DoEnvironment()
        Dim frmEnv As New frmEnvironment

        frmEnv.subSetForm()
        frmEnv.ShowDialog()
        If frmEnv.m_bResult Then
            'ガンマ値会始時読み込みに変更
            setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)
            setShowFC()
            '計算ステージが　計算確定以降の場合は再計算を掛ける
            If m_nCalcEntryLevel > 2 Then
                CalculateOneColumn(m_nManagementID, True)
            End If
        End If
    End Sub

    Private Sub btnEnvironment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnvironment.Click
        DoEnvironment()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DoInitApp()
    End Sub

    ''' <summary>
    ''' Reads the record for nManagementID and fills quantity rows 0 (axial), 1 (moment) and 3
    ''' (shear). X goes into case columns 0 to 6 and Y into columns 7 to 13, each in the order long,
    ''' earthquake, earthquake2, short, short2, ultimate, ultimate2. Values are stored as text with
    ''' two decimals. Row 2 is never written, and an empty result leaves the array unchanged.
    ''' </summary>
    Private Sub selectDBStrengthArrayByID(ByVal strTableName As String, nManagementID As Long, ByRef strArrayStress(,) As String)
        Dim strSQL As String
        strSQL = "SELECT * FROM " & strTableName & " WHERE ManagementID = " & nManagementID & " ;"

        Dim strT As String
        Dim nA As Long

        Dim dT As DataTable = Nothing
        getDataTable(dT, m_da, "t_StrengthCalc", strSQL)    '応力テーブルのデータをデータベースからセレクト
        If dT.Rows.Count > 0 Then
            For r As Integer = 0 To 1
                ' Example: when r is 1, nA is 7, so Y_AxialStressShort lands in column 3+7=10 of
                ' row 0.
                strT = IIf(r = 0, "X_", "Y_")
                nA = IIf(r = 0, 0, 7)
                strArrayStress(0, 0 + nA) = getDtDouble(dT, strT & "AxialStressLong", 0).ToString("0.00")       '長期圧縮 
                strArrayStress(0, 1 + nA) = getDtDouble(dT, strT & "AxialStressEarthquake", 0).ToString("0.00")  '地震時圧縮
                strArrayStress(0, 2 + nA) = getDtDouble(dT, strT & "AxialStressEarthquake2", 0).ToString("0.00") 'EQ2
                strArrayStress(0, 3 + nA) = getDtDouble(dT, strT & "AxialStressShort", 0).ToString("0.00")       '短期圧縮 
                strArrayStress(0, 4 + nA) = getDtDouble(dT, strT & "AxialStressShort2", 0).ToString("0.00")      '短期圧縮2 
                strArrayStress(0, 5 + nA) = getDtDouble(dT, strT & "AxialStressUltimate", 0).ToString("0.00")    '終局 
                strArrayStress(0, 6 + nA) = getDtDouble(dT, strT & "AxialStressUltimate2", 0).ToString("0.00")   '終局2 

                strArrayStress(1, 0 + nA) = getDtDouble(dT, strT & "MomentStressLong", 0).ToString("0.00")       '長期
                strArrayStress(1, 1 + nA) = getDtDouble(dT, strT & "MomentStressEarthquake", 0).ToString("0.00")  '地震時
                strArrayStress(1, 2 + nA) = getDtDouble(dT, strT & "MomentStressEarthquake2", 0).ToString("0.00") 'EQ2
                strArrayStress(1, 3 + nA) = getDtDouble(dT, strT & "MomentStressShort", 0).ToString("0.00")       '短期
                strArrayStress(1, 4 + nA) = getDtDouble(dT, strT & "MomentStressShort2", 0).ToString("0.00")      '短期2 
                strArrayStress(1, 5 + nA) = getDtDouble(dT, strT & "MomentStressUltimate", 0).ToString("0.00")    '終局 
                strArrayStress(1, 6 + nA) = getDtDouble(dT, strT & "MomentStressUltimate2", 0).ToString("0.00")   '終局2 

                strArrayStress(3, 0 + nA) = getDtDouble(dT, strT & "ShearStressLong", 0).ToString("0.00")       'シャー長期
                strArrayStress(3, 1 + nA) = getDtDouble(dT, strT & "ShearStressEarthquake", 0).ToString("0.00")  'シャー中地震時
                strArrayStress(3, 2 + nA) = getDtDouble(dT, strT & "ShearStressEarthquake2", 0).ToString("0.00") 'シャー大地震時
                strArrayStress(3, 3 + nA) = getDtDouble(dT, strT & "ShearStressShort", 0).ToString("0.00")       'シャー短期
                strArrayStress(3, 4 + nA) = getDtDouble(dT, strT & "ShearStressShort2", 0).ToString("0.00")      'シャー短期2
                strArrayStress(3, 5 + nA) = getDtDouble(dT, strT & "ShearStressUltimate", 0).ToString("0.00")    'シャ－終局
                strArrayStress(3, 6 + nA) = getDtDouble(dT, strT & "ShearStressUltimate2", 0).ToString("0.00")   'シャ－終局2
            Next r
        End If
    End Sub

    ''' <summary>
    ''' The loaded values go into m_sArrOneColumnNCBaseGraphList, the same shared array that
    ''' calcAllCase_NCBaseStress reads and setNCBaseMomentQValueResult writes. The argument is used
    ''' as the ManagementID.
    ''' </summary>
    Public Sub getStrenghtToArray(ByVal nRowID As Integer)

        selectDBStrengthArrayByID("Tm_StrengthCaluculationSI", nRowID, m_sArrOneColumnNCBaseGraphList)
    End Sub

    ''' <summary>
    ''' When N is above m_ncN0(nACase), the result is -2 and Q is not computed. Otherwise Ma comes
    ''' from calcNCMoment. A ratio |M/Ma| above 1 gives -1 and anything else gives 1, except in case
    ''' 2, where a ratio exactly 1 gives 3. A zero Ma leaves nResultM at 0. Q is tested against the
    ''' first capacity (1), then the second (2), and fails with -1 otherwise. Every path returns
    ''' True.
    ''' </summary>
    Private Function calcNCBaseMomentQValue(ByVal dblNvalue As Double, ByVal dblMvalue As Double, ByVal dblQvalue As Double, ByVal nACase As Long, ByRef intCalcFlg As Integer _
                                            , ByRef dblMAvalue As Double, ByRef dblQAvalue As Double, ByRef nResultM As Integer, ByRef nResultQ As Integer, ByRef dblResultQMax As Double) As Boolean
        '軸力 dblNvalue に対して     最大曲げ耐力    dblMAvalue 
        '                           最大せん断耐力    dblQAvalue
        '　を 計算する

        Dim bRes As Boolean
        Dim dblMAwk As Double
        Dim dblQAwk1 As Double
        Dim dblQAwk2 As Double

        bRes = True

        '比較結果
        nResultM = 0        'M処理で使用
        nResultQ = 0

        ' The early return sets intCalcFlg, Ma and Qa to 0 but leaves dblResultQMax unchanged and
        ' nResultQ at 0. The result step then turns the zero Qa into -2.
        If dblNvalue > gDefine.m_ncN0(nACase) Then
            nResultM = -2           '算出範囲外
            intCalcFlg = 0
            dblMAvalue = 0
            dblQAvalue = 0
            Return True
        End If

        'M0 NCのモーメントを求める
        dblMAwk = calcNCMoment(nACase, dblNvalue)
        dblMAvalue = dblMAwk
        If dblMAvalue <> 0 Then
            If nACase <> 2 Then
                ' Example outside case 2: M=120 and Ma=100 give 1.2, which is above 1, so the
                ' result is -1.
                If Math.Abs(dblMvalue / dblMAvalue) > 1 Then
                    nResultM = -1       'NG
                Else
                    nResultM = 1        'OK
                End If
            Else
                Dim dblWork As Double = 0.0
                Dim dblWork2 As Double = 0.0
                ' With the ultimate flag set, both ratios are the plain absolute ratio.
                If gDefine.m_Env.gbooUltimateCalucFlag = True Then
                    dblWork = (Math.Abs(dblMvalue) / Math.Abs(dblMAvalue))
                    dblWork2 = dblWork
                Else
                    ' Without the flag, both values are rounded up first. Example: M=99.2 and
                    ' Ma=99.8 become 100/100=1, so the result is 3 rather than OK. The second
                    ' ratio comes from AbsWari applied to the unrounded values as text.
                    dblWork = (Math.Ceiling(Math.Abs(dblMvalue)) / Math.Ceiling(Math.Abs(dblMAvalue)))
                    dblWork2 = AbsWari(dblMvalue.ToString, dblMAvalue.ToString)
                End If
                ' Exact equality on either ratio is checked before the above-1 test, so a ratio
                ' counted as 1 is never judged NG.
                If dblWork = 1 Or dblWork2 = 1 Then
                    nResultM = 3
                ElseIf dblWork > 1 Then
                    nResultM = -1       'NG
                Else
                    nResultM = 1        'OK
                End If

            End If
        End If
        ' calcNCQvalue gets the computed Ma and returns the two shear capacities. intCalcFlg as it
        ' stands after this call is what the result step uses to choose between the compression
        ' and tension sides.
        calcNCQvalue(gDefine.m_pNCModel.nBaseNumber, nACase, intCalcFlg, dblNvalue, dblMvalue, dblMAwk, dblQAwk1, dblQAwk2)

        If Math.Abs(dblQvalue) <= Math.Abs(dblQAwk1) Then
            dblQAvalue = dblQAwk1
            nResultQ = 1
        Else
            dblQAvalue = dblQAwk2
            If Math.Abs(dblQvalue) <= Math.Abs(dblQAwk2) Then
                nResultQ = 2
            Else
                nResultQ = -1
            End If
        End If

        ' Example: with capacities -30 and 45, the larger absolute value 45 becomes dblResultQMax,
        ' which is shown when shear fails.
        dblResultQMax = IIf(Math.Abs(dblQAwk1) > Math.Abs(dblQAwk2), Math.Abs(dblQAwk1), Math.Abs(dblQAwk2))

        Return bRes

    End Function

    ''' <summary>
    ''' Writes text and colour for case column nRowCnt into row 2 (Ma), row 4 (Qa), row 7 (M/Ma),
    ''' row 8 (Q/Qa), row 9 (bending verdict) and column C_CLMCORT (shear verdict). It returns 0
    ''' when bending fails and otherwise 1 or 2 for the compression or tension side. floorResult is
    ''' assigned only on the slab path.
    ''' </summary>
    Private Function setNCBaseMomentQValueResult(ByVal nRowCnt As Integer, ByVal dblNvalue As Double, ByVal dblMvalue As Double, ByVal dblQvalue As Double, ByVal intCalcFlg As Integer,
                                                 ByVal dblMAvalue As Double, ByVal dblQAvalue As Double, ByRef nResultM As Integer, ByVal nResultQ As Integer, ByVal dblResultQMax As Double,
                                                 ByVal nNumber As Integer, ByRef floorResult As Integer) As Integer
        Dim nCT As Integer = 0
        Dim loc As Integer
        Dim strQRes As String = "?"
        Dim dblSShot As Double
        Dim dblUShot As Double
        Dim dblSshea As Double
        Dim dblUshea As Double
        Dim shearLoc As Integer

        ' nResultQ is ByVal, so forcing -2 here changes only this call. A zero Qa, as left by an
        ' out-of-range N, shows the shear verdict as "-".
        If dblQAvalue = 0 Then nResultQ = -2

        'Ma Qa
        loc = 2
        If nResultM = -2 Then
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "-"
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
        Else
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = dblMAvalue.ToString("0.00")
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Black
        End If

        loc = 4
        If nResultQ <= 0 Then
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = dblResultQMax.ToString("0.00")
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
        Else
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = dblQAvalue.ToString("0.00")
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Black
        End If

        'M = Ma XM/Ma
        loc = 5
        loc = 6
        loc = 7
        If nResultM = -2 Then
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "-"
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
        Else
            If nResultM = 3 Then
                m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "1.00"
            Else
                ' The ratio reads the moment text stored in row 1 of the same case column. A
                ' result of 3 shows exactly "1.00", matching the equality judgment.
                m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = AbsWari(Val(m_sArrOneColumnNCBaseGraphList(1, nRowCnt)), dblMAvalue)
            End If
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Black
        End If

        'Q
        loc = 8
        If nResultQ <= 0 Then
            ' When shear fails, the ratio is taken against the larger capacity dblResultQMax and
            ' shown in red.
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = AbsWari(Val(m_sArrOneColumnNCBaseGraphList(3, nRowCnt)), dblResultQMax)
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
        Else
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = AbsWari(Val(m_sArrOneColumnNCBaseGraphList(3, nRowCnt)), dblQAvalue)
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Black
        End If

        '判定
        loc = 9
        ' Codes 0 (Ma was zero), -1 and -2 all count as NG and make the return value 0.
        If nResultM <= 0 Then
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "NG"
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
            nCT = 0
        Else
            ' The threshold depends on nNumber, which is the model's nBaseNumber: 4 for 4, 6 for
            ' 8, 8 for 12. Example: nNumber 8 with intCalcFlg 7 gives 2 (tension). Any other
            ' nNumber leaves nCT at 0, so the text stays "?" and the caller treats the case as a
            ' region error.
            Select Case nNumber
                Case 4
                    If intCalcFlg <= 4 Then
                        nCT = 1
                    Else
                        nCT = 2
                    End If
                Case 8
                    If intCalcFlg <= 6 Then
                        nCT = 1
                    Else
                        nCT = 2
                    End If
                Case 12
                    If intCalcFlg <= 8 Then
                        nCT = 1
                    Else
                        nCT = 2
                    End If
            End Select

            If nResultM = 3 Then
                If nCT = 1 Then strQRes = " H圧"
                If nCT = 2 Then strQRes = " H引"
            Else
                If nCT = 1 Then strQRes = "OK圧"
                If nCT = 2 Then strQRes = "OK引"
            End If
            ' When intCalcFlg is 0 the verdict cell is left empty.
            m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = IIf(intCalcFlg > 0, strQRes, "")
            m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Black
        End If

        'NCQ 判定
        loc = C_CLMCORT

        Select Case nResultQ
            Case -2
                m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "-"
                m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
            Case -1, 0
                ' Used only when the row has floor slab data. The row's shear capacities are
                ' copied into the slab entry picked by getShearStrengthLoc, and calcFloorSlab
                ' judges that entry for the load case of this row. floorResult 1 keeps the caller
                ' from marking the overall shear NG.
                If existFloorSlabInfo(nRowCnt) Then
                    '床スラブが存在するときのみNG判定を床スラブ長期許容せん断耐力で見る。
                    getEachShearStrength(m_sArrOneColumnNCBaseGraphList, nRowCnt, dblSShot, dblUShot, dblSshea, dblUshea)
                    shearLoc = getShearStrengthLoc(nRowCnt)
                    m_clmFloorSlabInfo(shearLoc).dShortShearStrength = dblSShot
                    m_clmFloorSlabInfo(shearLoc).dShortShearCapacity = dblUShot
                    m_clmFloorSlabInfo(shearLoc).dUltimateShearStrength = dblSshea
                    m_clmFloorSlabInfo(shearLoc).dUltimateShearCapacity = dblUshea
                    Dim nCaseNo As Integer = getLoadCasebyRow(nRowCnt)
                    If calcFloorSlab(m_clmFloorSlabInfo(shearLoc), nCaseNo) Then
                        strQRes = "S-OK"
                        m_clmFloorSlabInfo(shearLoc).nNCBaseResult = 1
                        floorResult = 1
                    Else
                        strQRes = "S-NG"
                        m_clmFloorSlabInfo(shearLoc).nNCBaseResult = -1
                        floorResult = 0
                    End If
                    m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = strQRes
                    m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
                Else
                    ' Without slab data, a shear increase on the row is shown as "A-OK". Otherwise
                    ' the verdict is "NG".
                    If existShearUp(nRowCnt) Then
                        m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "A-OK"
                        m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
                    Else
                        m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "NG"
                        m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
                    End If
                End If
            Case 1
                m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "OK-F"
                m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Black
            Case 2
                m_sArrOneColumnNCBaseGraphList(loc, nRowCnt) = "OK-A"
                m_sArrNCBaseGraphListColor(loc, nRowCnt) = Color.Red
        End Select

        Return nCT

    End Function

    ''' <summary>
    ''' Evaluates X (columns 0 to 6) and then Y (7 to 13). For each direction it checks long (column
    ''' 0), the two medium earthquake columns (3 and 4) and the two large earthquake columns (5 and
    ''' 6); columns 1 and 2 are not checked. The overall bending and shear results start at OK, and
    ''' any failing case sets NG.
    ''' </summary>
    Private Function calcAllCase_NCBaseStress() As Integer
        Dim dblNv As Double
        Dim dblMv As Double
        Dim dblQv As Double
        Dim dblQvMax As Double

        Dim nRowCut As Integer = 0
        Dim nCaseAdd As Integer
        Dim nRetM As Integer
        Dim nRetQ As Integer
        Dim bRes As Boolean
        Dim floorResult As Integer
        ' nCorT starts at 1. Each result of 0 or 2 overwrites it, so the value returned is the
        ' last 0 or 2 seen, or 1 if every case returned 1.
        Dim nCorT As Integer = 1

        gDefine.m_strNCBendResult = "OK"
        gDefine.m_strNCShearResult = "OK"


        For i As Integer = 0 To 1
            nCaseAdd = IIf(i = 0, 0, 7)
            For j As Integer = 0 To 2
                ' j is also passed as the case number, so the rounding rule for case 2 applies to
                ' columns 5, 6, 12 and 13. Example: i=1, j=2, k=1 gives nRowCut=5+1+7=13.
                For k As Long = 0 To IIf(j = 0, 0, 1)
                    Select Case j
                        Case 0              '長期摸様加算なし
                            nRowCut = 0 + nCaseAdd
                        Case 1              '中地震
                            nRowCut = 3 + k + nCaseAdd
                        Case 2              '大地震
                            nRowCut = 5 + k + nCaseAdd
                    End Select

                    dblNv = Val(m_sArrOneColumnNCBaseGraphList(0, nRowCut))
                    dblMv = Val(m_sArrOneColumnNCBaseGraphList(1, nRowCut))
                    dblQv = Val(m_sArrOneColumnNCBaseGraphList(3, nRowCut))
                    ' intCalcFlg, dblMAvalue and dblQAvalue are not declared here, so they are
                    ' shared fields that carry values from one case into the next.
                    bRes = calcNCBaseMomentQValue(dblNv, dblMv, dblQv, j, intCalcFlg, dblMAvalue, dblQAvalue, nRetM, nRetQ, dblQvMax)

                    If bRes = False Then Exit Function

                    ' floorResult is reset before each call because the result step assigns it
                    ' only on the slab path.
                    floorResult = 0
                    Dim nRet As Integer = setNCBaseMomentQValueResult(nRowCut, dblNv, dblMv, dblQv, intCalcFlg, dblMAvalue, dblQAvalue, nRetM, nRetQ, dblQvMax, m_pNCModel.nBaseNumber, floorResult)
                    If nRet = 0 Then
                        nCorT = 0
                    End If

                    If nRet = 2 Then
                        nCorT = 2
                    End If

                    If nRetM <= 0 Then
                        gDefine.m_strNCBendResult = "NG"
                    End If

                    ' Shear turns NG only when a floor slab check did not pass for the same case.
                    If nRetQ <= 0 And floorResult = 0 Then
                        gDefine.m_strNCShearResult = "NG"
                    End If


                Next k
            Next j
        Next i
        calcAllCase_NCBaseStress = nCorT

    End Function

    Private Sub calcOneColumn_NCBaseStress(ByVal bShowImage As Boolean)
        Dim nCT As Integer      '計算ステージのチェック
        Dim bRsb As Boolean

        Call initNCCalc()

        lblBUS5Strength.Text = ""

        nCT = calcAllCase_NCBaseStress()

        ' nCT can only be 0, 1 or 2, so one of the cases below always sets the label text and
        ' colour.
        m_pillar.nColumnCorT = nCT

        '存在する応力を選択する
        bRsb = checkExsistStress()

        lblStressInfo.Text = ""
        Select Case nCT
            Case 0
                lblStressInfo.Text = "領域エラー"
                lblStressInfo.BackColor = Color.Red
                lblStressCorT.Text = "領域エラー"
                lblStressCorT.BackColor = Color.Red
            Case 1
                lblStressInfo.Text = "圧縮側領域"
                lblStressInfo.BackColor = Color.Aqua
                lblStressCorT.Text = "圧縮側領域"
                lblStressCorT.BackColor = Color.Aqua
            Case 2
                lblStressInfo.Text = "引張側領域"
                lblStressInfo.BackColor = Color.LightYellow
                lblStressCorT.Text = "引張側領域"
                lblStressCorT.BackColor = Color.LightYellow
        End Select
        ' The graph direction is 0 when the X radio button is checked and 1 otherwise. The view is
        ' reset and the grid filled only when bShowImage is True.
        Call drawNCBaseStressGraph(ginNCBase, picNCBaseGraph, IIf(rdoDirectX.Checked = True, 0, 1), bShowImage)
        If bShowImage Then
            ginNCBase.MoveHome(picNCBaseGraph, 1)
            setStrengthArrayToDGV(m_sArrOneColumnNCBaseGraphList, m_sArrNCBaseGraphListColor, dgvNCBaseGraphList, 1, m_pillar.nCalcMode)
        End If

    End Sub

    ''' <summary>
    ''' Returns True when any axial (row 0) or moment (row 1) value in case columns 0 to
    ''' C_CLMRESRC_B reads as nonzero through Val. Text that does not parse counts as 0.
    ''' </summary>
    Private Function checkExsistStress() As Boolean

        '存在する応力を選択する
        checkExsistStress = False
        For j As Integer = 0 To 3
            If j <= 1 Or j = 5 Then
                For i2 As Integer = 0 To C_CLMRESRC_B

                    If Val(m_sArrOneColumnNCBaseGraphList(j, i2)) <> 0 Then
                        checkExsistStress = True
                    End If
                Next
            End If
        Next
    End Function

    Private Sub dgvColumnList_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles dgvColumnList.RowPostPaint
        ' The header cell is drawn 4 pixels narrower than the header width, and the row number is
        ' drawn right-aligned, 1-based and vertically centred.
        Dim rc As Rectangle = New Rectangle(e.RowBounds.Location.X, e.RowBounds.Location.Y, dgvColumnList.RowHeadersWidth - 4, dgvColumnList.Rows(e.RowIndex).Height)
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), dgvColumnList.RowHeadersDefaultCellStyle.Font, rc,
                        dgvColumnList.RowHeadersDefaultCellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)
    End Sub

    ''' <summary>
    ''' Fills the combo with the MarkNo values from Tm_KeyplanLabel that belong to strMark. OleDb
    ''' binds the ? placeholder by position, and a Nothing mark is sent as an empty string.
    ''' </summary>
    Private Sub setComboColumnNumber(ByRef objCmb As ComboBox, ByVal strMark As String)
        Dim strSQL As String
        Dim objAdapter As New OleDb.OleDbDataAdapter
        Dim objTable As New DataTable

        Try
            ' DataSource is cleared before the query, so if the query throws, the combo is left
            ' with no list.
            objCmb.DataSource = Nothing
            strSQL = "SELECT [MarkNo] FROM [Tm_KeyplanLabel] WHERE [Mark] = ?"

            Dim ad As New OleDb.OleDbDataAdapter(strSQL, m_sConnectionString)
            ad.SelectCommand.Parameters.AddWithValue("@Mark", If(strMark, ""))

            ' Fill opens and closes the connection itself, using the connection string passed to
            ' the adapter.
            ad.Fill(objTable)

            objCmb.DataSource = objTable
            objCmb.DisplayMember = "MarkNo"
        Catch ex As Exception
            MsgBox("データをセット中にエラーが発生しました。" & vbCrLf & ex.ToString)
        End Try

    End Sub


#Region "**win Designer"
#End Region

End Class
