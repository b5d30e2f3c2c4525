#Region "Imports"
Imports Dart.PowerTCP
#End Region


Partial Class FTPSimpleTransfer

#Region " Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents Ftp As Ftp.Ftp

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Ftp = New Ftp.Ftp(Me.components)
        Me.SuspendLayout()
        '
        'Ftp
        '
        Me.Ftp.ClientDataPort = ""
        Me.Ftp.Connection.Charset = "ks_c_5601-1987"
        Me.Ftp.Connection.DoEvents = False
        Me.Ftp.Editor = Me.Ftp
        Me.Ftp.Passive = False
        Me.Ftp.Password = ""
        Me.Ftp.Server = ""
        Me.Ftp.Username = ""
        '
        'FTPSimpleTransfer
        '
        Me.Name = "FTPSimpleTransfer"
        Me.Size = New System.Drawing.Size(40, 32)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
