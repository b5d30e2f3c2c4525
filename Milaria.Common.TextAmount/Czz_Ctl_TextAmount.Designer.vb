Partial Class Czz_Ctl_TextAmount
    Inherits System.Windows.Forms.TextBox

#Region " Dispose "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region " Component Designer generated code "

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'Czz_Ctl_TextAmount
        '
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.MaxLength = 18
        Me.Text = "0"
        Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

    End Sub

#End Region

End Class
