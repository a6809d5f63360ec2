' Loads a Shift-JIS project file into the database and refreshes the form, either as a native open
' (NCBaseFileOpen) or as an import (NCBaseFileImport). OpenImportFile chooses between them from
' getOpenFileName's result, after initNCBaseDocument resets the document. Each loader reads every
' non-blank trimmed line, fills arrays, inserts one Tm_CommonInfo row, writes pillar, stress and
' key plan data, and sets shared state such as m_nShortType, m_EnabelEltimateCalc and the hoop
' pitch table. OpenImportFile then relies on that state to update captions and the grid, group
' names after an import, and recalculate every column. getPillarInfoByID and checkPillarExist
' query pillar rows to build short text reports.
Option Explicit On

Imports System.IO
Imports System.Text
Imports AlroLin.gDefine
Imports AlroLin.mdlDB


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '定数

    '//////////////////////////////////////////////////////////////////////////////////////
    '//　機能：プロジェクトファイルーインポートー
    '//  入力：[strFileName]:        プロジェクトファイル（フルパス）
    '//  備考：
    '//　作成：06/02/28(月)
    '//　変更：No.1 09/01/30 配筋要領対応
    '///////////////////////////////////////////////////////////////////////////////////////
    Private Function NCBaseFileImport(ByVal strFileName As String) As Boolean

        '変数定義
        Dim bRet As Boolean = True
        ' Starts with one element and grows by one per stored line, so strNCBase holds only the
        ' non-blank lines, in file order.
        Dim strNCBase(0) As String
        Dim ImportOption As New gDefine.pTypeImportOption
        ' Counts stored lines and is also the index for the next one.
        Dim lngNCBase As Long = 0
        Dim intNo As Integer, intResult As Integer
        Dim nCalcMode As Integer = 0

        'メッセージの初期化
        gDefine.m_strResultString = Now.ToString("yyyy/MM/dd HH:mm:ss") & " ｲﾝﾎﾟｰﾄ開始" & vbCrLf
        ' Selection and short type are reset before reading so values from a previous document are
        ' not carried into this import.
        gDefine.m_nSelectedRow = 0 '最初選択行
        gDefine.m_nShortType = 0

        'ファイル読込
        Dim cStream As New StreamReader(strFileName, System.Text.Encoding.GetEncoding("shift_jis"))

        'インポートするファイルのNCBase情報を読込む
        'strNCBaseに収納します
        Dim strLine As String
        Try
            ' Peek returns -1 at end of stream; lines that are empty after Trim are skipped and
            ' take no slot.
            While cStream.Peek() > -1
                strLine = cStream.ReadLine().Trim()
                If strLine <> "" Then
                    ' ReDim Preserve keeps earlier entries; after three stored lines lngNCBase is
                    ' 3, so this makes indexes 0 to 3 for the fourth line.
                    ReDim Preserve strNCBase(lngNCBase)
                    '制御文字を削る
                    strLine = convSEIN(strLine)
                    strLine = checkTEXT(strLine)
                    strNCBase(lngNCBase) = strLine
                    lngNCBase += 1
                End If
            End While

        Catch e As System.Exception
            ' On a read failure the exception text is shown, the reader is closed and the import
            ' stops with False before any database write.
            lngNCBase = 0
            MsgBox(e.ToString)
            cStream.Close()
            Return False
        End Try
        cStream.Close()

        'ファイルの柱部材が持つ属性を取得する
        If createImportOption(strFileName, strNCBase, ImportOption) = False Then
            Return False
        End If

        '荷重温度対応
        If m_bHoopHandbook Then
            setHoopPitchHandBook()
        Else
            setHoopPitch100()
        End If


        'フラグを立てる
        Select Case ImportOption.strShortSelect
            Case "地震時"
                m_nShortType = 0
            Case "暴風時"
                m_nShortType = 1
            Case "積雪時"
                m_nShortType = 2
        End Select

        '部材情報の読込
        nCalcMode = ImportOption.nCalcMode         ' 09/09/24

        ' The zero check on m_Env.dSIValue comes after this call, so it sees the values
        ' createEnvironment leaves.
        If createEnvironment(strNCBase, ImportOption) = False Then
            Return False
        End If

        '台帳情報をセット
        m_bSepCorT = ImportOption.bSepCorT
        ' A zero SI value would make the Fc division below infinite, so 980.665 / 100 = 9.80665 is
        ' used instead; with dFcValue 21 that gives dFc = 21 * 100 / 9.80665, about 214.1.
        If m_Env.dSIValue = 0 Then
            m_Env.dSIValue = 980.665 / 100
        End If

        Dim dFc As Double = m_Env.dFcValue * 100 / m_Env.dSIValue
        ' Single quotes in the text fields are doubled so they stay inside the SQL string
        ' literals.
        execSQL("INSERT INTO Tm_CommonInfo (ArticleName, DateandTime, ChargeName, FcValue) " & _
               " VALUES (" & _
               "  '" & Replace(ImportOption.strArticleName, "'", "''") & "'" & _
               " ,'" & Replace(ImportOption.strDateandTime, "'", "''") & "'" & _
               " ,'" & Replace(ImportOption.strChargeName, "'", "''") & "'" & _
               " ," & dFc.ToString & ")")

        Dim nCount As Integer

        'キープランラベルの読込
        nCount = createDBKeyPlanLabel(strNCBase, 1) '情報の作成

        'インポート実行
        Dim strStress(nCount, 20) As String
        ' The floor slab table gets 200 rows beyond nCount plus one, and 5 columns.
        ReDim m_typeFloorSlabInfo(nCount + 200, 4)
        Call importStressToArray(strNCBase, strStress)

        '丸太杭時の DB保存条件 
        m_nSoftflg = ImportOption.intSoftflg

        ' A negative result means an error; otherwise intResult - 1 is the number of converted
        ' pillars, as shown in the result label.
        intResult = makePillarListbyImport(nCount, strStress, nCalcMode)    ' 09/09/24
        If intResult < 0 Then
            bRet = False 'Error終了
        Else
            'インポート結果を表示
            m_strResultString = m_strResultString + vbCrLf & Now.ToString("yyyy/MM/dd HH:mm:ss") & " ｲﾝﾎﾟｰﾄ終了"
            ' With nCount 10, intResult 11 shows "10/10" and no dialog; intResult 8 shows "7/10"
            ' and opens the dialog.
            frmImportResult.lblResult.Text = (intResult - 1) & "/" & nCount & "(全柱脚情報)の情報を変換しました。"
            frmImportResult.txtResult.Text = m_strResultString
            frmImportResult.txtResult.Select(0, 0)
            If intResult - 1 <> nCount Then
                frmImportResult.ShowDialog()
            End If

            '部材数が0だった時の処理
            If nCount = 0 Then
                MsgBox("NCBase情報がありません。")
                bRet = False 'Error終了
            End If

            ' A result of 1 means no pillar was converted.
            If intResult = 1 Then
                'エラー時または柱が一本もない時
                bRet = False 'Error終了
            End If
        End If

        m_EnabelEltimateCalc = True         'Eltimate button Enabel 
        ' Any row with a value in the ultimate slots (17 to 20) disables the ultimate
        ' calculation. Exit For leaves only the inner loop, but the flag stays False. For strings,
        ' "<> Nothing" also treats "" as empty. A negative intResult skips the loop.
        For i As Integer = 0 To intResult - 1
            For pCnt As Integer = gEnum.EIMPORT_STRESS.eCOL_BPUXL To gEnum.EIMPORT_STRESS.eCOL_BPUYR
                If strStress(i, pCnt) <> Nothing Then
                    m_EnabelEltimateCalc = False
                    Exit For
                End If
            Next

        Next
        ' This function does not remove the Tm_CommonInfo row it inserted when it returns False.
        Return bRet

    End Function

    '//////////////////////////////////////////////////////////////////////////////////////
    '//　機能：プロジェクトファイルを開く
    '//  入力：strFileName:  プロジェクトファイル（フルパス）
    '//　処理：１）プロジェクトファイルを読込（Tm_PillarListに保存する配列に格納）
    '//        ２）データベース登録
    '//        　Tm_PillarListに１行づつ登録
    '//        ３）変換表示
    '//        　stressの変換計算(CalcAllStress)
    '//  戻り値：True/False
    '//  備考：
    '//　作成：05/03/㏠(月)　
    '//　変更：No.1 2006/02/28(mon)  読込データを仮変数から変数官僚に変更
    '//        No.2 2006/03/07(Tue)  データのやり取りにDBを使うよう変更
    '//        No.3 2006/3/17(Friday)   改造に伴う修正（PedestalY,PedestalLngY追加による）
    '//      No.4 2006/04/02(Sun)  NCBase情報の削除にsqlを使わない処理に変更
    '//      No.5 2006/04/03(Mon)  クリア処理見直し
    '//      No.6 05/03/20 上位,下位のメモを分割して保存するよう修正
    '//      No.7 05/04/06 Tm_CommonInfoへの部材情報を保存するよう修正
    '//      No.8 H18.12.15 読込済ファイルイメージにString削除
    '//      No.9 08/05/08 D鉄筋径、杭径を追加
    '//      No.10 09/01/30 配筋要領対応
    '//      No.11 12/09/03 Arrangeで柱座標値が負の値の時に⒎は⒎とする
    '///////////////////////////////////////////////////////////////////////////////////////
    Private Function NCBaseFileOpen(ByVal strFileName As String) As Boolean

        'MDB書込型
        Dim bRet As Boolean = True
        ' Keeps the last readOpenNCBaseData result and is compared on every loop pass, so
        ' nLastCalcMode ends as the largest non-negative result seen, or -1 if none.
        Dim nReadResult As Integer = -1
        'ファイル読込み
        Dim cStream As New StreamReader(strFileName, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim strLine As String
        Dim strSectionName As String = ""
        Dim strKey As String = ""
        Dim strValue As String = ""
        Dim intNo As Integer = 0
        'the structure for the open process
        Dim typPillar(0) As pTypePillar
        Dim typStress(0) As pPillarStress
        '//*************** Arrangeコマンド用　2006/4/2 ********************************
        Dim arrNo(200) As String '値はString化した行数
        Dim arrMODOSI(200) As String '値はString化した行数
        Dim intCountNo As Integer = 0 'arrNo,arrMODOSIの要素数を取る
        Dim intKociFlg As Integer
        '//***************************************************************************
        Dim nLastCalcMode As Integer = -1    ' 09/09/24
        ' Reset so an earlier document's short type does not remain.
        m_nShortType = 0

        'arrNo,arrMODOSIの初期化
        For m = 0 To 200
            arrNo(m) = m.ToString
            arrMODOSI(m) = m.ToString
        Next
        ' Cleared so the version checks below do not reuse a version left from an earlier file.
        g_strFileVersion = ""

        'インポート　旧データと新データでは[ファイル形式]セクションの位置が異なる?
        Try
            While cStream.Peek() > -1
                strLine = cStream.ReadLine().Trim()
                If strLine <> "" Then
                    'セクション名を特定する
                    If strLine.Substring(0, 1) = "[" And strLine.Substring(strLine.Length - 1, 1) = "]" Then
                        strSectionName = strLine.Substring(1, strLine.Length - 2)
                    Else
                        'データをデータ型に応じた配列に格納する
                        'IndexOf("文字列") ・・Substring(0, 文字の場所)に連結文字列を含まないで返す
                        Dim i As Integer
                        ' Requiring i > 0 skips lines without "=" and lines that start with it;
                        ' "Fc = 21" gives key "Fc" and value "21".
                        i = strLine.IndexOf("=")
                        If i > 0 Then
                            strKey = strLine.Substring(0, i).Trim()
                            strValue = strLine.Substring(i + 1).Trim()
                            'データ型に応じた配列に格納する戻り値 0:OK,-1：NG
                            '//******Arrangeコマンド用追加******
                            '2009/9/24 追加
                            nReadResult = readOpenNCBaseData(strFileName,
                                                             strSectionName, _
                                                             strKey, _
                                                             strValue, _
                                                             typPillar, _
                                                             typStress, _
                                                             arrNo, _
                                                             arrMODOSI, _
                                                             intCountNo)
                            ' A negative read result closes the file and fails the open.
                            If nReadResult < 0 Then
                                cStream.Close()
                                Return False
                            End If
                        End If
                    End If
                End If
                If nReadResult > nLastCalcMode Then
                    nLastCalcMode = nReadResult
                End If
            End While
        Catch e As System.Exception
            MsgBox(e.ToString)
            cStream.Close()
            Return False
        End Try
        cStream.Close()
        Dim dFc As Double
        ' Val reads the leading number of the version text; "3.7" is refused, while "3.6" is
        ' accepted.
        If Val(g_strFileVersion) > 3.6 Then
            MsgBox("このバージョンでは読めません。新しいバージョンにアップデートして下さい。")
            Return (False)
        End If

        ' For versions below 2.2 the user picks a calc mode; -1 cancels the open, and any other
        ' value is written to every element of typPillar.
        If Val(g_strFileVersion) < 2.2 Then
            Dim workARCalcAsk As New frmAskCalcMode
            workARCalcAsk.ShowDialog()
            Dim nResult As Integer = workARCalcAsk.m_nCalc
            If nResult = -1 Then
                Return False 'cancel
            Else
                For index As Integer = LBound(typPillar) To UBound(typPillar)
                    typPillar(index).nCalcMode = nResult
                Next index

            End If
        End If

        ' A zero default pitch moves to the handbook table only if it is not already in use; a
        ' nonzero one moves to the 100 table only if the handbook table is in use.
        If Val(g_strDefaultHoopPitch) = 0 Then
            If m_bHoopHandbook = False Then
                setHoopPitchHandBook()
            End If
        Else
            '荷重温度対応
            If m_bHoopHandbook Then
                setHoopPitch100()
            End If
        End If

        ' Same conversion as the import: Fc * 100 / SI.
        dFc = m_Env.dFcValue * 100 / m_Env.dSIValue

        execSQL("INSERT INTO Tm_CommonInfo (ArticleName, DateandTime, ChargeName, FcValue) VALUES (" & _
                        " '" & Replace(g_strArticleName, "'", "''") & "'" & _
                        " ,'" & CDate(g_strDateandTime) & "'" & _
                        " ,'" & Replace(g_strChargeName, "'", "''") & "'" & _
                        " ," & dFc.ToString & ")")

        '読込み情報をデータベース登録
        If makePillarListbyOpen(typPillar, bRet) = False Then
            Return False
        End If

        insertDBStrengthAll(typStress)

        'キープランラベル
        insertDBKeyPlanLabel(arrNo, arrMODOSI)
        m_EnabelEltimateCalc = True
        'performance key enable
        Dim nResult1 As Double = 0
        ' Adds the absolute values of the twelve ultimate stress fields of every element, so one
        ' field of -5 makes the sum 5 and disables the ultimate calculation.
        For j As Integer = LBound(typStress) To UBound(typStress)
            nResult1 += Math.Abs(typStress(j).PedestalX.NU)
            nResult1 += Math.Abs(typStress(j).PedestalX.NU2)
            nResult1 += Math.Abs(typStress(j).PedestalX.MU)
            nResult1 += Math.Abs(typStress(j).PedestalX.MU2)
            nResult1 += Math.Abs(typStress(j).PedestalX.QU)
            nResult1 += Math.Abs(typStress(j).PedestalX.QU2)
            nResult1 += Math.Abs(typStress(j).PedestalY.NU)
            nResult1 += Math.Abs(typStress(j).PedestalY.NU2)
            nResult1 += Math.Abs(typStress(j).PedestalY.MU)
            nResult1 += Math.Abs(typStress(j).PedestalY.MU2)
            nResult1 += Math.Abs(typStress(j).PedestalY.QU)
            nResult1 += Math.Abs(typStress(j).PedestalY.QU2)
        Next

        If nResult1 > 0 Then
            'for 配筋、検定
            m_EnabelEltimateCalc = False
        End If

        ' Receives the largest read result, or -1 when no data line was read.
        setCalcEntryLevel(nLastCalcMode)    ' 09/09/24

        Return True
    End Function

    'open_fileの処理
    Private Sub OpenImportFile(ByVal bMode As Boolean)
        Dim SelectResult As Integer
        Dim bResult As Boolean
        Dim strFileName As String = ""

        gDefine.m_nSelectedRow = 0 '最初選択行
        SelectResult = getOpenFileName(strFileName, bMode)
        ' A negative selection result leaves everything untouched.
        If SelectResult >= 0 Then
            If fileExists(strFileName) = True Then

                gDefine.m_strFullPathName = strFileName
                ' Defaults to True; an import then overwrites it from ImportOption.
                m_bSepCorT = True

                ''とりあえず、変数をクリア
                initNCBaseDocument(bMode)

                ' Any other selection value leaves bResult False, so only the status line is
                ' cleared.
                Select Case SelectResult
                    Case 0 ' 既存ファイルの読み込み'='''読込の場合''''
                        gDefine.m_nState = 0
                        showStatusMessage("読込中...", "control")
                        bResult = NCBaseFileOpen(strFileName) ' ファイル読込み

                    Case 1 ' ファイルのインポート'='''インポートの場合''''
                        gDefine.m_nState = 1
                        showStatusMessage("インポート中...", "control")
                        bResult = NCBaseFileImport(strFileName) 'インポート(既存のMDBに追加)
                End Select

                If bResult = True Then

                    'メニューの表示切替
                    SetShortCaption(gDefine.m_nShortType)

                    showShortTitle()

                    setShowGamma(gDefine.m_Env.dGammaCoefficientX, gDefine.m_Env.dGammaCoefficientY)
                    setShowFC()


                    setCalcSupportFlag()

                    'データグリッドビュー列一覧表示
                    showDGVColumnListFromDBPillarList(-1)
                    'デフォルト
                    gDefine.m_nManagementID = gCommon.ValEx(dgvColumnList.Rows(0).Cells(0).Value)
                    changeDGVColumnListRow(0, True)
                    ' Column name grouping runs only after an import, before all columns are calculated, since it rebuilds their bars.
                    If bMode = True Then 'インポートの時
                        doCNameGroup(1)
                    End If
                    '全計算
                    CalculateAllColumnListStress(True)
                    '処理完了時にメッセージをクリア
                    showStatusMessage("柱符号、モード、柱位置、グループ、備考はセルのダブルクリック(もしくはShift+クリック)で編集が出来ます。", "control")
                    gDefine.m_bDataLoaded = True
                    setDispSetCorT(m_bSepCorT)
                    enableColumnEdit(1)
                Else
                    showStatusMessage("", "control")
                End If
                ' Lets the form repaint before a possible message box.
                gCommon.DoEvents()
                ' A result of -1 or -2 chooses the message header; the pillars in
                ' g_lstErrFixLengthID follow it.
                If g_resultRCcolumnFixLength = -1 Or g_resultRCcolumnFixLength = -2 Then
                    Dim strMessage As String
                    strMessage = ""
                    If g_resultRCcolumnFixLength = -1 Then
                        strMessage = "・以下の柱は全数にフックをつけないと、立上筋（基礎柱の主筋）の定着長さが足りません。" & vbCrLf
                    End If

                    If g_resultRCcolumnFixLength = -2 Then
                        strMessage = "・帯筋比が学会基準を満たしていません。" & vbCrLf
                    End If
                    ' Listing stops once the index passes C_CLMCORT, so at most C_CLMCORT + 2
                    ' pillars appear before the "........" line.
                    For i As Integer = 0 To g_lstErrFixLengthID.Count - 1
                        strMessage = strMessage & vbCrLf & getPillarInfoByID(g_lstErrFixLengthID(i))
                        If i > C_CLMCORT Then
                            strMessage = strMessage & vbCrLf & "........"
                            Exit For
                        End If
                    Next
                    MsgBox(strMessage)
                End If

                ' The document is marked unchanged after any chosen file is processed, whether
                ' loading succeeded or not.
                gDefine.m_dirty = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds "XMark(MarkLabelX) - YMark(MarkLabelY)[PillarName]" from the first matching
    ''' q_PillarList row, or returns an empty string when the ID has no row.
    ''' </summary>
    Private Function getPillarInfoByID(ByVal nManagementID As Integer) As String
        'DataRowからPillarNameとPosXとPosYの文字列を返す
        getPillarInfoByID = ""
        Dim sqlstr As String
        Dim rstDataSet As DataTable = Nothing

        '//XMark, YMark
        sqlstr = "SELECT [PillarName],[XMark],[MarkLabelX], [YMark], [MarkLabelY] "
        sqlstr = sqlstr & " FROM [q_PillarList]"
        sqlstr = sqlstr & " WHERE [ManagementID] = " & nManagementID.ToString
        Call getDataTable(rstDataSet, gDefine.m_da, "t_PillarList", sqlstr)
        If rstDataSet.Rows.Count > 0 Then
            getPillarInfoByID = rstDataSet.Rows(0).Item("XMark") _
                              & "(" & rstDataSet.Rows(0).Item("MarkLabelX") & ") - " _
                              & rstDataSet.Rows(0).Item("YMark") _
                              & "(" & rstDataSet.Rows(0).Item("MarkLabelY") & ")[" _
                              & rstDataSet.Rows(0).Item("PillarName") + "]"
        End If
    End Function

    ''' <summary>
    ''' Returns "無題.ncp" when no path is set, keeps the name when its extension is .ncp in any case,
    ''' and otherwise replaces the extension, so "plan.txt" becomes "plan.ncp".
    ''' </summary>
    Public Function getCurrentFileName() As String
        getCurrentFileName = ""

        '背景 
        Dim clr_defalt As Color
        Dim strExtension As String = ".ncp"

        If (m_strFullPathName = "") Then
            getCurrentFileName = "無題" & strExtension
        Else
            If System.IO.Path.GetExtension(m_strFullPathName).ToUpper = ".NCP" Then
                getCurrentFileName = System.IO.Path.GetFileName(m_strFullPathName)
            Else
                getCurrentFileName = System.IO.Path.GetFileNameWithoutExtension(m_strFullPathName) + strExtension
            End If
        End If
    End Function

    '柱全数に均しコンクリートリセットの問題問題修正
    Private Function checkPillarExist(ByRef strResult As String) As Boolean
        ' Returns True and leaves strResult empty when no pillar has RCPillarSize 0; otherwise it
        ' returns False with those positions listed.
        checkPillarExist = True
        Dim strSql As String
        Dim nRecCount, nUbound As Integer
        Dim rstDataSet As DataTable = Nothing
        Dim da As OleDb.OleDbDataAdapter
        strResult = ""
        strSql = "SELECT XMark, YMark "
        strSql = strSql + "FROM [Tm_PillarList] WHERE [RCPillarSize] = 0"
        ' Sorting by XMark and YMark keeps the listed positions in a stable order.
        strSql = strSql + " Order by XMark, YMark"
        Call getDataTable(rstDataSet, gDefine.m_da, "t_PillarList", strSql)
        nRecCount = rstDataSet.Rows.Count
        If nRecCount > 0 Then
            For indexRow As Integer = 0 To nRecCount - 1
                strResult = strResult & "XNo =" & rstDataSet.Rows(indexRow).Item("XMark") & ", YNo =" & rstDataSet.Rows(indexRow).Item("YMark") & vbCrLf
                ' Rows 0 to 6 are listed before "・・・" is added, so at most seven positions appear.
                If indexRow > 5 Then
                    strResult = strResult & "・・・"
                    Exit For
                End If
            Next
            Return False
        End If

    End Function


End Class
