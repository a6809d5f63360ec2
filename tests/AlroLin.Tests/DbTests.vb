Imports AlroLin
Imports System.Data

''' <summary>The working tables in NcP3-data.mdb (built from the shipped SQL) through mdlDB and the Jet stand-in.</summary>
Public Class DbTests
    ''' <summary>
    ''' Each call fills a fresh DataTable through the shared data adapter.
    ''' </summary>
    Private Shared Function Query(ByVal strSQL As String) As DataTable
        Dim dt As DataTable = Nothing
        mdlDB.getDataTable(dt, gDefine.m_da, "t", strSQL)
        Return dt
    End Function

    ''' <summary>
    ''' Callers may pass a table name followed by a WHERE clause; Val turns the scalar into a
    ''' number.
    ''' </summary>
    Private Shared Function Count(ByVal strTable As String) As Integer
        Return Val(mdlDB.execSQLScalar("SELECT COUNT(*) FROM " & strTable))
    End Function

    ''' <summary>Two columns as Open writes them: C2 on X2/Y1 first, then C1 on X1/Y1 (jut-out 5 cm), with stresses.</summary>
    Private Shared Function AddColumns(ByVal frm As frmMain) As DataTable
        Dim p(1) As gDefine.pTypePillar
        Dim s(1) As gDefine.pPillarStress
        For i As Integer = 0 To 1
            ' Each structure is initialized before its fields are set.
            p(i).initialize()
            ' i = 0 gives C2 on X2 with no jut-out, and i = 1 gives C1 on X1 with jut-out 5; their
            ' stresses are NL 100 and 101 and ML 20 and 21.
            p(i).strPillarName = "C" & (2 - i)
            p(i).strXMark = (2 - i).ToString
            p(i).strYMark = "1"
            p(i).strPillarModel = "□-300x300x12"
            p(i).strPillarMaterial = "BCR295"
            p(i).strNCBaseModel = "PS-300-4-24"
            p(i).strReinforcementRadius = "19"
            p(i).strReinforcementMaterial = "SD345"
            p(i).nReinforcementNumberX = 4
            p(i).nReinforcementNumberY = 4
            p(i).nHoopNumberX = 2
            p(i).nHoopNumberY = 2
            p(i).strHoopMaterial = "SD295"
            p(i).strHoopRadius = "13"
            p(i).strHoopPitch = "100"
            p(i).dPillarSize = 600
            p(i).nJutOutLength = 5 * i
            s(i).PedestalX.NL = 100 + i
            s(i).PedestalY.ML = 20 + i
        Next
        ' Columns are stored in array order, so C2 gets ID 1 and C1 gets ID 2, and
        ' insertDBStrengthAll then writes s(0) and s(1) under those IDs (C1's NL is 101).
        TestApp.Invoke(frm, "makePillarListbyOpen", p, False)
        TestApp.Invoke(frm, "insertDBStrengthAll", s)
        Return Query("SELECT * FROM Tm_PillarList ORDER BY ManagementID")
    End Function

    ''' <summary>Answers the next message box with Yes (Delete asks before it deletes).</summary>
    Private Shared Sub AnswerYes()
        ' The Timer ticks only while a message loop runs, such as the one inside the message box;
        ' the first modal form found gets Yes, and the timer stops.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.Modal Then
                                        tm.Stop()
                                        f.DialogResult = DialogResult.Yes
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    <Fact>
    Public Sub NewDocumentEmptiesWorkingTables()
        AddColumns(TestApp.Main())
        mdlDB.execSQL("INSERT INTO Tm_CommonInfo (ArticleName) VALUES ('a')")
        ' A second Main starts a new document: the working tables are emptied, while
        ' Tm_KeyplanLabel still holds 400 rows.
        TestApp.Main()
        For Each strTable In {"Tm_PillarList", "Tm_StrengthCaluculationSI", "Tm_StrengthCaluculationSI2", "Tm_CommonInfo"}
            Assert.Equal(0, Count(strTable))
        Next
        Assert.Equal(400, Count("Tm_KeyplanLabel"))
    End Sub

    <Fact>
    Public Sub ColumnListReadsQueryInGridOrder()
        Dim frm = TestApp.Main()
        AddColumns(frm)
        frm.showDGVColumnListFromDBPillarList()
        Dim dt As DataTable = DirectCast(DirectCast(frm.dgvColumnList.DataSource, BindingSource).DataSource, DataTable)
        ' C2 was stored first, with ID 1, but row 0 of the list is C1 on X1, with No 2.
        Assert.Equal({"2", "1"}, {dt.Rows(0)("No").ToString, dt.Rows(1)("No").ToString})
        Assert.Equal("C1", dt.Rows(0)("柱符号"))
        Assert.Equal({"1", "2"}, {dt.Rows(0)("Xラベル"), dt.Rows(1)("Xラベル")})
        ' Column 16 shows a jut-out of 5 as "5" and a jut-out of 0 as empty.
        Assert.Equal({"5", ""}, {dt.Rows(0)(16), dt.Rows(1)(16)})
    End Sub

    <Fact>
    Public Sub HoopPitch100ThenHandbookRestoresCatalog()
        Dim frm = TestApp.Main()
        Assert.True(TestApp.Invoke(frm, "chkHoopHandbook"))
        ' With every catalog pitch set to 100 the handbook check fails, and the count shows that
        ' no row differs from 100.
        TestApp.Invoke(frm, "setHoopPitch100")
        Assert.False(TestApp.Invoke(frm, "chkHoopHandbook"))
        Assert.Equal(0, Count("T_StandardCombinationP_R1 WHERE HoopPitchComp <> 100 OR HoopPitchPull <> 100"))
        TestApp.Invoke(frm, "setHoopPitchHandBook")
        Assert.True(TestApp.Invoke(frm, "chkHoopHandbook"))
    End Sub

    <Fact>
    Public Sub SaveThenOpenGivesSameColumns()
        Dim frm = TestApp.Main()
        Dim dtBefore = AddColumns(frm)
        Dim strPath = Path.Combine(Path.GetTempPath(), "DbTests.ncp")
        Assert.True(frm.writeCalreLinData(strPath))
        ' The document is cleared before reopening, so the rows come only from the saved file.
        TestApp.Invoke(frm, "initNCBaseDocument", False)
        Assert.True(TestApp.Invoke(frm, "NCBaseFileOpen", strPath))
        Dim dtAfter = Query("SELECT * FROM Tm_PillarList ORDER BY ManagementID")
        Assert.Equal(2, dtAfter.Rows.Count)
        For i As Integer = 0 To 1
            ' Whole rows are compared, IDs included, so the reopened columns keep their IDs.
            Assert.Equal(dtBefore.Rows(i).ItemArray, dtAfter.Rows(i).ItemArray)
        Next
        Assert.Equal("101", mdlDB.execSQLScalar("SELECT X_AxialStressLong FROM Tm_StrengthCaluculationSI WHERE ManagementID = 2"))
    End Sub

    <Fact>
    Public Sub CopyThenDeleteColumn()
        Dim frm = TestApp.Main()
        AddColumns(frm)
        frm.showDGVColumnListFromDBPillarList()
        ' Row 0 is C1 (ID 2), which is copied in edit mode.
        TestApp.Invoke(frm, "changeDGVColumnListRow", 0, False)
        TestApp.Invoke(frm, "ColumnEditSTART")
        TestApp.Invoke(frm, "mnuEditColumnCopy_Click", Nothing, EventArgs.Empty)
        ' The copy takes ID 3 with C1's name, label and stress 101, plus one row in the second
        ' stress table.
        Dim dt = Query("SELECT * FROM q_PillarList WHERE ManagementID = 3")
        Assert.Equal({"C1", "1"}, {dt.Rows(0)("PillarName"), dt.Rows(0)("MarkLabelX")})
        Assert.Equal("101", mdlDB.execSQLScalar("SELECT X_AxialStressLong FROM Tm_StrengthCaluculationSI WHERE ManagementID = 3"))
        Assert.Equal(1, Count("Tm_StrengthCaluculationSI2 WHERE ManagementID = 3"))

        Dim nRows As Integer = frm.dgvColumnList.Rows.Count
        frm.dgvColumnList.ClearSelection() ' Mono keeps the earlier row selected beside the new one
        ' Row 2 is the copy.
        TestApp.Invoke(frm, "changeDGVColumnListRow", 2, True)
        ' Armed before the delete, because the delete call blocks in its question until the timer
        ' answers.
        AnswerYes()
        TestApp.Invoke(frm, "mnuEditColumnDelete_Click", Nothing, EventArgs.Empty)
        Assert.Equal(nRows - 1, frm.dgvColumnList.Rows.Count)
        For Each strTable In {"Tm_PillarList", "Tm_StrengthCaluculationSI", "Tm_StrengthCaluculationSI2"}
            Assert.Equal(0, Count(strTable & " WHERE ManagementID = 3"))
        Next
        Assert.Equal(2, Count("Tm_PillarList"))
    End Sub

    <Fact>
    Public Sub ReaderOnAFailingQueryShowsTheErrorAndReturnsNothing()
        TestApp.Main()
        Using answers As New ModalAnswers
            answers.Answer(DialogResult.OK)
            ' A failing query returns Nothing and shows exactly one error message.
            Assert.Null(mdlDB.execSQLReader("SELECT * FROM NoSuchTable"))
            Assert.Single(answers.Msgs)
        End Using
    End Sub
End Class
