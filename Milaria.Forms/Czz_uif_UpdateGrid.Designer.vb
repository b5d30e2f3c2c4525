Partial Class Czz_uif_UpdateGrid
    Inherits Milaria.Forms.Czz_uif_Base

    'Form은 구성 요소 목록을 정리하는 Dispose를 재정의합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        'pcbExcel
        '
        Me.pcbExcel.Size = New System.Drawing.Size(58, 28)
        '
        'tbrNavigator
        '
        Me.tbrNavigator.Size = New System.Drawing.Size(201, 32)
        Me.tbbNew.Visible = True
        Me.tbbDelete.Visible = True
        Me.tbbSave.Visible = True
        Me.tbbQuery.Visible = True
        Me.tbbPrint.Visible = True
        Me.tbbExcel.Visible = True
        '
        'Czz_uif_UpdateGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(1016, 701)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MaximumSize = New System.Drawing.Size(1920, 1034)
        Me.Name = "Czz_uif_UpdateGrid"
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

End Class
