Option Explicit On 
Imports Milaria.Common
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports System.Diagnostics
Imports System.Globalization
Imports System.Threading
Imports System.Text.RegularExpressions

Public Class WebAgentControl
    ''' <summary>
    ''' Suffix appended to each method's procnm tag, so error messages passed to Czz_Ctl_Message
    ''' name both the method and this control.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Forms.WebAgentControlG]"

	' Thread's culture property must be set before any other operations 
	' https://msdn.microsoft.com/ko-kr/library/system.threading.thread.currentculture(v=vs.110).aspx
    Public Sub New()
        MyBase.New()

        ' An empty culture name gives the invariant culture, so resources are looked up in the
        ' neutral set whatever the system UI language is.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("")
        InitializeComponent()
    End Sub


#Region "Property"
    Public _strUserID As String
    Public Property USERID() As String
        Get
            USERID = _strUserID
        End Get
        Set(ByVal Value As String)
            _strUserID = Value
        End Set
    End Property
    ''' <summary>
    ''' Set directly by the host with no property wrapper. It becomes a folder name under Program
    ''' Files\Milaria-ERP3 in every path this control builds, and it is also passed to
    ''' UpdateProcessor.exe.
    ''' </summary>
    Public _strServerIP As String
    Public _strCD_Site As String
    Dim _strPassword As String
    Public Property PASSWORD() As String
        Get
            PASSWORD = _strPassword
        End Get
        Set(ByVal Value As String)
            _strPassword = Value
        End Set
    End Property

    Public _strDEPT As String
    Public Property DEPT() As String
        Get
            DEPT = _strDEPT
        End Get
        Set(ByVal Value As String)
            _strDEPT = Value
        End Set
    End Property
    Dim _strDeptCode As String
    Public Property DeptCode() As String
        Get
            DeptCode = _strDeptCode
        End Get
        Set(ByVal Value As String)
            _strDeptCode = Value
        End Set
    End Property

    Dim _btnText As String


    Dim _ExecResult As Boolean
    ''' <summary>
    ''' Assigning any value runs ExecStartAgent and ignores the value itself. Reading returns the
    ''' stored result. The host therefore sets this property to trigger the launch and then reads it
    ''' back.
    ''' </summary>
    Public Property ExecSub() As Boolean
        Get
            ExecSub = _ExecResult
        End Get
        Set(ByVal Value As Boolean)
            _ExecResult = ExecStartAgent()
        End Set
    End Property
    ''' <summary>
    ''' Shares _ExecResult with ExecSub, so a read returns whichever launch ran last.
    ''' </summary>
    Public Property ExecFromLegacy() As Boolean
        Get
            ExecFromLegacy = _ExecResult
        End Get
        Set(ByVal Value As Boolean)
            _ExecResult = ExecStartAgentLegacy()
        End Set
    End Property
    Dim _pXml As String
    ''' <summary>
    ''' Must hold the row XML before ExecSub or ExecFromLegacy is set, because both parse _pXml into
    ''' a DataSet.
    ''' </summary>
    Public Property SetGyumjikInfo() As String
        Get
            SetGyumjikInfo = _pXml
        End Get
        Set(ByVal Value As String)
            _pXml = Value
        End Set
    End Property
    ''' <summary>
    ''' Every read re-runs fnCheckLoad, which may create System.ver on disk. Assignments are
    ''' ignored.
    ''' </summary>
    Public Property CheckVersion() As String
        Get
            CheckVersion = fnCheckLoad()
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
#End Region

    Private Sub WebAgentControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const procnm As String = "[WebAgentControl_Load" & ucME
        Try
            ' The control is hidden at load, so its work is done only through the property
            ' setters. The Finally block restores the cursor even if hiding fails.
            Me.Cursor = Cursors.WaitCursor
            Me.Visible = False

        Catch oExcept As Exception
            Czz_Ctl_Message.DisplayMsg(oExcept, procnm)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Function ExecStartAgent() As Boolean
        Const procnm As String = "[ExecStartAgent" & ucME

        Me.Cursor = Cursors.WaitCursor

        ' For a String, VB's = Nothing is also true for "", so an empty user ID or an empty
        ' password ends the call before any XML is read.
        If USERID = Nothing OrElse PASSWORD = Nothing Then
            Me.Cursor = Cursors.Default
            Return False
        End If

        Try
            Dim strDeployerPath As String
            Dim strUserID As String
            Dim pPathUpdateProcessor As String

            strUserID = "Default"

            Dim Asm As String = System.Reflection.Assembly.GetAssembly(Me.GetType).CodeBase
            Dim AsmNmAry As String() = Asm.Split("/"c)
            ' The same Program Files\Milaria-ERP3\<server>\Common path is built in Save_LoginInfo
            ' and fnCheckLoad too, so a change here must be mirrored there.
            strDeployerPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Milaria-ERP3\" & _strServerIP & "\Common"

            pPathUpdateProcessor = strDeployerPath & "\UpdateProcessor.exe"

            Dim ds As New DataSet

            Dim sr As StringReader
            Dim xtr As XmlTextReader
            Try
                sr = New StringReader(_pXml)
                xtr = New XmlTextReader(sr)
                ' With no resolver, external DTDs and entities referenced by the XML are not
                ' fetched while reading.
                xtr.XmlResolver = Nothing
                ds.ReadXml(xtr)
            Finally
                If xtr IsNot Nothing Then
                    xtr.Close()
                    xtr = Nothing
                End If
                If sr IsNot Nothing Then
                    sr.Close()
                    sr = Nothing
                End If
            End Try
            ' Zero rows means the credentials were refused. Any failure to parse _pXml or to reach
            ' Tables(0) throws instead and is handled by the outer Catch, after which the function
            ' returns its default False.
            If ds.Tables(0).Rows.Count < 1 Then
                Czz_Ctl_Message.DisplayMsg("허가없는 사용자 이거나 비밀번호가 맞지 않습니다.", MsgBoxType_enum.OKOnly)
                Me.Cursor = Cursors.Arrow

                Return False
            End If

            ' Overwrites the initial "Default" before any use. "A" is what UpdateProcessor.exe
            ' receives as its fifth argument.
            strUserID = "A"
            ' Exactly one row is used directly. Two or more rows make the user choose one in
            ' DeptSelectForm.
            If ds.Tables(0).Rows.Count = 1 Then
                
                ' The code is read by column position while the other fields are read by name, so
                ' the column order in the row XML matters here.
                Dim pGyumjikCD As String = ds.Tables(0).Rows(0).Item(2).ToString()
                ' Save_LoginInfo shows its own errors and does not rethrow, so the process is
                ' launched even if Info.xml could not be written.
                Save_LoginInfo(USERID, CStr(ds.Tables(0).Rows(0).Item("DS_CORP")), pGyumjikCD, CStr(ds.Tables(0).Rows(0).Item("DS_DEPT")))
                
                Process.Start(pPathUpdateProcessor, QuoteArgs(USERID, PASSWORD, pGyumjikCD, _strServerIP, strUserID, "ACCESS", _strCD_Site))
            Else
                Dim gyumjik As New DeptSelectForm(USERID, ds.Tables(0).Rows)
                ' A cancelled dialog returns False without saving login info or starting the
                ' updater.
                If (gyumjik.ShowDialog() = Windows.Forms.DialogResult.OK) Then
               
                    Save_LoginInfo(USERID, gyumjik.CorpName, gyumjik.DeptCode, gyumjik.DeptName)

                    Process.Start(pPathUpdateProcessor, QuoteArgs(USERID, PASSWORD, gyumjik.DeptCode, _strServerIP, strUserID, "ACCESS", _strCD_Site))
                Else

                    Return False

                End If
            End If

            Return True
        Catch oExcept As Exception
            Czz_Ctl_Message.DisplayMsg(oExcept, procnm)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Function

   
    Function ExecStartAgentLegacy() As Boolean
        Const procnm As String = "[ExecStartAgent" & ucME

        ' Unlike ExecStartAgent, this returns False only when both values are empty, and it sets
        ' no wait cursor.
        If USERID = Nothing AndAlso PASSWORD = Nothing Then
            Return False
        End If

        Try
            Dim strDeployerPath As String
            Dim strUserID As String
            Dim pPathUpdateProcessor As String

            strUserID = "Default"

            Dim Asm As String = System.Reflection.Assembly.GetAssembly(Me.GetType).CodeBase
            Dim AsmNmAry As String() = Asm.Split("/"c)
            strDeployerPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Milaria-ERP3\" & _strServerIP & "\Common"

            pPathUpdateProcessor = strDeployerPath & "\UpdateProcessor.exe"

            Dim ds As New DataSet()
            Dim sr As StringReader
            Dim xtr As XmlTextReader
            Try
                sr = New StringReader(_pXml)
                xtr = New XmlTextReader(sr)
                xtr.XmlResolver = Nothing
                ds.ReadXml(xtr)
            Finally
                If xtr IsNot Nothing Then
                    xtr.Close()
                    xtr = Nothing
                End If
                If sr IsNot Nothing Then
                    sr.Close()
                    sr = Nothing
                End If
            End Try
            ' The dialog is shown even for a single row, and Save_LoginInfo is never called on
            ' this path.
            Dim gyumjik As New DeptSelectForm(USERID, ds.Tables(0).Rows)
            If (gyumjik.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                strUserID = "A"
                ' Overwrites the PASSWORD property itself, so later reads return this literal
                ' rather than the caller's value.
                PASSWORD = "FromLegacy"
                Process.Start(pPathUpdateProcessor, QuoteArgs(USERID, PASSWORD, gyumjik.DeptCode, _strServerIP, strUserID, "ACCESS", _strCD_Site))
            Else
                Return False
            End If

            Return True
        Catch oExcept As Exception
            Czz_Ctl_Message.DisplayMsg(oExcept, procnm)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub Save_LoginInfo(ByVal strID As String, ByVal strCorpName As String, ByVal strDeptCd As String, ByVal strDeptName As String)
        Try
            Dim strDeployerPath As String
            Dim domDoc As New XmlDocument()

            strDeployerPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Milaria-ERP3\" & _strServerIP & "\Common"

            ' On first use, a template is written with "." in each of the four nodes, so the
            ' SelectNodes lookups below find one node each.
            If Not File.Exists(strDeployerPath + "\Info.xml") Then
                Dim strXml As String = "<INFORMATION><IDUSER>.</IDUSER><DSCORP>.</DSCORP><CDDEPT>.</CDDEPT><DSDEPT>.</DSDEPT></INFORMATION>"

                domDoc.LoadXml(strXml)
                domDoc.Save(strDeployerPath + "\Info.xml")
            End If

            ' The file is reloaded from disk, so an existing Info.xml keeps any other content it
            ' has. Only the first match of each node is changed.
            domDoc = New XmlDocument()
            domDoc.XmlResolver = Nothing

            domDoc.Load(strDeployerPath + "\Info.xml")

            ' If an existing Info.xml lacks one of these elements, Item(0) is Nothing and the
            ' property access throws, which is caught below.
            domDoc.SelectNodes("//IDUSER").Item(0).InnerText = strID
            domDoc.SelectNodes("//DSCORP").Item(0).InnerText = strCorpName
            domDoc.SelectNodes("//CDDEPT").Item(0).InnerText = strDeptCd
            domDoc.SelectNodes("//DSDEPT").Item(0).InnerText = strDeptName

            domDoc.Save(strDeployerPath + "\Info.xml")

        Catch oExcept As Exception
            Czz_Ctl_Message.DisplayMsg(oExcept.ToString + "Save_LoginInfo")
        End Try
    End Sub


    ' The command line of UpdateProcessor.exe: each value in double quotes, escaped by the Windows argument rules
    ' (backslashes before a quote doubled, the quote as \"), so a value with spaces or quotes stays one argument.
    Private Shared Function QuoteArgs(ByVal ParamArray args() As String) As String
        ' a & "" turns Nothing into an empty string, giving "". The first regex doubles the
        ' backslashes before each quote and escapes the quote, so a"b becomes "a\"b". The second
        ' regex doubles trailing backslashes so they cannot escape the closing quote, so C:\d\
        ' becomes "C:\d\\".
        Return String.Join(" ", Array.ConvertAll(args, Function(a) """" & Regex.Replace(Regex.Replace(a & "", "(\\*)""", "$1$1\"""), "(\\+)$", "$1$1") & """"))
    End Function

    Function fnCheckLoad() As String
        Dim Asm As String = System.Reflection.Assembly.GetAssembly(Me.GetType).CodeBase
        Dim AsmNmAry As String() = Asm.Split("/"c)
        Dim strVersion_from_sv As String
        Dim domDoc As XmlDocument

        Try
            Dim strStartPath As String
            Dim strBackupPath As String

            strStartPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Milaria-ERP3\" & _strServerIP & "\Common"
            strBackupPath = strStartPath & "\System.ver"

            'STEP1
            If Not File.Exists(strStartPath + "\UpdateProcessor.exe") Then
                ' "N1" means UpdateProcessor.exe is not installed under the server's Common
                ' folder.
                Return "N1"
            End If

            '		STEP2
            If Not File.Exists(strBackupPath) Then
                ' A missing System.ver is created with version 0. On a fresh install the
                ' comparison below therefore returns "N2" unless Login.sCurrentVersion is exactly
                ' "0".
                Dim strXml As String = "<SystemVersion><Version>0</Version></SystemVersion>"
                Dim domDoc1 As New XmlDocument()
                domDoc1.LoadXml(strXml)
                domDoc1.Save(strBackupPath)
            End If

            '		STEP3
            domDoc = New XmlDocument()
            domDoc.XmlResolver = Nothing
            domDoc.Load(strBackupPath)
            Dim domNodes2 As XmlNodeList = domDoc.SelectNodes("//Version")
            strVersion_from_sv = domNodes2.Item(0).InnerText

            ' This is an exact, case-sensitive string comparison, so "1.0" and "1.00" count as
            ' different versions and return "N2".
            If strVersion_from_sv <> Login.sCurrentVersion Then
                Return "N2"
            End If

            Return "OK"
        Catch oExcept As Exception
            System.Windows.Forms.MessageBox.Show("에러가 발생했습니다." & vbCrLf & "원인: " & oExcept.Message & vbCrLf & "StackTrace: " & oExcept.StackTrace, "ERP.NET", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            ' The Boolean is converted to the String return type, so callers receive "False"
            ' rather than one of the three codes.
            Return False
        Finally
            If domDoc IsNot Nothing Then
                domDoc = Nothing
            End If
        End Try
    End Function

End Class
