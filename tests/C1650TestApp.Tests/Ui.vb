Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One thread runs the windows of the tests, as the program's own thread would, and in between the
''' program's own start when StartProgram hands it over; tests hand it work, wait for what a window
''' shows, and use the windows with real X input (xdotool).
''' </summary>
Friend Module Ui
    Const Click As String = "mousedown 1 sleep 0.3 mouseup 1"
    Private ReadOnly programRuns As New Collections.Concurrent.ConcurrentQueue(Of Action)
    Private ReadOnly host As Form = StartHost(programRuns)

    ''' <summary>
    ''' Starts the window thread, which runs the runs queued between its loops, and gives its host, the
    ''' form the tests hand work to. One thread only: under Mono the BackgroundWorker events of every
    ''' thread run on the first that made a window.
    ''' </summary>
    Private Function StartHost(runs As Collections.Concurrent.ConcurrentQueue(Of Action)) As Form
        Dim made As Form = Nothing
        Dim ready As New ManualResetEventSlim()
        Dim t As New Thread(Sub()
                                made = New Form()
                                Dim h = made.Handle
                                ready.Set()
                                Dim run As Action = Nothing
                                Do
                                    ' Under Mono a run that ends takes the context the workers report through.
                                    SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                    Application.Run()
                                    If runs.TryDequeue(run) Then run()
                                Loop
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.Wait()
        Return made
    End Function

    ''' <summary>
    ''' Ends the tests' loop and runs the program's own start, My.MyApplication, on the window thread
    ''' in its place, as its main thread would. Gives what is set when the run ends.
    ''' </summary>
    Function StartProgram() As ManualResetEventSlim
        Dim ended As New ManualResetEventSlim()
        programRuns.Enqueue(Sub()
                                Call New C1650TestApp.My.MyApplication().Run({})
                                ended.Set()
                            End Sub)
        Post(AddressOf Application.ExitThread)
        Return ended
    End Function

    Function Run(Of T)(f As Func(Of T)) As T
        Return host.Invoke(f)
    End Function

    Sub Run(a As Action)
        host.Invoke(a)
    End Sub

    Sub Post(a As Action)
        host.BeginInvoke(a)
    End Sub

    ''' <summary>Waits until f, run on the window thread, gives something other than Nothing or False.</summary>
    Function WaitFor(Of T)(f As Func(Of T), Optional seconds As Integer = 15, <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional line As Integer = 0) As T
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do
            Dim r As T = Run(f)
            If r IsNot Nothing AndAlso Not r.Equals(False) Then Return r
            If DateTime.Now > limit Then Throw New TimeoutException($"the window never showed it ({IO.Path.GetFileName(file)} line {line})")
            Thread.Sleep(50)
        Loop
    End Function

    Function OpenForm(Of T As Form)() As T
        Return WaitFor(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible))
    End Function

    ''' <summary>
    ''' Shows Form1, or calls the start given, and answers its start-up dialog with the port named
    ''' (Nothing: the last entry of the list, no port).
    ''' </summary>
    Function StartForm1(Optional port As String = Nothing, Optional start As Action = Nothing) As Form1
        If start Is Nothing Then Post(Sub() Call New Form1().Show()) Else start()
        AnswerStartupDialog(port)
        Dim form = OpenForm(Of Form1)()
        ' The start-up fixes the window's size last.
        WaitFor(Function() form.MaximumSize = New Size(720, 540))
        Return form
    End Function

    Sub AnswerStartupDialog(port As String)
        Dim dlg = OpenForm(Of StartupDialog)()
        Run(Sub()
                dlg.ComboBox1.SelectedIndex = If(port Is Nothing, dlg.ComboBox1.Items.Count - 1, dlg.ComboBox1.Items.IndexOf(port))
                dlg.Button_ComSet.PerformClick()
            End Sub)
        WaitFor(Function() Not dlg.Visible)
    End Sub

    ''' <summary>A visible window of one of Mono's own dialog classes, by its class name.</summary>
    Function OpenFormNamed(typeName As String) As Form
        Return WaitFor(Function() Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = typeName))
    End Function

    Function NewTempPath(extension As String) As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
    End Function

    ''' <summary>Presses the button, types the path into Mono's open or save dialog it shows and accepts it.</summary>
    Sub ChooseFile(button As Button, path As String)
        Post(Sub() button.PerformClick())
        Dim dlg = OpenFormNamed("DialogForm")
        Run(Sub()
                dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = path
                CType(dlg.AcceptButton, Button).PerformClick()
            End Sub)
        WaitFor(Function() Not dlg.Visible)
    End Sub

    ''' <summary>Answers the message box the program shows, and gives its text.</summary>
    Function AnswerMessageBox(Optional result As DialogResult = DialogResult.OK) As String
        Dim box = OpenFormNamed("MessageBoxForm")
        Return Run(Function()
                       box.DialogResult = result
                       Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                   End Function)
    End Function

    ''' <summary>
    ''' Raises an event of a control that the window keeps hidden ("OnClick", "OnDragDrop", …), as
    ''' input would: without waiting, since its handler may show a modal dialog.
    ''' </summary>
    Sub Raise(c As Control, onEvent As String, e As EventArgs)
        Post(Sub() GetType(Control).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e}))
    End Sub

    ''' <summary>
    ''' Real X input on the middle of the control: a click held for 0.3 s as a person's (a quicker
    ''' one can end inside a handler that waits for the port), "mousedown 1", ….
    ''' </summary>
    Sub ClickAt(c As Control, Optional action As String = Click)
        Dim p As Point = Run(Function() c.PointToScreen(New Point(c.Width \ 2, c.Height \ 2)))
        Xdo($"mousemove {p.X} {p.Y} {action}")
    End Sub

    Sub ClickTab(tabs As TabControl, page As TabPage)
        Dim r As Rectangle = Run(Function() tabs.RectangleToScreen(tabs.GetTabRect(tabs.TabPages.IndexOf(page))))
        Xdo($"mousemove {r.X + r.Width \ 2} {r.Y + r.Height \ 2} {Click}")
        WaitFor(Function() tabs.SelectedTab Is page)
    End Sub

    Sub Xdo(args As String)
        Using p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Thread.Sleep(100)
    End Sub

    ''' <summary>
    ''' Clicks into the box and waits, as a person would, until it has the focus and the handlers
    ''' of the box it left (which may wait for the port) are done.
    ''' </summary>
    Sub ClickInto(box As Control)
        ClickAt(box)
        WaitFor(Function() box.Focused)
        Thread.Sleep(500)
    End Sub

    ''' <summary>Clicks into the box, puts the text in and presses the key, if one is given.</summary>
    Sub EnterText(box As TextBox, text As String, Optional key As String = Nothing)
        ClickInto(box)
        Run(Sub() box.Text = text)
        If key IsNot Nothing Then Xdo("key " & key)
    End Sub

    ''' <summary>Closes the windows newest first, one at a time, so that each modal loop can end.</summary>
    Sub CloseAll()
        For i = 1 To 20
            Dim f = Run(Function() Application.OpenForms.OfType(Of Form)().LastOrDefault(Function(o) o IsNot host))
            If f Is Nothing Then Exit For
            Run(Sub() f.Close())
            Thread.Sleep(200)
        Next
    End Sub
End Module
