' Lets the user mail a message with a JPEG image attached, taking the image bytes from the public
' bitmapStream and the subject from strDS_FORM, both set by the caller before the form loads. On
' load, the sender address and attachment name come from AuthClient.UserInfo. On send,
' sbValidCheck must pass before a MailMessage is built and handed to an SmtpClient. Pressing Enter
' moves focus from sender to subject to message.
Imports System.IO
Imports System.Net.Mail
Imports System.Net.Mime

Public Class frmErrorMsg
    ''' <summary>
    ''' Holds the image that becomes the attachment; if nothing was written to it, the mail carries
    ''' a zero-byte file.
    ''' </summary>
    Public bitmapStream As New MemoryStream
    Public strDS_FORM As String                     '화면번호 보내기

#Region " Class 변수 "
    Shared oForm As frmNewMsg                       'Class 변수
    Private Const ucME As String = "@Milaria.Common.Message][frmError]"       'Message Sender(용도: LOG용)
#End Region


    ''' <summary>
    ''' Substring(0, 10) needs UserInfo(92) to have at least ten characters, otherwise it throws
    ''' before the form is shown.
    ''' </summary>
    Private Sub TestReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '보내는 사람
        txtFrom.Text = AuthClient.UserInfo(4)
        '제목
        txtSubject.Text = strDS_FORM

        '첨부파일
        txtAttach.Text = AuthClient.UserInfo(92).ToString.Substring(0, 10) & ".jpg"

    End Sub

    '취소
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Dispose()
    End Sub

    '발송
    Private Sub btn_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try


            '발송 전 제어
            If Me.sbValidCheck = False Then Exit Sub

            '보내는사람
            Dim strFrom As String = Me.txtFrom.Text
            '받는사람
            Dim strTo As String = Me.txtTo.Text
            '제목
            Dim strSubject As String = Me.txtSubject.Text
            '내용
            Dim strBody As String = Me.txtMsg.Text

            Dim data1 As New System.Net.Mime.ContentType()
            data1.MediaType = MediaTypeNames.Image.Jpeg
            ' Uses the same name built from UserInfo(92) as the text box filled on load, so the
            ' shown file name matches the one sent.
            data1.Name = AuthClient.UserInfo(92).ToString.Substring(0, 10) & ".jpg"
            ' Rewind so the stream is left at the start. The attachment reads from a copy, so
            ' releasing it after sending leaves the stream usable for another send.
            bitmapStream.Position = 0
            Using attach As New Attachment(New MemoryStream(bitmapStream.ToArray()), data1)

                Using mail As New MailMessage()

                    Dim address As New MailAddress(strFrom, AuthClient.UserInfo(1)) '보내는 사람 & 이름


                    With mail
                        ' sbValidCheck does not check the recipient, so an empty or malformed
                        ' address throws here and is handled by the Catch below.
                        .To.Add(strTo)
                        .From = address
                        .Subject = strSubject
                        .Body = strBody
                        .Attachments.Add(attach)

                    End With

                    Using SmtpMail As New SmtpClient()
                        ' The server name is read from the SmtpHost app setting on every send, and
                        ' the current Windows login is used to authenticate.
                        SmtpMail.Host = System.Configuration.ConfigurationManager.AppSettings("SmtpHost")     '메일서버: 설정 SmtpHost
                        SmtpMail.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
                        SmtpMail.Send(mail)
                    End Using
                End Using
            End Using

            If MsgBox("메일을 발송했습니다.") = vbOK Then
                Me.Dispose()
            End If

        Catch ex As Exception
            ' Shows the inner exception when there is one, otherwise the exception itself.
            MsgBox(If(ex.InnerException, ex).ToString & "[btn_Send_Click" & ucME)
        End Try
    End Sub

    '데이타 체크로직
    Private Function sbValidCheck() As Boolean
        Try
            Dim strTemp As String = ""

            '---------------------------------- 기본-----------------------------------
            '보내는 사람
            If Me.txtFrom.Text = "" Then
                strTemp = strTemp & "보내는 사람이 없습니다." & vbCrLf
            End If
            ' Only the user@host shape is checked: "a@b" passes, "@b" and "ab" fail, and "a@b@c"
            ' passes because the host part may contain @.
            Dim objExp As New System.Text.RegularExpressions.Regex("^(?<user>[^@]+)@(?<host>.+)$")
            Dim objMC As System.Text.RegularExpressions.Match = objExp.Match(txtFrom.Text)
            If objMC.Success = False Then
                strTemp = strTemp & "보내는 사람 메일이 잘못되었습니다." & vbCrLf
            End If

            ' Problems are collected first so that the user sees all of them in one message box.
            If strTemp.Length <> 0 Then
                MsgBox(strTemp)
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString & "[sbValidCheck" & ucME)
        End Try

    End Function


    Private Sub txtFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtSubject.Focus()
        End If
    End Sub

    Private Sub txtSubject_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubject.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtMsg.Focus()
        End If
    End Sub

End Class
