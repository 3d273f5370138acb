Imports System.Runtime.InteropServices

Public Class EngineTests
    <Fact>
    Public Sub StartMenuShowsTheEditorAndMakesTheWorkingFoldersTemp()
        Start()
        ' Start-up makes the Temp folder under the working folder and sizes the render window at
        ' 640 by 480.
        Assert.True(Directory.Exists(WorkingDir & "\Temp"))
        Assert.True(F1.Visible)
        Assert.Equal("Main Sun", F1.ComboBox1.Text)
        Assert.Equal("Ready", StatusBar1.Panels(0).Text)
        Assert.Equal(New Size(640, 480), New Size(Main.SSE_GetWindowWidth(), Main.SSE_GetWindowHeight()))
    End Sub

    <Fact>
    Public Sub NamesSetByTheEngineComeBackAsItsStrings()
        Start()
        Main.SSE_SetSunName("Sol")
        ' Name getters return the address of an ANSI string, and Read turns that address back into
        ' text.
        Assert.Equal("Sol", Read(Main.SSE_GetSunName(0)))
        Main.SSE_SetPlanetCount(1, 0)
        Main.SSE_SetPlanetName("Far World")
        Dim previous As UInt32 = Main.SSE_GetPlanetName(0)
        ' Passing an earlier address back in still gives the current name, and the earlier address
        ' still reads the same text.
        Assert.Equal("Far World", Read(Main.SSE_GetPlanetName(previous)))
        Assert.Equal("Far World", Read(previous))
    End Sub

    <Fact>
    Public Sub SunTextureComesBackAsItsPathAndLoadsWithoutTheChangeFlag()
        Start()
        Sun.MainSun.SunTexture = New Bitmap(3, 3)
        Assert.Equal(WorkingDir & "\Temp\Sun_Texture.png", Read(Main.SSE_GetSunTexture(0)))
        Main.SSE_SetSunTextureChange(0)
        ' With Override at 1, loading with SSE_SetSunTexture(1) reads the 3 by 3 image back from
        ' its saved path and leaves the change flag at 0.
        Override = 1
        Sun.MainSun.SunTexture = Nothing
        Main.SSE_SetSunTexture(1)
        Assert.Equal(3, Sun.MainSun.SunTexture.Width)
        Assert.Equal(0, Main.SSE_GetSunTextureChange())
    End Sub

    Private Function Read(ByVal address As UInt32) As String
        ' Widening to Long keeps the unsigned address from being read as a negative number.
        Return Marshal.PtrToStringAnsi(New IntPtr(CLng(address)))
    End Function
End Class
