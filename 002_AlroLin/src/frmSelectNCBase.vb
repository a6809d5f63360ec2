' Drives a dialog that picks a steel pillar and a matching NC base from database master tables,
' then writes the choice back into m_pillar. subSetForm is the entry point: it loads the current
' m_pillar values, fills the combo boxes in dependency order (class, size, model, material, anchor
' count, NC base) and only then enables the change handlers through g_bEventAccept. Each user
' change reloads the lists that depend on it, and showNCBaseFormData copies the visible selection
' into the g_ fields and shows the base's dimensions, image and material check. OK re-checks the
' material against the size and thickness tables before copying the fields into m_pillar, and
' m_bRet tells the caller whether that happened.
Imports AlroLin.gCommon
Imports AlroLin.gDefine
Imports AlroLin.mdlDB

Public Class frmSelectNCBase
    ''' <summary>
    ''' Pillar class code: 0 maps to "角形鋼管" and 1 to "円形鋼管" in the queries, and 1 also lets any
    ''' material pass chkMaterial.
    ''' </summary>
    Private g_nPillarClass As Int32
    ''' <summary>
    ''' Holds the pillar size as an Int32 even though it is filled from combo text and table
    ''' strings, so those values are converted to a whole number on assignment and concatenated back
    ''' into SQL as a number.
    ''' </summary>
    Private g_strPillarSize As Int32
    Private g_strPillarModel As String
    Private g_strNCBaseModel As String
    Private g_strPillarMaterial As String
    ''' <summary>
    ''' Gate for every selection handler; it is False while the form fills combos itself, so
    ''' programmatic SelectedIndex or Checked changes do not start another reload.
    ''' </summary>
    Private g_bEventAccept As Boolean

    ''' <summary>
    ''' Set True only after OK passes both checks; Cancel and subSetForm set it False.
    ''' </summary>
    Public m_bRet As Boolean '結果表示
    Private g_frmMain As frmMain '呼び出し元のデータベース及び画面への参照を保持
    ''' <summary>
    ''' Copied from m_pillar.strColumnGroup; a non-empty value makes subSetForm disable all inputs
    ''' and show lblGroupMessage.
    ''' </summary>
    Private g_strGroupName As String


    Public Sub New()
        ' Cleared before InitializeComponent so designer-time selection changes do not reach the
        ' handlers before subSetForm has filled the lists.
        g_bEventAccept = False
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
    Private Sub acceptNCBase()
        ''' <summary>
        ''' 設定をセットする。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        m_pillar.strPillarModel = g_strPillarModel
        ' Only model, material and NC base model are written back; class and size are not stored
        ' and are found again from the model in getCurrentPillarInfo.
        m_pillar.strPillarMaterial = g_strPillarMaterial
        m_pillar.strNCBaseModel = g_strNCBaseModel

    End Sub
    Private Function chkMaterial() As Boolean
        ''' <summary>
        ''' 対象の柱材の材質チェック。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strTemp() As String = Split(g_strPillarModel, "x")
        ' The thickness is the number after the last "x" in the model text, e.g. a model ending
        ' "x19" gives 19; text after the last "x" that does not start with a number gives 0, which
        ' matches no thickness case below.
        Dim dThickness As Double = Val(strTemp(UBound(strTemp)))
        ' Val turns the stored Int32 size back into a Double for the range comparisons.
        Dim nSize As Double = Val(g_strPillarSize)
        Dim blnRet As Boolean
        blnRet = False

        ' Class 1 passes without any material or size check.
        If g_nPillarClass = 1 Then  '丸柱
            blnRet = True
        Else
            ' These two materials pass for any size and thickness.
            If g_strPillarMaterial = "STKR400" Or g_strPillarMaterial = "STKR490" Then blnRet = True
            If g_strPillarMaterial = "BCP235" Or g_strPillarMaterial = "BCP325" Then
                ' For BCP materials the thickness picks an allowed size range, e.g. thickness 19
                ' with size 400 gives 400 <= 400 <= 900 and passes, while a thickness not listed,
                ' such as 10, leaves the result False.
                Select Case dThickness
                    Case 12
                        If (400 <= nSize And nSize <= 600) Then blnRet = True
                    Case 16
                        If (400 <= nSize And nSize <= 650) Then blnRet = True
                    Case 19
                        If (400 <= nSize And nSize <= 900) Then blnRet = True
                    Case 22, 25, 28, 32
                        If (400 <= nSize And nSize <= 1000) Then blnRet = True
                    Case 36
                        If (500 <= nSize And nSize <= 1000) Then blnRet = True
                    Case 40
                        If (550 <= nSize And nSize <= 1000) Then blnRet = True
                End Select
            End If
            ' Same table approach for BCR295, e.g. thickness 9 accepts sizes 150 to 500, so size
            ' 500 passes and size 550 fails.
            If g_strPillarMaterial = "BCR295" Then
                Select Case dThickness
                    Case 6
                        If (150 <= nSize And nSize <= 300) Then blnRet = True
                    Case 8
                        If (200 <= nSize And nSize <= 300) Then blnRet = True
                    Case 9
                        If (150 <= nSize And nSize <= 500) Then blnRet = True
                    Case 12
                        If (150 <= nSize And nSize <= 550) Then blnRet = True
                    Case 14
                        If (250 <= nSize And nSize <= 550) Then blnRet = True
                    Case 16
                        If (200 <= nSize And nSize <= 550) Then blnRet = True
                    Case 19
                        If (250 <= nSize And nSize <= 550) Then blnRet = True
                    Case 22
                        If (350 <= nSize And nSize <= 550) Then blnRet = True
                    Case 25
                        If (400 <= nSize And nSize <= 550) Then blnRet = True
                End Select
            End If
            If g_strPillarMaterial = "JBCR295" Then
                Select Case dThickness
                    Case 25
                        If (350 <= nSize And nSize <= 550) Then blnRet = True
                    Case 28
                        If (450 <= nSize And nSize <= 550) Then blnRet = True
                End Select
            End If
            ' Materials whose name starts with "プレス" or "ロール" pass for any size; since each rule
            ' only sets True, any one matching rule decides the result.
            If Strings.Left(g_strPillarMaterial, 3) = "プレス" Or Strings.Left(g_strPillarMaterial, 3) = "ロール" Then blnRet = True
        End If
        chkMaterial = blnRet

    End Function
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ''' <summary>
        ''' OK ボタンクリック時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        If g_strNCBaseModel = "" Then
            MsgBox("対象のNCベースがありません。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The same check that showNCBaseFormData shows as a warning here blocks closing; m_bRet is
        ' set before acceptNCBase copies the g_ fields, which hold the values last read by
        ' showNCBaseFormData.
        If chkMaterial() = True Then
            m_bRet = True
            acceptNCBase()
            Me.Close()
        Else
            MsgBox("指定の材質の鋼管柱が存在しません。", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ''' <summary>
        ''' キャンセルボタンクリック時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------

        m_bRet = False
        ' m_pillar is left unchanged, so the caller keeps its previous selection.
        Me.Close()
    End Sub
    Private Sub PillarClassification0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PillarClassification0.CheckedChanged
        ''' <summary>
        ''' 鋼管種別（角形）選択時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------

        If g_bEventAccept Then
            ' A class change reloads every dependent list through ClassChangeAllset;
            ' g_bEventAccept stays True during that reload.
            ClassChangeAllset(0)
        End If

    End Sub
    Private Sub PillarClassification1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PillarClassification1.CheckedChanged
        ''' <summary>
        ''' 鋼管種別（円形）選択時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        If g_bEventAccept Then
            ClassChangeAllset(1)
        End If

    End Sub
    Private Sub cmbPillarSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                            Handles cmbPillarSize.SelectedIndexChanged
        ''' <summary>
        ''' 選択された鋼管柱サイズ変更時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------

        If g_bEventAccept Then
            ' The flag is cleared for the reload so that repopulating the size, model and NC base
            ' combos does not re-enter this or the other handlers.
            g_bEventAccept = False
            g_strPillarSize = cmbPillarSize.Text
            ' The size list is rebuilt with the chosen size as default; because a default is
            ' given, setcmbPillarSize does not overwrite g_strPillarSize.
            setcmbPillarSize(g_strPillarSize)
            ' No default is passed, so the first model for the new size is selected; the material
            ' combo is not reloaded and keeps its selection.
            setCmbPillarModel()
            ' The NC base list depends on the size just stored, so it must be rebuilt after
            ' g_strPillarSize is set.
            setCmbNCBaseModelEx()
            g_bEventAccept = True
        End If

    End Sub
    Private Sub lstPillarModel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                            Handles cmbPillarModel.SelectedIndexChanged
        ''' <summary>
        ''' 選択された鋼管柱リスト変更時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        If g_bEventAccept Then
            ' A model change only re-reads the selection; the NC base list does not depend on the
            ' model.
            showNCBaseFormData()
        End If

    End Sub
    Private Sub cmbPillarMaterial_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPillarMaterial.SelectedIndexChanged
        ''' <summary>
        ''' 選択された鋼管柱材質変更時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        If g_bEventAccept Then
            showNCBaseFormData()
        End If

    End Sub

    Private Sub cmbNCBaseNum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumAnchor.SelectedIndexChanged
        ''' <summary>
        ''' 選択されたNCベースの本数変更時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        If g_bEventAccept Then
            ' The anchor count filters the NC base query, so only that list is rebuilt, with the
            ' flag cleared to block its own SelectedIndexChanged.
            g_bEventAccept = False
            setCmbNCBaseModelEx()
            g_bEventAccept = True
        End If

    End Sub

    Private Sub lstNCBaseModelEx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNCBaseModelEx.SelectedIndexChanged
        ''' <summary>
        ''' 選択されたNCベース型番変更時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        If g_bEventAccept Then
            ' Re-reads all combo texts, so the new base's dimensions, image and g_strNCBaseModel
            ' are refreshed together.
            showNCBaseFormData()
        End If

    End Sub

    Private Sub NCinfoClear()
        ''' <summary>
        ''' NCベース関係の情報をクリアする
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        txtDValue.Text = ""
        txtd1Value.Text = ""
        txtd2Value.Text = ""
        txtTyValue.Text = ""
        txtTuValue.Text = ""
        ' Clearing the image too keeps a stale picture from showing when no NC base is found.
        picNCBase.Image = Nothing

    End Sub

    Private Sub initNCBaseAnchor()
        ''' <summary>
        ''' アンカーボルト本数選択コンボボックス初期化
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        cmbNumAnchor.Items.Clear()
        ' The item order sets the index mapping used by getNumAnchor and setNumAnchor: index 0, 1,
        ' 2 stand for 4, 8 and 12 bolts.
        cmbNumAnchor.Items.Add("4本タイプ")
        cmbNumAnchor.Items.Add("8本タイプ")
        cmbNumAnchor.Items.Add("12本タイプ")
        ' Defaults to the first entry; getCurrentNCBaseInfo may override it when an existing NC
        ' base is loaded.
        cmbNumAnchor.SelectedIndex = 0

    End Sub
    Private Function getNumAnchor() As Int32
        ''' <summary>
        ''' 現在選択されているアンカーボルト本数を取得(Num)
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim nNum As Int32 = 0
        ' Any index other than 0 to 2, such as -1 when nothing is selected, returns 0, which
        ' matches no NCBaseNumber and no image case.
        Select Case cmbNumAnchor.SelectedIndex
            Case 0
                nNum = 4
            Case 1
                nNum = 8
            Case 2
                nNum = 12
        End Select
        getNumAnchor = nNum

    End Function
    Private Sub setNumAnchor(ByVal nNum)
        ''' <summary>
        ''' アンカーボルト本数選択コンボボックス選択
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        cmbNumAnchor.SelectedIndex = -1
        Select Case nNum
            Case 4
                cmbNumAnchor.SelectedIndex = 0
            Case 8
                cmbNumAnchor.SelectedIndex = 1
            Case 12
                cmbNumAnchor.SelectedIndex = 2
        End Select
    End Sub
    Private Function getstrPillarClass(ByVal nClass As Int32) As String
        ''' <summary>
        ''' 角形か円形に応じて「角形鋼管」・「円形鋼管」を返す
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strRet As String = ""
        ' Returns an empty string for any code other than 0 or 1, which then matches no
        ' classification in the queries.
        Select Case nClass
            Case 0
                strRet = "角形鋼管"
            Case 1
                strRet = "円形鋼管"
        End Select
        getstrPillarClass = strRet

    End Function
    Private Sub setCmbPillarModel(Optional ByVal strDefault As String = "")
        ''' <summary>
        ''' 選択された鋼管柱サイズに応じて鋼管リストコンボボックスを更新する。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strCmd As String
        Dim nSize As Int64
        Dim nCount As Integer
        Dim dt As DataTable = Nothing


        cmbPillarModel.Items.Clear()
        ' With no numeric size, the model list stays empty and the method returns before the
        ' query.
        If IsNumeric(cmbPillarSize.Text) = False Then Exit Sub
        ' The size text is converted to Int64 so the WHERE clause compares against a plain number.
        nSize = cmbPillarSize.Text
        strCmd = ""
        strCmd = strCmd & "SELECT DISTINCT PillarModel FROM T_PillarMasterListP "
        strCmd = strCmd & " WHERE PillarClassification = '" & getstrPillarClass(g_nPillarClass) & "' "
        strCmd = strCmd & " AND PillarSize = " & nSize
        strCmd = strCmd & " ORDER BY PillarModel "
        ' getDataTable fills dt with the distinct models for this class and size, sorted by name.
        getDataTable(dt, m_da, "t_PillarModel", strCmd)
        For nCount = 0 To dt.Rows.Count - 1
            cmbPillarModel.Items.Add(chkNull(dt.Rows(nCount).Item("PillarModel")))
        Next

        If strDefault = "" Then
            ' Without a default the first model is selected; with one, the matching text is handed
            ' to setComboItemText.
            cmbPillarModel.SelectedIndex = 0
        Else
            setComboItemText(cmbPillarModel, strDefault)
        End If

    End Sub
    Private Function getClassifiCationName(ByVal nPillarClass As Int32) As String
        ''' <summary>
        ''' 柱材種類の名称を返す
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Select Case nPillarClass
            Case 0
                Return "角形鋼管"
            Case 1
                Return "円形鋼管"
            Case Else
                Return ""
        End Select

    End Function
    Private Sub setCmbPillarMaterial(Optional ByVal strDefault As String = "")
        ''' <summary>
        ''' 選択された柱材の種類（円形・角形）に応じて鋼管リストコンボボックスを更新する。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strCmd As String = ""
        Dim ClassName As String
        Dim dt As DataTable = Nothing

        cmbPillarMaterial.Items.Clear()
        ClassName = getClassifiCationName(g_nPillarClass)
        ' Materials are ordered by ManagementID so the list keeps the table's management order
        ' rather than an alphabetical one.
        strCmd = "SELECT PillarMaterial FROM T_PillarMaterialList " _
                    & " WHERE PillarClassification = '" & ClassName & "'" _
                    & " ORDER BY ManagementID;"  '並び順を設定するため、ここに追加

        getDataTable(dt, m_da, "t_PillarMaterial", strCmd)

        For nCount = 0 To dt.Rows.Count - 1
            cmbPillarMaterial.Items.Add(chkNull(dt.Rows(nCount).Item("PillarMaterial")))
        Next


        If strDefault = "" Then
            ' Without a default the third material in ManagementID order is selected.
            cmbPillarMaterial.SelectedIndex = 2
        Else
            setComboItemText(cmbPillarMaterial, strDefault)
        End If


    End Sub
    Private Sub setcmbPillarSize(Optional ByVal strDefault As String = "")
        ''' <summary>
        ''' 鋼管柱リストコンボボックスを更新する（鋼管サイズ）
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------

        Dim strCmd As String
        Dim nCount As Int32
        Dim dt As DataTable = Nothing

        cmbPillarSize.Items.Clear()
        strCmd = ""
        strCmd = strCmd & "SELECT DISTINCT PillarSize FROM T_PillarMasterListP"
        strCmd = strCmd & " WHERE PillarClassification = '" & getstrPillarClass(g_nPillarClass) & "'"
        strCmd = strCmd & " ORDER BY PillarSize"

        ' Sizes are distinct per class and sorted, so the combo lists each size once in ascending
        ' order.
        getDataTable(dt, m_da, "t_PillarMasterList", strCmd)

        For nCount = 0 To dt.Rows.Count - 1
            cmbPillarSize.Items.Add(dt.Rows(nCount).Item("PillarSize"))
        Next
        ' When the class has no sizes, nothing is selected and g_strPillarSize keeps its previous
        ' value.
        If cmbPillarSize.Items.Count > 0 Then
            If strDefault = "" Then
                cmbPillarSize.SelectedIndex = 0
                ' Only the default-less path stores the size here; callers that pass a default
                ' have already set g_strPillarSize.
                g_strPillarSize = cmbPillarSize.Text
            Else
                setComboItemText(cmbPillarSize, strDefault)
            End If
        End If


    End Sub

    Private Sub showMaterialExplain(ByVal strMaterial As String)
        ''' <summary>
        ''' 指定の鋼材は、説明文を表示する。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strText As String = ""
        Dim strOption As String = ""
        Dim nIdx As Int32
        Dim nPos As Int32
        Dim bVisible As Boolean = False
        ' Names of four characters or fewer hide the label and leave its old text in place.
        nIdx = strMaterial.Length
        If nIdx > 4 Then
            ' The last three characters form the suffix shown in the hint, e.g. a material
            ' "プレスABC" gives "ABC".
            strOption = strMaterial.Substring(nIdx - 3)
            nPos = strMaterial.IndexOf("プレス")
            ' The three checks run in turn and a later match replaces the text of an earlier one,
            ' so "丸柱" wins over "ロール" and "プレス".
            If nPos >= 0 Then
                strText = "形状が、BCPの場合又はコーナーRがBCP,BCR以外の柱材は「プレス" & strOption & "」を選んで入力して下さい。（但し、柱材の断面性能は、BCP形状（コーナーR＝3.5ｔ）として算出します。）"
                bVisible = True
            End If
            nPos = strMaterial.IndexOf("ロール")
            If nPos >= 0 Then
                strText = "BCR形状の柱材は「ロール" & strOption & "」を選んで入力して下さい。"
                bVisible = True
            End If
            nPos = strMaterial.IndexOf("丸柱")
            If nPos >= 0 Then
                strText = "円形の柱材は「丸柱" & strOption & "」を選んで入力して下さい。"
                bVisible = True
            End If
            lblMaterialExplain.Text = strText
        End If
        lblMaterialExplain.Visible = bVisible

    End Sub
    Private Sub showNCBaseFormData()
        ''' <summary>
        ''' NCベース関係の情報を表示する。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strCmd As String
        Dim dt As DataTable = Nothing

        lblMessage.Text = ""
        ' The g_ fields are refreshed from the combos here, which is what OK later checks and
        ' copies to m_pillar.
        g_strPillarModel = cmbPillarModel.Text
        g_strPillarMaterial = cmbPillarMaterial.Text
        showMaterialExplain(g_strPillarMaterial)
        g_strNCBaseModel = cmbNCBaseModelEx.Text
        ' The image depends on class and anchor count; for 4 bolts a model prefix of "PS" (class
        ' 0) or "PC" (class 1) picks the alternative picture, and 12 bolts uses ncp_12 for both
        ' classes.
        Select Case g_nPillarClass
            Case 0 '角形
                Select Case getNumAnchor()
                    Case 4
                        If Strings.Left(g_strNCBaseModel, 2) = "PS" Then
                            picNCBase.Image = My.Resources.ncp_4p
                        Else
                            picNCBase.Image = My.Resources.ncp_4
                        End If
                    Case 8
                        picNCBase.Image = My.Resources.ncp_8
                    Case 12
                        picNCBase.Image = My.Resources.ncp_12
                End Select
            Case 1
                Select Case getNumAnchor()
                    Case 4
                        If Strings.Left(g_strNCBaseModel, 2) = "PC" Then
                            picNCBase.Image = My.Resources.ncp_4rp
                        Else
                            picNCBase.Image = My.Resources.ncp_4r
                        End If
                    Case 8
                        picNCBase.Image = My.Resources.ncp_8r
                    Case 12
                        picNCBase.Image = My.Resources.ncp_12
                End Select
        End Select
        ' Single quotes in the model text are doubled so the name stays one SQL string literal.
        strCmd = "SELECT * FROM T_NCBaseMasterListP " _
                        & " WHERE NCBaseModel = '" & Replace(g_strNCBaseModel, "'", "''") & "' ;"
        getDataTable(dt, m_da, "t_NCBaseMasterList", strCmd)
        ' With no matching base the message is shown and the text fields keep whatever they held
        ' before.
        If dt.Rows.Count = 0 Then
            lblMessage.Text = "対象のNCﾍﾞｰｽがありません。"
            Exit Sub

        End If
        ' Stored D, d1 and d2 values are shown multiplied by 10, e.g. a stored 45 appears as 450.
        txtDValue.Text = (getDtDouble(dt, "D", 0) * 10).ToString
        txtd1Value.Text = (getDtDouble(dt, "d1", 0) * 10).ToString
        txtd2Value.Text = (getDtDouble(dt, "d2", 0) * 10).ToString

        ' Ty and Tu are scaled by m_Env.dSIValue and formatted with "n2", giving two decimals and
        ' group separators.
        txtTyValue.Text = (getDtDouble(dt, "Ty", 0) * m_Env.dSIValue).ToString("n2")
        txtTuValue.Text = (getDtDouble(dt, "Tu", 0) * m_Env.dSIValue).ToString("n2")

        ' The material is checked after the data is shown, so the values appear even when OK would
        ' refuse them.
        If chkMaterial() = False Then
            lblMessage.Text = "指定の材質の鋼管柱が存在しません。"
        End If

    End Sub

    Private Sub setCmbNCBaseModelEx(Optional ByVal strDefault As String = "")
        ''' <summary>
        ''' 次の情報に応じてリストコンボボックスを更新する
        ''' 鋼管種別（角形・円形）
        ''' アンカーボルト数
        ''' 鋼管サイズ
        ''' 材質の変更によっても変更される可能性あり。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strCmd As String
        Dim nCount As Integer
        Dim dt As DataTable = Nothing

        cmbNCBaseModelEx.Items.Clear()
        ' The model and the displayed data are cleared first, so if no row matches, OK sees an
        ' empty model and refuses.
        g_strNCBaseModel = ""
        NCinfoClear()
        cmbNCBaseModelEx.Text = ""
        ' The base must match the stored size, the class name and the selected anchor count; an
        ' anchor count of 0 returns no rows.
        strCmd = "SELECT * FROM T_NCBaseMasterListP" _
                & " WHERE PillarSize = " & g_strPillarSize & " "
        strCmd = strCmd & " AND PillarClassification =""" & getstrPillarClass(g_nPillarClass) & """"
        strCmd = strCmd & " AND NCBaseNumber = " & getNumAnchor() & " ORDER BY ManagementID ;"


        getDataTable(dt, m_da, "T_NCBaseMasterListP", strCmd)

        For nCount = 0 To dt.Rows.Count - 1
            cmbNCBaseModelEx.Items.Add(chkNull(dt.Rows(nCount).Item("NCBaseModel")))
        Next
        If dt.Rows.Count > 0 Then
            ' With rows present, the first base or the given default is selected and
            ' showNCBaseFormData then shows its data.
            If strDefault = "" Then
                cmbNCBaseModelEx.SelectedIndex = 0
            Else
                setComboItemText(cmbNCBaseModelEx, strDefault)
            End If
            showNCBaseFormData()
        Else
            ' With no rows, only the message is set; the fields stay empty from NCinfoClear.
            lblMessage.Text = "対象のNCﾍﾞｰｽがありません。"
        End If


    End Sub

    Private Sub getCurrentPillarInfo(ByVal strPillarModel)
        ''' <summary>
        ''' 指定された鋼管情報を元にフォーム上の鋼管情報を更新する
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strCmd As String
        Dim dt As DataTable = Nothing

        strCmd = ""
        strCmd = strCmd & "SELECT PillarModel, PillarSize, PillarClassification FROM T_PillarMasterListP"
        ' Quotes in the model are doubled before it is placed in the literal.
        strCmd = strCmd & " WHERE PillarModel = '" & Replace(strPillarModel, "'", "''") & "'"
        getDataTable(dt, m_da, "t_PillarMasterList", strCmd)

        If dt.Rows.Count > 0 Then
            ' Any classification other than "角形鋼管" is treated as class 1.
            If getDtString(dt, "PillarClassification", 0) = "角形鋼管" Then
                ' Setting Checked raises CheckedChanged, but subSetForm calls this with
                ' g_bEventAccept False, so no reload starts.
                PillarClassification0.Checked = True
                g_nPillarClass = 0
            Else
                PillarClassification1.Checked = True
                g_nPillarClass = 1
            End If
            ' Class and size keep their previous values when the model is not found in the master
            ' table.
            g_strPillarSize = getDtString(dt, "PillarSize", 0)
        End If

    End Sub
    Private Sub getCurrentNCBaseInfo(ByVal strNCBaseModel)
        ''' <summary>
        ''' 指定されたNCベースモデルを元にフォーム上のNCベース情報を変更
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        Dim strCmd As String
        Dim dt As DataTable = Nothing


        strCmd = "SELECT * FROM T_NCBaseMasterListP WHERE NCBaseModel = '" & Replace(strNCBaseModel, "'", "''") & "';"
        getDataTable(dt, m_da, "T_NCBaseMasterListP", strCmd)
        If dt.Rows.Count > 0 Then
            Dim nn As Int32
            ' NCBaseNumber is read as a Double and converted to Int32 before choosing the anchor
            ' combo entry.
            nn = getDtDouble(dt, "NCBaseNumber", 0)
            ' Must run before setCmbNCBaseModelEx, because the anchor count filters its query;
            ' when the base is not found the combo stays at its first entry.
            setNumAnchor(nn)
        End If

    End Sub
    Private Sub ClassChangeAllset(ByVal nClass As Int32)
        ''' <summary>
        ''' 選択された鋼管種別変更時処理
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        g_nPillarClass = nClass

        ' Order matters: the size list sets g_strPillarSize, the model list reads the size combo,
        ' and the NC base query uses both the class and g_strPillarSize.
        setcmbPillarSize()
        setCmbPillarModel()
        setCmbPillarMaterial()
        ' Runs last so it sees the size, class and anchor count that the earlier calls set.
        setCmbNCBaseModelEx()

    End Sub
    Private Sub setformEnable(ByVal bEnable As Boolean)
        ''' <summary>
        ''' フォームの入力制御を行う。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------
        PillarClassification0.Enabled = bEnable
        PillarClassification1.Enabled = bEnable
        cmbPillarSize.Enabled = bEnable
        cmbPillarModel.Enabled = bEnable
        cmbPillarMaterial.Enabled = bEnable
        cmbNumAnchor.Enabled = bEnable
        cmbNCBaseModelEx.Enabled = bEnable
        ' btnCancel is not in this list, so the dialog can still be closed while inputs are
        ' locked.
        btnOK.Enabled = bEnable

    End Sub


    Public Sub subSetForm(ByVal frm As frmMain)
        ''' <summary>
        ''' 呼び出し元画面に応じたフォームの初期設定及び各コントロールの初期表示値
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------------------------------------

        g_bEventAccept = False
        g_frmMain = frm
        ' All starting values come from m_pillar, so it must hold the current pillar before this
        ' is called.
        g_strGroupName = m_pillar.strColumnGroup
        g_strPillarModel = m_pillar.strPillarModel
        g_strNCBaseModel = m_pillar.strNCBaseModel
        g_strPillarMaterial = m_pillar.strPillarMaterial
        initNCBaseAnchor()
        NCinfoClear()
        ' With no stored model the form starts as for class 0 with the first entries of each list.
        If g_strPillarModel = "" Then
            ClassChangeAllset(0)
        Else

            ' Class and size are looked up from the stored model before the size list is built,
            ' because that list is filtered by class.
            getCurrentPillarInfo(g_strPillarModel)
            setcmbPillarSize(g_strPillarSize)
            setCmbPillarModel(g_strPillarModel)
            setCmbPillarMaterial(g_strPillarMaterial)
            ' The anchor count is restored before the NC base list is rebuilt so the stored base
            ' can appear in it.
            getCurrentNCBaseInfo(g_strNCBaseModel)
            setCmbNCBaseModelEx(g_strNCBaseModel)

        End If
        ' Re-applies the radio button for the final class while events are still blocked, covering
        ' the case where no model was found.
        If g_nPillarClass = 0 Then
            PillarClassification0.Checked = True
        Else
            PillarClassification1.Checked = True
        End If

        ' From here on user changes reload the dependent lists.
        g_bEventAccept = True
        m_bRet = False

        ' A non-empty group name shows the selection read-only with lblGroupMessage visible;
        ' otherwise all inputs and OK are enabled.
        If g_strGroupName = "" Then
            setformEnable(True)
            lblGroupMessage.Visible = False
        Else
            setformEnable(False)
            lblGroupMessage.Visible = True
        End If

    End Sub

End Class
