' Keeps one upload dialog per component and exposes its buttons, file-name box and settings as
' properties, so a form can configure and read the dialog through this component.
' OpenSettingFileDlg shows the dialog to pick a local file and an optional new name, and
' DeleteFile marks the current file for removal. Neither one touches the server: both only record
' the choice in the dialog's fields and set boolChangeFile. FinalWork later carries out the
' pending change over FTP, uploading the new file and deleting the old one, then clears that
' pending state.
Option Strict On
Imports Milaria.Common.FTPSimpleTransfer
Imports Milaria.Common.Czz_Ctl_Message

Partial Public Class Czz_Ctl_PreViewFTP_Grid
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Appended to error texts from OpenSettingFileDlg, DeleteFile and FinalWork to identify the
    ''' source.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Common.Czz_Ctl_PreViewFTPNonUI ]"
    Private _strtxtNM_FileName As String = ""
    ''' <summary>
    ''' The single dialog instance that holds all of this component's state; every property below
    ''' reads or writes its members rather than a field of this class.
    ''' </summary>
    Dim SettingFileDlg As New Czz_Ctl_PreViewFTP_Dlg
    <ComponentModel.Browsable(True), ComponentModel.Description("업로드한 파일을 보기 전 이벤트"), ComponentModel.Category("_Milaria")> Public Event Beforeview As EventHandler
    <ComponentModel.Browsable(True), ComponentModel.Description("파일 경로가 변경됐을때 이벤트"), ComponentModel.Category("_Milaria")> Public Event ChangedFile As EventHandler
    Private _strServerFilePathNew As String = SettingFileDlg.strServerFilePathNew

    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub

    <ComponentModel.Browsable(False), ComponentModel.Category("_Milaria.Control"), ComponentModel.Description("파일열기 Button 컨트롤")> Public Property btnFileOpen() As System.Windows.Forms.Button
        Get
            Return SettingFileDlg.btnFileOpen
        End Get
        Set(ByVal Value As System.Windows.Forms.Button)
            SettingFileDlg.btnFileOpen = Value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.Category("_Milaria.Control"), ComponentModel.Description("미리보기 Button 컨트롤")> Public Property btnFilePreview() As System.Windows.Forms.Button
        Get
            Return SettingFileDlg.btnFilePreview
        End Get
        Set(ByVal Value As System.Windows.Forms.Button)
            SettingFileDlg.btnFilePreview = Value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.Category("_Milaria.Control"), ComponentModel.Description("파일삭제 Button 컨트롤")> Public Property btnFileDelete() As System.Windows.Forms.Button
        Get
            Return SettingFileDlg.btnFileDelete
        End Get
        Set(ByVal Value As System.Windows.Forms.Button)
            SettingFileDlg.btnFileDelete = Value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.Category("_Milaria.Control"), ComponentModel.Description("파일명 TextBox 컨트롤")> Public Property txtNM_FileName() As System.Windows.Forms.TextBox
        Get
            Return SettingFileDlg.txtNM_FileName
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
            SettingFileDlg.txtNM_FileName = Value
        End Set
    End Property

    <ComponentModel.Browsable(True), ComponentModel.Category("_Milaria"), ComponentModel.Description("파일이 변경되었는지 여부")> Public Property boolChangeFile() As Boolean
        Get
            Return SettingFileDlg.boolChangeFile
        End Get
        Set(ByVal Value As Boolean)
            SettingFileDlg.boolChangeFile = Value
        End Set
    End Property

    <ComponentModel.Browsable(True), ComponentModel.Category("_Milaria"), ComponentModel.Description("업로드할 파일의 클라이언트 Path")> Public Property strClientFilePath() As String
        Get
            Return SettingFileDlg.strClientFilePath
        End Get
        Set(ByVal Value As String)
            SettingFileDlg.strClientFilePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the server path also refreshes the displayed file name, so the text box shows what
    ''' is currently stored on the server.
    ''' </summary>
    <ComponentModel.Browsable(True), ComponentModel.Category("_Milaria"), ComponentModel.Description("서버의 파일경로h")> Public Property strServerFilePath() As String
        Get
            Return SettingFileDlg.strServerFilePath
        End Get
        Set(ByVal Value As String)
            SettingFileDlg.strServerFilePath = Value
            ' Takes the text after the last backslash, so "\CH\TEST\a.jpg" shows "a.jpg"; with no
            ' backslash InStrRev gives 0 and the whole path is shown.
            SettingFileDlg.txtNM_FileName.Text = Mid(SettingFileDlg.strServerFilePath, InStrRev(SettingFileDlg.strServerFilePath, "\") + 1)
        End Set
    End Property

    <ComponentModel.Browsable(True), ComponentModel.Category("_Milaria"), ComponentModel.Description("업로드를 최대 파일 사이즈 설정. 기본값은 1MB 입니다.")> Public Property MxFileSize() As Integer
        Get
            Return SettingFileDlg.MxFileSize
        End Get
        Set(ByVal Value As Integer)
            SettingFileDlg.MxFileSize = Value
        End Set
    End Property

    <ComponentModel.Browsable(True), ComponentModel.Category("_Milaria"), ComponentModel.Description("새이름으로 저장할 경우의 파일명(확장자는 쓰지 않습니다.  abc.txt --> ex)abc)")> Public Property strAsNewFileName() As String
        Get
            Return SettingFileDlg.strAsNewFileName
        End Get
        Set(ByVal Value As String)
            SettingFileDlg.strAsNewFileName = Value
        End Set
    End Property

    <ComponentModel.Browsable(True), ComponentModel.Category("_Milaria"), ComponentModel.Description("파일열기 창의 파일형식 필터. 기본값은 'JPG파일|*.jpg|BMP파일|*.bmp|모든파일|*.*'")> Public Property strFileFilter() As String
        Get
            Return SettingFileDlg.strFileFilter
        End Get
        Set(ByVal Value As String)
            SettingFileDlg.strFileFilter = Value
        End Set
    End Property


    <ComponentModel.Browsable(True), ComponentModel.Category("_Milaria"), ComponentModel.Description("<remarks>파일을 업로드할 서버의 폴더 ex) '\CH\TEST'")> Public Property strModuleFilePath() As String
        Get
            Return SettingFileDlg.strModuleFilePath
        End Get
        Set(ByVal Value As String)
            SettingFileDlg.strModuleFilePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns OK only when the user confirmed the dialog; the choice itself stays in the dialog's
    ''' fields until FinalWork uses it.
    ''' </summary>
    Function OpenSettingFileDlg() As Windows.Forms.DialogResult
        Try

            Dim pt As New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
            ' Opens the dialog at the mouse pointer's screen position.
            SettingFileDlg.Location = pt

            ' Any result other than OK counts as a cancel and discards the picked file and new
            ' name, so a later FinalWork uploads nothing from this attempt.
            If SettingFileDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                SettingFileDlg.strClientFilePath = ""
                SettingFileDlg.strAsNewFileName = ""
                Return Windows.Forms.DialogResult.Cancel
            End If
            Return Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' The error is shown and not rethrown; the function then returns the default value of
            ' DialogResult, which is None rather than OK or Cancel.
            DisplayMsg(ex, "[OpenSettingFileDlg" & ucME & ex.Message & ex.Source)
        Finally
        End Try
    End Function

    Sub FinalWork()
        ' The Using block disposes the FTP object on every path, including when the Catch below
        ' rethrows.
        Using FPT As New FTPSimpleTransfer
            Dim strClientFilePath As String = ""  'C:\Test  // 완전한 경로
            Dim strClientFile As String = ""    '  test.txt  //  파일명만 
            Dim strServerFilename As String = ""
            Dim strServerSVRFilePath As String = ""
            Dim strServerFilePath As String = ""
            Dim strServerSVRFilePathNew As String = ""
            Dim boolUploaded As Boolean = False
            Try
                ' Runs before any transfer on every call, even when nothing has changed.
                FPT.sbFTPIPSet()

                ' With no pending change, nothing is sent to the server and the code goes straight
                ' to the reset below.
                If SettingFileDlg.boolChangeFile = False Then
                Else
                    '================================================================
                    ' 1) SVR File이 있을 경우 Delete
                    ' 2) 클라이언트 File이 있을 경우 CreateFile
                    '================================================================

                    '->1) SVR File이 있을 경우 Delete start============================
                    If SettingFileDlg.strServerFilePath <> "" Then

                        strServerSVRFilePath = Mid(SettingFileDlg.strServerFilePath, InStrRev(SettingFileDlg.strServerFilePath, "\") + 1)
                        strServerFilePath = Strings.Left(SettingFileDlg.strServerFilePath, InStrRev(SettingFileDlg.strServerFilePath, "\"))
                        strServerSVRFilePathNew = strServerFilePath & "\" & strServerSVRFilePath

                        ' The old server file is deleted only after the new file is uploaded, below.


                    End If
                    '->1) SVR File이 있을 경우 Delete end==============================

                    '->2) 클라이언트 File이 있을 경우 CreateFile start=================
                    If SettingFileDlg.strClientFilePath <> "" Then
                        ' The client path is split into folder and name and rejoined. For example,
                        ' "C:\Test\test.txt" gives "C:\Test\test.txt".
                        strClientFile = IO.Path.GetFileName(SettingFileDlg.strClientFilePath)

                        strClientFilePath = IO.Path.GetDirectoryName(SettingFileDlg.strClientFilePath)
                        strClientFilePath = strClientFilePath & "\" & strClientFile

                        If SettingFileDlg.strAsNewFileName <> "" Then
                            ' The upload below reads the file from StartupPath\TempFile, named
                            ' with the new name and the original extension. For example,
                            ' "C:\x\photo.jpg" with the new name "abc" uploads
                            ' "...\TempFile\abc.jpg".
                            _TempFileSave("S", strClientFilePath, SettingFileDlg.strAsNewFileName)
                            '****************************************
                            strClientFilePath = System.Windows.Forms.Application.StartupPath & "\TempFile\" & SettingFileDlg.strAsNewFileName & "." & Mid(strClientFile, InStrRev(strClientFile, ".") + 1)
                            '****************************************
                            boolUploaded = FPT.Upload(strClientFilePath, SettingFileDlg.strModuleFilePath, False, False)
                            ' The text box shows the name under which the file was uploaded, not
                            ' the local name.
                            txtNM_FileName.Text = SettingFileDlg.strAsNewFileName & "." & Mid(strClientFile, InStrRev(strClientFile, ".") + 1)
                        Else
                            boolUploaded = FPT.Upload(strClientFilePath, SettingFileDlg.strModuleFilePath, False, False)
                        End If
                        ' Records the uploaded file's name, either the original name or the temp
                        ' copy's new name. The delete check below compares it with the old server
                        ' name and treats "" as no upload.
                        strServerFilename = Mid(strClientFilePath, InStrRev(strClientFilePath, "\") + 1)

                    End If
                    '->2) 클라이언트 File이 있을 경우 CreateFile end===================

                    ' The old server file is removed when no new file was chosen, or once the upload
                    ' has succeeded, unless it used the same name and so already replaced it.
                    If strServerSVRFilePathNew <> "" AndAlso (strServerFilename = "" OrElse (boolUploaded AndAlso Not String.Equals(strServerSVRFilePath, strServerFilename, StringComparison.OrdinalIgnoreCase))) Then
                        ' For example, with the old file "a.jpg" and a successful upload of
                        ' "b.jpg", "a.jpg" is deleted. Re-uploading "A.JPG" skips the delete,
                        ' because the names match without regard to case.
                        FPT.Delete(strServerSVRFilePathNew, SettingFileDlg.strModuleFilePath, False, False)
                    End If

                End If

                ' Clears the pending choice so that a second FinalWork call does not upload the
                ' same file again.
                SettingFileDlg.strAsNewFileName = ""
                SettingFileDlg.strClientFilePath = ""
                strAsNewFileName = ""
                SettingFileDlg.boolChangeFile = False
            Catch ex As Exception
                ' After an error the reset above is skipped, so boolChangeFile stays True and the
                ' next FinalWork tries again. The error goes to the caller.
                Throw New Exception("[FinalWork" & ucME, ex)
            Finally
            End Try

        End Using
    End Sub

    ''' <summary>
    ''' Does not contact the server. It blanks the name and the picked local file but leaves
    ''' strServerFilePath set. The next FinalWork then finds an old server path and no upload name,
    ''' and deletes the server file.
    ''' </summary>
    Sub DeleteFile()
        Try
            ' Does nothing when no file is shown, so boolChangeFile is not set without a file to
            ' remove.
            If txtNM_FileName.Text = "" Then
                Exit Sub
            End If
            txtNM_FileName.Text = ""
            SettingFileDlg.strClientFilePath = ""

            SettingFileDlg.boolChangeFile = True
        Catch ex As Exception
            DisplayMsg(ex, "[DeleteFile" & ucME)
        Finally
        End Try
    End Sub
End Class
