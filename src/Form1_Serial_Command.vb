' Sends ASCII command frames that read and write word and bit devices on a connected controller,
' and ties the form's parameter boxes and drive buttons to them. Each sender builds a byte buffer
' piece by piece with Chg_Str_to_Array. The returned count is carried into the next call as the
' write offset. The finished buffer and its length go to Set_CmdBuff_MelComm_Type4_4CFrame, and
' only then is BackgroundWorker_MC_Type4_4CFrame started, so the frame must be complete before the
' worker runs. Frames with command 1401 carry data words after the header; frames with 0401 carry
' only a point count. Parameter boxes are checked on Enter or on leaving, fall back to the cached
' C1650_ParaData value when rejected, and set req_update_C1650_ParaNo before each write, while
' drive buttons hold a bit on from mouse-down to mouse-up.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes D0 through D37 in one frame. D0–D7 hold four 32-bit drive values and D8–D10 three
    ''' 16-bit values. D11 is zero, D12 holds the repeat count and D13–D15 are zero. D16–D37 hold
    ''' eleven 32-bit I/O parameters. WordPoints must equal the number of words appended below, so
    ''' adding or removing a field means changing 38 as well.
    ''' </summary>
    Private Sub start_WriteWordDevice_AllParameter()
        Dim StartDevNo As Integer = 0
        Dim WordPoints As Integer = 38
        ' Convert.ToInt64 throws FormatException on non-numeric text and OverflowException when
        ' the text is out of range, and nothing is sent then. GetBytes returns the eight bytes
        ' least significant first. Only bytes 0 to 3 are used below, so only the low 32 bits reach
        ' the device. For example, -1 goes out as FFFF and FFFF.
        Dim DevData_PulseData() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_DrivePulse.Text))
        Dim DevData_SpdHData() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_DriveSpeedH.Text))
        Dim DevData_SpdLData() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_DriveSpeedL.Text))
        Dim DevData_RateData() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_DriveRate.Text))
        ' These four values are sent as one word each, so only bytes 0 and 1 are used. For
        ' example, 70000 (0x11170) reaches the device as 1170.
        Dim DevData_MinPulseData() As Byte = BitConverter.GetBytes(Convert.ToInt32(TextBox_McCmdData_MinPulse.Text))
        Dim DevData_WaitTimeData() As Byte = BitConverter.GetBytes(Convert.ToInt32(TextBox_WaitTime.Text))
        Dim DevData_DriveTimeData() As Byte = BitConverter.GetBytes(Convert.ToInt32(TextBox_DriveTime.Text))
        Dim DevData_RepeatData() As Byte = BitConverter.GetBytes(Convert.ToInt32(TextBox_Repeat.Text))

        ' The same eleven I/O parameters, in the same order, that
        ' start_WriteWordDevice_IoPara_Parameter sends to D16–D37.
        Dim DevData_Pulse1Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaPulse1.Text))
        Dim DevData_SpeedH1Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedH1.Text))
        Dim DevData_Pulse2Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaPulse2.Text))
        Dim DevData_SpeedH2Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedH2.Text))
        Dim DevData_Pulse3Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaPulse3.Text))
        Dim DevData_SpeedH3Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedH3.Text))
        Dim DevData_Pulse4Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaPulse4.Text))
        Dim DevData_SpeedH4Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedH4.Text))
        Dim DevData_SpeedJogData() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaJogSpeed.Text))
        Dim DevData_SpeedLData() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedL.Text))
        Dim DevData_RateData2() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaRate.Text))

        ' Command and subcommand lead the frame, followed by the device code, the start number and
        ' the point count, in that order.
        Dim strCmd As String = "1401"
        Dim strSubCmd As String = "0000"
        Dim strDevCode As String = "D*"
        ' The start device number is written in decimal, six digits: 0 gives 000000.
        Dim strStartDevNo As String = StartDevNo.ToString("D6")
        ' The point count is written in hexadecimal, four digits: 38 gives 0026. Mixing up these
        ' two formats would address the wrong range.
        Dim strWordPoints As String = WordPoints.ToString("X4")
        ' VB arrays take the upper bound, so this holds 201 elements. The frame uses 20 header
        ' characters plus 38 words of 4 hex digits, 172 in all.
        Dim strDevDataBuff(100 * 2) As Byte
        ' Write position in the buffer, advanced by each Chg_Str_to_Array call. Its final value is
        ' the length handed on.
        Dim iDevDataBuffCnt As UShort = 0

        '----------------------- 命令指定 ---------------------------
        iDevDataBuffCnt = Chg_Str_to_Array(strCmd, strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(strSubCmd, strDevDataBuff, iDevDataBuffCnt)

        '----------------------- デバイス指定 ---------------------------
        iDevDataBuffCnt = Chg_Str_to_Array(strDevCode, strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(strStartDevNo, strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(strWordPoints, strDevDataBuff, iDevDataBuffCnt)

        ' Each 32-bit value goes out as two words, low word first, and each word is written as
        ' four hex digits, high byte first. For example, 100000 = 0x000186A0 has bytes A0 86 01
        ' 00, so it sends 86A0 and then 0001. Reordering these four calls swaps bytes on the
        ' device.
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_PulseData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_PulseData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_PulseData(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_PulseData(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpdHData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpdHData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpdHData(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpdHData(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpdLData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpdLData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpdLData(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpdLData(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        ' MinPulse to D8, WaitTime to D9 and DriveTime to D10, one word each, high byte first.
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_MinPulseData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_MinPulseData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_WaitTimeData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_WaitTimeData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_DriveTimeData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_DriveTimeData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        ' D11 is written as zero, so a full write clears whatever the device held there.
        iDevDataBuffCnt = Chg_Str_to_Array("0000", strDevDataBuff, iDevDataBuffCnt)
        ' The repeat count goes to D12 as one word.
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RepeatData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RepeatData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        ' D13 and then D14–D15 are written as zero. This places the I/O parameters at D16, the
        ' start used by start_WriteWordDevice_IoPara_Parameter and write_TextBox_Para.
        iDevDataBuffCnt = Chg_Str_to_Array("0000", strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array("00000000", strDevDataBuff, iDevDataBuffCnt)

        ' From here on, eleven values of two words each fill D16–D37: four pulse and high-speed
        ' pairs, then jog speed, low speed and rate.
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse1Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse1Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse1Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse1Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH1Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH1Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH1Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH1Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse2Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse2Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse2Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse2Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH2Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH2Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH2Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH2Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse3Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse3Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse3Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse3Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH3Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH3Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH3Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH3Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse4Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse4Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse4Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse4Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH4Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH4Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH4Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH4Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedJogData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedJogData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedJogData(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedJogData(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedLData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedLData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedLData(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedLData(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        ' The rate goes to D36–D37 as two words here, while write_TextBox_Para writes
        ' TextBox_IoParaRate as one word at D36.
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData2(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData2(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData2(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData2(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        ' The running count is passed as the length, not the array size, so the unused tail of the
        ' buffer is not part of the frame. RunWorkerAsync that follows raises
        ' InvalidOperationException while the worker is still busy, so a new send has to wait
        ' until the previous one has finished.
        Set_CmdBuff_MelComm_Type4_4CFrame(strDevDataBuff, iDevDataBuffCnt)

        '通信開始
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Writes only the I/O parameter block D16–D37, using the same word order as the full write.
    ''' </summary>
    Private Sub start_WriteWordDevice_IoPara_Parameter()
        ' Decimal start 16 gives 000016.
        Dim StartDevNo As Integer = 16
        ' Eleven 32-bit values make 22 words. The hex count gives 0016, which matches the start
        ' number's digits only by chance.
        Dim WordPoints As Integer = 11 * 2
        Dim DevData_Pulse1Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaPulse1.Text))
        Dim DevData_SpeedH1Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedH1.Text))
        Dim DevData_Pulse2Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaPulse2.Text))
        Dim DevData_SpeedH2Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedH2.Text))
        Dim DevData_Pulse3Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaPulse3.Text))
        Dim DevData_SpeedH3Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedH3.Text))
        Dim DevData_Pulse4Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaPulse4.Text))
        Dim DevData_SpeedH4Data() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedH4.Text))
        Dim DevData_SpeedJogData() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaJogSpeed.Text))
        Dim DevData_SpeedLData() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaSpeedL.Text))
        Dim DevData_RateData2() As Byte = BitConverter.GetBytes(Convert.ToInt64(TextBox_IoParaRate.Text))

        Dim strCmd As String = "1401"
        Dim strSubCmd As String = "0000"
        Dim strDevCode As String = "D*"
        Dim strStartDevNo As String = StartDevNo.ToString("D6")
        Dim strWordPoints As String = WordPoints.ToString("X4")
        ' The frame needs 20 header characters plus 22 × 4 = 88 data characters, 108 in all, out
        ' of 201 elements.
        Dim strDevDataBuff(100 * 2) As Byte
        Dim iDevDataBuffCnt As UShort = 0

        '----------------------- 命令指定 ---------------------------
        iDevDataBuffCnt = Chg_Str_to_Array(strCmd, strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(strSubCmd, strDevDataBuff, iDevDataBuffCnt)

        '----------------------- デバイス指定 ---------------------------
        iDevDataBuffCnt = Chg_Str_to_Array(strDevCode, strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(strStartDevNo, strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(strWordPoints, strDevDataBuff, iDevDataBuffCnt)

        ' Low word first, and within each word the high byte first, as in the full write.
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse1Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse1Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse1Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse1Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH1Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH1Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH1Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH1Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse2Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse2Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse2Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse2Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH2Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH2Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH2Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH2Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse3Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse3Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse3Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse3Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH3Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH3Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH3Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH3Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse4Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse4Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse4Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_Pulse4Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH4Data(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH4Data(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH4Data(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedH4Data(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedJogData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedJogData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedJogData(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedJogData(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedLData(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedLData(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedLData(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_SpeedLData(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData2(1).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData2(0).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData2(3).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)
        iDevDataBuffCnt = Chg_Str_to_Array(DevData_RateData2(2).ToString("X2"), strDevDataBuff, iDevDataBuffCnt)

        ' The length passed is the 108 characters built above.
        Set_CmdBuff_MelComm_Type4_4CFrame(strDevDataBuff, iDevDataBuffCnt)

        '通信開始
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Test read of the M bit devices through start_AllRead_M.
    ''' </summary>
    Private Sub Button_TestReadBitM_Click(sender As Object, e As EventArgs) _
        Handles Button_TestReadBitM.Click

        ' When change_com_working returns False, nothing is started.
        If change_com_working() = False Then
            Exit Sub
        End If

        start_AllRead_M()
    End Sub

    ''' <summary>
    ''' Test read of D words starting at D0.
    ''' </summary>
    Private Sub Button_TestReadWordD_Click(sender As Object, e As EventArgs) _
        Handles Button_TestReadWordD.Click
        Dim strCmd As String = "0401"
        Dim strSubCmd As String = "0000"
        Dim strDevCode As String = "D*"
        Dim strStartDevNo As String = "000000"
        ' The point count is in hex: 0032 is 50 words, D0–D49, which covers the 38 parameter words
        ' and more.
        Dim strPoint As String = "0032"
        Dim ret As UShort = 0
        ' 101 elements. A read frame only needs the 20 header characters.
        Dim send_data_buff(50 * 2) As Byte

        ' The check comes before any buffer writing, so a refusal leaves nothing half built.
        If change_com_working() = False Then
            Exit Sub
        End If

        '----------------------- 命令指定 ---------------------------
        ret = Chg_Str_to_Array(strCmd, send_data_buff, ret)
        ret = Chg_Str_to_Array(strSubCmd, send_data_buff, ret)

        '----------------------- デバイス指定 ---------------------------
        ret = Chg_Str_to_Array(strDevCode, send_data_buff, ret)
        ret = Chg_Str_to_Array(strStartDevNo, send_data_buff, ret)
        ret = Chg_Str_to_Array(strPoint, send_data_buff, ret)

        Set_CmdBuff_MelComm_Type4_4CFrame(send_data_buff, ret)

        '通信開始
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Test read of the single word W0.
    ''' </summary>
    Private Sub Button_TestReadWordW_Click(sender As Object, e As EventArgs) _
        Handles Button_TestReadWordW.Click
        Dim strCmd As String = "0401"
        Dim strSubCmd As String = "0000"
        Dim strDevCode As String = "W*"
        Dim strStartDevNo As String = "000000"
        ' Read one word only.
        Dim strPoint As String = "0001"
        Dim ret As UShort = 0
        ' A read frame only needs the 20 header characters.
        Dim send_data_buff(50 * 2) As Byte

        If change_com_working() = False Then
            Exit Sub
        End If

        '----------------------- 命令指定 ---------------------------
        ret = Chg_Str_to_Array(strCmd, send_data_buff, ret)
        ret = Chg_Str_to_Array(strSubCmd, send_data_buff, ret)

        '----------------------- デバイス指定 ---------------------------
        ret = Chg_Str_to_Array(strDevCode, send_data_buff, ret)
        ret = Chg_Str_to_Array(strStartDevNo, send_data_buff, ret)
        ret = Chg_Str_to_Array(strPoint, send_data_buff, ret)

        Set_CmdBuff_MelComm_Type4_4CFrame(send_data_buff, ret)

        '通信開始
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' TextChanged fires on every keystroke in any of the four drive boxes.
    ''' </summary>
    Private Sub TextBox_DriveData_TextChanged(sender As Object, e As EventArgs) _
        Handles TextBox_DrivePulse.TextChanged,
            TextBox_DriveSpeedH.TextChanged,
            TextBox_DriveSpeedL.TextChanged,
            TextBox_DriveRate.TextChanged

        ' The worker fills the maximum speed, acceleration time, move time and ramp pulses.
        If BackgroundWorker_create_DriveInfo.IsBusy = False Then
            ' RunWorkerAsync would raise InvalidOperationException while the worker runs, hence
            ' the IsBusy check. An edit made during a run does not start another run.
            BackgroundWorker_create_DriveInfo.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' On Enter the value is sent even when it equals the cached one. The Leave handler below sends
    ''' only changes. A value that fails chk_PosData is replaced by cached parameter 0 and nothing
    ''' is written.
    ''' </summary>
    Private Sub TextBox_DrivePulse_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
        Handles TextBox_DrivePulse.PreviewKeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' sender is declared as Object, so .Text and .text are resolved late at run time.
        If chk_PosData(sender.Text) = False Then
            sender.text = C1650_ParaData(0).ToString
            Exit Sub
        End If

        ' The parameter index is recorded before the write is issued.
        req_update_C1650_ParaNo = 0
        ' The pulse value is written to D0 as two words.
        CmdAct_WriteWordDevice_StrData(0, 2, sender.Text)

    End Sub

    ''' <summary>
    ''' Same flow as the pulse box, checked with chk_SpdData and tied to cached parameter 1.
    ''' </summary>
    Private Sub TextBox_DriveSpeedH_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
        Handles TextBox_DriveSpeedH.PreviewKeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        If chk_SpdData(sender.Text) = False Then
            sender.text = C1650_ParaData(1).ToString
            Exit Sub
        End If

        req_update_C1650_ParaNo = 1
        ' The high speed goes to D2 as two words.
        CmdAct_WriteWordDevice_StrData(0 + 2, 2, sender.Text)

    End Sub

    ''' <summary>
    ''' Same flow, tied to cached parameter 2.
    ''' </summary>
    Private Sub TextBox_DriveSpeedL_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
        Handles TextBox_DriveSpeedL.PreviewKeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        If chk_SpdData(sender.Text) = False Then
            sender.text = C1650_ParaData(2).ToString
            Exit Sub
        End If

        req_update_C1650_ParaNo = 2
        ' The low speed goes to D4 as two words.
        CmdAct_WriteWordDevice_StrData(0 + 4, 2, sender.Text)

    End Sub

    ''' <summary>
    ''' Same flow, checked with chk_RateData and tied to cached parameter 3.
    ''' </summary>
    Private Sub TextBox_DriveRate_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
        Handles TextBox_DriveRate.PreviewKeyDown

        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        If chk_RateData(sender.Text) = False Then
            sender.text = C1650_ParaData(3).ToString
            Exit Sub
        End If

        req_update_C1650_ParaNo = 3
        ' The rate goes to D6 as one word, although the full write sends it as two words at D6–D7.
        CmdAct_WriteWordDevice_StrData(0 + 6, 1, sender.Text)

    End Sub

    ''' <summary>
    ''' Leaving the box runs the same check, then writes only when the parsed value differs from the
    ''' cached C1650_ParaData(0).
    ''' </summary>
    Private Sub TextBox_DrivePulse_Leave(sender As Object, e As EventArgs) _
        Handles TextBox_DrivePulse.Leave

        Dim new_val As Integer

        If chk_PosData(sender.Text) = False Then
            sender.text = C1650_ParaData(0).ToString
            Exit Sub
        End If

        ' Convert.ToInt32 throws on text outside the Int32 range.
        new_val = Convert.ToInt32(sender.Text)
        ' An unchanged value sends nothing, so tabbing through the boxes does not flood the link.
        If C1650_ParaData(0) = new_val Then
            Exit Sub
        End If

        req_update_C1650_ParaNo = 0
        CmdAct_WriteWordDevice_StrData(0, 2, sender.Text)
    End Sub

    ''' <summary>
    ''' The same leave logic for the high speed: parameter 1, D2, two words.
    ''' </summary>
    Private Sub TextBox_DriveSpeedH_Leave(sender As Object, e As EventArgs) _
        Handles TextBox_DriveSpeedH.Leave

        Dim new_val As Integer

        If chk_SpdData(sender.Text) = False Then
            sender.text = C1650_ParaData(1).ToString
            Exit Sub
        End If

        new_val = Convert.ToInt32(sender.Text)
        If C1650_ParaData(1) = new_val Then
            Exit Sub
        End If

        req_update_C1650_ParaNo = 1
        CmdAct_WriteWordDevice_StrData(0 + 2, 2, sender.Text)
    End Sub

    ''' <summary>
    ''' The same leave logic for the low speed: parameter 2, D4, two words.
    ''' </summary>
    Private Sub TextBox_DriveSpeedL_Leave(sender As Object, e As EventArgs) _
        Handles TextBox_DriveSpeedL.Leave

        Dim new_val As Integer

        If chk_SpdData(sender.Text) = False Then
            sender.text = C1650_ParaData(2).ToString
            Exit Sub
        End If

        new_val = Convert.ToInt32(sender.Text)
        If C1650_ParaData(2) = new_val Then
            Exit Sub
        End If

        req_update_C1650_ParaNo = 2
        CmdAct_WriteWordDevice_StrData(0 + 4, 2, sender.Text)
    End Sub

    ''' <summary>
    ''' The same leave logic for the rate: parameter 3, D6, one word.
    ''' </summary>
    Private Sub TextBox_DriveRate_Leave(sender As Object, e As EventArgs) _
        Handles TextBox_DriveRate.Leave

        Dim new_val As Integer

        If chk_RateData(sender.Text) = False Then
            sender.text = C1650_ParaData(3).ToString
            Exit Sub
        End If

        new_val = Convert.ToInt32(sender.Text)
        If C1650_ParaData(3) = new_val Then
            Exit Sub
        End If

        req_update_C1650_ParaNo = 3
        CmdAct_WriteWordDevice_StrData(0 + 6, 1, sender.Text)

    End Sub

    ''' <summary>
    ''' One handler for the fourteen remaining parameter boxes. Enter always sends a valid value, so
    ''' only_changed is False.
    ''' </summary>
    Private Sub TextBox_Para_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
        Handles TextBox_WaitTime.PreviewKeyDown, TextBox_DriveTime.PreviewKeyDown, TextBox_Repeat.PreviewKeyDown,
            TextBox_IoParaPulse1.PreviewKeyDown, TextBox_IoParaPulse2.PreviewKeyDown, TextBox_IoParaPulse3.PreviewKeyDown,
            TextBox_IoParaPulse4.PreviewKeyDown, TextBox_IoParaSpeedH1.PreviewKeyDown, TextBox_IoParaSpeedH2.PreviewKeyDown,
            TextBox_IoParaSpeedH3.PreviewKeyDown, TextBox_IoParaSpeedH4.PreviewKeyDown, TextBox_IoParaJogSpeed.PreviewKeyDown,
            TextBox_IoParaSpeedL.PreviewKeyDown, TextBox_IoParaRate.PreviewKeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' sender is passed as TextBox, which converts it implicitly.
        write_TextBox_Para(sender, False)
    End Sub

    ''' <summary>
    ''' Leaving a box sends only a changed value, so only_changed is True.
    ''' </summary>
    Private Sub TextBox_Para_Leave(sender As Object, e As EventArgs) _
        Handles TextBox_WaitTime.Leave, TextBox_DriveTime.Leave, TextBox_Repeat.Leave,
            TextBox_IoParaPulse1.Leave, TextBox_IoParaPulse2.Leave, TextBox_IoParaPulse3.Leave,
            TextBox_IoParaPulse4.Leave, TextBox_IoParaSpeedH1.Leave, TextBox_IoParaSpeedH2.Leave,
            TextBox_IoParaSpeedH3.Leave, TextBox_IoParaSpeedH4.Leave, TextBox_IoParaJogSpeed.Leave,
            TextBox_IoParaSpeedL.Leave, TextBox_IoParaRate.Leave

        ' The same routing as Enter, with the unchanged-value skip turned on.
        write_TextBox_Para(sender, True)
    End Sub

    ''' <summary>
    ''' As the drive boxes above: a rejected entry is replaced by the cached value and nothing is
    ''' sent; on leaving, an unchanged value sends nothing. Device, words and parameter number are
    ''' those of Form1.McDebugData.vb and the CSV load.
    ''' </summary>
    Private Sub write_TextBox_Para(box As TextBox, only_changed As Boolean)
        ' The start D device, the word count and the index into C1650_ParaData are chosen per box
        ' below.
        Dim D_No As Integer
        ' Two words is the default for 32-bit values. Only the wait time, drive time, repeat and
        ' rate boxes override it with 1.
        Dim D_Size As Integer = 2
        Dim Pr_No As Integer
        Dim ok As Boolean

        ' Boxes are matched by their Name string, so renaming a control in the designer drops it
        ' out of every case.
        Select Case box.Name
            Case "TextBox_WaitTime"
                D_No = 9 : D_Size = 1 : Pr_No = 5 : ok = chk_Data_1_65535(box.Text)
            Case "TextBox_DriveTime"
                D_No = 10 : D_Size = 1 : Pr_No = 6 : ok = chk_Data_0_65535(box.Text)
            Case "TextBox_Repeat"
                D_No = 12 : D_Size = 1 : Pr_No = 7 : ok = chk_Data_0_65535(box.Text)
            Case "TextBox_IoParaPulse1"
                ' Each pair of D numbers, 16, 18 and onward to 34, holds one 32-bit value.
                D_No = 16 : Pr_No = 10 : ok = chk_PosData(box.Text)
            Case "TextBox_IoParaSpeedH1"
                D_No = 18 : Pr_No = 11 : ok = chk_SpdData(box.Text)
            Case "TextBox_IoParaPulse2"
                D_No = 20 : Pr_No = 12 : ok = chk_PosData(box.Text)
            Case "TextBox_IoParaSpeedH2"
                D_No = 22 : Pr_No = 13 : ok = chk_SpdData(box.Text)
            Case "TextBox_IoParaPulse3"
                D_No = 24 : Pr_No = 14 : ok = chk_PosData(box.Text)
            Case "TextBox_IoParaSpeedH3"
                D_No = 26 : Pr_No = 15 : ok = chk_SpdData(box.Text)
            Case "TextBox_IoParaPulse4"
                D_No = 28 : Pr_No = 16 : ok = chk_PosData(box.Text)
            Case "TextBox_IoParaSpeedH4"
                D_No = 30 : Pr_No = 17 : ok = chk_SpdData(box.Text)
            Case "TextBox_IoParaJogSpeed"
                D_No = 32 : Pr_No = 18 : ok = chk_SpdData(box.Text)
            Case "TextBox_IoParaSpeedL"
                D_No = 34 : Pr_No = 19 : ok = chk_SpdData(box.Text)
            Case "TextBox_IoParaRate"
                ' The rate takes a single word at D36 here.
                D_No = 36 : D_Size = 1 : Pr_No = 20 : ok = chk_RateData(box.Text)
        End Select

        ' A name that matches no case leaves ok False and Pr_No 0, so the box gets parameter 0's
        ' cached value.
        If ok = False Then
            box.Text = C1650_ParaData(Pr_No).ToString
            Exit Sub
        End If
        ' AndAlso skips the conversion on the Enter path. On leaving, a value equal to the cache
        ' stops here.
        If only_changed AndAlso C1650_ParaData(Pr_No) = Convert.ToInt32(box.Text) Then
            Exit Sub
        End If

        ' The parameter index is recorded before the write, as in the drive-box handlers.
        req_update_C1650_ParaNo = Pr_No
        CmdAct_WriteWordDevice_StrData(D_No, D_Size, box.Text)
    End Sub

    ''' <summary>
    ''' Turns on the M bit that get_DeviceM_No_from_UI_Name maps to the button's name.
    ''' </summary>
    Private Sub Button_CmdBit_ON(btn_name As String)
        Dim devNo As Integer

        devNo = get_DeviceM_No_from_UI_Name(btn_name)
        ' A negative number means the name has no mapping, so nothing is sent.
        If devNo < 0 Then
            Exit Sub
        End If

        ' Writes 1 to the bit.
        CmdAct_WriteBitDevice_BitData(devNo, 1)

    End Sub

    ''' <summary>
    ''' The counterpart that writes 0 to the same mapped bit.
    ''' </summary>
    Private Sub Button_CmdBit_OFF(btn_name As String)
        Dim devNo As Integer

        devNo = get_DeviceM_No_from_UI_Name(btn_name)
        If devNo < 0 Then
            Exit Sub
        End If

        ' Writes 0 to the bit.
        CmdAct_WriteBitDevice_BitData(devNo, 0)

    End Sub

    ''' <summary>
    ''' The bit is on while the mouse button is held and off on release, so the device sees a
    ''' momentary press.
    ''' </summary>
    Private Sub Button_StartDrivePulse_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDrivePulse.MouseDown
        ' The control's name, resolved late, is the key for the device lookup.
        Button_CmdBit_ON(sender.Name)
    End Sub

    Private Sub Button_StartDrivePulse_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDrivePulse.MouseUp
        ' Release clears the bit set on mouse-down.
        Button_CmdBit_OFF(sender.Name)
    End Sub

    ''' <summary>
    ''' The same press-and-hold pattern for the reverse drive button.
    ''' </summary>
    Private Sub Button_StartDriveReversePulse_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveReversePulse.MouseDown
        Button_CmdBit_ON(sender.Name)
    End Sub

    Private Sub Button_StartDriveReversePulse_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveReversePulse.MouseUp
        Button_CmdBit_OFF(sender.Name)
    End Sub

    ''' <summary>
    ''' The same press-and-hold pattern for the absolute drive button.
    ''' </summary>
    Private Sub Button_StartDriveAbs_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveAbs.MouseDown
        Button_CmdBit_ON(sender.Name)
    End Sub

    Private Sub Button_StartDriveAbs_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveAbs.MouseUp
        Button_CmdBit_OFF(sender.Name)
    End Sub

    ''' <summary>
    ''' The same press-and-hold pattern for the Abs0 button.
    ''' </summary>
    Private Sub Button_StartDriveAbs0_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveAbs0.MouseDown
        Button_CmdBit_ON(sender.Name)
    End Sub

    Private Sub Button_StartDriveAbs0_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveAbs0.MouseUp
        Button_CmdBit_OFF(sender.Name)
    End Sub

    ''' <summary>
    ''' The same press-and-hold pattern for the Cw button.
    ''' </summary>
    Private Sub Button_StartDriveCw_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveCw.MouseDown
        Button_CmdBit_ON(sender.Name)
    End Sub

    Private Sub Button_StartDriveCw_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveCw.MouseUp
        Button_CmdBit_OFF(sender.Name)
    End Sub

    ''' <summary>
    ''' Pressing the Ccw button sets its mapped bit.
    ''' </summary>
    Private Sub Button_StartDriveCcw_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles Button_StartDriveCcw.MouseDown
        Button_CmdBit_ON(sender.Name)
    End Sub

End Class
