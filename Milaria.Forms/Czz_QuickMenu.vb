' Quick-menu form that shares its state with AuthClient through the TY_FromQuick flag: loading
' sets it to "YX", the chkSDI box switches it between "YO" and "YX", and closing resets it to "N".
' Double-clicking a row in either menu grid closes the form only when that row's column 3 holds
' non-blank text. On closing, RefGrid and RefGridWork are added to the main menu panel and
' repainted. The two picture buttons swap visibility and send one grid behind the other controls.
Imports Milaria.Common

Public Class Czz_QuickMenu
    Private Const ucME As String = "@Milaria.Forms.Czz_QuickMenu]"
#Region "    퀵메뉴       "
    Private Sub trMenu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trMenu.DoubleClick
        Try

            With trMenu
                ' Rows whose column 3 is empty or only spaces are ignored, and any error reading
                ' the selected cell is swallowed, so the form stays open.
                If Len(Trim(.Item(.RowSel, 3))) <> 0 Then
                    Me.Close()
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub trFavorMenu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trWorkMenu.DoubleClick
        Try
            With trWorkMenu
                If Len(Trim(.Item(.RowSel, 3))) <> 0 Then
                    Me.Close()
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Czz_QuickMenu_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            AuthClient.TY_FromQuick = "N"                           '빠른메뉴 작업 종료로 Flag 조절 Y/N
            ' Controls.Add takes a control out of any other parent it has, so both grids end up in
            ' PnlMainMenu.
            AuthClient.PnlMainMenu.Controls.Add(AuthClient.RefGrid)
            AuthClient.PnlMainMenu.Controls.Add(AuthClient.RefGridWork)
            AuthClient.RefGrid.Refresh()
            AuthClient.RefGridWork.Refresh()
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Czz_QuickMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            pnlData.BackColor = Color.FromArgb(233, 233, 233)
            AuthClient.TY_FromQuick = "YX"
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chkSDI_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSDI.CheckedChanged
        Try
            If chkSDI.Checked Then
                AuthClient.TY_FromQuick = "YO"
            Else
                AuthClient.TY_FromQuick = "YX"
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each click hides the clicked button and shows the other one, so after a click only one of
    ''' them is visible.
    ''' </summary>
    Public Sub pbSystemMenu_Off_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSystemMenu_Off.Click
        pbSystemMenu_Off.Visible = False
        pbFavorMenu_Off.Visible = True
        Me.trMenu.SendToBack()
    End Sub
    Public Sub pbFavorMenu_Off_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbFavorMenu_Off.Click
        pbSystemMenu_Off.Visible = True
        pbFavorMenu_Off.Visible = False
        Me.trWorkMenu.SendToBack()
    End Sub
#End Region

End Class
