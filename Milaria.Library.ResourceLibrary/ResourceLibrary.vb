' Supplies theme-dependent resources and styling for Windows Forms screens.
' ThemeLibrary.ThemeTypeConfig is the shared state the other parts read.
' BaseResourceManagerInitiallize uses it to pick a resource set in the base resource assembly, and
' the GetBaseResource functions read through the manager it stores, so it must run first.
' ThemeLibrary works out colours on every call, while MilariaColor copies them once into read-only
' fields. SetGridStyle applies those fields, together with ERPFont and DataGrid.Rows, to a
' C1FlexGrid. UILibrary also places controls against the screens, and ComboboxItem pairs display
' text with a value for list controls.
Imports System.Drawing
Imports System.Reflection
Imports System.Resources

Public Class ResourceLibrary

    ''' <summary>
    ''' Only BaseResourceManagerInitiallize sets this field, and it stays Nothing until then. Every
    ''' GetBaseResource function dereferences it, so calling one of them before initialising throws
    ''' NullReferenceException.
    ''' </summary>
    Public Shared BaseResourceManager As ResourceManager
	Public Shared BaseResourceManagerSub As ResourceManager

	Public Shared BaseResourceNameBlue As String = "Milaria.Common.BaseResourceBlue"
	Public Shared BaseResourceNameGreen As String = "Milaria.Common.BaseResourceGreen"

	Public Shared MainResourceNameBlue As String = "Milaria.Common.MainResourceBlue"


    ''' <summary>
    ''' Assembly.Load runs during the class's shared initialisation. If the assembly cannot be
    ''' resolved, initialisation fails and every use of ResourceLibrary throws
    ''' TypeInitializationException.
    ''' </summary>
    Public Shared ReadOnly BaseResourceAssembly As Assembly = Assembly.Load("Milaria.Common.BaseResource")

    ''' <summary>
    ''' Each call builds a new ResourceManager from the current theme, overwrites the shared field
    ''' and returns it. BLUE and ORANGE both use the blue base name, and GREEN uses the green one.
    ''' After ThemeTypeConfig changes, this must be called again before later lookups follow the new
    ''' theme.
    ''' </summary>
    Public Shared Function BaseResourceManagerInitiallize() As ResourceManager
		If ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.BLUE Then
			BaseResourceManager = New ResourceManager(BaseResourceNameBlue, BaseResourceAssembly)
		ElseIf ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.GREEN Then
			BaseResourceManager = New ResourceManager(BaseResourceNameGreen, BaseResourceAssembly)
		ElseIf ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.ORANGE Then
            BaseResourceManager = New ResourceManager(BaseResourceNameBlue, BaseResourceAssembly)
        End If

		Return BaseResourceManager
	End Function

	''' <summary>
	''' GetObject returns Nothing for an unknown name, and DirectCast passes that through as
	''' Nothing. A resource stored as a different type throws InvalidCastException instead.
	''' </summary>
	Public Shared Function GetBaseResourceImage(ByVal rssName As String) As Image
		Return DirectCast(BaseResourceManager.GetObject(rssName), Image)
	End Function
	Public Shared Function GetBaseResourceImageList(ByVal rssName As String) As ImageListStreamer
		Return DirectCast(BaseResourceManager.GetObject(rssName), ImageListStreamer)
	End Function
	Public Shared Function GetBaseResourceIcon(ByVal rssName As String) As Icon
		Return DirectCast(BaseResourceManager.GetObject(rssName), Icon)
	End Function
    ''' <summary>
    ''' CBool turns a missing resource (Nothing) into False. A string resource is parsed rather than
    ''' cast, so it must hold a Boolean or numeric text, or CBool throws InvalidCastException.
    ''' </summary>
    Public Shared Function GetBaseResourceBoolean(ByVal rssName As String) As Boolean
        Return CBool(BaseResourceManager.GetObject(rssName))
    End Function

End Class

Public Class ThemeLibrary
    ''' <summary>
    ''' The members are stored as 0 to 4. Only BLUE, GREEN and ORANGE have branches in
    ''' BaseResourceManagerInitiallize, and every colour function below tests only for BLUE.
    ''' </summary>
    Public Enum ThemeType
        BLUE = 0
        GREEN = 1
        ORANGE = 2
        ' Picked by the theme buttons of Czz_uif_Base. They have no resource set of their own, so
        ' BaseResourceManagerInitiallize keeps the previous manager for them.
        CI = 3
        UC = 4
    End Enum
	''' <summary>
	''' The value starts as BLUE, so colours and resources read before any theme is chosen come from
	''' the blue set.
	''' </summary>
	Private Shared _ThemeTypeConfig As ThemeType = ThemeType.BLUE
	''' <summary>
	''' The setter raises no notification. A new value reaches the ThemeLibrary functions on their
	''' next call and reaches the resource manager only when BaseResourceManagerInitiallize runs
	''' again; MilariaColor fields keep the value they already read.
	''' </summary>
	Public Shared Property ThemeTypeConfig() As ThemeType
		Get
			Return _ThemeTypeConfig
		End Get
		Set(ByVal value As ThemeType)
			_ThemeTypeConfig = value
		End Set
	End Property

	''' <summary>
	''' Every theme other than BLUE, including GREEN, ORANGE, CI and UC, gets the same value (240,
	''' 240, 210).
	''' </summary>
	Public Shared Function PnlNavigatorBackColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(243, 244, 245)
		Else
            Return Color.FromArgb(240, 240, 210)
        End If
	End Function

    Public Shared Function PnlConditionBackColor() As Color
        If ThemeTypeConfig = ThemeType.BLUE Then
            Return Color.FromArgb(255, 255, 255)
        Else

        End If
    End Function

	Public Shared Function PnlDataBackColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(250, 250, 250)
		Else

		End If
	End Function

	Public Shared Function ControlReadonlyColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(238, 241, 246)
		Else

		End If
	End Function

	Public Shared Function ButtonColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(227, 240, 246)
		Else

		End If
	End Function

    Public Shared Function ButtonBackColor() As Color
        If ThemeTypeConfig = ThemeType.BLUE Then
            Return Color.FromArgb(42, 180, 224)
        Else

        End If
    End Function

    Public Shared Function LabelColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.Transparent
		Else

		End If
	End Function

	Public Shared Function LabelTitleColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(92, 134, 208)
		Else

		End If
    End Function

    Public Shared Function TxtEmphasisColor() As Color
        If ThemeTypeConfig = ThemeType.BLUE Then
            Return Color.FromArgb(52, 70, 125)
        Else

        End If
    End Function

	Public Shared Function GridTitleColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(140, 157, 184)
		Else

		End If
    End Function

	Public Shared Function GridEmptyColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(241, 241, 241)
		Else

		End If
	End Function

    Public Shared Function GridReadOnlyColor() As Color
        If ThemeTypeConfig = ThemeType.BLUE Then
            Return Color.FromArgb(212, 212, 212)
        Else

        End If
	End Function

	Public Shared Function GridFrozenColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(225, 225, 225)
		Else

		End If
	End Function

	Public Shared Function GridSoKeColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(204, 204, 255)
		Else

		End If
	End Function

	Public Shared Function GridChongKeColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(204, 204, 153)
		Else

		End If
	End Function

	Public Shared Function GridGangJoColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(253, 242, 220)
		Else

		End If
	End Function

	Public Shared Function GridFixedColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(140, 157, 184)
		Else

		End If
	End Function

	Public Shared Function GridKuBunColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(234, 246, 246)
		Else

		End If
	End Function

    Public Shared Function GridFooterColor() As Color
        If ThemeTypeConfig = ThemeType.BLUE Then
            Return Color.FromArgb(226, 232, 232)
        Else

        End If
    End Function

	Public Shared Function GridLineColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(215, 204, 200)
		Else

		End If
    End Function

	Public Shared Function GridSumColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(153, 153, 204)
		Else

		End If
    End Function

    ''' <summary>
    ''' The four-argument overload takes alpha first, so this gives RGB (178, 235, 244) at alpha
    ''' 115, a partly see-through colour that lets cell content show beneath it.
    ''' </summary>
    Public Shared Function GridHighlightColor() As Color
        If ThemeTypeConfig = ThemeType.BLUE Then
            Return Color.FromArgb(115, 178, 235, 244)
        Else

        End If
    End Function

    Public Shared Function CodeFindBackColor() As Color
        If ThemeTypeConfig = ThemeType.BLUE Then
            Return Color.FromArgb(0, 174, 255)
        Else

        End If
    End Function

    Public Shared Function FindColor() As Color
		If ThemeTypeConfig = ThemeType.BLUE Then
			Return Color.FromArgb(255, 199, 133)
		Else

		End If
	End Function

End Class

Public Class UILibrary
	Public Shared Sub SetCursor(ByVal control As Control, ByVal cursor As Cursor)
        control.Cursor = cursor
	End Sub

	''' <summary>
	''' Converts the client point (0, Height), the left end of the control's bottom edge, to screen
	''' coordinates. For example, a control whose client origin sits at screen (100, 200) with
	''' Height 24 gives (100, 224).
	''' </summary>
	Public Shared Function ControlPositionatScreen(ByVal pControl As Control) As Point
		Return pControl.PointToScreen(New Point(0, pControl.Height))
	End Function

	''' <summary>
	''' Same conversion for the client origin, giving the screen position of the control's top-left
	''' client corner.
	''' </summary>
	Public Shared Function ControlPositionatScreenZero(ByVal pControl As Control) As Point
		Return pControl.PointToScreen(New Point(0, 0))
	End Function
	Private Sub ControlScreenLocation(pControl As Control)
    End Sub

	''' <summary>
	''' Uses Bounds rather than WorkingArea, so the taskbar area is included, and only the primary
	''' screen is considered.
	''' </summary>
	Public Shared Function GetScreenSize() As Rectangle
		Return Screen.PrimaryScreen.Bounds
    End Function

	''' <summary>
	''' Returns a rectangle of the control's own size at its Location, moved left by its width
	''' and/or up by its height when it would cross the edge of the screen it is judged to be on.
	''' Location is compared directly with screen coordinates and is not converted first.
	''' </summary>
	Public Shared Function GetScreenFullSize(ByVal pControl As Control) As Rectangle
		' This is the index into AllScreens of the single non-primary screen that gets tested. It
		' becomes 1 when entry 0 is the primary and stays 0 otherwise, so with three or more
		' screens only that one is checked.
		Dim screen_count As Integer = 0
		Dim pPoint As Point = pControl.Location

		If Screen.AllScreens.Length > 1 Then
			If Screen.AllScreens(0).DeviceName = Screen.PrimaryScreen.DeviceName Then
				screen_count = 1
			End If

			' This branch handles a secondary screen whose working area starts at a positive X,
			' that is, to the right of the origin.
			If Screen.AllScreens(screen_count).WorkingArea.X > 0 Then

				' The control lies on the secondary screen. Example: WorkingArea X=1920 and
				' Width=1920, with the control at X=3700 and Width=200, gives 3840 <= 3900, so X
				' becomes 3500.
				If Screen.AllScreens(screen_count).WorkingArea.X <= pControl.Location.X Then
					If Screen.AllScreens(screen_count).WorkingArea.X + Screen.AllScreens(screen_count).WorkingArea.Width <= pPoint.X + pControl.Width Then
						pPoint.X = pPoint.X - pControl.Width
					Else
						pPoint.X = pPoint.X
					End If

					' Example: working-area Height 1040, with Y=900 and control height 300, gives
					' 1040 <= 1200, so Y becomes the larger of Top and 600.
					If Screen.AllScreens(screen_count).WorkingArea.Height <= pPoint.Y + pControl.Height Then
						' A negative result is clamped to the top of the working area.
						pPoint.Y = Math.Max(Screen.AllScreens(screen_count).WorkingArea.Top, pPoint.Y - pControl.Height)
					Else
						pPoint.Y = pPoint.Y
					End If
				Else
					' The control starts left of the secondary screen and flips left once its
					' right edge reaches that screen. For example, X=1800 with Width 200 against a
					' left edge of 1920 gives 2000, so X becomes 1600. The vertical check then
					' uses the primary working area.
					If Screen.AllScreens(screen_count).WorkingArea.X <= pPoint.X + pControl.Width Then
						pPoint.X = pPoint.X - pControl.Width
					Else
						pPoint.X = pPoint.X
					End If
					If Screen.PrimaryScreen.WorkingArea.Height <= pPoint.Y + pControl.Height Then
						pPoint.Y = Math.Max(Screen.PrimaryScreen.WorkingArea.Top, pPoint.Y - pControl.Height)
					Else
						pPoint.Y = pPoint.Y
					End If
				End If
			Else
				' This branch handles a secondary screen at or left of the origin.
				If Screen.AllScreens(screen_count).WorkingArea.X <= 0 Then
					If pControl.Location.X < 0 Then
						' Abs(WorkingArea.X) appears on both sides, so the test reduces to
						' Abs(pPoint.X) <= pControl.Width. For example, X=-100 with Width 200
						' passes, and X becomes -300.
						If Math.Abs(Screen.AllScreens(screen_count).WorkingArea.X) <= Math.Abs(Screen.AllScreens(screen_count).WorkingArea.X) - Math.Abs(pPoint.X) + pControl.Width Then
							pPoint.X = pPoint.X - pControl.Width
						Else
							pPoint.X = pPoint.X
						End If
						If Screen.AllScreens(screen_count).WorkingArea.Height <= pPoint.Y + pControl.Height Then
							pPoint.Y = Math.Max(Screen.AllScreens(screen_count).WorkingArea.Top, pPoint.Y - pControl.Height)
						Else
							pPoint.Y = pPoint.Y
						End If
					Else
						' A control at a non-negative X is measured against the primary screen
						' even when a secondary screen exists.
						If Screen.PrimaryScreen.WorkingArea.Width <= pPoint.X + pControl.Width Then
							pPoint.X = pPoint.X - pControl.Width
						Else
							pPoint.X = pPoint.X
						End If
						If Screen.PrimaryScreen.WorkingArea.Height <= pPoint.Y + pControl.Height Then
							pPoint.Y = Math.Max(Screen.PrimaryScreen.WorkingArea.Top, pPoint.Y - pControl.Height)
						Else
							pPoint.Y = pPoint.Y
						End If
					End If
				End If
			End If
		Else
			' Single screen: a working width of 1920, with X=1800 and Width=200, gives 2000 >=
			' 1920, so X becomes 1600.
			If Screen.PrimaryScreen.WorkingArea.Width <= pPoint.X + pControl.Width Then
				pPoint.X = pPoint.X - pControl.Width
			Else
				pPoint.X = pPoint.X
			End If

			If Screen.PrimaryScreen.WorkingArea.Height <= pPoint.Y + pControl.Height Then
				pPoint.Y = Math.Max(Screen.PrimaryScreen.WorkingArea.Top, pPoint.Y - pControl.Height)
			Else
				pPoint.Y = pPoint.Y
			End If
		End If

		' Only the position moves; width and height stay those of the control.
		Return New Rectangle(pPoint.X, pPoint.Y, pControl.Width, pControl.Height)
	End Function

	''' <summary>
	''' Colours come from MilariaColor, so they reflect the theme in effect when MilariaColor was first
	''' touched.
	''' </summary>
	Public Shared Sub SetGridStyle(ByVal flexgrid As C1.Win.C1FlexGrid.C1FlexGrid)
		With flexgrid
			.AllowFiltering = True
			.AutoClipboard = True
			.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
			.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Both
			.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
			.Font = ERPFont.DefaultFont
			.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
			.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle

			' The row height comes from DataGrid.Rows.DefaultSize, so changing that constant
			' changes every grid styled here.
			.Rows.DefaultSize = DataGrid.Rows.DefaultSize
			.Styles.Fixed.Margins.Right = 2
			.Styles.Fixed.Margins.Left = 2
			.Styles.Normal.Margins.Right = 2
			.Styles.Normal.Margins.Left = 2
			.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
			.Styles.Normal.Border.Color = Color.FromArgb(221, 221, 221)

			' Alpha 225 makes normal cells a slightly translucent white.
			.Styles.Normal.BackColor = Color.FromArgb(225, 255, 255, 255)
			.Styles.Normal.Font = ERPFont.DefaultFont
			.Styles.Highlight.ForeColor = Color.Black
			.Styles.Highlight.BackColor = MilariaColor.GridHighlightColor
			.Styles.Highlight.Border.Color = Color.FromArgb(178, 202, 209)
			.Styles.Highlight.Font = ERPFont.DefaultFont

			.Styles.SelectedRowHeader.BackColor = Color.FromArgb(111, 200, 231)
			.Styles.Frozen.Border.Color = Color.FromArgb(198, 219, 226)
			.Styles.Frozen.BackColor = MilariaColor.GridFrozenColor
			.Styles.Focus.ForeColor = Color.Black
			' This literal matches what GridHighlightColor returns under BLUE, but because it is
			' written out it does not follow any theme.
			.Styles.Focus.BackColor = Color.FromArgb(115, 178, 235, 244)
			.Styles.Focus.Border.Color = Color.FromArgb(134, 174, 200)
			' A new Font with the same face and size as ERPFont.DefaultFont is created on every
			' call, unlike the shared instance used by the other styles.
			.Styles.Focus.Font = New Font("돋움", 9.0F, FontStyle.Regular)

			.Styles.Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
			.Styles.Fixed.Border.Color = Color.FromArgb(63, 78, 102)
			.Styles.Fixed.ForeColor = Color.White
			.Styles.Fixed.BackColor = MilariaColor.GridFixedColor
			' The header (fixed) cells use the bold variant of that face, with white text over
			' GridFixedColor.
			.Styles.Fixed.Font = New Font("돋움", 9.0F, FontStyle.Bold)

			.Styles.Editor.BackColor = Color.White

			.Styles.FilterEditor.Font = ERPFont.DefaultFont
			.Styles.FilterEditor.Border.Color = SystemColors.Control
			.Styles.FilterEditor.ForeColor = Color.FromArgb(74, 113, 0)
			.Styles.FilterEditor.BackColor = Color.FromArgb(225, 71, 107, 157)

			.Styles.EmptyArea.BackColor = MilariaColor.GridEmptyColor
		End With
	End Sub
End Class

''' <summary>
''' Each field calls its matching ThemeLibrary function once, during the class's shared
''' initialisation, and is read-only afterwards. Code that must follow a theme change at run time
''' has to call ThemeLibrary directly instead of reading these fields.
''' </summary>
Public Class MilariaColor
	Public Shared ReadOnly PnlNavigatorBackColor As Color = ThemeLibrary.PnlNavigatorBackColor()

	Public Shared ReadOnly PnlConditionBackColor As Color = ThemeLibrary.PnlConditionBackColor()

	Public Shared ReadOnly PnlDataBackColor As Color = ThemeLibrary.PnlDataBackColor()

	Public Shared ReadOnly ControlReadonlyColor As Color = ThemeLibrary.ControlReadonlyColor()

	Public Shared ReadOnly ButtonColor As Color = ThemeLibrary.ButtonColor()

	Public Shared ReadOnly ButtonBackColor As Color = ThemeLibrary.ButtonBackColor()

	Public Shared ReadOnly LabelColor As Color = ThemeLibrary.LabelColor()

	Public Shared ReadOnly LabelTitleColor As Color = ThemeLibrary.LabelTitleColor()

    Public Shared ReadOnly TxtEmphasisColor As Color = ThemeLibrary.TxtEmphasisColor()

    Public Shared ReadOnly GridTitleColor As Color = ThemeLibrary.GridTitleColor()

	Public Shared ReadOnly GridEmptyColor As Color = ThemeLibrary.GridEmptyColor()

	Public Shared ReadOnly GridReadOnlyColor As Color = ThemeLibrary.GridReadOnlyColor()

	Public Shared ReadOnly GridFrozenColor As Color = ThemeLibrary.GridFrozenColor()

	Public Shared ReadOnly GridSoKeColor As Color = ThemeLibrary.GridSoKeColor()

	Public Shared ReadOnly GridChongKeColor As Color = ThemeLibrary.GridChongKeColor()

	Public Shared ReadOnly GridGangJoColor As Color = ThemeLibrary.GridGangJoColor()

	Public Shared ReadOnly GridFixedColor As Color = ThemeLibrary.GridFixedColor()

	Public Shared ReadOnly GridKuBunColor As Color = ThemeLibrary.GridKuBunColor()

	Public Shared ReadOnly GridFooterColor As Color = ThemeLibrary.GridFooterColor()

	Public Shared ReadOnly GridLineColor As Color = ThemeLibrary.GridLineColor()

	Public Shared ReadOnly GridSumColor As Color = ThemeLibrary.GridSumColor()

	Public Shared ReadOnly GridHighlightColor As Color = ThemeLibrary.GridHighlightColor()


    Public Shared ReadOnly CodeFindBackColor As Color = ThemeLibrary.CodeFindBackColor()

    Public Shared ReadOnly FindColor As Color = ThemeLibrary.FindColor()
    
    Private Shared Function RGBColor(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer) As Color
        Return Color.FromArgb(r, g, b)
    End Function

End Class

Public Class DataGrid
	Public Class Rows
		Public Shared ReadOnly FixedSize As Integer = 22
		Public Shared ReadOnly FixedMultiSize As Integer = 20
		''' <summary>
		''' SetGridStyle reads this value as the grid's default row height.
		''' </summary>
		Public Shared ReadOnly DefaultSize As Integer = 22
    End Class
End Class

Public Class ERPFont
	''' <summary>
	''' One shared Font instance is assigned to several grid styles by SetGridStyle, so disposing it
	''' would affect every grid that uses it.
	''' </summary>
	Public Shared ReadOnly DefaultFont As Font = New Font("돋움", 9.0F, FontStyle.Regular)
End Class

''' <summary>
''' A list-control item: Value can hold any object and Etc1 to Etc5 carry extra strings. None of
''' these affect how the item is displayed.
''' </summary>
Public Class ComboboxItem
	Private m_Text As String
	Public Property Text() As String
		Get
			Return m_Text
		End Get
		Set(ByVal value As String)
			m_Text = value
		End Set
	End Property
	Private m_Value As Object
	Public Property Value() As Object
		Get
			Return m_Value
		End Get
		Set(ByVal value As Object)
			m_Value = value
		End Set
	End Property
	Private m_Etc1 As String
	Public Property Etc1() As String
		Get
			Return m_Etc1
		End Get
		Set(ByVal value As String)
			m_Etc1 = value
		End Set
	End Property
	Private m_Etc2 As String
	Public Property Etc2() As String
		Get
			Return m_Etc2
		End Get
		Set(ByVal value As String)
			m_Etc2 = value
		End Set
	End Property
	Private m_Etc3 As String
	Public Property Etc3() As String
		Get
			Return m_Etc3
		End Get
		Set(ByVal value As String)
			m_Etc3 = value
		End Set
	End Property
	Private m_Etc4 As String
	Public Property Etc4() As String
		Get
			Return m_Etc4
		End Get
		Set(ByVal value As String)
			m_Etc4 = value
		End Set
	End Property
	Private m_Etc5 As String
	Public Property Etc5() As String
		Get
			Return m_Etc5
		End Get
		Set(ByVal value As String)
			m_Etc5 = value
		End Set
	End Property
	''' <summary>
	''' ComboBox and ListBox show an item's ToString, so Text is what appears. An item whose Text
	''' was never set shows as empty.
	''' </summary>
	Public Overrides Function ToString() As String
		Return Text
	End Function
End Class

''' <summary>
''' The members are numbered from 0 in declaration order, so inserting or reordering members shifts
''' any stored or compared integer values.
''' </summary>
Public Enum SingleImageType
	확인
	취소
	저장
	삭제
	열기
	닫기
	목록
	처음
	다시
	예
	아니오
	무시
	자세히
	간단히
End Enum
