Partial Class Czz_uif_Dialog
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected WithEvents Czz_Parameters As Milaria.Common.Czz_Ctl_Parameters
    Protected WithEvents pnlDialog As System.Windows.Forms.Panel
    Protected WithEvents stbStatus As System.Windows.Forms.StatusBar
    Protected WithEvents imageList As System.Windows.Forms.ImageList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_uif_Dialog))
        Me.Czz_Parameters = New Milaria.Common.Czz_Ctl_Parameters(Me.components)
        Me.imageList = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlDialog = New System.Windows.Forms.Panel()
        Me.stbStatus = New System.Windows.Forms.StatusBar()
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDialog.SuspendLayout()
        Me.SuspendLayout()
        '
        'Czz_Parameters
        '
        Me.Czz_Parameters.CustomParameters = Nothing
        Me.Czz_Parameters.DeleteParameters = Nothing
        Me.Czz_Parameters.ExecuteParameters = Nothing
        Me.Czz_Parameters.InsertParameters = Nothing
        Me.Czz_Parameters.IsOpened = False
        Me.Czz_Parameters.SelectParameters = Nothing
        Me.Czz_Parameters.UpdateParameters = Nothing
        '
        'imageList
        '
        Me.imageList.ImageStream = CType(resources.GetObject("imageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList.TransparentColor = System.Drawing.Color.White
        Me.imageList.Images.SetKeyName(0, "")
        Me.imageList.Images.SetKeyName(1, "")
        Me.imageList.Images.SetKeyName(2, "")
        Me.imageList.Images.SetKeyName(3, "")
        Me.imageList.Images.SetKeyName(4, "")
        Me.imageList.Images.SetKeyName(5, "")
        Me.imageList.Images.SetKeyName(6, "")
        Me.imageList.Images.SetKeyName(7, "")
        Me.imageList.Images.SetKeyName(8, "")
        Me.imageList.Images.SetKeyName(9, "")
        Me.imageList.Images.SetKeyName(10, "")
        Me.imageList.Images.SetKeyName(11, "")
        Me.imageList.Images.SetKeyName(12, "")
        Me.imageList.Images.SetKeyName(13, "")
        Me.imageList.Images.SetKeyName(14, "")
        Me.imageList.Images.SetKeyName(15, "")
        Me.imageList.Images.SetKeyName(16, "")
        Me.imageList.Images.SetKeyName(17, "")
        '
        'pnlDialog
        '
        Me.pnlDialog.Controls.Add(Me.stbStatus)
        Me.pnlDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDialog.Location = New System.Drawing.Point(0, 0)
        Me.pnlDialog.Name = "pnlDialog"
        Me.pnlDialog.Size = New System.Drawing.Size(458, 359)
        Me.pnlDialog.TabIndex = 0
        '
        'stbStatus
        '
        Me.stbStatus.Location = New System.Drawing.Point(0, 359)
        Me.stbStatus.Name = "stbStatus"
        Me.stbStatus.ShowPanels = True
        Me.stbStatus.Size = New System.Drawing.Size(458, 0)
        Me.stbStatus.TabIndex = 19
        Me.stbStatus.Visible = False
        '
        'Czz_uif_Dialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(458, 359)
        Me.Controls.Add(Me.pnlDialog)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Czz_uif_Dialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDialog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
