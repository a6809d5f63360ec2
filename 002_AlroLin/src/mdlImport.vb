' Parses a tagged, comma-separated stress export into per-column pillar, base and stress data, and
' writes the results to database tables. createImportOption reads the header tags and runs the
' option dialog. createEnvironment checks the unit and concrete lines. importStressToArray groups
' the lines into one row per CAXIS block, and createDBKeyPlanLabel rebuilds the grid labels. For
' each column, getCAXIS must run first because its grid numbers label every error message, and
' getCSIZE sets the shape and model that getBPNAME and getMCST read. getStressFromImportData then
' fills six module-level arrays, which InsertDBStrengthByID writes as one row.
Imports System.Data.OleDb

Module mdlImport
#Region "宣言"
    ''' <summary>
    ''' Shape code taken from the CSIZE line by getCSIZE. It is "B", "RB", "P" or any other text.
    ''' getMCST reads it to choose the material classification, so getCSIZE has to run first for the
    ''' same column.
    ''' </summary>
    Public g_strPillarType As String

    Public g_blnChkflag As Boolean
    ''' <summary>
    ''' Grid numbers of the column being processed, set by getCAXIS. Each is -1 when its value is
    ''' missing or not numeric. getCNAME builds its default name from them, and every error message
    ''' in this module starts with them.
    ''' </summary>
    Public g_intXnum As Integer
    Public g_intYnum As Integer
    ''' <summary>
    ''' The six stress arrays are re-created as (1,3) by getStressFromImportData. The first index is
    ''' the direction: 0 is X and 1 is Y, matching the X_/Y_ prefixes in InsertDBStrengthByID. The
    ''' second index is the load column: 0 long, 1 earthquake (or wind or snow), 2 short, 3
    ''' ultimate. The L arrays feed the unsuffixed database columns and the R arrays feed the
    ''' columns ending in 2.
    ''' </summary>
    Private g_dblAxialL(,) As Double
    Private g_dblAxialR(,) As Double
    Private g_dblMomentL(,) As Double
    Private g_dblMomentR(,) As Double
    Private g_dblShearL(,) As Double
    Private g_dblShearR(,) As Double

#End Region

    ''' <summary>
    ''' Counts the lines whose text begins with "CAXIS" with no comma required; importStressToArray
    ''' tests "CAXIS," instead. An input with no such line gives 0.
    ''' </summary>
    Private Function getColumnCount(ByVal strImportLine() As String) As Integer
        Dim nCAXISLineCount As Integer

        For i As Integer = 0 To UBound(strImportLine)
            ' IndexOf = 0 means the tag must open the line; a line that only contains the tag
            ' further in is not counted.
            If strImportLine(i).IndexOf("CAXIS") = 0 Then
                nCAXISLineCount += 1
            End If
        Next

        getColumnCount = nCAXISLineCount
    End Function

    ''' <summary>
    ''' Rebuilds Tm_KeyplanLabel from the last BPANX and BPANY lines. Each axis gets 201 rows:
    ''' MarkNo 0 with an empty label, then 1 to 200 labelled from the list or with the number
    ''' itself. The column count is returned even when nothing is written. With no CAXIS line, or
    ''' with nOverWrite of 0 or less, the table is left as it was.
    ''' </summary>
    Public Function createDBKeyPlanLabel(ByVal strImportLine() As String, Optional ByVal nOverWrite As Integer = 1) As Integer
        '一覧表にインポート内容を出力する(配置図ラベル)
        Dim i As Integer
        Dim strBands As String
        Dim strBandx As String
        Dim gx As String
        Dim gy As String
        Dim StrText As String
        Dim StrRet As String
        Dim str2 As String
        Dim nColumnCount As Integer

        gx = ""
        gy = ""
        str2 = ""

        ' The column count gates the whole rewrite below and is also the return value.
        nColumnCount = getColumnCount(strImportLine)  '柱の数

        If nColumnCount > 0 And nOverWrite > 0 Then

            'BPANX,BANDX1,  BANDX2,  BANDX3,  BANDX4,  BANDX5,  BANDX6,...,BANDXn
            strBandx = ""
            strBands = ""

            ' Every line is scanned. A later BPANX or BPANY line with a non-empty list replaces
            ' the earlier one, so the last such line wins.
            For i = 0 To UBound(strImportLine)
                If strImportLine(i).IndexOf("BPANX") = 0 Then
                    StrText = strImportLine(i)
                    StrRet = "BPANX,"
                    ' subDivisionTitle cuts off as many characters as "BPANX," has and trims the
                    ' rest, leaving only the comma-separated list of axis names.
                    gx = subDivisionTitle(StrText, StrRet)
                    If gx <> "" Then
                        strBandx = gx
                    End If
                End If
                If strImportLine(i).IndexOf("BPANY") = 0 Then
                    StrText = strImportLine(i)
                    StrRet = "BPANY,"
                    gy = subDivisionTitle(StrText, StrRet)
                    If gy <> "" Then
                        strBands = gy
                    End If
                End If
            Next

            '**********
            'X
            '**********
            StrText = strBandx
            ' The delete runs only after the count check, so an import without columns keeps the
            ' old labels. The inserts that follow assume the table is empty.
            Call execSQL("DELETE * FROM [Tm_KeyplanLabel];")

            'X0 を登録
            Call execSQL("INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) VALUES ('X',0 ,'')")

            ' Each pass splits off the first name with subDivision (head in str2, rest in StrRet).
            ' For "A,B,C" the passes give 1 "A", 2 "B", then "C" has no comma and both parts come
            ' back empty. Pass 3 therefore uses the remaining text "C" whole, and passes 4 to 200
            ' use the numbers "4" to "200".
            For i = 1 To 200    '１行目から読む
                '①通り芯記号のサブ分割
                If StrText <> "" Then
                    '②通り芯記号は存在する
                    Call subDivision(StrText, str2, StrRet)

                    '③登録名称がある時
                    If str2 <> "" Then
                        'str2に登録名称が入っているので登録名称を優先
                        gx = str2
                    Else
                        '④通り芯記号のみの登録
                        If StrText <> "" Then
                            ' An empty head while a comma is still in the text means an empty
                            ' field. For ",B", label 1 becomes the no-name placeholder and label 2
                            ' becomes "B".
                            If StrText.IndexOf(",") >= 0 Then
                                gx = "(名称なし)"
                            Else
                                ' No comma is left, so this is the last name in the list and it is
                                ' used whole.
                                gx = StrText
                            End If
                        Else
                            gx = i.ToString
                        End If
                    End If
                    ' Advancing to the remainder; after the last name StrRet is empty, so the Else
                    ' branch below numbers the remaining rows.
                    StrText = StrRet
                Else
                    ' Rows past the end of the list are labelled with their own number. Each label
                    ' is inserted with single quotes doubled so names containing a quote stay
                    ' valid SQL.
                    gx = i.ToString
                End If

                '④データベースの登録
                Call execSQL("INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) VALUES ('X'," & _
                           i.ToString & " ,'" & Replace(gx, "'", "''") & "')")
            Next i

            '**********
            'Y
            '**********
            '①BPANY,BANDY1,  BANDY2,  BANDY3,  BANDY4,  BANDY5,  BANDY6,...,BANDYn
            'Y0 を登録
            Call execSQL("INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) VALUES ('Y',0 ,'')")
            ' The Y axis is walked exactly like the X axis, using the list taken from the last
            ' BPANY line.
            StrText = strBands

            For i = 1 To 200    '１行目から読む
                '①通り芯記号のサブ分割
                If StrText <> "" Then
                    Call subDivision(StrText, str2, StrRet)

                    '③登録名称がある時
                    If str2 <> "" Then
                        'str2に登録名称が入っているので登録名称を優先
                        gy = str2
                    Else
                        '④通り芯記号のみの登録
                        If StrText <> "" Then
                            If StrText.IndexOf(",") >= 0 Then
                                gy = "(名称なし)"
                            Else
                                gy = StrText
                            End If
                        Else
                            gy = i.ToString
                        End If
                    End If
                    StrText = StrRet
                Else
                    gy = i.ToString
                End If

                '⑤データベースの登録
                Call execSQL("INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) VALUES ('Y'," & _
                             i.ToString & " ,'" & Replace(gy, "'", "''") & "')")
            Next
        End If

        'エクセルデータ作成時　処理終了
        createDBKeyPlanLabel = nColumnCount 'ImportExcel作成時
    End Function

    ''' <summary>
    ''' Adds fields 1 to 5 of DatT to the same fields of DatF and keeps DatF's field 0 and any
    ''' fields after 5. For example, "BPLL,10,2,3,4,5" plus "BRLL,1,1,1,1,1" gives
    ''' "BPLL,11,3,4,5,6".
    ''' </summary>
    Public Function InpDatPlus(ByVal DatF As String, ByVal DatT As String) As String
        ' Any runtime error while splitting or adding jumps to LX and yields the error marker
        ' instead of a partial sum.
        On Error GoTo LX
        'ByVal DatF As String   足される方
        'ByVal DatT As String   足す方
        Dim DatX1() As String
        Dim DatX2() As String
        Dim iX As Integer

        ' With nothing to add to, the incoming line is returned as it is, tag included. A BR line
        ' stored this way is still read correctly later, because each BR tag has the same length
        ' as its BP counterpart and subDivisionTitle only counts characters.
        If DatF = "" Then
            InpDatPlus = DatT
            Exit Function
        End If

        ' Split on every comma; fields are not trimmed here, and Val below skips leading blanks.
        DatX1 = Split(DatF, ",")
        DatX2 = Split(DatT, ",")

        ' Both lines need at least six fields. If either is shorter, DatF is rejoined unchanged,
        ' so nothing is added.
        If UBound(DatX1) >= 5 And UBound(DatX2) >= 5 Then
            For iX = 1 To 5
                ' Val reads the leading numeric part of each field, and a non-numeric field counts
                ' as 0. The sum is stored back as text by implicit conversion.
                DatX1(iX) = Val(DatX1(iX)) + Val(DatX2(iX))
            Next
        End If
        InpDatPlus = Join(DatX1, ",")

        Exit Function
' The marker has no comma, so when it ends up in a stress slot subDivisionForce later finds no
' fields and reads all five forces as 0.
LX:
        InpDatPlus = "+++ERR+++"
    End Function

    ''' <summary>
    ''' Stores the raw lines per column: a row starts at each "CAXIS," line, and each tag fills its
    ''' gEnum column in that row. The caller must size the array to at least one row per CAXIS
    ''' block. Any tagged line before the first CAXIS line would address row -1, so every block must
    ''' open with CAXIS.
    ''' </summary>
    Public Sub importStressToArray(ByVal strImportLine() As String, ByRef strAllStressArray(,) As String)
        '応力データをCAXISごとにStrAllStressに格納する

        Dim blnFlagAlfa142 As Boolean = False
        Dim nCAxisCount As Integer
        Dim nRoop As Integer

        Dim StrText As String

        ' Starting at -1 makes the first CAXIS line row 0.
        nCAxisCount = -1

        For nRoop = 0 To UBound(strImportLine)
            ' The row index moves forward before the CAXIS line itself is stored, so the CAXIS
            ' line belongs to its own block.
            If strImportLine(nRoop).IndexOf("CAXIS,") = 0 Then
                nCAxisCount += 1
            End If

            ' The whole CAXIS line is kept, tag included; getCAXIS later strips the "CAXIS,"
            ' prefix by length.
            If strImportLine(nRoop).IndexOf("CAXIS,") = 0 Then
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_CAXIS) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("CNAME,") = 0 Then
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_CNAME) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("MCST,") = 0 Then
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_MCST) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("CSIZE,") = 0 Then
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_PILAR_SIZE) = strImportLine(nRoop)
            End If

            ' BPNAME lines are stored with their full-width Ｋ2/Ｍ2 replaced by half-width K2/M2, so
            ' the prefix tests in getBPNAME see the same text either way.
            If strImportLine(nRoop).IndexOf("BPNAME,") = 0 Then
                StrText = strImportLine(nRoop)
                If StrText.IndexOf("Ｋ2") >= 0 Then                    '応力計算CSV,BPNAME,Ｋ2,90x06,-0.4
                    StrText = StrText.Replace("Ｋ2", "K2")
                End If
                If StrText.IndexOf("Ｍ2") >= 0 Then                    '応力計算CSV,BPNAME,Ｋ2,90x06,-0.4
                    StrText = StrText.Replace("Ｍ2", "M2")
                End If
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPNAME) = StrText
            End If

            ' A BP line replaces its slot outright; any BR sum collected earlier in the same block
            ' is lost when a BP line follows it.
            If strImportLine(nRoop).IndexOf("BPLL,") = 0 Then                           '応力計算CSV,BPLL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPLL) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPEXL,") = 0 Then                           '応力計算CSV,BPEXL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEXL) = strImportLine(nRoop)
            End If
            If strImportLine(nRoop).IndexOf("BPEXR,") = 0 Then                           '応力計算CSV,BPEXR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEXR) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPEYL,") = 0 Then                           '応力計算CSV,BPEYL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEYL) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPEYR,") = 0 Then                           '応力計算CSV,BPEYR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEYR) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPWXL,") = 0 Then                           '応力計算CSV,BPWXL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWXL) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPWXR,") = 0 Then                           '応力計算CSV,BPWXR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWXR) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPWYL,") = 0 Then                           '応力計算CSV,BPWYL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWYL) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPWYR,") = 0 Then                           '応力計算CSV,BPWYR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWYR) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPUXL,") = 0 Then                           '応力計算CSV,BPUXL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUXL) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPUXR,") = 0 Then                           '応力計算CSV,BPUXR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUXR) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPUYL,") = 0 Then                           '応力計算CSV,BPUYL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUYL) = strImportLine(nRoop)
            End If

            If strImportLine(nRoop).IndexOf("BPUYR,") = 0 Then                           '応力計算CSV,BPUYR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUYR) = strImportLine(nRoop)
            End If

            ' BR tags are matched without a trailing comma and added field by field to the
            ' matching BP slot through InpDatPlus. BPLL followed by several BRLL lines therefore
            ' yields their total, and a BRLL alone is stored as it stands.
            If strImportLine(nRoop).IndexOf("BRLL") = 0 Then                           '応力計算CSV,BPLL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPLL) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPLL), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BREXL") = 0 Then                           '応力計算CSV,BPEXL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEXL) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEXL), strImportLine(nRoop))
            End If
            If strImportLine(nRoop).IndexOf("BREXR") = 0 Then                           '応力計算CSV,BPEXR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEXR) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEXR), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BREYL") = 0 Then                           '応力計算CSV,BPEYL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEYL) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEYL), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BREYR") = 0 Then                           '応力計算CSV,BPEYR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEYR) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPEYR), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BRWXL") = 0 Then                           '応力計算CSV,BPWXL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWXL) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWXL), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BRWXR") = 0 Then                           '応力計算CSV,BPWXR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWXR) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWXR), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BRWYL") = 0 Then                           '応力計算CSV,BPWYL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWYL) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWYL), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BRWYR") = 0 Then                           '応力計算CSV,BPWYR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWYR) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPWYR), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BRUXL") = 0 Then                           '応力計算CSV,BPUXL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUXL) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUXL), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BRUXR") = 0 Then                           '応力計算CSV,BPUXR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUXR) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUXR), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BRUYL") = 0 Then                           '応力計算CSV,BPUYL
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUYL) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUYL), strImportLine(nRoop))
            End If

            If strImportLine(nRoop).IndexOf("BRUYR") = 0 Then                           '応力計算CSV,BPUYR
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUYR) = _
                InpDatPlus(strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPUYR), strImportLine(nRoop))
            End If

            ' BPLS is stored as-is; getBPLS or getBPLS_SNOW reads it later, depending on the
            ' chosen short-term type.
            If strImportLine(nRoop).IndexOf("BPLS,") = 0 Then                          '応力計算CSV,BPLS
                strAllStressArray(nCAxisCount, gEnum.EIMPORT_STRESS.eCOL_BPLS) = strImportLine(nRoop)
            End If

            '********** ↓2021/05/11 START ****************************************************************
            If strImportLine(nRoop).IndexOf("SLAB,") = 0 Then
                ' Split on commas; at least seven fields are needed.
                Dim arStrSplit() As String = strImportLine(nRoop).Split(CChar(","))
                ' Example: "SLAB,1,0,0,1,2.5,24" stores 2.5 and 24 into slots 0 and 3 of this
                ' column, because fields 1 and 4 are 1.
                If UBound(arStrSplit) >= 6 Then
                    '最上階 床スラブ
                    Dim nNLL As Double = Double.Parse(arStrSplit(5))
                    ' Double.Parse and Integer.Parse throw on text that is not a number, and
                    ' nothing in this routine catches that exception.
                    Dim nFC As Double = Double.Parse(arStrSplit(6))
                    ' Fields 1 to 4 each act as a flag for slot i-1. Only the value 1 writes the
                    ' slot; any other value leaves it unchanged.
                    For i As Integer = 1 To 4
                        Dim floor As Integer = Integer.Parse(arStrSplit(i))
                        If floor = 1 Then
                            gDefine.m_typeFloorSlabInfo(nCAxisCount, i - 1).dSb = nNLL
                            gDefine.m_typeFloorSlabInfo(nCAxisCount, i - 1).dFC = nFC
                        End If
                    Next i
                End If
            End If
            '********** ↑2021/05/11 END ********************************************************************

        Next nRoop

        If blnFlagAlfa142 Then
            MsgBox("テストバージョン" & vbCrLf &
                   "NCベース情報をNCベースEx2情報に変換しました。" & _
                                 "[Ｋ]→[K2], [Ｍ]→[M2]")
        End If

    End Sub

    ''' <summary>
    ''' strTemp is the raw CAXIS line and strTitle its prefix. "CAXIS,3,5" gives X 3 and Y 5.
    ''' "CAXIS,3,5,7" gives X 3 and leaves Y at -1, because the rest "5,7" is not numeric. "CAXIS,3"
    ''' leaves both at -1, because subDivision needs a comma.
    ''' </summary>
    Public Sub getCAXIS(ByVal strTitle As String, ByVal strTemp As String)
        Dim StrText As String
        Dim StrRet As String

        StrText = ""
        StrRet = ""

        ' Resetting first keeps grid numbers from the previous column out of this column's names
        ' and messages.
        g_intXnum = -1
        g_intYnum = -1

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp <> "" Then
            ' subDivision puts the first field in StrText and the rest of the line in StrRet.
            subDivision(strTemp, StrText, StrRet)
            If IsNumeric(StrText) = True Then
                g_intXnum = CInt(StrText)
            End If
            If IsNumeric(StrRet) = True Then
                g_intYnum = CInt(StrRet)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the text before the first comma when there is one, else the whole string: "C1,x"
    ''' gives "C1", and "C1" gives "C1".
    ''' </summary>
    Function getStrTopCsv(ByVal strCSV As String) As String
        'CSVの最初の文字列
        'カンマが区切った時に2個以上ある時は最初を返すが
        '１個の時はCSVの全文を返す

        Dim strRet As String = strCSV       '全文を初期セット()
        Dim strAxis() As String

        strAxis = strCSV.Split(CChar(","))

        ' UBound above 0 means the split found at least one comma.
        If UBound(strAxis) > 0 Then
            strRet = strAxis(0)               '最初の文字列
        End If
        getStrTopCsv = strRet
    End Function

    ''' <summary>
    ''' The default name comes from the grid numbers, for example X 3 and Y 5 give "3C5", or "-1C-1"
    ''' when getCAXIS found none. A CNAME value, cut at its first comma, replaces it.
    ''' </summary>
    Public Sub getCNAME(ByVal strTitle As String, ByVal strTemp As String, ByRef strPillarName As String)

        strPillarName = g_intXnum.ToString & "C" & g_intYnum.ToString

        strTemp = subDivisionTitle(strTemp, strTitle)

        If strTemp <> "" Then
            strPillarName = getStrTopCsv(strTemp)
        End If

    End Sub

    ''' <summary>
    ''' Parses the CSIZE line into shape, sizes and a model string. The outputs are reset to 0
    ''' first, and dblT and dblR are filled only for "RB". On failure, messages are added to the
    ''' result string and to the pillar remarks, and False is returned. g_strPillarType and
    ''' strPillarModel are left for getBPNAME and getMCST.
    ''' </summary>
    Public Function getCSIZE(ByVal strTitle As String, ByVal strTemp As String, _
                             ByRef dblSizeX As Double, ByRef dblSizeY As Double, ByRef dblT As Double, ByRef dblR As Double) As Boolean
        Dim blnFlag As Boolean = True
        Dim StrText As String
        Dim StrRet As String
        Dim dblSortSizeX As Double
        Dim dblSortSizeY As Double

        StrText = ""
        StrRet = ""
        ' Shape and model are cleared so a column whose line cannot be read does not keep the
        ' previous column's values.
        g_strPillarType = ""
        gDefine.m_pillar.strPillarModel = ""

        dblSortSizeX = 0
        dblSortSizeY = 0
        dblSizeX = 0
        dblSizeY = 0
        dblT = 0
        dblR = 0

        g_strPillarType = ""
        gDefine.m_pillar.strPillarModel = ""

        'サブ分割
        strTemp = subDivisionTitle(strTemp, strTitle)
        ' An empty value after the prefix goes to the "steel symbol not obtained" branch at the
        ' end.
        If strTemp <> "" Then
            '鋼管記号
            subDivision(strTemp, StrText, StrRet)
            ' The first field is the shape code; strTemp then holds the remaining size fields.
            If StrText <> "" Then
                g_strPillarType = StrText
            End If
            strTemp = StrRet

            'サブ分割
            Select Case g_strPillarType
                ' For the box shapes the fields are read in order X, Y, then two further values
                ' whose use depends on "B" or "RB".
                Case "B", "RB"
                    '2011/10/17 LaCreaに角形鋼管が出力されない。修正対応
                    'IKEはRB,SEINはBに値が入る為
                    '鋼管サイズ_X
                    subDivision(strTemp, StrText, StrRet)
                    ' IsNumeric guards Val, so a non-numeric size stays 0 and later fails the
                    ' positive-size check.
                    If IsNumeric(StrText) = True Then
                        dblSizeX = Val(StrText)
                    End If
                    strTemp = StrRet

                    '鋼管サイズ_Y
                    subDivision(strTemp, StrText, StrRet)
                    If IsNumeric(StrText) = True Then
                        dblSizeY = Val(StrText)
                    End If
                    strTemp = StrRet

                    ' Only equal X and Y build a model. If they differ, no model and no message
                    ' are produced, and the function still returns True with an empty model.
                    If dblSizeX = dblSizeY Then
                        '2011/10/17 LaCreaに角形鋼管が出力されない。修正対応。角形鋼管は成と幅が逆
                        If g_strPillarType = "B" Then
                            '鋼管厚
                            subDivision(strTemp, StrText, StrRet)
                            ' "B": "B,300,300,12,9" leaves "12,9", giving 12 and 9. The larger
                            ' value, 12, is kept, and the model becomes "□-300x300x12".
                            If IsNumeric(StrText) = True Then
                                dblSortSizeX = CDbl(StrText)
                            End If

                            If IsNumeric(StrRet) = True Then
                                dblSortSizeY = CDbl(StrRet)
                            End If
                            ' The larger of the two values becomes the third dimension of the
                            ' model string.
                            If dblSortSizeX < dblSortSizeY Then
                                dblSortSizeX = dblSortSizeY
                            End If
                        Else
                            '鋼管厚
                            subDivision(strTemp, StrText, StrRet)
                            ' "RB": "RB,300,300,12,30" gives t = 12 and r = 30. The model uses t,
                            ' so it is also "□-300x300x12", and getMCST later uses the ratio r/t.
                            If IsNumeric(StrText) = True Then
                                dblSortSizeX = CDbl(StrText)
                            End If

                            '鋼管 t
                            If IsNumeric(StrText) = True Then
                                dblT = CDbl(StrText)
                            End If

                            '鋼管 r
                            If IsNumeric(StrRet) = True Then
                                dblR = CDbl(StrRet)
                            End If
                        End If

                        ' All three numbers must be positive. The doubles are joined with &, so
                        ' 300 prints as "300" and 12.5 as "12.5".
                        If dblSortSizeX > 0 And dblSizeX > 0 And dblSizeY > 0 Then
                            '鋼管記号[□---]
                            gDefine.m_pillar.strPillarModel = "□-" & dblSizeX & "x" & dblSizeY & "x" & dblSortSizeX
                        Else
                            '鋼管
                            gDefine.m_strResultString = gDefine.m_strResultString & vbCrLf & "X:" & (g_intXnum).ToString _
                                                      & ",Y:" & (g_intYnum).ToString _
                                                      & " の柱ｻｲｽﾞが取得できません。"
                            If gDefine.m_pillar.strRemarks <> "" Then
                                gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf
                            End If
                            gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & "柱ｻｲｽﾞが取得できません。"
                            blnFlag = False
                        End If
                    End If
                ' "P": "P,318.5,10" gives diameter 318.5 and thickness 10, and the model
                ' "φ-318.5x10". The thickness must be the last field: "P,318.5,10,5" leaves StrRet
                ' "10,5", which is not numeric, so the size check fails.
                Case "P"
                    '鋼管φ
                    subDivision(strTemp, StrText, StrRet)
                    If IsNumeric(StrText) = True Then
                        dblSizeX = Val(StrText)
                    End If

                    '鋼管厚
                    If IsNumeric(StrRet) = True Then
                        ' The thickness is read straight from StrRet, so it only parses when no
                        ' further comma follows it.
                        dblSortSizeX = Val(StrRet)
                    End If

                    If dblSortSizeX > 0 And dblSizeX > 0 Then
                        '鋼管記号["---]
                        gDefine.m_pillar.strPillarModel = "φ-" & dblSizeX & "x" & dblSortSizeX
                    Else
                        '鋼管
                        gDefine.m_strResultString = gDefine.m_strResultString & vbCrLf & "X:" & (g_intXnum).ToString _
                                                   & ",Y:" & (g_intYnum).ToString _
                                                   & " の柱ｻｲｽﾞが取得できません。"
                        If gDefine.m_pillar.strRemarks <> "" Then
                            gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf
                        End If
                        gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & "柱ｻｲｽﾞが取得できません。"
                        blnFlag = False
                    End If
                ' Any other shape is reported. The remarks cannot be empty by the time of the
                ' check below, so a second line break separates the two messages.
                Case Else
                    '角形鋼管でも円形鋼管でもない
                    gDefine.m_strResultString = gDefine.m_strResultString & vbCrLf & "X:" & (g_intXnum).ToString _
                                               & ",Y:" & (g_intYnum).ToString _
                                               & " の柱形状が指定されたもの以外を使用しています。"
                    gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf & _
                                                  "柱形状が指定されたもの以外を使用しています。"
                    ' Remarks are joined with line breaks so several problems on one column stay
                    ' readable.
                    If gDefine.m_pillar.strRemarks <> "" Then
                        gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf
                    End If
                    gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & "柱ｻｲｽﾞが取得できません。"
                    blnFlag = False
            End Select
        Else
            '鋼管記号
            gDefine.m_strResultString = gDefine.m_strResultString & vbCrLf & "X:" & (g_intXnum).ToString _
                                       & ",Y:" & (g_intYnum).ToString _
                                       & " の鋼管記号が取得できません。"


            ' No value after the CSIZE prefix means no shape at all; the remarks and the result
            ' string both record it.
            If gDefine.m_pillar.strRemarks <> "" Then
                gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf
            End If
            gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & "鋼管記号が取得できません。"
            blnFlag = False
        End If

        getCSIZE = blnFlag

    End Function

    ''' <summary>
    ''' Sets strNCBaseModel from the BPNAME line and validates it together with the pillar model
    ''' from getCSIZE. An unknown pillar model or a missing NC model returns False. A size mismatch
    ''' between the two only adds a warning and does not change the result. nCngNCName is ByRef so
    ''' the caller keeps the rename decision for later columns.
    ''' </summary>
    Public Function getBPNAME(ByVal strTitle As String, ByVal strTemp As String, _
                              ByRef dblSizeX As Double, ByRef dblSizeY As Double, ByRef nCngNCName As Integer) As Boolean
        Dim blnReult As Boolean = True
        Dim strSql As String
        Dim nRows As Integer
        Dim dtMasterList As DataTable
        Dim strBuf As String
        Dim i As Integer
        Dim j As Integer
        Dim nByte As Integer
        Dim arStringSpritModel() As String
        Dim strCheck As String

        ' Cleared first so a failed column never keeps the previous column's NC model.
        gDefine.m_pillar.strNCBaseModel = ""

        strTemp = subDivisionTitle(strTemp, strTitle)
        ' Locale 0x411 is Japanese; VbStrConv.Narrow turns full-width letters and digits into
        ' half-width so the prefix tests below match either form.
        strTemp = StrConv(strTemp, VbStrConv.Narrow, &H411)  '日本語を含む半角に変換

        ' 0 means the question has not been asked yet, 1 means convert and 2 means keep. The
        ' dialog appears at most once while the caller's variable stays non-zero.
        If nCngNCName = 0 Then
            If strTemp.StartsWith("K2") Or strTemp.StartsWith("M2") Then
                frmConvMessage.Text = frmMain.Text
                frmConvMessage.ShowDialog()
                If frmConvMessage.bResult = True Then
                    nCngNCName = 1
                Else
                    nCngNCName = 2
                End If
            End If
        End If

        If nCngNCName = 1 Then
            ' Mid is 1-based, so this tests the eighth character. "K2ABCDE4" becomes "PSABCDE4",
            ' and "M2" becomes "PC" in that case; otherwise "K2" becomes "PK" and "M2" becomes
            ' "PM". Substring(2) keeps everything after the two-letter prefix.
            If Mid(strTemp, 8, 1) = "4" Then
                '変換する
                If strTemp.StartsWith("K2") Then
                    strTemp = "PS" & strTemp.Substring(2)
                End If
                If strTemp.StartsWith("M2") Then
                    strTemp = "PC" & strTemp.Substring(2)
                End If
            Else
                If strTemp.StartsWith("K2") Then
                    strTemp = "PK" & strTemp.Substring(2)
                End If
                If strTemp.StartsWith("M2") Then
                    strTemp = "PM" & strTemp.Substring(2)
                End If
            End If

        End If

        ' An empty name leaves strNCBaseModel cleared, which the final check reports.
        If strTemp <> "" Then
            gDefine.m_pillar.strNCBaseModel = strTemp
        End If

        '●柱鋼管サイズとNCﾍﾞｰｽサイズのチェック
        '鋼管記号がある時
        If gDefine.m_pillar.strPillarModel <> "" Then
            'データベースの存在チェック
            strSql = ""
            ' The pillar model is only checked when getCSIZE produced one.
            strSql = strSql & "SELECT PillarModel FROM T_PillarMasterListP"
            strSql = strSql & " WHERE PillarModel = '" & Replace(gDefine.m_pillar.strPillarModel, "'", "''") & "'"
            ' getSQLCount returns the row count of the query. An unknown model is reported,
            ' cleared and makes the result False.
            If getSQLCount(strSql) = 0 Then
                '鋼管記号がデータベースに存在しない時
                gDefine.m_strResultString = gDefine.m_strResultString & vbCrLf & "X:" & (g_intXnum).ToString _
                                          & ",Y:" & (g_intYnum).ToString _
                                          & " の鋼管記号[" & gDefine.m_pillar.strPillarModel & "]が指定されたもの以外を使用しています。"


                gDefine.m_pillar.strPillarModel = ""

                If gDefine.m_pillar.strRemarks <> "" Then
                    gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf
                End If
                gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & "鋼管記号が指定されたもの以外を使用しています。"
                blnReult = False
            End If
        End If

        'データベースの存在チェック
        strSql = "SELECT * FROM T_NCBaseMasterListP WHERE NCBaseModel = '" & Replace(gDefine.m_pillar.strNCBaseModel, "'", "''") & "';"
        ' An NC model missing from the master list is cleared, so the compatibility check is
        ' skipped and the final check reports it.
        If getSQLCount(strSql) = 0 Then
            gDefine.m_pillar.strNCBaseModel = ""          '存在しない時はクリアを行い処理をしない
        End If

        '■NCﾍﾞｰｽ記号NCﾍﾞｰｽｻｲｽﾞ<=>鋼管ｻｲｽﾞ
        If gDefine.m_pillar.strNCBaseModel <> "" Then
            'データベースの存在チェック
            strSql = ""
            ' The join lists every pillar model that shares a PillarSize with this NC model.
            strSql = strSql & " SELECT A.PillarSize, B.PillarModel"
            strSql = strSql & " FROM T_NCBaseMasterListP A , T_PillarMasterListP B"
            strSql = strSql & " WHERE A.PillarSize = B.PillarSize"
            strSql = strSql & " AND NCBaseModel = '" & Replace(gDefine.m_pillar.strNCBaseModel, "'", "''") & "'"

            dtMasterList = Nothing
            ' getDataTable fills dtMasterList with the rows of the join.
            Call getDataTable(dtMasterList, gDefine.m_da, "t_PillarSize", strSql)
            nRows = dtMasterList.Rows.Count
            ' With no joined rows, no size comparison is made at all.
            If nRows > 0 Then
                'NCﾍﾞｰｽｻｲｽﾞと鋼管ｻｲｽﾞのチェック
                If dblSizeX <> getDtDouble(dtMasterList, "PillarSize", 0) Then
                    '全柱のｻｲｽﾞリストを作る
                    j = 0
                    ' Index 0 is never filled; entries 1 to nRows hold the numbers taken from each
                    ' joined model.
                    ReDim arStringSpritModel(j)
                    For i = 0 To nRows - 1
                        j += 1
                        ReDim Preserve arStringSpritModel(j)
                        arStringSpritModel(j) = ""
                        ' & "" turns a DBNull model into an empty string, which yields no number.
                        strBuf = dtMasterList.Rows(i)("PillarModel") & ""
                        nByte = Len(strBuf)
                        ' Collects the first run of digits and dots. For "□-300x300x12", "□" and
                        ' "-" are skipped while the run is empty, "300" is collected, and the loop
                        ' stops at "x". The extracted value is "300".
                        For k As Integer = 1 To nByte
                            strCheck = Mid(strBuf, k, 1)
                            If IsNumeric(strCheck) = True Or strCheck = "." Then
                                arStringSpritModel(j) = arStringSpritModel(j) & strCheck
                            Else
                                If arStringSpritModel(j) <> "" Then
                                    Exit For
                                End If
                            End If
                        Next k
                    Next i
                    strBuf = ""
                    For i = 1 To j
                        ' CStr(300.0) is "300", so a model starting with 300 matches an X size of
                        ' 300. A model written "300.0" would not match.
                        If arStringSpritModel(i) = CStr(dblSizeX) Then
                            '柱のｻｲｽﾞリストにヒットした
                            strBuf = "Hit"
                            Exit For
                        End If
                    Next i
                    ' A miss only adds messages; blnReult is left unchanged, so the column is
                    ' still accepted.
                    If strBuf = "" Then
                        '柱のｻｲｽﾞリストにヒットしない
                        gDefine.m_strResultString = gDefine.m_strResultString & vbCrLf & "X:" & (g_intXnum).ToString _
                                                  & ",Y:" & (g_intYnum).ToString _
                                                  & " の柱ｻｲｽﾞとNCﾍﾞｰｽのｻｲｽﾞが一致していないものを使用しています。"

                        If gDefine.m_pillar.strRemarks <> "" Then
                            gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf
                        End If
                        gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & "柱ｻｲｽﾞとNCﾍﾞｰｽのｻｲｽﾞが一致していないものを使用しています。"
                    End If
                End If
            End If
        End If

        ' Reached both when no BPNAME value was given and when the name was cleared above for not
        ' being in the master list.
        If gDefine.m_pillar.strNCBaseModel = "" Then
            'NCﾍﾞｰｽ型式
            gDefine.m_strResultString = gDefine.m_strResultString & vbCrLf & "X:" & (g_intXnum).ToString _
                                      & ",Y:" & (g_intYnum).ToString _
                                      & " のNCﾍﾞｰｽ型式が取得できません。"


            If gDefine.m_pillar.strRemarks <> "" Then
                gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf
            End If
            gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & "NCﾍﾞｰｽ型式が取得できません。"

            blnReult = False
        End If
        getBPNAME = blnReult
    End Function

    ''' <summary>
    ''' Derives the tube material from the MCST line, checks it against T_PillarMaterialList and
    ''' falls back to T_MaterialChangeList. If neither knows it, the material is cleared and False
    ''' is returned. The function is declared without a return type, so callers receive the Boolean
    ''' as Object.
    ''' </summary>
    Public Function getMCST(ByVal strTitle As String, ByVal strTemp As String _
                            , ByVal dblT As Double, ByVal dblR As Double)
        '鋼管材料　取得可能

        Dim blnReult As Boolean = True
        Dim StrText As String
        Dim StrRet As String
        Dim dblSize As Double
        Dim cHatryushu As String = ""
        Dim strMCSTserach As String
        Dim strPillarClass As String
        Dim strSql As String

        StrText = ""
        StrRet = ""
        dblSize = 0

        '鋼管材料
        gDefine.m_pillar.strPillarMaterial = ""

        strMCSTserach = ""

        ' After the prefix, the first field is the material text and the rest is read as a number.
        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp <> "" Then
            'サブ分割
            subDivision(strTemp, StrText, StrRet)

            '小数誤差が出るため
            If IsNumeric(StrRet) Then
                ' The rest parses only when it is a single value: "ABC,365" gives 365, and
                ' "ABC,365,1" leaves 0.
                dblSize = CDbl(StrRet)
            End If

            ' For 365 or 385 the material is a prefix plus that number. The prefix depends on dblT
            ' and dblR from getCSIZE, which only the RB shape sets.
            If dblSize = 365 Or dblSize = 385 Then           'プレス
                ' With t = 0 the prefix stays empty and the material becomes just "365" or "385".
                If dblT > 0 Then            'Tが０より大きい場合計算する
                    'r/t=2.5の時 "ロール"を使用・"プレス"を使用
                    If (dblR / dblT) = 2.5 Then
                        ' The comparison is exact: r 30 over t 12 is 2.5 and picks this label,
                        ' while r 24 over t 12 is 2.0 and picks the other.
                        cHatryushu = "ロール"        'ロール
                    Else
                        cHatryushu = "プレス"        'プレス
                    End If
                End If

                If dblSize = 365 Then
                    gDefine.m_pillar.strPillarMaterial = cHatryushu & "365"
                End If
                If dblSize = 385 Then
                    gDefine.m_pillar.strPillarMaterial = cHatryushu & "385"
                End If
            Else
                ' For any other number, the material is the first field; an empty first field
                ' leaves the material empty, which then fails the checks below.
                If StrText <> "" Then
                    gDefine.m_pillar.strPillarMaterial = StrText
                End If
            End If
        End If

        ' The classification narrows both lookups. An unknown shape gives an empty classification,
        ' which matches only rows stored with an empty one.
        Select Case g_strPillarType
            Case "B", "RB" 'RBは2011/10/17 LaCrea修正対応の為追加
                strPillarClass = "角形鋼管"

            Case "P"
                strPillarClass = "円形鋼管"
            ' Shapes other than B, RB and P reach here; getCSIZE has already reported them.
            Case Else
                strPillarClass = ""
        End Select
        strSql = ""
        ' The first lookup accepts the material as it is if the list holds it for this
        ' classification.
        strSql = strSql & "SELECT * FROM T_PillarMaterialList"
        strSql = strSql & " WHERE PillarClassification = '" & strPillarClass & "'"
        strSql = strSql & " AND PillarMaterial = '" & Replace(gDefine.m_pillar.strPillarMaterial, "'", "''") & "';"
        '材料リストにないかもしれないので、チェックする
        If getSQLCount(strSql) = 0 Then

            'Data=材料の変更テーブル
            strSql = ""
            ' The fallback maps an alternative material name to an accepted PillarMaterial.
            ' execSQLScalar returns its first value, and an empty result clears the material.
            strSql = strSql & "SELECT PillarMaterial FROM T_MaterialChangeList"
            strSql = strSql & " WHERE PillarClassification = '" & strPillarClass & "'"
            strSql = strSql & " AND Material = '" & Replace(gDefine.m_pillar.strPillarMaterial, "'", "''") & "';"
            '結果を求める
            strMCSTserach = execSQLScalar(strSql)
            If strMCSTserach = "" Then
                gDefine.m_pillar.strPillarMaterial = ""
            Else
                gDefine.m_pillar.strPillarMaterial = strMCSTserach
            End If
        End If

        '■鋼管材料
        If gDefine.m_pillar.strPillarMaterial = "" Then
            '⑦鋼管材料
            gDefine.m_strResultString = gDefine.m_strResultString & vbCrLf & "X:" & (g_intXnum).ToString _
                                      & ",Y:" & (g_intYnum).ToString _
                                      & " の材質が指定されたもの以外を使用しています。"

            ' The same message is recorded both for an unknown material and for a material that
            ' could not be read.
            If gDefine.m_pillar.strRemarks <> "" Then
                gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & vbCrLf
            End If
            gDefine.m_pillar.strRemarks = gDefine.m_pillar.strRemarks & "材質が指定されたもの以外を使用しています。"
            blnReult = False
        End If

        getMCST = blnReult

    End Function

    ''' <summary>
    ''' Reads the long-term forces. The axial value goes to both directions; X takes Mx and Qx, and
    ''' Y takes My and Qy. They seed both the long column 0 and the short column 2, to which
    ''' getStressFromImportData later adds earthquake, wind or snow. An empty line leaves the zeros
    ''' from the ReDim.
    ''' </summary>
    Public Sub getBPLL(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy
        '長期荷重時　取得可能

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        ' subDivisionForce returns N, Mx, Qx, My, Qy in that order; missing fields come back as 0.
        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

        '長期
        g_dblAxialL(0, 0) = dblForceN
        ' The left and right arrays receive identical long values; only the earthquake, wind and
        ' ultimate readers tell them apart.
        g_dblMomentL(0, 0) = dblForceMx
        g_dblShearL(0, 0) = dblForceQx
        g_dblAxialL(1, 0) = dblForceN
        g_dblMomentL(1, 0) = dblForceMy
        g_dblShearL(1, 0) = dblForceQy

        g_dblAxialR(0, 0) = dblForceN
        g_dblMomentR(0, 0) = dblForceMx
        g_dblShearR(0, 0) = dblForceQx
        g_dblAxialR(1, 0) = dblForceN
        g_dblMomentR(1, 0) = dblForceMy
        g_dblShearR(1, 0) = dblForceQy

        '短期
        g_dblAxialL(0, 2) = dblForceN
        ' Short starts as a copy of long, so after the addition it equals long plus the lateral
        ' case.
        g_dblMomentL(0, 2) = dblForceMx
        g_dblShearL(0, 2) = dblForceQx
        g_dblAxialL(1, 2) = dblForceN
        g_dblMomentL(1, 2) = dblForceMy
        g_dblShearL(1, 2) = dblForceQy

        g_dblAxialR(0, 2) = dblForceN
        g_dblMomentR(0, 2) = dblForceMx
        g_dblShearR(0, 2) = dblForceQx
        g_dblAxialR(1, 2) = dblForceN
        g_dblMomentR(1, 2) = dblForceMy
        g_dblShearR(1, 2) = dblForceQy
    End Sub

    ''' <summary>
    ''' Fills the left earthquake column for X: axial N, Mx and Qx. It also stores My and Qy in the
    ''' Y row, but not the Y axial value; getBPEYL sets that and may replace the moments and shears.
    ''' </summary>
    Public Sub getBPEXL(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy
        'X方向地震時　取得可能

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        ' The earthquake column 1 takes X-run forces here. getBPEYL compares against these values,
        ' so it must run after this routine.
        g_dblAxialL(0, 1) = dblForceN        '短期・地震時
        g_dblMomentL(0, 1) = dblForceMx
        g_dblShearL(0, 1) = dblForceQx

        g_dblMomentL(1, 1) = dblForceMy
        g_dblShearL(1, 1) = dblForceQy

    End Sub

    ''' <summary>
    ''' The right-side twin of getBPEXL; it fills the R arrays that feed the "2" database columns.
    ''' </summary>
    Public Sub getBPEXR(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy
        'X方向地震時　取得可能

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        g_dblAxialR(0, 1) = dblForceN
        g_dblMomentR(0, 1) = dblForceMx
        g_dblShearR(0, 1) = dblForceQx

        g_dblMomentR(1, 1) = dblForceMy
        g_dblShearR(1, 1) = dblForceQy

    End Sub

    ''' <summary>
    ''' Sets the Y axial value from the Y-direction run. For the four moments and shears it keeps
    ''' whichever of the X run and the Y run has the larger magnitude, sign included. For example, a
    ''' stored Mx of -40 and an incoming Mx of 25 keep -40.
    ''' </summary>
    Public Sub getBPEYL(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy
        'Y方向地震時　取得可能

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        ' The Y axial value is taken directly from this run and is never compared.
        g_dblAxialL(1, 1) = dblForceN        '短期地震時
        ' The comparison is strict: equal magnitudes keep the X-run value.
        If Math.Abs(g_dblMomentL(0, 1)) < Math.Abs(dblForceMx) Then
            g_dblMomentL(0, 1) = dblForceMx
        End If
        If Math.Abs(g_dblShearL(0, 1)) < Math.Abs(dblForceQx) Then
            g_dblShearL(0, 1) = dblForceQx
        End If

        If Math.Abs(g_dblMomentL(1, 1)) < Math.Abs(dblForceMy) Then
            g_dblMomentL(1, 1) = dblForceMy
        End If
        If Math.Abs(g_dblShearL(1, 1)) < Math.Abs(dblForceQy) Then
            g_dblShearL(1, 1) = dblForceQy
        End If

    End Sub

    ''' <summary>
    ''' The right-side twin of getBPEYL, enveloping the R arrays against getBPEXR's values.
    ''' </summary>
    Public Sub getBPEYR(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy
        'Y方向地震時　取得可能

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        g_dblAxialR(1, 1) = dblForceN        '短期地震時
        If Math.Abs(g_dblMomentR(0, 1)) < Math.Abs(dblForceMx) Then
            g_dblMomentR(0, 1) = dblForceMx
        End If
        If Math.Abs(g_dblShearR(0, 1)) < Math.Abs(dblForceQx) Then
            g_dblShearR(0, 1) = dblForceQx
        End If

        If Math.Abs(g_dblMomentR(1, 1)) < Math.Abs(dblForceMy) Then
            g_dblMomentR(1, 1) = dblForceMy
        End If
        If Math.Abs(g_dblShearR(1, 1)) < Math.Abs(dblForceQy) Then
            g_dblShearR(1, 1) = dblForceQy
        End If

    End Sub

    ''' <summary>
    ''' Applies the snow line with two factors read from the option form: α2 for the ultimate and
    ''' short parts, and α1 for the long part. An empty or non-numeric text box gives 0. The
    ''' ultimate column 3 is computed before long gets its snow share, so it uses the earlier long
    ''' value.
    ''' </summary>
    Public Sub getBPLS(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy
        '長期・積雪時　取得可能

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        ' Forces are parsed once and reused for both directions, with Mx and Qx for X and My and
        ' Qy for Y.
        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

        Dim dblArufa1 As Double = 0.0
        ' An empty or non-numeric factor leaves 0, so that share of snow is simply not added.
        If frmImportOption.txtArufa1.Text <> "" And IsNumeric(frmImportOption.txtArufa1.Text) Then
            dblArufa1 = CDbl(frmImportOption.txtArufa1.Text)        'α1
        End If

        Dim dblArufa2 As Double = 0.0
        If frmImportOption.txtArufa2.Text <> "" And IsNumeric(frmImportOption.txtArufa2.Text) Then
            dblArufa2 = CDbl(frmImportOption.txtArufa2.Text)        'α2
        End If

        ' Ultimate = long + snow × α2 + earthquake × γ. For example, long N 100, snow N 20, α2
        ' 0.35, earthquake N 30 and γX 1.5 give 100 + 7 + 45 = 152.
        g_dblAxialL(0, 3) = (g_dblAxialL(0, 0) + _
                      (dblForceN * dblArufa2)) + (g_dblAxialL(0, 1) * gDefine.m_Env.dGammaCoefficientX)
        g_dblMomentL(0, 3) = g_dblMomentL(0, 0) + _
                          (dblForceMx * dblArufa2) + (g_dblMomentL(0, 1) * gDefine.m_Env.dGammaCoefficientX)
        g_dblShearL(0, 3) = g_dblShearL(0, 0) + _
                          (dblForceQx * dblArufa2) + (g_dblShearL(0, 1) * gDefine.m_Env.dGammaCoefficientX)
        g_dblAxialL(1, 3) = (g_dblAxialL(1, 0) + _
                         (dblForceN * dblArufa2)) + (g_dblAxialL(1, 1) * gDefine.m_Env.dGammaCoefficientY)
        g_dblMomentL(1, 3) = g_dblMomentL(1, 0) + _
                          (dblForceMy * dblArufa2) + (g_dblMomentL(1, 1) * gDefine.m_Env.dGammaCoefficientY)
        g_dblShearL(1, 3) = g_dblShearL(1, 0) + _
                          (dblForceQy * dblArufa2) + (g_dblShearL(1, 1) * gDefine.m_Env.dGammaCoefficientY)

        g_dblAxialR(0, 3) = (g_dblAxialR(0, 0) + _
                             (dblForceN * dblArufa2)) + (g_dblAxialR(0, 1) * gDefine.m_Env.dGammaCoefficientX)
        g_dblMomentR(0, 3) = g_dblMomentR(0, 0) + _
                          (dblForceMx * dblArufa2) + (g_dblMomentR(0, 1) * gDefine.m_Env.dGammaCoefficientX)
        g_dblShearR(0, 3) = g_dblShearR(0, 0) + _
                          (dblForceQx * dblArufa2) + (g_dblShearR(0, 1) * gDefine.m_Env.dGammaCoefficientX)
        g_dblAxialR(1, 3) = (g_dblAxialR(1, 0) + _
                         (dblForceN * dblArufa2)) + (g_dblAxialR(1, 1) * gDefine.m_Env.dGammaCoefficientY)
        g_dblMomentR(1, 3) = g_dblMomentR(1, 0) + _
                          (dblForceMy * dblArufa2) + (g_dblMomentR(1, 1) * gDefine.m_Env.dGammaCoefficientY)
        g_dblShearR(1, 3) = g_dblShearR(1, 0) + _
                          (dblForceQy * dblArufa2) + (g_dblShearR(1, 1) * gDefine.m_Env.dGammaCoefficientY)

        '長期・短期の場合　積雪時の数値が下記に含まれる
        g_dblAxialL(0, 0) = g_dblAxialL(0, 0) + (dblForceN * dblArufa1)
        ' Long grows by snow × α1 only after the ultimate values above were formed. With the same
        ' numbers and α1 0.7, long N becomes 114.
        g_dblMomentL(0, 0) = g_dblMomentL(0, 0) + (dblForceMx * dblArufa1)
        g_dblShearL(0, 0) = g_dblShearL(0, 0) + (dblForceQx * dblArufa1)
        g_dblAxialL(1, 0) = g_dblAxialL(1, 0) + (dblForceN * dblArufa1)
        g_dblMomentL(1, 0) = g_dblMomentL(1, 0) + (dblForceMy * dblArufa1)
        g_dblShearL(1, 0) = g_dblShearL(1, 0) + (dblForceQy * dblArufa1)

        g_dblAxialR(0, 0) = g_dblAxialR(0, 0) + (dblForceN * dblArufa1)
        g_dblMomentR(0, 0) = g_dblMomentR(0, 0) + (dblForceMx * dblArufa1)
        g_dblShearR(0, 0) = g_dblShearR(0, 0) + (dblForceQx * dblArufa1)
        g_dblAxialR(1, 0) = g_dblAxialR(1, 0) + (dblForceN * dblArufa1)
        g_dblMomentR(1, 0) = g_dblMomentR(1, 0) + (dblForceMy * dblArufa1)
        g_dblShearR(1, 0) = g_dblShearR(1, 0) + (dblForceQy * dblArufa1)

        '短期の数値に含まれる
        Select Case gDefine.m_nSoftflg
            ' Only these four soft flags add the α2 snow share to the short column; any other flag
            ' leaves short as it was.
            Case 1, 2, 4, 5
                g_dblAxialL(0, 2) = g_dblAxialL(0, 2) + (dblForceN * dblArufa2)
                g_dblMomentL(0, 2) = g_dblMomentL(0, 2) + (dblForceMx * dblArufa2)
                g_dblShearL(0, 2) = g_dblShearL(0, 2) + (dblForceQx * dblArufa2)
                g_dblAxialL(1, 2) = g_dblAxialL(1, 2) + (dblForceN * dblArufa2)
                g_dblMomentL(1, 2) = g_dblMomentL(1, 2) + (dblForceMy * dblArufa2)
                g_dblShearL(1, 2) = g_dblShearL(1, 2) + (dblForceQy * dblArufa2)

                g_dblAxialR(0, 2) = g_dblAxialR(0, 2) + (dblForceN * dblArufa2)
                g_dblMomentR(0, 2) = g_dblMomentR(0, 2) + (dblForceMx * dblArufa2)
                g_dblShearR(0, 2) = g_dblShearR(0, 2) + (dblForceQx * dblArufa2)
                g_dblAxialR(1, 2) = g_dblAxialR(1, 2) + (dblForceN * dblArufa2)
                g_dblMomentR(1, 2) = g_dblMomentR(1, 2) + (dblForceMy * dblArufa2)
                g_dblShearR(1, 2) = g_dblShearR(1, 2) + (dblForceQy * dblArufa2)
            Case Else
                '倍率は保持したまま
        End Select
    End Sub

    ''' <summary>
    ''' Wind in X, left side. The wind axial value is added to short X at once and replaces the X
    ''' axial value in column 1. Moments and shears go to slot 0 of the caller's wind arrays (slot 1
    ''' is the right side); getStressFromImportData applies them afterwards.
    ''' </summary>
    Public Sub getBPWXL(ByVal strTitle As String, ByVal strTemp As String, _
                        ByRef dblWindMx() As Double, ByRef dblWindMy() As Double, _
                        ByRef dblWindQx() As Double, ByRef dblWindQy() As Double)


        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        ' Only the axial wind share is added here. The moment and shear shares are added by the
        ' caller, so they are not counted twice.
        g_dblAxialL(0, 2) = g_dblAxialL(0, 2) + dblForceN
        g_dblAxialL(0, 1) = dblForceN
        dblWindMx(0) = dblForceMx         '短期・暴風
        dblWindQx(0) = dblForceQx
        dblWindMy(0) = dblForceMy
        dblWindQy(0) = dblForceQy
    End Sub

    ''' <summary>
    ''' The right-side twin of getBPWXL; it writes slot 1 of the wind arrays and the R axial values.
    ''' </summary>
    Public Sub getBPWXR(ByVal strTitle As String, ByVal strTemp As String, _
                        ByRef dblWindMx() As Double, ByRef dblWindMy() As Double, _
                        ByRef dblWindQx() As Double, ByRef dblWindQy() As Double)


        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        g_dblAxialR(0, 2) = g_dblAxialR(0, 2) + dblForceN
        g_dblAxialR(0, 1) = dblForceN
        dblWindMx(1) = dblForceMx         '短期・暴風
        dblWindQx(1) = dblForceQx
        dblWindMy(1) = dblForceMy
        dblWindQy(1) = dblForceQy

    End Sub

    ''' <summary>
    ''' Wind in Y, left side. It adds the Y axial value to short, stores it in column 1, and keeps
    ''' the larger-magnitude value per slot in the shared wind arrays. getBPWXL must therefore run
    ''' first.
    ''' </summary>
    Public Sub getBPWYL(ByVal strTitle As String, ByVal strTemp As String, _
                        ByRef dblWindMx() As Double, ByRef dblWindMy() As Double, _
                        ByRef dblWindQx() As Double, ByRef dblWindQy() As Double)


        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        g_dblAxialL(1, 2) = g_dblAxialL(1, 2) + dblForceN
        g_dblAxialL(1, 1) = dblForceN
        ' Strict comparison: equal magnitudes keep the X-run value already in the slot.
        If Math.Abs(dblWindMx(0)) < Math.Abs(dblForceMx) Then
            dblWindMx(0) = dblForceMx         '短期・暴風
        End If

        If Math.Abs(dblWindQx(0)) < Math.Abs(dblForceQx) Then
            dblWindQx(0) = dblForceQx
        End If
        If Math.Abs(dblWindMy(0)) < Math.Abs(dblForceMy) Then
            dblWindMy(0) = dblForceMy
        End If

        If Math.Abs(dblWindQy(0)) < Math.Abs(dblForceQy) Then
            dblWindQy(0) = dblForceQy
        End If

    End Sub

    ''' <summary>
    ''' The right-side twin of getBPWYL; it envelopes slot 1 against getBPWXR's values.
    ''' </summary>
    Public Sub getBPWYR(ByVal strTitle As String, ByVal strTemp As String, _
                        ByRef dblWindMx() As Double, ByRef dblWindMy() As Double, _
                        ByRef dblWindQx() As Double, ByRef dblWindQy() As Double)


        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        g_dblAxialR(1, 2) = g_dblAxialR(1, 2) + dblForceN
        g_dblAxialR(1, 1) = dblForceN
        If Math.Abs(dblWindMx(1)) < Math.Abs(dblForceMx) Then
            dblWindMx(1) = dblForceMx         '短期・暴風
        End If
        If Math.Abs(dblWindQx(1)) < Math.Abs(dblForceQx) Then
            dblWindQx(1) = dblForceQx
        End If
        If Math.Abs(dblWindMy(1)) < Math.Abs(dblForceMy) Then
            dblWindMy(1) = dblForceMy
        End If
        If Math.Abs(dblWindQy(1)) < Math.Abs(dblForceQy) Then
            dblWindQy(1) = dblForceQy
        End If

    End Sub

    ''' <summary>
    ''' Snow as the short-term case. Column 1 is replaced by the snow forces, discarding the
    ''' earthquake values read earlier, and snow is added to short. When the form's snow mode is 2,
    ''' long also gets snow times the α1 text-box value.
    ''' </summary>
    Public Sub getBPLS_SNOW(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy
        '長期・積雪時

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

        ' Overwriting column 1 means InsertDBStrengthByID stores snow, not earthquake, in the
        ' Earthquake columns for this choice.
        g_dblAxialL(0, 1) = dblForceN
        g_dblMomentL(0, 1) = dblForceMx
        g_dblShearL(0, 1) = dblForceQx
        g_dblAxialL(1, 1) = dblForceN
        g_dblMomentL(1, 1) = dblForceMy
        g_dblShearL(1, 1) = dblForceQy

        g_dblAxialR(0, 1) = dblForceN
        g_dblMomentR(0, 1) = dblForceMx
        g_dblShearR(0, 1) = dblForceQx
        g_dblAxialR(1, 1) = dblForceN
        g_dblMomentR(1, 1) = dblForceMy
        g_dblShearR(1, 1) = dblForceQy

        ' Short had not yet received earthquake values on this path, so it ends as long plus snow.
        g_dblAxialL(0, 2) = g_dblAxialL(0, 2) + dblForceN
        g_dblMomentL(0, 2) = g_dblMomentL(0, 2) + dblForceMx
        g_dblShearL(0, 2) = g_dblShearL(0, 2) + dblForceQx
        g_dblAxialL(1, 2) = g_dblAxialL(1, 2) + dblForceN
        g_dblMomentL(1, 2) = g_dblMomentL(1, 2) + dblForceMy
        g_dblShearL(1, 2) = g_dblShearL(1, 2) + dblForceQy

        g_dblAxialR(0, 2) = g_dblAxialR(0, 2) + dblForceN
        g_dblMomentR(0, 2) = g_dblMomentR(0, 2) + dblForceMx
        g_dblShearR(0, 2) = g_dblShearR(0, 2) + dblForceQx
        g_dblAxialR(1, 2) = g_dblAxialR(1, 2) + dblForceN
        g_dblMomentR(1, 2) = g_dblMomentR(1, 2) + dblForceMy
        g_dblShearR(1, 2) = g_dblShearR(1, 2) + dblForceQy

        ' The long-term share depends on the form's snow mode; other modes leave long unchanged.
        If frmImportOption.m_nSnow = 2 Then

            Dim dblArufa2Sn As Double = 0.0
            If frmImportOption.txtArufa1.Text <> "" And IsNumeric(frmImportOption.txtArufa1.Text) Then
                dblArufa2Sn = CDbl(frmImportOption.txtArufa1.Text)
            End If

            ' Example: long N 100, snow N 20 and α1 0.7 give long N 114.
            g_dblAxialL(0, 0) = g_dblAxialL(0, 0) + (dblForceN * dblArufa2Sn)
            g_dblMomentL(0, 0) = g_dblMomentL(0, 0) + (dblForceMx * dblArufa2Sn)
            g_dblShearL(0, 0) = g_dblShearL(0, 0) + (dblForceQx * dblArufa2Sn)
            g_dblAxialL(1, 0) = g_dblAxialL(1, 0) + (dblForceN * dblArufa2Sn)
            g_dblMomentL(1, 0) = g_dblMomentL(1, 0) + (dblForceMy * dblArufa2Sn)
            g_dblShearL(1, 0) = g_dblShearL(1, 0) + (dblForceQy * dblArufa2Sn)

            g_dblAxialR(0, 0) = g_dblAxialR(0, 0) + (dblForceN * dblArufa2Sn)
            g_dblMomentR(0, 0) = g_dblMomentR(0, 0) + (dblForceMx * dblArufa2Sn)
            g_dblShearR(0, 0) = g_dblShearR(0, 0) + (dblForceQx * dblArufa2Sn)
            g_dblAxialR(1, 0) = g_dblAxialR(1, 0) + (dblForceN * dblArufa2Sn)
            g_dblMomentR(1, 0) = g_dblMomentR(1, 0) + (dblForceMy * dblArufa2Sn)
            g_dblShearR(1, 0) = g_dblShearR(1, 0) + (dblForceQy * dblArufa2Sn)
        End If
    End Sub

    ''' <summary>
    ''' Ultimate forces for the left side in X. A line whose five forces are all 0 is ignored, so
    ''' column 3 keeps what it had. Any non-zero value sets bCalcedRoute3, and both direction rows
    ''' are overwritten.
    ''' </summary>
    Public Sub getBPUXL(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        ' The zero test also covers a missing line, because subDivisionTitle then returns "" and
        ' the routine has already exited above.
        If dblForceN = 0 And dblForceMx = 0 And dblForceQx = 0 And _
           dblForceMy = 0 And dblForceQy = 0 Then
            Exit Sub
        End If

        gDefine.m_Env.bCalcedRoute3 = True

        g_dblAxialL(0, 3) = dblForceN
        g_dblMomentL(0, 3) = dblForceMx
        g_dblShearL(0, 3) = dblForceQx
        g_dblAxialL(1, 3) = dblForceN
        g_dblMomentL(1, 3) = dblForceMy
        g_dblShearL(1, 3) = dblForceQy

    End Sub

    ''' <summary>
    ''' The right-side twin of getBPUXL, writing the R arrays.
    ''' </summary>
    Public Sub getBPUXR(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        If dblForceN = 0 And dblForceMx = 0 And dblForceQx = 0 And _
           dblForceMy = 0 And dblForceQy = 0 Then
            Exit Sub
        End If

        gDefine.m_Env.bCalcedRoute3 = True

        g_dblAxialR(0, 3) = dblForceN
        g_dblMomentR(0, 3) = dblForceMx
        g_dblShearR(0, 3) = dblForceQx
        g_dblAxialR(1, 3) = dblForceN
        g_dblMomentR(1, 3) = dblForceMy
        g_dblShearR(1, 3) = dblForceQy

    End Sub

    ''' <summary>
    ''' Ultimate forces for the left side in Y. The Y axial value is replaced outright, but My and
    ''' Qy replace the stored values only when non-zero. A zero in this run therefore keeps the
    ''' value from getBPUXL.
    ''' </summary>
    Public Sub getBPUYL(ByVal strTitle As String, ByVal strTemp As String)

        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        If dblForceN = 0 And dblForceMx = 0 And dblForceQx = 0 And _
           dblForceMy = 0 And dblForceQy = 0 Then
            Exit Sub
        End If

        gDefine.m_Env.bCalcedRoute3 = True

        g_dblAxialL(1, 3) = dblForceN
        ' Unlike getBPEYL, there is no magnitude comparison; any non-zero value wins.
        If 0 < Math.Abs(dblForceMy) Then
            g_dblMomentL(1, 3) = dblForceMy
        End If
        If 0 < Math.Abs(dblForceQy) Then
            g_dblShearL(1, 3) = dblForceQy
        End If
    End Sub

    ''' <summary>
    ''' The right-side twin of getBPUYL, writing the R arrays.
    ''' </summary>
    Public Sub getBPUYR(ByVal strTitle As String, ByVal strTemp As String)
        'inputSeReult()テーブルに含まれる
        'N,M,Q,My,Qy

        Dim dblForceN As Double
        Dim dblForceMx As Double
        Dim dblForceQx As Double
        Dim dblForceMy As Double
        Dim dblForceQy As Double

        strTemp = subDivisionTitle(strTemp, strTitle)
        If strTemp = "" Then
            'strTempが空だったらそのまま戻る。
            Exit Sub
        End If

        Call subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
        If dblForceN = 0 And dblForceMx = 0 And dblForceQx = 0 And _
           dblForceMy = 0 And dblForceQy = 0 Then
            Exit Sub
        End If

        gDefine.m_Env.bCalcedRoute3 = True

        g_dblAxialR(1, 3) = dblForceN
        If 0 < Math.Abs(dblForceMy) Then
            g_dblMomentR(1, 3) = dblForceMy
        End If
        If 0 < Math.Abs(dblForceQy) Then
            g_dblShearR(1, 3) = dblForceQy
        End If
    End Sub

    ''' <summary>
    ''' Writes the current column's stresses as one INSERT into the named table: ManagementID plus
    ''' 21 columns per direction, 43 in all. It must follow getStressFromImportData for the same
    ''' column, because it reads the module arrays as they stand.
    ''' </summary>
    Public Sub InsertDBStrengthByID(ByVal nRowID As Integer, ByVal strTableName As String)   'strAlfa12 Tm_Design_Alfa12、t_DesignY_Alfa12、T_DesignX_Alfa12
        'データベースへ取り込む

        Dim strSql As String
        Dim strField As String
        Dim strValue As String
        Dim i As Integer
        Dim strType As String

        strField = ""
        strValue = ""

        'LaCrea対応

        strField = "INSERT INTO [" & strTableName & "] ("
        ' The column list and the VALUES list are built in parallel, so each field name must be
        ' appended together with its value.
        strValue = "VALUES ("

        strField = strField & "[ManagementID]"
        strValue = strValue & nRowID.ToString & ""

        ' Pass 0 writes the X_ columns from row 0 of the arrays, and pass 1 writes the Y_ columns
        ' from row 1.
        For i = 0 To 1

            ' IIf returns Object; assigning it to a String gives "X_" or "Y_".
            strType = IIf(i = 0, "X_", "Y_")

            'N,M,Q
            strField = strField & ", [" & strType & "AxialStressLong]"
            ' Long has only one set of columns, taken from the L arrays; the R long values are
            ' never written.
            strValue = strValue & ", " & g_dblAxialL(i, 0).ToString & ""
            strField = strField & ", [" & strType & "MomentStressLong]"
            strValue = strValue & ", " & g_dblMomentL(i, 0).ToString & ""
            strField = strField & ", [" & strType & "ShearStressLong]"
            strValue = strValue & ", " & g_dblShearL(i, 0).ToString & ""

            ' The Earthquake, Short and Ultimate groups each pair an L value (no suffix) with an R
            ' value (suffix 2).
            strField = strField & ", [" & strType & "AxialStressEarthquake]"
            strValue = strValue & ", " & g_dblAxialL(i, 1).ToString & ""
            strField = strField & ", [" & strType & "AxialStressEarthquake2]"                    'Tm_KeyPlanにはN,Q,MをX方向用とY方向用をに登録
            strValue = strValue & ", " & g_dblAxialR(i, 1).ToString & ""
            strField = strField & ", [" & strType & "MomentStressEarthquake]"
            strValue = strValue & ", " & g_dblMomentL(i, 1).ToString & ""
            strField = strField & ", [" & strType & "MomentStressEarthquake2]"                 'Tm_KeyPlanにはN,Q,MをX方向用とY方向用をに登録
            strValue = strValue & ", " & g_dblMomentR(i, 1).ToString & ""
            strField = strField & ", [" & strType & "ShearStressEarthquake]"
            strValue = strValue & ", " & g_dblShearL(i, 1).ToString & ""
            strField = strField & ", [" & strType & "ShearStressEarthquake2]"                 'Tm_KeyPlanにはN,Q,MをX方向用とY方向用をに登録
            strValue = strValue & ", " & g_dblShearR(i, 1).ToString & ""

            strField = strField & ", [" & strType & "AxialStressShort]"
            strValue = strValue & ", " & g_dblAxialL(i, 2).ToString & ""
            strField = strField & ", [" & strType & "AxialStressShort2]"           'Tm_KeyPlanにはN,Q,MをX方向用とY方向用をに登録
            strValue = strValue & ", " & g_dblAxialR(i, 2).ToString & ""
            strField = strField & ", [" & strType & "MomentStressShort]"
            strValue = strValue & ", " & g_dblMomentL(i, 2).ToString & ""
            strField = strField & ", [" & strType & "MomentStressShort2]"         'Tm_KeyPlanにはN,Q,MをX方向用とY方向用をに登録
            strValue = strValue & ", " & g_dblMomentR(i, 2).ToString & ""
            strField = strField & ", [" & strType & "ShearStressShort]"
            strValue = strValue & ", " & g_dblShearL(i, 2).ToString & ""
            strField = strField & ", [" & strType & "ShearStressShort2]"            'Tm_KeyPlanにはN,Q,MをX方向用とY方向用をに登録
            strValue = strValue & ", " & g_dblShearR(i, 2).ToString & ""

            strField = strField & ", [" & strType & "AxialStressUltimate]"
            strValue = strValue & ", " & g_dblAxialL(i, 3).ToString & ""
            strField = strField & ", [" & strType & "AxialStressUltimate2]"
            strValue = strValue & ", " & g_dblAxialR(i, 3).ToString & ""
            strField = strField & ", [" & strType & "MomentStressUltimate]"
            strValue = strValue & ", " & g_dblMomentL(i, 3).ToString & ""
            strField = strField & ", [" & strType & "MomentStressUltimate2]"
            strValue = strValue & ", " & g_dblMomentR(i, 3).ToString & ""
            strField = strField & ", [" & strType & "ShearStressUltimate]"
            strValue = strValue & ", " & g_dblShearL(i, 3).ToString & ""
            strField = strField & ", [" & strType & "ShearStressUltimate2]"
            strValue = strValue & ", " & g_dblShearR(i, 3).ToString & ""

        Next i

        strField = strField & ")"
        strValue = strValue & ")"

        ' Double.ToString formats with the current culture before the values are placed into the
        ' SQL text.
        strSql = strField & strValue
        Call execSQL(strSql)

    End Sub

    ''' <summary>
    ''' Fills the six arrays for row lngi of strAllStressArray. Long and earthquake are read first,
    ''' then the short case chosen by m_nShortType, then ultimate. Returns whether the form's
    ''' ultimate box is checked, in which case ultimate is a copy of short.
    ''' </summary>
    Public Function getStressFromImportData(ByVal lngi As Long, ByRef strAllStressArray(,) As String) As Boolean

        ' ReDim without Preserve makes fresh zero arrays, so nothing carries over from the
        ' previous column. Every reader below builds on these zeros.
        ReDim g_dblAxialL(1, 3)
        ReDim g_dblAxialR(1, 3)

        ReDim g_dblMomentL(1, 3)
        ReDim g_dblMomentR(1, 3)
        ReDim g_dblShearL(1, 3)
        ReDim g_dblShearR(1, 3)

        ' The order is fixed: getBPLL seeds long and short, and the X readers must come before the
        ' Y readers so the Y envelope compares against X values.
        Call getBPLL("BPLL,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPLL)) '&  CSVデータ中の長期荷重時の形鋼の応力   - NCベース・スキャン用　-
        Call getBPEXL("BPEXL,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPEXL))
        Call getBPEXR("BPEXR,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPEXR))
        Call getBPEYL("BPEYL,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPEYL))
        Call getBPEYR("BPEYR,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPEYR))

        '短期応力
        Dim Wx_M(1) As Double
        ' Slot 0 is the left side and slot 1 the right side; getBPWXL/R fill the slots and
        ' getBPWYL/R envelope them.
        Dim Wy_M(1) As Double
        Dim Wx_Q(1) As Double
        Dim Wy_Q(1) As Double

        ' 0 uses earthquake, 1 wind and 2 snow as the short-term addition. Any other value leaves
        ' short equal to long.
        Select Case gDefine.m_nShortType
            Case 0
                'ソフトで何もしない場合
                g_dblAxialL(0, 2) = (g_dblAxialL(0, 2) + g_dblAxialL(0, 1))
                ' Short becomes long plus earthquake: long Mx 20 and earthquake Mx -40 give short
                ' Mx -20.
                g_dblMomentL(0, 2) = (g_dblMomentL(0, 2) + g_dblMomentL(0, 1))
                g_dblShearL(0, 2) = (g_dblShearL(0, 2) + g_dblShearL(0, 1))
                g_dblAxialL(1, 2) = (g_dblAxialL(1, 2) + g_dblAxialL(1, 1))
                g_dblMomentL(1, 2) = (g_dblMomentL(1, 2) + g_dblMomentL(1, 1))
                g_dblShearL(1, 2) = (g_dblShearL(1, 2) + g_dblShearL(1, 1))

                g_dblAxialR(0, 2) = (g_dblAxialR(0, 2) + g_dblAxialR(0, 1))
                g_dblMomentR(0, 2) = (g_dblMomentR(0, 2) + g_dblMomentR(0, 1))
                g_dblShearR(0, 2) = (g_dblShearR(0, 2) + g_dblShearR(0, 1))
                g_dblAxialR(1, 2) = (g_dblAxialR(1, 2) + g_dblAxialR(1, 1))
                g_dblMomentR(1, 2) = (g_dblMomentR(1, 2) + g_dblMomentR(1, 1))
                g_dblShearR(1, 2) = (g_dblShearR(1, 2) + g_dblShearR(1, 1))

                ' With snow mode 2, getBPLS also adds its snow shares and forms the ultimate
                ' column from long plus snow plus γ × earthquake.
                If frmImportOption.m_nSnow = 2 Then
                    Call getBPLS("BPLS,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPLS))
                End If
            Case 1
                '暴風時 x
                Call getBPWXL("BPWXL,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPWXL), Wx_M, Wy_M, Wx_Q, Wy_Q)
                ' The wind axial values are added to short inside these readers; only moments and
                ' shears are applied below.
                Call getBPWXR("BPWXR,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPWXR), Wx_M, Wy_M, Wx_Q, Wy_Q)

                '暴風時 y
                Call getBPWYL("BPWYL,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPWYL), Wx_M, Wy_M, Wx_Q, Wy_Q)
                Call getBPWYR("BPWYR,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPWYR), Wx_M, Wy_M, Wx_Q, Wy_Q)

                '暴風時
                g_dblMomentL(0, 1) = Wx_M(0)
                ' Wind moments and shears replace the earthquake values in column 1, so the
                ' Earthquake database columns hold wind values for this choice.
                g_dblShearL(0, 1) = Wx_Q(0)
                g_dblMomentR(0, 1) = Wx_M(1)
                g_dblShearR(0, 1) = Wx_Q(1)
                g_dblMomentL(1, 1) = Wy_M(0)
                g_dblShearL(1, 1) = Wy_Q(0)
                g_dblMomentR(1, 1) = Wy_M(1)
                g_dblShearR(1, 1) = Wy_Q(1)

                '短期 + 暴風時
                g_dblMomentL(0, 2) = (g_dblMomentL(0, 2) + Wx_M(0))
                ' Short moments and shears become long plus wind; the axial value was already
                ' adjusted by getBPW*.
                g_dblShearL(0, 2) = (g_dblShearL(0, 2) + Wx_Q(0))
                g_dblMomentR(0, 2) = (g_dblMomentR(0, 2) + Wx_M(1))
                g_dblShearR(0, 2) = (g_dblShearR(0, 2) + Wx_Q(1))
                g_dblMomentL(1, 2) = (g_dblMomentL(1, 2) + Wy_M(0))
                g_dblShearL(1, 2) = (g_dblShearL(1, 2) + Wy_Q(0))
                g_dblMomentR(1, 2) = (g_dblMomentR(1, 2) + Wy_M(1))
                g_dblShearR(1, 2) = (g_dblShearR(1, 2) + Wy_Q(1))

                ' Snow is added on top of wind in the same way as on the earthquake path.
                If frmImportOption.m_nSnow = 2 Then
                    Call getBPLS("BPLS,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPLS))
                End If
            Case 2
                '積雪時
                Call getBPLS_SNOW("BPLS,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPLS))
        End Select

        ' The return value reports the checkbox state, not success.
        getStressFromImportData = frmImportOption.chkUltimate.Checked

        ' Copying short into ultimate overwrites anything getBPLS placed in column 3.
        If frmImportOption.chkUltimate.Checked = True Then
            '短期の値を終局時に用いる
            g_dblAxialL(0, 3) = g_dblAxialL(0, 2)
            g_dblMomentL(0, 3) = g_dblMomentL(0, 2)
            g_dblShearL(0, 3) = g_dblShearL(0, 2)
            g_dblAxialL(1, 3) = g_dblAxialL(1, 2)
            g_dblMomentL(1, 3) = g_dblMomentL(1, 2)
            g_dblShearL(1, 3) = g_dblShearL(1, 2)

            g_dblAxialR(0, 3) = g_dblAxialR(0, 2)
            g_dblMomentR(0, 3) = g_dblMomentR(0, 2)
            g_dblShearR(0, 3) = g_dblShearR(0, 2)
            g_dblAxialR(1, 3) = g_dblAxialR(1, 2)
            g_dblMomentR(1, 3) = g_dblMomentR(1, 2)
            g_dblShearR(1, 3) = g_dblShearR(1, 2)

        Else
            '終局時の応力を取り込む

            Call getBPUXL("BPUXL,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPUXL))
            ' Ultimate lines with all-zero forces are skipped, so those values stay 0, or keep
            ' what getBPLS wrote.
            Call getBPUXR("BPUXR,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPUXR))
            Call getBPUYL("BPUYL,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPUYL))
            Call getBPUYR("BPUYR,", strAllStressArray(lngi, gEnum.EIMPORT_STRESS.eCOL_BPUYR))

        End If

    End Function


    ''' <summary>
    ''' Scans the lines for UNIT and MCON and returns False, after a message, when the unit line
    ''' says 2 or the concrete value is too high for calculation mode 2. Non-zero γ values from the
    ''' options override the environment, and the two calculation flags are reset.
    ''' </summary>
    Public Function createEnvironment(ByRef arrStrImportLine() As String, ByVal IOpt As gDefine.pTypeImportOption) As Boolean

        Dim strSplit() As String

        Dim nRoop As Integer
        Dim nUBound As Integer

        ' UBound of an empty array is -1, so the loop does not run.
        nUBound = UBound(arrStrImportLine)

        For nRoop = 0 To nUBound

            ' The loop leaves as soon as it reaches the last index, so the final element is never
            ' examined.
            If nUBound = nRoop Then
                Exit For
            End If

            strSplit = Split(arrStrImportLine(nRoop), ",")

            ' Lines without a comma are skipped before strSplit(1) is read.
            If UBound(strSplit) > 0 Then
                If strSplit(0).Trim = "UNIT" Then
                    ' "UNIT,2" stops the import with a request to export in SI units.
                    If strSplit(1).Trim = "2" Then
                        MsgBox("SI単位系でエクスポートして下さい。")
                        createEnvironment = False
                        Exit Function
                    End If
                End If
                If strSplit(0).Trim = "MCON" Then
                    ' Val reads the leading number of field 1, so "MCON,24" gives 24 and text
                    ' gives 0.
                    gDefine.m_Env.dFcValue = Val(strSplit(1))

                    ' In calculation mode 2 a value above 36 stops the import; 36 itself passes.
                    If gDefine.m_pillar.nCalcMode = 2 And gDefine.m_Env.dFcValue > 36 Then
                        '定着長の計算ロジックが36迄なので、36より高い場合はエラー
                        MsgBox("このFc(" & gDefine.m_Env.dFcValue.ToString & ")の値では定着長が計算できません。21,24,27,30,33,36を指定して下さい。")
                        Return False
                    End If
                End If
            End If
        Next nRoop

        '⑩【梁貫長期短期】梁貫許容応力度増大係数inputSeGamaが取得可能
        If IOpt.dImportGammaX <> 0 Then
            ' 0 means keep the current coefficient, so γ is only replaced when the options carry a
            ' value.
            gDefine.m_Env.dGammaCoefficientX = IOpt.dImportGammaX
        End If
        If IOpt.dImportGammaY <> 0 Then
            gDefine.m_Env.dGammaCoefficientY = IOpt.dImportGammaY
        End If

        ' Both flags start false for each import.
        gDefine.m_Env.gbooShortCalucFlag = False
        gDefine.m_Env.gbooUltimateCalucFlag = False

        Return True
    End Function

    ''' <summary>
    ''' Removes as many leading characters as the title has and trims the rest. The prefix is not
    ''' checked: "BPLL,1,2,3" with "BPLL," gives "1,2,3". An input exactly as long as the title
    ''' gives "".
    ''' </summary>
    Private Function subDivisionTitle(ByVal strTemp As String, ByVal strTitle As String) As String
        subDivisionTitle = ""

        '未定義でないかチェック
        If strTemp <> "" Then
            ' Right counts from the end, so the first Len(strTitle) characters are removed.
            If Right(strTemp, Len(strTemp) - Len(strTitle)) <> "" Then
                subDivisionTitle = Trim(Right(strTemp, Len(strTemp) - Len(strTitle)))
            End If
        End If
    End Function

    ''' <summary>
    ''' Parses up to five comma fields as N, Mx, Qx, My, Qy; any field that is missing or
    ''' non-numeric stays 0. "12.5,3,4,5,6" gives all five. In "1,2,3,4,5,9" the Qy field is split
    ''' off, so Qy is 5 and the 9 is ignored.
    ''' </summary>
    Private Sub subDivisionForce(ByVal strTemp As String, ByRef dblForceN As Double, ByRef dblForceMx As Double, _
                     ByRef dblForceQx As Double, ByRef dblForceMy As Double, ByRef dblForceQy As Double)

        Dim StrText As String
        Dim StrRet As String

        StrText = ""
        StrRet = ""

        ' All outputs start at 0, so an early stop leaves the rest at zero.
        dblForceN = 0
        dblForceMx = 0
        dblForceQx = 0
        dblForceMy = 0
        dblForceQy = 0

        'N方向荷重
        subDivision(strTemp, StrText, StrRet)
        ' The first value needs a comma after it: "12.5" alone makes subDivision return empty
        ' parts, so N stays 0.
        If IsNumeric(StrText) = True Then
            dblForceN = CDbl(StrText)
        End If
        ' Each step moves to the remainder; an empty remainder ends the parse.
        strTemp = StrRet

        If strTemp <> "" Then
            'Mx方向モーメント
            subDivision(strTemp, StrText, StrRet)
            If IsNumeric(StrText) = True Then
                dblForceMx = CDbl(StrText)
            End If
            strTemp = StrRet

            If strTemp <> "" Then
                'Qx方向剪断力
                subDivision(strTemp, StrText, StrRet)
                If IsNumeric(StrText) = True Then
                    dblForceQx = CDbl(StrText)
                End If
                strTemp = StrRet


                If strTemp <> "" Then
                    'My方向モーメント
                    subDivision(strTemp, StrText, StrRet)
                    If IsNumeric(StrText) = True Then
                        dblForceMy = CDbl(StrText)
                    End If
                    strTemp = StrRet

                    If strTemp <> "" Then
                        'Qy方向剪断力
                        If InStr(strTemp, ",") > 0 Then
                            ' A further comma means extra fields follow; only the text before it
                            ' is used for Qy.
                            subDivision(strTemp, StrText, StrRet)
                        Else
                            ' With no comma left, the whole remainder is the last value.
                            StrText = strTemp
                        End If
                        If IsNumeric(StrText) = True Then
                            dblForceQy = CDbl(StrText)
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the RC import option dialog modally; control returns when it closes.
    ''' </summary>
    Private Sub subOptionOpenRC()
        frmImportOptionRC.ShowDialog()

    End Sub

    Private Function isTitle(ByVal strLine As String, ByVal strTitle As String) As Boolean
        Dim position As Integer
        position = strLine.IndexOf(strTitle)
    End Function

    ''' <summary>
    ''' Rebuilds a line with every field trimmed. CSIZE lines for B or RB with at least six fields
    ''' keep only the first six. P lines with at least four fields keep four. BPNAME lines keep the
    ''' tag and first value. For example "BPNAME, abc ,def" becomes "BPNAME,abc".
    ''' </summary>
    Public Function convSEIN(ByVal strLine As String) As String
        '文字列を取得する
        Dim retStr As String = ""
        Dim lineSp() As String
        Dim nRoop As Integer

        ' An empty line is returned as "" without splitting.
        If strLine <> "" Then
            lineSp = Split(strLine, ",")
            ' The trimmed tag picks the shape rules below; other tags keep every trimmed field.
            Dim strFirstTitle As String = lineSp(0).Trim
            ' Rejoining with plain commas drops the spaces around each field.
            For nRoop = 0 To UBound(lineSp)
                If retStr <> "" Then
                    retStr = retStr & ","
                End If

                retStr = retStr & lineSp(nRoop).Trim
            Next

            Select Case strFirstTitle
                Case "CSIZE"
                    '柱の形状とサイズを取得する

                    If lineSp(1) = "B" Or lineSp(1) = "RB" Then  'RBは2011/10/17 LaCrea修正対応の為追加
                        ' The shape field is compared before trimming, so " B" with a space does
                        ' not take this branch and the line keeps all its trimmed fields. UBound
                        ' above 4 guarantees index 5 exists.
                        If UBound(lineSp) > 4 Then
                            retStr = lineSp(0).Trim & "," & lineSp(1).Trim & "," & lineSp(2).Trim & "," & lineSp(3).Trim & "," & lineSp(4).Trim & "," & lineSp(5).Trim
                        End If
                    End If
                    If lineSp(1) = "P" Then
                        ' UBound above 2 guarantees index 3, the thickness field, exists.
                        If UBound(lineSp) > 2 Then
                            retStr = lineSp(0).Trim & "," & lineSp(1).Trim & "," & lineSp(2).Trim & "," & lineSp(3).Trim
                        End If
                    End If

                ' BPNAME keeps the tag and first value; lineSp(1) must exist, since a line
                ' "BPNAME" with no comma has only index 0.
                Case "BPNAME"
                    retStr = lineSp(0).Trim & "," & lineSp(1).Trim
            End Select
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' Returns field nLoc, 0-based and untrimmed, or "" when the line has fewer fields:
    ''' getCsvParam(1, "TITLE,Foo,Bar") gives "Foo".
    ''' </summary>
    Private Function getCsvParam(ByVal nLoc As Integer, ByVal strCSV As String) As String
        '2011/05/25 strCSVの中身をカンマで区切り、配列の後、必要な要素を取得する。

        Dim strRet As String = ""
        Dim strSpLine() As String


        strSpLine = Split(strCSV, ",")

        ' The bounds check turns a short line into an empty result instead of an index error.
        If UBound(strSpLine) >= nLoc Then
            strRet = strSpLine(nLoc)
        End If

        getCsvParam = strRet

    End Function

    ''' <summary>
    ''' Reads the header tags, fills IOpt with defaults and whatever the tags supply, and refuses a
    ''' file whose APP line matches no known calculation program. Otherwise it passes the values to
    ''' the option form, shows it modally, copies the user's choices back into IOpt and returns the
    ''' form's result.
    ''' </summary>
    Public Function createImportOption(ByVal strFilePath As String, ByRef arrStrImportLine() As String, ByRef IOpt As gDefine.pTypeImportOption) As Boolean
        'パラメータの宣言


        Dim strLine As String
        Dim strTitle As String

        Dim StrText As String
        Dim StrRet As String
        Dim nSnow As Integer
        Dim nCount As Integer
        Dim nRoop As Integer

        StrText = ""
        StrRet = ""

        nCount = 0

        ' These defaults stand when a tag is absent; γ starts from the current environment, so
        ' createEnvironment's override changes nothing unless a BPGAM value arrives.
        IOpt.intSoftflg = 0
        IOpt.strArticleName = "Untitled"
        IOpt.strDateandTime = DateTime.Parse(DateAndTime.Now)
        IOpt.strChargeName = "Unknown"
        IOpt.dImportGammaX = gDefine.m_Env.dGammaCoefficientX
        IOpt.dImportGammaY = gDefine.m_Env.dGammaCoefficientY
        IOpt.intWind = 0
        IOpt.intSnow = 0
        nSnow = 0
        IOpt.strAlfa1 = ""
        IOpt.strAlfa2 = ""

        Dim arrStrSplit() As String
        Dim nUBOund As Integer

        ' The last element is not scanned, the same rule createEnvironment uses.
        For nRoop = 0 To UBound(arrStrImportLine) - 1
            strLine = arrStrImportLine(nRoop)
            ' The raw split is kept for the BPGAM test, which reads the untrimmed fields.
            arrStrSplit = Split(strLine, ",")
            nUBOund = UBound(arrStrSplit)
            If strLine <> "" Then
                ' Tag tests below use the normalized line, so spaces around fields do not matter
                ' to them.
                strLine = convSEIN(strLine)

                ' ソフトの読み込み/////////////////////////////////////////////////////////////////
                '　インプットソフト	一貫
                strTitle = "APP,"
                ' Each matched branch replaces strLine with its remainder, so the tag tests that
                ' follow in the same pass see only that remainder.
                If strLine.IndexOf(strTitle) = 0 Then
                    '該当行発見


                    strLine = strLine.Substring(strTitle.Length)
                    If strLine <> "" Then
                        ' The markers are tested in sequence, so when several match, the last one
                        ' tested sets intSoftflg. Only some markers also record a version text.
                        If InStr(strLine, "BUS-") > 0 Then
                            If InStr(strLine, "-2.5") > 0 Then
                                IOpt.sInpVer = "2.5"
                            Else
                                IOpt.sInpVer = "5"
                            End If
                            IOpt.intSoftflg = 1       '一貫構造計算
                        End If

                        If InStr(strLine, "NBUS") > 0 Then
                            IOpt.sInpVer = "7"
                            IOpt.intSoftflg = gEnum.EType.SoftType_NewBUS
                        End If

                        If InStr(strLine, "BUILD.一貫") > 0 Then
                            IOpt.intSoftflg = gEnum.EType.SoftType_Build_Ike
                            IOpt.sInpVer = strLine       'インプットソフトのバージョン
                        End If

                        If InStr(strLine, "Super Build") > 0 Then
                            IOpt.intSoftflg = gEnum.EType.SoftType_SuperBuild
                            IOpt.sInpVer = strLine       'インプットソフトのバージョン
                        End If

                        If InStr(strLine, "ＳＳ１－改訂版") > 0 Then
                            IOpt.intSoftflg = gEnum.EType.SoftType_SS1_Kaiteiban     'ＳＳ１－改訂版
                        End If

                        If InStr(strLine, "BRAIN-Ⅱ") > 0 Then
                            IOpt.intSoftflg = gEnum.EType.SoftType_Brain2     'BRAIN－2
                        End If

                        If InStr(strLine, "SEIN La CREA") > 0 Then
                            IOpt.intSoftflg = gEnum.EType.SoftType_Sein_LaCrea     'SEINLaCrea
                        End If

                        If InStr(strLine, "DENCO-ACE3") > 0 Then
                            IOpt.intSoftflg = gEnum.EType.SoftType_SS_Denko     'SEINDENCO
                        End If

                        If InStr(strLine, "柱脚検定プログラム取込テンプレート") > 0 Then
                            IOpt.intSoftflg = gEnum.EType.SoftType_NCBase_Img     'テンプレート
                        End If

                        ' The exact-match fallback runs only when none of the markers above
                        ' matched.
                        If IOpt.intSoftflg = 0 Then
                            If strLine = "BUS-" Then
                                IOpt.intSoftflg = 1       '1=一貫構造計算
                            ElseIf strLine = "BUILD.一貫" Then
                                IOpt.intSoftflg = 2       '2=一貫構造計算
                            ElseIf strLine = "ＳＳ１－改訂版" Then
                                IOpt.intSoftflg = 3       '3==ＳＳ１－改訂版
                            End If
                        End If
                    End If

                    nCount += 1
                End If

                ' 工事タイトルTITLE
                strTitle = "TITLE,"
                If strLine.IndexOf(strTitle) = 0 Then
                    ' The title is the second field; getStrTopCsv then returns it whole, since
                    ' getCsvParam already cut it at the comma.
                    strLine = getCsvParam(1, strLine)
                    If strLine <> "" Then
                        IOpt.strArticleName = getStrTopCsv(strLine)
                    End If

                    nCount += 1
                End If

                '日付
                strTitle = "DATE,"
                If strLine.IndexOf(strTitle) = 0 Then
                    ' The date keeps everything after the tag, commas included, before parsing.
                    strLine = strLine.Substring(strTitle.Length)
                    If strLine <> "" Then
                        Dim dt As DateTime
                        ' The first attempt parses the text as it stands. The second narrows wide
                        ' characters, such as full-width digits, and retries. If both fail, the
                        ' current time is used.
                        If DateTime.TryParse(strLine, dt) = True Then
                            IOpt.strDateandTime = DateTime.Parse(strLine)
                        Else
                            strLine = StrConv(strLine, VbStrConv.Narrow, 0)
                            If DateTime.TryParse(strLine, dt) = True Then
                                IOpt.strDateandTime = DateTime.Parse(strLine)
                            Else
                                IOpt.strDateandTime = DateTime.Parse(DateAndTime.Now)
                            End If
                        End If
                    End If
                    nCount += 1
                End If

                '担当者

                strTitle = "NAME,"
                If strLine.IndexOf(strTitle) = 0 Then
                    ' The person's name is the second field, handled as the title is.
                    strLine = getCsvParam(1, strLine)

                    If strLine <> "" Then
                        IOpt.strChargeName = getStrTopCsv(strLine)
                    End If
                    nCount += 1
                End If

                'BPGAM
                Select Case arrStrSplit(0)
                    ' The γ tag is tested on the raw split, so it must be the first field exactly,
                    ' with no surrounding spaces.
                    Case "BPGAM"
                        '梁断面増大係数
                        '⑪【梁貫長期短期】梁貫許容応力度増大係数
                        Select Case nUBOund
                            ' One value sets both directions: "BPGAM,1.5" gives 1.5 and 1.5. Two
                            ' values set X then Y. Any other count keeps the defaults, and CDbl
                            ' throws on text that is not a number.
                            Case 1
                                '1つの場合は両方にセット
                                IOpt.dImportGammaX = CDbl(arrStrSplit(1))
                                IOpt.dImportGammaY = CDbl(arrStrSplit(1))
                            Case 2
                                '2つの場合は2番目がY
                                IOpt.dImportGammaX = CDbl(arrStrSplit(1))
                                IOpt.dImportGammaY = CDbl(arrStrSplit(2))
                        End Select

                        nCount += 1
                End Select

                '風荷重状態有無
                strTitle = "LW,"
                If strLine.IndexOf(strTitle) = 0 Then
                    '----------------------------------------------------------------
                    '該当行発見

                    strLine = strLine.Substring(strTitle.Length)
                    If strLine <> "" Then
                        ' The value needs a comma after it: "LW,1" alone leaves subDivision with
                        ' empty parts, so intWind stays 0, while "LW,1,0" gives 1.
                        subDivision(strLine, StrText, StrRet)
                        If IsNumeric(StrText) = True Then
                            IOpt.intWind = CInt(StrText)
                        End If
                    End If

                    nCount += 1
                End If

                '積雪荷重状態有無
                strTitle = "LS,"
                If strLine.IndexOf(strTitle) = 0 Then
                    strLine = strLine.Substring(strTitle.Length)
                    If strLine <> "" Then
                        ' "LS,2,0.7,0.35" gives intSnow 2 with the factors "0.7" and "0.35". A
                        ' third value that is followed by another field is rejected, because the
                        ' rest, for example "0.35,x", is not numeric.
                        subDivision(strLine, StrText, StrRet)
                        If StrText <> "" Then
                            If IsNumeric(StrText) = True Then
                                nSnow = CInt(StrText)
                            End If

                            ' Only a positive value replaces the default of 0.
                            If nSnow > 0 Then
                                IOpt.intSnow = nSnow
                            End If

                            If StrRet <> "" Then
                                strLine = StrRet
                                subDivision(strLine, StrText, StrRet)
                                If StrText <> "" Then
                                    If IsNumeric(StrText) = True Then
                                        IOpt.strAlfa1 = StrText
                                    End If
                                End If
                                If StrRet <> "" Then
                                    If IsNumeric(StrRet) = True Then
                                        IOpt.strAlfa2 = StrRet
                                    End If
                                End If
                            End If
                        End If
                    End If
                    nCount += 1
                End If

                '応力集計基準梁	inputSeRoot
                strTitle = "ROOT,"
                If strLine.IndexOf(strTitle) = 0 Then
                    '----------------------------------------------------------------
                    '該当行発見

                    strLine = strLine.Substring(strTitle.Length)
                    If strLine <> "" Then
                        ' Like LW, the value must be followed by a comma to be read.
                        subDivision(strLine, StrText, StrRet)
                        If IsNumeric(StrText) = True Then
                            IOpt.strRoot = CInt(StrText)
                        End If
                    End If

                    nCount += 1
                End If
            End If
        Next nRoop

        createImportOption = True

        ' A file whose APP line matched nothing is refused here, before the form is filled.
        If IOpt.intSoftflg = 0 Then
            '未対応
            MsgBox("選択されたファイルは一貫構造計算ソフトから出力されたファイルの形式ではありません。", MsgBoxStyle.Exclamation)
            Return False
        End If

        frmImportOption.m_strFilePath = strFilePath
        frmImportOption.m_strArticleName = IOpt.strArticleName
        frmImportOption.m_strDateandTime = IOpt.strDateandTime
        frmImportOption.m_strChargeName = IOpt.strChargeName

        'フォーム移行
        frmImportOption.initDialog(IOpt.intSoftflg, IOpt.sInpVer, IOpt.dImportGammaX, IOpt.dImportGammaY, IOpt.strRoot,
                                   IOpt.intWind, IOpt.intSnow, IOpt.strAlfa1, IOpt.strAlfa2)
        ' The dialog is modal; the selections are read back only after it closes.
        frmImportOption.ShowDialog()
        ' The short-term choice is copied as the combo text; m_nCalcMode and m_bSepCorT come from
        ' fields the form set.
        IOpt.strShortSelect = frmImportOption.cmbShortSelect.Text
        IOpt.nCalcMode = frmImportOption.m_nCalcMode
        IOpt.bSepCorT = frmImportOption.m_bSepCorT

        ' The form's own result decides whether the import continues.
        Return frmImportOption.bReult
    End Function

    ''' <summary>
    ''' Splits at the first comma: "A,B,C" gives "A" and "B,C". With no comma both outputs are "",
    ''' which many callers use as the signal to stop reading fields.
    ''' </summary>
    Private Sub subDivision(ByVal strTemp As String, ByRef strDivisionFront As String, ByRef strDivisionBack As String)
        Dim nPosition As Integer

        strDivisionFront = ""
        strDivisionBack = ""
        nPosition = InStr(strTemp, ",")
        ' InStr is 1-based, so nPosition - 1 is the length of the head and nPosition is the
        ' 0-based start of the rest.
        If nPosition > 0 Then
            strDivisionFront = strTemp.Substring(0, nPosition - 1)
            strDivisionBack = strTemp.Substring(nPosition, strTemp.Length - nPosition)
        End If
    End Sub

    ''' <summary>
    ''' Loads one NC base row from T_NCBaseMasterListP into pNCModel. Fields the code scales by 10
    ''' are multiplied by 10, and Ty and Tu are multiplied by dSIValue. When no row matches,
    ''' pNCModel is left as it was.
    ''' </summary>
    Public Sub getNCModelValueFromMasterList(ByVal strNCBaseModel As String, ByRef pNCModel As gDefine.pTypeNCBaseModel)
        'もともとPrivate

        Dim strSql As String
        Dim dtMasterList As DataTable

        dtMasterList = Nothing

        ' The model name has its quotes doubled before it goes into the SQL text.
        strSql = "SELECT * FROM T_NCBaseMasterListP" & " WHERE NCBaseModel = '" & Replace(strNCBaseModel, "'", "''") & "' ;"
        Call getDataTable(dtMasterList, gDefine.m_da, "t_MasterList", strSql)
        ' Only row 0 is used. Text fields are multiplied by 10 through implicit numeric conversion
        ' and formatted with a thousands separator and two decimals, so 3.5 becomes "35.00".
        ' nNCType is 1 for the square-tube classification and 2 otherwise.
        If dtMasterList.Rows.Count > 0 Then
            'D
            '----------------------------------------------------------------------------
            pNCModel.strDValue = Format(getDtString(dtMasterList, "D", 0) * 10, "#,##0.00")
            'd1
            pNCModel.strd1Value = Format(getDtString(dtMasterList, "d1", 0) * 10, "#,##0.00")
            'd2
            pNCModel.strd2Value = Format(getDtString(dtMasterList, "d2", 0) * 10, "#,##0.00")
            'Ty
            '----------------------------------------------------------------------------
            pNCModel.strTyValue = Format(getDtString(dtMasterList, "Ty", 0) * gDefine.m_Env.dSIValue, "#,##0.00")
            'Tu
            '----------------------------------------------------------------------------
            pNCModel.strTuValue = Format(getDtString(dtMasterList, "Tu", 0) * gDefine.m_Env.dSIValue, "#,##0.00")
            't
            pNCModel.dThick = getDtDouble(dtMasterList, "t", 0) * 10
            'tm1
            pNCModel.dTm1 = getDtDouble(dtMasterList, "tm1", 0) * 10
            '----------------------------------------------------------------------------
            pNCModel.nBaseNumber = getDtInteger(dtMasterList, "NCBaseNumber", 0)
            '----------------------------------------------------------------------------

            pNCModel.nNCType = IIf((getDtString(dtMasterList, "PillarClassification", 0) = "角形鋼管"), 1, 2)
            'F値（ｆ）
            pNCModel.dValueF_mm = 490
            pNCModel.dCoverConcrete = 50
            ' The grout depth depends on the bolt size stored in the shared gDefine.m_pNCModel,
            ' not on pNCModel; a value of 72 gives 55, and any other value gives 50.
            pNCModel.dDepthGrout = IIf((Val(gDefine.m_pNCModel.strNCBoltSize) = 72), 55, 50)

        End If

    End Sub

End Module
