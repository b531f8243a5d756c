' Runs one half-duplex serial request and reply at a time with a controller over an ASCII frame.
' The command builders assemble a request body. Set_CmdBuff_MelComm_Type4_4CFrame wraps that body
' in a fixed header, a one-byte checksum and a two-byte trailer inside the shared CmdBuff, and
' then the BackgroundWorker is started. DoWork sends the frame, skips the echoed bytes and
' collects the reply into RspBuff, leaving its outcome in f_McRcvEnd and McRcvCnt.
' RunWorkerCompleted reads the request's command fields back out of CmdBuff to parse RspBuff,
' updates the views, and releases f_com_work and the polling timer state.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " MCプロトコル関係 "


#Region " C1650 UI操作の Enable/Disable "
    ' ********************************************************************************
    '       制御盤とのMCプロトコル処理 (C1650 UI操作の Enable/Disable) 
    ' ********************************************************************************
    Private Sub act_McProtocol_UI_Control_Enable(ByVal bool As Boolean)

        ' The one flag is applied to the drive, stop, EEPROM, reboot, external-input, M-device and
        ' emulation controls and to every parameter text box, so a new command-issuing control
        ' stays usable during an exchange unless it is also listed here.
        Button_StartDrivePulse.Enabled = bool
        Button_StartDriveReversePulse.Enabled = bool
        Button_StartDriveAbs.Enabled = bool
        Button_StartDriveAbs0.Enabled = bool
        Button_StartDriveCw.Enabled = bool
        Button_StartDriveCcw.Enabled = bool
        Button_StartDriveHome.Enabled = bool
        Button_DriveStop.Enabled = bool
        Button_DriveEStop.Enabled = bool

        Button_EepSave.Enabled = bool
        Button_EepSave2.Enabled = bool
        Button_EepClr.Enabled = bool
        Button_reboot.Enabled = bool
        Button_reboot2.Enabled = bool

        Button_StartDriveHomeB.Enabled = bool
        Button_ClrPos.Enabled = bool
        Button_DriveEStop2.Enabled = bool
        Button_ExtIn_Idx1.Enabled = bool
        Button_ExtIn_Idx2.Enabled = bool
        Button_ExtIn_Idx3.Enabled = bool
        Button_ExtIn_Idx4.Enabled = bool
        Button_ExtIn_Rtn.Enabled = bool
        Button_ExtIn_Cw.Enabled = bool
        Button_ExtIn_Ccw.Enabled = bool

        CheckBox_M31.Enabled = bool
        CheckBox_M32.Enabled = bool
        CheckBox_M33.Enabled = bool
        CheckBox_M34.Enabled = bool
        CheckBox_M35.Enabled = bool
        CheckBox_M36.Enabled = bool
        CheckBox_M37.Enabled = bool

        CheckBox_InputEmulate.Enabled = bool
        CheckBox_Emulate_Start.Enabled = bool
        CheckBox_Emulate_M0.Enabled = bool
        CheckBox_Emulate_M1.Enabled = bool
        CheckBox_Emulate_M2.Enabled = bool
        CheckBox_Emulate_Op.Enabled = bool
        CheckBox_Emulate_Home.Enabled = bool
        CheckBox_Emulate_Stop.Enabled = bool

        TextBox_DrivePulse.Enabled = bool
        TextBox_DriveSpeedH.Enabled = bool
        TextBox_DriveSpeedL.Enabled = bool
        TextBox_DriveRate.Enabled = bool

        TextBox_IoParaPulse1.Enabled = bool
        TextBox_IoParaPulse2.Enabled = bool
        TextBox_IoParaPulse3.Enabled = bool
        TextBox_IoParaPulse4.Enabled = bool

        TextBox_IoParaSpeedH1.Enabled = bool
        TextBox_IoParaSpeedH2.Enabled = bool
        TextBox_IoParaSpeedH3.Enabled = bool
        TextBox_IoParaSpeedH4.Enabled = bool
        TextBox_IoParaJogSpeed.Enabled = bool
        TextBox_IoParaSpeedL.Enabled = bool
        TextBox_IoParaRate.Enabled = bool

        TextBox_WaitTime.Enabled = bool
        TextBox_DriveTime.Enabled = bool
        TextBox_Repeat.Enabled = bool

    End Sub
#End Region

#Region " 画面クリア "
    Private Sub clr_McProtocolView()

        ' Puts the monitor back to its no-data state after a failed or abandoned exchange: the
        ' LEDs lose their colour, the M cache and its buttons are zeroed, and the read-only D
        ' boxes are emptied.
        Button_BUSY_LED.BackColor = Color.Transparent
        Button_RUN_LED.BackColor = Color.Transparent

        Button_IN_START_LED.BackColor = Color.Transparent
        Button_IN_M0_LED.BackColor = Color.Transparent
        Button_IN_M1_LED.BackColor = Color.Transparent
        Button_IN_M2_LED.BackColor = Color.Transparent
        Button_IN_OP_LED.BackColor = Color.Transparent
        Button_IN_HOME_LED.BackColor = Color.Transparent
        Button_IN_STOP_LED.BackColor = Color.Transparent

        ' DeviceM and Button_DeviceM are walked with the same index, so Button_DeviceM needs at
        ' least as many entries as DeviceM.
        For Idx As Integer = 0 To DeviceM.Length - 1
            DeviceM(Idx) = 0
            Button_DeviceM(Idx).BackColor = Color.Transparent
        Next

        For Idx As Integer = 0 To TextBox_HexStr_RdOnly_DeviceD.Length - 1
            TextBox_HexStr_RdOnly_DeviceD(Idx).Text = ""
        Next

        disp_SetupSW(-1)

        ' McProtocolのシーケンス番号クリア
        timer_seq_no = TIMER_SEQ_RESET

    End Sub
#End Region

#Region " Cancel "
    Public Sub cancel_threadMcProtocol()
        ' This only requests cancellation. DoWork checks CancellationPending inside the echo-skip
        ' loop and again at the end, so a reply that is already being received runs on until its
        ' terminator arrives or the timeout passes.
        If BackgroundWorker_MC_Type4_4CFrame.IsBusy = True Then BackgroundWorker_MC_Type4_4CFrame.CancelAsync()
    End Sub
#End Region

#Region " McProtocol DoWork "
    ' ***********************************************************************
    '        McProtocol BackgroundWorker DoWork
    '   処理中　MC
    ' *********************************************************************** 
    Private Sub BackgroundWorker_MC_Type4_4CFrame_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_MC_Type4_4CFrame.DoWork

        Dim rcv_byte As Byte
        Dim echo_byte As Byte
        Dim rcv_byte_before As Byte
        Dim rcv_end As Byte
        Dim rcv_cnt As UInt16

        Dim end_reason As String = ""
        ' -1 means no complete reply. Only the success path sets it to 1, so an early exit on a
        ' closed port, a timeout or a swallowed exception all reach RunWorkerCompleted as a
        ' failure.
        f_McRcvEnd = -1
        McRcvCnt = 0

        Try
            If SerialPort1.IsOpen = False Then
                Exit Sub
            End If

            ' Emptying both buffers keeps stray bytes from an earlier exchange from being read as
            ' echo or reply.
            SerialPort1.DiscardOutBuffer()      ' 送信バッファをクリア(本来は不要だが念の為)
            SerialPort1.DiscardInBuffer()       ' 受信バッファをクリア(本来は不要だが念の為)

            System.Threading.Thread.Sleep(1)

            ' MelComm_CmdSize was set by Set_CmdBuff_MelComm_Type4_4CFrame and covers the header,
            ' body, checksum and trailer.
            SerialPort1.Write(CmdBuff, 0, MelComm_CmdSize)      ' シリアル書き込み

            '非同期受信で受信バッファに格納されたデータを読み込む。
            '   (注)  ( MelComm(Mitsubishi Electric Communication protocol) は、半二重通信。
            '           送受信同時ではないため、送信完了したら、即、受信モードに入る前提)
            System.Threading.Thread.Sleep(CInt(Math.Ceiling(CDec(MelComm_CmdSize * 11000 / 19200)) + 1))

            ' The sleep above allows 11 bits per byte at 19200 baud for the write to finish. For a
            ' 42-byte frame, 42*11000/19200 = 24.06, rounded up to 25, plus 1, gives 26 ms.
            ' TORNENEX_TIMEOUT is then measured from this point, after sending.
            Dim st As System.Diagnostics.Stopwatch = New System.Diagnostics.Stopwatch
            st.Start()

            ' On a half-duplex line every sent byte comes back. Exactly MelComm_CmdSize bytes are
            ' consumed first so that RspBuff(0) is the first byte of the real reply.
            If f_HalfDuplex Then
                '   半二重通信 送信用エコーバック分（送信に要する時間後）をスキップする(スキップしたい)
                For Idx As Integer = 0 To (MelComm_CmdSize - 1)
                    '2014.01.16 RS422の場合　送信用エコーバック分をスキップする
                    ' 送信の終わる時間までに受信しているデータを読み込む
                    Do While SerialReadByte(echo_byte) = False
                        ' Exit For leaves both the polling Do loop and the byte-count For loop.
                        ' The non-empty end_reason then skips the receive loop entirely.
                        If BackgroundWorker_MC_Type4_4CFrame.CancellationPending Then
                            end_reason = "Cancel or TimeOut"
                            Exit For
                        End If
                        If st.ElapsedMilliseconds > TORNENEX_TIMEOUT Then
                            end_reason = "Recieve Time Out" ' タイムアウトエラーの場合
                            Exit For
                        End If
                    Loop
                    '送信用エコーバックを読み込み完了
                Next
                '   半二重通信では送信用エコーバックをskipする。
            End If

            ' These are reset after the echo skip, so echoed bytes never enter RspBuff or the
            ' reply count.
            rcv_end = 0
            rcv_byte_before = 0
            rcv_cnt = 0

            'If end_reason is nothing, it shows still in the starting stage

            If end_reason = "" Then
                Do
                    ' A False result stores nothing, so the loop keeps polling until the stopwatch
                    ' passes TORNENEX_TIMEOUT. The loop body always runs at least once.
                    If SerialReadByte(rcv_byte) Then
                        RspBuff(rcv_cnt) = rcv_byte
                        rcv_cnt += 1
                        '2014.1.17 ルールに終端文字を受信したら終わりという実装がある場合はここで抜けて良い。
                        If rcv_byte = TIMER_SEQ_MC_PARA_ALL_WRITE AndAlso rcv_byte_before = 13 Then
                            ' The reply is complete only when a CR (13) is directly followed by
                            ' the same trailer byte that Set_CmdBuff_MelComm_Type4_4CFrame appends
                            ' to every request.
                            rcv_end = 1
                            Exit Do
                        End If

                        ' The previous byte is remembered only for the CR-then-trailer test above.
                        rcv_byte_before = rcv_byte
                    End If

                Loop While st.ElapsedMilliseconds <= TORNENEX_TIMEOUT

                'End with Timeout...
                If rcv_end = 0 Then
                    ' Bytes that arrived without the terminator pair still count as a timeout,
                    ' although McRcvCnt below records how many there were.
                    end_reason = "Recieve Time Out" ' タイムアウトエラーの場合
                End If
            End If

            st.Stop()
            ' RunWorkerCompleted recognises each reply type by this exact byte count, for example
            ' 150, 118, 182 or 374.
            McRcvCnt = rcv_cnt

            If end_reason = "" Then

                ' Me.Invoke runs the counter display on the UI thread and blocks the worker until
                ' it returns.
                f_McRcvEnd = 1
                McSuccessCnt += 1
                Me.Invoke(New Delegate_DispData(AddressOf disp_McSuccessCnt), McSuccessCnt)

            Else

                ' A cancelled exchange is not counted as a timeout.
                If Not (BackgroundWorker_MC_Type4_4CFrame.CancellationPending) Then

                    McTimeoutCnt += 1
                    Me.Invoke(New Delegate_DispData(AddressOf disp_McTimeoutCnt), McTimeoutCnt)

                End If
            End If


            '2014.1.17 キャンセルされた時は　EndをTrue
        Catch ex As Exception
        End Try

        ' Because the Catch above swallows every exception, e.Error in RunWorkerCompleted is
        ' Nothing for failures inside the Try. A pending cancellation marks the run as cancelled
        ' even after a full reply, so the completion handler then skips parsing.
        If BackgroundWorker_MC_Type4_4CFrame.CancellationPending = True Then
            e.Cancel = True
        End If

    End Sub
#End Region

#Region " McProtocol ProgressChanged "
    '    Proccess Changed 
    Private Sub BackgroundWorker_MC_Type4_4CFrame_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker_MC_Type4_4CFrame.ProgressChanged

    End Sub
#End Region

#Region " McProtocol RunWorkerComplete "
    ' ***********************************************************************
    ' McProtocol BackgroundWorker RunWorkerCompleted
    ' ***********************************************************************
    ' Type4 4CFrame（Tornenex)  を前提にする。
    Private Sub BackgroundWorker_MC_Type4_4CFrame_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_MC_Type4_4CFrame.RunWorkerCompleted

        ' This is set to 1 only when a "1612" request is acknowledged. The port switch it triggers
        ' is done last, after the shared state has been released.
        Dim work_protocol As Integer = 0

        ' 例外でエラーの場合
        If e.Error IsNot Nothing Then

            ' Exceptions raised outside the Try in DoWork land here; the view is cleared.
            clr_McProtocolView()

        ElseIf e.Cancelled Then
            ' A cancelled run leaves the view and the buffers as they are.
            If Pause_Comm = 0 Then
            End If

        ElseIf f_McRcvEnd < 0 Then

            ' 条件に合致するデータがなかった場合 所定のデータが返ってこなかった

            clr_McProtocolView()

        Else

            ' The first reply byte selects the case: 6 (ACK) for an accepted write, 2 (STX) for a
            ' data reply, 21 (NAK) for an error. The fields are taken back from the request in
            ' CmdBuff, whose body starts at index 17 after the 17-byte header: command at 17-20,
            ' subcommand at 21-24, device code at 25-26.
            If RspBuff(0) = 6 Then

                Dim cmd_code As String = ""
                cmd_code &= Chr(CmdBuff(17))
                cmd_code &= Chr(CmdBuff(18))
                cmd_code &= Chr(CmdBuff(19))
                cmd_code &= Chr(CmdBuff(20))
                Dim subcmd_code As String = ""
                subcmd_code &= Chr(CmdBuff(21))
                subcmd_code &= Chr(CmdBuff(22))
                subcmd_code &= Chr(CmdBuff(23))
                subcmd_code &= Chr(CmdBuff(24))
                Dim dev_code As String = ""
                dev_code &= Chr(CmdBuff(25))
                dev_code &= Chr(CmdBuff(26))

                If cmd_code = "1612" Then
                    work_protocol = 1
                ElseIf cmd_code = "1401" Then
                    If subcmd_code = "0001" Then
                        ' A single-bit write frame is 42 bytes: 17 header bytes, a 21-character
                        ' body (4+4+2+6+4+1), 2 checksum characters, CR and the trailer. The last
                        ' two digits of the six-digit device number sit at 31-32, and the bit
                        ' character sits at 37.
                        If MelComm_CmdSize = 42 Then
                            Dim offset_str As String = ""
                            offset_str &= Chr(CmdBuff(31))
                            offset_str &= Chr(CmdBuff(32))
                            Dim bit_str As String = Chr(CmdBuff(37))
                            Dim offset As Integer = Convert.ToInt32(offset_str)
                            ' Only M0 to M23 have CmdData_DeviceM and OnTimer_DeviceM slots.
                            If offset < 24 Then
                                CmdData_DeviceM(offset) = Convert.ToInt32(bit_str)
                                If bit_str = "1" Then
                                    If Not OnTimer_DeviceM(offset).IsRunning Then
                                        Start_DeviceM_Clear(offset)
                                        ' Exit Sub returns before the polling, progress-bar and
                                        ' f_com_work updates at the end of this handler, so those
                                        ' are left unchanged on this path.
                                        Exit Sub
                                    End If
                                End If
                            End If
                        ElseIf MelComm_CmdSize = 57 Then
                            ' A 57-byte frame of this command clears all 24 commanded M states at
                            ' once.
                            For Idx As Integer = 0 To 23
                                CmdData_DeviceM(Idx) = 0
                            Next
                        End If
                    ElseIf subcmd_code = "0000" Then
                        ' An acknowledged D word write sets timer_seq_no to TIMER_SEQ_MC_ALL_READ,
                        ' the same field that clr_McProtocolView resets.
                        If dev_code = "D*" Then
                            timer_seq_no = TIMER_SEQ_MC_ALL_READ
                        End If
                    End If
                End If

            ElseIf RspBuff(0) = 2 Then

                Dim cmd_code As String = ""
                cmd_code &= Chr(CmdBuff(17))
                cmd_code &= Chr(CmdBuff(18))
                cmd_code &= Chr(CmdBuff(19))
                cmd_code &= Chr(CmdBuff(20))
                Dim subcmd_code As String = ""
                subcmd_code &= Chr(CmdBuff(21))
                subcmd_code &= Chr(CmdBuff(22))
                subcmd_code &= Chr(CmdBuff(23))
                subcmd_code &= Chr(CmdBuff(24))

                If cmd_code = "0401" Then

                    Dim dev_code As String = ""
                    dev_code &= Chr(CmdBuff(25))
                    dev_code &= Chr(CmdBuff(26))

                    ' The device number was written as six decimal digits (D6), and the size as
                    ' four hex digits (X4).
                    Dim offset_str As String = ""
                    offset_str &= Chr(CmdBuff(27))
                    offset_str &= Chr(CmdBuff(28))
                    offset_str &= Chr(CmdBuff(29))
                    offset_str &= Chr(CmdBuff(30))
                    offset_str &= Chr(CmdBuff(31))
                    offset_str &= Chr(CmdBuff(32))

                    Dim size_str As String = ""
                    size_str &= Chr(CmdBuff(33))
                    size_str &= Chr(CmdBuff(34))
                    size_str &= Chr(CmdBuff(35))
                    size_str &= Chr(CmdBuff(36))

                    If subcmd_code = "0001" Then
                        ' Reply data starts at index 17 with 5 bytes after it, so the 128 data
                        ' characters asked for give 17+128+5 = 150.
                        If McRcvCnt = 150 Then
                            Dim dataidx As UInt16 = 17
                            Dim data_array(127) As Byte

                            For Idx As UInt16 = 0 To 127
                                data_array(Idx) = RspBuff(dataidx + Idx)
                            Next
                            update_All_M(data_array)
                        End If
                    ElseIf subcmd_code = "0000" Then
                        ' Each word travels as four hex characters, and a reply carries 17 leading
                        ' and 5 trailing bytes. For a size of "0002": 2 words, byte_size 8, and an
                        ' expected McRcvCnt of 30.
                        Dim offset_int As Integer = offset_str
                        Dim size_int As Integer = Convert.ToInt32(size_str, 16)
                        Dim byte_size As Integer = size_int * 4
                        If dev_code = "D*" Then
                            If McRcvCnt = (22 + byte_size) Then
                                Dim dataidx As UInt16 = 17
                                Dim data_array(byte_size) As Byte

                                For Idx As Integer = 0 To byte_size - 1
                                    data_array(Idx) = RspBuff(dataidx)
                                    dataidx += 1
                                    ' The D boxes from offset_int to offset_int+size_int-1 are
                                    ' refreshed from data_array starting at position 0.
                                    update_HexStr_RdOnly_DeviceD_All_from_rcvbuff(offset_int, offset_int + size_int - 1, data_array, 0)
                                    req_update_C1650_ParaNo = -1
                                Next
                                ' When the read started at D56, D56-D59 are turned into TargetName
                                ' and D60 is parsed as hex into MasterVerData, both taken from the
                                ' text boxes that were just filled.
                                If offset_int = 56 Then
                                    '2021.5.13 Bug fix last name lose at change target.
                                    TargetName = create_AsciiName_from_RdOnly_DeviceD56_D59()
                                    MasterVerData = Convert.ToInt32(TextBox_HexStr_RdOnly_DeviceD(60).Text, 16)
                                End If
                            End If

                        End If
                    End If

                ElseIf cmd_code = "0801" Then

                ElseIf cmd_code = "0802" Then

                    ' Both accepted lengths are handled by copying a fixed block, 101 or 181
                    ' bytes, starting at RspBuff(17) into update_RunMonitor_Device.
                    If McRcvCnt = 118 Then
                        Dim dataidx As UInt16 = 17
                        Dim data_array(100) As Byte

                        For Idx As UInt16 = 0 To 100
                            data_array(Idx) = RspBuff(dataidx + Idx)
                        Next
                        update_RunMonitor_Device(data_array)
                    ElseIf McRcvCnt = 182 Then
                        Dim dataidx As UInt16 = 17
                        Dim data_array(180) As Byte

                        For Idx As UInt16 = 0 To 180
                            data_array(Idx) = RspBuff(dataidx + Idx)
                        Next
                        update_RunMonitor_Device(data_array)
                    End If

                ElseIf cmd_code = "0403" Then

                    If McRcvCnt = 118 Then
                        Dim dataidx As UInt16 = 17
                        Dim data_array(100) As Byte

                        For Idx As UInt16 = 0 To 100
                            data_array(Idx) = RspBuff(dataidx + Idx)
                        Next
                        update_RunMonitor_Device(data_array)
                    End If

                ElseIf cmd_code = "0406" Then

                    ' A 374-byte reply is the full device block: 361 bytes from index 17 go to
                    ' update_AllDevice, and req_update_C1650_ParaNo is reset to -1. A 118-byte
                    ' reply is handled like a run-monitor reply.
                    If McRcvCnt = 374 Then
                        Dim dataidx As UInt16 = 17
                        Dim data_array(360) As Byte

                        For Idx As UInt16 = 0 To 360
                            data_array(Idx) = RspBuff(dataidx + Idx)
                        Next
                        update_AllDevice(data_array)
                        req_update_C1650_ParaNo = -1
                    ElseIf McRcvCnt = 118 Then
                        Dim dataidx As UInt16 = 17
                        Dim data_array(100) As Byte

                        For Idx As UInt16 = 0 To 100
                            data_array(Idx) = RspBuff(dataidx + Idx)
                        Next
                        update_RunMonitor_Device(data_array)
                    End If

                End If

            ElseIf RspBuff(0) = 21 Then

                Dim cmd_code As String = ""
                cmd_code &= Chr(CmdBuff(17))
                cmd_code &= Chr(CmdBuff(18))
                cmd_code &= Chr(CmdBuff(19))
                cmd_code &= Chr(CmdBuff(20))
                ' A refused "0801" request sets MelComm_RunMonCmd back to 0.
                If cmd_code = "0801" Then
                    MelComm_RunMonCmd = 0
                End If

                ' The four error characters follow the same 17-byte reply header as the data
                ' replies.
                Dim error_code As String = ""
                error_code &= Chr(RspBuff(17))
                error_code &= Chr(RspBuff(18))
                error_code &= Chr(RspBuff(19))
                error_code &= Chr(RspBuff(20))

                TextBox_McErrorCode.Text = error_code
                Panel_McErrorCode.Visible = True
                Button_Clr_McErrorCode.Visible = True

            End If

        End If


        ' In polling mode the GetInfo button shows Lime and the "Stop" word after a good reply.
        ' After a failed, uncancelled reply it goes back to the "Download" word.
        If f_PollingMode Then

            If f_McRcvEnd < 0 Then
                If Not (e.Cancelled) Then
                    Button_GetInfo.BackColor = Color.Transparent
                    Button_GetInfo.Text = SelectWord(37, SelLanguage) ' "Download"
                End If
            Else
                Button_GetInfo.BackColor = Color.Lime
                Button_GetInfo.Text = SelectWord(36, SelLanguage) '"Stop"
            End If

            ' Timer1 is restarted only while timed work is active. timer_work_error_cnt counts
            ' consecutive uncancelled failures and drops to 0 on success or cancellation. For
            ' example, fail, fail, success gives 1, 2, 0.
            If f_timer_work >= 0 Then
                Timer1.Enabled = True
                Timer1.Interval = TIMER_INTERVAL
                f_timer_work = 0
                If f_McRcvEnd < 0 Then
                    If Not (e.Cancelled) Then
                        timer_work_error_cnt += 1
                    Else
                        timer_work_error_cnt = 0
                    End If
                Else
                    timer_work_error_cnt = 0
                End If
                f_timer_work_end = 1
            End If

        End If
        ProgressBar1.Visible = False
        ' Clearing f_com_work releases the busy state that CmdAct_WriteBitDevice_BitData waits on.
        f_com_work = 0

        If work_protocol = 1 Then
            ' The port is reopened at 38400 under the name shown in Label_PortName, and the view
            ' is cleared before the dialog opens.
            init_TornenexSerialPort(Label_PortName.Text, 38400)
            SerialPort1.Open()

            f_work_protocol = 1
            f_timer_work_end = 2

            clr_McProtocolView()

            Open_TornenexDialog()
        End If

    End Sub

    Private Sub Button_Clr_McErrorCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Clr_McErrorCode.Click

        ' Only the code text and the clear button are reset; Panel_McErrorCode keeps its
        ' visibility.
        TextBox_McErrorCode.Text = ""
        Button_Clr_McErrorCode.Visible = False

    End Sub

    Private Sub Button_ChangeTestMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_ChangeTestMode.Click
        Dim ackcode As Byte() = {&H31, &H36, &H31, &H32, &H30, &H30, &H30, &H30, &H30, &H31, &H30, &H37, &H41, &H45, &H45, &H45, &H30, &H39}

        ' The fixed body goes through the same frame builder and worker as the other commands, and
        ' only when change_com_working allows a new exchange.
        If change_com_working() Then
            Set_CmdBuff_MelComm_Type4_4CFrame(ackcode, ackcode.Length)
            BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
        End If
    End Sub
#End Region

#Region " McProtocol MCコマンド発行用関数 "

    Private Function chk_PosData(set_str As String) As Boolean

        Dim ret As Boolean = False

        ' The pattern allows an optional sign and 1 to 10 digits, so a value like "9999999999"
        ' passes it. Int64 parsing avoids overflow, and the range check then accepts -2147483647
        ' to 2147483647; "-2147483648" is rejected.
        If Regex.IsMatch(set_str, "^[+-]?[0-9]{1,10}$") = False Then
            ret = False
        Else
            Dim data As Int64 = Convert.ToInt64(set_str)
            If data > 2147483647 Then
                ret = False
            ElseIf data < -2147483647 Then
                ret = False
            Else
                ret = True
            End If
        End If
        Return ret

    End Function

    Private Function chk_SpdData(set_str As String) As Boolean

        Dim ret As Boolean = False

        ' Up to 7 digits always fit Int32. The accepted range is 1 to 8388607, so "0" and
        ' "9999999" fail.
        If Regex.IsMatch(set_str, "^[+]?[0-9]{1,7}$") = False Then
            ret = False
        Else
            Dim data As Integer = Convert.ToInt32(set_str)
            If data < 1 Then
                ret = False
            ElseIf data > 8388607 Then
                ret = False
            Else
                ret = True
            End If
        End If
        Return ret

    End Function

    Private Function chk_RateData(set_str As String) As Boolean

        Dim ret As Boolean = False

        ' Leading zeros pass: "01023" gives 1023 and is accepted, while "1024" and "0" are
        ' rejected.
        If Regex.IsMatch(set_str, "^[+]?[0-9]{1,5}$") = False Then
            ret = False
        Else
            Dim data As Integer = Convert.ToInt32(set_str)
            If data < 1 Then
                ret = False
            ElseIf data > 1023 Then
                ret = False
            Else
                ret = True
            End If
        End If
        Return ret

    End Function

    Private Function chk_Data_1_65535(set_str As String) As Boolean
        'for wait time, drive time, repeat count

        Dim ret As Boolean = False

        ' Accepts 1 to 65535. A minus sign never matches the pattern, and "65536" fails the range
        ' check.
        If Regex.IsMatch(set_str, "^[+]?[0-9]{1,5}$") = False Then
            ret = False
        Else
            Dim data As Integer = Convert.ToInt32(set_str)
            If data <= 0 Then
                ret = False
            ElseIf data > 65535 Then
                ret = False
            Else
                ret = True
            End If
        End If
        Return ret
    End Function

    Private Function chk_Data_0_65535(set_str As String) As Boolean
        'for wait time, drive time, repeat count

        Dim ret As Boolean = False

        ' Same as chk_Data_1_65535, except that 0 is also accepted.
        If Regex.IsMatch(set_str, "^[+]?[0-9]{1,5}$") = False Then
            ret = False
        Else
            Dim data As Integer = Convert.ToInt32(set_str)
            If data < 0 Then
                ret = False
            ElseIf data > 65535 Then
                ret = False
            Else
                ret = True
            End If
        End If
        Return ret
    End Function

    Private Sub Set_CmdBuff_MelComm_Type4_4CFrame(AsciiByteArray() As Byte, ByVal AsciiByteArraySize As UInt16)

        ' Builds the complete frame in CmdBuff: ENQ at 0, fixed header characters at 1-16, the
        ' body from 17, then two checksum characters, CR and the trailer byte.
        CmdBuff(0) = &H5 'ENQ
        CmdBuff(1) = &H46 'F Tornenex ID high 
        CmdBuff(2) = &H38 '8 Tornenex ID low
        CmdBuff(3) = &H30 '0 RESERVED
        CmdBuff(4) = &H30 '0 RESERVED
        CmdBuff(5) = &H30 '0 RESERVED
        CmdBuff(6) = &H30 '0 RESERVED
        CmdBuff(7) = &H46 'F PLC No high
        CmdBuff(8) = &H46 'F PLC no low
        CmdBuff(9) = &H30 '0 Network No
        CmdBuff(10) = &H33 '3 Station No
        CmdBuff(11) = &H46 'F Reserved
        CmdBuff(12) = &H46 'F Reserved
        CmdBuff(13) = &H30 '0 Max Packet Size
        CmdBuff(14) = &H30 '0 Max Packet Size
        CmdBuff(15) = &H30 '0 Max Packet Size
        CmdBuff(16) = &H30 '0 Max Packet Size

        ' The checksum sum starts at index 1, so ENQ is left out of it.
        Dim UInt32_wk As UInt32 = 0
        Dim idx As UInt16 = 1

        ' When the loop ends, idx is 17, one past its upper bound, so the body is copied in
        ' directly after the header.
        For idx = 1 To 16
            UInt32_wk += CmdBuff(idx)
        Next

        For arr_idx As UInt16 = 0 To AsciiByteArraySize - 1
            CmdBuff(idx) = AsciiByteArray(arr_idx)
            UInt32_wk += AsciiByteArray(arr_idx)
            idx += 1
        Next

        ' Element 0 of the BitConverter bytes is the low byte on little-endian systems. A sum of
        ' 0x3A7, for example, gives "A7", and the higher bytes are dropped.
        Dim sum_str As String = BitConverter.GetBytes(UInt32_wk)(0).ToString("X2")
        idx = Chg_Str_to_Array(sum_str, CmdBuff, idx)
        CmdBuff(idx) = 13 'CR
        idx += 1
        CmdBuff(idx) = TIMER_SEQ_MC_PARA_ALL_WRITE
        idx += 1

        ' MelComm_CmdSize is the total frame length: 17 + body + 4. A 21-character body gives 42.
        MelComm_CmdSize = idx

    End Sub

    ''' <summary>
    ''' Writes the Asc code of each character from set_idx onward and returns the next free index,
    ''' so calls can be chained to append fields.
    ''' </summary>
    Private Function Chg_Str_to_Array(set_str As String, ByRef set_array() As Byte, set_idx As UInt16) As UInt16

        Dim text_c As Char() = set_str.ToCharArray()

        For idx As Integer = 0 To text_c.Length - 1
            set_array(set_idx) = Asc(text_c(idx))
            set_idx += 1
        Next
        Return set_idx

    End Function

#End Region

#Region " McProtocol RAM D4Frame CmdBuff "

    Private Sub CmdAct_WriteWordDevice_StrData(ByVal dev_no As Integer, ByVal dev_size As Integer, ByVal str_data As String)

        Dim buff() As Byte
        Dim header_sbf As String
        Dim mcmd_sbf As String
        Dim mode_sbf As String
        Dim no_sbf As String
        Dim size_sbf As String

        ' Only one or two words are handled; any other dev_size sends nothing.
        If (dev_size >= 1) And (dev_size <= 2) Then

            ' str_data must be a decimal integer string, or Convert.ToInt64 throws. BitConverter
            ' gives the bytes least significant first.
            buff = BitConverter.GetBytes(Convert.ToInt64(str_data))

            header_sbf = "1401"
            mcmd_sbf = "0000"
            mode_sbf = "D*"
            ' Device 56 becomes "000056", and a size of 2 becomes "0002".
            no_sbf = dev_no.ToString("D6")
            size_sbf = dev_size.ToString("X4")

            ' Visual Basic names are case-insensitive, so this local hides the shared CmdBuff
            ' field for the rest of the method. The body is built here and copied into the field
            ' by Set_CmdBuff_MelComm_Type4_4CFrame.
            Dim cmdbuff(100) As Byte
            Dim cmdidx As UInt16 = 0

            '"1401"
            cmdidx = Chg_Str_to_Array(header_sbf, cmdbuff, cmdidx)
            '"0000"
            cmdidx = Chg_Str_to_Array(mcmd_sbf, cmdbuff, cmdidx)
            '"D*"
            cmdidx = Chg_Str_to_Array(mode_sbf, cmdbuff, cmdidx)
            'No 6byte
            cmdidx = Chg_Str_to_Array(no_sbf, cmdbuff, cmdidx)
            'size 2byte (byte size)
            cmdidx = Chg_Str_to_Array(size_sbf, cmdbuff, cmdidx)
            'devicedata
            cmdidx = Chg_Str_to_Array(buff(1).ToString("X2"), cmdbuff, cmdidx)
            ' Each word is sent high byte first. "70000" is 0x00011170, which gives "1170", and
            ' with dev_size 2 the next word is "0001".
            cmdidx = Chg_Str_to_Array(buff(0).ToString("X2"), cmdbuff, cmdidx)

            If dev_size = 2 Then
                cmdidx = Chg_Str_to_Array(buff(3).ToString("X2"), cmdbuff, cmdidx)
                cmdidx = Chg_Str_to_Array(buff(2).ToString("X2"), cmdbuff, cmdidx)
            End If

            ' If another exchange holds the line, the body is dropped and nothing is sent.
            If change_com_working() Then
                ProgressBar1.Visible = True
                Set_CmdBuff_MelComm_Type4_4CFrame(cmdbuff, cmdidx)
                BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
            End If
        End If

    End Sub

    Private Sub CmdAct_WriteBitDevice_BitData(ByVal device_no As Integer, ByVal bit_data As Integer)

        ' A negative SetupSW blocks every bit write.
        If SetupSW < 0 Then
            Exit Sub
        End If

        Dim header_sbf As String
        Dim mcmd_sbf As String
        Dim mode_sbf As String
        Dim no_sbf As String
        Dim size_sbf As String
        Dim data_sbf As String

        header_sbf = "1401"
        mcmd_sbf = "0001"
        mode_sbf = "M*"
        no_sbf = device_no.ToString("D6")
        size_sbf = "0001"
        ' Writing 0 stops the device's OnTimer_DeviceM at once. Writing 1 starts it only once the
        ' request is actually sent.
        If bit_data = 0 Then
            data_sbf = "0"
            If device_no < 24 Then
                OnTimer_DeviceM(device_no).Stop()
            End If
        Else
            data_sbf = "1"
        End If

        Dim cmdbuff(100) As Byte
        Dim cmdidx As UInt16 = 0

        '"1401"
        cmdidx = Chg_Str_to_Array(header_sbf, cmdbuff, cmdidx)
        '"0001"
        cmdidx = Chg_Str_to_Array(mcmd_sbf, cmdbuff, cmdidx)
        '"M*"
        cmdidx = Chg_Str_to_Array(mode_sbf, cmdbuff, cmdidx)
        'No 6byte
        cmdidx = Chg_Str_to_Array(no_sbf, cmdbuff, cmdidx)
        'size 2byte (byte size)
        cmdidx = Chg_Str_to_Array(size_sbf, cmdbuff, cmdidx)
        'devicedata
        cmdidx = Chg_Str_to_Array(data_sbf, cmdbuff, cmdidx)

        ' When no timed work is running and an exchange is busy, messages are pumped for up to
        ' 1000 ms. This lets RunWorkerCompleted run on the UI thread and clear f_com_work; after
        ' that time the code goes on, and change_com_working decides.
        If f_timer_work <= 0 And f_com_work <> 0 Then
            Dim st As System.Diagnostics.Stopwatch = New System.Diagnostics.Stopwatch
            st.Start()
            Do While f_com_work > 0
                Application.DoEvents()
                If st.ElapsedMilliseconds > 1000 Then
                    Exit Do
                End If
            Loop
            st.Stop()
        End If
        If change_com_working() Then
            If device_no < 24 AndAlso bit_data <> 0 Then
                OnTimer_DeviceM(device_no).Start()
            End If
            Set_CmdBuff_MelComm_Type4_4CFrame(cmdbuff, cmdidx)
            BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
        End If

    End Sub

#End Region

#End Region

End Class
