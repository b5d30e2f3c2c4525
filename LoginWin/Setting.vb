Imports Milaria.Common
Imports Milaria.Common.LoginInfo
Imports System.IO

''' <summary>
''' 접속 서버 설정: ConSrInfo.jsx 의 서버 목록에서 고르거나 주소와 사이트 코드를 넣으면,
''' 확인할 때 SelAddr.jsx 에 선택한 서버를 쓰고 ConSrInfo.jsx 의 선택 표시(없는 서버는 추가)를 고친다.
''' </summary>
Public Class Setting
    Private Const ucME As String = "@Milaria.Forms.Setting]"

    ''' <summary>
    ''' Set by the caller before the form loads. When it is non-empty, it picks the list entry with
    ''' that address instead of the entry flagged YN_Selected.
    ''' </summary>
    Public _IPAddr As String = ""

    ''' <summary>
    ''' Both ConSrInfo.jsx (the full server list) and SelAddr.jsx (the chosen server) live in this
    ''' folder.
    ''' </summary>
    Private sLoginIP_Path As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\Login"
    ''' <summary>
    ''' Starts empty so the form still loads when ConSrInfo.jsx is missing. Its indexes match the
    ''' cboServer items one for one, which cboServer_SelectedIndexChanged relies on.
    ''' </summary>
    Private objLoginInfoList As New List(Of Czz_Def_LoginInfo)

    Private Sub Setting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If File.Exists(sLoginIP_Path + "\ConSrInfo.jsx") Then
                Using sr As New StreamReader(sLoginIP_Path + "\ConSrInfo.jsx")
                    objLoginInfoList = TryCast(New JsonExSerializer.Serializer(GetType(List(Of Czz_Def_LoginInfo))).Deserialize(sr), List(Of Czz_Def_LoginInfo))
                End Using
            End If

            For i As Integer = 0 To objLoginInfoList.Count - 1
                cboServer.Items.Add(objLoginInfoList(i).DS_Name)
                ' If several entries match, the last one wins, because each match overwrites
                ' SelectedIndex. Setting SelectedIndex raises SelectedIndexChanged, which copies
                ' that entry's address and site into the text boxes.
                If (_IPAddr = "" And objLoginInfoList(i).YN_Selected) Or (_IPAddr <> "" And objLoginInfoList(i).DS_Address = _IPAddr) Then
                    cboServer.SelectedIndex = i
                End If
            Next
            ' Runs after the loop so the passed address overrides the one copied from the matched
            ' entry. The site box keeps the matched entry's site, or stays blank when nothing
            ' matched.
            If _IPAddr <> "" Then txtAddress.Text = _IPAddr
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Setting_Load" & ucME)
        End Try
    End Sub

    Private Sub cboServer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboServer.SelectedIndexChanged
        txtAddress.Text = objLoginInfoList(cboServer.SelectedIndex).DS_Address
        txtSite.Text = objLoginInfoList(cboServer.SelectedIndex).CD_Site
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Both values are required; returning here leaves both files untouched and the dialog
            ' open.
            If txtAddress.Text.Trim = "" Or txtSite.Text.Trim = "" Then
                Czz_Ctl_Message.DisplayMsg("서버 주소와 사이트 코드를 입력하세요.")
                Exit Sub
            End If

            Dim oSelected As New Czz_Def_SelectedLoginIP
            oSelected.DS_Address = txtAddress.Text.Trim
            ' Only the site is upper-cased, so "abc" is stored as "ABC". The address keeps the
            ' case it was typed in, and the comparison below is case-sensitive.
            oSelected.CD_Site = txtSite.Text.Trim.ToUpper

            Dim isListed As Boolean = False
            For Each oInfo As Czz_Def_LoginInfo In objLoginInfoList
                ' Each entry's flag is recomputed, so previous selections are cleared and only
                ' entries matching both address and site stay flagged.
                oInfo.YN_Selected = (oInfo.DS_Address = oSelected.DS_Address And oInfo.CD_Site = oSelected.CD_Site)
                If oInfo.YN_Selected Then isListed = True
            Next
            If Not isListed Then
                Dim oNew As New Czz_Def_LoginInfo
                ' An unlisted server is added with its address as its display name.
                oNew.DS_Name = oSelected.DS_Address
                oNew.DS_Address = oSelected.DS_Address
                oNew.CD_Site = oSelected.CD_Site
                oNew.YN_Selected = True
                objLoginInfoList.Add(oNew)
            End If

            ' Creates the folder on first save and does nothing if it already exists.
            Directory.CreateDirectory(sLoginIP_Path)
            ' Rewrites the whole list, including any newly added entry and the updated flags.
            Using sw As New StreamWriter(sLoginIP_Path + "\ConSrInfo.jsx")
                Dim objSerialize As New JsonExSerializer.Serializer(GetType(List(Of Czz_Def_LoginInfo)))
                objSerialize.Serialize(objLoginInfoList, sw)
            End Using
            Using sw As New StreamWriter(sLoginIP_Path + "\SelAddr.jsx")
                Dim objSerialize As New JsonExSerializer.Serializer(GetType(Czz_Def_SelectedLoginIP))
                objSerialize.Serialize(oSelected, sw)
            End Using

            ' Reached only after both files are written; an exception skips this and leaves the
            ' dialog open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[btnOK_Click" & ucME)
        End Try
    End Sub

End Class
