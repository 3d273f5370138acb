''' <summary>
''' Shows the editor as SSE_StartMenu does, with WorkingDir on a fresh folder that holds a Temp.
''' </summary>
Module Editor
    Sub Start()
        F1.Show()
        WorkingDir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(WorkingDir & "\Temp")
    End Sub
End Module
