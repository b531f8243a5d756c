''' <summary>
''' Starts Form1 and picks the start-up dialog's last list entry, which means no port. It then
''' checks the red "COMなし" port label and the 720×540 size, and Dispose closes every window.
''' </summary>
Public Class StartTests
    Implements IDisposable

    <Fact>
    Public Sub StartWithoutPortShowsRedNoComLabel()
        Dim form = StartForm1()
        Run(Sub()
                Assert.Equal("COMなし", form.Label_PortName.Text)
                Assert.Equal(Color.Red, form.Label_PortName.BackColor)
                Assert.Equal(New Size(720, 540), form.Size)
            End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
