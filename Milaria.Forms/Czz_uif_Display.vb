Option Strict On
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports Milaria.Common
Imports Milaria.Library.GlobalLibrary
Imports Milaria.Common.Message
Imports Milaria.Common.DataGrid


Partial Public Class Czz_uif_Display

    ''' <summary>
    ''' Plain query screen. Its designer hides the save, delete and new picture buttons, so it only
    ''' reads data.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fnSetResource()

    End Sub

#Region "Overridable"
    '------------------------------------------------------------------
    '   M.E 
    '------------------------------------------------------------------
    Const ucME As String = "@Milaria.Forms.Czz_uif_Display]"



#End Region

End Class
