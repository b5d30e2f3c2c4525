Imports System.IO
Imports Milaria.Library
Imports Milaria.Common.FTPSimpleTransfer


''' <summary>
''' 파일을 다운로드한 후 미리보기, 삭제
''' </summary>
''' <remarks></remarks>
Partial Friend Class Czz_Ctl_PreViewFTP_Dlg
    '=====================================================
    '관련 Class명 : 
    '설      명  : 파일을 다운로드한 후 미리보기, 삭제
    '=====================================================
    Const ucME As String = "@Milaria.Common.Czz_Ctl_PreViewFTP_Dlg ]"

    '이 호출은 Windows Form 디자이너에 필요합니다.
    Public Sub New()
        MyBase.New()

        '이 폼은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    Dim _strtxtNM_FileName As String = ""              '파일명

    ''' <summary>
    ''' [Object를 Export] 업로드한 파일을 보기위한 클릭전 이벤트
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), System.ComponentModel.Description("업로드한 파일을 보기위한 클릭전 이벤트")> _
    Public Event BeforeViewClick As System.EventHandler

    ''' <summary>
    ''' [Object를 Export] 파일 Path가 변경됐을때 이벤트
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), System.ComponentModel.Description("파일 경로가 변경됐을때 이벤트")> _
    Public Event ChangedFile As System.EventHandler

    ''' <summary>
    ''' [Property를 Export] 파일열기 Button 컨트롤
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.Control"), System.ComponentModel.Description("파일열기 Button 컨트롤")> _
    Public Property btnFileOpen() As System.Windows.Forms.Button
        Set(ByVal value As System.Windows.Forms.Button)
            ' Assigning a WithEvents field moves this class's Handles clauses to the new
            ' button. The old button stays on the form unwired, and the new one is not added
            ' to Controls here.
            _btnFileOpen = value
        End Set
        Get
            Return _btnFileOpen
        End Get
    End Property

    ''' <summary>
    ''' [Property를 Export] 미리보기 Button 컨트롤
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.Control"), System.ComponentModel.Description("미리보기 Button 컨트롤")> _
    Public Property btnFilePreview() As System.Windows.Forms.Button
        Set(ByVal value As System.Windows.Forms.Button)
            _btnFilePreview = value
        End Set
        Get
            Return _btnFilePreview
        End Get
    End Property

    ''' <summary>
    ''' [Property를 Export] 파일삭제 Button 컨트롤
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.Control"), System.ComponentModel.Description("파일삭제 Button 컨트롤")> _
    Public Property btnFileDelete() As System.Windows.Forms.Button
        Set(ByVal value As System.Windows.Forms.Button)
            _btnFileDelete = value
        End Set
        Get
            Return _btnFileDelete
        End Get
    End Property

    ''' <summary>
    ''' [Property를 Export] 파일명 TextBox 컨트롤
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.Control"), System.ComponentModel.Description("파일명 TextBox 컨트롤")> _
    Public Property txtNM_FileName() As System.Windows.Forms.TextBox
        Set(ByVal value As System.Windows.Forms.TextBox)
            _txtNM_FileName = value
        End Set
        Get
            Return _txtNM_FileName
        End Get
    End Property

    Dim _boolYnChangeFile As Boolean = False            '파일변경여부
    ''' <summary>
    ''' [Property를 Export] 파일이 변경되었는지 여부
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), System.ComponentModel.Description("파일이 변경되었는지 여부")> _
    Public Property boolChangeFile() As Boolean
        Set(ByVal value As Boolean)
            _boolYnChangeFile = value
        End Set
        Get
            Return _boolYnChangeFile
        End Get
    End Property

    Dim _strClientFilePath As String = ""                        '클라이언트의 파일 경로
    ''' <summary>
    ''' [Property를 Export] 업로드할 파일의 클라이언트 Path
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), System.ComponentModel.Description("업로드할 파일의 클라이언트 Path")> _
    Public Property strClientFilePath() As String
        Set(ByVal value As String)
            _strClientFilePath = value
        End Set
        Get
            Return _strClientFilePath
        End Get
    End Property

    Dim _strServerFilePathNew As String = ""            '서버에 업로드할 폴더
    ''' <summary>
    ''' [Property를 Export] 서버에 업로드할 폴더
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property strServerFilePathNew() As String
        Set(ByVal value As String)
            _strServerFilePathNew = value
        End Set
        Get
            Return _strServerFilePathNew
        End Get
    End Property

    Dim _strServerFilePathOrg As String = ""            '서버의 파일 경로(업로드한후 사용)
    ''' <summary>
    ''' [Property를 Export] 서버의 파일경로
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), System.ComponentModel.Description("서버의 파일경로h")> _
    Public Property strServerFilePath() As String
        Set(ByVal value As String)
            _strServerFilePathOrg = value
            ' The text after the last "\" becomes the shown name, so "\CH\TEST\abc.jpg" shows
            ' "abc.jpg". With no "\", InStrRev returns 0 and the whole string is shown. The
            ' change flag and the client path are not touched.
            _txtNM_FileName.Text = Mid(_strServerFilePathOrg, InStrRev(_strServerFilePathOrg, "\") + 1) '파일명
        End Set
        Get
            Return _strServerFilePathOrg
        End Get
    End Property

    ''' <summary>
    ''' The unit is megabytes. The byte limit is computed in _btnFileOpen_Click.
    ''' </summary>
    Dim _MxFileSize As Integer = 1                      '업로드 최대 파일사이즈(MB)-기본 1Mb
    ''' <summary>
    ''' [Property를 Export] 업로드를 최대 파일 사이즈 설정. 기본값은 1MB 입니다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), _
     System.ComponentModel.Description("업로드를 최대 파일 사이즈 설정. 기본값은 1MB 입니다.")> _
    Public Property MxFileSize() As Integer
        Set(ByVal value As Integer)
            _MxFileSize = value
        End Set
        Get
            Return _MxFileSize
        End Get
    End Property


    Dim _strAsNewFileName As String = ""                '다른이름으로 저장할 경우의 파일명
    ''' <summary>
    ''' [Property를 Export] 새이름으로 저장할 경우의 파일명(확장자는 쓰지 않습니다.  abc.txt --> ex)abc)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), _
     System.ComponentModel.Description("새이름으로 저장할 경우의 파일명(확장자는 쓰지 않습니다.  abc.txt --> ex)abc)")> _
    Public Property strAsNewFileName() As String
        Set(ByVal value As String)
            _strAsNewFileName = value
        End Set
        Get
            Return _strAsNewFileName
        End Get
    End Property

    Dim _strFileFilter As String = "JPG파일|*.jpg|BMP파일|*.bmp|모든파일|*.*"           '파일 필터


    ''' <summary>
    ''' [Property를 Export] 파일열기 창의 파일형식 필터. 기본값은 'JPG파일|*.jpg|BMP파일|*.bmp|모든파일|*.*'
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), _
     System.ComponentModel.Description("파일열기 창의 파일형식 필터. 기본값은 'JPG파일|*.jpg|BMP파일|*.bmp|모든파일|*.*'")> _
    Public Property strFileFilter() As String
        Set(ByVal value As String)
            _strFileFilter = value
        End Set
        Get
            Return _strFileFilter
        End Get
    End Property

    Dim _strModuleFilePath As String = ""            '파일을 올릴 서버의 폴더(Default는 업로드 root에서 찾음)

    ''' <summary>
    ''' [Property를 Export] <remarks>파일을 업로드할 서버의 폴더 ex) '\CH\TEST'</remarks>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria"), _
     System.ComponentModel.Description("<remarks>파일을 업로드할 서버의 폴더 ex) '\CH\TEST'")> _
    Public Property strModuleFilePath() As String
        Set(ByVal value As String)
            _strModuleFilePath = value
        End Set
        Get
            Return _strModuleFilePath
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '==============================================
        '처리내역 :
        '파라미터 : 
        '           
        '히스토리 : 2009.02.16
        '==============================================
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' For a form shown with ShowDialog, setting DialogResult already hides it. Close
        ' covers a form that was shown modeless.
        Me.Close()
    End Sub
    Private Sub Czz_Ctl_PreViewFTP_Dlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '==============================================
        '처리내역 :    전역변수 및 환경셋팅(초기화)
        '파라미터 : 
        '           
        '히스토리 : 2009.02.16
        '==============================================
        Try

            '---------------------------------
            '배경색깔 공통처리 - 2008.11.25
            '---------------------------------
            _btnFileDelete.BackColor = MilariaColor.ButtonColor
            ' Like the line above, these replace the designer colors at load, so run-time
            ' colors come from MilariaColor.
            _btnFileOpen.BackColor = MilariaColor.ButtonColor
            _btnFilePreview.BackColor = MilariaColor.ButtonColor
            btnOK.BackColor = MilariaColor.ButtonColor
            _txtNM_FileName.BackColor = MilariaColor.ControlReadonlyColor

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_PreViewFTP_Dlg_Load" & ucME)
        End Try
    End Sub

    Private Sub _btnFilePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btnFilePreview.Click
        '==============================================
        '처리내역 :    업로드 파일 미리보기
        '파라미터 : 
        '           
        '히스토리 : 2009.02.16
        '==============================================
        Dim _FileDown As FTPSimpleTransfer

        ' This is raised before any field is read, so a handler can still assign
        ' strServerFilePath or the other paths and have this click use them. It fires even
        ' when nothing is registered.
        RaiseEvent BeforeViewClick(Me, e)

        ' This is created outside the Try so Finally always has an instance to dispose. An
        ' exception from the constructor is not caught here.
        _FileDown = New FTPSimpleTransfer

        Try
            With Me

                ' This check must stay ahead of the flag test. After a clear, the flag is True
                ' and the client path is empty, so only this Return keeps Process.Start from
                ' getting an empty path.
                If Trim(._txtNM_FileName.Text) = "" Then
                    Czz_Ctl_Message.DisplayMsg("등록된 자료가 없습니다.")
                    Return
                End If

                ' True means a local file was picked, or the entry was cleared, since the last
                ' server path. Only the boolChangeFile setter turns it back to False.
                If ._boolYnChangeFile = True Then
                    Process.Start(Trim(._strClientFilePath))
                Else
                    '화일 다운로드
                    _FileDown.sbFTPIPSet()

                    ' The local target folder mirrors the server folder under the program
                    ' folder and keeps the trailing "\". A server path of "\CH\TEST\abc.jpg"
                    ' gives StartupPath & "\CH\TEST\".
                    Dim _FP1 As String = Application.StartupPath & Strings.Left(._strServerFilePathOrg, InStrRev(._strServerFilePathOrg, "\"))
                    ' The name comes from the text box, which the strServerFilePath setter
                    ' fills from the same path. Both stay in step unless the box is changed
                    ' elsewhere.
                    Dim _FN1 As String = ._txtNM_FileName.Text
                    Dim _FP2 As String = Strings.Left(._strServerFilePathOrg, InStrRev(._strServerFilePathOrg, "\"))
                    Directory.CreateDirectory(_FP1) '받을 폴더가 없으면 만든다

                    ' _FP2 already ends in "\", so the added separator doubles it, as in
                    ' "\CH\TEST\\abc.jpg". The path opened below is built the same way.
                    _FileDown.DownloadPath(_FP1, _FP2 & "\" & _FN1, ._strModuleFilePath)
                    ' This opens the file with the shell's associated program. A missing file
                    ' or a missing association throws, and the Catch below reports it.
                    Process.Start(_FP1 & "\" & _FN1)
                End If

            End With
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[_btnFilePreview_Click" & ucME & ex.Message & ex.Source)
        Finally
            _FileDown.Dispose()
        End Try

    End Sub

    Private Sub _btnFileDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btnFileDelete.Click
        '==============================================
        '처리내역 :    업로드 파일 삭제
        '파라미터 : 
        '           
        '히스토리 : 2009.02.16
        '==============================================
        Try
            _FileDelete()
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[_btnFileDelete_Click" & ucME)
        End Try
    End Sub

    Private Sub _btnFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btnFileOpen.Click
        '==============================================
        '처리내역 :  Dialog Component를 이용하여 화일파일을 열어준다.
        '           
        '파라미터 : 
        '           
        '히스토리 : 2009.01.31
        '==============================================
        Dim dlgOpen As New OpenFileDialog()

        '파일 확장자 설정
        With dlgOpen
            ' An OpenFileDialog filter must be description|pattern pairs. A malformed
            ' strFileFilter makes this assignment throw, and it runs before the Try.
            .Filter = _strFileFilter
            ' FilterIndex is 1-based, so the first pair is preselected, which is JPG by
            ' default.
            .FilterIndex = 1
            ' This keeps the process's current directory unchanged after browsing.
            .RestoreDirectory = True

        End With
        Try
            If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then

                '----------------------------------
                '2009.03.20 : MxFileSize 기본값 수정.
                '             첨부파일 size 체크.
                '----------------------------------
                With Me
                    ' FileInfo.Length throws if the file is gone by now, and the Catch below
                    ' reports it.
                    Dim _fi As New FileInfo(dlgOpen.FileName)

                    ' The limit is MxFileSize megabytes in bytes: 3 gives 3 * 1048576 =
                    ' 3145728. A file of exactly that size passes because the test is strictly
                    ' greater. The product is Integer arithmetic, so an MxFileSize of 2048 or
                    ' more overflows and lands in the Catch below. Zero or less rejects every
                    ' non-empty file.
                    If _fi.Length > CInt(1 * 1024 * 1024) * ._MxFileSize Then

                        Czz_Ctl_Message.DisplayMsg("최대 " & ._MxFileSize.ToString() & " MB 까지만 업로드 가능합니다.")

                        ' The path, the shown name, the change flag and ChangedFile are left
                        ' as they were.
                        Return
                    End If
                End With

                _strClientFilePath = dlgOpen.FileName               '선택한 파일의 전체경로
                ' The file name of the local path. MaxLength 16 on the box limits only typing,
                ' not this assignment, so longer names are kept in full.
                _txtNM_FileName.Text = IO.Path.GetFileName(_strClientFilePath) '파일명
                ' No separator is inserted, so strModuleFilePath needs a trailing "\". For
                ' example, "\CH\TEST\" and "abc.jpg" give "\CH\TEST\abc.jpg".
                _strServerFilePathNew = _strModuleFilePath & _txtNM_FileName.Text       '서버의 파일명
                ' This is set before ChangedFile so handlers already read boolChangeFile as
                ' True, along with the new client and server paths.
                _boolYnChangeFile = True

                '파일명에 상관없이 하나의 Folder에 업로드를 한다.
                RaiseEvent ChangedFile(Me, e)
                _FileSave()
                If _boolYnChangeFile = False Then
                    _boolYnChangeFile = True
                End If

            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[_btnFileOpen_Click" & ucME & ex.Message & ex.Source)
        End Try
    End Sub


    Private Sub _FileSave()
        '==============================================
        '처리내역 : 화일 저장 처리
        '파라미터 : 
        '           
        '히스토리 : 2009.01.31
        '==============================================
        Try
            Dim FullPath As String = "", FTPUrl As String = "", LocalPath As String = ""

            '화일명 추출
            FTPUrl = IO.Path.GetFileName(_strClientFilePath)

            '화일 Full Path 추출
            FullPath = IO.Path.GetDirectoryName(_strClientFilePath)

            '실제 화일이 있는 UR를 계산. 
            LocalPath = FullPath & "\" & FTPUrl

            ' FTPUrl is empty only when the chosen path ends in "\".
            If FTPUrl = "" Then
                Czz_Ctl_Message.DisplayMsg("파일명을 확인하십시오.", MsgBoxType_enum.Info_msg)
                Return
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[_FileSave" & ucME)
        End Try
    End Sub
    Private Sub _FileDelete()
        '==============================================
        '처리내역 :
        '파라미터 : 
        '           
        '히스토리 : 2009.02.16
        '==============================================
        Dim FTPUrl As String = ""


        Try

            FTPUrl = ""

            FTPUrl = _txtNM_FileName.Text

            If FTPUrl <> "" Then
                If Czz_Ctl_Message.DisplayMsg("'" & FTPUrl & "' 을 삭제하시겠습니까?", MsgBoxType_enum.Question_msg, MessageType_enum.YNmessage) = MsgBoxResult.Yes Then

                    ' Only local state is cleared here. strServerFilePath keeps its value and
                    ' nothing on the server is touched, so the host learns of the removal
                    ' through the flag and ChangedFile.
                    Me._txtNM_FileName.Text = ""
                    _strClientFilePath = ""
                    _boolYnChangeFile = True

                    ' EventArgs is Nothing here, unlike on the open path, so handlers must not
                    ' dereference e.
                    RaiseEvent ChangedFile(Me, Nothing)

                End If
            Else
                Czz_Ctl_Message.DisplayMsg("파일명을 확인하십시오.", MsgBoxType_enum.Info_msg, MessageType_enum.Info_msg)
            End If


        Catch ex As Exception

            Czz_Ctl_Message.DisplayMsg(ex, "[_FileDelete" & ucME)
        End Try
    End Sub


End Class
