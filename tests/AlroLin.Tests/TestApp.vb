Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts AlroLin's main window the way DoInitApp does after its licence check (the check itself
''' stays in force and is not passed: tests begin behind it).
''' </summary>
Friend Module TestApp
    Private m_frm As AlroLin.frmMain

    ''' <summary>Calls a private member of the main window (or of another form or module instance).</summary>
    Friend Function Invoke(ByVal obj As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf obj Is Type, DirectCast(obj, Type), obj.GetType())
        Dim target As Object = If(TypeOf obj Is Type, Nothing, obj)
        Return t.InvokeMember(strName, BindingFlags.InvokeMethod Or BindingFlags.Public Or BindingFlags.NonPublic Or
                              BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.OptionalParamBinding, Nothing, target, args)
    End Function

    ''' <summary>Reads a private field, constant or property of the main window (or of another form).</summary>
    Friend Function Field(ByVal obj As Object, ByVal strName As String) As Object
        Const flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
        Dim f As FieldInfo = obj.GetType().GetField(strName, flags)
        If f IsNot Nothing Then Return f.GetValue(obj)
        Return obj.GetType().GetProperty(strName, flags).GetValue(obj)
    End Function

    ''' <summary>
    ''' The program's main window, started once per test run and then reset to a new document for
    ''' each caller.
    ''' </summary>
    Friend Function Main() As AlroLin.frmMain
        If m_frm Is Nothing Then
            Environment.SetEnvironmentVariable("MONO_IOMAP", "all")
            m_frm = AlroLin.My.MyProject.Forms.frmMain
            With m_frm
                ' DoInitApp, after licenseCheck
                Invoke(m_frm, "initSetup")
                Invoke(m_frm, "installerDBUpdateCheck")
                Dim nClm() As Integer = Field(m_frm, "g_nGraphListClm")
                nClm(1) = 18
                nClm(2) = Field(m_frm, "C_CLMRESRC_B")
                AlroLin.gDefine.m_fc = New AlroLin.fzFunc
                AlroLin.gCommon.initHashTable()
                .dgvColumnList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .dgvColumnList.MultiSelect = False
                .dgvColumnList.ReadOnly = True
                For Each strGin In {"ginNCBase|picNCBaseGraph", "ginPillar|picPillarGraph", "ginPlan|picPillarPlan"}
                    Dim s() As String = strGin.Split("|"c)
                    Dim gin As Object = Field(m_frm, s(0))
                    AlroLin.gCommon.initGraph(gin, Field(m_frm, s(1)))
                    m_frm.GetType().GetField(s(0), BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(m_frm, gin)
                Next
                .Text = Field(m_frm, "g_AppNameWithVersion")
                AlroLin.gDefine.m_TwipsPerPixelX = 15
                AlroLin.gDefine.m_TwipsPerPixelY = 15
                AlroLin.gDefine.m_dDpi = 96
                Invoke(m_frm, "initfrmMain")
                .initNCBaseDB()
                AlroLin.gDefine.dblZoomRatio = 1
            End With
        End If
        ' State that a fresh start has and a new document keeps from the test before.
        AlroLin.gDefine.m_dirty = False
        m_frm.GetType().GetField("g_nRowNow", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(m_frm, 0)
        Invoke(m_frm, "initNCBaseDocument", False)
        Invoke(m_frm, "setDispHoopPitch", Invoke(m_frm, "chkHoopHandbook"))
        Invoke(m_frm, "setDispSetCorT", Field(m_frm, "m_bSepCorT"))
        AlroLin.gDefine.m_bShownForm = True
        m_frm.btnVBrace.Visible = False
        Invoke(m_frm, "enableColumnEdit", 0)
        Return m_frm
    End Function

    ''' <summary>
    ''' Shows the started main window for a try or a test. Its Load handler (DoInitApp, which
    ''' begins with the licence check) is taken off first, since Main() has done the rest.
    ''' </summary>
    Friend Function Show() As AlroLin.frmMain
        Dim frm As AlroLin.frmMain = Main()
        If Not frm.Visible Then
            Dim key As Object = GetType(Form).GetField("LoadEvent", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
            Dim events As System.ComponentModel.EventHandlerList = GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
            events.RemoveHandler(key, events(key))
            frm.Show()
            Application.DoEvents()
        End If
        Return frm
    End Function

    ''' <summary>Runs act on the dialog of type T once the caller's modal loop shows it.</summary>
    Friend Sub OnShown(Of T As Form)(ByVal act As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Exit Sub
                                tm.Stop()
                                act(f)
                            End Sub
        tm.Start()
    End Sub
End Module
