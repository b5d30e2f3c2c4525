' Shows a dialog describing the runtime type of whatever object the caller puts in objUI before
' the form loads. On load it sets the icon and theme colors. It then uses reflection to fill
' labels and a text box with the type's full name, its base type name and its assembly name. Each
' referenced assembly gets one grid row.
Imports Milaria.Common
Imports Milaria.Library

Public Class Czz_uif_VersionInfoDlg

    Inherits System.Windows.Forms.Form

#Region "Main 함수"

    ''' <summary>
    ''' The caller must set this before Load. Only its runtime type is read, and a Nothing value
    ''' makes the reflection steps throw into the empty Catch.
    ''' </summary>
    Friend objUI As Object
    Private Sub Czz_uif_VersionInfoDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Call fnSetResource()

            Me.Text = CStr(UserAuth(5))
            Me.BackColor = MilariaColor.PnlDataBackColor
            lblAssemInfo.BackColor = MilariaColor.PnlDataBackColor
            lblFormID.BackColor = MilariaColor.PnlDataBackColor
            lblInherit.BackColor = MilariaColor.PnlDataBackColor
            lblRef.BackColor = MilariaColor.PnlDataBackColor
            txtAssemInfo.BackColor = MilariaColor.ControlReadonlyColor
            lblInheritAS.BackColor = MilariaColor.PnlDataBackColor
            lblFormIDAS.BackColor = MilariaColor.PnlDataBackColor
            btnOK.BackColor = MilariaColor.ButtonColor

            With grdData
                .Font = New System.Drawing.Font("굴림체", 9, FontStyle.Regular)
                .Styles.Fixed.BackColor = MilariaColor.GridFixedColor
                .Styles.EmptyArea.BackColor = MilariaColor.GridEmptyColor
                .Styles.Frozen.BackColor = MilariaColor.GridFrozenColor
                .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None

                .AllowEditing = True
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

            End With

            Dim arrGrdAssemInfo(4) As String

            Me.lblFormIDAS.Text = objUI.GetType.FullName
            Me.lblInheritAS.Text = objUI.GetType.BaseType.Name
            Me.txtAssemInfo.Text = objUI.GetType.Assembly.FullName

            ' Row 0 is kept for the fixed header, so reference i lands in row i + 1. For example,
            ' 3 references give 4 rows.
            grdData.Rows.Count = objUI.GetType.Assembly.GetReferencedAssemblies.Length + 1

            For i As Integer = 0 To objUI.GetType.Assembly.GetReferencedAssemblies.Length - 1
                ' An assembly full name reads "Name, Version=…, Culture=…, PublicKeyToken=…".
                ' Column 1 gets the simple name, and column 2 gets the " Version=…" part with its
                ' leading space.
                arrGrdAssemInfo = objUI.GetType.Assembly.GetReferencedAssemblies()(i).FullName.Split(","c)
                grdData(i + 1, 1) = arrGrdAssemInfo(0)
                grdData(i + 1, 2) = arrGrdAssemInfo(1)
            Next


        Catch ex As Exception
        Finally
            ' Runs even after an exception above, so the cursor is reset whichever step failed.
            Call SetCursor(Me, Cursors.Arrow)

        End Try

    End Sub
#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub


    Protected Sub fnSetResource()

        Try
            Call BaseResourceManagerInitiallize()

            ' 화면 Icon
            Me.Icon = GetBaseResourceIcon("$this.Icon")

        Catch ex As Exception
        End Try

    End Sub


End Class
