' A message dialog whose buttons close it by setting DialogResult, so a caller that shows it
' modally gets back OK, Cancel, Retry, Yes or No. SetButton shows the button panel that matches
' the requested box type. The expand and shrink buttons show or hide a detail text box by resizing
' the form, and swap visibility so that only one of the two is shown at a time.
Option Strict On
Option Explicit On

Public Class frmMsg

#Region " コントロールイベントセット "

#Region " ボタンクリック時共通処理 "

    '共通　OKボタン押下処理
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK2.Click, btn_OK3.Click, btn_OK4.Click, btn_OK1.Click
        ' On a modally shown form, setting DialogResult closes it and hands this value back to the
        ' ShowDialog caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    '共通　Cancelボタン押下処理
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel1.Click, btn_Cancel2.Click, btn_Cancel3.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    '共通　Retryボタン押下処理
    Private Sub Retry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Retry1.Click
        Me.DialogResult = DialogResult.Retry
    End Sub

    '共通　[＞＞]ボタン押下処理 (ボタン押下後、詳細情報が表示される)
    Private Sub Expand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Expand1.Click
        ' The visibility check keeps the height change from being applied twice while the form is
        ' already expanded.
        If btn_Expand1.Visible = True Then
            'Expandボタン押下処理
            Me.Height += Me.gbMessage.Height + 2
            btn_Expand1.Visible = False
            Me.tbDetail.Visible = True
            Me.btn_Short1.Visible = True
            ' Focus moves to the shrink button because the clicked button has just been hidden.
            Me.btn_Short1.Focus()
        End If
    End Sub

    '共通　[＜＜]ボタン押下処理 (ボタン押下後、詳細情報が非表示になる)
    Private Sub Short_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Short1.Click
        If btn_Short1.Visible = True Then
            'Shortボタン押下処理
            Me.Height -= Me.gbMessage.Height + 2
            btn_Short1.Visible = False
            Me.tbDetail.Visible = False
            btn_Expand1.Visible = True
            btn_Expand1.Focus()
        End If
    End Sub

    'フォーム・Yes・No 用　Yesボタン押下処理
    Private Sub Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Yes1.Click, btn_Yes2.Click
        Me.DialogResult = DialogResult.Yes
    End Sub

    'フォーム・Yes・No 用　Noボタン押下処理
    Private Sub No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_No1.Click, btn_No2.Click
        Me.DialogResult = DialogResult.No
    End Sub
#End Region

#End Region

#Region " メソッド定義宣言 "
#Region " ボタン配置 "

    Public Sub SetButton(ByVal BoxType As MsgBoxType_enum)
        '戻り値　   ：なし
        '機能       ：BoxType に応じたボタンの設定をする


        Select Case BoxType
            Case MsgBoxType_enum.OKOnly
                '共通　  OKボタンのみ
                Me.POk.Visible = True
                Me.POk.Location = New Point(382, 4)

            Case MsgBoxType_enum.OKCancel
                Me.POkCancel.Visible = True
                Me.POkCancel.Location = New Point(382, 4)

            Case MsgBoxType_enum.RetryCancel
                Me.POkCancelRetry.Visible = True
                Me.POkCancelRetry.Location = New Point(382, 4)

            Case MsgBoxType_enum.YesNo
                Me.PYesNo.Visible = True
                Me.PYesNo.Location = New Point(382, 4)

            Case MsgBoxType_enum.YesNoCancel
                Me.PYesNoCancel.Visible = True
                Me.PYesNoCancel.Location = New Point(382, 4)

                '何もしない場合
            Case Else
        End Select

    End Sub
#End Region
#Region " メッセージタイプによる画像設定 "

    Public Sub SetImage(ByVal enumMessageType As MessageType_enum)
        '戻り値　   ：なし

    End Sub
#End Region
#End Region

    Private Sub frmMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
