''' <summary>
''' 서버 파일 삭제 진행창 (SFTPTransfer 의 삭제판). FTPSimpleTransfer.Delete 가 띄우며, 창이 뜨면 목록의 파일을
''' 차례로 지우고 닫힌다. 결과는 넘겨받은 배열의 요소(TransferSucc, ErrMsg)에 적는다.
''' </summary>
Public Class SFTPDelete : Inherits System.Windows.Forms.Form

    Private m_Ftp As Dart.PowerTCP.Ftp.Ftp
    Private m_TMPFile_Info() As sFTPComm.SelFileInfo

    Public Sub New(ByVal Ftp As Dart.PowerTCP.Ftp.Ftp, ByVal TMPFile_Info() As sFTPComm.SelFileInfo)
        MyBase.New()
        InitializeComponent()
        m_Ftp = Ftp
        m_TMPFile_Info = TMPFile_Info
    End Sub

    Private Sub SFTPDelete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Deletion starts from Timer1 instead of here, so the form can appear before the loop
        ' begins.
        Timer1.Enabled = True
    End Sub

    Private Sub sbDoDelete()
        For iCnt As Integer = 0 To m_TMPFile_Info.Length - 1
            With m_TMPFile_Info(iCnt)
                lblStatus.Text = "Deleting " & .Path & "\" & .Name
                UpdateProgress(iCnt, m_TMPFile_Info.Length)
                Application.DoEvents()

                ' 삭제 확인은 FTPSimpleTransfer.Delete 의 DeletePrompt (SFTPProperty.OverwritePrompt 로 넘어옴)
                If SFTPProperty.OverwritePrompt AndAlso _
                   MsgBox("""" & .Name & """  Delete It?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete File") <> MsgBoxResult.Yes Then
                    ' Answering No marks the file failed but leaves ErrMsg unset.
                    .TransferSucc = False
                Else
                    Try
                        ' fnSetServerPath adds a missing "/", so path "/data" and name "a.txt"
                        ' give "/data/a.txt".
                        m_Ftp.Delete(fnSetServerPath(.Path) & .Name)
                        .TransferSucc = True
                    Catch exc As Exception
                        .TransferSucc = False
                        .ErrMsg = exc.Message
                    End Try
                End If
            End With
        Next
        UpdateProgress(m_TMPFile_Info.Length, m_TMPFile_Info.Length)
    End Sub

    Private Function fnSetServerPath(ByVal pPath As String) As String
        ' An empty path throws here, because Substring gets start index -1.
        If pPath.Substring(pPath.Length - 1, 1) <> "/" Then
            pPath = pPath & "/"
        End If
        Return pPath
    End Function

    Public Sub UpdateProgress(ByVal Count As Long, ByVal Size As Long)
        ' Maximum is set before Value so that Value stays within the new range.
        Progress.Maximum = CInt(Size)
        Progress.Value = CInt(Count)
    End Sub

    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        ' Disabling the timer first stops it firing again while the deletion runs.
        Timer1.Enabled = False
        sbDoDelete()
        Me.Close()
    End Sub

End Class
