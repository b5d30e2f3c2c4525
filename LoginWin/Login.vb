Imports Milaria.Business
Imports Milaria.Common
Imports Milaria.Common.LoginInfo
Imports Milaria.Common.Cryptography
Imports Milaria.Forms
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Diagnostics
Imports System.Threading

Partial Public Class Login
    Inherits Czz_uif_Dialog

#Region "Variable"

    ''' <summary>
    ''' Tag text in the same form as the location strings passed to Czz_Ctl_Message.DisplayMsg
    ''' elsewhere in this class.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Forms.Login]"
    ''' <summary>
    ''' Login_Load gives this agent the server IP and site code before calling CheckVersion, and
    ''' LoginProcess hands it the user ID, password and the concurrent-department data set as XML.
    ''' </summary>
    Private LoginAgent As New WebAgentControl
    ''' <summary>
    ''' Shared download helper: PATH_Common and strServerIP must be set on it before each
    ''' DownloadAssemblyExecute call. Its own isWrongAddress flag is also checked before a login is
    ''' allowed.
    ''' </summary>
    Private LoginSetup As New WebSetupControl
    Private GyumjikDlg As New DeptSelectForm

    ''' <summary>
    ''' Declared WithEvents so that their SetParameter handlers fill the values when
    ''' CreateParameters runs in LoginProcess. Both are recreated for each login attempt and
    ''' disposed in its Finally block.
    ''' </summary>
    Private WithEvents uccParam As Czz_Ctl_Parameters
    Private WithEvents userTypeParam As Czz_Ctl_Parameters

    ''' <summary>
    ''' Used as both the DES key and the IV for the remembered ID/password file. DES needs an 8-byte
    ''' key, so its ASCII length matters, and changing it makes any existing Encrypted.xml
    ''' undecryptable.
    ''' </summary>
    Private Const sSecretKey As String = "Password"
    Public sCurrentVersion As String = "1"
    ''' <summary>
    ''' Holds the decrypted ID/PWD document during Login_Load; other methods declare their own local
    ''' XDoc instead.
    ''' </summary>
    Dim XDoc As Xml.XmlDocument
    ''' <summary>
    ''' Per-server folder under Program Files\Milaria-ERP3\&lt;LoginIP&gt;\Common, set in
    ''' Login_Load. Save_IDPW, sbDllVerFileLOAD and DownloadAssemblyExecute rely on it having been
    ''' set there first.
    ''' </summary>
    Dim PATH_Common As String
    Dim PATH_SystemVer As String

    Dim sCodeBase As String
    ''' <summary>
    ''' Filled with the '/'-separated segments of this assembly's CodeBase URL after the server
    ''' channel check succeeds.
    ''' </summary>
    Dim arIPAddr() As String
    Dim LoginIP As String
    ''' <summary>
    ''' Site code, upper-cased when read from SelAddr.jsx. It selects the version record in
    ''' Login.ver, is the suffix of the DllVersion file name, and is passed to every business query.
    ''' </summary>
    Dim LogingCD_Site As String

    ''' <summary>
    ''' NewLogin and NewUpdateVer come from the server in sbGetServerVersion; CurrentLogin and
    ''' CurrentUpdateVer come from the local Login.ver in sbGetCurrentVersion. Login_Load compares
    ''' the update versions with CInt, so they are expected to be numeric text.
    ''' </summary>
    Dim NewLogin As String
    Dim CurrentLogin As String
    Dim NewUpdateVer As String
    Dim CurrentUpdateVer As String
    Dim strHostServer As String
    ''' <summary>
    ''' Progress window, created only the first time OpenProgress runs.
    ''' </summary>
    Public oStatus As Chk_Process

    Public sThread As Threading.Thread
    ''' <summary>
    ''' strID and strPWD use "." to mean "not remembered", both when read from and when written to
    ''' the encrypted file.
    ''' </summary>
    Dim strID As String
    Dim strPWD As String
    Dim strDEPT As String

#End Region

    '▣▣▣▣▣ Form Event

#Region "Form Create&Dispose Event"

    ''' <summary>
    ''' Process entry point: shows the login form modally. Any exception escaping the form is
    ''' reported in a message box, followed by a second box for the inner exception when there is
    ''' one.
    ''' </summary>
    <STAThread()> _
    Public Overloads Shared Sub Main(ByVal args As String())
        Try
            Dim frmRemoteMsg As Login = New Login
            frmRemoteMsg.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("잘못된 실행 경로이거나 예기치 못한 오류가 발생했습니다. 원인은 다음과 같습니다." & vbCrLf & "=>" & ex.Message, appName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If ex.InnerException IsNot Nothing Then
                MessageBox.Show(ex.InnerException.Message)
            Else
            End If
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Creates and shows the progress dialog only when none exists yet. ShowDialog blocks the
    ''' caller until that dialog closes.
    ''' </summary>
    Private Sub OpenProgress()
        Try
            If (oStatus Is Nothing) Then
                oStatus = New Chk_Process
                oStatus.BringToFront()
                oStatus.WindowState = FormWindowState.Normal
                ' Value is set while the default Maximum still applies; the range then becomes 0
                ' to 1000.
                oStatus.ProgressBar1.Value = 1
                oStatus.ProgressBar1.Maximum = 1000
                oStatus.ProgressBar1.Minimum = 0
                oStatus.ShowDialog()
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg("OpenProgress" + ex.ToString)

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Registers a "cubecore" URL protocol under HKEY_CLASSES_ROOT whose open command starts this
    ''' executable with the URL as the quoted "%1" argument. Writing there needs administrator
    ''' rights; on any failure only an information box is shown and loading continues.
    ''' </summary>
    Private Sub UrlSchemeRegistry()
        Try
            Using key As RegistryKey = Registry.ClassesRoot.CreateSubKey("cubecore", RegistryKeyPermissionCheck.ReadWriteSubTree)
                key.SetValue("", "URL:Milaria-ERP Protocol")
                key.SetValue("URL Protocol", "")

                Using icon As RegistryKey = key.CreateSubKey("DefaultIcon")
                    ' The ",1" suffix selects icon index 1 inside the executable as the protocol's
                    ' icon.
                    icon.SetValue("", """" & Application.ExecutablePath & ",1""")
                End Using

                Using command As RegistryKey = key.CreateSubKey("shell\open\command")
                    command.SetValue("", """" & Application.ExecutablePath & """ ""%1""")
                End Using
            End Using
        Catch ex As Exception
            '관리자 모드로 실행 메시지 출력
            MessageBox.Show("이 프로세스를 시작하려면 관리자 권한이 필요합니다. 소프트웨어를 닫으십시오. ERP 아이콘을 마우스 오른쪽 단추로 클릭하고 관리자로 실행을 선택하십시오.", "Administrator", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Finally
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Each time the form is activated, the Caps Lock hint is re-synced with the real keyboard
    ''' state, because Login_KeyDown only toggles it.
    ''' </summary>
    Private Sub Login_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If My.Computer.Keyboard.CapsLock Then
            lblCapsLock.Visible = True
        Else
            lblCapsLock.Visible = False
        End If
    End Sub

#Region "Control Set Parameters Event"

    ''' <summary>
    ''' When the parameters are built for a select, the first parameter is fixed to the "CZ" module
    ''' code.
    ''' </summary>
    Private Sub Czz_Ctl_Parameters_codefind_SetParameter(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles Czz_Ctl_Parameters_Codefind.SetParameter
        Try
            If e.RowData.RowState = ParameterTypeEnum.ParameterSelect Then
                e.RowData.Parameters(0).Value = "CZ"
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_Parameters_codefind_SetParameter@Milaria.Forms.Login]")
        End Try
    End Sub

    ''' <summary>
    ''' No Handles clause is attached to this handler, and its select branch sets nothing.
    ''' </summary>
    Private Sub Czz_Ctl_Parameters_Module_SetParameter(ByVal sender As Object, ByVal e As SetParameterEventArgs)
        Try
            If e.RowData.RowState = ParameterTypeEnum.ParameterSelect Then

            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_Parameters_codefind_SetParameter@Milaria.Forms.Login]")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Start-up sequence: refuse a second instance, require a network, load the server address,
    ''' register the URL protocol, restore remembered credentials, and set up remoting. It then
    ''' compares update versions, downloads the installer when needed, fetches the DLL version file,
    ''' and finally tests TCP port 80 on the server. Every exit path before the end skips all later
    ''' steps.
    ''' </summary>
    Private Sub Login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim isExistProcess As Boolean = False
            ' True means another LoginWin, ERP or UpdateProcessor process is running. Dispose then
            ' closes this dialog before anything is written.
            isExistProcess = sbKillERPProcess()
            If isExistProcess Then
                Czz_Ctl_Message.DisplayMsg("이미 ERP가 실행중입니다.")
                Me.Dispose()
                Exit Sub
            End If

            Me.TopMost = True
            lblMsg.Visible = False
            Dim strResult As String = String.Empty

            If Not My.Computer.Network.IsAvailable Then
                Czz_Ctl_Message.DisplayMsg("현재 컴퓨터의 네트워크 설정이 완료되지 않았습니다." + vbCrLf + "네트워크 설정 후 다시 실행해 주세요.")
                Me.Dispose()
                Exit Sub
            Else
                Me.TopMost = False
                Me.Cursor = Cursors.WaitCursor

                ' May show the Setting dialog and call itself again. It sets LoginIP and
                ' LogingCD_Site, and through CheckAvailableChannel it may set isCancel or
                ' isWrongAddress.
                Call sbLoadLoginIP()
                UrlSchemeRegistry()
                ' isCancel is set when the user declined to re-enter an address after a failed
                ' connection test.
                If isCancel = True Then Exit Sub

                If Len(Trim(LoginIP)) <= 0 Then
                    Czz_Ctl_Message.DisplayMsg("로그인 하실 IP를 입력 하셔야 합니다. 접속서버 화면으로 이동합니다.")
                    Dim GetAddrDlg As New Setting
                    GetAddrDlg.ShowDialog()
                End If
                If Len(Trim(LoginIP)) = 0 Then Call sbLoadLoginIP()
                ' The folder name embeds the server address, so each server keeps its own Common
                ' folder, installer and credential file.
                PATH_Common = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\" + LoginIP + "\Common"
                '초기화에서 id/pw 로드
                If IO.File.Exists(PATH_Common + "\Encrypted.xml") Then
                    ' The plain-text copy exists on disk only until it is read and deleted a few
                    ' lines below.
                    DecryptFile(PATH_Common + "\Encrypted.xml", PATH_Common + "\Decrypted.xml", sSecretKey)

                    XDoc = New Xml.XmlDocument
                    XDoc.Load(PATH_Common + "\Decrypted.xml")

                    ' Expects exactly the layout Save_IDPW writes: one ID node and one PWD node. A
                    ' value of "." means that field was not remembered.
                    strID = XDoc.SelectNodes("//ID").Item(0).InnerText
                    strPWD = XDoc.SelectNodes("//PWD").Item(0).InnerText

                    If strID <> "." Then
                        chkID.Checked = True
                        txtUserId.Text = strID

                    End If
                    If strPWD <> "." Then
                        ' The saved password is restored only while the remember-password box is
                        ' visible.
                        If chkPwd.Visible = True Then
                            chkPwd.Checked = True
                            txtPwd.Text = strPWD
                        End If
                    End If
                    IO.File.Delete(PATH_Common + "\Decrypted.xml")
                End If
                If LoginIP <> "" Then

                    RemoteObjectSetting()
                    sbGetCurrentVersion()
                    sbGetServerVersion()

                    ' First run against this server: without UpdateProcessor.exe the install
                    ' package is downloaded and unzipped into the Common folder. A failed download
                    ' ends Login_Load here.
                    If IO.File.Exists(PATH_Common + "\UpdateProcessor.exe") = False Then
                        LoginSetup.PATH_Common = PATH_Common
                        LoginSetup.strServerIP = LoginIP
                        strResult = LoginSetup.DownloadAssemblyExecute("InstallFile.zip")
                        If strResult = "OK" Then
                            LoginSetup.UnZip(PATH_Common, "InstallFile.zip")
                        Else
                            Czz_Ctl_Message.DisplayMsg("InstallFile 다운로드에 실패했습니다.@Milaria.Forms.Login]")
                            Exit Sub
                        End If
                    End If
                    ' Integer comparison. For example, server "5" against local "3" downloads the
                    ' package and writes "5" into this site's UpdateProcessorVer node, so the next
                    ' start does not download again. Non-numeric text makes CInt throw, which the
                    ' outer Catch reports.
                    If CInt(NewUpdateVer) > CInt(CurrentUpdateVer) Then
                        LoginSetup.PATH_Common = PATH_Common
                        LoginSetup.strServerIP = LoginIP
                        strResult = LoginSetup.DownloadAssemblyExecute("InstallFile.zip")
                        If strResult = "OK" Then
                            LoginSetup.UnZip(PATH_Common, "InstallFile.zip")
                            Dim xPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\Login"
                            Dim XDoc As New System.Xml.XmlDocument
                            XDoc.Load(xPath + "\Login.ver")
                            ' iServerXMLnode is the record index found or created by
                            ' sbGetCurrentVersion for this site.
                            XDoc.SelectNodes("//UpdateProcessorVer").Item(iServerXMLnode).InnerText = NewUpdateVer
                            XDoc.Save(xPath + "\Login.ver")

                        Else
                            Czz_Ctl_Message.DisplayMsg("InstallFile 다운로드에 실패했습니다.@Milaria.Forms.Login]")
                            Exit Sub
                        End If
                    End If
                    ' Needs PATH_Common and LogingCD_Site, both set above.
                    sbDllVerFileLOAD()
                    LoginAgent._strServerIP = LoginIP
                    LoginAgent._strCD_Site = LogingCD_Site
                    ' The agent's server IP and site code must be assigned before CheckVersion is
                    ' called.
                    Dim rtnCheckVersion As String = LoginAgent.CheckVersion

                    LoginSetup.strServerIP = LoginIP
                    LoginSetup.strCD_SITE = LogingCD_Site
                    ' A second port-80 test. A failure sets isWrongAddress, and depending on the
                    ' user's answer may reopen the Setting dialog.
                    CheckAvailableChannel(LoginSetup.strServerIP, 80)
                    If isWrongAddress Then
                        Exit Sub
                    Else
                        sCodeBase = [Assembly].GetAssembly(Me.GetType).CodeBase
                        arIPAddr = sCodeBase.Split(New Char() {"/"c})
                        PATH_Common = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\" + LoginIP + "\Common"
                        ' Derived from the same per-server Common folder as PATH_Common.
                        PATH_SystemVer = PATH_Common + "\System.ver"
                        Me.Cursor = Cursors.Default
                    End If
                End If
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg("Login_Load" + ex.ToString())
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Registers three business types as well-known client types, so that New on them yields
    ''' proxies to &lt;LoginIP&gt;/IISRemoteHost/&lt;TypeName&gt;.rem. Registration is skipped when
    ''' any client type is already registered, because remoting rejects a second registration of a
    ''' type. Any error is rethrown carrying only the method tag.
    ''' </summary>
    Private Sub RemoteObjectSetting()
        Dim strHostServer As String = "http://" + LoginIP + "/IISRemoteHost/"
        Try
            If System.Runtime.Remoting.RemotingConfiguration.GetRegisteredWellKnownClientTypes.Length = 0 Then
                System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownClientType(System.Type.GetType("Milaria.Business.Czz_Biz_GyumJik_Select_STD, CZZ_OBJ"), strHostServer + "Czz_Biz_GyumJik_Select_STD.rem")
                System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownClientType(System.Type.GetType("Milaria.Business.Czz_Biz_User_Type_Select, CZZ_OBJ"), strHostServer + "Czz_Biz_User_Type_Select.rem")
                System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownClientType(System.Type.GetType("Milaria.Business.Czz_Biz_Common_Select, Milaria.Business.CommonCom"), strHostServer + "Czz_Biz_Common_Select.rem")

            End If
        Catch ex As Exception
            Throw New Exception("[RemoteObjectSetting@Milaria.Forms.Login]")
        End Try
    End Sub
    ''' <summary>
    ''' Keeps a per-site copy named DllVersion&lt;site&gt;.xml. When that copy is missing, the
    ''' generic DllVersion.xml is downloaded into the Common folder and copied under the site name.
    ''' An existing copy is left as it is.
    ''' </summary>
    Private Sub sbDllVerFileLOAD()
        Try
            Dim strFolder As String = String.Empty
            strFolder = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\" + LoginIP + "\Common\"
            Dim strResult As String = String.Empty
            If IO.File.Exists(strFolder & "DllVersion" & LogingCD_Site & ".xml") = False Then
                strResult = DownloadAssemblyExecute("DllVersion.xml")
                If strResult = "OK" Then
                    IO.File.Copy(strFolder & "DllVersion.xml", PATH_Common & "\" & "DllVersion" & LogingCD_Site & ".xml")
                End If
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg("sbDllVerFileLOAD" + ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Only counts processes and terminates none. More than one LoginWin counts as a duplicate,
    ''' because this process is one of them; any ERP or UpdateProcessor process also counts. Falling
    ''' through, or an exception, returns Nothing, which Login_Load reads as False.
    ''' </summary>
    Private Function sbKillERPProcess()
        Dim Quantity As Integer = 0
        Try
            If Process.GetProcessesByName("LoginWin").Length > 1 Then
                Return True
            End If
            If Process.GetProcessesByName(appName).Length < 1 Then
            Else
                Return True
            End If
            If Process.GetProcessesByName("UpdateProcessor").Length < 1 Then
            Else
                Return True
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Opens the download URL through the shell, so the system's default handler fetches the file.
    ''' It then replaces Login.ver with the contents of NewLogin.ver.
    ''' </summary>
    Private Sub DownloadSetupFile(ByVal sDownFile As String)
        Dim sDownURL As String
        Dim sPath As String

        Try
            sPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\Login"

            sDownURL = "http://" + LoginIP + "/Download/"
            Dim iHttp As New Process
            iHttp.StartInfo.FileName = sDownURL + sDownFile
            iHttp.Start()

            Dim NewDoc As New Xml.XmlDocument
            NewDoc.Load(sPath + "\NewLogin.ver")
            NewDoc.Save(sPath + "\Login.ver")
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg("DownloadSetupFile" + ex.ToString())
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Finds this site's record in Login.ver by scanning the Server nodes with iServerXMLnode.
    ''' Server, Loginver and UpdateProcessorVer are treated as parallel lists in document order. The
    ''' index is a field and is not reset here, so a later call resumes from the last position.
    ''' </summary>
    Private Sub sbGetCurrentVersion()
        Dim sPath As String

        Try
            sPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\Login\Login.ver"

            Dim XDoc As New Xml.XmlDocument
            XDoc.Load(sPath)

            Dim ExistsServer As Boolean = False
            '등록 Version배열NO를 찾아야함
            While iServerXMLnode < XDoc.SelectNodes("//Loginver").Count
                If XDoc.SelectNodes("//Server").Item(iServerXMLnode).InnerText = LogingCD_Site Then
                    ExistsServer = True
                    Exit While
                Else
                    ExistsServer = False
                    iServerXMLnode = iServerXMLnode + 1
                End If
            End While

            If ExistsServer Then
                ' Empty version text is treated as "1".
                CurrentLogin = IIf(XDoc.SelectNodes("//Loginver").Item(iServerXMLnode).InnerText = "", "1", XDoc.SelectNodes("//Loginver").Item(iServerXMLnode).InnerText)
                CurrentUpdateVer = IIf(XDoc.SelectNodes("//UpdateProcessorVer").Item(iServerXMLnode).InnerText = "", "1", XDoc.SelectNodes("//UpdateProcessorVer").Item(iServerXMLnode).InnerText)
            Else
                Dim xmlNewNode As Xml.XmlElement
                Dim SeverNode As Xml.XmlNode
                Dim LoginVerNode As Xml.XmlNode
                Dim UpdateVerNode As Xml.XmlNode

                xmlNewNode = XDoc.CreateElement("SystemVersion")

                SeverNode = XDoc.CreateElement("Server")
                SeverNode.InnerText = LogingCD_Site
                xmlNewNode.AppendChild(SeverNode)

                LoginVerNode = XDoc.CreateElement("Loginver")
                LoginVerNode.InnerText = "1"
                xmlNewNode.AppendChild(LoginVerNode)

                UpdateVerNode = XDoc.CreateElement("UpdateProcessorVer")
                UpdateVerNode.InnerText = "1"
                xmlNewNode.AppendChild(UpdateVerNode)

                ' The new record is appended as the root's last child. With two existing records
                ' it lands at index 2, which matches iServerXMLnode after the failed scan, so the
                ' reads below return "1" and "1".
                XDoc.DocumentElement.InsertAfter(xmlNewNode, XDoc.DocumentElement.LastChild)
                XDoc.Save(sPath)

                CurrentLogin = IIf(XDoc.SelectNodes("//Loginver").Item(iServerXMLnode).InnerText = "", "1", XDoc.SelectNodes("//Loginver").Item(iServerXMLnode).InnerText)
                CurrentUpdateVer = IIf(XDoc.SelectNodes("//UpdateProcessorVer").Item(iServerXMLnode).InnerText = "", "1", XDoc.SelectNodes("//UpdateProcessorVer").Item(iServerXMLnode).InnerText)

            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg("sbGetCurrentVersion" + ex.ToString())
        Finally

        End Try
    End Sub
    '서버의 Current Version을 가져옴
    Sub sbGetServerVersion()

        ' Runs the SCZZ_EXEMODULE_SELECT procedure for this site through the remoting proxy. From
        ' its rows, buildNumber is taken where CD_MODULE is Loginver or UpdateProcessorVer. When a
        ' module row is absent, the matching field keeps its previous value.
        Dim ds As New DataSet
        Dim objData As Czz_Biz_Common_Select

        objData = New Czz_Biz_Common_Select

        Try
            objData.SelectData(LogingCD_Site, ds, "", "<ParametersInfo/>", "SCZZ_EXEMODULE_SELECT", "")
            For Each drCode As Object In ds.Tables(0).Rows
                If drCode("CD_MODULE") = "Loginver" Then
                    NewLogin = drCode("buildNumber")
                Else
                    If drCode("CD_MODULE") = "UpdateProcessorVer" Then
                        NewUpdateVer = drCode("buildNumber")
                    End If
                End If

            Next

        Catch ex As SqlClient.SqlException
            ' The cursor is reset to Arrow before the message only for SQL errors.
            Me.Cursor = Cursors.Arrow
            Czz_Ctl_Message.DisplayMsg(ex.Message, MsgBoxType_enum.Critical)
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGetServerVersion@Milaria.Forms.Login]")
        End Try
    End Sub
    ''' <summary>
    ''' First shows the name of the selected entry from ConSrInfo.jsx in Label3; with several
    ''' selected entries the last one wins. Then it takes the address either from the two legacy
    ''' arguments or from SelAddr.jsx. Every path that sets an address also tests port 80 on it.
    ''' </summary>
    Public Sub sbLoadLoginIP(Optional ByVal IP_FromLegacy As String = "", Optional ByVal DSN_FromLegacy As String = "")
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim sFileName As String
            Dim sSelAddr As String

            Dim objSerialize As New JsonExSerializer.Serializer(GetType(Czz_Def_LoginInfo))

            Dim objLoginInfoList As New List(Of Czz_Def_LoginInfo)

            Dim sLoginIP_Path As String

            sLoginIP_Path = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\Login"
            sFileName = sLoginIP_Path + "\ConSrInfo.jsx"

            Using sr As New StreamReader(sFileName)
                objLoginInfoList = TryCast(objSerialize.Deserialize(sr), List(Of Czz_Def_LoginInfo))
            End Using


            If objLoginInfoList.Count > 0 Then
                For i As Integer = 0 To objLoginInfoList.Count - 1
                    If objLoginInfoList(i).YN_Selected Then

                        Label3.Text = objLoginInfoList(i).DS_Name
                    End If
                Next
            End If

            sSelAddr = sLoginIP_Path + "\SelAddr.jsx"

            ' The legacy values are used only when both are non-empty.
            If IP_FromLegacy <> "" And DSN_FromLegacy <> "" Then
                LoginIP = IP_FromLegacy
                LogingCD_Site = DSN_FromLegacy
                CheckAvailableChannel(LoginIP, 80) 'Use "80" Port Default
            Else
                '주소정보를 얻어온다.
                Dim SelectedLoginIP As Czz_Def_SelectedLoginIP
                ' Without SelAddr.jsx the Setting dialog is shown and the method calls itself
                ' again. This repeats until the file exists.
                If IO.File.Exists(sSelAddr) = False Then
                    Dim custdialog As New Setting
                    custdialog.ShowDialog()
                    lblIP_Addr.Text = "서버 주소 확인중..."
                    Call sbLoadLoginIP()
                Else
                    Using sr As New StreamReader(sSelAddr)
                        ' If deserialization yields Nothing, the Length check below throws and the
                        ' Catch reports it.
                        SelectedLoginIP = TryCast(serializerSelectedLoginIP.Deserialize(sr), Czz_Def_SelectedLoginIP)
                    End Using

                    ' An empty stored address leaves LoginIP and LogingCD_Site unchanged.
                    If SelectedLoginIP.DS_Address.Length > 0 Then

                        LoginIP = SelectedLoginIP.DS_Address
                        LogingCD_Site = SelectedLoginIP.CD_Site.ToUpper

                        CheckAvailableChannel(LoginIP, 80) 'Use "80" Port Default

                    End If

                End If
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg("sbLoadLoginIP" + ex.ToString())
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the host, opens a TCP connection to its first address, and records the outcome in
    ''' isWrongAddress. On failure, a legacy launch closes the form. Otherwise OK reopens Setting
    ''' and reloads the address, which tests again (a retry loop), and Cancel sets isCancel. The
    ''' client is always closed in Finally.
    ''' </summary>
    Private Sub CheckAvailableChannel(ByVal ip As String, ByVal port As Int32)
        Dim client As New System.Net.Sockets.TcpClient
        Try

            Dim ipHostName As System.Net.IPHostEntry = System.Net.Dns.GetHostByName(ip)
            Dim ipAddresses As System.Net.IPAddress() = ipHostName.AddressList

            Me.Cursor = Cursors.WaitCursor
            ' An exception in either DNS lookup lands in the same failure branch as a refused
            ' connection.
            Dim oIPHostEntry As System.Net.IPHostEntry = System.Net.Dns.Resolve(System.Net.Dns.GetHostName)
            Dim oAddress As System.Net.IPAddress = oIPHostEntry.AddressList(0)
            client.Connect(New System.Net.IPEndPoint(ipAddresses(0), port))
            client.ReceiveTimeout = 3
            lblIP_Addr.Text = "접속 서버는 " + LoginIP + " 입니다."

            Me.Cursor = Cursors.Default
            isWrongAddress = False
        Catch ex As Exception
            isWrongAddress = True

            ' IsFromLegacy is "Y" when the address came from legacy launch arguments, in which
            ' case no retry dialog is offered.
            If IsFromLegacy = "Y" Then
                Czz_Ctl_Message.DisplayMsg("ERP 연결 정보를 확인하십시오.", MsgBoxType_enum.Critical)
                Me.Dispose()
            Else
                If Czz_Ctl_Message.DisplayMsg("현재 접속 시도중인 IP는 잘못된 주소입니다. 네트워크 상태를 확인 또는 시스템관리자에게 문의하십시오.", MsgBoxType_enum.OKCancel) = MsgBoxResult.Ok Then
                    Dim custdialog As New Setting
                    custdialog._IPAddr = LoginIP
                    custdialog.ShowDialog()
                    lblIP_Addr.Text = "서버 주소 확인중..."
                    sbLoadLoginIP()
                Else
                    Me.Cursor = Cursors.Arrow
                    isCancel = True
                End If
            End If

        Finally
            client.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "Parameters Event"

    Private Sub userTypeParam_SetParameter(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles userTypeParam.SetParameter
        Try
            If e.RowData.RowState = ParameterTypeEnum.ParameterSelect Then
                e.RowData.Parameters(0).Value = txtUserId.Text
            End If
        Catch ex As Exception
            Throw New Exception("[userTypeParam_SetParameter@Milaria.Forms.Login]", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Values are positional and follow the order in which LoginProcess adds the parameters: user,
    ''' password, login-deny, groupware and encrypt flags. Groupware users send an empty password
    ''' with the groupware flag "Y". Others send the SHA-512 of the typed password with "N". YN_GW
    ''' must already be set by the user-type query.
    ''' </summary>
    Private Sub uccParam_SetParameter(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles uccParam.SetParameter
        Try
            If e.RowData.RowState = ParameterTypeEnum.ParameterSelect Then
                If String.Equals(YN_GW, "Y") Then
                    e.RowData.Parameters(0).Value = txtUserId.Text.ToUpper
                    e.RowData.Parameters(1).Value = ""
                    e.RowData.Parameters(2).Value = "N"
                    e.RowData.Parameters(3).Value = "Y"
                    e.RowData.Parameters(4).Value = "Y"
                Else
                    e.RowData.Parameters(0).Value = txtUserId.Text.ToUpper
                    e.RowData.Parameters(1).Value = Czz_Lib_Cryptography.GetSHA512(txtPwd.Text)
                    e.RowData.Parameters(2).Value = "N"
                    e.RowData.Parameters(3).Value = "N"
                    e.RowData.Parameters(4).Value = "Y"
                End If
            End If
        Catch ex As Exception
            ' The thrown exception carries only this text, not the original error.
            Throw New Exception("uccParam_SetParameter Event error occurred")
        End Try
    End Sub

#End Region

#Region "Control Event"

    ''' <summary>
    ''' Starts from a template holding "." in both fields when IDPW.xml is absent, overwrites each
    ''' field whose argument is non-empty, then writes Encrypted.xml and deletes the plain file.
    ''' Because the plain file is deleted each time, every call normally begins from the template,
    ''' so an empty argument is stored as ".".
    ''' </summary>
    Private Sub Save_IDPW(ByVal strID As String, ByVal Password As String)
        Try
            Dim XDoc As New Xml.XmlDocument

            If IO.File.Exists(PATH_Common + "\IDPW.xml") = False Then
                Dim strXmlCommand As String = "<IDPASSWORD><ID>.</ID><PWD>.</PWD></IDPASSWORD>"
                XDoc.LoadXml(strXmlCommand)
                XDoc.Save(PATH_Common + "\IDPW.xml")
            End If

            If strID <> "" Then
                XDoc = New Xml.XmlDocument
                XDoc.Load(PATH_Common + "\IDPW.xml")
                XDoc.SelectNodes("//ID").Item(0).InnerText = strID
                XDoc.Save(PATH_Common + "\IDPW.xml")

            End If

            If Password <> "" Then
                XDoc = New Xml.XmlDocument
                XDoc.Load(PATH_Common + "\IDPW.xml")
                XDoc.SelectNodes("//PWD").Item(0).InnerText = Password
                XDoc.Save(PATH_Common + "\IDPW.xml")

            End If


            EncryptFile(PATH_Common + "\IDPW.xml", PATH_Common + "\Encrypted.xml", sSecretKey)
            IO.File.Delete(PATH_Common + "\IDPW.xml")

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex.ToString + "Save_IDPW")
        End Try

    End Sub
    ' 로그인버튼 클릭
    Private Sub pcbLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbLogin.Click
        ' Any of the three address flags blocks the login and closes the form.
        If isCancel Or isWrongAddress Or LoginSetup.isWrongAddress Then
            Czz_Ctl_Message.DisplayMsg("주소가 잘못되어 접속할 수 없습니다.")
            Me.Dispose()
            Exit Sub
        End If

        ' With an empty ID or password, the counter is reset and the timer blinks the warning
        ' label instead of contacting the server.
        If (String.IsNullOrEmpty(txtUserId.Text) Or String.IsNullOrEmpty(txtPwd.Text)) Then
            cntMsgShow = 0
            tmrMSG.Start()
            Exit Sub
        End If
        Call LoginProcess()

    End Sub

    ''' <summary>
    ''' Also reused after a successful login. It stores the typed ID and password only where their
    ''' remember boxes are checked, using "." otherwise, and then closes the form.
    ''' </summary>
    Private Sub pcbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbCancel.Click
        If chkID.Checked = True Then
            strID = txtUserId.Text
        Else
            strID = "."
        End If
        If chkPwd.Checked = True Then
            strPWD = txtPwd.Text
        Else
            strPWD = "."
        End If

        Save_IDPW(strID, strPWD)
        Me.Dispose()
    End Sub

#Region "PWD Event"

    ''' <summary>
    ''' Enter in the password box takes the same path as clicking the login button, including its
    ''' empty-field checks.
    ''' </summary>
    Private Sub txtPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPwd.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                pcbLogin_Click(sender, e)
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex.ToString + "txtPwd_KeyDown")
        End Try

    End Sub

#End Region

#Region "SettingOff Event"

    Private Sub pbSettingOff_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSettingOff.MouseHover
    End Sub

    ''' <summary>
    ''' Lets the user change the server. If the reloaded address differs from the one before the
    ''' dialog, ReStartAgent.exe is launched and this form closes, so that a fresh process runs
    ''' Login_Load against the new server. A cancelled address also closes the form.
    ''' </summary>
    Private Sub pbSettingOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSettingOff.Click
        Try
            Dim custdialog As New Setting
            custdialog._IPAddr = LoginIP
            Dim sCurrIP As String = LoginIP
            custdialog.ShowDialog()

            Me.Cursor = Cursors.WaitCursor
            Call sbLoadLoginIP()

            If isCancel Then
                Me.Dispose()
                Exit Sub
            End If

            If sCurrIP <> LoginIP Then
                Process.Start(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + "\Milaria-ERP3\Login\ReStartAgent.exe")
                Me.Dispose()
            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#End Region

#Region "Login Proc"

    ' 로그인: 사용자 구분(그룹웨어 사용자 여부)을 읽고 겸직 부서 목록을 조회하여 WebAgentControl 에 넘긴다.
    ' 부서가 없으면 WebAgentControl 이 "허가없는 사용자" 메시지를, 여럿이면 부서 선택 창을 띄운 뒤 UpdateProcessor 를 실행한다.
    Private Sub LoginProcess()
        ' Both data sets are local to each attempt; nothing from a previous login carries over.
        Dim dsUserType As New DataSet
        Dim dsGyumjik As New DataSet
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim oUserTypeParams As New ParametersInfo
            ' The numeric arguments give each parameter's direction, precision, scale, size and
            ' SQL type; for example, the user ID is a VarChar of up to 15 characters.
            oUserTypeParams.Add("@ID_USER", ParameterDirection.Input, 0, 0, 15, SqlDbType.VarChar)
            userTypeParam = New Czz_Ctl_Parameters
            userTypeParam.SelectParameters = oUserTypeParams

            Dim objUserType As New Czz_Biz_User_Type_Select
            ' This query must run before the department query, because uccParam_SetParameter reads
            ' YN_GW to decide how to send the password. With no row returned, the user is treated
            ' as a non-groupware user ("N").
            objUserType.SelectData(LogingCD_Site, dsUserType, "USERTYPE", userTypeParam.CreateParameters(True, False, False, False, False, False))
            If dsUserType.Tables(0).Rows.Count > 0 Then
                YN_GW = dsUserType.Tables(0).Rows(0).Item("YN_GW").ToString
            Else
                YN_GW = "N"
            End If

            Dim oGyumjikParams As New ParametersInfo
            With oGyumjikParams
                .Add("@ID_USER", ParameterDirection.Input, 0, 0, 15, SqlDbType.VarChar)
                .Add("@ID_PASSWORD", ParameterDirection.Input, 0, 0, 128, SqlDbType.VarChar)
                .Add("@YN_LOGINDENY", ParameterDirection.Input, 0, 0, 1, SqlDbType.Char)
                .Add("@YN_GW", ParameterDirection.Input, 0, 0, 1, SqlDbType.Char)
                .Add("@YN_ENCRYPT", ParameterDirection.Input, 0, 0, 1, SqlDbType.Char)
            End With
            uccParam = New Czz_Ctl_Parameters
            uccParam.SelectParameters = oGyumjikParams

            Dim objGyumjik As New Czz_Biz_GyumJik_Select_STD
            objGyumjik.SelectData(LogingCD_Site, dsGyumjik, "GYUMJIK", uccParam.CreateParameters(True, False, False, False, False, False))

            ' 부서가 없어도 표가 남도록 스키마와 함께 넘긴다.
            Dim sw As New StringWriter
            dsGyumjik.WriteXml(sw, XmlWriteMode.WriteSchema)

            ' The agent receives the upper-cased ID, matching what uccParam_SetParameter sent to
            ' the server.
            LoginAgent.USERID = txtUserId.Text.ToUpper
            LoginAgent.PASSWORD = txtPwd.Text
            LoginAgent._strServerIP = LoginIP
            LoginAgent._strCD_Site = LogingCD_Site
            LoginAgent.SetGyumjikInfo = sw.ToString
            ' After ExecSub is assigned, its value is read back: True reuses the cancel handler to
            ' save the remembered fields and close, and otherwise focus returns to the password
            ' box.
            LoginAgent.ExecSub = True

            If LoginAgent.ExecSub Then
                pcbCancel_Click(pcbCancel, EventArgs.Empty)
            Else
                txtPwd.Focus()
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[LoginProcess@Milaria.Forms.Login]")
        Finally
            ' Disposed after every attempt, successful or not; LoginProcess creates new instances
            ' next time.
            If uccParam IsNot Nothing Then uccParam.Dispose()
            If userTypeParam IsNot Nothing Then userTypeParam.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Update Proc"


    ''' <summary>
    ''' Copies the current folder and server address into LoginSetup before delegating, so callers
    ''' cannot download into a stale location.
    ''' </summary>
    Function DownloadAssemblyExecute(ByVal sDownFile As String) As String
        LoginSetup.PATH_Common = PATH_Common
        LoginSetup.strServerIP = LoginIP
        Return LoginSetup.DownloadAssemblyExecute(sDownFile)
    End Function

#End Region

#Region "Move Form Event"

    ''' <summary>
    ''' Holds the negated mouse offset from the picture box's corner at the moment the left button
    ''' was pressed.
    ''' </summary>
    Dim mCurrentPosition As New Point(0, 0)

    ''' <summary>
    ''' Example: pressing at (10, 5) stores (-10, -5). Moving to (14, 8) then shifts the form by (4,
    ''' 3), keeping the grab point under the cursor.
    ''' </summary>
    Private Sub pnlTop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = MouseButtons.Left Then
            mCurrentPosition = New Point(-e.X, -e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                Me.Location = New Point(Me.Location.X + (mCurrentPosition.X + e.X), Me.Location.Y + (mCurrentPosition.Y + e.Y))
            End If
            MyBase.OnMouseMove(e)

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex.ToString + "pnlTop_MouseMove")
        End Try
    End Sub

#End Region


#Region "Button Mouse MouseHoverEvent"

    ''' <summary>
    ''' The login button's image reflects its state: H while pressed, O while hovered, L after the
    ''' mouse leaves.
    ''' </summary>
    Private Sub pcbLogin_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pcbLogin.MouseDown
        pcbLogin.Image = My.Resources.syrilixLogin_H
    End Sub

    Private Sub pcbLogin_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbLogin.MouseHover
        pcbLogin.Image = My.Resources.syrilixLogin_O
    End Sub

    Private Sub pcbLogin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbLogin.MouseLeave
        pcbLogin.Image = My.Resources.syrilixLogin_L
    End Sub

    Private Sub pcbCancel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbCancel.MouseHover
        pcbCancel.Image = My.Resources.syrilixCancel_O
    End Sub

    Private Sub pcbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbCancel.MouseLeave
        pcbCancel.Image = My.Resources.syrilixCancel_L
    End Sub


#End Region

#Region "TextBox Focus Event"

    Private Sub txtUserId_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserId.GotFocus
        If Not txtUserId Is Nothing Then
            ' Light tint marks the focused input; LostFocus restores white.
            txtUserId.BackColor = Color.FromArgb(243, 247, 234)
        End If
    End Sub

    Private Sub txtUserId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserId.KeyDown
        ' KeyDown fires before the key changes the text, so this holds the text as it was before
        ' the current keystroke.
        strGridCodeFind_ID = txtUserId.Text
    End Sub

    Private Sub txtUserId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserId.LostFocus
        If Not txtUserId Is Nothing Then
            txtUserId.BackColor = Color.FromArgb(255, 255, 255)
        End If
    End Sub

    Private Sub txtPwd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPwd.GotFocus
        If Not txtPwd Is Nothing Then
            txtPwd.BackColor = Color.FromArgb(243, 247, 234)
        End If
    End Sub

    Private Sub txtPwd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPwd.LostFocus
        If Not txtPwd Is Nothing Then
            txtPwd.BackColor = Color.FromArgb(255, 255, 255)
        End If
    End Sub

#End Region

#Region "File Encrypt/Decrypt"

    ''' <summary>
    ''' DES encryption whose key and IV are both the ASCII bytes of sKey. The whole input is read
    ''' into memory and written through a CryptoStream.
    ''' </summary>
    Private Sub EncryptFile(ByVal sInputFilename As String, ByVal sOutputFilename As String, ByVal sKey As String)
        Dim fsIn As New FileStream(sInputFilename, FileMode.Open, FileAccess.Read)
        Dim fsOut As New FileStream(sOutputFilename, FileMode.Create, FileAccess.Write)
        Dim desProvider As New DESCryptoServiceProvider
        desProvider.Key = System.Text.Encoding.ASCII.GetBytes(sKey)
        desProvider.IV = System.Text.Encoding.ASCII.GetBytes(sKey)
        Dim encryptor As ICryptoTransform = desProvider.CreateEncryptor()
        Dim cryptoOut As New CryptoStream(fsOut, encryptor, CryptoStreamMode.Write)
        ' The buffer is sized from the file length; an empty input gives a zero-length array and
        ' produces a single padding block.
        Dim buffer(CInt(fsIn.Length) - 1) As Byte
        fsIn.Read(buffer, 0, buffer.Length)
        cryptoOut.Write(buffer, 0, buffer.Length)
        ' Closing the CryptoStream writes the final padded block; skipping it would leave a
        ' truncated, undecryptable file.
        cryptoOut.Close()
        fsIn.Close()
        fsOut.Close()
    End Sub

    ''' <summary>
    ''' Mirror of EncryptFile with the same key and IV. The decrypted bytes are read as text and
    ''' written to the output as text. A different key or corrupted input fails with a padding error
    ''' when the stream is read.
    ''' </summary>
    Private Sub DecryptFile(ByVal sInputFilename As String, ByVal sOutputFilename As String, ByVal sKey As String)
        Dim desProvider As New DESCryptoServiceProvider
        desProvider.Key = System.Text.Encoding.ASCII.GetBytes(sKey)
        desProvider.IV = System.Text.Encoding.ASCII.GetBytes(sKey)
        Using fsIn As New FileStream(sInputFilename, FileMode.Open, FileAccess.Read)
            Dim decryptor As ICryptoTransform = desProvider.CreateDecryptor()
            Using cryptoIn As New CryptoStream(fsIn, decryptor, CryptoStreamMode.Read)
                Using swOut As New StreamWriter(sOutputFilename)
                    Using srIn As New StreamReader(cryptoIn)
                        swOut.Write(srIn.ReadToEnd())
                    End Using
                    swOut.Flush()
                End Using
            End Using
        End Using
    End Sub

#End Region

#Region "textbox GridCodeFinder"

    Private bCodeFindShow As Boolean
    Private bCodeFindEdit As Boolean
    ''' <summary>
    ''' Updated on every key press in the user ID box.
    ''' </summary>
    Private strGridCodeFind_ID As String
    Private sDbInsaIDCodeFind As Czz_Ctl_DBPGCodeFind_Ctl
#End Region

#Region " Transmission Control Protocol "

    ''' <summary>
    ''' Set when the user cancels re-entering an address after a failed test. Login_Load, the
    ''' settings handler and the login button all check it.
    ''' </summary>
    Public isCancel As Boolean = False
    ''' <summary>
    ''' Result of the most recent CheckAvailableChannel call: True after a failed resolve or
    ''' connect.
    ''' </summary>
    Private isWrongAddress As Boolean = False
    ''' <summary>
    ''' Reads the selected address record from SelAddr.jsx.
    ''' </summary>
    Protected serializerSelectedLoginIP As New JsonExSerializer.Serializer(GetType(Czz_Def_SelectedLoginIP))
#Region " Current Host IP Address "

    ''' <summary>
    ''' "Y" switches connection-failure handling to closing the form without offering the Setting
    ''' dialog.
    ''' </summary>
    Private IsFromLegacy As String = "N"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
#End Region

#Region "Message blink"

    ''' <summary>
    ''' Counts blink steps of the warning label; pcbLogin_Click resets it to 0 before starting the
    ''' timer.
    ''' </summary>
    Private cntMsgShow As Integer = 0

    ''' <summary>
    ''' Ticks 1 to 3 toggle the label (shown, hidden, shown); the fourth tick sees 3, stops the
    ''' timer and hides the label.
    ''' </summary>
    Private Sub tmrMSG_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMSG.Tick
        If cntMsgShow = 3 Then
            tmrMSG.Stop()
            lblMsg.Visible = False
        Else
            If lblMsg.Visible Then
                lblMsg.Visible = False
            Else
                lblMsg.Visible = True
            End If
            cntMsgShow = cntMsgShow + 1
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Escape closes the form, and the Caps Lock key flips the hint label because the key is only
    ''' just changing state. Ctrl+Alt+K opens the server settings, with its errors reported
    ''' separately.
    ''' </summary>
    Private Sub Login_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
                Exit Sub
            End If

            If e.KeyCode = Keys.Capital Then
                If lblCapsLock.Visible Then
                    lblCapsLock.Visible = False
                Else
                    lblCapsLock.Visible = True
                End If
            Else
                ' Comparison binds tighter than And, so this reads as Control, Alt and a key code
                ' of K all together.
                If e.Control And e.Alt And e.KeyCode = Keys.K Then
                    Try
                        pbSettingOff_Click(sender, e)
                    Catch ex As Exception
                        Czz_Ctl_Message.DisplayMsg(ex)
                    End Try
                End If
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Login_KeyDown" + ex.ToString())
        End Try
    End Sub

    Private LOGIN_CODEFIND As String = "N"
    Private YN_LOGIN_SERVER As String = "N"

#Region "Login Server"

    Private protocol As String = "http://"
#End Region
    ''' <summary>
    ''' Used both as the process name checked by sbKillERPProcess and as the caption of start-up
    ''' error boxes.
    ''' </summary>
    Private Const appName As String = "Milaria-ERP"
    ''' <summary>
    ''' Index of this site's record among the parallel nodes in Login.ver; set by
    ''' sbGetCurrentVersion and reused when Login_Load writes the new update version.
    ''' </summary>
    Private iServerXMLnode As Integer = 0
    ''' <summary>
    ''' "Y" or "N" from the user-type query in LoginProcess; uccParam_SetParameter reads it to
    ''' choose between an empty password and its SHA-512.
    ''' </summary>
    Private YN_GW As String = ""


End Class
