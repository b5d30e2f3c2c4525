Imports System.Data.SqlClient
Imports Milaria.Business.Library
Imports System.EnterpriseServices
Imports System.Security.Cryptography

Imports Microsoft.Reporting.WinForms
Imports System.IO


''' <summary>
''' Gets a token for a user with a GET request to a configured URL and turns the reply into a string
''' prefixed with "true:" or "false:". The reply is read by the position of each pair, not by key
''' name.
''' </summary>
<JustInTimeActivation(True), Transaction(TransactionOption.NotSupported), EventTrackingEnabled(True)> _
Public Class Czz_Biz_Get_Token
    Inherits Czz_Biz_Select

    Private Const ucME As String = "@Milaria.Business.Czz_Biz_Get_Token]"
    Protected Overrides Sub Activate()
        MyBase.Activate()
        ' Set after the base activation, so this value is the one the instance keeps.
        SystemCode = "CUBECON"
    End Sub
    Public Function Get_Token(ByVal _UserID As String, ByVal _Employee As String) As String
        ' The "SsoTokenUrl" app setting wins when present, and the escaped user ID is added to its
        ' end.
        Dim vRequest As System.Net.HttpWebRequest = System.Net.WebRequest.Create(If(System.Configuration.ConfigurationManager.AppSettings("SsoTokenUrl"), "http://portal.example/ngw/approval/sso/token?id=") + Uri.EscapeDataString(_UserID))
        vRequest.Method = "GET"
        vRequest.ContentType = "application/x-www-form-urlencoded; charset=utf-8"
        Dim vReplace As String
        Using vResponse As System.Net.WebResponse = vRequest.GetResponse()
            Using vStream As System.IO.Stream = vResponse.GetResponseStream()
                Using vReader As New System.IO.StreamReader(vStream)
                    vReplace = vReader.ReadToEnd()
                End Using
            End Using
        End Using
        ' Removing braces, line breaks and quotes turns a JSON-like reply into comma-separated
        ' key:value text.
        vReplace = vReplace.Replace("{", "")
        vReplace = vReplace.Replace("}", "")
        vReplace = vReplace.Replace(vbCr, "")
        vReplace = vReplace.Replace(vbLf, "")
        vReplace = vReplace.Replace(Chr(34), "")
        Dim vList() As String = vReplace.Split(New Char() {","c})
        Dim vValue1() As String = vList(0).Split(New Char() {":"c})
        ' For example, "result:false,a:b,msg:err" returns "false:err". Otherwise the second pair
        ' must hold two or more colons, and "k:v:t" gives "true:t".
        If vValue1(1) = "false" Then
            Dim vValue2() As String = vList(2).Split(New Char() {":"c})
            Return "false:" & vValue2(1)
        Else
            Dim vValue2() As String = vList(1).Split(New Char() {":"c})
            Return "true:" & vValue2(2)
        End If
    End Function
End Class
