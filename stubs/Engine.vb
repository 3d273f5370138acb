''' <summary>
''' Stand-in for the engine and its renderer, which are not to be had here. It shows a black render
''' window titled "Solar System Viewport", starts the editor on the folder given as its argument,
''' and until the editor is closed runs each line typed on standard input as a call of a shared
''' SSE_ function of Main: the name, then the arguments separated by spaces, the last one taking the
''' rest of the line. It prints what the function returns, and for a string address the string.
''' </summary>
Module Engine
    Private ReadOnly Lines As New Collections.Concurrent.ConcurrentQueue(Of String)

    Sub Main(ByVal args As String())
        Dim viewport As New Form With {.Text = "Solar System Viewport", .BackColor = Color.Black,
                                       .FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual}
        viewport.Show()
        Application.DoEvents()
        SSEditor.Main.SSE_StartMenu(args(0))
        viewport.Size = New Size(SSEditor.Main.SSE_GetWindowWidth(), SSEditor.Main.SSE_GetWindowHeight())
        Dim editor As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f IsNot viewport)

        Dim reader As New Threading.Thread(Sub()
                                                Dim line As String = Console.ReadLine()
                                                Do Until line Is Nothing
                                                    Lines.Enqueue(line)
                                                    line = Console.ReadLine()
                                                Loop
                                            End Sub) With {.IsBackground = True}
        reader.Start()
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim line As String = Nothing
                                  Do While Lines.TryDequeue(line)
                                      RunLine(line)
                                  Loop
                              End Sub
        poll.Start()
        Application.Run(editor)
    End Sub

    Private Sub RunLine(ByVal line As String)
        Try
            Dim name As String = line.Split(" "c)(0)
            Dim method As MethodInfo = GetType(SSEditor.Main).GetMethod(name, BindingFlags.Public Or BindingFlags.Static)
            If method Is Nothing OrElse Not name.StartsWith("SSE_") Then Throw New MissingMethodException("Main has no function " & name)
            Dim params As ParameterInfo() = method.GetParameters()
            Dim parts As String() = line.Split(New Char() {" "c}, params.Length + 1)
            If parts.Length <> params.Length + 1 Then Throw New ArgumentException(name & " takes " & params.Length & " arguments")
            Dim values As Object() = params.Select(Function(p, i) Convert.ChangeType(parts(i + 1), p.ParameterType, CultureInfo.InvariantCulture)).ToArray()
            Dim result As Object = method.Invoke(Nothing, values)
            If TypeOf result Is UInt32 Then
                Console.WriteLine(Marshal.PtrToStringAnsi(New IntPtr(CLng(result))))
            ElseIf result IsNot Nothing Then
                Console.WriteLine(result)
            End If
        Catch ex As TargetInvocationException
            Console.WriteLine(ex.InnerException.Message)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub
End Module
