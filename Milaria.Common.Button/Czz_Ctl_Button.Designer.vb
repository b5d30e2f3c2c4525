<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_Ctl_Button
    Inherits System.Windows.Forms.Button

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnButton
        '
        Me.btnButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnButton.FlatAppearance.BorderSize = 0
        Me.btnButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnButton.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnButton.ForeColor = System.Drawing.Color.White
        Me.btnButton.Location = New System.Drawing.Point(1, 1)
        Me.btnButton.Name = "btnButton"
        Me.btnButton.Size = New System.Drawing.Size(111, 34)
        Me.btnButton.TabIndex = 0
        Me.btnButton.UseVisualStyleBackColor = False
        '
        'Czz_Ctl_Button
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.Controls.Add(Me.btnButton)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FlatAppearance.BorderSize = 0
        Me.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Size = New System.Drawing.Size(111, 34)
        Me.UseVisualStyleBackColor = False
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnButton As System.Windows.Forms.Button      '버튼 속성
End Class
