Imports System.Threading
Imports C1650Controller

''' <summary>The main window's jobs against the stand-in controller over the stand-in serial line.</summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance of the class for each test and disposes it afterwards, so each
    ''' test gets its own controller on the device named by C1650_DEVICE.
    ''' </summary>
    Private ReadOnly controller As New Controller(Environment.GetEnvironmentVariable("C1650_DEVICE"))
    Private form As Form1

    Private Sub Connect()
        ' The port picked in the start-up dialog must be one of the dialog's list entries, because
        ' AnswerStartupDialog selects it by IndexOf.
        form = StartForm1("/dev/ttyUSB0")
        WaitUntilPolling()
    End Sub

    ''' <summary>The start-up sequence has read the parameters and handed the controls back.</summary>
    Private Sub WaitUntilPolling()
        ' Start-up counts as done only when the drive-pulse box shows the controller's long at D0
        ' and the start button is enabled again. Either one on its own can appear before the
        ' other.
        WaitFor(Function() form.TextBox_DrivePulse.Text = controller.GetLong(0).ToString() AndAlso form.Button_StartDrivePulse.Enabled)
    End Sub

    <Fact>
    Public Sub ConnectChecksTheNameReadsTheParametersAndFollowsTheController()
        ' With D56 at &H5858 the start-up does not go on to read the parameters. The fixed 1.5 s
        ' wait shows that the drive-pulse box is still "0".
        controller.D(56) = &H5858
        form = StartForm1("/dev/ttyUSB0")
        Thread.Sleep(1500)
        Run(Sub() Assert.Equal("0", form.TextBox_DrivePulse.Text))
        ' Once D56 holds &H4331, the same start-up continues without a reconnect, and the
        ' parameter boxes fill with the controller's values.
        controller.D(56) = &H4331
        WaitUntilPolling()
        Run(Sub()
                Assert.Equal("1000", form.TextBox_DrivePulse.Text)
                Assert.Equal("100", form.TextBox_WaitTime.Text)
                Assert.Equal("5000", form.TextBox_IoParaPulse3.Text)
                Assert.Equal("100", form.TextBox_IoParaRate.Text)
            End Sub)
        ' The position, speed and cycle longs at D64, D66 and D68 change only on the controller.
        ' Polling must carry them into the three "Now" boxes, and M39 with M24 must carry them
        ' into the START lamp.
        controller.SetLong(64, -5)
        controller.SetLong(66, 1234)
        controller.SetLong(68, 7)
        controller.M(39) = True
        controller.M(24) = True
        WaitFor(Function() form.TextBox_NowPos.Text = "-5" AndAlso form.TextBox_NowSpd.Text = "1234" AndAlso form.TextBox_NowCycle.Text = "7" AndAlso form.Button_IN_START_LED.BackColor = Color.Lime)

        ' With the start mode "set", a restart (the reboot lamp M63) writes the window's values back.
        Run(Sub() form.RadioButton_StartMode_ParaSet.Checked = True)
        ' D16 is first set to 777 and M15 then restarts the controller. The wait passes only when
        ' the window has written its own 1000 back into the long at D16, the value the CSV test
        ' reads as Pr10.
        controller.SetLong(16, 777)
        controller.M(15) = True
        WaitFor(Function() controller.GetLong(16) = 1000)
    End Sub

    <Fact>
    Public Sub DriveParameterReachesTheControllerAndABadEntryIsPutBack()
        Connect()
        ' Return writes the drive pulse at once. For DriveSpeedH, leaving the box by clicking
        ' elsewhere writes the long at D2.
        EnterText(form.TextBox_DrivePulse, "2500", "Return")
        WaitFor(Function() controller.GetLong(0) = 2500)
        EnterText(form.TextBox_DriveSpeedH, "3000")
        ClickInto(form.TextBox_DriveSpeedL)
        WaitFor(Function() controller.GetLong(2) = 3000)
        ' A "0" in DriveSpeedL is refused, and the box is put back to the controller's 200.
        EnterText(form.TextBox_DriveSpeedL, "0", "Return")
        WaitFor(Function() form.TextBox_DriveSpeedL.Text = "200")
        ClickInto(form.TextBox_DriveRate)
        ' Leaving the box after the refused entry must not write it. The fixed wait shows the long
        ' at D4 still at 200.
        Thread.Sleep(1000)
        Assert.Equal(200, controller.GetLong(4))
    End Sub

    <Fact>
    Public Sub HeldDriveButtonSetsItsBitUntilReleasedAndTheMoveShows()
        Connect()
        ' Only the mouse button is pressed here, so the drive bit must stay set for as long as it
        ' is held. The release follows a second later through Xdo.
        ClickAt(form.Button_StartDrivePulse, "mousedown 1")
        WaitFor(Function() form.Button_StartDrivePulse.BackColor = Color.Lime)
        Thread.Sleep(1000)
        Assert.True(controller.M(0))
        Xdo("mouseup 1")
        WaitFor(Function() Not controller.M(0) AndAlso form.Button_StartDrivePulse.BackColor = Color.Transparent)
        ' After the release the controller runs the move. The position reaches the 1000 drive
        ' pulses read at start-up, and the operation counter reaches 1.
        WaitFor(Function() form.TextBox_NowPos.Text = "1000" AndAlso form.TextBox_OpCounter.Text = "1")
    End Sub

    <Fact>
    Public Sub ButtonsOfBothTabsSetTheirBitWhileHeld()
        Connect()
        ' The drive-stop button is on the first tab. The external-input button and its bit M16 are
        ' reached only after switching to TabPage2.
        HoldAndRelease(form.Button_DriveStop, 6)
        ClickTab(form.TabControl1, form.TabPage2)
        HoldAndRelease(form.Button_ExtIn_Idx1, 16)
    End Sub

    ''' <summary>
    ''' Checks that the bit stays set through a full second of holding, not just for an instant, and
    ''' that it clears on release.
    ''' </summary>
    Private Sub HoldAndRelease(button As Button, bit As Integer)
        ClickAt(button, "mousedown 1")
        WaitFor(Function() controller.M(bit))
        Thread.Sleep(1000)
        Assert.True(controller.M(bit))
        Xdo("mouseup 1")
        WaitFor(Function() Not controller.M(bit))
    End Sub

    <Fact>
    Public Sub ParameterBoxesOfBothTabsReachTheControllerAndBadEntriesArePutBack()
        Connect()
        ' The wait-time box writes D9 and the second-tab speed box writes D22. In each case the
        ' other box named is the one clicked to leave it.
        EnterLeaveAndBadEntry(form.TextBox_WaitTime, 9, form.TextBox_Repeat)
        ClickTab(form.TabControl1, form.TabPage2)
        EnterLeaveAndBadEntry(form.TextBox_IoParaSpeedH2, 22, form.TextBox_IoParaPulse2)
    End Sub

    Private Sub EnterLeaveAndBadEntry(box As TextBox, device As Integer, other As TextBox)
        ' The controller's current word is the value a refused entry must be put back to, both in
        ' the box and on the controller.
        Dim before = controller.D(device)
        EnterText(box, "0", "Return")
        WaitFor(Function() box.Text = before.ToString())
        ClickInto(other)
        Thread.Sleep(1000)
        Assert.Equal(before, controller.D(device))
        ' Accepted entries are written both on Return (300) and on leaving the box (400).
        EnterText(box, "300", "Return")
        WaitFor(Function() controller.D(device) = 300)
        EnterText(box, "400")
        ClickInto(other)
        WaitFor(Function() controller.D(device) = 400)
    End Sub

    <Fact>
    Public Sub DriveInfoShowsTrapezoidAndTriangleMoves()
        Connect()
        ' A long of 2000 pulses at D0 gives a trapezoid move, and 100 pulses gives a triangle move
        ' with a lower top speed. The window recomputes these figures from polled values without
        ' any input.
        controller.SetLong(0, 2000)
        WaitFor(Function() form.Label_InfoTriangle.Text = "＜台形駆動＞" AndAlso form.TextBox_MaxSpd.Text = "2000.0" AndAlso form.TextBox_AccTime.Text = "0.180000" AndAlso form.TextBox_MovTime.Text = "1.162000" AndAlso form.TextBox_AccPls.Text = "198.0")
        controller.SetLong(0, 100)
        WaitFor(Function() form.Label_InfoTriangle.Text = "＜三角駆動＞" AndAlso form.TextBox_MaxSpd.Text = "1019.8" AndAlso form.TextBox_AccTime.Text = "0.081980")

        ' Switches 3 and 4 (read at a restart) double the ramps: 600 pulses stay a triangle.
        controller.D(62) = &HC
        ' D62 is read only at a restart, so M15 triggers one before the switch-4 label can change.
        controller.M(15) = True
        WaitFor(Function() form.Label_DispSetupSW4.Text = "4) [0.025ms/kpps]")
        controller.SetLong(0, 600)
        WaitFor(Function() form.Label_InfoTriangle.Text = "＜三角駆動＞" AndAlso form.TextBox_MaxSpd.Text = "1743.6" AndAlso form.TextBox_AccTime.Text = "0.308712")
    End Sub

    <Fact>
    Public Sub OptionCheckBoxSetsAndClearsItsBit()
        Connect()
        ' Each real click flips the check box, and the bit follows it both on and off.
        ClickAt(form.CheckBox_M31)
        WaitFor(Function() controller.M(31))
        ClickAt(form.CheckBox_M31)
        WaitFor(Function() Not controller.M(31))
    End Sub

    <Fact>
    Public Sub CsvSaveWritesPr10ToPr20AndLoadWritesTheEditedValues()
        Connect()
        ClickTab(form.TabControl1, form.TabPage2)
        ' The CSV files are written and read in Shift-JIS, so the test must use the same encoding
        ' to edit them.
        Dim path = NewTempPath(".csv")
        Dim sjis = Text.Encoding.GetEncoding("shift_jis")
        ChooseFile(form.Button_IoParaWriteCsvFile, path)
        WaitFor(Function() IO.File.Exists(path))
        Dim lines = IO.File.ReadAllLines(path, sjis)
        ' The file holds two header lines and then one row each for Pr10 to Pr20. That places Pr10
        ' at index 2 and Pr20 at index 12.
        Assert.Equal(13, lines.Length)
        Assert.StartsWith("Pr10,", lines(2))
        Assert.EndsWith(",1000", lines(2))
        Assert.StartsWith("Pr20,", lines(12))
        Assert.EndsWith(",100", lines(12))

        lines(2) = "Pr10,edited,4321"
        lines(12) = "Pr20,edited,2000"
        IO.File.WriteAllLines(path, lines, sjis)
        ' After loading, Pr10's 4321 reaches the long at D16. The Pr20 row edited to 2000 leaves
        ' both the rate box and D36 at 100.
        ChooseFile(form.Button_IoParaReadCsvFile, path)
        WaitFor(Function() controller.GetLong(16) = 4321)
        Run(Sub() Assert.Equal("100", form.TextBox_IoParaRate.Text))
        Assert.Equal(100, controller.D(36))
    End Sub

    <Fact>
    Public Sub PortLabelDoubleClickPausesAndASecondOneAsksForThePortAgain()
        Connect()
        ' The double click is sent as two xdotool clicks 100 ms apart. The first one closes the
        ' port and stops polling, so a speed set on the controller does not show.
        ClickAt(form.Label_PortName, "click --repeat 2 --delay 100 1")
        WaitFor(Function() Not form.SerialPort1.IsOpen AndAlso form.Label_PortName.BackColor = Color.Transparent)
        controller.SetLong(66, 55)
        Thread.Sleep(1000)
        Run(Sub() Assert.NotEqual("55", form.TextBox_NowSpd.Text))
        ' A second double click brings back the start-up dialog. Picking the port again reopens
        ' it, and the new speed then shows.
        ClickAt(form.Label_PortName, "click --repeat 2 --delay 100 1")
        AnswerStartupDialog("/dev/ttyUSB0")
        WaitFor(Function() form.TextBox_NowSpd.Text = "55" AndAlso form.Label_PortName.BackColor = Color.Lime)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The windows are closed before the controller is disposed, so no window is left open into
        ' the next test.
        CloseAll()
        controller.Dispose()
    End Sub
End Class
