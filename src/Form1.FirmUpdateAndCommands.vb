' Writes new firmware to a device reached over SerialPort1 and sends single protocol commands to
' it from the dialog buttons. The firmware path starts with Button_FirmUpdateStart_Click, which
' reads a Motorola S-record file into the flat byte image BinData. It then starts
' BackgroundWorker_TornenexOnlineUpdate, which reads update info, puts the device into update
' mode, streams the image in device-sized chunks and compares a byte sum with the device's reply.
' Single commands fill CmdBuff through the tornenex_start overloads and run BackgroundWorker1.
' Every entry point first takes the communication lock via change_com_working. The lock is
' released by resetting f_com_work, and Timer1 is restarted when f_timer_work is 0.
Option Explicit On
Imports System.IO.Ports
Imports System.IO
Imports System.Threading
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Timer1 Event指定
    'COM処理中
    'Const
    'aelmk2用


    'ファームアップデート用
    'Wait時間

    Private Sub BackgroundWorker_LogCreate_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker_LogCreate.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub
    Private Sub BackgroundWorker_LogCreate_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_LogCreate.RunWorkerCompleted
        ' RunWorkerCompleted is raised on the UI thread, so the clipboard can be written here once
        ' the log text in LogStr is complete.
        Clipboard.SetDataObject(LogStr) 'データオブジェクトとしてクリップボードに記憶する
        'ログ生成後
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        ' f_com_work is released only while communication is not paused; with Pause_Comm nonzero
        ' it keeps its current value.
        If (Pause_Comm = 0) Then
            f_com_work = 0
        End If
    End Sub
    Private Sub Label_OutEnable_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If
        ' Both branches send command E0h and clear DebOutData. The allow branch adds one data
        ' byte, so the length in CmdBuff(0) is 5. The deny branch sends no data, so the length is
        ' 4.
        If (DebOutEnable = 0) Then
            'Allow debout
            DebOutData = 0
            CmdBuff(0) = 5
            CmdBuff(1) = TornenexAdr
            CmdBuff(2) = &HE0
            CmdBuff(3) = DebOutData
        Else
            'Deny debout
            DebOutData = 0
            CmdBuff(0) = 4
            CmdBuff(1) = TornenexAdr
            CmdBuff(2) = &HE0
        End If
        ' RspBuff(0) holds the reply length elsewhere in this code, so it is zeroed before the
        ' worker runs.
        RspBuff(0) = 0
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Used with False while the update worker runs, so no second update or command can start from
    ''' the dialog. It is re-enabled in RunWorkerCompleted and on a load error.
    ''' </summary>
    Private Sub Btn_enable_FirmUpdate_Busy(en As Boolean)
        tornenex_dialog.Button_FirmUpdateStart.Enabled = en
        tornenex_dialog.Button_MotFileOpen.Enabled = en
        tornenex_dialog.Button_Open_ParameterDialog.Enabled = en
        tornenex_dialog.Button_CloseDialog.Enabled = en

        tornenex_dialog.Button_Cmd85h.Enabled = en
        tornenex_dialog.Button_Cmd86h.Enabled = en
    End Sub
    Private Sub Button_FirmUpdateStart_Click(sender As System.Object, e As System.EventArgs)
        ' A click while the update worker is still busy is ignored.
        If (BackgroundWorker_TornenexOnlineUpdate.IsBusy = True) Then Exit Sub
        Dim reset_info As Integer = 1
        ' Only the button named Button_FirmUpdateStart asks for confirmation and sets reset_info
        ' to 0 for a full update. Any other sender keeps reset_info at 1. With 1, the worker only
        ' reads the update info, computes the image sum, shows it through disp_MotObjSum and
        ' stops.
        If (sender.Name = "Button_FirmUpdateStart") Then
            If (MessageBox.Show(Me, "C1650のファームウェアを書き換えます", "Start Update", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If
            reset_info = 0
        End If

        ' The file is checked before the lock is taken, so this early exit has nothing to undo.
        If (System.IO.File.Exists(tornenex_dialog.TextBox_MotFileName.Text) = False) Then
            MessageBox.Show(Me, "MOTファイルを確認できません", "エラー")
            Exit Sub
        End If
        ' From here on, every exit must clear f_com_work. The Catch block does this on a load
        ' error, and RunWorkerCompleted does it after the worker.
        If (change_com_working() = False) Then
            Exit Sub
        End If
        'フラッシュROMバッファの初期化
        Dim i As Integer
        Dim j As Integer
        Dim r_d As String
        Dim byte_size As Integer
        Dim adr As ULong

        BinData = Nothing
        MotLines = Nothing

        Btn_enable_FirmUpdate_Busy(False)

        If (reset_info = 0) Then
            clr_slave_info()
        End If

        'バイナリデータ作成
        ReDim BinData(MAX_BIN_DATA)
        Try
            ' BinData holds MAX_BIN_DATA + 1 bytes. It is filled with FFh so that addresses no
            ' record covers keep that value in the image and in the checksum.
            For i = 0 To MAX_BIN_DATA
                BinData(i) = &HFF
            Next
            ' The seeds are set so that the first pass can only lower BinData_ofs_adr to the
            ' smallest record address and the second pass can only raise typeS_adr_max.
            typeS_adr_max = 0
            BinData_ofs_adr = UInteger.MaxValue

            MotLines = System.IO.File.ReadAllLines(tornenex_dialog.TextBox_MotFileName.Text)

            Dim adr_str As String


            ' The first pass finds the lowest load address. The address field starts at character
            ' 4 and has 4, 6 or 8 hex digits for S1, S2 or S3. S0 and all other record types are
            ' skipped. For example, a line beginning "S1130400" gives 400h.
            For i = 0 To MotLines.Length - 1
                adr_str = ""
                If (MotLines(i).StartsWith("S0")) Then
                ElseIf (MotLines(i).StartsWith("S1")) Then
                    adr_str = MotLines(i).Substring(4, 4)
                ElseIf (MotLines(i).StartsWith("S2")) Then
                    adr_str = MotLines(i).Substring(4, 6)
                ElseIf (MotLines(i).StartsWith("S3")) Then
                    adr_str = MotLines(i).Substring(4, 8)
                Else
                End If

                If (adr_str <> "") Then
                    Dim wd As UInteger
                    wd = Convert.ToUInt32(adr_str, 16)
                    If (BinData_ofs_adr > wd) Then
                        BinData_ofs_adr = wd
                    End If
                End If
            Next

            ' The second pass writes data bytes at (address − BinData_ofs_adr). The count field
            ' counts the address, data and checksum bytes, so subtracting the address length plus
            ' one and doubling gives the number of data hex digits. Example: S1 count 13h = 19
            ' gives (19−3)*2 = 32 digits, which is 16 bytes starting at character 8. S3 count 15h
            ' = 21 gives (21−5)*2 = 32 digits starting at character 12.
            For i = 0 To MotLines.Length - 1
                If (MotLines(i).StartsWith("S0")) Then
                    r_d = ""
                    ' An S0 line gets an empty r_d, so no bytes are written and adr keeps its
                    ' previous value.
                    byte_size = (CInt("&H" + MotLines(i).Substring(2, 2)) - 3) * 2
                ElseIf (MotLines(i).StartsWith("S1")) Then

                    byte_size = (CInt("&H" + MotLines(i).Substring(2, 2)) - 3) * 2
                    adr = CULng("&H" + MotLines(i).Substring(4, 4))
                    r_d = MotLines(i).Substring(8, byte_size)
                ElseIf (MotLines(i).StartsWith("S2")) Then

                    byte_size = (CInt("&H" + MotLines(i).Substring(2, 2)) - 4) * 2
                    adr = CULng("&H" + MotLines(i).Substring(4, 6))
                    r_d = MotLines(i).Substring(10, byte_size)
                ElseIf (MotLines(i).StartsWith("S3")) Then

                    byte_size = (CInt("&H" + MotLines(i).Substring(2, 2)) - 5) * 2
                    adr = CULng("&H" + MotLines(i).Substring(4, 8))
                    r_d = MotLines(i).Substring(12, byte_size)
                Else
                    r_d = ""
                End If

                ' Each pair of hex digits becomes one byte, and adr advances with it. After the
                ' loop adr is one past the record's last byte.
                For j = 0 To r_d.Length - 1 Step 2
                    BinData(adr - BinData_ofs_adr) = CByte("&H" + r_d.Substring(j, 2))
                    adr += 1
                Next
                If (adr > typeS_adr_max) Then
                    typeS_adr_max = adr
                End If
            Next

            ' typeS_adr_max becomes the last written address, inclusive. Example: a single 16-byte
            ' record at 400h leaves 410h, and this step turns it into 40Fh.
            typeS_adr_max -= 1
        Catch ex As Exception
            ' Any parse failure ends here, such as a short line, bad hex or an index outside
            ' BinData. The buffers are dropped, the buttons come back, Timer1 restarts only if
            ' f_timer_work is 0, and the lock is released.
            ShowMsgBox(ex.Message, "エラー")
            Btn_enable_FirmUpdate_Busy(True)
            BinData = Nothing
            MotLines = Nothing

            If (f_timer_work = 0) Then
                Timer1.Enabled = True
                Timer1.Interval = TIMER_INTERVAL
            End If
            f_com_work = 0
            Exit Sub
        End Try

        ' The stored master version is cleared only before a real update, not for the
        ' checksum-only run.
        If (reset_info = 0) Then
            MasterVer = ""
            MasterVerData = -1
        End If
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Button_FirmUpdateCancel.Visible = True

        ' reset_info is passed as the worker argument, and DoWork reads it back from e.Argument.
        BackgroundWorker_TornenexOnlineUpdate.RunWorkerAsync(reset_info)

    End Sub

    Private Sub disp_off_Button_FirmUpdateCancel()
        Button_FirmUpdateCancel.Visible = False
    End Sub
    Private Sub disp_MotObjSum(ByVal sum_data As UInteger)
        If (flg_open_tornenex_dlg <> 0) Then
            ' The sum is shown as 0x plus eight upper-case hex digits, so 1234 becomes
            ' "0x000004D2". Nothing is written while the dialog flag is 0.
            tornenex_dialog.TextBox_MotObjSum.Text = "0x" & sum_data.ToString("X8")
        End If
    End Sub
    ''' <summary>
    ''' Does one blocking request and reply on the caller's thread, which is the update worker. It
    ''' sets the address and command, lets create_TornenexPacket complete CmdBuff, empties both
    ''' serial buffers so stale bytes cannot mix into the reply, and writes the packet. It then
    ''' waits and reads the answer into RspBuff with read_TornenexAns. It returns that function's
    ''' error text, which is empty on success, and callers then inspect RspBuff.
    ''' </summary>
    Private Function exeTornenex(ByVal adr As Byte, ByVal cmd_no As Byte, ByVal data_size As Byte, ByVal rsp_size As Byte) As String
        ' The packet is 4 bytes plus the data. This matches the CmdBuff(0) values tornenex_start
        ' uses: 4 with no data, 5 with one byte, up to 8.
        Dim send_size As Byte = data_size + 4
        Dim str As String
        Dim str_b As String

        CmdBuff(1) = adr
        CmdBuff(2) = cmd_no

        Thread.Sleep(1)
        create_TornenexPacket(send_size)
        SerialPort1.DiscardOutBuffer()
        SerialPort1.DiscardInBuffer()
        SerialPort1.Write(CmdBuff, 0, send_size)

        str = create_string_TornenexCmd()
        ' Invoke runs the display on the UI thread and blocks this thread until the display is
        ' done.
        Me.Invoke(New Delegate_DispStringData(AddressOf disp_TornenexCmdPacket), New Object() {str})

        ' Sleep time is (send_size + rsp_size + 4) * &H2AF8 \ TornenexBaudRate, in ms, by integer
        ' division. At 19200 baud, a 4-byte command with rsp_size 0 gives 88000 \ 19200 = 4 ms. The
        ' ASCII ID read (rsp_size 52) gives 660000 \ 19200 = 34 ms.
        Thread.Sleep(((send_size + rsp_size) + 4) * &H2AF8 \ TornenexBaudRate)

        Dim err_s As String
        err_s = read_TornenexAns()
        ' On a read error nothing is logged, and the answer box is still refreshed, with an empty
        ' string.
        If (err_s <> "") Then
            str_b = ""
        Else
            str_b = create_string_TornenexAns()
            Me.Invoke(New Delegate_Disp2StringData(AddressOf Logging_TornenexPacket), New Object() {str, str_b})
        End If
        Me.Invoke(New Delegate_DispStringData(AddressOf disp_TornenexAnsPacket), New Object() {str_b})

        Return err_s
    End Function
    Private Sub BackgroundWorker_TornenexOnlineUpdate_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_TornenexOnlineUpdate.DoWork
        Dim progressing As Integer
        Dim err_s As String
        Dim i As Integer
        Dim byte_size As Integer
        Dim send_data As Integer
        Dim update_info_adr As ULong
        Dim reset_info As Integer
        Dim rsp_sum As UInteger


        ' req_end_tornenex is set to 1 only after a full successful update. RunWorkerCompleted
        ' uses it to reopen the port and close the dialog.
        req_end_tornenex = 0
        Thread.Sleep(10)

        reset_info = 0
        ' With no Integer argument the worker falls back to 0, which means a full update.
        If (TypeOf e.Argument Is Integer) Then
            reset_info = CInt(e.Argument)
        End If

        Try
            progressing = 0
            BackgroundWorker_TornenexOnlineUpdate.ReportProgress(progressing)

            'アップデート情報取得
            err_s = exeTornenex(TornenexAdr, &HE9, 0, 0)
            ' A status byte in RspBuff(2) with either bit of 22h set counts as a failure for every
            ' command in this worker. Bit 01h also aborts here, with its own message.
            If (err_s <> "") Or ((RspBuff(2) And &H22) <> 0) Then
                Throw New Exception("アップデート情報の読出しを実行できませんでした")
            End If
            If ((RspBuff(2) And &H1) <> 0) Then
                Throw New Exception("モータ動作中のため、アップデート実行不可")
            End If
            ' RspBuff(0) minus 4 must be exactly 9. The nine data bytes are the chunk size in
            ' RspBuff(3), the ROM size as a UInt32 from index 4, and the start address as a UInt32
            ' from index 8, both read with BitConverter.
            send_data = RspBuff(0)
            send_data -= 4  '4->9  Packet Size確認     
            If (send_data <> 9) Then
                Throw New Exception("アップデート情報を取得できませんでした")
            End If
            byte_size = RspBuff(3)
            Dim rom_size As UInteger = BitConverter.ToUInt32(RspBuff, 4)
            update_info_adr = BitConverter.ToUInt32(RspBuff, 8)

            ' BinData holds only MAX_BIN_DATA + 1 bytes, so a larger ROM is refused.
            If (rom_size > MAX_BIN_DATA) Then
                Throw New Exception("Sorry!! 大容量ROMの書込みに対応していません。")
            End If
            'チェックサム
            BinDataSum = 0
            ' BinDataSum adds the first rom_size bytes of the image, counted from BinData_ofs_adr,
            ' including the FFh filler. For example, bytes 01h and FFh add to 100h.
            For i = 0 To rom_size - 1

                BinDataSum += BinData(i)
            Next

            ' In checksum-only mode the sum is shown on the UI thread and the worker ends.
            ' RunWorkerCompleted then restores the UI.
            If (reset_info <> 0) Then
                Me.Invoke(New Delegate_DispData_UL(AddressOf disp_MotObjSum), New Object() {BinDataSum})
                Exit Sub
            End If

            '動作モード確認
            err_s = exeTornenex(TornenexAdr, &HE8, 0, 0)
            If (err_s <> "") Or ((RspBuff(2) And &H22) <> 0) Then
                Throw New Exception("モード確認を実行できませんでした")
            End If
            ' RspBuff(3) = 1 is the mode the later recheck demands, so the device is already in
            ' update mode. Otherwise the ASCII ID is read with command 04h and a 52-byte reply,
            ' command EBh is sent, and the mode is checked again. When already in that mode, only
            ' command 01h and the wait are sent.
            If (RspBuff(3) <> 1) Then
                'アスキー情報取得
                err_s = exeTornenex(TornenexAdr, 4, 0, 52)
                If (err_s <> "") Or ((RspBuff(2) And &H22) <> 0) Then
                    Throw New Exception("アスキーIDの読出しを実行できませんでした")
                End If
                send_data = RspBuff(0)
                send_data -= 4

                Dim ver_s_adr As Integer = 0
                Dim ver_e_adr As Integer
                Dim ver_data() As Byte
                ' The loop looks for a carriage return (13) followed by ASCII "ver" in either
                ' case. ver_e_adr is the offset of that CR from RspBuff(3). Setting i to send_data
                ' ends the loop at the first match.
                For i = 0 To send_data - 1
                    If (RspBuff(3 + i) = 13 AndAlso (RspBuff(3 + i + 1) = &H76 Or RspBuff(3 + i + 1) = &H56) AndAlso (RspBuff(3 + i + 2) = &H65 Or RspBuff(3 + i + 2) = &H45) AndAlso (RspBuff(3 + i + 3) = &H72 Or RspBuff(3 + i + 3) = &H52)) Then
                        ver_e_adr = i
                        i = send_data
                    End If
                Next
                ReDim ver_data(ver_e_adr)

                For i = 0 To ver_e_adr
                    ver_data(i) = RspBuff(3 + i)
                Next


                ' The EBh data is one zero byte followed by the ID bytes 0..ver_e_adr, including
                ' the CR. That makes ver_e_adr + 2 data bytes. Example: a CR at offset 10 gives 1
                ' + 11 = 12 data bytes, so the packet length is 16.
                CmdBuff(3) = 0
                For i = 0 To ver_e_adr
                    CmdBuff(4 + i) = ver_data(i)
                Next

                ' Cancellation is checked only at this point. Right after it the cancel button is
                ' hidden, so a cancel request made after the EBh step is never seen.
                If (BackgroundWorker_TornenexOnlineUpdate.CancellationPending = True) Then
                    Throw New Exception("Cancel")
                End If
                Me.Invoke(New Delegate_DispOff(AddressOf disp_off_Button_FirmUpdateCancel))
                err_s = exeTornenex(TornenexAdr, &HEB, CByte(ver_e_adr + 2), 0)
                If (err_s <> "") Then
                    Throw (New Exception(err_s))
                End If

                If ((RspBuff(2) And &H22) <> 0) Then    '通信結果がEを含むとエラー
                    Throw New Exception("アップデート開始を実行できませんでした")
                End If
                ' The loop waits 11 times for FirmUpdateWaitTime_A and reports progress 0 to 10
                ' while the device switches mode.
                For i = 0 To 10
                    Thread.Sleep(FirmUpdateWaitTime_A)
                    BackgroundWorker_TornenexOnlineUpdate.ReportProgress(i)
                Next
                err_s = exeTornenex(TornenexAdr, &HE8, 0, 0)
                If (err_s <> "") Or ((RspBuff(2) And &H22) <> 0) Then
                    Throw New Exception("モード確認を実行できませんでした")
                End If
                If (RspBuff(3) <> 1) Then
                    Throw New Exception("アップデートモードへ移行しませんでした")
                End If
            Else
                err_s = exeTornenex(TornenexAdr, &H1, 0, 0)
                If (err_s <> "") Or ((RspBuff(2) And &H22) <> 0) Then
                    Throw New Exception("初期化に失敗しました")
                End If
                For i = 0 To 10
                    Thread.Sleep(FirmUpdateWaitTime_A)
                    BackgroundWorker_TornenexOnlineUpdate.ReportProgress(i)
                Next
            End If

            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_Rsp04h_2_LightPink), New Object() {STR_NOW_FIRMUPDATE_MODE})
            progressing = 10
            BackgroundWorker_TornenexOnlineUpdate.ReportProgress(progressing)

            Dim count_send_data As UInteger
            Dim addr_step As Integer
            Dim send_base_adr As ULong


            ' addr_step is the span from the device's start address to the last image address, and
            ' it is the denominator for progress. With the floating-point "/", a span of 8000h =
            ' 32768 and a count of 16384 give 10 + 0.5*90 = 55%.
            addr_step = CInt(typeS_adr_max - update_info_adr)
            send_base_adr = update_info_adr
            Dim adr As ULong
            ' Each pass sends byte_size bytes taken from BinData at (adr − BinData_ofs_adr),
            ' starting at the device's start address and stepping by byte_size up to typeS_adr_max
            ' inclusive. Example: start 0, last address 3FFh and a chunk size of 128 give 8 ECh
            ' commands.
            For adr = send_base_adr To (typeS_adr_max) Step byte_size
                Dim bin_idx As ULong
                bin_idx = adr - BinData_ofs_adr
                For i = 0 To byte_size - 1
                    CmdBuff(3 + i) = BinData(CInt(bin_idx))
                    bin_idx += 1
                Next

                err_s = exeTornenex(TornenexAdr, &HEC, CByte(byte_size), 0)
                If (err_s <> "") Or ((RspBuff(2) And &H22) <> 0) Then
                    Throw New Exception("データ転送できませんでした(ECh)")
                End If
                ' A nonzero RspBuff(3) is a failure reported by the device. Otherwise
                ' RspBuff(4..7) holds the device's running byte count, which drives the progress
                ' value.
                If (RspBuff(3) <> 0) Then
                    Throw New Exception(STR_FAILED_UPDATE)
                End If
                count_send_data = BitConverter.ToUInt32(RspBuff, 4)
                progressing = CInt(10 + (count_send_data / addr_step) * 90)
                If (progressing > 100) Then progressing = 100

                BackgroundWorker_TornenexOnlineUpdate.ReportProgress(progressing)

                ' An extra FirmUpdateWaitTime_B pause is added whenever the device's count is a
                ' multiple of 256.
                If (count_send_data Mod 256) = 0 Then
                    Thread.Sleep(FirmUpdateWaitTime_B)
                End If
            Next
            ' EDh closes the data transfer. It gets the same status and result checks as each
            ' chunk, and its final count updates the progress once more.
            err_s = exeTornenex(TornenexAdr, &HED, 0, 0)
            If (err_s <> "") Or ((RspBuff(2) And &H22) <> 0) Then
                Throw New Exception("データ転送完了が実行されませんでした(EDh)")
            End If
            If (RspBuff(3) <> 0) Then
                Throw New Exception(STR_FAILED_UPDATE)
            End If
            count_send_data = BitConverter.ToUInt32(RspBuff, 4)
            progressing = CInt(10 + (count_send_data / addr_step) * 90)
            If (progressing > 100) Then progressing = 100
            BackgroundWorker_TornenexOnlineUpdate.ReportProgress(progressing)

            Thread.Sleep(FirmUpdateWaitTime_C)

            ' BinDataSum is placed as 4 bytes at CmdBuff(3) and sent with EEh. The device's own
            ' sum, returned in RspBuff(4..7), must match it exactly.
            relocation_TornenexCmdData(BinDataSum, 4, 3)
            err_s = exeTornenex(TornenexAdr, &HEE, 4, 0)
            If (err_s <> "") Or ((RspBuff(2) And &H22) <> 0) Then
                Throw New Exception("アップデート終了が実行されませんでした(EEh)")
            End If
            If (RspBuff(3) <> 0) Then
                Throw New Exception(STR_FAILED_UPDATE)
            End If
            rsp_sum = BitConverter.ToUInt32(RspBuff, 4)

            If (BinDataSum <> rsp_sum) Then
                Throw New Exception("チェックサムが合いませんでした")
            End If
            Thread.Sleep(FirmUpdateWaitTime_D)
            Dim s As String
            s = "　　　アップデート正常完了　　　" + vbCr + vbCr + "　　メンテナンス画面を閉じます　"
            ' The flag is set before the messages are shown, so RunWorkerCompleted reinitialises
            ' the port and closes the dialog after this success.
            req_end_tornenex = 1
            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_Rsp04h_2_LightPink), New Object() {""})
            Me.Invoke(New Delegate_Disp2StringData(AddressOf ShowMsgBox), New Object() {s, "メッセージ"})
        Catch ex As Exception
            ' Every failure, including the "Cancel" exception, is reported here on the UI thread.
            ' req_end_tornenex stays 0, so the dialog stays open and the port is not
            ' reinitialised.
            Me.Invoke(New Delegate_Disp2StringData(AddressOf ShowMsgBox), New Object() {"エラー発生" & vbCr & ex.Message, "メッセージ"})
        End Try


    End Sub
    Private Sub BackgroundWorker_TornenexOnlineUpdate_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker_TornenexOnlineUpdate.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        ' The percentage label is written only while the dialog flag is set. The progress bar is
        ' always updated.
        If (flg_open_tornenex_dlg <> 0) Then
            tornenex_dialog.Label_ProgressInfo.Text = e.ProgressPercentage.ToString & "%"
        End If
    End Sub
    Private Sub BackgroundWorker_TornenexOnlineUpdate_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_TornenexOnlineUpdate.RunWorkerCompleted
        ' Runs after DoWork in every case: success, failure or checksum-only. It releases the lock
        ' and re-enables the dialog buttons.
        ProgressBar1.Visible = False
        Button_FirmUpdateCancel.Visible = False
        f_com_work = 0

        Btn_enable_FirmUpdate_Busy(True)
        tornenex_dialog.Label_ProgressInfo.Text = ""
        ' After a successful update, the protocol flag is reset and the port is set up again at
        ' 19200 baud and reopened before the dialog closes.
        If (req_end_tornenex <> 0) Then
            f_work_protocol = 0
            init_MelCommSerialPort(CommPortName, 19200)
            SerialPort1.Open()
            tornenex_dialog.Close()
        End If
        If (f_timer_work = 0) Then
            Timer1.Enabled = True
            Timer1.Interval = TIMER_INTERVAL
        End If
    End Sub

    Private Sub Button_FirmUpdateCancel_Click(sender As System.Object, e As System.EventArgs) Handles Button_FirmUpdateCancel.Click
        ' CancelAsync only sets CancellationPending. The update worker looks at it once, just
        ' before EBh.
        BackgroundWorker_TornenexOnlineUpdate.CancelAsync()
    End Sub

    '**************************************************************
    '   各種ボタン処理
    '**************************************************************
    Private Sub tornenex_start(ByVal cmd_no As Byte)
        ' CmdBuff(0) holds the total packet length: 4 for a bare command and one more for each
        ' data byte, as the other overloads show with 5, 6, 7 and 8. BackgroundWorker1 must be
        ' idle, or RunWorkerAsync throws. Callers take the lock first.
        CmdBuff(0) = 4
        CmdBuff(1) = TornenexAdr
        CmdBuff(2) = cmd_no
        RspBuff(0) = 0
        ProgressBar1.Visible = True
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub tornenex_start(ByVal cmd_no As Byte, cdata As Byte)
        CmdBuff(0) = 5
        CmdBuff(1) = TornenexAdr
        CmdBuff(2) = cmd_no
        CmdBuff(3) = cdata
        RspBuff(0) = 0
        ProgressBar1.Visible = True
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub tornenex_start(ByVal cmd_no As Byte, cdata As Byte, cdata2 As Byte)
        CmdBuff(0) = 6
        CmdBuff(1) = TornenexAdr
        CmdBuff(2) = cmd_no
        CmdBuff(3) = cdata
        CmdBuff(4) = cdata2
        RspBuff(0) = 0
        ProgressBar1.Visible = True
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub tornenex_start(ByVal cmd_no As Byte, sdata As Short)
        CmdBuff(0) = 6
        CmdBuff(1) = TornenexAdr
        CmdBuff(2) = cmd_no
        ' The Short goes into two bytes starting at CmdBuff(3), so the length is 6.
        relocation_TornenexCmdData(sdata, 2, 3)
        RspBuff(0) = 0
        ProgressBar1.Visible = True
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub tornenex_start(ByVal cmd_no As Byte, cdata As Byte, sdata As Short)
        CmdBuff(0) = 7
        CmdBuff(1) = TornenexAdr
        CmdBuff(2) = cmd_no
        CmdBuff(3) = cdata
        ' One byte sits at index 3 and the Short fills indexes 4 and 5, giving a length of 7.
        relocation_TornenexCmdData(sdata, 2, 4)
        RspBuff(0) = 0
        ProgressBar1.Visible = True
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub tornenex_start(ByVal cmd_no As Byte, ldata As Integer)
        CmdBuff(0) = 8
        CmdBuff(1) = TornenexAdr
        CmdBuff(2) = cmd_no
        ' The Integer fills four bytes from index 3, giving a length of 8. It is used for 86h and
        ' for the EEh-style 4-byte data.
        relocation_TornenexCmdData(ldata, 4, 3)
        RspBuff(0) = 0
        ProgressBar1.Visible = True
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub Button_Cmd00h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H0)
    End Sub
    Private Sub Button_Cmd01h_Click(sender As System.Object, e As System.EventArgs)
        ' Confirmation comes before the lock here, so cancelling needs no cleanup.
        Dim str As String = "　　　C1650をリブートします" + vbCr + vbCr + "実行後にメンテナンス画面を閉じます"
        If (MessageBox.Show(Me, str, "C1650の初期化", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel) Then
            Exit Sub
        End If
        If (change_com_working() = False) Then
            Exit Sub
        End If
        ' The flag is set only once the lock is held and the command is about to start.
        f_Button_Cmd01h_Click = 1
        tornenex_start(&H1)
    End Sub
    Private Sub Button_Cmd02h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H2)
    End Sub
    Private Sub Button_Cmd03h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H3)
    End Sub
    Private Sub Button_Cmd04h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H4)
    End Sub
    Private Sub Button_Cmd05h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H5)
    End Sub
    Private Sub Button_WriteEEPROM_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If
        ' The lock is already held when this dialog appears. Cancelling must undo it by restarting
        ' Timer1 when f_timer_work is 0 and clearing f_com_work, or later commands would be
        ' blocked.
        If (MessageBox.Show("EEPROMに書込みます" + vbCr + "よろしいですか？", "EEPROM書込み", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel) Then
            If (f_timer_work = 0) Then
                Timer1.Enabled = True
            End If
            f_com_work = 0
            Exit Sub
        End If

        ' Command 0Ah carries one data byte that selects the action: 53h here, FFh for the clear
        ' button and 41h for Button_Cmd0Ah.
        tornenex_start(&HA, CByte(&H53))
    End Sub
    Private Sub Button_ClrEEPROM_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If
        If (MessageBox.Show("EEPROMを消去します" + vbCr + "よろしいですか？", "EEPROM書込み", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel) Then
            If (f_timer_work = 0) Then
                Timer1.Enabled = True
            End If
            f_com_work = 0
            Exit Sub
        End If

        tornenex_start(&HA, CByte(&HFF))
    End Sub
    Private Sub Button_Cmd0Ah_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)

        If (change_com_working() = False) Then
            Exit Sub
        End If
        ' A right button release sends 0Ah with FFh and a left release sends 0Ah with 41h, each
        ' after confirmation. Any other mouse button just undoes the lock taken above.
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            If (MessageBox.Show("EEPROMを消去します" + vbCr + "よろしいですか？", "EEPROM書込み", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel) Then
                If (f_timer_work = 0) Then
                    Timer1.Enabled = True
                End If
                f_com_work = 0
                Exit Sub
            End If

            tornenex_start(&HA, CByte(&HFF))

        ElseIf (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            If (MessageBox.Show("EEPROMに書込みます" + vbCr + "よろしいですか？", "EEPROM書込み", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel) Then
                If (f_timer_work = 0) Then
                    Timer1.Enabled = True
                End If
                f_com_work = 0
                Exit Sub
            End If

            tornenex_start(&HA, CByte(&H41))
        Else
            If (f_timer_work = 0) Then
                Timer1.Enabled = True
            End If
            f_com_work = 0
            Exit Sub
        End If
    End Sub
    Private Sub Button_Cmd0Ah_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If
        If (MessageBox.Show("EEPROMに書込みます" + vbCr + "よろしいですか？", "EEPROM書込み", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel) Then
            If (f_timer_work = 0) Then
                Timer1.Enabled = True
            End If
            f_com_work = 0
            Exit Sub
        End If

        tornenex_start(&HA, CByte(&H41))
    End Sub
    Private Sub Button_Cmd0Fh_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&HF)
    End Sub
    Private Sub Button_Cmd40h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H40)
    End Sub
    Private Sub Button_Cmd41h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H41)
    End Sub

    Private Sub Button_Cmd42h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H42)
    End Sub
    Private Sub Button_Cmd43h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H43)
    End Sub
    Private Sub Button_Cmd44h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H44)
    End Sub
    Private Sub Button_Cmd45h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H45)
    End Sub

    Private Sub Button_Cmd47h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H47)
    End Sub

    Private Sub ReadServoPara(ByVal para_no As Byte)
        If (change_com_working() = False) Then
            Exit Sub
        End If
        tornenex_start(&H4F, para_no)
    End Sub

    Private Sub Button_Cmd85h_Click(sender As System.Object, e As System.EventArgs)
        Dim cdata As Byte
        ' The text is parsed before the lock is taken, so a FormatException or OverflowException
        ' from non-numeric text or a value above 255 leaves no lock held.
        cdata = Convert.ToByte(tornenex_dialog.TextBox_Cmd85h.Text)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H85, cdata)
    End Sub

    Private Sub Button_Cmd86h_Click(sender As System.Object, e As System.EventArgs)
        Dim cdata As Byte
        Dim cdata2 As Integer
        cdata = Convert.ToByte(tornenex_dialog.TextBox_Cmd86h.Text)
        cdata2 = Convert.ToInt32(tornenex_dialog.TextBox_Cmd86h_2.Text)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        ' The second value is shifted up one byte and the first fills the low byte. Example: "3"
        ' and "2" give 2*100h + 3 = 203h, which the Integer overload sends as four bytes.
        cdata2 = (cdata2 * &H100) And &HFFFFFF00
        cdata2 += cdata
        tornenex_start(CByte(&H86), cdata2)
    End Sub
    Private Sub Button_Cmd88h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&H88, 0)
    End Sub

    Private Sub Button_CmdE2h_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If

        tornenex_start(&HE2)
    End Sub
    Private Sub Button_CmdE2h_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If
        ' A right click toggles polling. Turning it on sets f_timer_work to 0 and colours
        ' Button_GetInfo lime. Turning it off sets f_timer_work to −1 and restores the button.
        ' Every click then turns off packet display and logging and sends E2h.
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            '右クリック
            If (f_PollingMode = 0) Then
                f_PollingMode = 1
                f_timer_work = 0
                Button_GetInfo.BackColor = Color.Lime
            Else
                f_PollingMode = 0
                f_timer_work = -1
                Button_GetInfo.BackColor = Color.Transparent
                Button_GetInfo.Text = "Get Info"
            End If
        ElseIf (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            '左クリック
        Else
        End If
        f_disp_packet_disable = 1
        f_log_packet_disable = 1

        tornenex_start(&HE2)
    End Sub

    Private Sub disp_mstatus(ByVal cdata As Byte)


    End Sub

    Private Sub Button_CmdEAh_Click(sender As System.Object, e As System.EventArgs)
        If (change_com_working() = False) Then
            Exit Sub
        End If
        tornenex_start(&HEA)
    End Sub
End Class
