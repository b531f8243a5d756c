Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One thread runs every window of the tests, as the program's own thread would; tests hand it
''' work and wait for what a window shows.
''' </summary>
Friend Module Ui
    Private ReadOnly host As Form = StartHost()

    Private Function StartHost() As Form
        Dim made As Form = Nothing
        Dim ready As New ManualResetEventSlim()
        Dim t As New Thread(Sub()
                                made = New Form()
                                Dim h = made.Handle
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.Wait()
        Return made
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
    Function WaitFor(Of T)(f As Func(Of T), Optional seconds As Integer = 15) As T
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do
            Dim r As T = Run(f)
            If r IsNot Nothing AndAlso Not r.Equals(False) Then Return r
            If DateTime.Now > limit Then Throw New TimeoutException("the window never showed it")
            Thread.Sleep(50)
        Loop
    End Function

    Function OpenForm(Of T As Form)() As T
        Return WaitFor(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible))
    End Function

    ''' <summary>
    ''' Shows Form1 and answers its start-up dialog with the port entry at portIndex (-1: the last
    ''' entry, no port).
    ''' </summary>
    Function StartForm1(Optional portIndex As Integer = -1, Optional setup As Action(Of StartupDialog) = Nothing) As Form1
        Dim form As Form1 = Run(Function() New Form1())
        Post(Sub() form.Show())
        Dim dlg = OpenForm(Of StartupDialog)()
        Run(Sub()
                dlg.ComboBox1.SelectedIndex = If(portIndex < 0, dlg.ComboBox1.Items.Count - 1, portIndex)
                If setup IsNot Nothing Then setup(dlg)
                dlg.Button_ComSet.PerformClick()
            End Sub)
        WaitFor(Function() form.Visible AndAlso Not dlg.Visible)
        Return form
    End Function

    Sub CloseAll()
        Run(Sub()
                For Each f In Application.OpenForms.OfType(Of Form)().Reverse().ToList()
                    f.Close()
                Next
            End Sub)
    End Sub
End Module
