Imports AlroLin

''' <summary>The file jobs of the main window (new, import, open, save, overwrite imports, exit) through its menu handlers.</summary>
Public Class FileJobTests
    Implements IDisposable

    ''' <summary>
    ''' Shared by all helpers of one test. Each Answer call lists replies for the dialogs that the
    ''' next menu handler opens, in the order they come up: a file path, a DialogResult or an action
    ''' on the shown form. Msgs holds the message texts the handler showed.
    ''' </summary>
    Private ReadOnly m_answers As New ModalAnswers

    ''' <summary>Clicks OK in the import options dialog.</summary>
    Private Shared ReadOnly ImportOK As Action(Of Form) = Sub(f) DirectCast(f, frmImportOption).btnOK.PerformClick()

    ''' <summary>Stops answering, and leaves the document clean so that no later test is asked to save it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit builds a new instance for each test and disposes it afterwards, so this cleanup
        ' runs after every test, including failed ones.
        m_answers.Dispose()
        ' m_dirty is shared state. If a test left it True, a later New or Exit would raise a save
        ' prompt that the later test never answers.
        gDefine.m_dirty = False
    End Sub

    ''' <summary>Writes lines Shift_JIS to a file of this class's temporary folder and returns its path.</summary>
    Private Shared Function WriteFile(strName As String, lines As IEnumerable(Of String)) As String
        ' CreateDirectory also returns an existing folder. All files share one folder, so a second
        ' call with the same name overwrites the first file.
        Dim strPath As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "FileJobTests")).FullName, strName)
        File.WriteAllLines(strPath, lines, Text.Encoding.GetEncoding("shift_jis"))
        Return strPath
    End Function

    ''' <summary>The first column's section of an import file: CSIZE|MCST|BPNAME.</summary>
    Private Const SECTION1 As String = "B,300,300,9,9|BCR295,295|PS-300-4-24"

    ''' <summary>
    ''' An import file of strApp: columns strName1.. on X strLabel1.., Y1; long-term N = nN, seismic M = 40;
    ''' the columns after the first of strSection2 (CSIZE|MCST|BPNAME).
    ''' </summary>
    Private Shared Function ImportFile(strApp As String, nColumns As Integer, Optional nN As Integer = 300, Optional strName As String = "C",
                                       Optional strLabel As String = "X", Optional strHead As String = "UNIT,1",
                                       Optional strSection2 As String = SECTION1) As String
        ' The header is APP, title, unit line, concrete strength (MCON,24 becomes dFcValue 24),
        ' three X labels and one Y label. Passing strHead "UNIT,2" makes the import refuse the
        ' file as non-SI.
        Dim lines As New List(Of String) From {"APP," & strApp, "TITLE,工事A", strHead, "MCON,24", "BPANX," & strLabel & "1," & strLabel & "2," & strLabel & "3", "BPANY,Y1"}
        For i As Integer = 1 To nColumns
            ' Column 1 always takes SECTION1, so strSection2 changes only the columns after it.
            ' That gives the judgement test two different columns.
            Dim sec() As String = If(i = 1, SECTION1, strSection2).Split("|"c)
            ' Column i sits on X mark i and Y mark 1 and is named strName & i, e.g. C2 for i = 2.
            ' Long-term moment 10 plus seismic 40 gives the short-term 50 that the import test
            ' reads back.
            lines.AddRange({"CAXIS," & i & ",1", "CNAME," & strName & i, "CSIZE," & sec(0), "MCST," & sec(1), "BPNAME," & sec(2),
                            "BPLL," & nN & ",10,5,10,5", "BPEXL,0,40,30,40,30", "BPEXR,0,-40,-30,-40,-30", "BPEYL,0,40,30,40,30", "BPEYR,0,-40,-30,-40,-30", ""})
        Next
        ' The name is fixed, so each call replaces the earlier import.csv. The path is handed to
        ' the dialog answer before the next file is written.
        Return WriteFile("import.csv", lines)
    End Function

    ''' <summary>A project file of one column C1 on X1/Y1.</summary>
    Private Shared Function ProjectFile(strVersion As String) As String
        ' Version 3.6 opens and 3.7 is refused, so the version is the only part that changes.
        Dim lines As New List(Of String) From {"[FileInfo]", "FileDate=2024/04/01", "[File Version]", "FileVersion=" & strVersion, "[Baseplate Info]", "EntryCounter=1"}
        For Each s As String In {"PillarName=C1", "XMark=1", "YMark=1", "PillarModel=□-300x300x9", "PillarMaterial=BCR295", "NCBaseModel=PS-300-4-24", "CalcMode=0",
                                 "ColumnGroup=", "RCPillarSize=600", "RCPillarMinimumSize=550", "ReinforcementRadius=22", "ReinforcementNumberX=4", "ReinforcementNumberY=4",
                                 "ReinforcementMaterial=SD345", "HoopRadius=13", "HoopNumberX=2", "HoopNumberY=2", "HoopMaterial=SD295", "HoopPitch=100", "NLx=300", "MSx=40"}
            ' Replace turns "PillarName=C1" into "PillarName[1]=C1", the entry-1 key form. Each
            ' string holds one "=", and an empty value such as ColumnGroup stays empty.
            lines.Add(s.Replace("=", "[1]="))
        Next
        Return WriteFile("project.ncp", lines)
    End Function

    Private Shared Function Scalar(strSQL As String) As String
        ' Appending "" makes the scalar a String, and a Nothing result becomes "". Assertions can
        ' then compare plain strings.
        Return mdlDB.execSQLScalar(strSQL) & ""
    End Function

    ''' <summary>Runs a menu handler of the main window.</summary>
    Private Shared Sub Menu(frm As frmMain, strHandler As String)
        ' The handler is reached by name through TestApp.Invoke, with the window as sender and
        ' empty event args, as a menu click would pass.
        TestApp.Invoke(frm, strHandler, frm, EventArgs.Empty)
    End Sub

    ''' <summary>Imports a file through the menu, taking the import options as they come (or answering the step given).</summary>
    Private Sub Import(frm As frmMain, strFile As String, Optional st As Object = Nothing)
        ' With no step given, the options dialog is closed with OK. A refused file shows a message
        ' box instead, so callers pass DialogResult.OK for it.
        m_answers.Answer(strFile, If(st, ImportOK))
        Menu(frm, "mnuFileImport_Click")
    End Sub

    Private Sub Open(frm As frmMain, strFile As String)
        ' Opening shows only the file dialog, so a single answer is enough.
        m_answers.Answer(strFile)
        Menu(frm, "mnuFileOpen_Click")
    End Sub

    <Theory>
    <InlineData("BUS-5 Ver.5.1")>
    <InlineData("BUILD.一貫 Ver.2")>
    Public Sub ImportReadsColumnsStressesAndLabels(strApp As String)
        Dim frm = TestApp.Show()
        Import(frm, ImportFile(strApp, 2))
        Assert.Empty(m_answers.Msgs)
        Assert.True(gDefine.m_bDataLoaded)
        Assert.Equal(2, frm.dgvColumnList.RowCount)
        ' Name, X label and column group of the second column are all read from the query, which
        ' joins labels and groups to the pillar list.
        Assert.Equal({"C2", "X2", "赤1.C2引"}, {Scalar("SELECT PillarName FROM q_PillarList WHERE XMark = 2"), Scalar("SELECT MarkLabelX FROM q_PillarList WHERE XMark = 2"),
                                              Scalar("SELECT ColumnGroup FROM q_PillarList WHERE XMark = 2")})
        Assert.Equal("工事A", Scalar("SELECT ArticleName FROM Tm_CommonInfo"))
        Assert.Equal(24, gDefine.m_Env.dFcValue)
        ' short = long + seismic
        Assert.Equal({"300", "50"}, {Scalar("SELECT X_AxialStressLong FROM Tm_StrengthCaluculationSI WHERE ManagementID = 2"),
                                     Scalar("SELECT X_MomentStressShort FROM Tm_StrengthCaluculationSI WHERE ManagementID = 2")})
        ' A fresh import counts as unchanged.
        Assert.False(gDefine.m_dirty)
    End Sub

    ''' <summary>The list right after an import judges each column as a click on it does (grouping rebuilds the bars first).</summary>
    <Fact>
    Public Sub ImportJudgesEveryColumnAsAClickOnItDoes()
        Dim frm = TestApp.Show()
        Import(frm, ImportFile("BUS-5", 2, strSection2:="B,400,400,16,16|BCP325,325|PK-400-8-30"))
        ' This is a lambda, so the same grid cells (columns 11 to 14 of both rows, joined by "/")
        ' can be read before and after the rows are selected again.
        Dim results = Function() Enumerable.Range(0, 2).Select(Function(r) String.Join("/", Enumerable.Range(11, 4).Select(Function(c) frm.dgvColumnList(c, r).Value))).ToArray()
        Dim strShown() As String = results()
        ' Selecting row 1 and then row 0 recomputes each column as a click does. The judgements
        ' must come out equal to those shown right after the import.
        TestApp.Invoke(frm, "changeDGVColumnListRow", 1, False)
        TestApp.Invoke(frm, "changeDGVColumnListRow", 0, False)
        Assert.Equal(strShown, results())
    End Sub

    <Fact>
    Public Sub ImportRefusesUnknownProgramAndNonSIUnits()
        Dim frm = TestApp.Show()
        ' An unknown program gets a message box rather than the options dialog, so OK answers that
        ' box.
        Import(frm, ImportFile("OTHER-1", 1), DialogResult.OK)
        Assert.Equal({"選択されたファイルは一貫構造計算ソフトから出力されたファイルの形式ではありません。"}, m_answers.Msgs)
        Assert.False(gDefine.m_bDataLoaded)

        Import(frm, ImportFile("BUS-5", 1, strHead:="UNIT,2"))
        Assert.Equal({"SI単位系でエクスポートして下さい。"}, m_answers.Msgs)
        ' Val turns the count into a Double so it compares with 0.0. The refused import leaves no
        ' pillar rows.
        Assert.Equal(0.0, Val(Scalar("SELECT COUNT(*) FROM Tm_PillarList")))
        Assert.False(gDefine.m_bDataLoaded)
    End Sub

    <Fact>
    Public Sub OpenShowsTheFileAndRefusesNewerVersions()
        Dim frm = TestApp.Show()
        Dim strFile = ProjectFile("3.6")
        Open(frm, strFile)
        Assert.Empty(m_answers.Msgs)
        ' Grid column 5 shows the pillar name.
        Assert.Equal("C1", frm.dgvColumnList.Item(5, 0).Value)
        Assert.Equal(strFile, gDefine.m_strFullPathName)
        Assert.True(gDefine.m_bDataLoaded)

        ' A refused newer file also clears the document that was open before, as the empty pillar
        ' table shows.
        Open(frm, ProjectFile("3.7"))
        Assert.Equal({"このバージョンでは読めません。新しいバージョンにアップデートして下さい。"}, m_answers.Msgs)
        Assert.False(gDefine.m_bDataLoaded)
        Assert.Equal(0.0, Val(Scalar("SELECT COUNT(*) FROM Tm_PillarList")))
    End Sub

    <Fact>
    Public Sub SaveWritesTheProjectFileAndAddsItsExtension()
        Dim frm = TestApp.Show()
        Open(frm, ProjectFile("3.6"))
        gDefine.m_dirty = True
        ' No extension is given, so the handler must add .ncp. Deleting any leftover file first
        ' keeps an old file from passing the check.
        Dim strFile = Path.Combine(Path.GetTempPath(), "FileJobTests", "saved")
        File.Delete(strFile & ".ncp")
        m_answers.Answer(strFile)
        Menu(frm, "mnuFileSave_Click")
        Dim lines() As String = File.ReadAllLines(strFile & ".ncp", Text.Encoding.GetEncoding("shift_jis"))
        ' The writer puts spaces around "=" in the version line, unlike the file that was read.
        Assert.Contains("FileVersion = 3.6", lines)
        Assert.Contains("NCBaseModel[1]=PS-300-4-24", lines)
        Assert.False(gDefine.m_dirty)
        Assert.Contains("-[saved.ncp]", frm.Text)

        gDefine.m_dirty = True
        ' An explicit .txt extension is refused. Nothing is written and the document stays dirty.
        m_answers.Answer(strFile & ".txt")
        Menu(frm, "mnuFileSave_Click")
        Assert.Equal({"拡張子[.txt]はNCBaseP柱脚検定プログラムのデータではありません。"}, m_answers.Msgs)
        Assert.False(File.Exists(strFile & ".txt"))
        Assert.True(gDefine.m_dirty)
    End Sub

    <Fact>
    Public Sub NewAsksToSaveThenEmptiesTheDocument()
        Dim frm = TestApp.Show()
        Open(frm, ProjectFile("3.6"))
        gDefine.m_dirty = True
        ' Declining the save prompt lets New go on without writing.
        m_answers.Answer(DialogResult.No)
        Menu(frm, "mnuFileNew_Click")
        Assert.Equal({"[project.ncp]への変更内容を保存しますか？"}, m_answers.Msgs)
        Assert.Equal(0.0, Val(Scalar("SELECT COUNT(*) FROM Tm_PillarList")))
        Assert.Equal("", gDefine.m_strFullPathName)
        Assert.Equal(TestApp.Field(frm, "g_AppNameWithVersion"), frm.Text)
    End Sub

    <Fact>
    Public Sub OverwriteStressesOnlyKeepsNames()
        Dim frm = TestApp.Show()
        Import(frm, ImportFile("BUS-5", 2))
        ' The stress-only overwrite first asks for confirmation (OK) and then for the file: 500
        ' instead of 300, names K instead of C.
        m_answers.Answer(DialogResult.OK, ImportFile("BUS-5", 2, 500, "K"))
        Menu(frm, "mnuFileImportStressOnly_Click")
        Assert.Equal({"現在の検定条件に応力のみをインポートし上書きします。"}, m_answers.Msgs)
        ' The highest ManagementID stays 2 in both stress tables, so rows are overwritten in
        ' place, not appended.
        Assert.Equal({"2", "2"}, {Scalar("SELECT MAX(ManagementID) FROM Tm_StrengthCaluculationSI"), Scalar("SELECT MAX(ManagementID) FROM Tm_StrengthCaluculationSI2")})
        Assert.Equal("500", Scalar("SELECT X_AxialStressLong FROM Tm_StrengthCaluculationSI WHERE ManagementID = 2"))
        Assert.Equal("C2", Scalar("SELECT PillarName FROM Tm_PillarList WHERE XMark = 2"))
        Assert.True(gDefine.m_dirty)

        ' Three columns against the two loaded ones are refused, and the earlier 500 stays.
        m_answers.Answer(DialogResult.OK, ImportFile("BUS-5", 3, 700))
        Menu(frm, "mnuFileImportStressOnly_Click")
        Assert.Equal("インポートする応力の数が正しくありません。", m_answers.Msgs.Last())
        Assert.Equal("500", Scalar("SELECT X_AxialStressLong FROM Tm_StrengthCaluculationSI WHERE ManagementID = 2"))
    End Sub

    <Fact>
    Public Sub OverwriteStressesNamesAndLabels()
        Dim frm = TestApp.Show()
        Import(frm, ImportFile("BUS-5", 2))
        ' The overwrite dialog is answered with its OK button. Names become K and X labels become
        ' L, so column 2 reads K2 and L2.
        m_answers.Answer(New Action(Of Form)(Sub(f) DirectCast(f, frmOverLoad).btnOK.PerformClick()), ImportFile("BUS-5", 2, 500, "K", "L"))
        Menu(frm, "mnuFileImportStressPlus_Click")
        Assert.Empty(m_answers.Msgs)
        Assert.Equal({"K2", "L2", "赤1.K2引"}, {Scalar("SELECT PillarName FROM q_PillarList WHERE XMark = 2"), Scalar("SELECT MarkLabelX FROM q_PillarList WHERE XMark = 2"),
                                              Scalar("SELECT ColumnGroup FROM q_PillarList WHERE XMark = 2")})
        Assert.Equal("500", Scalar("SELECT X_AxialStressLong FROM Tm_StrengthCaluculationSI WHERE ManagementID = 2"))
    End Sub

    ''' <summary>Presses or releases Shift on the X display and lets the window take the key event.</summary>
    Private Shared Sub Shift(frm As frmMain, strAction As String)
        ' xdotool first moves the pointer into the window and then presses or releases a real
        ' Shift key on the X display. WaitForExit makes the key state settle before the message
        ' pump below runs.
        Process.Start("xdotool", "mousemove " & (frm.Left + 300) & " " & (frm.Top + 300) & " " & strAction & " shift").WaitForExit()
        ' Ten rounds of about 20 ms each pump pending messages, so the window takes the key event
        ' before the caller goes on.
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveClosesTheDatabaseAndWithShiftClearsTheCache()
        Dim frm = TestApp.Show()
        ' Reflection reads the non-public shared field g_cn of mdlDB, so the test can check
        ' whether the connection was closed.
        Dim cn As Object = GetType(mdlDB).GetField("g_cn", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        ' Handlers run in the order they were added. This one runs after the window's own closing
        ' handler and cancels the close, so the shared window outlives the test.
        Dim keep As FormClosingEventHandler = Sub(s, e) e.Cancel = True ' after the program's own handler: the shared window stays open
        AddHandler frm.FormClosing, keep
        Try
            gDefine.m_dirty = True
            m_answers.Answer(DialogResult.No)
            Menu(frm, "mnuFileExit_Click")
            Assert.EndsWith("]への変更内容を保存しますか？", m_answers.Msgs.Single())
            Assert.False(TestApp.Field(cn, "IsOpen"))
            ' The database file must survive a plain exit. Backslashes become slashes for this
            ' platform's file paths.
            Assert.True(File.Exists(gSolutionCommon.m_strRomingDBPath.Replace("\", "/")))

            ' The first exit closed the database, so it is opened again before the Shift exit.
            frm.initNCBaseDB()
            gDefine.m_dirty = False
            Shift(frm, "keydown")
            m_answers.Answer(DialogResult.OK)
            Menu(frm, "tsbExit_Click")
            Assert.Equal({"キャッシュ[" & gSolutionCommon.m_strRomingDir & "]を削除して終了します。"}, m_answers.Msgs)
            ' Exiting with Shift held deletes the whole cache directory named in the message.
            Assert.False(Directory.Exists(gSolutionCommon.m_strRomingDir.Replace("\", "/")))
        Finally
            ' Shift is released and the closing handler removed even when an assertion failed. The
            ' two calls that follow bring the database back for the tests after this one.
            Shift(frm, "keyup")
            RemoveHandler frm.FormClosing, keep
            TestApp.Invoke(frm, "installerDBUpdateCheck")
            frm.initNCBaseDB()
        End Try
    End Sub
End Class
