' Runs one command and response exchange with a serial device on BackgroundWorker1 and hands the
' result back to the form. When the worker runs, DoWork takes the packet length from CmdBuff(0),
' stamps the checksum, and writes the packet. It can drop a half-duplex echo, then reads a
' length-prefixed answer into RspBuff under one timeout, checks it, and uses Invoke to show and
' log it on the UI thread. RunWorkerCompleted resets the per-exchange flags, passes the sent
' command's function byte to its end_process handler, and updates the polling button and timer.
' f_com_work, f_TornenexAnsState, CmdBuff and RspBuff are shared between the worker and the UI
' thread.
Imports System.IO.Ports
Imports System.Threading
Imports System.Text

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

#Region " Tornenex Communication Routine "

    ''' <summary>
    ''' Both branches close the free-command and servo parameter dialogs and copy the three command
    ''' text boxes into str_cmd85, str_cmd86 and str_cmd86_2, so that text survives after the dialog
    ''' goes away. This method does not close tornenex_dialog itself. It only clears its open flag.
    ''' </summary>
    Private Sub Close_TornenexDialog()
        ' With protocol 0 the cleanup runs at once. With any other protocol it runs only when
        ' change_com_working returns True, and only then is tornenex_start(14) issued afterwards.
        If (f_work_protocol = 0) Then
            If (flg_open_freecmd_dlg <> 0) Then
                freecmd_dialog.Close()
            End If
            If (flg_open_servo_parameter_dlg <> 0) Then
                servo_para_dlg.Close()
            End If
            If (flg_open_tornenex_dlg <> 0) Then
                ' The text is read before flg_open_tornenex_dlg is cleared, while the dialog's
                ' controls still exist.
                str_cmd85 = tornenex_dialog.TextBox_Cmd85h.Text
                str_cmd86 = tornenex_dialog.TextBox_Cmd86h.Text
                str_cmd86_2 = tornenex_dialog.TextBox_Cmd86h_2.Text
                flg_open_tornenex_dlg = 0
            End If
        Else
            If (change_com_working() = True) Then
                If (flg_open_freecmd_dlg <> 0) Then
                    freecmd_dialog.Close()
                End If
                If (flg_open_servo_parameter_dlg <> 0) Then
                    servo_para_dlg.Close()
                End If
                If (flg_open_tornenex_dlg <> 0) Then
                    str_cmd85 = tornenex_dialog.TextBox_Cmd85h.Text
                    str_cmd86 = tornenex_dialog.TextBox_Cmd86h.Text
                    str_cmd86_2 = tornenex_dialog.TextBox_Cmd86h_2.Text
                    flg_open_tornenex_dlg = 0
                End If
                ' Runs only on the non-zero protocol path, after the saved strings are stored.
                tornenex_start(14)
            End If
        End If
    End Sub

    Private Sub Button_CloseApp_Click()
        ' A negative f_com_work makes RunWorkerCompleted set f_TornenexAnsState to -1 and return
        ' before any handler, polling or progress-bar update runs, so a completing exchange does
        ' not touch the closing form.
        f_com_work = -1
        ' Closed after this click: the maintenance dialog's modal loop is still running under it,
        ' and under Mono the program then never sees its main form close.
        BeginInvoke(New MethodInvoker(AddressOf Me.Close))
    End Sub


#End Region

#Region " Tornenex Communication Thread Routine "

    ''' <summary>
    ''' Only a request: DoWork checks CancellationPending in its receive loops, so the worker stops
    ''' at its next poll, not at once. Calling this while the worker is idle does nothing.
    ''' </summary>
    Public Sub cancel_threadTornenex()
        If (BackgroundWorker1.IsBusy = True) Then
            BackgroundWorker1.CancelAsync()
        End If
    End Sub


    ''' <summary>
    ''' Builds one comma-separated log line: the time, "Cmd" and 16 command fields, then "Rsp" and
    ''' 16 response fields. A packet shorter than 16 bytes is padded with blank fields, and bytes
    ''' past the sixteenth are left out.
    ''' </summary>
    Private Sub Logging_TornenexPacket(ByVal str_cmd As String, ByVal str_rsp As String)
        Dim str_time As String = CStr(DateTime.Now)
        Dim packet As String
        Dim buff As New StringBuilder(120)
        Dim str_cmd_ary() As String = str_cmd.ToUpper().Split(","c)
        Dim str_rsp_ary() As String = str_rsp.ToUpper().Split(","c)

        ' Drops the first 11 characters of the current date-time text. This leaves the time of day
        ' when the culture's date part is 10 characters plus a space.
        buff.Append(str_time.Substring(11))
        buff.Append(",Cmd")
        For i = 0 To 15
            If (i > str_cmd_ary.Length - 1) Then
                buff.Append(",  ")
            Else
                packet = str_cmd_ary(i)
                buff.Append("," + packet)
                ' The parsed value is thrown away. A field that is not a valid hex byte throws
                ' here before the line is stored. Called through Invoke from DoWork, that
                ' exception ends up in DoWork's empty Catch.
                Convert.ToByte(packet, 16)
            End If
        Next

        ' An empty response (timeout, cancel or checksum failure) is logged as "---" followed by
        ' blank fields instead of "Rsp" and hex bytes.
        If str_rsp = "" Then
            buff.Append(",---,  ,  ,  ,  ,  ,  ,  ,  ,  ,  ,  ,  ,  ,  ,  ,  ")
        Else
            buff.Append(",Rsp")
            For i = 0 To 15
                If (i > str_rsp_ary.Length - 1) Then
                    buff.Append(",  ")
                Else
                    packet = str_rsp_ary(i)
                    buff.Append("," + packet)
                    Convert.ToByte(packet, 16)
                End If
            Next
        End If


        ' LogLines is a ring of MaxLog entries. LogIdx points at the slot to overwrite next and
        ' wraps to 0, so once it is full the oldest line is replaced first.
        LogLines(LogIdx) = buff.ToString

        LogIdx += 1
        ' Counts every record ever written and is never reduced when LogIdx wraps, so it can grow
        ' past MaxLog.
        LogRecordSize += 1
        If LogIdx >= MaxLog Then
            LogIdx = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The steps go in order: send, wait out transmission, skip the
    ''' echo, read the length byte, read the rest, check. Each read step runs only while cmm_state
    ''' is still empty, so the first failure skips everything after it. All UI access goes through
    ''' Me.Invoke, which blocks this thread until the UI thread has finished the delegate.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim cmm_state As String = ""
        Dim str_cmd As String = ""
        Dim str_rsp As String = ""
        Dim stpWtch As Stopwatch
        Dim cmd_len As Byte
        Dim j As Integer
        Dim rcv_data As Byte

        ' Stays -1 unless check_TornenexAns accepts a packet. RunWorkerCompleted reads any negative
        ' value as "no valid answer".
        f_TornenexAnsState = -1
        Try
            ' A closed port ends the exchange without setting e.Cancel. RunWorkerCompleted then
            ' sees f_TornenexAnsState = -1 and treats it as no answer.
            If SerialPort1.IsOpen = False Then
                Exit Sub
            End If

            ' Clears stale bytes in both directions, so the echo and response reads that follow
            ' start with this packet's bytes.
            SerialPort1.DiscardOutBuffer()
            SerialPort1.DiscardInBuffer()

            ' The caller stores the packet length in the first byte. Anything under 4 bytes is
            ' refused as a cancelled run without sending anything.
            cmd_len = CmdBuff(0)
            If cmd_len < 4 Then
                e.Cancel = True
                Exit Sub
            End If

            Thread.Sleep(1)
            ' Rewrites CmdBuff(0) and puts the checksum in the last byte, so the packet must be
            ' complete in CmdBuff before this point.
            create_TornenexPacket(cmd_len)

            ' Sends exactly cmd_len bytes. The zero that create_TornenexPacket stores just past
            ' the packet is not sent.
            SerialPort1.Write(CmdBuff, 0, cmd_len)

            str_cmd = create_string_TornenexCmd()  ' Tornenex[1]の状態表示を行うための送信パケット文字列

            ' f_disp_packet_disable and f_log_packet_disable suppress display and logging for one
            ' exchange only. RunWorkerCompleted sets both back to 0.
            If (f_disp_packet_disable <> 0) Then
                ' Tornenex[1]のコマンド送信状態をテキストに表示を行ってはいけない
            Else
                ' Tornenex[1]のコマンド送信状態をテキストに表示する
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TornenexCmdPacket), str_cmd)
            End If

            ' 送信に掛かる時間　start, stopビットは補正済み
            Thread.Sleep(CInt(Math.Ceiling(CDec(cmd_len * 11000 / TornenexBaudRate)) + 1))
            ' Timing starts only after the sleep that waits out transmission. For example, 10
            ' bytes at 19200 baud give ceil(10 * 11000 / 19200) + 1 = 7 ms, so TORNENEX_TIMEOUT
            ' counts from the end of sending, not from Write.
            stpWtch = New Stopwatch
            stpWtch.Start()

            ' On a half-duplex line the device sees its own transmission, so the first cmd_len
            ' bytes received are the echo. They are read into rcv_data and thrown away. Exit For
            ' leaves both the wait loop and the byte loop.
            If f_HalfDuplex <> 0 Then
                For j = 0 To cmd_len - 1
                    ' SerialReadByte returns False when a read fails, for example on the port's
                    ' read timeout. The loop keeps retrying until a byte arrives, cancellation is
                    ' requested, or TORNENEX_TIMEOUT passes.
                    Do Until SerialReadByte(rcv_data)
                        If BackgroundWorker1.CancellationPending Then
                            cmm_state = "Cancel or TimeOut"
                            Exit For
                        End If
                        If stpWtch.ElapsedMilliseconds > TORNENEX_TIMEOUT Then
                            cmm_state = "Recieve Time Out"
                            Exit For
                        End If
                    Loop
                Next
            End If

            ' Tornenex[1]のレスポンス受信
            If (cmm_state = "") Then
                ' The first response byte is its length and decides how many more bytes are read.
                ' The stopwatch was not restarted after the echo, so echo and response share one
                ' TORNENEX_TIMEOUT budget.
                Do Until SerialReadByte(RspBuff(0))
                    If (BackgroundWorker1.CancellationPending = True) Then
                        cmm_state = "Cancel or TimeOut"
                        Exit Do
                    End If
                    If (stpWtch.ElapsedMilliseconds > TORNENEX_TIMEOUT) Then
                        cmm_state = "Recieve Time Out"
                        Exit Do
                    End If
                Loop
            End If
            ' The sleep uses the same 11-bits-per-byte rule as transmission. For example, a
            ' 20-byte response at 19200 baud sleeps ceil(20 * 11000 / 19200) + 1 = 13 ms before
            ' reading, so most bytes are already buffered.
            If (cmm_state = "") Then
                ' 受信に掛かる時間　start, stopビットは補正済み
                Thread.Sleep(CInt(Math.Ceiling(CDec(RspBuff(0) * 11000 / TornenexBaudRate)) + 1))
                ' The remaining RspBuff(0) - 1 bytes are read here. A length byte of 0 or 1 skips
                ' this loop, and check_TornenexAns then rejects the packet as shorter than 4 bytes.
                For j = 1 To RspBuff(0) - 1
                    Do Until SerialReadByte(RspBuff(j))
                        If (BackgroundWorker1.CancellationPending = True) Then
                            cmm_state = "Cancel or TimeOut"
                            Exit For
                        End If
                        If (stpWtch.ElapsedMilliseconds > TORNENEX_TIMEOUT) Then
                            cmm_state = "Recieve Time Out"
                            Exit For
                        End If
                    Loop
                Next
            End If

            ' From here on cmm_state is either empty (all bytes received) or holds the timeout or
            ' cancel text.
            stpWtch.Stop()

            ' Validation runs only when every byte arrived. An empty result is the only success
            ' value, and only then is f_TornenexAnsState set to zero or above.
            If (cmm_state = "") Then
                cmm_state = check_TornenexAns()
            End If

            ' str_rsp stays empty unless the packet passed, which makes the display and the log
            ' show the no-response form.
            If cmm_state = "" Then
                str_rsp = create_string_TornenexAns()  ' Tornenex[1]の状態表示を行うための受信パケット文字列
                TornenexSuccessCnt += 1
                Me.Invoke(New Delegate_DispData(AddressOf disp_TornenexSuccessCnt), TornenexSuccessCnt)
            Else
                ' Any failure other than a cancel counts as a timeout, including a bad length or
                ' checksum reported by check_TornenexAns.
                If (BackgroundWorker1.CancellationPending = True) Then
                    ' キャンセルされた場合はタイムアウト回数をカウントしない。
                Else
                    TornenexTimeoutCnt += 1
                    Me.Invoke(New Delegate_DispData(AddressOf disp_TornenexTimeoutCnt), TornenexTimeoutCnt)
                End If
            End If

            ' On failure an empty string is shown, which clears the response display for this
            ' exchange.
            If (f_disp_packet_disable <> 0) Then
                ' Tornenex[1]のレスポンス受信状態をテキストに表示を行ってはいけない
            Else
                ' Tornenex[1]のレスポンス受信状態をテキストに表示する
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TornenexAnsPacket), str_rsp)
            End If

            ' str_rsp is empty on failure, so Logging_TornenexPacket writes the "---" form for
            ' that exchange.
            If (f_log_packet_disable <> 0) Then
            Else
                ' ログを記録する
                Me.Invoke(New Delegate_Disp2StringData(AddressOf Logging_TornenexPacket), str_cmd, str_rsp)
            End If

        Catch ex As Exception
        End Try

        ' This runs after the Try even when an exception was caught, so a pending cancel is still
        ' reported as e.Cancelled. Because the Catch swallows every exception raised inside the
        ' Try, e.Error is not set by them.
        If (BackgroundWorker1.CancellationPending = True) Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Runs once per exchange after DoWork ends. The early exits for a closing form (negative
    ''' f_com_work) or a set f_task_bkgrwk return before f_com_work is reset to 0 and before the
    ''' progress bar is hidden.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Dim end_tornenex_flg As Integer = 0

        ' Resetting here makes a disable request last for one exchange, whichever way it ended.
        f_disp_packet_disable = 0
        f_log_packet_disable = 0
        If (f_com_work < 0) Then
            f_TornenexAnsState = -1
            Exit Sub
        End If

        ' With f_task_bkgrwk non-zero, completion does nothing more: no handler, no polling
        ' update, and f_com_work keeps its value.
        If (f_task_bkgrwk <> 0) Then
            Exit Sub
        End If

        ' The branches are tried in order: worker error, cancel, rejected answer, success. A
        ' cancelled run does nothing in its branch but still goes through the polling and
        ' f_com_work steps below.
        If (e.Error IsNot Nothing) Then
            clr_slave_info()
        ElseIf (e.Cancelled = True) Then
            If (Pause_Comm = 0) Then
            End If
        ElseIf (f_TornenexAnsState < 0) Then
            Text = MyAppTitle
            clr_slave_info()
        Else
            ' Reached only when check_TornenexAns accepted the packet, so RspBuff holds at least 4
            ' valid bytes and byte 2 is the status byte its state was taken from.
            disp_TornenexCommStatus(RspBuff(2))
            ' The sent command's function byte, not anything in the response, chooses the handler.
            ' Each byte value has its own case, so adding behaviour for a command means filling in
            ' its end_process method.
            Select Case (CmdBuff(2))    ' アンサデータはCmd「ファンクション」のみ必要
                Case &H0
                    end_process_Cmd00h()
                Case &H1
                    end_process_Cmd01h()
                    ' A non-zero f_Button_Cmd01h_Click asks for the protocol switch below after
                    ' this answer. The flag is cleared so the next Cmd01h answer does not switch
                    ' again.
                    If (f_Button_Cmd01h_Click = 0) Then
                    Else
                        end_tornenex_flg = 1
                        f_Button_Cmd01h_Click = 0
                    End If
                Case &H2
                    end_process_Cmd02h()
                Case &H3
                    end_process_Cmd03h()
                Case &H4
                    end_process_Cmd04h()
                Case &H5
                    end_process_Cmd05h()
                Case &H6
                    end_process_Cmd06h()
                Case &H7
                    end_process_Cmd07h()
                Case &H8
                    end_process_Cmd08h()
                Case &H9
                    end_process_Cmd09h()
                Case &HA
                    end_process_Cmd0Ah()
                Case &HB
                    end_process_Cmd0Bh()
                Case &HC
                    end_process_Cmd0Ch()
                Case &HD
                    end_process_Cmd0Dh()
                Case &HE
                    end_process_Cmd0Eh()
                Case &HF
                    end_process_Cmd0Fh()
                Case &H10
                    end_process_Cmd10h()
                Case &H11
                    end_process_Cmd11h()
                Case &H12
                    end_process_Cmd12h()
                Case &H13
                    end_process_Cmd13h()
                Case &H14
                    end_process_Cmd14h()
                Case &H15
                    end_process_Cmd15h()
                Case &H16
                    end_process_Cmd16h()
                Case &H17
                    end_process_Cmd17h()
                Case &H18
                    end_process_Cmd18h()
                Case &H19
                    end_process_Cmd19h()
                Case &H1A
                    end_process_Cmd1Ah()
                Case &H1B
                    end_process_Cmd1Bh()
                Case &H1C
                    end_process_Cmd1Ch()
                Case &H1D
                    end_process_Cmd1Dh()
                Case &H1E
                    end_process_Cmd1Eh()
                Case &H1F
                    end_process_Cmd1Fh()
                Case &H20
                    end_process_Cmd20h()
                Case &H21
                    end_process_Cmd21h()
                Case &H22
                    end_process_Cmd22h()
                Case &H23
                    end_process_Cmd23h()
                Case &H24
                    end_process_Cmd24h()
                Case &H25
                    end_process_Cmd25h()
                Case &H26
                    end_process_Cmd26h()
                Case &H27
                    end_process_Cmd27h()
                Case &H28
                    end_process_Cmd28h()
                Case &H29
                    end_process_Cmd29h()
                Case &H2A
                    end_process_Cmd2Ah()
                Case &H2B
                    end_process_Cmd2Bh()
                Case &H2C
                    end_process_Cmd2Ch()
                Case &H2D
                    end_process_Cmd2Dh()
                Case &H2E
                    end_process_Cmd2Eh()
                Case &H2F
                    end_process_Cmd2Fh()
                Case &H30
                    end_process_Cmd30h()
                Case &H31
                    end_process_Cmd31h()
                Case &H32
                    end_process_Cmd32h()
                Case &H33
                    end_process_Cmd33h()
                Case &H34
                    end_process_Cmd34h()
                Case &H35
                    end_process_Cmd35h()
                Case &H36
                    end_process_Cmd36h()
                Case &H37
                    end_process_Cmd37h()
                Case &H38
                    end_process_Cmd38h()
                Case &H39
                    end_process_Cmd39h()
                Case &H3A
                    end_process_Cmd3Ah()
                Case &H3B
                    end_process_Cmd3Bh()
                Case &H3C
                    end_process_Cmd3Ch()
                Case &H3D
                    end_process_Cmd3Dh()
                Case &H3E
                    end_process_Cmd3Eh()
                Case &H3F
                    end_process_Cmd3Fh()
                Case &H40
                    end_process_Cmd40h()
                Case &H41
                    end_process_Cmd41h()
                Case &H42
                    end_process_Cmd42h()
                Case &H43
                    end_process_Cmd43h()
                Case &H44
                    end_process_Cmd44h()
                Case &H45
                    end_process_Cmd45h()
                Case &H46
                    end_process_Cmd46h()
                Case &H47
                    end_process_Cmd47h()
                Case &H48
                    end_process_Cmd48h()
                Case &H49
                    end_process_Cmd49h()
                Case &H4A
                    end_process_Cmd4Ah()
                Case &H4B
                    end_process_Cmd4Bh()
                Case &H4C
                    end_process_Cmd4Ch()
                Case &H4D
                    end_process_Cmd4Dh()
                Case &H4E
                    end_process_Cmd4Eh()
                Case &H4F
                    end_process_Cmd4Fh()
                Case &H50
                    end_process_Cmd50h()
                Case &H51
                    end_process_Cmd51h()
                Case &H52
                    end_process_Cmd52h()
                Case &H53
                    end_process_Cmd53h()
                Case &H54
                    end_process_Cmd54h()
                Case &H55
                    end_process_Cmd55h()
                Case &H56
                    end_process_Cmd56h()
                Case &H57
                    end_process_Cmd57h()
                Case &H58
                    end_process_Cmd58h()
                Case &H59
                    end_process_Cmd59h()
                Case &H5A
                    end_process_Cmd5Ah()
                Case &H5B
                    end_process_Cmd5Bh()
                Case &H5C
                    end_process_Cmd5Ch()
                Case &H5D
                    end_process_Cmd5Dh()
                Case &H5E
                    end_process_Cmd5Eh()
                Case &H5F
                    end_process_Cmd5Fh()
                Case &H60
                    end_process_Cmd60h()
                Case &H61
                    end_process_Cmd61h()
                Case &H62
                    end_process_Cmd62h()
                Case &H63
                    end_process_Cmd63h()
                Case &H64
                    end_process_Cmd64h()
                Case &H65
                    end_process_Cmd65h()
                Case &H66
                    end_process_Cmd66h()
                Case &H67
                    end_process_Cmd67h()
                Case &H68
                    end_process_Cmd68h()
                Case &H69
                    end_process_Cmd69h()
                Case &H6A
                    end_process_Cmd6Ah()
                Case &H6B
                    end_process_Cmd6Bh()
                Case &H6C
                    end_process_Cmd6Ch()
                Case &H6D
                    end_process_Cmd6Dh()
                Case &H6E
                    end_process_Cmd6Eh()
                Case &H6F
                    end_process_Cmd6Fh()
                Case &H70
                    end_process_Cmd70h()
                Case &H71
                    end_process_Cmd71h()
                Case &H72
                    end_process_Cmd72h()
                Case &H73
                    end_process_Cmd73h()
                Case &H74
                    end_process_Cmd74h()
                Case &H75
                    end_process_Cmd75h()
                Case &H76
                    end_process_Cmd76h()
                Case &H77
                    end_process_Cmd77h()
                Case &H78
                    end_process_Cmd78h()
                Case &H79
                    end_process_Cmd79h()
                Case &H7A
                    end_process_Cmd7Ah()
                Case &H7B
                    end_process_Cmd7Bh()
                Case &H7C
                    end_process_Cmd7Ch()
                Case &H7D
                    end_process_Cmd7Dh()
                Case &H7E
                    end_process_Cmd7Eh()
                Case &H7F
                    end_process_Cmd7Fh()
                Case &H80
                    end_process_Cmd80h()
                Case &H81
                    end_process_Cmd81h()
                Case &H82
                    end_process_Cmd82h()
                Case &H83
                    end_process_Cmd83h()
                Case &H84
                    end_process_Cmd84h()
                Case &H85
                    end_process_Cmd85h()
                Case &H86
                    end_process_Cmd86h()
                Case &H87
                    end_process_Cmd87h()
                Case &H88
                    end_process_Cmd88h()
                Case &H89
                    end_process_Cmd89h()
                Case &H8A
                    end_process_Cmd8Ah()
                Case &H8B
                    end_process_Cmd8Bh()
                Case &H8C
                    end_process_Cmd8Ch()
                Case &H8D
                    end_process_Cmd8Dh()
                Case &H8E
                    end_process_Cmd8Eh()
                Case &H8F
                    end_process_Cmd8Fh()
                Case &H90
                    end_process_Cmd90h()
                Case &H91
                    end_process_Cmd91h()
                Case &H92
                    end_process_Cmd92h()
                Case &H93
                    end_process_Cmd93h()
                Case &H94
                    end_process_Cmd94h()
                Case &H95
                    end_process_Cmd95h()
                Case &H96
                    end_process_Cmd96h()
                Case &H97
                    end_process_Cmd97h()
                Case &H98
                    end_process_Cmd98h()
                Case &H99
                    end_process_Cmd99h()
                Case &H9A
                    end_process_Cmd9Ah()
                Case &H9B
                    end_process_Cmd9Bh()
                Case &H9C
                    end_process_Cmd9Ch()
                Case &H9D
                    end_process_Cmd9Dh()
                Case &H9E
                    end_process_Cmd9Eh()
                Case &H9F
                    end_process_Cmd9Fh()
                Case &HA0
                    end_process_CmdA0h()
                Case &HA1
                    end_process_CmdA1h()
                Case &HA2
                    end_process_CmdA2h()
                Case &HA3
                    end_process_CmdA3h()
                Case &HA4
                    end_process_CmdA4h()
                Case &HA5
                    end_process_CmdA5h()
                Case &HA6
                    end_process_CmdA6h()
                Case &HA7
                    end_process_CmdA7h()
                Case &HA8
                    end_process_CmdA8h()
                Case &HA9
                    end_process_CmdA9h()
                Case &HAA
                    end_process_CmdAAh()
                Case &HAB
                    end_process_CmdABh()
                Case &HAC
                    end_process_CmdACh()
                Case &HAD
                    end_process_CmdADh()
                Case &HAE
                    end_process_CmdAEh()
                Case &HAF
                    end_process_CmdAFh()
                Case &HB0
                    end_process_CmdB0h()
                Case &HB1
                    end_process_CmdB1h()
                Case &HB2
                    end_process_CmdB2h()
                Case &HB3
                    end_process_CmdB3h()
                Case &HB4
                    end_process_CmdB4h()
                Case &HB5
                    end_process_CmdB5h()
                Case &HB6
                    end_process_CmdB6h()
                Case &HB7
                    end_process_CmdB7h()
                Case &HB8
                    end_process_CmdB8h()
                Case &HB9
                    end_process_CmdB9h()
                Case &HBA
                    end_process_CmdBAh()
                Case &HBB
                    end_process_CmdBBh()
                Case &HBC
                    end_process_CmdBCh()
                Case &HBD
                    end_process_CmdBDh()
                Case &HBE
                    end_process_CmdBEh()
                Case &HBF
                    end_process_CmdBFh()
                Case &HC0
                    end_process_CmdC0h()
                Case &HC1
                    end_process_CmdC1h()
                Case &HC2
                    end_process_CmdC2h()
                Case &HC3
                    end_process_CmdC3h()
                Case &HC4
                    end_process_CmdC4h()
                Case &HC5
                    end_process_CmdC5h()
                Case &HC6
                    end_process_CmdC6h()
                Case &HC7
                    end_process_CmdC7h()
                Case &HC8
                    end_process_CmdC8h()
                Case &HC9
                    end_process_CmdC9h()
                Case &HCA
                    end_process_CmdCAh()
                Case &HCB
                    end_process_CmdCBh()
                Case &HCC
                    end_process_CmdCCh()
                Case &HCD
                    end_process_CmdCDh()
                Case &HCE
                    end_process_CmdCEh()
                Case &HCF
                    end_process_CmdCFh()
                Case &HD0
                    end_process_CmdD0h()
                Case &HD1
                    end_process_CmdD1h()
                Case &HD2
                    end_process_CmdD2h()
                Case &HD3
                    end_process_CmdD3h()
                Case &HD4
                    end_process_CmdD4h()
                Case &HD5
                    end_process_CmdD5h()
                Case &HD6
                    end_process_CmdD6h()
                Case &HD7
                    end_process_CmdD7h()
                Case &HD8
                    end_process_CmdD8h()
                Case &HD9
                    end_process_CmdD9h()
                Case &HDA
                    end_process_CmdDAh()
                Case &HDB
                    end_process_CmdDBh()
                Case &HDC
                    end_process_CmdDCh()
                Case &HDD
                    end_process_CmdDDh()
                Case &HDE
                    end_process_CmdDEh()
                Case &HDF
                    end_process_CmdDFh()
                Case &HE0
                    end_process_CmdE0h()
                Case &HE1
                    end_process_CmdE1h()
                Case &HE2
                    end_process_CmdE2h()
                Case &HE3
                    end_process_CmdE3h()
                Case &HE4
                    end_process_CmdE4h()
                Case &HE5
                    end_process_CmdE5h()
                Case &HE6
                    end_process_CmdE6h()
                Case &HE7
                    end_process_CmdE7h()
                Case &HE8
                    end_process_CmdE8h()
                Case &HE9
                    end_process_CmdE9h()
                Case &HEA
                    end_process_CmdEAh()
                Case &HEB
                    end_process_CmdEBh()
                Case &HEC
                    end_process_CmdECh()
                Case &HED
                    end_process_CmdEDh()
                Case &HEE
                    end_process_CmdEEh()
                Case &HEF
                    end_process_CmdEFh()
                Case &HF0
                    end_process_CmdF0h()
                Case &HF1
                    end_process_CmdF1h()
                Case &HF2
                    end_process_CmdF2h()
                Case &HF3
                    end_process_CmdF3h()
                Case &HF4
                    end_process_CmdF4h()
                Case &HF5
                    end_process_CmdF5h()
                Case &HF6
                    end_process_CmdF6h()
                Case &HF7
                    end_process_CmdF7h()
                Case &HF8
                    end_process_CmdF8h()
                Case &HF9
                    end_process_CmdF9h()
                Case &HFA
                    end_process_CmdFAh()
                Case &HFB
                    end_process_CmdFBh()
                Case &HFC
                    end_process_CmdFCh()
                Case &HFD
                    end_process_CmdFDh()
                Case &HFE
                    end_process_CmdFEh()
                Case &HFF
                    end_process_CmdFFh()
            End Select
        End If

        ' Switches to protocol 0 by reopening the serial port on CommPortName at 19200 baud, then
        ' closing the tornenex dialog.
        If (end_tornenex_flg <> 0) Then
            ' Runs only after a Cmd01h answer that followed a click marked by
            ' f_Button_Cmd01h_Click.
            f_work_protocol = 0
            init_MelCommSerialPort(CommPortName, 19200)
            SerialPort1.Open()
            tornenex_dialog.Close()
        End If

        ' In polling mode the button shows whether the last exchange got a valid answer, with a
        ' lime colour and SelectWord text 36 on success, or a transparent colour and text 37
        ' otherwise.
        If (f_PollingMode <> 0) Then
            If (f_TornenexAnsState < 0) Then
                Button_GetInfo.BackColor = Color.Transparent
                Button_GetInfo.Text = SelectWord(37, SelLanguage)
            Else
                Button_GetInfo.BackColor = Color.Lime
                Button_GetInfo.Text = SelectWord(36, SelLanguage)
            End If

            ' A negative f_timer_work leaves the timer alone. Otherwise Timer1 is restarted at
            ' TIMER_INTERVAL for the next poll.
            If (f_timer_work < 0) Then
            Else
                Timer1.Enabled = True
                Timer1.Interval = TIMER_INTERVAL
                f_timer_work = 0
                ' timer_work_error_cnt counts consecutive failed polls. One valid answer resets it
                ' to 0. For example, fail, fail, success gives 1, 2, 0.
                If (f_TornenexAnsState < 0) Then
                    timer_work_error_cnt += 1
                Else
                    timer_work_error_cnt = 0
                End If
                ' f_timer_work_end is set to 2 on every polling completion, success or failure,
                ' while the timer is running.
                f_timer_work_end = 2
            End If
        End If

        ' Clearing f_com_work marks the exchange as finished. This is skipped on the early-return
        ' paths above.
        f_com_work = 0
        ProgressBar1.Visible = False

    End Sub


    ''' <summary>
    ''' packet_size is the full length including the checksum byte. CmdBuff needs at least
    ''' packet_size + 1 elements, because a 0 is written just past the packet.
    ''' </summary>
    Private Sub create_TornenexPacket(packet_size As Integer)
        Dim chksum As Integer = 0
        ' The length byte is written before summing, so it is included in the checksum.
        CmdBuff(0) = CByte(packet_size)
        ' Sums bytes 0 to packet_size - 2. For a 4-byte packet that is the length byte and the
        ' next two bytes, and the checksum goes in byte 3.
        For i = 0 To packet_size - 2
            chksum += CmdBuff(i)
        Next
        ' The sum is reduced modulo TIMER_SEQ_MC_RUN and must fit in a Byte for CByte to succeed.
        CmdBuff(packet_size - 1) = CByte(chksum Mod TIMER_SEQ_MC_RUN)
        CmdBuff(packet_size) = 0
    End Sub

    ''' <summary>
    ''' Wraps ReadByte so that a failed read comes back as False instead of an exception. On failure
    ''' ans keeps its previous value.
    ''' </summary>
    Private Function SerialReadByte(ByRef ans As Byte) As Boolean
        Dim is_ans As Boolean
        Try
            ' ReadByte returns -1 at end of stream. CByte(-1) then throws, so that case also
            ' returns False.
            ans = CByte(SerialPort1.ReadByte)
            is_ans = True
        Catch ex As Exception
            is_ans = False
        End Try
        Return (is_ans)
    End Function

    ''' <summary>
    ''' Formats CmdBuff(0) to CmdBuff(len - 1) as two-digit hex joined by commas. For example, bytes
    ''' 4, 1, 10, 15 give "04,01,0A,0F". It takes the length from CmdBuff(0), so it must run after
    ''' create_TornenexPacket.
    ''' </summary>
    Private Function create_string_TornenexCmd() As String
        Dim i As Integer
        Dim cmd_len As Long = CmdBuff(0)
        Dim str_cmd As String = ""
        Dim cmd_code As Integer

        ' With a length byte of 0 the loop runs from 0 to -1 and the result is an empty string.
        For i = 0 To CInt(cmd_len - 1)
            cmd_code = CmdBuff(i)
            str_cmd += create_string_ItoAscHex(cmd_code)
            If i <> cmd_len - 1 Then
                str_cmd += ","
            End If
        Next
        Return (str_cmd.ToUpper())
    End Function

    ''' <summary>
    ''' Same format as the command string, taken from RspBuff with RspBuff(0) as the length. It
    ''' should only be called after check_TornenexAns has accepted the packet.
    ''' </summary>
    Private Function create_string_TornenexAns() As String
        Dim i As Integer
        Dim rsp_len As Long = RspBuff(0)
        Dim str_cmd As String = ""
        Dim rsp_code As Integer

        For i = 0 To CInt(rsp_len - 1)
            rsp_code = RspBuff(i)
            str_cmd += create_string_ItoAscHex(rsp_code)
            If i <> rsp_len - 1 Then
                str_cmd += ","
            End If
        Next
        Return (str_cmd.ToUpper())
    End Function

    ''' <summary>
    ''' Pads to two digits only for values under 16. For example, 10 gives "0A" and 200 gives "C8".
    ''' Values of 256 or more come out with three or more digits.
    ''' </summary>
    Private Function create_string_ItoAscHex(ByVal i As Integer) As String
        Dim str_item As String = ""

        If (i < 16) Then
            str_item += "0"
        End If
        str_item += System.Convert.ToString(i, 16)
        Return (str_item.ToUpper())
    End Function


    ''' <summary>
    ''' Reads a response directly from the port without the stopwatch loop used in DoWork, so each
    ''' ReadByte waits according to the port's own read timeout. It returns the check_TornenexAns
    ''' text: empty when the packet is accepted, otherwise the failure text or the exception
    ''' message.
    ''' </summary>
    Private Function read_TornenexAns() As String
        Dim j As Integer

        f_TornenexAnsState = -1

        Try
            ' The first byte gives the total length. A value of 0 or 1 reads no more bytes, and
            ' check_TornenexAns then rejects the packet.
            RspBuff(0) = CByte(SerialPort1.ReadByte())
            For j = 1 To CInt(RspBuff(0) - 1)
                RspBuff(j) = CByte(SerialPort1.ReadByte())
            Next

            Return (check_TornenexAns())

        Catch ex As Exception
            ' f_TornenexAnsState is still -1 on this path, because it was set before the Try.
            Return (ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Checks a response held in RspBuff and returns an empty string only when it passes. Any other
    ''' return means rejection and leaves f_TornenexAnsState unchanged.
    ''' </summary>
    Private Function check_TornenexAns() As String
        Dim j As Integer

        Dim chksum As UInt32 = 0
        Dim rsp_len As Byte = RspBuff(0)

        ' A valid response has at least 4 bytes: length, at least two bytes before the checksum,
        ' and the checksum.
        If (rsp_len < 4) Then
            Return ("正常なパケットを受信できませんでした")
        End If

        ' Adds every byte except the last, including the length byte. Only the low 8 bits of the
        ' sum are compared. For example, 04 00 10 14 sums 0x04 + 0x00 + 0x10 = 0x14, which matches
        ' the last byte.
        For j = 0 To CInt(rsp_len - 2)
            chksum += RspBuff(j)
        Next
        ' Masking to 8 bits lets sums over 255 still match a one-byte checksum. For example, a sum
        ' of 0x1F3 compares as 0xF3.
        chksum = chksum And 255
        If (chksum <> RspBuff(rsp_len - 1)) Then
            Return ("チェックサムが一致しません")
        End If

        ' The state is the upper nibble of byte 2. end_process_Cmd01h treats 0 as success, and any
        ' accepted packet makes f_TornenexAnsState non-negative.
        f_TornenexAnsState = RspBuff(2) And &HF0
        Return ("")    ' OK!!
    End Function


    ''' <summary>
    ''' Function byte 0x00 has no follow-up on completion.
    ''' </summary>
    Private Sub end_process_Cmd00h()
    End Sub

    ''' <summary>
    ''' Runs from RunWorkerCompleted only after an accepted answer, so RspBuff(0) is at least 4
    ''' here.
    ''' </summary>
    Private Sub end_process_Cmd01h()
        If (f_TornenexAnsState = 0) Then
            ' Slave info is cleared only for a successful answer with no payload beyond the
            ' minimum 4 bytes.
            If (RspBuff(0) = 4) Then
                clr_slave_info()
            End If
            ' The one-second sleep runs in the completion handler, so that thread is held for the
            ' whole second on every successful Cmd01h answer.
            Thread.Sleep(1000)
        End If
    End Sub

#End Region

End Class
