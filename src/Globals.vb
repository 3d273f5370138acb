''' <summary>
''' Holds the editor's shared state: the single Form1 instance, the Sun record with its planet
''' array, texture paths and change flags, the camera and file request flags, and the status bar.
''' Main's SSE_ functions read and write these fields, and SunType's image setters write Sun's paths
''' and flags.
''' </summary>
Module Globals
    Friend F1 As New Form1
    Friend Sun As SunData
    Structure SunData
        Dim MainSun As SunType
        Dim Planets() As PlanetType
        Dim SunTexture As String
        Dim SunBumpMap As String
        Dim SunAtmosphereTexture As String
        Dim PlanetCount As Integer
        Dim ChangeSurface As Integer
        Dim ChangeAtmosphere As Integer
        Dim ChangeBump As Integer
    End Structure
    Friend SunDefault As New SunType("Sun", 5000, 1, True, 1)
    Friend PlanetDefault As New PlanetType
    Friend CurrentPlanet As Integer = 0
    Friend x As Integer
    Friend WorkingDir As String
    Friend CameraUp, CameraLeft, CameraRight, CameraDown, CameraIn, CameraOut, ReAlign, Pause As Integer
    Friend StatusBar1 As New ProgressStatus
    Friend info As New StatusBarPanel
    Friend progress As New StatusBarPanel
    Friend FileName, ImportFileName As String
    Friend OpenFile, SaveFile, NewFile, ImportFile As Integer
    Friend Override As Integer
    Friend format As System.Drawing.Imaging.ImageFormat

    ''' <summary>
    ''' Both panels must be added before setProgressBar, because its setter styles Panels(1), the
    ''' progress panel, as owner-drawn so that ProgressStatus can lay its bar over it.
    ''' </summary>
    Friend Sub InitializeStatusBar()
        info.Text = "Ready"
        info.Width = 100
        progress.AutoSize = StatusBarPanelAutoSize.Spring

        With StatusBar1
            .Panels.Add(info)
            .Panels.Add(progress)
            .ShowPanels = True
            .setProgressBar = 1
            .progressBar.Minimum = 0
            .progressBar.Maximum = 100
        End With

        F1.Controls.Add(StatusBar1)
    End Sub
End Module
