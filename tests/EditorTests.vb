Imports System.Reflection

Public Class EditorTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts the editor on its own
    ''' freshly named temp folder.
    ''' </summary>
    Public Sub New()
        Start()
    End Sub

    <Fact>
    Public Sub SelectorShowsTheSunAtEntryZeroAndPlanetKAtEntryK()
        Main.SSE_SetPlanetCount(2, 0)
        ' Entry 0 is the sun and entry k is Planets(k - 1), so with two planets the selector holds
        ' three entries.
        Assert.Equal({"Main Sun", "Planet 1", "Planet 2"}, F1.ComboBox1.Items.Cast(Of String)())
        F1.ComboBox1.SelectedIndex = 2
        Assert.Same(Sun.Planets(1), F1.PropertyGrid1.SelectedObject)
        Assert.Equal(1, Main.SSE_GetCurrentPlanet())
        ' The selector handler ignores negative indexes, so clearing the selection leaves
        ' CurrentPlanet at 1 and the grid unchanged.
        F1.ComboBox1.SelectedIndex = -1
        Assert.Equal(1, Main.SSE_GetCurrentPlanet())
        F1.ComboBox1.SelectedIndex = 0
        Assert.Same(Sun.MainSun, F1.PropertyGrid1.SelectedObject)
    End Sub

    <Fact>
    Public Sub SunSizeHasAFloorOfOneAndAnyNonzeroValueTurnsTheAtmosphereOn()
        Main.SSE_SetSunSize(-20)
        Assert.Equal(1, Main.SSE_GetSunSize())
        Main.SSE_SetSunAtmosphereOn(0)
        Assert.Equal(0, Main.SSE_GetSunAtmosphereOn())
        Main.SSE_SetSunAtmosphereOn(7)
        Assert.Equal(1, Main.SSE_GetSunAtmosphereOn())
    End Sub

    <Fact>
    Public Sub SunImageIsSavedUnderTempAndFlaggedUnlessOverrideIsSet()
        Dim path As String = WorkingDir & "\Temp\Sun_BumpMap.png"
        ' The flag is cleared first so that the later check of 1 can only come from the image
        ' setter.
        Main.SSE_SetSunBumpMapChange(0)
        Sun.MainSun.SunBumpMap = New Bitmap(2, 2)
        Assert.True(File.Exists(path))
        Assert.Equal(path, Sun.SunBumpMap)
        Assert.Equal(1, Main.SSE_GetSunBumpMapChange())

        File.Delete(path)
        Main.SSE_SetSunBumpMapChange(0)
        ' With Override at 1 the setter neither saves the image nor raises the flag, and Override
        ' is expected back at 0 afterwards.
        Override = 1
        Sun.MainSun.SunBumpMap = New Bitmap(2, 2)
        Assert.False(File.Exists(path))
        Assert.Equal(0, Main.SSE_GetSunBumpMapChange())
        Assert.Equal(0, Override)
    End Sub

    <Fact>
    Public Sub PlanetCountResetsThePlanetsOnlyWithOverrideZero()
        Main.SSE_SetPlanetCount(1, 0)
        Main.SSE_SetPlanetRadiusX(40)
        ' Keeping the count at 1 with the second argument 1 leaves the existing planet untouched,
        ' so RadiusX stays 40.
        Main.SSE_SetPlanetCount(1, 1)
        Assert.Equal(40, Main.SSE_GetPlanetRadiusX())
        ' The same count with 0 rebuilds the planets, so RadiusX drops back to 0.
        Main.SSE_SetPlanetCount(1, 0)
        Assert.Equal(0, Main.SSE_GetPlanetRadiusX())
        Assert.Equal(1, Main.SSE_GetPlanetCount())
    End Sub

    <Fact>
    Public Sub PlanetStartAndOrbitAngleAreClampedTo0Through360()
        ' There must be one planet so that the setters below act on Planets(0).
        Main.SSE_SetPlanetCount(1, 0)
        ' Values below 0 or above 360 are clamped at each end: -10 becomes 0 and 370 becomes 360.
        Main.SSE_SetPlanetStart(-10)
        Main.SSE_SetPlanetOrbitAngle(370)
        Assert.Equal(0.0F, Main.SSE_GetPlanetStart())
        Assert.Equal(360.0F, Main.SSE_GetPlanetOrbitAngle())
        Main.SSE_SetPlanetStart(400)
        Main.SSE_SetPlanetOrbitAngle(-1)
        Assert.Equal(360.0F, Main.SSE_GetPlanetStart())
        Assert.Equal(0.0F, Main.SSE_GetPlanetOrbitAngle())
    End Sub

    <Fact>
    Public Sub CameraFlagIsOneOnlyWhileItsButtonIsHeld()
        Dim buttons As Control() = {F1.UpButton, F1.LeftButton, F1.RightButton, F1.DownButton, F1.ZoomInButton, F1.ZoomOutButton}
        Dim flags As Func(Of Integer)() = {AddressOf Main.SSE_GetCameraUp, AddressOf Main.SSE_GetCameraLeft, AddressOf Main.SSE_GetCameraRight,
                                          AddressOf Main.SSE_GetCameraDown, AddressOf Main.SSE_GetCameraZoomIn, AddressOf Main.SSE_GetCameraZoomOut}
        ' Each flag must read 1 while its button is down, and the sum of 1 shows that no other
        ' flag was raised with it.
        For i As Integer = 0 To 5
            Mouse(buttons(i), "OnMouseDown")
            Assert.Equal(1, flags(i)())
            Assert.Equal(1, flags.Sum(Function(f) f()))
            Mouse(buttons(i), "OnMouseUp")
            Assert.Equal(0, flags(i)())
        Next
    End Sub

    <Fact>
    Public Sub RealignRaisesItsFlagAndPauseToggles()
        ' Both flags are cleared first, so two Pause clicks must go from 0 to 1 and back to 0.
        Main.SSE_SetOrbitReAlign(0)
        Main.SSE_SetOrbitPause(0)
        F1.RealignButton.PerformClick()
        Assert.Equal(1, Main.SSE_GetOrbitReAlign())
        F1.PauseButton.PerformClick()
        Assert.Equal(1, Main.SSE_GetOrbitPause())
        F1.PauseButton.PerformClick()
        Assert.Equal(0, Main.SSE_GetOrbitPause())
    End Sub

    <Fact>
    Public Sub FileNewRaisesNewFile()
        ' Clearing the flag first shows that the menu click is what raised it.
        Main.SSE_SetNewFile(0)
        F1.NewToolStripMenuItem.PerformClick()
        Assert.Equal(1, Main.SSE_GetNewFile())
    End Sub

    <Fact>
    Public Sub FrameRateAndPolygonCountAreShownInTheLabels()
        Main.SSE_SetScreenFPS(60)
        Main.SSE_SetPolyCount(1200)
        ' Each label puts a fixed caption before the bare number.
        Assert.Equal("Screen FPS - 60", F1.Label1.Text)
        Assert.Equal("Polygon Count - 1200", F1.Label2.Text)
    End Sub

    <Fact>
    Public Sub StatusBarShowsTextAndProgressUpToItsMaximum()
        Main.SSE_SetStatusText("Loading")
        Main.SSE_SetStatusMax(200)
        Main.SSE_SetStatusProgress(150)
        Assert.Equal("Loading", StatusBar1.Panels(0).Text)
        Assert.Equal(150, StatusBar1.progressBar.Value)
        ' A progress value of 201 is above the maximum of 200, and the progress bar rejects it.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() Main.SSE_SetStatusProgress(201))
        Main.SSE_SetStatusText("Ready")
    End Sub

    ''' <summary>
    ''' OnMouseDown and OnMouseUp are protected, so reflection calls them to raise the events that
    ''' Form1 handles. The event is a left-button press with one click at (2, 2) and no wheel delta.
    ''' </summary>
    Private Sub Mouse(ByVal button As Control, ByVal handler As String)
        GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(button, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
    End Sub
End Class
