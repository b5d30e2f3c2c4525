Imports System.IO.Path
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports Milaria.Business
Imports Milaria.Common.UpdaeProcessor
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Xml
Imports System.Net

#Region "Enumerations"
''' <summary>
''' Loads client assemblies by name and creates forms and business objects from them through
''' reflection. It also registers .NET Remoting client types so that those objects reach the server.
''' When an assembly is missing, zip packages are fetched over HTTP from the server's DllStore
''' folder into the host directory, unpacked, and recorded in a version XML file. The methods share
''' state: the server address and credentials set through the properties, the list of module codes
''' already registered, a cache of forms keyed by type, and the list of DLL names in use.
''' ServerIPAddress, HostDirectory and VerDirectory have to be set before any download or
''' registration path runs, because every URL and file path is built from them.
''' </summary>
Public Enum CurrentChannel_enum
    None = 0
    Tcp = 1
    Http = 2
End Enum
#End Region

Public Class Czz_Ctl_RemotingConfig

#Region "Class-level Declarations"
    ''' <summary>
    ''' Holds the upper-cased three-letter module codes whose remote types are registered.
    ''' RegisterModuleObj checks this list first and adds a code only after its registration
    ''' succeeds, so each module is registered at most once per process.
    ''' </summary>
    Private Shared alRegRemoting As New ArrayList
    ''' <summary>
    ''' Set by CheckAvailableChannel only in the CZZ branch of RegisterModuleObj. Other modules
    ''' reuse whatever value it last held when choosing between a tcp and an http URL.
    ''' </summary>
    Private Shared _CanUseTCPChannel As Boolean = False
    ''' <summary>
    ''' Host placed into every server URL built here: IISBaseHost, IISUpdateHost and DllStore.
    ''' </summary>
    Private Shared _strServerIP As String = "www.server.example"
    Private Shared _CurrentChannel As CurrentChannel_enum = CurrentChannel_enum.None
    ''' <summary>
    ''' Maps a form Type to the instance created for it. It is consulted only in the fallback path
    ''' of CreateFormWithRegObj and CreateInstanceWithRegObj, where an existing entry is returned
    ''' maximized instead of a new form being built.
    ''' </summary>
    Private Shared mForms As New Hashtable
    ''' <summary>
    ''' Folder that receives the downloaded zips and the DLLs unpacked from them;
    ''' ReferenceAssemRegObj also checks it for existing DLLs.
    ''' </summary>
    Private Shared HostDir As String
    ''' <summary>
    ''' Folder holding the DLLVersion.xml file that sbCheckAsmInstall reads and rewrites.
    ''' </summary>
    Private Shared VerDir As String
    Private Shared _ServerAccountID As String = String.Empty
    Private Shared _ServerAccountPWD As String = String.Empty
    Private Shared _ServerDomain As String = String.Empty
    Private Shared _ServerDeptCode As String = String.Empty
    ''' <summary>
    ''' Upper-cased DLL base names known to the client, filled by GetClientPhysicalFileInfo and
    ''' sbCheckAsmInstall; nothing in this class removes entries.
    ''' </summary>
    Public Shared UsingFileList As ArrayList = New ArrayList
    ''' <summary>
    ''' Appended after the method name in wrapped exception messages so the error names this class.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Common.Czz_Ctl_RemotingConfig] "
#End Region

#Region "Public Properties"
    '//실제 사용 중인 통신 프로토콜 정보 제공
    Public Shared Property CurrentChannel() As CurrentChannel_enum
        Get
            Return _CurrentChannel
        End Get
        Set(ByVal value As CurrentChannel_enum)
            _CurrentChannel = value
        End Set
    End Property

    Public Shared Property ServerIPAddress() As String
        Get
            Return _strServerIP
        End Get
        Set(ByVal value As String)
            _strServerIP = value
        End Set
    End Property

    Public Shared Property HostDirectory() As String
        Get
            Return HostDir
        End Get
        Set(ByVal value As String)
            HostDir = value
        End Set
    End Property

    Public Shared Property VerDirectory() As String
        Get
            Return VerDir
        End Get
        Set(ByVal value As String)
            VerDir = value
        End Set
    End Property

    ''' <summary>
    ''' When this is non-empty, CreateCOM copies it, ServerAccountPWD and ServerDomain into the
    ''' channel sink properties of remote proxies; when it is empty the proxy is left as it is.
    ''' </summary>
    Public Shared Property ServerAccountID() As String
        Get
            Return _ServerAccountID
        End Get
        Set(ByVal value As String)
            _ServerAccountID = value
        End Set
    End Property

    Public Shared Property ServerAccountPWD() As String
        Get
            Return _ServerAccountPWD
        End Get
        Set(ByVal value As String)
            _ServerAccountPWD = value
        End Set
    End Property

    Public Shared Property ServerDomain() As String
        Get
            Return _ServerDomain
        End Get
        Set(ByVal value As String)
            _ServerDomain = value
        End Set
    End Property

    Public Shared Property ServerDeptCode() As String
        Get
            Return _ServerDeptCode
        End Get
        Set(ByVal value As String)
            _ServerDeptCode = value
        End Set
    End Property

#End Region

#Region "/** GetClientPhysicalFileInfo @Milaria.Common.Czz_Ctl_RemotingConfig **/"
    Public Shared Sub GetClientPhysicalFileInfo()
        Dim oDir As IO.DirectoryInfo
        Dim oFile As IO.FileInfo

        Try
            oDir = New IO.DirectoryInfo(HostDirectory)

            ' Appends to the list without clearing it, so calling twice repeats names; for
            ' example, Abc_Frm.dll is stored as ABC_FRM.
            For Each oFile In oDir.GetFiles("*.dll")
                UsingFileList.Add(GetFileNameWithoutExtension(oFile.Name).ToUpper())
            Next oFile
        Catch ex As Exception
            Throw New Exception("[GetClientPhysicalFileInfo" & ucME, ex)
        End Try

    End Sub
#End Region

#Region "/** CreateForm @Milaria.Common.Czz_Ctl_RemotingConfig **/"
    ''' <summary>
    ''' Loads the assembly by display name and resolves pFormName as an exact type name, then picks
    ''' the constructor by pArgs; it does no downloading and no remoting registration.
    ''' </summary>
    Public Shared Function CreateForm(ByVal pAsmName As String, ByVal pFormName As String, ByVal pParentForm As Windows.Forms.Form, Optional ByVal pArgs() As Object = Nothing) As Windows.Forms.Form
        Dim oAsm As System.Reflection.Assembly
        Dim oType As System.Type
        Dim oFrm As Windows.Forms.Form = Nothing

        Try
            oAsm = System.Reflection.Assembly.Load(pAsmName)
            oType = oAsm.GetType(pFormName)
            If pArgs Is Nothing Then
                ' CreateInstance returns Object, and the assignment to a Form variable is a late
                ' conversion that throws InvalidCastException if the type is not a Form.
                oFrm = Activator.CreateInstance(oType)
            Else
                oFrm = Activator.CreateInstance(oType, pArgs)
            End If

            oFrm.Owner = pParentForm
            Return oFrm
        Catch ex As Exception
            Throw New Exception("[CreateForm" & ucME, ex)
        End Try
    End Function
#End Region
    Private Shared Function deployasmCheck(ByVal AsmName As String, ByVal CD_DBINFO As String) As Boolean
        ' Dim with an upper bound of 4 gives five slots, 0 to 4, passed in this order to
        ' UpdateProcessor.Main, whose Boolean result is returned.
        Dim astrCMDARG(4) As String
        astrCMDARG(0) = ServerAccountID
        astrCMDARG(1) = ServerDeptCode
        astrCMDARG(2) = ServerIPAddress
        astrCMDARG(3) = AsmName
        astrCMDARG(4) = CD_DBINFO
        If Milaria.Common.UpdaeProcessor.UpdateProcessor.Main(astrCMDARG) Then
            Return True
        End If
        Return False
    End Function
#Region "/** CreateFormWithRegObj @Milaria.Common.Czz_Ctl_RemotingConfig **/"
    ''' <summary>
    ''' Runs the update check, loads the form assembly (downloading its packages if it is not
    ''' found), and creates the form. On failure it retries through the form cache. It then
    ''' registers the remote types of the form's own module and of the modules it references. Any
    ''' error is wrapped with the method name.
    ''' </summary>
    Public Shared Function CreateFormWithRegObj(ByVal pAsmName As String, ByVal pFormName As String, ByVal CD_DBINFO As String, ByVal pParentForm As Windows.Forms.Form, Optional ByVal pArgs() As Object = Nothing) As Windows.Forms.Form
        ' Its result is ignored; it runs before any load attempt.
        deployasmCheck(pAsmName, CD_DBINFO)
        Dim oAsm As System.Reflection.Assembly
        Dim oType As System.Type
        Dim oFrm As Windows.Forms.Form = Nothing

        Try
            '//설계 시점 환경 구축, 엔드유저는 Form 어셈블리를 Project참조 가능, Formname은 어셈블리 명과 동일
            Try
                ' ReflectionOnlyLoad throws FileNotFoundException when the assembly can't be
                ' located, which sends control to the download branch; otherwise Load then loads
                ' it for execution.
                oAsm = System.Reflection.Assembly.ReflectionOnlyLoad(pAsmName)
                oAsm = System.Reflection.Assembly.Load(pAsmName)
            Catch ex As System.IO.FileNotFoundException
                ' For pAsmName ABC_FRM this fetches ABC_FRM.ZIP, ABC_OBJ.ZIP, ABX_FRM.ZIP and
                ' ABX_OBJ.ZIP in turn, and any failed download throws out of the method.
                DownloadAssemblyByHTTP(pAsmName & ".ZIP")
                DownloadAssemblyByHTTP(pAsmName.Substring(0, 3) & "_OBJ.ZIP")
                DownloadAssemblyByHTTP(pAsmName.Substring(0, 2) & "X_FRM.ZIP")
                DownloadAssemblyByHTTP(pAsmName.Substring(0, 2) & "X_OBJ.ZIP")

                oAsm = System.Reflection.Assembly.Load(pAsmName)
                ' Re-runs this whole method with no parent and no arguments, which also performs
                ' the module registrations; the form it returns is discarded.
                CreateFormWithRegObj(pAsmName, pFormName, CD_DBINFO, Nothing)

            End Try

            ' Names that begin with MILARIA in any case are used as full type names; others get
            ' the Milaria.Forms. prefix. GetType ignores case and throws if the type is missing.
            If pFormName.ToUpper.StartsWith("MILARIA") Then
                oType = oAsm.GetType(pFormName, True, True)
            Else
                oType = oAsm.GetType("Milaria.Forms." & pFormName, True, True)
            End If


            ' If construction fails, the shared X_FRM and X_OBJ packages are fetched, ignoring
            ' download errors, and the referenced modules are prepared before one more attempt
            ' through the mForms cache.
            Try
                If pArgs Is Nothing Then
                    oFrm = System.Activator.CreateInstance(oType)
                Else
                    oFrm = System.Activator.CreateInstance(oType, pArgs)
                End If
                oFrm.Owner = pParentForm
            Catch ex As Exception
                Try
                    DownloadAssemblyByHTTP(pAsmName.Substring(0, 2) & "X_FRM.ZIP")
                Catch exFTPDL As Exception
                    '에러를 무시함.
                End Try

                Try
                    DownloadAssemblyByHTTP(pAsmName.Substring(0, 2) & "X_OBJ.ZIP")
                Catch exFTPDL As Exception
                    '에러를 무시함.
                End Try

                ReferenceAssemRegObj(pAsmName, CD_DBINFO)

                '//미 참조 시 신규 생성, 기존 존재 시 WindowState Maximized

                If mForms.Contains(oType) = False Then
                    If pArgs Is Nothing Then
                        oFrm = System.Activator.CreateInstance(oType)
                    Else
                        oFrm = System.Activator.CreateInstance(oType, pArgs)
                    End If
                    mForms.Add(oType, oFrm)
                    oFrm.Owner = pParentForm
                Else
                    oFrm = mForms(oType)
                    oFrm.WindowState = Windows.Forms.FormWindowState.Maximized
                End If
            End Try

            ' The first three characters give the module code, so ABC_FRM registers module ABC. A
            ' name shorter than three characters makes Substring throw.
            RegisterModuleObj(pAsmName.Substring(0, 3), CD_DBINFO)
            ReferenceAssemRegObj(pAsmName, CD_DBINFO)

            Return oFrm
        Catch ex As Exception
            Throw New Exception("[CreateFormWithRegObj" & ucME, ex)
        End Try
    End Function
#End Region

#Region "/** CreateCOM @Milaria.Common.Czz_Ctl_RemotingConfig **/"
    ''' <summary>
    ''' Creates a Milaria.Business class from the named assembly. If the result is a remote proxy
    ''' and a server account is set, it attaches the account, password and domain to the proxy's
    ''' channel.
    ''' </summary>
    Public Shared Function CreateCOM(ByVal pAsmName As String, ByVal pClassName As String, Optional ByVal pArgs() As Object = Nothing) As Object
        Dim oAsm As System.Reflection.Assembly
        Dim oType As System.Type
        Dim oClass As Object

        Try
            ' Seven-character names are upper-cased, so abc_obj becomes ABC_OBJ, while longer
            ' names such as Milaria.Business.RmtObjListCom keep their case.
            If pAsmName.Length = 7 Then
                pAsmName = pAsmName.ToUpper
            End If

            oAsm = System.Reflection.Assembly.Load(pAsmName)

            oType = oAsm.GetType("Milaria.Business." & pClassName, True, True)

            If pArgs Is Nothing Then
                oClass = System.Activator.CreateInstance(oType)
            Else
                oClass = System.Activator.CreateInstance(oType, pArgs)
            End If
            ' Only objects outside this app domain have channel sink properties to fill; local
            ' instances yield Nothing and skip the credential step.
            Dim fl As IDictionary = If(RemotingServices.IsObjectOutOfAppDomain(oClass), ChannelServices.GetChannelSinkProperties(oClass), Nothing)
            '//원격 객체이고 서버 계정이 지정된 경우에만 채널 인증 정보 설정 (계정이 없으면 익명 접속)
            If fl IsNot Nothing AndAlso ServerAccountID <> "" Then
                fl("username") = ServerAccountID
                fl("password") = ServerAccountPWD
                fl("domain") = ServerDomain
            End If

            Return oClass
        Catch ex As Exception
            Throw New Exception("[CreateCOM" & ucME, ex)
        End Try
    End Function
#End Region

#Region "/** RegisterModuleObj @Milaria.Common.Czz_Ctl_RemotingConfig **/"
    ''' <summary>
    ''' Registers, once per module code, the well-known client types the server lists for that
    ''' module, using a tcp or http base URL. For CZZ the component list comes from the login object
    ''' after the base login and download types are registered. For other modules the list comes
    ''' from the RmtObjList business object queried with an XML parameter.
    ''' </summary>
    Public Shared Sub RegisterModuleObj(ByVal mod_name As String, ByVal CD_DBINFO As String)
        If Not alRegRemoting.Contains(mod_name.ToUpper) Then
            Dim oDs As New DataSet
            ' This comparison is case-sensitive, while the guard above compares upper-cased codes.
            If mod_name = "CZZ" Then
                '//계정 로그인 등 필수 기능을 수행할 원격객체가 속하는 Business Enterprise Application 
                Dim cHttpServerPath As String = "http://" & _strServerIP & "/IISBaseHost/"
                Dim cUpdateServerPath As String = "http://" & _strServerIP & "/IISUpdateHost/"
                Dim boolUpdateHostExist As Boolean = False
                ' Scans every registered well-known client type for one from the
                ' Milaria.Business.LoginCom assembly, so the login and download types are not
                ' registered again.
                If System.Runtime.Remoting.RemotingConfiguration.GetRegisteredWellKnownClientTypes.Length > 0 Then
                    Dim oEnum As IEnumerator = System.Runtime.Remoting.RemotingConfiguration.GetRegisteredWellKnownClientTypes.GetEnumerator
                    While oEnum.MoveNext
                        If Not oEnum.Current Is Nothing Then
                            If CType(oEnum.Current, System.Runtime.Remoting.WellKnownClientTypeEntry).AssemblyName = "Milaria.Business.LoginCom" Then
                                boolUpdateHostExist = True
                            End If
                        End If
                    End While

                End If
                If Not boolUpdateHostExist Then


                    '//Czz_Biz_LoginInfo원격 객체 등록 :: 로그인여부 및 기본적인 서버 연결 확인
                    RemotingConfiguration.RegisterWellKnownClientType(Type.GetType("Milaria.Business.Czz_Biz_LoginInfo, Milaria.Business.LoginCom"), cHttpServerPath & "Czz_Biz_LoginInfo.rem")
                    ' The download type is registered against the update host, not the base host
                    ' used for the login type.
                    RemotingConfiguration.RegisterWellKnownClientType(Type.GetType("Milaria.Business.Czz_Biz_Download, Milaria.Business.DownLoadCom"), cUpdateServerPath & "Czz_Biz_Download.rem")
                End If


                '//서버에 실행필요 컴포넌트의 리스트 조회
                Dim oBiz As Czz_Biz_LoginInfo
                ' Because the type was registered above, creating it with New addresses the URL
                ' registered for it.
                oBiz = New Czz_Biz_LoginInfo
                oDs = oBiz.GetComponentsList(mod_name, CD_DBINFO)
                ' In row 0 of table 0, column 1 is passed as the IP and column 0 as the port,
                ' matching how the URL is built below.
                _CanUseTCPChannel = CheckAvailableChannel(oDs.Tables(0).Rows(0)(1), oDs.Tables(0).Rows(0)(0))
            Else
                oDs = New DataSet
                ' One VarChar input of size 3 named @CD_MODULE, whose single row value is the
                ' module code.
                Dim cParam As String = _
                 "<ParametersInfo>" & _
                      "<SelectParameters>" & _
                           "<Parameters>" & _
                                "<Parameter>" & _
                                     "<ParameterName>@CD_MODULE</ParameterName>" & _
                                     "<Direction>Input</Direction>" & _
                                     "<Precision>0</Precision>" & _
                                     "<Scale>0</Scale>" & _
                                     "<Size>3</Size>" & _
                                     "<SqlDbType>VarChar</SqlDbType>" & _
                                "</Parameter>" & _
                           "</Parameters>" & _
                           "<Rows>" & _
                                "<Row>" & _
                                     "<Value>" & mod_name & "</Value>" & _
                                "</Row>" & _
                           "</Rows>" & _
                      "</SelectParameters>" & _
                 "</ParametersInfo>"
                Dim oBiz As Business.Czz_Biz_RmtObjList
                ' Going through CreateCOM means the server credentials are applied if the result
                ' is a remote proxy.
                oBiz = CreateCOM("Milaria.Business.RmtObjListCom", "Czz_Biz_RmtObjList", Nothing)
                Try
                    oBiz.SelectData(CD_DBINFO, oDs, Nothing, cParam)
                Catch ex As Exception
                    Throw New Exception("사용할 컴포넌트의 리스트 조회 중 오류가 발생하였습니다.", ex)
                Finally
                    If oBiz Is Nothing Then
                        oBiz = Nothing
                    End If
                End Try
            End If

            Try
                Dim strExecAssemblyName As String = System.Reflection.Assembly.GetExecutingAssembly.CodeBase
                '//IP와 Port번호가 존재하면 TCP사용 통신환경 설정
                If oDs.Tables(0).Rows.Count > 0 Then
                    Dim cHttpServerPath As String
                    If _CanUseTCPChannel = True Then
                        cHttpServerPath = ("tcp://" & Trim(oDs.Tables(0).Rows(0)(1)) & ":") + oDs.Tables(0).Rows(0)(0) + "/RemotingHost/"
                        If CurrentChannel <> CurrentChannel_enum.Tcp Then
                            CurrentChannel = CurrentChannel_enum.Tcp
                        End If
                    Else
                        cHttpServerPath = "http://" & Trim(oDs.Tables(0).Rows(0)(1)) & "/IISRemoteHost/"
                        If CurrentChannel <> CurrentChannel_enum.Http Then
                            CurrentChannel = CurrentChannel_enum.Http
                        End If
                    End If
                    Try
                        ' Column 1 holds an assembly-qualified type name and column 0 the object
                        ' URI. Type.GetType returns Nothing when the type can't be loaded, and
                        ' registration then raises ArgumentNullException, which is caught below.
                        For Each item As DataRow In oDs.Tables(1).Rows
                            System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownClientType(Type.GetType(item(1)), cHttpServerPath + item(0))
                        Next
                    Catch eLoad As ArgumentNullException

                        ' Fetches the module's _OBJ package and retries the list once; a second
                        ' failure is reported as a mismatch between the server and client
                        ' assemblies.
                        DownloadAssemblyByHTTP(mod_name & "_OBJ.ZIP")
                        Try
                            For Each item As DataRow In oDs.Tables(1).Rows
                                System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownClientType(Type.GetType(item(1)), cHttpServerPath + item(0))
                            Next
                        Catch ex As Exception
                            Throw New Exception("서버에서 실행되는 " & mod_name & "_OBJ 어셈블리 정보와 현재 사용자로부터 로드된 어셈블리 정보가 불일치 합니다.", ex)
                        End Try
                    End Try

                End If

                ' Reached even when table 0 had no rows, in which case nothing was registered.
                ' After an exception the code stays absent, so a later call tries again.
                alRegRemoting.Add(mod_name.ToUpper)
            Catch ex As Exception
                Throw New Exception("서버와의 통신을 위한 환경 설정(원격객체등록) 중 오류가 발생하였습니다.", ex)
            End Try
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Follows the CreateFormWithRegObj path but skips the update check, never sets an Owner and
    ''' returns Object. When the assembly is missing, it calls CreateFormWithRegObj before loading
    ''' it.
    ''' </summary>
    Public Shared Function CreateInstanceWithRegObj(ByVal pAsmName As String, ByVal pFormName As String, ByVal CD_DBINFO As String, Optional ByVal pArgs() As Object = Nothing) As Object
        Dim oAsm As System.Reflection.Assembly
        Dim oType As System.Type
        Dim oFrm As Windows.Forms.Form = Nothing

        If pAsmName.Length = 7 Then
            pAsmName = pAsmName.ToUpper
        End If

        Try
            '//설계 시점 환경 구축, 엔드유저는 Form 어셈블리를 Project참조 가능, Formname은 어셈블리 명과 동일
            Try
                oAsm = System.Reflection.Assembly.ReflectionOnlyLoad(pAsmName)
                oAsm = System.Reflection.Assembly.Load(pAsmName)
            Catch ex As System.IO.FileNotFoundException
                DownloadAssemblyByHTTP(pAsmName & ".ZIP")
                DownloadAssemblyByHTTP(pAsmName.Substring(0, 3) & "_OBJ.ZIP")
                DownloadAssemblyByHTTP(pAsmName.Substring(0, 2) & "X_FRM.ZIP")
                DownloadAssemblyByHTTP(pAsmName.Substring(0, 2) & "X_OBJ.ZIP")

                ' The recursive call runs before Load here, so the download and registration
                ' happen first.
                CreateFormWithRegObj(pAsmName, pFormName, CD_DBINFO, Nothing)
                oAsm = System.Reflection.Assembly.Load(pAsmName)

            End Try

            If pFormName.ToUpper.StartsWith("MILARIA") Then
                oType = oAsm.GetType(pFormName, True, True)
            Else
                oType = oAsm.GetType("Milaria.Forms." & pFormName, True, True)
            End If

            Try
                If pArgs Is Nothing Then
                    oFrm = System.Activator.CreateInstance(oType)
                Else
                    oFrm = System.Activator.CreateInstance(oType, pArgs)
                End If
            Catch ex As Exception
                Try
                    DownloadAssemblyByHTTP(pAsmName.Substring(0, 2) & "X_FRM.ZIP")
                Catch exFTPDL As Exception
                    '에러를 무시함.
                End Try

                Try
                    DownloadAssemblyByHTTP(pAsmName.Substring(0, 2) & "X_OBJ.ZIP")
                Catch exFTPDL As Exception
                    '에러를 무시함.
                End Try

                '//미 참조 시 신규 생성, 기존 존재 시 WindowState Maximized
                If mForms.Contains(oType) = False Then
                    If pArgs Is Nothing Then
                        oFrm = System.Activator.CreateInstance(oType)
                    Else
                        oFrm = System.Activator.CreateInstance(oType, pArgs)
                    End If
                    mForms.Add(oType, oFrm)
                Else
                    oFrm = mForms(oType)
                    oFrm.WindowState = Windows.Forms.FormWindowState.Maximized
                End If
            End Try

            RegisterModuleObj(pAsmName.Substring(0, 3), CD_DBINFO)
            ReferenceAssemRegObj(pAsmName, CD_DBINFO)

            Return oFrm
        Catch ex As Exception
            Throw New Exception("[CreateInstanceWithRegObj" & ucME, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns False for any IP and port.
    ''' </summary>
    Private Shared Function CheckAvailableChannel(ByVal ip As String, ByVal port As Integer) As Boolean
        Return False
    End Function

#Region "/** ReferenceAssemRegObj @Milaria.Common.Czz_Ctl_RemotingConfig **/"
    ''' <summary>
    ''' Walks the assembly references of nmAssembly, downloads missing _FRM and _OBJ packages into
    ''' HostDir, and registers the module of each seven-character FRM or OBJ reference.
    ''' </summary>
    Public Shared Sub ReferenceAssemRegObj(ByVal nmAssembly As String, ByVal CD_DBINFO As String)
        Dim oAsmName As AssemblyName
        Dim strValue As String
        Try
            '//사용할 모든 어셈블리 참조에서 Project 참조 및 Run-Time 참조 된 어셈블리를 제외한 화면 인스턴스 생성
            For Each oAsmName In Assembly.Load(nmAssembly).GetReferencedAssemblies
                strValue = oAsmName.Name

                ' Characters 3 to 6 are checked, so ABC_FRM gives _FRM; download failures are
                ' ignored.
                If strValue.Length >= 7 AndAlso (strValue.Substring(3, 4).ToUpper = "_FRM" Or strValue.Substring(3, 4).ToUpper = "_OBJ") AndAlso Not IO.File.Exists(HostDir & "\" & strValue & ".dll") Then
                    Try
                        DownloadAssemblyByHTTP(strValue & ".ZIP")
                    Catch ex As Exception
                        '파일이 없는 경우 에러를 먹어버림.
                    End Try
                End If


                ' The empty branches let only seven-character names ending in OBJ or FRM through:
                ' ABC_OBJ registers module ABC, while ABC_OBJ2 or System is skipped.
                If (strValue.Length = 7 AndAlso strValue.Substring(4, 3).ToUpper = "OBJ") Then
                ElseIf (strValue.Length = 7 AndAlso strValue.Substring(4, 3).ToUpper = "FRM") Then
                Else
                    Continue For
                End If
                RegisterModuleObj(strValue.Substring(0, 3), CD_DBINFO)
            Next
        Catch ex As Exception
            Throw New Exception("[ReferenceAssemRegObj" & ucME, ex)
        End Try
    End Sub
#End Region

#Region "/** DownloadAssemblyByHTTP @Milaria.Common.Czz_Ctl_RemotingConfig **/"
    ''' <summary>
    ''' Downloads sDownFile from the DllStore folder into HostDir. If the matching DLL is not
    ''' already present, it unpacks the zip and records it in the version file. It returns True
    ''' whenever it finishes, and failures surface as exceptions.
    ''' </summary>
    Private Shared Function DownloadAssemblyByHTTP(ByVal sDownFile As String) As Boolean
        Dim cDownServerPath As String
        Dim oWC As WebClient = Nothing
        Try
            cDownServerPath = "http://" & ServerIPAddress & "/DllStore/"
            oWC = New WebClient
            ' WebClient.DownloadFile overwrites an existing file of the same name.
            oWC.DownloadFile(cDownServerPath & sDownFile, HostDir & "\" & sDownFile)
        Catch ex As Exception
            Throw New Exception("[DownloadAssemblyByHTTP" & ucME & " [화면을 다운로드 하는 중 오류가 발생하였습니다.]", ex)
        Finally
            If (oWC Is Nothing) = False Then
                oWC = Nothing
            End If
        End Try

        Try
            ' For ABC_FRM.ZIP this checks for ABC_FRM.dll, and it unpacks and records the package
            ' only when that DLL is absent.
            If IO.File.Exists(HostDir & "\" & GetFileNameWithoutExtension(sDownFile) & ".dll") = False Then
                sbUnZip(HostDir, sDownFile)
                sbCheckAsmInstall(GetFileNameWithoutExtension(sDownFile))
                Return True
            End If
            Return True
        Catch ex As Exception
            Throw New Exception("[DownloadAssemblyByHTTP" & ucME & " [압축 파일을 푸는 중 오류가 발생하였습니다.]", ex)
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Extracts every entry of the zip into pZipPath, keeping the folders inside the archive, then
    ''' deletes the zip; it returns Nothing.
    ''' </summary>
    Public Shared Function sbUnZip(ByVal pZipPath As String, ByVal pZipFile As String) As Object
        Dim oZipInputStream As ZipInputStream = Nothing
        Dim oZipEntry As ZipEntry
        Dim oFileStream As IO.FileStream = Nothing

        Try
            oZipInputStream = New ZipInputStream(IO.File.OpenRead(pZipPath & "\" & pZipFile))
            oZipEntry = oZipInputStream.GetNextEntry()

            While Not oZipEntry Is Nothing
                ' Entry names may include folders, so each entry's directory is created before
                ' writing.
                Dim cDirectory As String = GetDirectoryName(pZipPath & "\" & oZipEntry.Name)
                Dim asToDirectoryName As Object = GetFileName(oZipEntry.Name)

                If Not IO.Directory.Exists(cDirectory) Then
                    IO.Directory.CreateDirectory(cDirectory)
                End If

                ' Entries whose names end in a folder separator have an empty file name and only
                ' create a directory.
                If asToDirectoryName <> String.Empty Then


                    oFileStream = IO.File.Create(pZipPath & "\" & oZipEntry.Name)
                    Dim cPacketSize As Integer = 2048
                    ' A VB upper bound of 2048 gives 2049 bytes. Read returns the count filled,
                    ' and 0 ends the entry.
                    Dim abyBuffer(cPacketSize) As Byte

                    Do
                        cPacketSize = oZipInputStream.Read(abyBuffer, 0, abyBuffer.Length)
                        If cPacketSize <= 0 Then
                            Exit Do
                        End If
                        oFileStream.Write(abyBuffer, 0, cPacketSize)
                    Loop

                    oFileStream.Close()
                End If

                oZipEntry = oZipInputStream.GetNextEntry()
            End While
            oZipInputStream.Close()
            ' The zip is deleted only after all entries have been extracted without error.
            System.IO.File.Delete(pZipPath & "\" & pZipFile)
        Catch ex As Exception
            Throw New Exception("[sbUnZip@Milaria.Common.Czz_Ctl_RemotingConfig]  [파일의 압축을 해제하거나 삭제하는 중 오류가 발생했습니다.]")
        Finally
            If (oFileStream Is Nothing) = False Then
                oFileStream.Close()

            End If
            If (oZipInputStream Is Nothing) = False Then
                oZipInputStream.Close()

            End If
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Marks pAsmName as installed in VerDir's DLLVersion.xml, or adds a new Assembly entry for it,
    ''' then adds the name to UsingFileList and saves the file. Any exception is swallowed, so
    ''' callers never see a failure here.
    ''' </summary>
    Public Shared Sub sbCheckAsmInstall(ByVal pAsmName As String)
        Try
            Dim oDocument As XmlDocument
            Dim InstallCheck As Boolean = True
            Dim oVerNodeList As XmlNodeList
            Dim oVerNode As XmlElement
            Dim cRefNo As Integer
            Dim ChildNod1 As XmlElement
            Dim ChildNod2 As XmlElement
            Dim ChildNod3 As XmlElement
            Dim ChildNod4 As XmlElement

            '버전 정보 받아오기
            oDocument = New XmlDocument
            oDocument.Load(VerDir & "\DLLVersion.xml")
            oVerNodeList = oDocument.GetElementsByTagName("Assembly")
            For cRefNo = 0 To oVerNodeList.Count - 1
                ' Children 0 and 3 are Name and Install, in the layout built below. The match is
                ' case-sensitive and stops at the first hit.
                If oVerNodeList.Item(cRefNo).ChildNodes(0).InnerText = pAsmName Then
                    oVerNodeList.Item(cRefNo).ChildNodes(3).InnerText = "Y"
                    InstallCheck = False
                    Exit For
                End If
            Next
            If InstallCheck Then '신규
                oVerNode = oDocument.CreateElement("Assembly")
                ChildNod1 = oDocument.CreateElement("Name")
                ChildNod1.InnerText = pAsmName

                ChildNod2 = oDocument.CreateElement("BuildNumber")
                ChildNod2.InnerText = "0"

                ChildNod3 = oDocument.CreateElement("AsmVersion")
                ChildNod3.InnerText = "1.0.0.0"

                ChildNod4 = oDocument.CreateElement("Install")
                ChildNod4.InnerText = "Y"

                oVerNode.AppendChild(ChildNod1)
                oVerNode.AppendChild(ChildNod2)
                oVerNode.AppendChild(ChildNod3)
                oVerNode.AppendChild(ChildNod4)
                ' The entry is prepended to the third top-level node of the document, so the
                ' file's layout decides where it lands.
                oDocument.ChildNodes(2).PrependChild(oVerNode)

            End If
            ' The name is appended on every call, even if it is already listed.
            UsingFileList.Add(pAsmName.ToUpper)

            ' Saved as DllVersion.xml, which Windows file names treat as the same file as
            ' DLLVersion.xml.
            oDocument.Save(VerDir & "\DllVersion.xml")

        Catch ex As Exception

        End Try
    End Sub
End Class
