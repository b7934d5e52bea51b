<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The bus file that the stand-in adapter reads, and the message boxes that a test answers.
''' </summary>
Module Ui
    Private ReadOnly BusFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "ugsimple-tests-bus.txt")

    ''' <summary>Writes the bus, one line an instrument ("" for an empty bus); with no lines there is no adapter.</summary>
    Sub Bus(ParamArray lines() As String)
        Environment.SetEnvironmentVariable("UGSIMPLE_BUS", BusFile)
        If lines.Length = 0 Then IO.File.Delete(BusFile) Else IO.File.WriteAllLines(BusFile, lines)
    End Sub

    ''' <summary>
    ''' Runs action on a thread of its own, as a program's would be, while a timer answers each
    ''' message box it shows with the next of answers (OK once they run out); returns the boxes' texts.
    ''' </summary>
    Function Answering(action As Action, ParamArray answers() As String) As List(Of String)
        Dim texts As New List(Of String), seen As New HashSet(Of Form), queue As New Queue(Of String)(answers)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Using timer As New Timer With {.Interval = 50}
                    AddHandler timer.Tick,
                        Sub()
                            For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso seen.Add(f)).ToList()
                                texts.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                Dim answer = If(queue.Count > 0, queue.Dequeue(), "OK")
                                Dim buttons = box.Controls.OfType(Of Button)()
                                Dim button = If(buttons.FirstOrDefault(Function(b) b.Text = answer), buttons.Last())
                                button.PerformClick()
                            Next
                        End Sub
                    timer.Start()
                    Try
                        action()
                    Catch e As Exception
                        failure = e
                    End Try
                End Using
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Return texts
    End Function

    ''' <summary>Types text into box, a character at a time, as from the keyboard.</summary>
    Sub Type(box As TextBox, text As String)
        Dim wndProc = GetType(TextBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each c In text
            wndProc.Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
        Next
    End Sub
End Module
