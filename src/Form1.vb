''' <summary>
''' The editor window. The engine's render window is embedded in PictureBox1, the selector and
''' property grid edit the sun and planets, and the buttons and File menu raise the flags in
''' Globals that the engine polls through Main.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeStatusBar()
        Sun.MainSun = SunDefault
        ' SSE_SetPlanetCount does not resize Planets, so it gets room for 100 planets here.
        ReDim Sun.Planets(99)
        Main.SSE_SetPlanetCount(0, 0)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Entry 0 is the sun and entry k is Planets(k - 1). Items.Clear() raises this with -1.
        If ComboBox1.SelectedIndex = 0 Then
            PropertyGrid1.SelectedObject = Sun.MainSun
        ElseIf ComboBox1.SelectedIndex > 0 Then
            CurrentPlanet = ComboBox1.SelectedIndex - 1
            PropertyGrid1.SelectedObject = Sun.Planets(CurrentPlanet)
        End If
    End Sub

    Private Sub CameraButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UpButton.MouseDown, LeftButton.MouseDown, RightButton.MouseDown, DownButton.MouseDown, ZoomInButton.MouseDown, ZoomOutButton.MouseDown
        SetCamera(sender, 1)
    End Sub

    Private Sub CameraButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UpButton.MouseUp, LeftButton.MouseUp, RightButton.MouseUp, DownButton.MouseUp, ZoomInButton.MouseUp, ZoomOutButton.MouseUp
        SetCamera(sender, 0)
    End Sub

    ''' <summary>
    ''' A camera flag is 1 while its button is held down and 0 once it is released.
    ''' </summary>
    Private Sub SetCamera(ByVal button As Object, ByVal val As Integer)
        If button Is UpButton Then CameraUp = val
        If button Is LeftButton Then CameraLeft = val
        If button Is RightButton Then CameraRight = val
        If button Is DownButton Then CameraDown = val
        If button Is ZoomInButton Then CameraIn = val
        If button Is ZoomOutButton Then CameraOut = val
    End Sub

    Private Sub RealignButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RealignButton.Click
        ' The engine sets it back with SSE_SetOrbitReAlign(0).
        ReAlign = 1
    End Sub

    Private Sub PauseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseButton.Click
        If Pause = 0 Then
            Pause = 1
        Else
            Pause = 0
        End If
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        NewFile = 1
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            FileName = OpenFileDialog1.FileName
            OpenFile = 1
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            FileName = SaveFileDialog1.FileName
            SaveFile = 1
        End If
    End Sub

    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ImportFileName = OpenFileDialog1.FileName
            ImportFile = 1
        End If
    End Sub
End Class
