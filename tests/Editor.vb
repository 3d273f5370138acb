''' <summary>
''' Starts the editor as the engine does, on a fresh working folder.
''' </summary>
Module Editor
    Sub Start()
        Main.SSE_StartMenu(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
    End Sub
End Module
