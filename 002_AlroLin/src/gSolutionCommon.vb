' Holds the program's shared file locations and two small helpers. Module fields are initialised
' in the order they are written, so each path is built from the fields above it. Those paths are
' the executable's folder, per-product folders under the user's ApplicationData, the database and
' ini paths, and a Jet OLE DB connection string. That string points at the ApplicationData copy of
' the database, not the one beside the executable. licenseCheck looks for the m_strLicpath file in
' the executable folder and in each of the four product folders.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection

Module gSolutionCommon
    Public m_strLicpath As String = "htapcil.chu"
    Private strDBName As String = "NcP3-data.mdb"
    Private strProductName As String = "AlroLin"
    Private strProductName_Ex2 As String = "NCBaseEx2"
    Private strProductName_P As String = "NCBaseP"
    Private strProductName_P2 As String = "NCBaseP2"
    Private strApplicationData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Public m_strCurrentDir As String = Path.GetDirectoryName([Assembly].GetExecutingAssembly().Location)
    Public m_strRomingDir As String = strApplicationData & "\" & strProductName
    Public m_strRomingDir_Ex2 As String = strApplicationData & "\" & strProductName_Ex2
    Public m_strRomingDir_P As String = strApplicationData & "\" & strProductName_P
    Public m_strRomingDir_P2 As String = strApplicationData & "\" & strProductName_P2
    Public m_strCurrentDBPath As String = m_strCurrentDir & "\" & strDBName
    Public m_strRomingDBPath As String = m_strRomingDir & "\" & strDBName
    Public m_strIniPath As String = m_strRomingDir & "\AlroLin.ini"
    Public m_sConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_strRomingDBPath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

    ''' <summary>
    ''' CStr turns Nothing into an empty string, and File.Exists returns False for that, as it does
    ''' for any invalid path, instead of throwing.
    ''' </summary>
    Function fileExists(ByVal strFilename As Object) As Boolean
        Return File.Exists(CStr(strFilename))
    End Function

    ''' <summary>
    ''' Opens a document or web page in the program set for it, as the Windows shell does; on
    ''' Unix the name goes to xdg-open.
    ''' </summary>
    Function shellOpen(ByVal strName As String) As Process
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Wrapping the name in quotes keeps a path containing spaces as a single argument to
            ' xdg-open.
            Return Process.Start(New ProcessStartInfo("xdg-open", """" & strName & """") With {.UseShellExecute = False})
        End If
        Return Process.Start(strName)
    End Function

    '/////////////////////////////////////////////////////////////////////////////////
    '機能：ライセンスファイルの有無をチェック
    '///////////////////////////////////////////////////////////////////////////////

    Function licenseCheck() As Boolean
        '　機能：ライセンスファイルの有無をチェック
        '　引数：なし
        '　返値：True(存在する）/False(存在しない)

        licenseCheck = True

        ' Or evaluates all five checks even after a match, so every folder is probed; any single
        ' hit gives True.
        If fileExists(m_strCurrentDir & "\" & m_strLicpath) Or
            fileExists(m_strRomingDir & "\" & m_strLicpath) Or
            fileExists(m_strRomingDir_Ex2 & "\" & m_strLicpath) Or
            fileExists(m_strRomingDir_P & "\" & m_strLicpath) Or
            fileExists(m_strRomingDir_P2 & "\" & m_strLicpath) Then
            licenseCheck = True
        Else
            licenseCheck = False
        End If

    End Function
End Module
