''' <summary>
''' Exposes the editor state as shared SSE_ functions that pass strings as UInt32 buffer addresses
''' and flags as plain integers. Each getter or setter reads or writes a field of Globals.Sun, the
''' planet at CurrentPlanet, or a Globals flag; nothing here acts on those flags itself. String
''' getters all go through DBPStrings, which fills a buffer via the DBProCore.dll string routine.
''' SSE_StartMenu has to run first: it shows F1, reparents the viewport window into PictureBox1 and
''' sets WorkingDir, which the texture calls build their paths from.
''' </summary>
Public Class Main
    ''' <summary>
    ''' SSE_StartMenu passes Nothing as the class name, so only the window title is matched.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32.dll" _
    Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName As String, _
    ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' Makes one window the child of another; used to place the viewport inside PictureBox1.
    ''' </summary>
    Private Declare Function SetParent Lib "user32.dll" _
    (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    ''' <summary>
    ''' Viewport handle found in SSE_StartMenu; it is zero when no window with that title was found.
    ''' </summary>
    Private Shared DBPHandle As IntPtr
    ''' <summary>
    ''' Shared by every DBPStrings call, so each call overwrites the previous text.
    ''' </summary>
    Private Shared strFuncReturnValue As String
    ''' <summary>
    ''' Buffer address that CreateSingleString2 writes back through its ByRef argument; DBPStrings
    ''' returns it.
    ''' </summary>
    Private Shared g_uiReturnString As UInt32

    ''' <summary>
    ''' A Declare without a charset marshals the String as ANSI, and DBPStrings passes the string's
    ''' character count as ByteLen.
    ''' </summary>
    Public Declare Sub CopyMemory Lib "kernel32" Alias _
          "RtlMoveMemory" (ByVal pDst As UInt32, ByVal pSrc As String, _
                           ByVal ByteLen As UInt32)

    ''' <summary>
    ''' Both declarations bind the same export. This one passes the pointer by value, while
    ''' CreateSingleString2 passes it ByRef so the DLL can write a new address back. DBPStrings
    ''' calls only the ByRef form.
    ''' </summary>
    Public Declare Sub CreateSingleString Lib "DBProCore.dll" Alias _
          "?CreateSingleString@@YAXPAKK@Z" (ByVal pOldStr As UInt32, ByVal dSize As UInt32)

    Public Declare Sub CreateSingleString2 Lib "DBProCore.dll" Alias _
          "?CreateSingleString@@YAXPAKK@Z" (ByRef pOldStr As UInt32, ByVal dSize As UInt32)

    ''' <summary>
    ''' OldStr is the caller's previous string. The result is the new buffer address from
    ''' DBPStrings, as it is for every string getter here.
    ''' </summary>
    Public Shared Function SSE_GetSunName(ByVal OldStr As UInt32) As UInt32
        Return DBPStrings(OldStr, Sun.MainSun.SunName)
    End Function
    Public Shared Sub SSE_SetSunName(ByVal name As String)
        Sun.MainSun.SunName = name
    End Sub
    Public Shared Function SSE_GetSunSize() As Integer
        Return Sun.MainSun.SunSize
    End Function
    Public Shared Sub SSE_SetSunSize(ByVal size As Integer)
        Sun.MainSun.SunSize = size
    End Sub
    Public Shared Function SSE_GetSunGravity() As Single
        Return Sun.MainSun.SunGravity
    End Function
    Public Shared Sub SSE_SetSunGravity(ByVal gravity As Single)
        Sun.MainSun.SunGravity = gravity
    End Sub
    Public Shared Function SSE_GetSunRotationSpeed() As Single
        Return Sun.MainSun.RotationSpeed
    End Function
    Public Shared Sub SSE_SetSunRotationSpeed(ByVal speed As Single)
        Sun.MainSun.RotationSpeed = speed
    End Sub
    Public Shared Function SSE_GetSunAtmosphereRotationSpeed() As Single
        Return Sun.MainSun.AtmosphereRotationSpeed
    End Function
    Public Shared Sub SSE_SetSunAtmosphereRotationSpeed(ByVal speed As Single)
        Sun.MainSun.AtmosphereRotationSpeed = speed
    End Sub
    Public Shared Function SSE_GetSunTextureChange() As Integer
        Return Sun.ChangeSurface
    End Function
    Public Shared Sub SSE_SetSunTextureChange(ByVal val As Integer)
        Sun.ChangeSurface = val
    End Sub
    Public Shared Function SSE_GetSunTexture(ByVal OldStr As UInt32) As UInt32
        Return DBPStrings(OldStr, Sun.SunTexture)
    End Function
    ''' <summary>
    ''' Storing val in Override before the assignment means that a nonzero val makes the SunTexture
    ''' setter reload the image without saving the PNG or raising ChangeSurface. The setter then
    ''' resets Override to 0.
    ''' </summary>
    Public Shared Sub SSE_SetSunTexture(ByVal val As Integer)
        Override = val
        Sun.MainSun.SunTexture = Image.FromFile(WorkingDir & "\Temp\Sun_Texture.png")
    End Sub
    Public Shared Function SSE_GetSunBumpMapChange() As Integer
        Return Sun.ChangeBump
    End Function
    Public Shared Sub SSE_SetSunBumpMapChange(ByVal val As Integer)
        Sun.ChangeBump = val
    End Sub
    Public Shared Function SSE_GetSunBumpMap(ByVal OldStr As UInt32) As UInt32
        Return DBPStrings(OldStr, Sun.SunBumpMap)
    End Function
    ''' <summary>
    ''' Uses the same override-then-load sequence as SSE_SetSunTexture, for Sun_BumpMap.png and
    ''' ChangeBump.
    ''' </summary>
    Public Shared Sub SSE_SetSunBumpMap(ByVal val As Integer)
        Override = val
        Sun.MainSun.SunBumpMap = Image.FromFile(WorkingDir & "\Temp\Sun_BumpMap.png")
    End Sub
    Public Shared Function SSE_GetSunAtmosphereChange() As Integer
        Return Sun.ChangeAtmosphere
    End Function
    Public Shared Sub SSE_SetSunAtmosphereChange(ByVal val As Integer)
        Sun.ChangeAtmosphere = val
    End Sub
    Public Shared Function SSE_GetSunAtmosphere(ByVal OldStr As UInt32) As UInt32
        Return DBPStrings(OldStr, Sun.SunAtmosphereTexture)
    End Function
    ''' <summary>
    ''' Uses the same sequence again, for Sun_Atmosphere.png and ChangeAtmosphere.
    ''' </summary>
    Public Shared Sub SSE_SetSunAtmosphere(ByVal val As Integer)
        Override = val
        Sun.MainSun.AtmosphereTexture = Image.FromFile(WorkingDir & "\Temp\Sun_Atmosphere.png")
    End Sub
    ''' <summary>
    ''' Returns 0 or 1 for integer callers; SSE_SetSunAtmosphereOn treats any nonzero value as True.
    ''' </summary>
    Public Shared Function SSE_GetSunAtmosphereOn() As Integer
        If Sun.MainSun.Atmosphere = False Then
            Return 0
        Else
            Return 1
        End If
    End Function
    Public Shared Sub SSE_SetSunAtmosphereOn(ByVal val As Integer)
        If val = 0 Then
            Sun.MainSun.Atmosphere = False
        Else
            Sun.MainSun.Atmosphere = True
        End If
    End Sub
    Public Shared Function SSE_GetPlanetCount() As Integer
        Return Sun.PlanetCount
    End Function
    ''' <summary>
    ''' Rebuilds ComboBox1 as "Main Sun" followed by "Planet 1" through "Planet val", so val=3 gives
    ''' four items. With override 0, each of the first val slots of Sun.Planets gets a fresh
    ''' PlanetType, so the array must already hold at least val elements; any other override keeps
    ''' the existing planets. The loop counts with the Globals field x, so x is left at val+1
    ''' afterwards.
    ''' </summary>
    Public Shared Sub SSE_SetPlanetCount(ByVal val As Integer, ByVal override As Integer)
        F1.ComboBox1.Items.Clear()
        F1.ComboBox1.Items.Add("Main Sun")
        For x = 1 To val
            F1.ComboBox1.Items.Add("Planet " & x.ToString)
            If override = 0 Then Sun.Planets(x - 1) = New PlanetType
        Next
        F1.ComboBox1.SelectedIndex = 0
        Sun.PlanetCount = val
    End Sub
    ''' <summary>
    ''' Every planet accessor indexes Sun.Planets with CurrentPlanet, so SSE_SetCurrentPlanet must
    ''' select the planet first. The index is zero-based, while the combo items start at "Planet 1".
    ''' </summary>
    Public Shared Function SSE_GetPlanetBaseX() As Single
        Return Sun.Planets(CurrentPlanet).PlanetBaseX
    End Function
    Public Shared Sub SSE_SetPlanetBaseX(ByVal basex As Single)
        Sun.Planets(CurrentPlanet).PlanetBaseX = basex
    End Sub
    Public Shared Function SSE_GetPlanetBaseY() As Single
        Return Sun.Planets(CurrentPlanet).PlanetBaseY
    End Function
    Public Shared Sub SSE_SetPlanetBaseY(ByVal basey As Single)
        Sun.Planets(CurrentPlanet).PlanetBaseY = basey
    End Sub
    Public Shared Function SSE_GetPlanetBaseZ() As Single
        Return Sun.Planets(CurrentPlanet).PlanetBaseZ
    End Function
    Public Shared Sub SSE_SetPlanetBaseZ(ByVal basez As Single)
        Sun.Planets(CurrentPlanet).PlanetBaseZ = basez
    End Sub
    Public Shared Function SSE_GetPlanetElevation() As Single
        Return Sun.Planets(CurrentPlanet).PlanetElevation
    End Function
    Public Shared Sub SSE_SetPlanetElevation(ByVal elv As Single)
        Sun.Planets(CurrentPlanet).PlanetElevation = elv
    End Sub
    Public Shared Function SSE_GetPlanetOrbitSpeed() As Single
        Return Sun.Planets(CurrentPlanet).PlanetOrbitSpeed
    End Function
    Public Shared Sub SSE_SetPlanetOrbitSpeed(ByVal speed As Single)
        Sun.Planets(CurrentPlanet).PlanetOrbitSpeed = speed
    End Sub
    Public Shared Function SSE_GetPlanetRadiusX() As Integer
        Return Sun.Planets(CurrentPlanet).PlanetRadiusX
    End Function
    Public Shared Sub SSE_SetPlanetRadiusX(ByVal radius As Integer)
        Sun.Planets(CurrentPlanet).PlanetRadiusX = radius
    End Sub
    Public Shared Function SSE_GetPlanetRadiusZ() As Integer
        Return Sun.Planets(CurrentPlanet).PlanetRadiusZ
    End Function
    Public Shared Sub SSE_SetPlanetRadiusZ(ByVal radius As Integer)
        Sun.Planets(CurrentPlanet).PlanetRadiusZ = radius
    End Sub
    Public Shared Function SSE_GetPlanetStart() As Single
        Return Sun.Planets(CurrentPlanet).PlanetStart
    End Function
    ''' <summary>
    ''' PlanetType clamps this value to 0..360, so a getter can return something other than what was
    ''' set: 400 reads back as 360.
    ''' </summary>
    Public Shared Sub SSE_SetPlanetStart(ByVal start As Single)
        Sun.Planets(CurrentPlanet).PlanetStart = start
    End Sub
    Public Shared Function SSE_GetPlanetOrbitAngle() As Single
        Return Sun.Planets(CurrentPlanet).OrbitAngle
    End Function
    Public Shared Sub SSE_SetPlanetOrbitAngle(ByVal angle As Single)
        Sun.Planets(CurrentPlanet).OrbitAngle = angle
    End Sub
    Public Shared Function SSE_GetPlanetName(ByVal OldStr As UInt32) As UInt32
        Return DBPStrings(OldStr, Sun.Planets(CurrentPlanet).PlanetName)
    End Function
    Public Shared Sub SSE_SetPlanetName(ByVal name As String)
        Sun.Planets(CurrentPlanet).PlanetName = name
    End Sub
    Public Shared Function SSE_GetCurrentPlanet() As Integer
        Return CurrentPlanet
    End Function
    ''' <summary>
    ''' No range check is done here; later planet accessors need a value from 0 to PlanetCount-1.
    ''' </summary>
    Public Shared Sub SSE_SetCurrentPlanet(ByVal val As Integer)
        CurrentPlanet = val
    End Sub
    ''' <summary>
    ''' These getters only read; nothing in this class sets the camera flags.
    ''' </summary>
    Public Shared Function SSE_GetCameraUp() As Integer
        Return CameraUp
    End Function
    Public Shared Function SSE_GetCameraLeft() As Integer
        Return CameraLeft
    End Function
    Public Shared Function SSE_GetCameraRight() As Integer
        Return CameraRight
    End Function
    Public Shared Function SSE_GetCameraDown() As Integer
        Return CameraDown
    End Function
    Public Shared Function SSE_GetCameraZoomIn() As Integer
        Return CameraIn
    End Function
    Public Shared Function SSE_GetCameraZoomOut() As Integer
        Return CameraOut
    End Function
    Public Shared Sub SSE_SetScreenFPS(ByVal sFPS As Integer)
        F1.Label1.Text = "Screen FPS - " & sFPS.ToString
    End Sub
    Public Shared Sub SSE_SetPolyCount(ByVal pCount As Integer)
        F1.Label2.Text = "Polygon Count - " & pCount.ToString
    End Sub
    Public Shared Function SSE_GetOrbitReAlign() As Integer
        Return ReAlign
    End Function
    Public Shared Sub SSE_SetOrbitReAlign(ByVal val As Integer)
        ReAlign = val
    End Sub
    Public Shared Function SSE_GetOrbitPause() As Integer
        Return Pause
    End Function
    Public Shared Sub SSE_SetOrbitPause(ByVal val As Integer)
        Pause = val
    End Sub
    Public Shared Function SSE_GetSaveFile() As Integer
        Return SaveFile
    End Function
    Public Shared Sub SSE_SetSaveFile(ByVal val As Integer)
        SaveFile = val
    End Sub
    Public Shared Function SSE_GetOpenFile() As Integer
        Return OpenFile
    End Function
    Public Shared Sub SSE_SetOpenFile(ByVal val As Integer)
        OpenFile = val
    End Sub
    Public Shared Function SSE_GetImportFile() As Integer
        Return ImportFile
    End Function
    Public Shared Sub SSE_SetImportFile(ByVal val As Integer)
        ImportFile = val
    End Sub
    Public Shared Function SSE_GetNewFile() As Integer
        Return NewFile
    End Function
    Public Shared Sub SSE_SetNewFile(ByVal val As Integer)
        NewFile = val
    End Sub
    Public Shared Function SSE_GetFileName(ByVal OldStr As UInt32) As UInt32
        Return DBPStrings(OldStr, FileName)
    End Function
    Public Shared Function SSE_GetImportFileName(ByVal OldStr As UInt32) As UInt32
        Return DBPStrings(OldStr, ImportFileName)
    End Function
    Public Shared Sub SSE_SetStatusText(ByVal t As String)
        info.Text = t
    End Sub
    ''' <summary>
    ''' The value must lie between progressBar's Minimum and Maximum, which are 0..100 after
    ''' InitializeStatusBar or the bound from SSE_SetStatusMax. Outside that range,
    ''' ProgressBar.Value throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Shared Sub SSE_SetStatusProgress(ByVal p As Integer)
        StatusBar1.progressBar.Value = p
    End Sub
    Public Shared Sub SSE_SetStatusMax(ByVal m As Integer)
        StatusBar1.progressBar.Maximum = m
    End Sub
    ''' <summary>
    ''' Reports PictureBox1's size, the area the viewport window was parented into.
    ''' </summary>
    Public Shared Function SSE_GetWindowWidth() As Integer
        Return F1.PictureBox1.Width
    End Function
    Public Shared Function SSE_GetWindowHeight() As Integer
        Return F1.PictureBox1.Height
    End Function
    ''' <summary>
    ''' F1 is shown before its PictureBox1 handle is used as the new parent. WorkingDir\Temp is
    ''' created if it is absent, because the image setters and the SSE_SetSun texture calls save and
    ''' load their PNG files there.
    ''' </summary>
    Public Shared Sub SSE_StartMenu(ByVal Dir As String)
        F1.Show()
        DBPHandle = FindWindow(Nothing, "Solar System Viewport")
        SetParent(DBPHandle, F1.PictureBox1.Handle)
        WorkingDir = Dir
        If System.IO.Directory.Exists(WorkingDir & "\Temp") = False Then
            System.IO.Directory.CreateDirectory(WorkingDir & "\Temp")
        End If
    End Sub

    ''' <summary>
    ''' Appends Chr(0) so the copied bytes end in a terminator: "Sun" becomes 4 characters and a
    ''' 4-byte buffer. OldStr is first passed with size 0 inside a Try, so a failure there is
    ''' ignored. A buffer of Length bytes is then requested into g_uiReturnString, and the text is
    ''' copied into it.
    ''' </summary>
    Private Shared Function DBPStrings(ByVal OldStr As UInt32, ByVal strArg As String) As UInt32
        strFuncReturnValue = strArg & Chr(0)
        Try
            CreateSingleString2(OldStr, 0)
        Catch ex As Exception
        End Try
        CreateSingleString2(g_uiReturnString, strFuncReturnValue.Length)
        CopyMemory(g_uiReturnString, strFuncReturnValue, strFuncReturnValue.Length)
        Return g_uiReturnString
    End Function
End Class
