' Shows modal message and error dialogs built on frmNewMsg through many DisplayMsg overloads,
' which fill gaps from the shared MessageType, MsgBoxType and default title and then call one of a
' few full implementations. The message versions size and configure the dialog and return its
' ShowDialog result. The error version walks the exception chain, turns known SQL Server error
' numbers into fixed user messages, and shows an expanded dialog over a Czz_Ctl_BottomLayerOut
' backdrop. The shared fields oForm, sbMessage and bltopMost are state used by every call, so the
' class holds one dialog at a time.
Imports System
Imports System.Text
Imports System.Windows.Forms
Imports Milaria.Common.AuthClient

Public Class Czz_Ctl_Message

    ''' <summary>
    ''' Dialog of the call in progress; each full display method assigns a new frmNewMsg here and
    ''' disposes it in its Finally block.
    ''' </summary>
    Private Shared oForm As frmNewMsg
    ''' <summary>
    ''' Collects the exception message chain for the detail pane; set to Nothing again at the end of
    ''' every error display.
    ''' </summary>
    Private Shared sbMessage As System.Text.StringBuilder
    ''' <summary>
    ''' Copied into TopMost of every dialog created here.
    ''' </summary>
    Public Shared bltopMost As Boolean = False

#Region "Properties"

    ''' <summary>
    ''' Image type used by overloads that take no enumMessageType.
    ''' </summary>
    Public Shared Property MessageType() As MessageType_enum
        Get
            Return _MessageType
        End Get
        Set(ByVal Value As MessageType_enum)
            _MessageType = Value
        End Set
    End Property
    Private Shared _MessageType As MessageType_enum = MessageType_enum.USER_DEFINE_ERROR

    ''' <summary>
    ''' Button set used by the overloads that take only a message, or a message and an owner.
    ''' </summary>
    Public Shared Property MsgBoxType() As MsgBoxType_enum
        Get
            Return _MsgBoxType
        End Get
        Set(ByVal Value As MsgBoxType_enum)
            _MsgBoxType = Value
        End Set
    End Property
    Private Shared _MsgBoxType As MsgBoxType_enum = MsgBoxType_enum.OKOnly

    ''' <summary>
    ''' Filled by the error path with the text of a SQL error numbered 50000 or above; Clear resets
    ''' it.
    ''' </summary>
    Public Shared Property UserMsg() As String
        Get
            Return _UserMsg
        End Get
        Set(ByVal Value As String)
            _UserMsg = Value
        End Set
    End Property
    Private Shared _UserMsg As String = ""

#End Region

#Region "Clear Message"

    ''' <summary>
    ''' Resets only UserMsg; MessageType and MsgBoxType keep their values.
    ''' </summary>
    Public Shared Sub Clear()
        _UserMsg = ""
    End Sub
#End Region


#Region "Display Message"


    ''' <summary>
    ''' Width and height are raised to at least 485 by 225, so 300 by 400 becomes 485 by 400; they
    ''' go to msgWidth and msgHeight instead of Size. If building or showing fails, a generic MsgBox
    ''' appears and the default MsgBoxResult is returned.
    ''' </summary>
    Public Shared Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxType As MsgBoxType_enum, _
       ByVal enumMessageType As MessageType_enum, ByVal strTitle As String, ByVal width As Integer, ByVal height As Integer) As MsgBoxResult

        ' Titlebar Text
        If strTitle = "" Then
            ' The title falls back to the application name from AuthClient plus a fixed suffix, as
            ' in every full overload.
            strTitle = AuthClient.ERP_TITLENAME & " Dialog Box"
        End If

        ' An empty message is replaced by a fixed prompt so the dialog never shows a blank text
        ' box.
        If strMessage = "" Then
            strMessage = "해당 조건을 확인하십시오"
        End If

        Try
            oForm = New frmNewMsg

            oForm.Text = strTitle
            oForm.tbMessage.Text = strMessage
            oForm.TopMost = bltopMost
            oForm.BackgroundImage = My.Resources.메시지박스_스몰

            oForm.BackgroundImageLayout = ImageLayout.Stretch

            If width < 485 Then
                width = 485
            End If

            If height < 225 Then
                height = 225
            End If

            oForm.msgWidth = width
            oForm.msgHeight = height

            oForm.StartPosition = FormStartPosition.CenterScreen

            oForm.SetButton(enumBoxType)
            oForm.SetImage(enumMessageType)

            Return oForm.ShowDialog
        Catch ex As Exception
            MsgBox("Error raised inside public Instance or Shared Method.")
        Finally
            If oForm IsNot Nothing Then oForm.Dispose()
        End Try


    End Function
    ''' <summary>
    ''' Same as the sized version but with a fixed 485 by 225 window and a 485 by 220 base panel.
    ''' </summary>
    Public Shared Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxType As MsgBoxType_enum, _
            ByVal enumMessageType As MessageType_enum, ByVal strTitle As String) As MsgBoxResult

        ' Titlebar Text
        If strTitle = "" Then
            strTitle = AuthClient.ERP_TITLENAME & " Dialog Box"
        End If

        If strMessage = "" Then
            strMessage = "해당 조건을 확인하십시오"
        End If

        Try

            oForm = New frmNewMsg

            oForm.Text = strTitle
            oForm.tbMessage.Text = strMessage
            oForm.TopMost = bltopMost
            oForm.BackgroundImage = My.Resources.메시지박스_스몰

            oForm.Size = New System.Drawing.Size(485, 225)
            oForm.pnlBase.Size = New System.Drawing.Size(485, 220)

            oForm.StartPosition = FormStartPosition.CenterScreen

            oForm.SetButton(enumBoxType)
            oForm.SetImage(enumMessageType)

            Return oForm.ShowDialog
        Catch ex As Exception
            MsgBox("Error raised inside public Instance or Shared Method.")
        Finally
            If oForm IsNot Nothing Then oForm.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Takes the image type from the shared MessageType.
    ''' </summary>
    Public Shared Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxtype As MsgBoxType_enum, _
       ByVal width As Integer, ByVal height As Integer) As MsgBoxResult

        Return DisplayMsg(strMessage, enumBoxtype, MessageType, "", width, height)
    End Function

    Public Shared Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxtype As MsgBoxType_enum, _
                                       ByVal enumMessageType As MessageType_enum) As MsgBoxResult

        Return DisplayMsg(strMessage, enumBoxtype, enumMessageType, "")
    End Function

    Public Shared Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxtype As MsgBoxType_enum) As MsgBoxResult

        Return DisplayMsg(strMessage, enumBoxtype, MessageType, "")
    End Function

    ''' <summary>
    ''' Depends only on the shared defaults, so setting MsgBoxType or MessageType beforehand changes
    ''' what this shows.
    ''' </summary>
    Public Shared Function DisplayMsg(ByVal strMessage As String) As MsgBoxResult

        Return DisplayMsg(strMessage, MsgBoxType, MessageType, "")
    End Function

#End Region

#Region "Display Error"

    ''' <summary>
    ''' These error overloads reach the full version below with no owner, so its backdrop is
    ''' maximized.
    ''' </summary>
    Public Shared Sub DisplayMsg(ByVal exc As System.Exception, ByVal strMessage As String, _
                      ByVal enumMessageType As MessageType_enum, ByVal strTitle As String)
        DisplayMsg(exc, strMessage, enumMessageType, strTitle, Nothing)
    End Sub
    Public Shared Sub DisplayMsg(ByVal exc As System.Exception, ByVal strMessage As String, _
                              ByVal enumMessageType As MessageType_enum)
        DisplayMsg(exc, strMessage, enumMessageType, "")
    End Sub

    Public Shared Sub DisplayMsg(ByVal exc As System.Exception, ByVal strMessage As String)
        DisplayMsg(exc, strMessage, MessageType, "")
    End Sub

    Public Shared Sub DisplayMsg(ByVal exc As System.Exception)
        DisplayMsg(exc, "", MessageType, "")
    End Sub
    ''' <summary>Displays an error message in a dialog box</summary>
    ''' <param name="exc">the exception object </param>
    ''' <param name="strMessage">Message</param>
    ''' <param name="enumMessageType">Message image type</param>
    ''' <param name="strTitle">Title for Message</param>
    Public Shared Sub DisplayMsg(ByVal exc As System.Exception, Optional ByVal strMessage As String = "", _
                            Optional ByVal enumMessageType As MessageType_enum = MessageType_enum.USER_DEFINE_ERROR, Optional ByVal strTitle As String = "", _
                            Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing)

        ' Backdrop form shown behind the error dialog; it is disposed in Finally even when showing
        ' fails.
        Dim oTemp As Czz_Ctl_BottomLayerOut

        ' Titlebar Text
        If strTitle = "" Then
            strTitle = AuthClient.ERP_TITLENAME & " Dialog Box"
        End If

        If strMessage = "" Then
            strMessage = "에러가 발생 하였습니다.!"
        End If

        Try
            ' With no exception, sbMessage stays Nothing and the detail pane gets only the help
            ' text.
            If Not exc Is Nothing Then
                sbMessage = New System.Text.StringBuilder

                sbMessage.Append(exc.Message)

                ' Each inner exception is cast via GetBaseException, so the first pass already
                ' looks at the deepest one; a non-SQL base exception makes CType throw, and the
                ' inner Catch handles it.
                While Not exc.InnerException Is Nothing
                    exc = exc.InnerException
                    Try
                        Dim objTemp As Data.SqlClient.SqlException
                        objTemp = CType(exc.GetBaseException(), Data.SqlClient.SqlException)
                        ' Numbers 50000 and above are user-defined SQL Server errors: their text
                        ' is shown as an ordinary message dialog, kept in UserMsg, and the error
                        ' layout is skipped.
                        If objTemp.Number >= 50000 Then
                            strMessage = objTemp.Message
                            DisplayMsg(strMessage)
                            _UserMsg = strMessage
                            Exit Sub
                        ElseIf objTemp.Number = 2601 Or objTemp.Number = 2627 Then
                            strMessage = "중복된 데이터를 입력 할 수 없습니다. 중복된 자료를 확인해 주십시요."
                            sbMessage.Append(vbCrLf & objTemp.Message)
                            Exit While
                        ElseIf objTemp.Number = 547 Then
                            strMessage = "세부자료가 있어 삭제가 불가능합니다. 먼저 세부자료를 삭제해야 합니다."
                            sbMessage.Append(vbCrLf & objTemp.Message)
                            Exit While
                        ElseIf objTemp.Number = 1203 Then
                            strMessage = "현재 사용자가 많아서 작업이 지연되고 있습니다. 잠시 후 다시 시도해주세요."
                            sbMessage.Append(vbCrLf & objTemp.Message)
                            Exit While
                        Else
                            sbMessage.Append(vbCrLf & objTemp.Message)
                            Exit While
                        End If
                    Catch ex As Exception
                        If exc.Message.StartsWith("◇") Then
                            strMessage = exc.Message.Replace("◇", "")
                            DisplayMsg(strMessage)
                            Exit Sub
                        Else
                            sbMessage.Append(vbCrLf & exc.Message.ToString)
                        End If
                    End Try
                End While
            End If

            ' For example, a SqlException 2627 wrapped once gives the duplicate-data message in
            ' tbMessage and the outer message, a line break and the server text in sbMessage.
            oForm = New frmNewMsg
            oForm.Text = strTitle
            oForm.tbMessage.Text = strMessage
            oForm.TopMost = bltopMost

            ' exc is now the last exception the walk reached, not the one passed in; a ◇ message
            ' here gets the compact OK-only layout and is shown without the marker. With no
            ' exception the taller layout shows strMessage alone.
            If exc IsNot Nothing AndAlso exc.Message.StartsWith("◇") Then
                oForm.tbMessage.Text = exc.Message.Replace("◇", "")
                oForm.POk.Visible = True
                oForm.pnlBottom.Controls.Add(oForm.POk)
                oForm.POk.Location = New System.Drawing.Point(180, 6)
                oForm.BackgroundImage = My.Resources.메시지박스_스몰
                oForm.Size = New System.Drawing.Size(485, 225)
                oForm.pnlBase.Size = New System.Drawing.Size(475, 215)
            Else
                ' Expanded layout: ERROR caption, 485 by 350 window, detail pane visible and the
                ' shrink button focused.
                oForm.POkEx.Visible = True
                oForm.labTitle.Text = "ERROR"
                oForm.pnlBottom.Controls.Add(oForm.POkEx)
                oForm.BackgroundImage = My.Resources.배경
                oForm.Size = New System.Drawing.Size(485, 350)
                oForm.pnlBase.Size = New System.Drawing.Size(475, 340)
                oForm.pnlDetail.Visible = True
                oForm.POkEx.Location = New System.Drawing.Point(121, 6)
                oForm.btn_Expand1.Visible = False
                oForm.tbDetail.Visible = True
                oForm.btn_Short1.Visible = True
                oForm.btn_Short1.Focus()
            End If

            ' Shown without blocking before the modal dialog; with an owner it covers that
            ' window's bounds, otherwise the whole screen.
            oTemp = New Czz_Ctl_BottomLayerOut
            If Not OwnerForm Is Nothing Then
                oTemp.Owner = OwnerForm
                ' When this comparison holds, the owner's own bounds are used; otherwise those of
                ' its top-level control.
                If OwnerForm.TopLevelControl.ToString = OwnerForm.Name Then
                    oTemp.Location = OwnerForm.Location
                    oTemp.Size = OwnerForm.Size
                Else
                    oTemp.Location = OwnerForm.TopLevelControl.Location
                    oTemp.Size = OwnerForm.TopLevelControl.Size
                End If
            Else
                oTemp.WindowState = FormWindowState.Maximized
            End If
            oTemp.Show()


            ' A fixed help text always comes before the collected exception chain in the detail
            ' pane.
            oForm.tbDetail.AppendText("해당 화면을 캡쳐 하신 후 [그룹웨어],  [게시판]의 [IT-SM] 게시판에 글을 올려 주세요. 신속히 처리하겠습니다." & vbCrLf & vbCrLf)
            If sbMessage IsNot Nothing Then oForm.tbDetail.AppendText(sbMessage.ToString)
            oForm.StartPosition = FormStartPosition.CenterScreen
            ' CDbl of an empty HelpLink gives 0, so only a HelpLink of 50000 or more switches to
            ' the WORK_OK image; a non-numeric one throws and ends in the generic MsgBox.
            If exc IsNot Nothing AndAlso CDbl(exc.GetBaseException.HelpLink) >= 50000 Then
                oForm.SetImage(MessageType_enum.WORK_OK)
            Else
                oForm.SetImage(enumMessageType)
            End If
            Call oForm.ShowDialog()

            ' The backdrop stays up until the dialog closes.
            oTemp.Close()

        Catch ex As Exception
            MsgBox("Error raised inside public Instance or Shared Method.")
        Finally
            ' Dropping the builder keeps a later call without an exception from showing stale
            ' details.
            If sbMessage IsNot Nothing Then sbMessage = Nothing
            If oForm IsNot Nothing Then oForm.Dispose()
            ' The backdrop goes also when the dialog could not be shown.
            If oTemp IsNot Nothing Then oTemp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' These owner overloads pass an empty title, so the default title applies.
    ''' </summary>
    Public Shared Sub DisplayMsg(ByVal exc As System.Exception, ByVal strMessage As String, _
                                   ByVal enumMessageType As MessageType_enum, ByVal OwnerForm As System.Windows.Forms.Form)
        DisplayMsg(exc, strMessage, enumMessageType, "", OwnerForm)
    End Sub

    Public Shared Sub DisplayMsg(ByVal exc As System.Exception, ByVal strMessage As String, ByVal OwnerForm As System.Windows.Forms.Form)
        DisplayMsg(exc, strMessage, MessageType, "", OwnerForm)
    End Sub

    Public Shared Sub DisplayMsg(ByVal exc As System.Exception, ByVal OwnerForm As System.Windows.Forms.Form)
        DisplayMsg(exc, "", MessageType, "", OwnerForm)
    End Sub
#End Region

#Region "윈도우 Owner지정"
    ''' <summary>
    ''' Like the fixed-size version, but it sets Owner before ShowDialog and leaves pnlBase at its
    ''' designer size; with OwnerForm Nothing the dialog has no owner.
    ''' </summary>
    Public Shared Function DisplayMsg(ByVal strMessage As String, Optional ByVal enumBoxType As MsgBoxType_enum = MsgBoxType_enum.OKOnly, _
         Optional ByVal enumMessageType As MessageType_enum = MessageType_enum.USER_DEFINE_ERROR, Optional ByVal strTitle As String = "", Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing) As MsgBoxResult

        ' Titlebar Text
        If strTitle = "" Then
            strTitle = AuthClient.ERP_TITLENAME & " Dialog Box"
        End If

        If strMessage = "" Then
            strMessage = "해당 조건을 확인하십시오"
        End If

        Try
            oForm = New frmNewMsg

            oForm.Text = strTitle
            oForm.tbMessage.Text = strMessage
            oForm.TopMost = bltopMost
            oForm.BackgroundImage = My.Resources.메시지박스_스몰

            oForm.Size = New System.Drawing.Size(485, 225)

            oForm.StartPosition = FormStartPosition.CenterScreen

            oForm.SetButton(enumBoxType)
            oForm.SetImage(enumMessageType)
            oForm.Owner = OwnerForm

            Return oForm.ShowDialog
        Catch ex As Exception
            MsgBox("Error raised inside public Instance or Shared Method.")
        Finally
            If oForm IsNot Nothing Then oForm.Dispose()
        End Try

    End Function

    Public Shared Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxtype As MsgBoxType_enum, _
                                       ByVal enumMessageType As MessageType_enum, ByVal OwnerForm As System.Windows.Forms.Form) As MsgBoxResult

        Return DisplayMsg(strMessage, enumBoxtype, enumMessageType, "", OwnerForm)
    End Function

    Public Shared Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxtype As MsgBoxType_enum, ByVal OwnerForm As System.Windows.Forms.Form) As MsgBoxResult

        Return DisplayMsg(strMessage, enumBoxtype, MessageType, "", OwnerForm)
    End Function

    Public Shared Function DisplayMsg(ByVal strMessage As String, ByVal OwnerForm As System.Windows.Forms.Form) As MsgBoxResult

        ' Uses the shared MsgBoxType and MessageType, with the default title.
        Return DisplayMsg(strMessage, MsgBoxType, MessageType, "", OwnerForm)
    End Function

#End Region

End Class
