Imports Milaria.Library
Imports Xunit

' Milaria.Library.ResourceLibrary: theme resources read from the Milaria.Common.BaseResource assembly, theme colours, and the common grid style.
Public Class ResourceLibraryTests

    <Fact>
    Public Sub ThemeResourceSetGivesTheImagesTheFormsReadAndCIKeepsTheLastSet()
        Try
            ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.GREEN
            ' The manager is picked from the current ThemeTypeConfig, so the theme is set first.
            Dim green As System.Resources.ResourceManager = ResourceLibrary.BaseResourceManagerInitiallize()
            Assert.Equal("Milaria.Common.BaseResourceGreen", green.BaseName)
            Assert.IsType(Of Bitmap)(ResourceLibrary.GetBaseResourceImage("pbQuickMenu.BackgroundImage"))
            Assert.NotNull(ResourceLibrary.GetBaseResourceIcon("$this.Icon"))
            Assert.NotNull(ResourceLibrary.GetBaseResourceImageList("imageList.ImageStream"))
            ' An unknown key gives Nothing rather than an error, so callers check the result.
            Assert.Null(ResourceLibrary.GetBaseResourceImage("no.such.key"))

            ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.CI
            ' Under CI no new manager is made: the object built for GREEN comes back, so CI keeps
            ' whichever theme was set before it.
            Assert.Same(green, ResourceLibrary.BaseResourceManagerInitiallize())
            ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.ORANGE
            ' ORANGE yields the blue resource set, not an orange one.
            Assert.Equal("Milaria.Common.BaseResourceBlue", ResourceLibrary.BaseResourceManagerInitiallize().BaseName)
        Finally
            ' ThemeTypeConfig is shared state that the later calls read, so each test puts it back
            ' to BLUE, the theme NavigatorColourFollowsTheTheme expects at its start.
            ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.BLUE
        End Try
    End Sub

    <Fact>
    Public Sub NavigatorColourFollowsTheTheme()
        Try
            ' This is read before any change, so it expects the BLUE colour that the Finally
            ' blocks leave.
            Assert.Equal(Color.FromArgb(243, 244, 245), ThemeLibrary.PnlNavigatorBackColor())
            ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.UC
            Assert.Equal(Color.FromArgb(240, 240, 210), ThemeLibrary.PnlNavigatorBackColor())
        Finally
            ThemeLibrary.ThemeTypeConfig = ThemeLibrary.ThemeType.BLUE
        End Try
    End Sub

    <Fact>
    Public Sub SetGridStyleGivesRowHeightKeysAndHeaderStyle()
        Using grid As New C1.Win.C1FlexGrid.C1FlexGrid()
            UILibrary.SetGridStyle(grid)
            ' The expected height is the library's DataGrid default, not a fixed number.
            Assert.Equal(Milaria.Library.DataGrid.Rows.DefaultSize, grid.Rows.DefaultSize)
            Assert.Equal(C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross, grid.KeyActionTab)
            Assert.Equal(Color.White, grid.Styles.Fixed.ForeColor)
            Assert.Equal(MilariaColor.GridFixedColor, grid.Styles.Fixed.BackColor)
            Assert.True(grid.Styles.Fixed.Font.Bold)
        End Using
    End Sub

End Class
