Imports System.Threading
Imports C1650Controller

''' <summary>The maintenance dialog's jobs against the stand-in controller in maintenance mode.</summary>
Public Class MaintenanceTests
    Implements IDisposable

    ''' <summary>
    ''' The controller starts in maintenance mode, so the main protocol gets no answer from it
    ''' during start-up.
    ''' </summary>
    Private ReadOnly controller As New Controller(Environment.GetEnvironmentVariable("C1650_DEVICE")) With {.Maintenance = True}
    Private form As Form1
    Private dialog As TornenexOperatingDialog

    ''' <summary>The main protocol gets no answer, polling tries the maintenance one and opens the dialog.</summary>
    Private Sub OpenMaintenance(Optional start As Action = Nothing)
        ' A start action given by the caller replaces the plain Form1.Show, which lets a test run
        ' the program's own start instead.
        form = StartForm1("/dev/ttyUSB0", start)
        dialog = OpenForm(Of TornenexOperatingDialog)()
        ' The dialog counts as ready only once its identification answer shows the version text.
        WaitFor(Function() dialog.TextBox_Rsp04h_2.Text = "C1650 Ver 2.00")
    End Sub

    Private Sub WaitUntilMainProtocol()
        ' Leaving maintenance mode shows up twice: the dialog is hidden and the controller's
        ' Maintenance flag is false. After that, the main window's normal start-up checks must
        ' pass again.
        WaitFor(Function() Not dialog.Visible AndAlso Not controller.Maintenance)
        WaitFor(Function() form.TextBox_DrivePulse.Text = controller.GetLong(0).ToString() AndAlso form.Button_StartDrivePulse.Enabled)
    End Sub

    <Fact>
    Public Sub PollingFindsTheMaintenanceProtocolAndTheDialogFollowsTheStatus()
        ' D62 = &H5 sets bits 0 and 2, which the dialog shows as switches 1 and 3. The main-window
        ' lamp, position and counter are also fed from these maintenance replies.
        controller.D(62) = &H5
        controller.M(64) = True
        controller.SetLong(64, 1234)
        controller.SetLong(70, 9)
        OpenMaintenance()
        WaitFor(Function() dialog.TextBox_RspDipSW.Text = "81" AndAlso dialog.TextBox_Rsp47h.Text = "05" AndAlso
                    dialog.Label_DispSetupSW1.Text = "パルス/方向指定" AndAlso dialog.Label_DispSetupSW3.Text = "Ｓ字加減速" AndAlso
                    dialog.TextBox_Rsp02h.Text = "02" AndAlso form.Button_IN_START_LED.BackColor = Color.Lime AndAlso
                    dialog.TextBox_DriveStatus.Text = "80" AndAlso form.TextBox_NowPos.Text = "1234" AndAlso
                    dialog.TextBox_FpgaVer.Text = "0102" AndAlso dialog.TextBox_OpCounter.Text = "9" AndAlso
                    dialog.TextBox_TimDriveBusy.Text = "250.00" AndAlso dialog.TextBox_TimDriveDwn.Text = "60.00")
        ' Polling in maintenance mode still updates the main window's speed box.
        controller.SetLong(66, 77)
        WaitFor(Function() form.TextBox_NowSpd.Text = "77")
    End Sub

    <Fact>
    Public Sub DialogCommandsReachTheControllerAndRebootReturnsToTheMainProtocol()
        OpenMaintenance()
        ClickAt(dialog.Button_Cmd05h)
        WaitFor(Function() dialog.TextBox_Rsp05h.Text = "0002h" & vbCrLf & "0000h" & vbCrLf & "0081h")
        controller.SetLong(64, -2)
        ClickAt(dialog.Button_CmdEAh)
        ' The long of -2 at D64 is shown as its 32-bit two's-complement hex.
        WaitFor(Function() dialog.TextBox_RspEAh.Text = "0xFFFFFFFE")
        ' The box is emptied first, so the wait below can pass only on a fresh 04h answer.
        Run(Sub() dialog.TextBox_Rsp04h.Text = "")
        ClickAt(dialog.Button_Cmd04h)
        WaitFor(Function() dialog.TextBox_Rsp04h.Text = "STAND-IN" & vbCrLf & "C1650" & vbCrLf & "MIDANO" & vbCrLf & "Ver 2.00")
        ' Raise is used where the button is hidden from real input, and it does not wait, in case
        ' the handler blocks. The frame texts show a length first and a sum last, as in
        ' 04,00,0F,13, where 04+00+0F = 13.
        Raise(dialog.Button_Cmd0Fh, "OnClick", EventArgs.Empty)
        WaitFor(Function() dialog.TextBox_StrTornenexCmd.Text = "04,00,0F,13" AndAlso dialog.TextBox_StrTornenexAns.Text = "04,00,00,04")

        ' Out-of-range entries are corrected on leaving their box.
        EnterText(dialog.TextBox_Cmd85h, "0")
        ' Both entries are out of range and are corrected only on leaving the box: 0 becomes 1 and
        ' 300 becomes 255. The 85h command then sends the corrected 1.
        EnterText(dialog.TextBox_Cmd86h, "300")
        ClickInto(dialog.TextBox_Cmd86h_2)
        Run(Sub()
                Assert.Equal("1", dialog.TextBox_Cmd85h.Text)
                Assert.Equal("255", dialog.TextBox_Cmd86h.Text)
            End Sub)
        ClickAt(dialog.Button_Cmd85h)
        WaitFor(Function() controller.PulseWidth = 1)

        ' The OP value is edited as a high and a low part, then sent with the OP function.
        Run(Sub() dialog.TextBox_Cmd86h_2.Text = "5000")
        ' The split dialog shows 5000 as 1 × 4096 + 904. Raising the high part to 2 gives 2 × 4096
        ' + 904 = 9096.
        Raise(dialog.TextBox_Cmd86h_2, "OnDoubleClick", EventArgs.Empty)
        Dim split = OpenForm(Of Dialog_SplitTextbox)()
        Run(Sub()
                Assert.Equal("1", split.TextBox_Split_H.Text)
                Assert.Equal("904", split.TextBox_Split_L.Text)
                split.TextBox_Split_H.Text = "2"
                split.OK_Button.PerformClick()
            End Sub)
        WaitFor(Function() dialog.TextBox_Cmd86h_2.Text = "9096")
        ClickAt(dialog.Button_Cmd86h)
        ' The 86h command sends the OP value above the 86h box's 255, so the controller holds 9096
        ' × 256 + 255.
        WaitFor(Function() controller.OpFunction = 9096 * 256 + 255)

        ' The 01h reboot asks for confirmation first. After OK, the controller leaves maintenance
        ' mode and polling falls back to the main protocol.
        ClickAt(dialog.Button_Cmd01h)
        AnswerMessageBox(DialogResult.OK)
        WaitUntilMainProtocol()
    End Sub

    <Fact>
    Public Sub ClosingTheDialogReturnsToTheMainProtocolAndCloseAppEndsTheProgram()
        Dim ended As ManualResetEventSlim = Nothing
        ' Here the program's own My.MyApplication run shows Form1. That lets CloseApp end a real
        ' application run, which the test watches through the event that StartProgram returns.
        OpenMaintenance(Sub() ended = StartProgram())
        ClickAt(dialog.Button_CloseDialog)
        WaitUntilMainProtocol()
        ' Putting the controller back into maintenance mode makes polling open the dialog again.
        ' The wait accepts only a visible instance other than the first one.
        controller.Maintenance = True
        Dim first = dialog
        dialog = WaitFor(Function() Application.OpenForms.OfType(Of TornenexOperatingDialog)().FirstOrDefault(Function(f) f.Visible AndAlso f IsNot first))
        ClickAt(dialog.Button_CloseApp)
        Assert.True(ended.Wait(TimeSpan.FromSeconds(15)), "the program's run did not end")
        WaitFor(Function() Not controller.Maintenance)
    End Sub

    <Fact>
    Public Sub ParameterDialogReadsWritesSavesLoadsAndKeepsTheEeprom()
        OpenMaintenance()
        ClickAt(dialog.Button_Open_ParameterDialog)
        Dim para = OpenForm(Of ParameterDialog)()
        Dim grid = para.DataGridView_ServoPara
        ' The grid fills from the controller on opening: row 0 is Pr0's 1000 and row 20 is Pr20's
        ' 100.
        WaitFor(Function() CStr(grid(0, 0).Value) = "1000" AndAlso CStr(grid(0, 20).Value) = "100")

        ' A cell that is not a number stops the write.
        Run(Sub()
                grid(0, 0).Value = "1500"
                grid(0, 1).Value = "x"
            End Sub)
        ClickAt(para.Button_WrServoPara)
        ' A cell that is not a number stops the whole write. Even the valid 1500 in row 0 must not
        ' reach D0.
        Thread.Sleep(1500)
        Assert.Equal(1000, controller.GetLong(0))
        Run(Sub() grid(0, 1).Value = "2500")
        ClickAt(para.Button_WrServoPara)
        ' The write ends with the parameters read back into the grid.
        WaitFor(Function() controller.GetLong(0) = 1500 AndAlso controller.GetLong(2) = 2500 AndAlso Not form.ProgressBar1.Visible)
        ' D2 is shown in hex on TabPage3, and 2500 appears as 09C4.
        Run(Sub() Assert.Equal("09C4", form.TabPage3.Controls("TextBox_DeviceD2").Text))

        Dim path = NewTempPath(".csv")
        Dim sjis = Text.Encoding.GetEncoding("shift_jis")
        ChooseFile(para.Button_WriteCsvFile, path)
        WaitFor(Function() IO.File.Exists(path))
        Dim lines = IO.File.ReadAllLines(path, sjis)
        ' The parameter file has two header lines and then 32 rows, so Pr0 is at index 2 and Pr5
        ' at index 7.
        Assert.Equal(34, lines.Length)
        Assert.Equal("Pr0,手動運転・移動量[p],1500", lines(2))
        lines(7) = "Pr5,edited,250"
        IO.File.WriteAllLines(path, lines, sjis)
        ChooseFile(para.Button_ReadCsvFile, path)
        WaitFor(Function() CStr(grid(0, 5).Value) = "250")

        ClickAt(para.Button_WriteEEPROM)
        AnswerMessageBox(DialogResult.OK)
        ' The EEPROM copy exists only after a confirmed write, and its first value is Pr0's 1500.
        ' A cancelled clear keeps it, and only a confirmed clear empties it.
        WaitFor(Function() controller.Eeprom IsNot Nothing AndAlso controller.Eeprom(0) = 1500)
        ClickAt(para.Button_ClrEEPROM)
        AnswerMessageBox(DialogResult.Cancel)
        Thread.Sleep(1000)
        Assert.NotNull(controller.Eeprom)
        ClickAt(para.Button_ClrEEPROM)
        AnswerMessageBox(DialogResult.OK)
        WaitFor(Function() controller.Eeprom Is Nothing)

        ' A write that gets no answer says so, and polling finds the main protocol again, where the
        ' values written before show.
        controller.Maintenance = False
        ' The click is posted rather than run, because it ends in a modal timeout box. That box is
        ' read and answered from the test thread.
        Post(Sub() para.Button_WrServoPara.PerformClick())
        Assert.Equal("タイムアウトエラー", AnswerMessageBox())
        WaitUntilMainProtocol()
        Run(Sub() Assert.Equal("2500", form.TextBox_DriveSpeedH.Text))
    End Sub

    <Fact>
    Public Sub FreeCommandIsSentOnEnterItsReplyShownAndItsTextKept()
        OpenMaintenance()
        ClickAt(dialog.Button_Open_FreeCmdDialog)
        Dim free = OpenForm(Of FreeCmdDialog)()
        ' The free-command boxes accept both &H and decimal forms for the command (&H85 and 133).
        ' The sized arguments B1 and B4 carry one and four bytes.
        EnterText(free.TextBox_OneShotCmd, "0,&H85,B1(33)", "Return")
        WaitFor(Function() controller.PulseWidth = 33 AndAlso dialog.TextBox_StrTornenexAns.Text = "04,00,00,04")
        EnterText(free.TextBox_OneShotCmd4, "0,134,B4(16909060)", "Return")
        WaitFor(Function() controller.OpFunction = 16909060)
        EnterText(free.TextBox_OneShotCmd10, "0,133,20", "Return")
        WaitFor(Function() controller.PulseWidth = 20)
        ' The text entered in the first and tenth command boxes is kept in the program's settings.
        Assert.Equal("0,&H85,B1(33)", C1650TestApp.My.MySettings.Default.CmdScript1)
        Assert.Equal("0,133,20", C1650TestApp.My.MySettings.Default.CmdScript10)
    End Sub

    <Fact>
    Public Sub LogButtonCopiesTheLoggedExchangesToTheClipboard()
        OpenMaintenance()
        ClickAt(dialog.Button_Cmd05h)
        WaitFor(Function() dialog.TextBox_Rsp05h.Text <> "")
        ' A second request while the log is built is dropped.
        Raise(dialog.Button_GetTornenexLog, "OnClick", EventArgs.Empty)
        Raise(dialog.Button_GetTornenexLog, "OnClick", EventArgs.Empty)
        ' The log, taken from the clipboard, must contain both the 05h command frame and its reply
        ' frame. In each frame the last byte is the sum of the others.
        WaitFor(Function() Clipboard.GetText().Contains(",Cmd,04,00,05,09,") AndAlso Clipboard.GetText().Contains(",Rsp,0A,00,00,02,00,00,00,81,00,8D"))
    End Sub

    <Fact>
    Public Sub FirmwareUpdateWritesTheImageAndReturnsToTheMainProtocol()
        ' 300 bytes from the ROM start, in S1 records of 16 bytes.
        Dim image = Enumerable.Range(0, 300).Select(Function(i) CByte(i * 7 And &HFF)).ToArray()
        Dim good = WriteMot(Controller.RomStart, image)
        ' The tooFar file also has an S3 record at 2 MB (&H200000) past the ROM start. Computing
        ' its sum shows a message, after which the start button is enabled again.
        Dim tooFar = WriteMot(Controller.RomStart, image, Controller.RomStart + &H200000)
        OpenMaintenance()

        Run(Sub() dialog.TextBox_MotFileName.Text = "/nowhere/missing.mot")
        ' The missing file is found only after the confirmation box, which is then followed by a
        ' message box with the error.
        ClickAt(dialog.Button_FirmUpdateStart)
        AnswerMessageBox(DialogResult.OK)
        Assert.Equal("MOTファイルを確認できません", AnswerMessageBox())

        Raise(dialog.TextBox_MotFileName, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {tooFar}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        ClickAt(dialog.Button_CreateNewSum)
        AnswerMessageBox()
        WaitFor(Function() dialog.Button_FirmUpdateStart.Enabled AndAlso Not form.ProgressBar1.Visible)

        ChooseFile(dialog.Button_MotFileOpen, good)
        WaitFor(Function() dialog.TextBox_MotFileName.Text = good)
        Assert.Equal(good, C1650TestApp.My.MySettings.Default.MotFileName)
        ' The expected sum counts every ROM byte outside the image as 255, plus the image's own
        ' bytes.
        Dim sum = (controller.Rom.Length - image.Length) * 255 + image.Sum(Function(b) CInt(b))
        ClickAt(dialog.Button_CreateNewSum)
        WaitFor(Function() dialog.TextBox_MotObjSum.Text = "0x" & sum.ToString("X8"))

        ClickAt(dialog.Button_FirmUpdateStart)
        AnswerMessageBox(DialogResult.OK)
        Assert.Contains("アップデート正常完了", AnswerMessageBox())
        ' A successful update leaves the image in the first 300 ROM bytes, and the program then
        ' returns to the main protocol.
        Assert.Equal(image, controller.Rom.Take(image.Length).ToArray())
        WaitUntilMainProtocol()
    End Sub

    ''' <summary>A Motorola S-record file of the image at the address, and one extra record if asked.</summary>
    Private Shared Function WriteMot(address As Integer, image As Byte(), Optional extra As Integer = -1) As String
        ' Every file starts with the same S0 header record, followed by one S1 record for each 16
        ' bytes from the given address.
        Dim lines As New List(Of String) From {"S00600004844521B"}
        For start = 0 To image.Length - 1 Step 16
            lines.Add(SRecord("S1", 2, address + start, image.Skip(start).Take(16).ToArray()))
        Next
        ' The extra record uses S3 with a 4-byte address, so it can lie beyond the 2-byte S1
        ' range.
        If extra >= 0 Then lines.Add(SRecord("S3", 4, extra, {1, 2, 3}))
        Dim path = NewTempPath(".mot")
        IO.File.WriteAllLines(path, lines)
        Return path
    End Function

    Private Shared Function SRecord(type As String, addressBytes As Integer, address As Integer, data As Byte()) As String
        ' The address's low addressBytes bytes are taken and reversed, so they are written
        ' most-significant first. This holds on little-endian machines, where BitConverter gives
        ' the lowest byte first.
        Dim body = BitConverter.GetBytes(address).Take(addressBytes).Reverse().Concat(data).ToArray()
        ' The count covers the address, the data and the checksum byte. A full S1 record gives 2 +
        ' 16 + 1 = 19, which is 13 in hex.
        Dim count = CByte(body.Length + 1)
        ' The checksum is the ones' complement of the low byte of the count plus all body bytes.
        Dim check = CByte(Not (count + body.Sum(Function(b) CInt(b))) And &HFF)
        Return type & count.ToString("X2") & String.Concat(body.Select(Function(b) b.ToString("X2"))) & check.ToString("X2")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the windows newest first lets any modal dialog's loop end before the controller
        ' is disposed.
        CloseAll()
        controller.Dispose()
    End Sub
End Class
