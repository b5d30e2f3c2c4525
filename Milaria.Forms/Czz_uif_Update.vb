' Keeps a SaveStatus that follows the grid's RowStatus once the base class has updated the
' buttons. SetButtonEnable maps QUERY to NONE and maps INSERT, UPDATE and DELETE to the values of
' the same name. QUERYX and any other status leave SaveStatus at its previous value.
Imports Milaria.Common.Message
Imports C1.Win.C1FlexGrid
Imports Milaria.Common
Imports Milaria.Library.GlobalLibrary
Imports Milaria.Common.PreViewFTP
Imports Milaria.Common.Calendar
Imports Milaria.Common.DropDown
Imports Milaria.Common.DBCodeFind
Imports Milaria.Common.TextCalendar
Imports Milaria.Common.TextAmount
Imports Milaria.Common.Parameters
Imports Milaria.Business.Interface
Imports Milaria.Common.DataGrid


Partial Public Class Czz_uif_Update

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
    Const ucME As String = "@Milaria.Forms.Czz_uif_Update]"

#Region "SaveStatus"
    Enum SaveStatusEnum
        NONE
        INSERT
        UPDATE
        DELETE
    End Enum
#End Region

    ''' <summary>
    ''' Starts as NONE and is changed only by SetButtonEnable.
    ''' </summary>
    Protected SaveStatus As SaveStatusEnum = SaveStatusEnum.NONE

    Protected Overrides Sub SetButtonEnable()
        MyBase.SetButtonEnable()
        Select Case RowStatus
            Case RowStatusEnum.QUERY
                SaveStatus = SaveStatusEnum.NONE
            Case RowStatusEnum.INSERT
                SaveStatus = SaveStatusEnum.INSERT
            Case RowStatusEnum.UPDATE
                SaveStatus = SaveStatusEnum.UPDATE
            Case RowStatusEnum.DELETE
                SaveStatus = SaveStatusEnum.DELETE
            Case RowStatusEnum.QUERYX
        End Select
    End Sub

#End Region

End Class
