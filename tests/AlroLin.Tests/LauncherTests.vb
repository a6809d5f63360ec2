Imports System.Diagnostics

''' <summary>
''' The launcher's jobs. Its load handler ends the program without a licence, so these start
''' behind it: the form is made but not loaded, and its handlers are called as its controls do.
''' </summary>
Public Class LauncherTests
    ''' <summary>
    ''' Calls the private handler by name through TestApp.Invoke with the form as sender and
    ''' EventArgs.Empty, the arguments a control's Click passes. The form is never shown, so its
    ''' Load handler never runs.
    ''' </summary>
    Private Shared Sub Click(ByVal frm As Form, ByVal strHandler As String)
        TestApp.Invoke(frm, strHandler, frm, EventArgs.Empty)
    End Sub

    ''' <summary>A recording xdg-open first on PATH; returns the file its arguments go to.</summary>
    Friend Shared Function FakeViewer() As String
        ' Each call gets its own directory, named with a new GUID in "N" form, so logs from
        ' repeated calls in one run never mix.
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "viewer-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        Dim strLog As String = Path.Combine(strDir, "log")
        ' The script appends all its arguments as one line per call to the log, so each opened
        ' file or URL becomes one line.
        File.WriteAllText(Path.Combine(strDir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & strLog & "'" & vbLf)
        ' Waits for chmod to finish, so the script is executable before any handler looks up
        ' xdg-open.
        Process.Start("chmod", "+x " & Path.Combine(strDir, "xdg-open")).WaitForExit()
        ' The directory is put first so this script is found before the system's xdg-open. The
        ' change lasts for the rest of the process, so later tests in the run also reach the
        ' recording script.
        Environment.SetEnvironmentVariable("PATH", strDir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return strLog
    End Function

    ''' <summary>
    ''' Polls up to 100 times, 50 ms apart (about 5 s), until the log has at least nCount lines.
    ''' After the loop it returns whatever is there, so a short log fails in the caller's assertion,
    ''' and a log that never appeared makes ReadAllLines throw.
    ''' </summary>
    Friend Shared Function WaitLines(ByVal strLog As String, ByVal nCount As Integer) As String()
        For i As Integer = 1 To 100
            If File.Exists(strLog) AndAlso File.ReadAllLines(strLog).Length >= nCount Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Return File.ReadAllLines(strLog)
    End Function

    <Fact>
    Public Sub VersionBoxShowsTheBuildsProductValues()
        Using frm As New laucher.frmVersion
            frm.Show()
            Assert.Equal("AlroLin のバージョン情報", frm.Text)
            ' The label shows the product name and version that the build put into the assembly.
            Assert.Equal("AlroLinVersion 3.6.0", frm.lblVersion.Text)
            Assert.Equal("AlroLin", frm.lblCompany.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ManualHistoryAndWebPageGoToTheViewer()
        Dim strLog As String = FakeViewer()
        Using frm As New laucher.frmlaunchMain
            ' The label's text is the address its click handler passes on, so a local URL is set
            ' first.
            frm.lblURLInfomation.Text = "http://localhost/product/index.html"
            Click(frm, "btnManualP_Click")
            Click(frm, "mnuHelpUpdateHistry_Click")
            Click(frm, "lblURLInfomation_Click")
            ' Sorted ordinally because the viewer runs in a separate process and the lines may
            ' arrive in any order. Each of the three handlers must add exactly one line.
            Assert.Equal({"AlroLinマニュアル.pdf", "http://localhost/product/index.html", "更新履歴.txt"}, WaitLines(strLog, 3).OrderBy(Function(s) s, StringComparer.Ordinal))
        End Using
    End Sub

    <Fact>
    Public Sub StartButtonStartsAlroLinFromBesideTheLauncher()
        ' AlroLin.exe must sit in the same directory as the launcher assembly, because that is
        ' where the start button looks for it.
        Dim strExe As String = Path.Combine(Path.GetDirectoryName(GetType(laucher.frmlaunchMain).Assembly.Location), "AlroLin.exe")
        Assert.True(File.Exists(strExe))
        ' Process IDs taken before the click, so only a process that appears afterwards can count
        ' as the one started.
        Dim before As New HashSet(Of Integer)(Process.GetProcesses().Select(Function(p) p.Id))
        Dim frm As New laucher.frmlaunchMain
        Click(frm, "btnStartP2_Click")
        Dim started As Process = Nothing
        For i As Integer = 1 To 100
            ' Matches the full exe path in /proc/<pid>/cmdline. The check is repeated up to 100
            ' times at 50 ms, since the process may take a while to appear.
            started = Process.GetProcesses().FirstOrDefault(Function(p) Not before.Contains(p.Id) AndAlso
                File.Exists("/proc/" & p.Id & "/cmdline") AndAlso File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(strExe))
            If started IsNot Nothing Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.NotNull(started)
        ' Killed so the started program does not outlive the test.
        started.Kill()
        ' The start handler disposes the launcher after starting the program, so frm is not
        ' wrapped in Using.
        Assert.True(frm.IsDisposed)
    End Sub
End Class
