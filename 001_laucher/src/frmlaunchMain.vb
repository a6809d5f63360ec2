''' <summary>
''' Main launcher window. On load it appends the product version to the title, shows a product URL
''' as a clickable label, and ends the program if licenseCheck returns False. Its buttons and menu
''' items close the form, open the frmVersion dialog, pass a fixed document name to shellOpen, or
''' start the executable under m_strCurrentDir and then close the launcher. Programs and documents
''' take different routes: launchApp builds its own ProcessStartInfo, while documents go through
''' openAppFile to shellOpen.
''' </summary>
Public Class frmlaunchMain
    Private Sub exitCalreLin()
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        exitCalreLin()
    End Sub

    ''' <summary>
    ''' Starts strApp directly rather than through the shell, so it must be a path to an executable,
    ''' not a document. The launcher closes right after Process.Start returns and leaves the new
    ''' program running on its own. If Start throws, for example because the file is missing,
    ''' Me.Close is never reached.
    ''' </summary>
    Private Sub launchApp(ByVal strApp As String)
        Dim psi As System.Diagnostics.ProcessStartInfo

        psi = New System.Diagnostics.ProcessStartInfo

        With psi
            .FileName = strApp
            .Arguments = ""
            .CreateNoWindow = True
            .UseShellExecute = False
            .ErrorDialog = True
            .ErrorDialogParentHandle = Me.Handle
            .Verb = "Open"
            .WorkingDirectory = ""
            .WindowStyle = ProcessWindowStyle.Normal
            .WindowStyle = ProcessWindowStyle.Hidden
            .WindowStyle = ProcessWindowStyle.Minimized
            .WindowStyle = ProcessWindowStyle.Maximized
        End With
        'Process クラスを使ってプロセスを起動する
        Dim p As System.Diagnostics.Process = _
            System.Diagnostics.Process.Start(psi)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Thin wrapper over File.Exists. The parameter has no declared type, so the argument arrives
    ''' as Object and is converted when passed on.
    ''' </summary>
    Function fileExists(ByVal strFilename) As Boolean
        Return System.IO.File.Exists(strFilename)
    End Function

    Private Sub frmlaunchMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strName As String, strVersion As String
        lblURLInfomation.Text = "http://www.maker.example/product/index.html"

        strName = Application.ProductName
        strVersion = Application.ProductVersion
        Me.Text = Me.Text & " Ver." & strVersion


        ' End stops the whole application, not just this form, so when the check fails the main
        ' window is never shown.
        If licenseCheck() = False Then
            MsgBox("このプログラムはアップデートプログラムです。" & vbCrLf & "アンケートに回答してセットアッププログラムをダウンロードして下さい。", MsgBoxStyle.Information)
            End
        End If
    End Sub

    Private Sub lblURLInfomation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblURLInfomation.Click
        Dim strlblURLInfomation As String = lblURLInfomation.Text

        ' The URL opens in the default browser.
        shellOpen(strlblURLInfomation)
    End Sub

    Private Sub btnHelpExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpExit.Click
        exitCalreLin()
    End Sub

    Private Sub mnuHelpVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpVersion.Click
        ' Uses the default instance of frmVersion, and ShowDialog blocks this form until the About
        ' dialog closes.
        frmVersion.ShowDialog()
    End Sub

    Private Sub openAppFile(ByVal strFile As String)
        Dim p As System.Diagnostics.Process

        p = _
            shellOpen(strFile)
    End Sub

    Private Sub openUpdateHistry()
        Dim strFile As String

        ' The name carries no folder, unlike the path that btnStartP2_Click builds from
        ' m_strCurrentDir.
        strFile = "更新履歴.txt"
        openAppFile(strFile)
    End Sub

    Private Sub mnuHelpUpdateHistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpUpdateHistry.Click
        openUpdateHistry()
    End Sub

    Private Sub btnManualExRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnManualExBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnOldVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnManualP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualP.Click
        openManualP3()
    End Sub

    Private Sub openManualP3()
        Dim strFile As String

        strFile = "AlroLinマニュアル.pdf"
        openAppFile(strFile)
    End Sub

    Private Sub mnuHelpManualP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpManualP2.Click
        openManualP3()
    End Sub

    Private Sub btnStartP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartP2.Click
        ' Builds the full path from m_strCurrentDir so the launch does not depend on the working
        ' directory. launchApp then closes this form.
        launchApp(System.IO.Path.Combine(m_strCurrentDir, "AlroLin.exe"))
    End Sub
End Class
