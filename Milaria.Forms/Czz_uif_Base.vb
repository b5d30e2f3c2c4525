' Declares the control fields of a base Windows Forms form in a partial class, apart from the rest
' of the class's code. Every field is WithEvents, so methods with Handles clauses can bind to each
' control's events. Access varies by field: Protected fields are open to derived forms, and Friend
' fields only to this assembly. No instances are created here, so each field stays Nothing until
' assigned.
Imports System.Drawing
Imports System.Windows.Forms
Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Both panels are Protected, so derived forms can reference them and declare Handles for their
    ''' events.
    ''' </summary>
    Protected WithEvents pnlData As System.Windows.Forms.Panel
    Protected WithEvents pnlCondition As System.Windows.Forms.Panel
    ''' <summary>
    ''' These two field types come from Milaria.Common; only the field type is fixed here.
    ''' </summary>
    Protected WithEvents drdMenu As Milaria.Common.BtnCtl
    Protected WithEvents Czz_Parameters As Milaria.Common.Czz_Ctl_Parameters
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Protected WithEvents imageList As System.Windows.Forms.ImageList
    Friend WithEvents stbMsg2 As StatusBarPanel
    Friend WithEvents stbFormName1 As StatusBarPanel
    Protected WithEvents sbpID As StatusBarPanel
    Protected WithEvents sbpMessage As StatusBarPanel
    Friend WithEvents stbMsg1 As StatusBarPanel
    Friend WithEvents stbDept1 As StatusBarPanel
    Protected WithEvents toolTip As System.Windows.Forms.ToolTip
    Protected WithEvents stbStatus As StatusBar
    Friend WithEvents stbUserName1 As StatusBarPanel
    Protected WithEvents stbName As StatusBarPanel
    Protected WithEvents iglMainbtn As System.Windows.Forms.ImageList
    Friend WithEvents btnImgList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Friend access keeps these three buttons from derived forms in other assemblies, unlike the
    ''' Protected toolbar buttons below.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbrExit As System.Windows.Forms.ToolBar
    Friend WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Protected WithEvents pnlNavigator As System.Windows.Forms.Panel
    Friend WithEvents stbCorp1 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' The only Private field: derived forms cannot reference this panel or handle its events.
    ''' </summary>
    Private WithEvents pnlNaviButton As System.Windows.Forms.Panel
    Protected WithEvents pcbExcel As System.Windows.Forms.PictureBox
    Protected WithEvents pcbPrint As System.Windows.Forms.PictureBox
    Protected WithEvents pcbSave As System.Windows.Forms.PictureBox
    Protected WithEvents pcbDelete As System.Windows.Forms.PictureBox
    Protected WithEvents pcbNew As System.Windows.Forms.PictureBox
    Protected WithEvents pcbQuery As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The only Public field, so code outside the form's hierarchy can reach this toolbar.
    ''' </summary>
    Public WithEvents tbrNavigator As System.Windows.Forms.ToolBar
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbSave As System.Windows.Forms.ToolBarButton
    Protected WithEvents Separator1 As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbQuery As System.Windows.Forms.ToolBarButton
    Protected WithEvents Separator2 As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPrint As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbExcel As System.Windows.Forms.ToolBarButton
    Protected WithEvents Separator3 As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbClose As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Unlike the Protected picture boxes above, these two are Friend.
    ''' </summary>
    Friend WithEvents pcbExit As System.Windows.Forms.PictureBox
    Friend WithEvents pcbHelp As System.Windows.Forms.PictureBox
#End Region

End Class
