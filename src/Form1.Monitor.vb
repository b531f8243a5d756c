' Builds ASCII-hex request frames that read or monitor the controller's D and M devices, and
' decodes the replies into screen fields and cached values. Each start_ method appends text pieces
' to a byte buffer with Chg_Str_to_Array, passes the buffer to Set_CmdBuff_MelComm_Type4_4CFrame
' and starts BackgroundWorker_MC_Type4_4CFrame. update_AllDevice and update_RunMonitor_Device
' parse a reply buffer laid out in the order those requests list their devices, with four hex
' characters per 16-bit word. D words are first copied into TextBox_HexStr_RdOnly_DeviceD, and
' every later value is parsed back from that textbox text, while M words are expanded bit by bit
' into DeviceM before Action_DeviceM runs. Parameter values are cached in C1650_ParaData, which
' the chk_ functions compare against so the monitor path redraws only parameters that changed.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "C1650 Monitor All Device"
    ''' <summary>
    ''' Sends command "0406" with two blocks: one D block starting at D64 and one M block starting
    ''' at M0 with count "0008". This is the D64-onward plus 8-word M layout that
    ''' update_RunMonitor_Device parses when it does not take the D0–D15 section first.
    ''' </summary>
    Private Sub start_RunMonitor_Device()
        Dim lwkCmd As String
        Dim lwkSubCmd As String
        Dim index As UShort
        Dim sendbuff(200) As Byte

        lwkCmd = "0406"
        lwkSubCmd = "0000"
        index = 0
        ' Each Chg_Str_to_Array call writes at index and returns the position for the next piece,
        ' so the order of these calls is the order of the fields in the frame.
        index = Chg_Str_to_Array(lwkCmd, sendbuff, index)
        index = Chg_Str_to_Array(lwkSubCmd, sendbuff, index)
        ' In every request here the first count, read as hexadecimal, equals the number of device
        ' entries that follow. Here it is 2, for one D block and one M block, while the second
        ' count is "00".
        index = Chg_Str_to_Array("02", sendbuff, index)                '指定点数(D)
        index = Chg_Str_to_Array("00", sendbuff, index)                '指定点数(M)

        index = Chg_Str_to_Array("D*", sendbuff, index)                'Device Type
        ' "000064" is the same six-digit text that 64.ToString("D6") produces in the loops below.
        ' The count "0010" read as hexadecimal is 16, matching D64 to D79.
        index = Chg_Str_to_Array("000064", sendbuff, index)
        index = Chg_Str_to_Array("0010", sendbuff, index)

        index = Chg_Str_to_Array("M*", sendbuff, index)                'Device Type
        index = Chg_Str_to_Array("000000", sendbuff, index)
        index = Chg_Str_to_Array("0008", sendbuff, index)

        ' The final index, which counts everything appended so far, tells the frame builder how
        ' much of sendbuff is used.
        Set_CmdBuff_MelComm_Type4_4CFrame(sendbuff, index)
        ' BackgroundWorker.RunWorkerAsync throws InvalidOperationException while the worker is
        ' still busy, so a new request can only start after the previous one has finished.
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Sends command "0403" with 24 separate entries, each a device code and a six-digit address
    ''' with no count field: D64 to D79 one word each, then eight M words. It covers the same
    ''' devices as start_RunMonitor_Device, listed entry by entry.
    ''' </summary>
    Private Sub start_RunMonitor2_Device()
        Dim lwkCmd As String
        Dim lwkSubCmd As String
        Dim index As UShort
        Dim wkstr As String
        Dim sendbuff(240) As Byte
        Dim lwk As Integer
        Dim lwkno As Integer

        lwkCmd = "0403"
        lwkSubCmd = "0000"
        index = 0
        index = Chg_Str_to_Array(lwkCmd, sendbuff, index)
        index = Chg_Str_to_Array(lwkSubCmd, sendbuff, index)
        ' "18" read as hexadecimal is 24, the 16 D entries plus the 8 M entries appended below.
        ' Changing either loop count means changing this text.
        index = Chg_Str_to_Array("18", sendbuff, index)                '指定点数(D)
        index = Chg_Str_to_Array("00", sendbuff, index)                '指定点数(M)

        ' The loop formats lwk with "D6", so 64 becomes "000064" and the entries run from D64 to
        ' D79.
        lwk = 64
        For lwkno = 0 To (16 - 1)
            wkstr = lwk.ToString("D6")
            index = Chg_Str_to_Array("D*", sendbuff, index)                'Device Type
            index = Chg_Str_to_Array(wkstr, sendbuff, index)
            lwk = lwk + 1
        Next lwkno

        lwk = 0
        ' M entries step by 16 (M0, M16, … M112) because each entry yields one 16-bit word of M
        ' bits. Eight entries therefore cover M0 to M127, the 128 DeviceM slots the decode loops
        ' fill.
        For lwkno = 0 To (8 - 1)
            wkstr = lwk.ToString("D6")
            index = Chg_Str_to_Array("M*", sendbuff, index)                'Device Type
            index = Chg_Str_to_Array(wkstr, sendbuff, index)
            lwk = lwk + 16
        Next lwkno

        Set_CmdBuff_MelComm_Type4_4CFrame(sendbuff, index)
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Sends command "0801" with 40 entries: D0 to D15, D64 to D79, then eight M words at 16-bit
    ''' steps. update_RunMonitor_Device parses a D0–D15 section first only when McRcvCnt equals 182;
    ''' otherwise it starts at D64.
    ''' </summary>
    Private Sub start_SetMon_RunMonitor_Device()
        Dim lwkCmd As String
        Dim lwkSubCmd As String
        Dim index As UShort
        Dim wkstr As String
        ' The 12-character header plus 40 entries of 8 characters each come to 332 characters,
        ' counting one byte per character. That fits the 361 elements of sendbuff(360), so more
        ' entries need a larger array.
        Dim sendbuff(360) As Byte
        Dim lwk As Integer
        Dim lwkno As Integer

        lwkCmd = "0801"
        lwkSubCmd = "0000"
        index = 0
        index = Chg_Str_to_Array(lwkCmd, sendbuff, index)
        index = Chg_Str_to_Array(lwkSubCmd, sendbuff, index)
        ' "28" read as hexadecimal is 40 = 16 + 16 + 8, the entries appended by the three loops.
        index = Chg_Str_to_Array("28", sendbuff, index)                '指定点数(D)
        index = Chg_Str_to_Array("00", sendbuff, index)                '指定点数(M)

        ' The first loop covers D0 to D15, the registers that parameters 0 to 7 are parsed from.
        lwk = 0
        For lwkno = 0 To (16 - 1)
            wkstr = lwk.ToString("D6")
            index = Chg_Str_to_Array("D*", sendbuff, index)                'Device Type
            index = Chg_Str_to_Array(wkstr, sendbuff, index)
            lwk = lwk + 1
        Next lwkno

        lwk = 64
        For lwkno = 0 To (16 - 1)
            wkstr = lwk.ToString("D6")
            index = Chg_Str_to_Array("D*", sendbuff, index)                'Device Type
            index = Chg_Str_to_Array(wkstr, sendbuff, index)
            lwk = lwk + 1
        Next lwkno

        lwk = 0
        For lwkno = 0 To (8 - 1)
            wkstr = lwk.ToString("D6")
            index = Chg_Str_to_Array("M*", sendbuff, index)                'Device Type
            index = Chg_Str_to_Array(wkstr, sendbuff, index)
            lwk = lwk + 16
        Next lwkno

        Set_CmdBuff_MelComm_Type4_4CFrame(sendbuff, index)
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Sends only the command "0802" and its subcommand, with no counts or device entries.
    ''' </summary>
    Private Sub start_GetMon_RunMonitor_Device()
        Dim lwkCmd As String
        Dim lwkSubCmd As String
        Dim index As UShort
        Dim sendbuff(200) As Byte

        lwkCmd = "0802"
        lwkSubCmd = "0000"
        index = 0
        index = Chg_Str_to_Array(lwkCmd, sendbuff, index)
        index = Chg_Str_to_Array(lwkSubCmd, sendbuff, index)

        Set_CmdBuff_MelComm_Type4_4CFrame(sendbuff, index)
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Uses the same command as start_RunMonitor_Device, but the D block starts at D0 with count
    ''' "0050". Read as hexadecimal this is 80 words, D0 to D79, which is why update_AllDevice
    ''' copies registers 0 to 79 and then jumps to character 320 = 80 × 4 for the M words.
    ''' </summary>
    Private Sub start_AllDeviceRead()
        Dim lwkCmd As String
        Dim lwkSubCmd As String
        Dim index As UShort
        Dim sendbuff(200) As Byte

        lwkCmd = "0406"
        lwkSubCmd = "0000"
        index = 0
        index = Chg_Str_to_Array(lwkCmd, sendbuff, index)
        index = Chg_Str_to_Array(lwkSubCmd, sendbuff, index)
        index = Chg_Str_to_Array("02", sendbuff, index)                '指定点数(D)
        index = Chg_Str_to_Array("00", sendbuff, index)                '指定点数(M)

        index = Chg_Str_to_Array("D*", sendbuff, index)                'Device Type
        index = Chg_Str_to_Array("000000", sendbuff, index)
        index = Chg_Str_to_Array("0050", sendbuff, index)

        index = Chg_Str_to_Array("M*", sendbuff, index)                'Device Type
        index = Chg_Str_to_Array("000000", sendbuff, index)
        index = Chg_Str_to_Array("0008", sendbuff, index)

        Set_CmdBuff_MelComm_Type4_4CFrame(sendbuff, index)
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Decodes the reply to a full read. It refreshes position, speed, cycle, operation counter,
    ''' setup switches and the parameter fields, and req_update_C1650_ParaNo chooses which parameter
    ''' fields are redrawn.
    ''' </summary>
    Private Sub update_AllDevice(ByVal rcvbuff() As Byte)
        Dim index As Integer
        Dim ipos As Integer
        Dim lwk_UInt32 As UInt32
        Dim lwkno As Integer
        Dim lwkbit As Integer
        Dim wksw As UInt32

        index = 0
        ' Copies the D0 to D79 text into the textbox array. All later values are parsed from those
        ' textboxes rather than from rcvbuff, so this step must come first.
        update_HexStr_RdOnly_DeviceD_All_from_rcvbuff(0, 79, rcvbuff, index)
        ' The M words begin after 80 words of four hex characters, at a fixed offset of 320.
        index = 320

        ipos = 0
        For lwkno = 0 To (8 - 1)
            ' Four ASCII hex characters form one 16-bit word. Convert.ToUInt32 with base 16 throws
            ' FormatException on any character that is not a hex digit.
            lwk_UInt32 = Convert.ToUInt32(("" & Chr(rcvbuff(index)) & Chr(rcvbuff(index + 1)) &
                          Chr(rcvbuff(index + 2)) & Chr(rcvbuff(index + 3))), 16)
            ' Bits are taken least significant first. For example, word "0005" sets DeviceM(0) and
            ' DeviceM(2) to 1 and DeviceM(1) to 0, and after 8 words ipos has filled DeviceM(0) to
            ' DeviceM(127).
            wksw = 1
            For lwkbit = 0 To (16 - 1)
                If (lwk_UInt32 And wksw) = 0 Then
                    DeviceM(ipos) = 0
                Else
                    DeviceM(ipos) = 1
                End If
                ipos = ipos + 1
                wksw = wksw * 2
            Next lwkbit
            index = index + 4
        Next lwkno

        ' Action_DeviceM runs only after all 128 DeviceM entries have been refreshed.
        Action_DeviceM()

        ' 32-bit values join the higher register's text before the lower's: D65 "0001" and D64
        ' "86A0" give "000186A0", which is 100000. With base 16, Convert.ToInt32 treats
        ' eight-digit text from "80000000" upward as negative two's-complement values.
        Dim lwk As Integer = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(64 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(64).Text), 16)
        disp_NowPos(lwk)

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(64 + 3).Text _
            & TextBox_HexStr_RdOnly_DeviceD(64 + 2).Text), 16)
        disp_NowSpd(lwk)

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(64 + 5).Text _
            & TextBox_HexStr_RdOnly_DeviceD(64 + 4).Text), 16)
        disp_NowCycle(lwk)

        ' The operation counter is parsed as UInt32, so "FFFFFFFF" shows as 4294967295 rather than
        ' -1.
        lwk_UInt32 = Convert.ToUInt32((TextBox_HexStr_RdOnly_DeviceD(64 + 7).Text _
            & TextBox_HexStr_RdOnly_DeviceD(64 + 6).Text), 16)
        TextBox_OpCounter.Text = lwk_UInt32.ToString

        ' D62 is a single word, and disp_SetupSW examines only its low 8 bits. Only this method
        ' refreshes it; update_RunMonitor_Device does not.
        lwk = Convert.ToInt32(TextBox_HexStr_RdOnly_DeviceD(62).Text, 16)
        disp_SetupSW(lwk)

        '2021.04.13 update
        Dim ParaNo As Integer
        ' A negative ParaNo redraws every parameter, and a number from 0 to 20 redraws only that
        ' one. Every value is still parsed, so a non-hex textbox throws even for parameters that
        ' are not redrawn. Numbers 8 and 9 have no branch here.
        ParaNo = req_update_C1650_ParaNo
        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(0).Text), 16)
        If ParaNo < 0 Or ParaNo = 0 Then
            disp_C1650_Pr_0(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(2 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(2 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 1 Then
            disp_C1650_Pr_1(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(4 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(4 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 2 Then
            disp_C1650_Pr_2(lwk)
        End If

        ' Parameters 3 to 7 and 20 are single 16-bit words, so only one register is parsed for
        ' each; D7 and D11 are not read.
        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(6 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 3 Then
            disp_C1650_Pr_3(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(8 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 4 Then
            disp_C1650_Pr_4(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(9 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 5 Then
            disp_C1650_Pr_5(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(10 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 6 Then
            disp_C1650_Pr_6(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(12 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 7 Then
            disp_C1650_Pr_7(lwk)
        End If

        ' From parameter 10 onward, parameter n uses D(2n−4) as the low word and D(2n−3) as the
        ' high word. For example, parameter 19 joins D35 then D34.
        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(16 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(16 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 10 Then
            disp_C1650_Pr_10(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(18 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(18 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 11 Then
            disp_C1650_Pr_11(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(20 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(20 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 12 Then
            disp_C1650_Pr_12(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(22 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(22 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 13 Then
            disp_C1650_Pr_13(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(24 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(24 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 14 Then
            disp_C1650_Pr_14(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(26 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(26 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 15 Then
            disp_C1650_Pr_15(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(28 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(28 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 16 Then
            disp_C1650_Pr_16(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(30 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(30 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 17 Then
            disp_C1650_Pr_17(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(32 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(32 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 18 Then
            disp_C1650_Pr_18(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(34 + 1).Text _
            & TextBox_HexStr_RdOnly_DeviceD(34 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 19 Then
            disp_C1650_Pr_19(lwk)
        End If

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(36 + 0).Text), 16)
        If ParaNo < 0 Or ParaNo = 20 Then
            disp_C1650_Pr_20(lwk)
        End If
        '2021.04.13 update

    End Sub

    ''' <summary>
    ''' Caches the value in C1650_NowPos and shows it as decimal text; disp_NowSpd and disp_NowCycle
    ''' follow the same pattern with their own fields.
    ''' </summary>
    Private Sub disp_NowPos(ByVal lwk As Integer)
        C1650_NowPos = lwk
        TextBox_NowPos.Text = lwk.ToString
    End Sub

    Private Sub disp_NowSpd(ByVal lwk As Integer)
        C1650_NowSpd = lwk
        TextBox_NowSpd.Text = lwk.ToString
    End Sub

    Private Sub disp_NowCycle(ByVal lwk As Integer)
        C1650_NowCycle = lwk
        TextBox_NowCycle.Text = lwk.ToString
    End Sub

    ''' <summary>
    ''' Each disp_C1650_Pr_n stores the value in C1650_ParaData(n) before showing it, so the chk_
    ''' functions always compare against the last value displayed. Most of them fill two textboxes,
    ''' but disp_C1650_Pr_4 fills only one.
    ''' </summary>
    Private Sub disp_C1650_Pr_0(ByVal lwk As Integer)
        C1650_ParaData(0) = lwk
        TextBox_McCmdData_Pulse.Text = C1650_ParaData(0).ToString
        TextBox_DrivePulse.Text = C1650_ParaData(0).ToString
    End Sub

    Private Sub disp_C1650_Pr_1(ByVal lwk As Integer)
        C1650_ParaData(1) = lwk
        TextBox_McCmdData_HSpeed.Text = C1650_ParaData(1).ToString
        TextBox_DriveSpeedH.Text = C1650_ParaData(1).ToString
    End Sub

    Private Sub disp_C1650_Pr_2(ByVal lwk As Integer)
        C1650_ParaData(2) = lwk
        TextBox_McCmdData_LSpeed.Text = C1650_ParaData(2).ToString
        TextBox_DriveSpeedL.Text = C1650_ParaData(2).ToString
    End Sub

    Private Sub disp_C1650_Pr_3(ByVal lwk As Integer)
        C1650_ParaData(3) = lwk
        TextBox_McCmdData_Rate.Text = C1650_ParaData(3).ToString
        TextBox_DriveRate.Text = C1650_ParaData(3).ToString
    End Sub

    Private Sub disp_C1650_Pr_4(ByVal lwk As Integer)
        C1650_ParaData(4) = lwk
        TextBox_McCmdData_MinPulse.Text = C1650_ParaData(4).ToString
    End Sub

    Private Sub disp_C1650_Pr_5(ByVal lwk As Integer)
        C1650_ParaData(5) = lwk
        TextBox_McCmdData_WaitTime.Text = C1650_ParaData(5).ToString
        TextBox_WaitTime.Text = C1650_ParaData(5).ToString
    End Sub

    Private Sub disp_C1650_Pr_6(ByVal lwk As Integer)
        C1650_ParaData(6) = lwk
        TextBox_McCmdData_DriveTime.Text = lwk.ToString
        TextBox_DriveTime.Text = lwk.ToString
    End Sub

    Private Sub disp_C1650_Pr_7(ByVal lwk As Integer)
        C1650_ParaData(7) = lwk
        TextBox_McCmdData_RepeatCnt.Text = lwk.ToString
        TextBox_Repeat.Text = lwk.ToString
    End Sub

    Private Sub disp_C1650_Pr_10(ByVal lwk As Integer)
        C1650_ParaData(10) = lwk
        TextBox_McParameter_Pulse1.Text = C1650_ParaData(10).ToString
        TextBox_IoParaPulse1.Text = C1650_ParaData(10).ToString
    End Sub

    Private Sub disp_C1650_Pr_11(ByVal lwk As Integer)
        C1650_ParaData(11) = lwk
        TextBox_McParameter_HSpeed1.Text = C1650_ParaData(11).ToString
        TextBox_IoParaSpeedH1.Text = C1650_ParaData(11).ToString
    End Sub

    Private Sub disp_C1650_Pr_12(ByVal lwk As Integer)
        C1650_ParaData(12) = lwk
        TextBox_McParameter_Pulse2.Text = C1650_ParaData(12).ToString
        TextBox_IoParaPulse2.Text = C1650_ParaData(12).ToString
    End Sub

    Private Sub disp_C1650_Pr_13(ByVal lwk As Integer)
        C1650_ParaData(13) = lwk
        TextBox_McParameter_HSpeed2.Text = C1650_ParaData(13).ToString
        TextBox_IoParaSpeedH2.Text = C1650_ParaData(13).ToString
    End Sub

    Private Sub disp_C1650_Pr_14(ByVal lwk As Integer)
        C1650_ParaData(14) = lwk
        TextBox_McParameter_Pulse3.Text = C1650_ParaData(14).ToString
        TextBox_IoParaPulse3.Text = C1650_ParaData(14).ToString
    End Sub

    Private Sub disp_C1650_Pr_15(ByVal lwk As Integer)
        C1650_ParaData(15) = lwk
        TextBox_McParameter_HSpeed3.Text = C1650_ParaData(15).ToString
        TextBox_IoParaSpeedH3.Text = C1650_ParaData(15).ToString
    End Sub

    Private Sub disp_C1650_Pr_16(ByVal lwk As Integer)
        C1650_ParaData(16) = lwk
        TextBox_McParameter_Pulse4.Text = C1650_ParaData(16).ToString
        TextBox_IoParaPulse4.Text = C1650_ParaData(16).ToString
    End Sub

    Private Sub disp_C1650_Pr_17(ByVal lwk As Integer)
        C1650_ParaData(17) = lwk
        TextBox_McParameter_HSpeed4.Text = C1650_ParaData(17).ToString
        TextBox_IoParaSpeedH4.Text = C1650_ParaData(17).ToString
    End Sub

    Private Sub disp_C1650_Pr_18(ByVal lwk As Integer)
        C1650_ParaData(18) = lwk
        TextBox_McParameter_JogSpeed.Text = C1650_ParaData(18).ToString
        TextBox_IoParaJogSpeed.Text = C1650_ParaData(18).ToString
    End Sub

    Private Sub disp_C1650_Pr_19(ByVal lwk As Integer)
        C1650_ParaData(19) = lwk
        TextBox_McParameter_LSpeed.Text = C1650_ParaData(19).ToString
        TextBox_IoParaSpeedL.Text = C1650_ParaData(19).ToString
    End Sub

    Private Sub disp_C1650_Pr_20(ByVal lwk As Integer)
        C1650_ParaData(20) = lwk
        TextBox_McParameter_Rate.Text = C1650_ParaData(20).ToString
        TextBox_IoParaRate.Text = C1650_ParaData(20).ToString
    End Sub

    ''' <summary>
    ''' Each chk_C1650_Pr_n returns True when C1650_ParaData(n) already equals lwk.
    ''' update_RunMonitor_Device calls the matching disp_ method only when this is False, so
    ''' unchanged fields are not rewritten.
    ''' </summary>
    Private Function chk_C1650_Pr_0(ByVal lwk As Integer)
        If C1650_ParaData(0) = lwk Then
            chk_C1650_Pr_0 = True
        Else
            chk_C1650_Pr_0 = False
        End If
    End Function

    Private Function chk_C1650_Pr_1(ByVal lwk As Integer) As Boolean
        If C1650_ParaData(1) = lwk Then
            chk_C1650_Pr_1 = True
        Else
            chk_C1650_Pr_1 = False
        End If
    End Function

    Private Function chk_C1650_Pr_2(ByVal lwk As Integer) As Boolean
        If C1650_ParaData(2) = lwk Then
            chk_C1650_Pr_2 = True
        Else
            chk_C1650_Pr_2 = False
        End If
    End Function

    Private Function chk_C1650_Pr_3(ByVal lwk As Integer) As Boolean
        If C1650_ParaData(3) = lwk Then
            chk_C1650_Pr_3 = True
        Else
            chk_C1650_Pr_3 = False
        End If
    End Function

    Private Function chk_C1650_Pr_4(ByVal lwk As Integer) As Boolean
        If C1650_ParaData(4) = lwk Then
            chk_C1650_Pr_4 = True
        Else
            chk_C1650_Pr_4 = False
        End If
    End Function

    Private Function chk_C1650_Pr_5(ByVal lwk As Integer) As Boolean
        If C1650_ParaData(5) = lwk Then
            chk_C1650_Pr_5 = True
        Else
            chk_C1650_Pr_5 = False
        End If
    End Function

    Private Function chk_C1650_Pr_6(ByVal lwk As Integer) As Boolean
        If C1650_ParaData(6) = lwk Then
            chk_C1650_Pr_6 = True
        Else
            chk_C1650_Pr_6 = False
        End If
    End Function

    Private Function chk_C1650_Pr_7(ByVal lwk As Integer) As Boolean
        If C1650_ParaData(7) = lwk Then
            chk_C1650_Pr_7 = True
        Else
            chk_C1650_Pr_7 = False
        End If
    End Function

    Private Function chk_C1650_Pr_8(ByVal lwk As Integer) As Boolean
        If C1650_ParaData(8) = lwk Then
            chk_C1650_Pr_8 = True
        Else
            chk_C1650_Pr_8 = False
        End If
    End Function

    ''' <summary>
    ''' ReDim SW_Info(7, 1) makes 8 rows of 2 strings and discards any earlier contents. Each row
    ''' holds a pair of alternative labels, and row 5 holds two empty strings.
    ''' </summary>
    Private Sub create_SW_Info()
        ReDim SW_Info(7, 1)
        SW_Info(0, 0) = "２パルス方式" : SW_Info(0, 1) = "パルス/方向指定"
        SW_Info(1, 0) = "原点復帰＋方向" : SW_Info(1, 1) = "原点復帰－方向"
        SW_Info(2, 0) = "直線加減速" : SW_Info(2, 1) = "Ｓ字加減速"
        SW_Info(3, 0) = "[ms/kpps]" : SW_Info(3, 1) = "[0.025ms/kpps]"
        SW_Info(4, 0) = "待ち時間0.1[s]" : SW_Info(4, 1) = "待ち時間1[s]"
        SW_Info(5, 0) = "" : SW_Info(5, 1) = ""
        SW_Info(6, 0) = "STOP有効" : SW_Info(6, 1) = "STOP無効"
        SW_Info(7, 0) = "即停止" : SW_Info(7, 1) = "減速停止"
    End Sub

    ''' <summary>
    ''' Redraws the eight setup-switch labels from bits 0 to 7 of lwk. The cached SetupSW and
    ''' DispSW_Language make it return early only when neither the value nor SelLanguage has
    ''' changed, so a language switch forces a redraw even for the same value.
    ''' </summary>
    Private Sub disp_SetupSW(ByVal lwk As Integer)
        If SetupSW = lwk And DispSW_Language = SelLanguage Then
            Exit Sub
        End If
        SetupSW = lwk
        DispSW_Language = SelLanguage
        ' A negative value blanks all eight labels. It is still cached above, so repeating the
        ' same negative value returns early.
        If (lwk < 0) Then
            Label_DispSetupSW1.Text = ""
            Label_DispSetupSW2.Text = ""
            Label_DispSetupSW3.Text = ""
            Label_DispSetupSW4.Text = ""
            Label_DispSetupSW5.Text = ""
            Label_DispSetupSW6.Text = ""
            Label_DispSetupSW7.Text = ""
            Label_DispSetupSW8.Text = ""
            Exit Sub
        End If

        ' Bit k picks SelectWord id 41 + 2k when clear and 42 + 2k when set. For lwk = 5, labels 1
        ' and 3 get ids 42 and 46, and the others get 43, 47, 49, 51, 53 and 55.
        If (lwk And &H1) = 0 Then
            Label_DispSetupSW1.Text = SelectWord(41, SelLanguage)
        Else
            Label_DispSetupSW1.Text = SelectWord(42, SelLanguage)
        End If

        If (lwk And &H2) = 0 Then
            Label_DispSetupSW2.Text = SelectWord(43, SelLanguage)
        Else
            Label_DispSetupSW2.Text = SelectWord(44, SelLanguage)
        End If

        If (lwk And &H4) = 0 Then
            Label_DispSetupSW3.Text = SelectWord(45, SelLanguage)
        Else
            Label_DispSetupSW3.Text = SelectWord(46, SelLanguage)
        End If

        If (lwk And &H8) = 0 Then
            Label_DispSetupSW4.Text = SelectWord(47, SelLanguage)
        Else
            Label_DispSetupSW4.Text = SelectWord(48, SelLanguage)
        End If

        If (lwk And &H10) = 0 Then
            Label_DispSetupSW5.Text = SelectWord(49, SelLanguage)
        Else
            Label_DispSetupSW5.Text = SelectWord(50, SelLanguage)
        End If

        If (lwk And &H20) = 0 Then
            Label_DispSetupSW6.Text = SelectWord(51, SelLanguage)
        Else
            Label_DispSetupSW6.Text = SelectWord(52, SelLanguage)
        End If

        If (lwk And &H40) = 0 Then
            Label_DispSetupSW7.Text = SelectWord(53, SelLanguage)
        Else
            Label_DispSetupSW7.Text = SelectWord(54, SelLanguage)
        End If

        If (lwk And &H80) = 0 Then
            Label_DispSetupSW8.Text = SelectWord(55, SelLanguage)
        Else
            Label_DispSetupSW8.Text = SelectWord(56, SelLanguage)
        End If

    End Sub

    ''' <summary>
    ''' Decodes a monitor reply. When McRcvCnt is 182 it first parses D0 to D15 and redraws changed
    ''' parameters 0 to 7; it then always reads D64 to D79 and eight M words from the current index.
    ''' </summary>
    Private Sub update_RunMonitor_Device(ByVal rcvbuff() As Byte)
        Dim index As Integer
        Dim lwk As Integer
        Dim ipos As Integer
        Dim lwk_UInt32 As UInt32
        Dim lwkno As Integer
        Dim lwkbit As Integer
        Dim wksw As UInt32


        index = 0
        ' With any other McRcvCnt, index stays 0 and the reply is taken to start directly at D64,
        ' in the request order of start_RunMonitor_Device and start_RunMonitor2_Device.
        If McRcvCnt = 182 Then
            update_HexStr_RdOnly_DeviceD_All_from_rcvbuff(0, 15, rcvbuff, index)
            ' Sixteen words of four characters each move index 64 characters ahead, to the D64
            ' block.
            index = index + 1 * 4 * 16
            lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(0 + 1).Text _
                    & TextBox_HexStr_RdOnly_DeviceD(0 + 0).Text), 16)
            ' Only parameters whose cached value differs are redrawn here. update_AllDevice, by
            ' contrast, redraws every parameter that req_update_C1650_ParaNo selects.
            If chk_C1650_Pr_0(lwk) = False Then
                disp_C1650_Pr_0(lwk)
            End If

            lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(2 + 1).Text _
                & TextBox_HexStr_RdOnly_DeviceD(2 + 0).Text), 16)
            If chk_C1650_Pr_1(lwk) = False Then
                disp_C1650_Pr_1(lwk)
            End If

            lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(4 + 1).Text _
                & TextBox_HexStr_RdOnly_DeviceD(4 + 0).Text), 16)
            If chk_C1650_Pr_2(lwk) = False Then
                disp_C1650_Pr_2(lwk)
            End If

            lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(6 + 0).Text), 16)
            If chk_C1650_Pr_3(lwk) = False Then
                disp_C1650_Pr_3(lwk)
            End If

            lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(8 + 0).Text), 16)
            If chk_C1650_Pr_4(lwk) = False Then
                disp_C1650_Pr_4(lwk)
            End If

            lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(9 + 0).Text), 16)
            If chk_C1650_Pr_5(lwk) = False Then
                disp_C1650_Pr_5(lwk)
            End If

            lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(10 + 0).Text), 16)
            If chk_C1650_Pr_6(lwk) = False Then
                disp_C1650_Pr_6(lwk)
            End If

            lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(12 + 0).Text), 16)
            If chk_C1650_Pr_7(lwk) = False Then
                disp_C1650_Pr_7(lwk)
            End If
        End If

        ' index is 0 or 64 at this point, and after the 16 words of D64 to D79 it advances 64 more
        ' to the first M word.
        update_HexStr_RdOnly_DeviceD_All_from_rcvbuff(64, 79, rcvbuff, index)
        index = index + 1 * 4 * 16

        ' Uses the same high-word-first join as update_AllDevice; these four values are redrawn on
        ' every reply, with no change check.
        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(64 + 1).Text _
                                & TextBox_HexStr_RdOnly_DeviceD(64).Text), 16)
        disp_NowPos(lwk)

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(64 + 3).Text _
                                & TextBox_HexStr_RdOnly_DeviceD(64 + 2).Text), 16)
        disp_NowSpd(lwk)

        lwk = Convert.ToInt32((TextBox_HexStr_RdOnly_DeviceD(64 + 5).Text _
                                & TextBox_HexStr_RdOnly_DeviceD(64 + 4).Text), 16)
        disp_NowCycle(lwk)

        lwk_UInt32 = Convert.ToUInt32((TextBox_HexStr_RdOnly_DeviceD(64 + 7).Text _
                                & TextBox_HexStr_RdOnly_DeviceD(64 + 6).Text), 16)
        TextBox_OpCounter.Text = lwk_UInt32.ToString

        ' Uses the same least-significant-bit-first expansion into DeviceM(0) to DeviceM(127) as
        ' update_AllDevice, starting at character 64 or 128 of the reply.
        ipos = 0
        For lwkno = 0 To (8 - 1)
            lwk_UInt32 = Convert.ToUInt32(("" & Chr(rcvbuff(index)) & Chr(rcvbuff(index + 1)) &
                          Chr(rcvbuff(index + 2)) & Chr(rcvbuff(index + 3))), 16)
            wksw = 1
            For lwkbit = 0 To (16 - 1)
                If (lwk_UInt32 And wksw) = 0 Then
                    DeviceM(ipos) = 0
                Else
                    DeviceM(ipos) = 1
                End If
                ipos = ipos + 1
                wksw = wksw * 2
            Next lwkbit
            index = index + 4
        Next lwkno

        ' Runs only after DeviceM has been fully refreshed from all eight M words.
        Action_DeviceM()

    End Sub
#End Region
End Class
