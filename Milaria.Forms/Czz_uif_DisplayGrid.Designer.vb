Partial Public Class Czz_uif_DisplayGrid
    Inherits Czz_uif_Base

#Region "Component Designer generated code "
#Region "FORM 상속 가능하게 수정"
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'Do not modify the following code. You can modify it using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNavigator.SuspendLayout()
        CType(Me.pcbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.Size = New System.Drawing.Size(1010, 562)
        '
        'imageList
        '
        Me.imageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imageList.ImageSize = New System.Drawing.Size(22, 22)
        Me.imageList.ImageStream = Nothing
        '
        'stbStatus
        '
        Me.stbStatus.Location = New System.Drawing.Point(3, 674)
        '
        'tbrExit
        '
        Me.tbrExit.Size = New System.Drawing.Size(30, 32)
        '
        'pcbSave
        '
        Me.pcbSave.Visible = False
        '
        'pcbDelete
        '
        Me.pcbDelete.Visible = False
        '
        'pcbNew
        '
        Me.pcbNew.Visible = False
        '
        'tbrNavigator
        '
        Me.tbrNavigator.Size = New System.Drawing.Size(100, 116)
        '
        'tbbNew
        '
        Me.tbbNew.Visible = True
        '
        'tbbDelete
        '
        Me.tbbDelete.Visible = True
        '
        'tbbSave
        '
        Me.tbbSave.Visible = True
        '
        'Separator1
        '
        Me.Separator1.Visible = False
        '
        'tbbQuery
        '
        Me.tbbQuery.Visible = True
        '
        'tbbPrint
        '
        Me.tbbPrint.Visible = True
        '
        'tbbExcel
        '
        Me.tbbExcel.Visible = True
        '
        'Czz_uif_DisplayGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(1016, 701)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MaximumSize = New System.Drawing.Size(1920, 1034)
        Me.Name = "Czz_uif_DisplayGrid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNavigator.ResumeLayout(False)
        Me.pnlNavigator.PerformLayout()
        CType(Me.pcbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

#End Region

End Class
