''' <summary>
''' Shows an About dialog. On load it fills a text box with a fixed block of contact and
''' certification text, then titles the window and fills the company and version labels from the
''' assembly metadata that Application exposes. The two fill steps do not depend on each other, so
''' their order in the Load handler does not matter. The OK button only closes the dialog.
''' </summary>
Public Class frmVersion
    Private Sub setInfomation()
        Dim strInfo As String

        ' The entries are joined with vbCrLf so each one shows on its own line, which only works
        ' if the text box is multiline.
        strInfo = _
 "建材部・営業グループ" & vbCrLf & _
 "  〒000-0000 東京都架空区見本町1-1" & vbCrLf & _
 "  TEL 000-000-0000(代表)  FAX 000-000-0001" & vbCrLf & vbCrLf & _
 "露出型弾性固定柱脚工法" & vbCrLf & _
 "国土交通大臣認定:" & vbCrLf & _
 "  ベースプレート　HBL385鋼板；" & vbCrLf & _
 "    国住指  第1211号、認定番号　MSTL-0131" & vbCrLf & _
 "  ベースプレート　HBL385鋼板；" & vbCrLf & _
 "    国住指  第1210号、認定番号　MSTL-0130" & vbCrLf & _
 "  ベースプレート　NBP490B（K-1000)；" & vbCrLf & _
 "    国住指　第3453号、認定番号　MSTL-0325" & vbCrLf & _
 "  ベースプレート　NBP490B；" & vbCrLf & _
 "    国住指　 第427号、認定番号　MSTL-0039" & vbCrLf & _
 "  アンカーボルトセット　NAB700；" & vbCrLf & _
 "    国住指　 第241号、認定番号　MSTL-0003" & vbCrLf & _
 "  アンカーボルトセット　NAB700（星田工場）；" & vbCrLf & _
 "    国住指　第3410号、認定番号　MSTL-0104" & vbCrLf & _
 "（財）ベターリビングﾞ評定：" & vbCrLf & _
 "  工法；" & vbCrLf & _
 "     CBL　SS007-14号　"
        txtinfomation.Text = strInfo
    End Sub

    Private Sub setVersion()
        Dim strVersion As String
        Dim strAppName As String
        Dim strCompany As String

        strVersion = Application.ProductVersion
        strAppName = Application.ProductName
        strCompany = Application.CompanyName

        Me.Text = strAppName & " のバージョン情報"

        lblCompany.Text = strCompany
        lblVersion.Text = strAppName & "Version " & strVersion
    End Sub

    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setInfomation()
        setVersion()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
