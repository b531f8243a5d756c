' Turns device reply frames held in the shared buffer RspBuff into display updates on the main
' form and the tornenex dialog, with handlers named for command codes 02h to FFh, most of which do
' nothing. RspBuff(0) holds the frame length, and each active handler checks it against the size
' it expects before reading any payload. Most handlers also proceed only while f_TornenexAnsState
' is 0 and flg_open_tornenex_dlg marks the dialog as open. Payload fields start at offset 3, or
' offset 5 for the parameter block, and multi-byte fields are read with BitConverter in host byte
' order. The 02h and E2h handlers share the bit decoder disp_Panel_IO, and create_C1650ParaInfo
' builds the parameter table whose length sets the expected 4Fh reply size.
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Operation Manager Command List(1)"

    ''' <summary>
    ''' Shows the one-byte I/O state reply as two hex digits and lights the matching panel LEDs. It
    ''' acts only when the frame length is exactly 5, so the single payload byte sits at offset 3.
    ''' </summary>
    Private Sub end_process_Cmd02h()
        Dim ucwk As Byte
        If Me.flg_open_tornenex_dlg <> 0 Then
            If Me.f_TornenexAnsState = 0 Then
                ' Any other length leaves both the text box and the LEDs unchanged.
                If Me.RspBuff(0) = 5 Then
                    ucwk = Me.RspBuff(3)
                    Me.tornenex_dialog.TextBox_Rsp02h.Text = ucwk.ToString("X2")
                    disp_Panel_IO(ucwk)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty handler like this one means that reply code updates nothing on screen.
    ''' </summary>
    Private Sub end_process_Cmd03h()
    End Sub

    ''' <summary>
    ''' Rebuilds the text reply from the payload bytes, shows it, and, when the text has the
    ''' expected four-line shape, records the master name and version once.
    ''' </summary>
    Private Sub end_process_Cmd04h()
        Dim i As Integer
        Dim length As Integer
        Dim rspstr As String
        Dim arystr As String()
        If Me.flg_open_tornenex_dlg <> 0 Then
            rspstr = ""
            If Me.f_TornenexAnsState = 0 Then
                ' This handler is gated on the command that was sent (CmdBuff), not on a fixed
                ' reply length. The text length comes from RspBuff(0).
                If Me.CmdBuff(0) = &H4 Then
                    length = Me.RspBuff(0)
                    rspstr = ""
                    i = 3
                    ' The loop covers offsets 3 through length-3. With length 10, it reads offsets
                    ' 3 to 7, and offset 8 is handled after the loop.
                    Do Until (i > length - 3)
                        ' CR and LF each become a full vbCrLf, so a CR LF pair from the device
                        ' yields two line breaks and an empty element after the split.
                        If Me.RspBuff(i) = &HD Then
                            rspstr = rspstr + vbCrLf
                        ElseIf Me.RspBuff(i) = &HA Then
                            rspstr = rspstr + vbCrLf
                        ElseIf Me.RspBuff(i) < &H20 Then
                        Else
                            ' Other bytes below 20h are dropped inside the loop. Printable bytes
                            ' are appended through Chr, one character per byte.
                            rspstr = rspstr + Chr(Me.RspBuff(i))
                        End If
                        i = i + 1
                    Loop
                    ' The byte at length-2 is appended unless it is CR or LF. Unlike the loop, it
                    ' is not filtered for other control bytes.
                    If Me.RspBuff(length - 2) = &HD Then
                    ElseIf Me.RspBuff(length - 2) = &HA Then
                    Else
                        rspstr = rspstr + Chr(Me.RspBuff(length - 2))
                    End If
                    If Me.flg_open_tornenex_dlg <> 0 Then
                        Me.tornenex_dialog.TextBox_Rsp04h.Text = rspstr
                    End If
                    ' The decoded text must split into exactly four parts. For example, bytes
                    ' "a",0D,"b",0D,"xMIDANOx",0D,"v" give a, b, xMIDANOx, v.
                    arystr = Split(rspstr, vbCrLf)
                    If arystr.Length = 4 Then
                        ' Part 2 must contain the literal marker. Only then are parts 1 and 3
                        ' taken as name and version.
                        If arystr(2).IndexOf("MIDANO") >= 0 Then
                            ' The name and version are filled only while empty, so the first
                            ' matching reply wins and later replies cannot overwrite them until
                            ' something else clears these fields.
                            If Me.MasterName = "" Then
                                Me.MasterName = arystr(1)
                            End If
                            If Me.MasterVer = "" Then
                                Me.MasterVer = arystr(3)
                                ' MasterVerData is refreshed together with MasterVer, so the two
                                ' stay paired.
                                Me.MasterVerData = Me.create_master_ver_data(Me.MasterVer)
                            End If
                        End If
                    End If
                    If Me.flg_open_tornenex_dlg <> 0 Then
                        Me.tornenex_dialog.TextBox_Rsp04h_2.Text = Me.MasterName & " " & Me.MasterVer
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Converts a version string into a number as major*100h + minor. The first four characters are
    ''' skipped, and the next two dot-separated fields are parsed as hex. An empty string gives 0.
    ''' Otherwise the string needs more than four characters, at least one dot after them, and hex
    ''' digits in both fields, or Substring, indexing or Convert throws.
    ''' </summary>
    Private Function create_master_ver_data(ByVal ver_str As String) As Integer
        Dim data As Integer
        Dim ver_array As String()
        data = 0
        If ver_str = "" Then
        Else
            ' Example: "ver 1.0A" becomes "1.0A", which splits into "1" and "0A".
            ver_array = ver_str.Substring(4).Split("."c)

            data = Convert.ToInt32(ver_array(0), 16)
            ' Shifts the major number into the high byte. With "1.0A" this gives 0100h + 0Ah =
            ' 010Ah = 266. Any field after the second is ignored.
            data = data * &H100
            data = data + Convert.ToInt32(ver_array(1), 16)
        End If
        Return data
    End Function

    ''' <summary>
    ''' Shows three 16-bit values from a 10-byte reply, one per line, each as four hex digits
    ''' followed by "h".
    ''' </summary>
    Private Sub end_process_Cmd05h()
        Dim rspstr As String
        Dim sh As UInt16
        If Me.flg_open_tornenex_dlg <> 0 Then
            If Me.f_TornenexAnsState = 0 Then
                If Me.RspBuff(0) = &HA Then
                    ' Reads the values at offsets 3, 5 and 7 in host byte order, which is
                    ' little-endian on usual Windows hardware. For example, bytes 34 12 display as
                    ' "1234h".
                    sh = BitConverter.ToUInt16(Me.RspBuff, 3)
                    rspstr = sh.ToString("X4") & "h"
                    rspstr = rspstr + vbCrLf
                    sh = BitConverter.ToUInt16(Me.RspBuff, 5)
                    rspstr = rspstr + sh.ToString("X4") & "h"
                    rspstr = rspstr + vbCrLf
                    sh = BitConverter.ToUInt16(Me.RspBuff, 7)
                    rspstr = rspstr + sh.ToString("X4") & "h"
                    Me.tornenex_dialog.TextBox_Rsp05h.Text = rspstr
                End If
            End If
        End If
    End Sub

    Private Sub end_process_Cmd06h()
    End Sub

    Private Sub end_process_Cmd07h()
    End Sub

    Private Sub end_process_Cmd08h()
    End Sub

    Private Sub end_process_Cmd09h()
    End Sub

    Private Sub end_process_Cmd0Ah()
    End Sub

    Private Sub end_process_Cmd0Bh()
    End Sub

    Private Sub end_process_Cmd0Ch()
    End Sub

    Private Sub end_process_Cmd0Dh()
    End Sub

    ''' <summary>
    ''' Runs whether or not the dialog is open, but only when f_TornenexAnsState is 0. It clears
    ''' slave info only for a 4-byte reply, yet always reinitialises and reopens the port at 19200
    ''' baud.
    ''' </summary>
    Private Sub end_process_Cmd0Eh()
        If Me.f_TornenexAnsState = 0 Then
            If Me.RspBuff(0) = &H4 Then
                Me.clr_slave_info()
            End If
            ' The port name is taken from the label on the form, so the same port is reused at the
            ' new baud rate.
            Me.init_MelCommSerialPort(Me.Label_PortName.Text, 19200)
            Me.SerialPort1.Open()
            ' The protocol flag is reset only after the port has been opened.
            Me.f_work_protocol = 0
            ' Thread.Sleep blocks the calling thread for 200 ms, which gives the reopened link
            ' time before the next exchange.
            Threading.Thread.Sleep(200)
        End If

    End Sub

    ''' <summary>
    ''' As with 0Eh, slave info is cleared only for a 4-byte reply, but the 1-second blocking pause
    ''' happens for any reply length while f_TornenexAnsState is 0.
    ''' </summary>
    Private Sub end_process_Cmd0Fh()
        If Me.f_TornenexAnsState = 0 Then
            If Me.RspBuff(0) = &H4 Then
                Me.clr_slave_info()
            End If
            Threading.Thread.Sleep(1000)
        End If
    End Sub

    Private Sub end_process_Cmd10h()
    End Sub

    Private Sub end_process_Cmd11h()
    End Sub

    Private Sub end_process_Cmd12h()
    End Sub

    Private Sub end_process_Cmd13h()
    End Sub

    Private Sub end_process_Cmd14h()
    End Sub

    Private Sub end_process_Cmd15h()
    End Sub

    Private Sub end_process_Cmd16h()
    End Sub

    Private Sub end_process_Cmd17h()
    End Sub

    Private Sub end_process_Cmd18h()
    End Sub

    Private Sub end_process_Cmd19h()
    End Sub

    Private Sub end_process_Cmd1Ah()
    End Sub

    Private Sub end_process_Cmd1Bh()
    End Sub

    Private Sub end_process_Cmd1Ch()
    End Sub

    Private Sub end_process_Cmd1Dh()
    End Sub

    Private Sub end_process_Cmd1Eh()
    End Sub

    Private Sub end_process_Cmd1Fh()
    End Sub

    Private Sub end_process_Cmd20h()
    End Sub

    Private Sub end_process_Cmd21h()
    End Sub

    Private Sub end_process_Cmd22h()
    End Sub

    Private Sub end_process_Cmd23h()
    End Sub

    Private Sub end_process_Cmd24h()
    End Sub

    Private Sub end_process_Cmd25h()
    End Sub

    Private Sub end_process_Cmd26h()
    End Sub

    Private Sub end_process_Cmd27h()
    End Sub

    Private Sub end_process_Cmd28h()
    End Sub

    Private Sub end_process_Cmd29h()
    End Sub

    Private Sub end_process_Cmd2Ah()
    End Sub

    Private Sub end_process_Cmd2Bh()
    End Sub

    Private Sub end_process_Cmd2Ch()
    End Sub

    Private Sub end_process_Cmd2Dh()
    End Sub

    Private Sub end_process_Cmd2Eh()
    End Sub

    Private Sub end_process_Cmd2Fh()
    End Sub

#End Region


#Region "MEL Command List(2)"

    ''' <summary>
    ''' Empty handlers in this range take no action on their replies.
    ''' </summary>
    Private Sub end_process_Cmd30h()
    End Sub

    Private Sub end_process_Cmd31h()
    End Sub

    Private Sub end_process_Cmd32h()
    End Sub

    Private Sub end_process_Cmd33h()
    End Sub

    Private Sub end_process_Cmd34h()
    End Sub

    Private Sub end_process_Cmd35h()
    End Sub

    Private Sub end_process_Cmd36h()
    End Sub

    Private Sub end_process_Cmd37h()
    End Sub

    Private Sub end_process_Cmd38h()
    End Sub

    Private Sub end_process_Cmd39h()
    End Sub

    Private Sub end_process_Cmd3Ah()
    End Sub

    Private Sub end_process_Cmd3Bh()
    End Sub

    Private Sub end_process_Cmd3Ch()
    End Sub

    Private Sub end_process_Cmd3Dh()
    End Sub

    Private Sub end_process_Cmd3Eh()
    End Sub

    Private Sub end_process_Cmd3Fh()
    End Sub

    Private Sub end_process_Cmd40h()
    End Sub

    Private Sub end_process_Cmd41h()
    End Sub

    Private Sub end_process_Cmd42h()
    End Sub

    Private Sub end_process_Cmd43h()
    End Sub

    Private Sub end_process_Cmd44h()
    End Sub

    Private Sub end_process_Cmd45h()
    End Sub

    Private Sub end_process_Cmd46h()
    End Sub

    Private Sub end_process_Cmd47h()
    End Sub

    Private Sub end_process_Cmd48h()
    End Sub

    Private Sub end_process_Cmd49h()
    End Sub

    Private Sub end_process_Cmd4Ah()
    End Sub

    Private Sub end_process_Cmd4Bh()
    End Sub

    Private Sub end_process_Cmd4Ch()
    End Sub

    Private Sub end_process_Cmd4Dh()
    End Sub

    Private Sub end_process_Cmd4Eh()
    End Sub

    ''' <summary>
    ''' Splits the parameter read-back into one 4-byte value per C1650ParaInfo entry and passes each
    ''' value with its index to Disp_DrivePara. C1650ParaInfo must already be built, because its
    ''' Length fixes both the loop count and the accepted frame length.
    ''' </summary>
    Private Sub end_process_Cmd4Fh()
        Dim i As Byte
        Dim Total_ParaSize As Integer
        If Me.flg_open_tornenex_dlg <> 0 Then
            If Me.f_TornenexAnsState = 0 Then
                ' With the 32 entries built by create_C1650ParaInfo, the expected length is 32*4+6
                ' = 134 (86h). A reply of any other length is ignored entirely.
                Total_ParaSize = Me.C1650ParaInfo.Length * &H4 + &H6
                If Me.RspBuff(0) = Total_ParaSize Then
                    ' The counter is a Byte, so the loop handles at most 256 entries.
                    For i = 0 To Me.C1650ParaInfo.Length - 1
                        ' A new 4-byte array is created on every pass, so each Disp_DrivePara call
                        ' receives its own buffer.
                        Dim buff(3) As Byte
                        ' Parameter data begins at offset 5, two bytes later than the other
                        ' replies. Entry i covers offsets 5+4i to 8+4i, so entry 2 uses offsets 13
                        ' to 16. The bytes are passed in received order, and their byte order is
                        ' left to Disp_DrivePara.
                        buff(0) = Me.RspBuff(5 + i * 4)
                        buff(1) = Me.RspBuff(6 + i * 4)
                        buff(2) = Me.RspBuff(7 + i * 4)
                        buff(3) = Me.RspBuff(8 + i * 4)
                        Me.Disp_DrivePara(i, buff)
                    Next i
                End If
            End If
        End If
    End Sub

    Private Sub end_process_Cmd50h()
    End Sub

    Private Sub end_process_Cmd51h()
    End Sub

    Private Sub end_process_Cmd52h()
    End Sub

    Private Sub end_process_Cmd53h()
    End Sub

    Private Sub end_process_Cmd54h()
    End Sub

    Private Sub end_process_Cmd55h()
    End Sub

    Private Sub end_process_Cmd56h()
    End Sub

    Private Sub end_process_Cmd57h()
    End Sub

    Private Sub end_process_Cmd58h()
    End Sub

    Private Sub end_process_Cmd59h()
    End Sub

    Private Sub end_process_Cmd5Ah()
    End Sub

    Private Sub end_process_Cmd5Bh()
    End Sub

    Private Sub end_process_Cmd5Ch()
    End Sub

    Private Sub end_process_Cmd5Dh()
    End Sub

    Private Sub end_process_Cmd5Eh()
    End Sub

    Private Sub end_process_Cmd5Fh()
    End Sub

    Private Sub end_process_Cmd60h()
    End Sub

    Private Sub end_process_Cmd61h()
    End Sub

    Private Sub end_process_Cmd62h()
    End Sub

    Private Sub end_process_Cmd63h()
    End Sub

    Private Sub end_process_Cmd64h()
    End Sub

    Private Sub end_process_Cmd65h()
    End Sub

    Private Sub end_process_Cmd66h()
    End Sub

    Private Sub end_process_Cmd67h()
    End Sub

    Private Sub end_process_Cmd68h()
    End Sub

    Private Sub end_process_Cmd69h()
    End Sub

    Private Sub end_process_Cmd6Ah()
    End Sub

    Private Sub end_process_Cmd6Bh()
    End Sub

    Private Sub end_process_Cmd6Ch()
    End Sub

    Private Sub end_process_Cmd6Dh()
    End Sub

    Private Sub end_process_Cmd6Eh()
    End Sub

    Private Sub end_process_Cmd6Fh()
    End Sub

    Private Sub end_process_Cmd70h()
    End Sub

    Private Sub end_process_Cmd71h()
    End Sub

    Private Sub end_process_Cmd72h()
    End Sub

    Private Sub end_process_Cmd73h()
    End Sub

    Private Sub end_process_Cmd74h()
    End Sub

    Private Sub end_process_Cmd75h()
    End Sub

    Private Sub end_process_Cmd76h()
    End Sub

    Private Sub end_process_Cmd77h()
    End Sub

    Private Sub end_process_Cmd78h()
    End Sub

    Private Sub end_process_Cmd79h()
    End Sub

    Private Sub end_process_Cmd7Ah()
    End Sub

    Private Sub end_process_Cmd7Bh()
    End Sub

    Private Sub end_process_Cmd7Ch()
    End Sub

    Private Sub end_process_Cmd7Dh()
    End Sub

    Private Sub end_process_Cmd7Eh()
    End Sub

    Private Sub end_process_Cmd7Fh()
    End Sub

    Private Sub end_process_Cmd80h()
    End Sub

    Private Sub end_process_Cmd81h()
    End Sub

    Private Sub end_process_Cmd82h()
    End Sub

    Private Sub end_process_Cmd83h()
    End Sub

    Private Sub end_process_Cmd84h()
    End Sub

    Private Sub end_process_Cmd85h()
    End Sub

    Private Sub end_process_Cmd86h()
    End Sub

    Private Sub end_process_Cmd87h()
    End Sub

    Private Sub end_process_Cmd88h()
    End Sub

    Private Sub end_process_Cmd89h()
    End Sub

    Private Sub end_process_Cmd8Ah()
    End Sub

    Private Sub end_process_Cmd8Bh()
    End Sub

    Private Sub end_process_Cmd8Ch()
    End Sub

    Private Sub end_process_Cmd8Dh()
    End Sub

    Private Sub end_process_Cmd8Eh()
    End Sub

    Private Sub end_process_Cmd8Fh()
    End Sub

    Private Sub end_process_Cmd90h()
    End Sub

    Private Sub end_process_Cmd91h()
    End Sub

    Private Sub end_process_Cmd92h()
    End Sub

    Private Sub end_process_Cmd93h()
    End Sub

    Private Sub end_process_Cmd94h()
    End Sub

    Private Sub end_process_Cmd95h()
    End Sub

    Private Sub end_process_Cmd96h()
    End Sub

    Private Sub end_process_Cmd97h()
    End Sub

    Private Sub end_process_Cmd98h()
    End Sub

    Private Sub end_process_Cmd99h()
    End Sub

    Private Sub end_process_Cmd9Ah()
    End Sub

    Private Sub end_process_Cmd9Bh()
    End Sub

    Private Sub end_process_Cmd9Ch()
    End Sub

    Private Sub end_process_Cmd9Dh()
    End Sub

    Private Sub end_process_Cmd9Eh()
    End Sub

    Private Sub end_process_Cmd9Fh()
    End Sub

    Private Sub end_process_CmdA0h()
    End Sub

    Private Sub end_process_CmdA1h()
    End Sub

    Private Sub end_process_CmdA2h()
    End Sub

    Private Sub end_process_CmdA3h()
    End Sub

    Private Sub end_process_CmdA4h()
    End Sub

    Private Sub end_process_CmdA5h()
    End Sub

    Private Sub end_process_CmdA6h()
    End Sub

    Private Sub end_process_CmdA7h()
    End Sub

    Private Sub end_process_CmdA8h()
    End Sub

    Private Sub end_process_CmdA9h()
    End Sub

    Private Sub end_process_CmdAAh()
    End Sub

    Private Sub end_process_CmdABh()
    End Sub

    Private Sub end_process_CmdACh()
    End Sub

    Private Sub end_process_CmdADh()
    End Sub

    Private Sub end_process_CmdAEh()
    End Sub

    Private Sub end_process_CmdAFh()
    End Sub

    Private Sub end_process_CmdB0h()
    End Sub

    Private Sub end_process_CmdB1h()
    End Sub

    Private Sub end_process_CmdB2h()
    End Sub

    Private Sub end_process_CmdB3h()
    End Sub

    Private Sub end_process_CmdB4h()
    End Sub

    Private Sub end_process_CmdB5h()
    End Sub

    Private Sub end_process_CmdB6h()
    End Sub

    Private Sub end_process_CmdB7h()
    End Sub

    Private Sub end_process_CmdB8h()
    End Sub

    Private Sub end_process_CmdB9h()
    End Sub

    Private Sub end_process_CmdBAh()
    End Sub

    Private Sub end_process_CmdBBh()
    End Sub

    Private Sub end_process_CmdBCh()
    End Sub

    Private Sub end_process_CmdBDh()
    End Sub

    Private Sub end_process_CmdBEh()
    End Sub

    Private Sub end_process_CmdBFh()
    End Sub

    Private Sub end_process_CmdC0h()
    End Sub

    Private Sub end_process_CmdC1h()
    End Sub

    Private Sub end_process_CmdC2h()
    End Sub

    Private Sub end_process_CmdC3h()
    End Sub

    Private Sub end_process_CmdC4h()
    End Sub

    Private Sub end_process_CmdC5h()
    End Sub

    Private Sub end_process_CmdC6h()
    End Sub

    Private Sub end_process_CmdC7h()
    End Sub

    Private Sub end_process_CmdC8h()
    End Sub

    Private Sub end_process_CmdC9h()
    End Sub

    Private Sub end_process_CmdCAh()
    End Sub

    Private Sub end_process_CmdCBh()
    End Sub

    Private Sub end_process_CmdCCh()
    End Sub

    Private Sub end_process_CmdCDh()
    End Sub

    Private Sub end_process_CmdCEh()
    End Sub

    Private Sub end_process_CmdCFh()
    End Sub

    Private Sub end_process_CmdD0h()
    End Sub

    Private Sub end_process_CmdD1h()
    End Sub

    Private Sub end_process_CmdD2h()
    End Sub

    Private Sub end_process_CmdD3h()
    End Sub

    Private Sub end_process_CmdD4h()
    End Sub

    Private Sub end_process_CmdD5h()
    End Sub

    Private Sub end_process_CmdD6h()
    End Sub

    Private Sub end_process_CmdD7h()
    End Sub

    Private Sub end_process_CmdD8h()
    End Sub

    Private Sub end_process_CmdD9h()
    End Sub

    Private Sub end_process_CmdDAh()
    End Sub

    Private Sub end_process_CmdDBh()
    End Sub

    Private Sub end_process_CmdDCh()
    End Sub

    Private Sub end_process_CmdDDh()
    End Sub

    Private Sub end_process_CmdDEh()
    End Sub

    Private Sub end_process_CmdDFh()
    End Sub

    Private Sub end_process_CmdE0h()
    End Sub

    Private Sub end_process_CmdE1h()
    End Sub

    ''' <summary>
    ''' Decodes the periodic status reply. It updates I/O LEDs, switch states, drive flags, the
    ''' current position, speed and cycle count, the FPGA version, speed-control values and an
    ''' operation counter. When the frame is long enough, it also shows three timers.
    ''' </summary>
    Private Sub end_process_CmdE2h()
        Dim ftemp As Single
        Dim esflag As Byte
        Dim NowPosData As Integer
        Dim NowSpdData As Integer
        Dim NowCycleData As Integer
        Dim rdata As UShort
        Dim rdata_s As Int32
        If Me.flg_open_tornenex_dlg <> 0 Then
            ' The empty Catch stops the update at the first exception. Fields written before that
            ' point keep their new values, and the rest keep their old ones.
            Try
                If Me.f_TornenexAnsState = 0 Then
                    ' At least 34h (52) bytes are required before any field up to offset 44 is
                    ' read.
                    If Me.RspBuff(0) >= &H34 Then

                        ' Offset 3 is the same I/O byte the 02h reply carries, so both replies
                        ' drive the same text box and LEDs.
                        esflag = Me.RspBuff(3)
                        Me.tornenex_dialog.TextBox_Rsp02h.Text = esflag.ToString("X2")
                        Me.disp_Panel_IO(esflag)

                        esflag = Me.RspBuff(4)           ' Dip-SW 設定値
                        Me.tornenex_dialog.TextBox_RspDipSW.Text = esflag.ToString("X2")

                        esflag = Me.RspBuff(5)           ' SetupSW
                        Me.tornenex_dialog.TextBox_Rsp47h.Text = esflag.ToString("X2")

                        ' Bit n of the SetupSW byte picks the text for switch n+1.
                        Me.disp_tornenex_dialog_SetupSW(esflag)

                        esflag = Me.RspBuff(6)
                        Me.tornenex_dialog.TextBox_Rsp48h.Text = esflag.ToString("X2")

                        If (esflag And &H2) = &H0 Then      ' 0 = 速度制御無効, 0x02 = 速度制御有効
                            Me.tornenex_dialog.GroupBox1.Text = "速度制御 無効"
                        Else
                            Me.tornenex_dialog.GroupBox1.Text = "速度制御 有効"
                        End If

                        esflag = Me.RspBuff(7)
                        Me.tornenex_dialog.TextBox_DriveStatus.Text = esflag.ToString("X2")

                        ' Bit 7 of the drive status byte sets or clears the target-speed-reached
                        ' label.
                        If (esflag And &H80) = &H0 Then
                            Me.tornenex_dialog.Label_FhArrived.Text = ""
                        Else
                            Me.tornenex_dialog.Label_FhArrived.Text = "★目標速度到達"
                        End If

                        esflag = Me.RspBuff(8)      ' Drive Mode
                        Me.tornenex_dialog.TextBox_DriveMode.Text = esflag.ToString("X2")

                        esflag = Me.RspBuff(9)      ' Drive Seq No.
                        Me.tornenex_dialog.TextBox_DriveSeqNo.Text = esflag.ToString("X2")

                        ' Bit 7 of the sequence number byte marks the inflection point as passed.
                        ' The text box still shows the full byte, including that bit.
                        If (esflag And &H80) = &H0 Then
                            Me.tornenex_dialog.Label_Spnt_Passed.Text = ""
                        Else
                            Me.tornenex_dialog.Label_Spnt_Passed.Text = "★変曲点通過"
                        End If

                        ' Offset 10 is skipped. Position, speed and cycle count are signed 32-bit
                        ' values at offsets 11, 15 and 19.
                        NowPosData = BitConverter.ToInt32(Me.RspBuff, 11)
                        NowSpdData = BitConverter.ToInt32(Me.RspBuff, 15)
                        NowCycleData = BitConverter.ToInt32(Me.RspBuff, 19)

                        ' These values are kept in C1650_ fields and shown on the main form rather
                        ' than the dialog, so they update whenever this handler passes its checks.
                        Me.C1650_NowPos = NowPosData
                        TextBox_NowPos.Text = NowPosData.ToString
                        Me.C1650_NowSpd = NowSpdData
                        TextBox_NowSpd.Text = NowSpdData.ToString
                        Me.C1650_NowCycle = NowCycleData
                        TextBox_NowCycle.Text = NowCycleData.ToString

                        ' Offsets 23 to 28 are not read. The 16-bit value at offset 29 is shown as
                        ' four hex digits.
                        rdata = BitConverter.ToUInt16(Me.RspBuff, 29)
                        Me.tornenex_dialog.TextBox_FpgaVer.Text = rdata.ToString("X4")

                        esflag = Me.RspBuff(31)
                        Me.tornenex_dialog.TextBox_SpdCtrl_Dir.Text = esflag.ToString
                        esflag = Me.RspBuff(32)
                        Me.tornenex_dialog.TextBox_SpdCtrl_Range.Text = esflag.ToString
                        ' Offsets 33 and 34 are skipped. The A/D value at offset 35 is unsigned
                        ' 16-bit, and the command at offset 37 is signed 32-bit. Both are shown in
                        ' decimal.
                        rdata = BitConverter.ToUInt16(Me.RspBuff, 35)
                        Me.tornenex_dialog.TextBox_SpdCtrl_FixAD.Text = rdata.ToString
                        rdata_s = BitConverter.ToInt32(Me.RspBuff, 37)
                        Me.tornenex_dialog.TextBox_SpdCtrl_Cmd.Text = rdata_s.ToString


                        ' The counter at offset 41 is read as unsigned 32-bit and stored into the
                        ' signed rdata_s before display.
                        rdata_s = BitConverter.ToUInt32(Me.RspBuff, 41)
                        Me.tornenex_dialog.TextBox_OpCounter.Text = rdata_s.ToString

                    End If

                    ' This check is separate from the 34h check, but since 40h is larger, a frame
                    ' that passes it has also had the earlier fields shown. Frames of 34h to 3Fh
                    ' bytes leave the three timer boxes unchanged.
                    If Me.RspBuff(0) >= &H40 Then
                        rdata_s = BitConverter.ToUInt32(Me.RspBuff, 45)   ' 駆動中時間
                        ftemp = rdata_s
                        ' Each raw timer count is divided by 4 and shown with two decimals. For
                        ' example, a raw count of 10 displays as 2.50. The same scaling applies at
                        ' offsets 49 and 53.
                        Me.tornenex_dialog.TextBox_TimDriveBusy.Text = (ftemp / 4).ToString("F2")

                        rdata_s = BitConverter.ToUInt32(Me.RspBuff, 49)   ' 加速時間
                        ftemp = rdata_s
                        Me.tornenex_dialog.TextBox_TimDriveAcc.Text = (ftemp / 4).ToString("F2")

                        rdata_s = BitConverter.ToUInt32(Me.RspBuff, 53)   ' 減速時間
                        ftemp = rdata_s
                        Me.tornenex_dialog.TextBox_TimDriveDwn.Text = (ftemp / 4).ToString("F2")

                    End If

                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Maps each bit of the I/O byte to one LED: bit 0 BUSY, bit 1 START, bit 2 HOME, bit 3 STOP,
    ''' bits 4 to 6 M0 to M2, and bit 7 OP. A set bit lights the LED and a clear bit greys it. For
    ''' example, 11h lights BUSY and M0 only.
    ''' </summary>
    Private Sub disp_Panel_IO(ByVal ucwk As Byte)
        ' BUSY also tints the position, speed and cycle boxes aqua, so values that change during a
        ' move stand out. They return to the control colour when BUSY clears.
        If (ucwk And &H1) = &H0 Then
            Me.Button_BUSY_LED.BackColor = Color.LightGray  ' BUSY
            Me.TextBox_NowPos.BackColor = SystemColors.Control
            Me.TextBox_NowSpd.BackColor = SystemColors.Control
            Me.TextBox_NowCycle.BackColor = SystemColors.Control
        Else
            Me.Button_BUSY_LED.BackColor = Color.Aqua           'BUSY
            Me.TextBox_NowPos.BackColor = Color.Aqua
            Me.TextBox_NowSpd.BackColor = Color.Aqua
            Me.TextBox_NowCycle.BackColor = Color.Aqua
        End If 'BUSY

        If (ucwk And &H2) = &H0 Then
            Me.Button_IN_START_LED.BackColor = Color.LightGray  ' IN_START
        Else
            Me.Button_IN_START_LED.BackColor = Color.Lime       'IN_START
        End If 'IN_START

        If (ucwk And &H10) = &H0 Then
            Me.Button_IN_M0_LED.BackColor = Color.LightGray     ' IN_M0
        Else
            Me.Button_IN_M0_LED.BackColor = Color.Lime          'IN_M0
        End If 'IN_M0

        If (ucwk And &H20) = &H0 Then
            Me.Button_IN_M1_LED.BackColor = Color.LightGray     ' IN_M1
        Else
            Me.Button_IN_M1_LED.BackColor = Color.Lime          'IN_M1
        End If 'IN_M1

        If (ucwk And &H40) = &H0 Then
            Me.Button_IN_M2_LED.BackColor = Color.LightGray     'IN_M2
        Else
            Me.Button_IN_M2_LED.BackColor = Color.Lime          'IN_M2
        End If 'IN_M2

        If (ucwk And &H80) = &H0 Then
            Me.Button_IN_OP_LED.BackColor = Color.LightGray     ' IN_OP
        Else
            Me.Button_IN_OP_LED.BackColor = Color.Lime          'IN_OP
        End If 'IN_OP

        ' The HOME and STOP bits (04h, 08h) are tested after the higher bits, but each bit sets
        ' only its own LED, so the order does not change the result.
        If (ucwk And &H4) = &H0 Then
            Me.Button_IN_HOME_LED.BackColor = Color.LightGray   ' IN_HOME
        Else
            Me.Button_IN_HOME_LED.BackColor = Color.Lime        'IN_HOME
        End If 'IN_HOME

        If (ucwk And &H8) = &H0 Then
            Me.Button_IN_STOP_LED.BackColor = Color.LightGray   'IN_STOP
        Else
            Me.Button_IN_STOP_LED.BackColor = Color.Lime        'IN_STOP
        End If 'IN_STOP

    End Sub

    ''' <summary>
    ''' Sets each of the eight SetupSW labels from SW_Info. Row n belongs to bit n, column 0 is used
    ''' when the bit is clear and column 1 when it is set. For example, 05h gives switches 1 and 3
    ''' their column-1 text and the rest their column-0 text.
    ''' </summary>
    Private Sub disp_tornenex_dialog_SetupSW(ByVal ucwk As Byte)

        ' SW_Info must provide at least eight rows and two columns, or the lookup throws.
        If (ucwk And 1) = 0 Then
            Me.tornenex_dialog.Label_DispSetupSW1.Text = Me.SW_Info(0, 0)
        Else
            Me.tornenex_dialog.Label_DispSetupSW1.Text = Me.SW_Info(0, 1)
        End If

        If (ucwk And 2) = 0 Then
            Me.tornenex_dialog.Label_DispSetupSW2.Text = Me.SW_Info(1, 0)
        Else
            Me.tornenex_dialog.Label_DispSetupSW2.Text = Me.SW_Info(1, 1)
        End If

        If (ucwk And 4) = 0 Then
            Me.tornenex_dialog.Label_DispSetupSW3.Text = Me.SW_Info(2, 0)
        Else
            Me.tornenex_dialog.Label_DispSetupSW3.Text = Me.SW_Info(2, 1)
        End If

        If (ucwk And 8) = 0 Then
            Me.tornenex_dialog.Label_DispSetupSW4.Text = Me.SW_Info(3, 0)
        Else
            Me.tornenex_dialog.Label_DispSetupSW4.Text = Me.SW_Info(3, 1)
        End If

        If (ucwk And 16) = 0 Then
            Me.tornenex_dialog.Label_DispSetupSW5.Text = Me.SW_Info(4, 0)
        Else
            Me.tornenex_dialog.Label_DispSetupSW5.Text = Me.SW_Info(4, 1)
        End If

        If (ucwk And 32) = 0 Then
            Me.tornenex_dialog.Label_DispSetupSW6.Text = Me.SW_Info(5, 0)
        Else
            Me.tornenex_dialog.Label_DispSetupSW6.Text = Me.SW_Info(5, 1)
        End If

        If (ucwk And 64) = 0 Then
            Me.tornenex_dialog.Label_DispSetupSW7.Text = Me.SW_Info(6, 0)
        Else
            Me.tornenex_dialog.Label_DispSetupSW7.Text = Me.SW_Info(6, 1)
        End If

        If (ucwk And 128) = 0 Then
            Me.tornenex_dialog.Label_DispSetupSW8.Text = Me.SW_Info(7, 0)
        Else
            Me.tornenex_dialog.Label_DispSetupSW8.Text = Me.SW_Info(7, 1)
        End If

    End Sub

    Private Sub end_process_CmdE3h()
    End Sub

    Private Sub end_process_CmdE4h()
    End Sub

    Private Sub end_process_CmdE5h()
    End Sub

    Private Sub end_process_CmdE6h()
    End Sub

    Private Sub end_process_CmdE7h()
    End Sub

    Private Sub end_process_CmdE8h()
    End Sub

    Private Sub end_process_CmdE9h()
    End Sub

    ''' <summary>
    ''' Shows a 32-bit register value from an 8-byte reply as "0x" followed by eight hex digits.
    ''' </summary>
    Private Sub end_process_CmdEAh()
        Dim read_data As Int32
        If Me.flg_open_tornenex_dlg <> 0 Then
            If Me.f_TornenexAnsState = 0 Then
                If Me.RspBuff(0) = &H8 Then
                    read_data = BitConverter.ToInt32(Me.RspBuff, 3)
                    ' Bytes 78 56 34 12 at offset 3 display as "0x12345678". A negative value
                    ' shows its two's-complement pattern, such as "0xFFFFFFFF".
                    Me.tornenex_dialog.TextBox_RspEAh.Text = "0x" & read_data.ToString("X8")
                End If
            End If
        End If
    End Sub

    Private Sub end_process_CmdEBh()
    End Sub

    Private Sub end_process_CmdECh()
    End Sub

    Private Sub end_process_CmdEDh()
    End Sub

    Private Sub end_process_CmdEEh()
    End Sub

    ''' <summary>
    ''' Accepts only a 14h-byte reply, and does so without checking that the dialog is open. It
    ''' assembles the four bytes at offsets 3 to 6 into a 32-bit integer.
    ''' </summary>
    Private Sub end_process_CmdEFh()
        Dim dwk(3) As Byte
        Dim ddwk As Int32
        If Me.f_TornenexAnsState = 0 Then
            If Me.RspBuff(0) = &H14 Then
                dwk(0) = 0
                dwk(1) = 0
                dwk(2) = 0
                ' The bytes are stored in reverse order, so the first received byte becomes the
                ' most significant. For example, 00 00 01 02 gives dwk = 02 01 00 00, which reads
                ' as 0102h = 258 on a little-endian host.
                dwk(3) = Me.RspBuff(3)
                dwk(2) = Me.RspBuff(4)
                dwk(1) = Me.RspBuff(5)
                dwk(0) = Me.RspBuff(6)
                ddwk = BitConverter.ToInt32(dwk, 0)
            End If
        End If
    End Sub

    Private Sub end_process_CmdF0h()
    End Sub

    Private Sub end_process_CmdF1h()
    End Sub

    Private Sub end_process_CmdF2h()
    End Sub

    Private Sub end_process_CmdF3h()
    End Sub

    Private Sub end_process_CmdF4h()
    End Sub

    Private Sub end_process_CmdF5h()
    End Sub

    Private Sub end_process_CmdF6h()
    End Sub

    Private Sub end_process_CmdF7h()
    End Sub

    Private Sub end_process_CmdF8h()
    End Sub

    Private Sub end_process_CmdF9h()
    End Sub

    Private Sub end_process_CmdFAh()
    End Sub

    Private Sub end_process_CmdFBh()
    End Sub

    Private Sub end_process_CmdFCh()
    End Sub

    Private Sub end_process_CmdFDh()
    End Sub

    Private Sub end_process_CmdFEh()
    End Sub

    Private Sub end_process_CmdFFh()
    End Sub

#End Region

#Region "User Additional Function"

    ''' <summary>
    ''' Builds the table of drive parameters whose labels and sizes the parameter display uses. The
    ''' array length also sets the reply size the 4Fh handler accepts, so adding or removing an
    ''' entry changes that check.
    ''' </summary>
    Private Sub create_C1650ParaInfo()
        Dim para_size_all As Integer
        Const PARA_SIZE4 As Integer = &H4
        ' DriveParaSize is 32, the same value as the entry count built below.
        Me.DriveParaSize = PARA_SIZE4 * 8

        para_size_all = PARA_SIZE4 * 8

        ' The upper bound is para_size_all - 1 = 31, giving 32 entries, each filled below at the
        ' index that matches its first argument.
        Me.C1650ParaInfo = New ParameterInformation(para_size_all - 1) {}

        ' Some entries pass a fourth argument of 0 and others omit it, so these entries use a
        ' different ParameterInformation constructor overload.
        Me.C1650ParaInfo(0) = New ParameterInformation(0, "手動運転・移動量[p]", PARA_SIZE4, 0)
        Me.C1650ParaInfo(1) = New ParameterInformation(1, "手動運転・運転速度[pps]", PARA_SIZE4, 0)
        Me.C1650ParaInfo(2) = New ParameterInformation(2, "手動運転・起動速度[pps]", PARA_SIZE4, 0)
        ' These entries declare a size of 2. The 4Fh handler still reads a full 4-byte slot for
        ' every entry, whatever its declared size.
        Me.C1650ParaInfo(3) = New ParameterInformation(3, "手動運転・加減速率[加速度単位]", PARA_SIZE4 \ 2)
        Me.C1650ParaInfo(4) = New ParameterInformation(4, "手動運転・微小動作量[p]", PARA_SIZE4 \ 2)
        Me.C1650ParaInfo(5) = New ParameterInformation(5, "手動運転・待ち時間[ms]", PARA_SIZE4 \ 2)
        Me.C1650ParaInfo(6) = New ParameterInformation(6, "手動運転・連続運転時間[s]", PARA_SIZE4 \ 2)
        Me.C1650ParaInfo(7) = New ParameterInformation(7, "手動運転・繰返し回数[回]", PARA_SIZE4 \ 2)
        Me.C1650ParaInfo(8) = New ParameterInformation(8, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(9) = New ParameterInformation(9, "（未設定）", PARA_SIZE4)

        ' Entries 10 to 20 form the external-input group, with a distance and speed pair for each
        ' of four positioning modes. Entries 21 to 29 are labelled as unassigned.
        Me.C1650ParaInfo(10) = New ParameterInformation(10, "外部入力運転・位置決め運転モード１相対移動量[p]", PARA_SIZE4)
        Me.C1650ParaInfo(11) = New ParameterInformation(11, "外部入力運転・位置決め運転モード１運転速度[pps]", PARA_SIZE4)
        Me.C1650ParaInfo(12) = New ParameterInformation(12, "外部入力運転・位置決め運転モード２相対移動量[p]", PARA_SIZE4)
        Me.C1650ParaInfo(13) = New ParameterInformation(13, "外部入力運転・位置決め運転モード２運転速度[pps]", PARA_SIZE4)
        Me.C1650ParaInfo(14) = New ParameterInformation(14, "外部入力運転・位置決め運転モード３相対移動量[p]", PARA_SIZE4)
        Me.C1650ParaInfo(15) = New ParameterInformation(15, "外部入力運転・位置決め運転モード３運転速度[pps]", PARA_SIZE4)
        Me.C1650ParaInfo(16) = New ParameterInformation(16, "外部入力運転・位置決め運転モード４相対移動量[p]", PARA_SIZE4)
        Me.C1650ParaInfo(17) = New ParameterInformation(17, "外部入力運転・位置決め運転モード４運転速度[pps]", PARA_SIZE4)
        Me.C1650ParaInfo(18) = New ParameterInformation(18, "外部入力運転・原点復帰＆連続運転速度[pps]", PARA_SIZE4)
        Me.C1650ParaInfo(19) = New ParameterInformation(19, "外部入力運転・起動速度[pps]", PARA_SIZE4)
        Me.C1650ParaInfo(20) = New ParameterInformation(20, "外部入力運転・加減速率[加速度単位]", PARA_SIZE4 \ 2)
        Me.C1650ParaInfo(21) = New ParameterInformation(21, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(22) = New ParameterInformation(22, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(23) = New ParameterInformation(23, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(24) = New ParameterInformation(24, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(25) = New ParameterInformation(25, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(26) = New ParameterInformation(26, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(27) = New ParameterInformation(27, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(28) = New ParameterInformation(28, "（未設定）", PARA_SIZE4)
        Me.C1650ParaInfo(29) = New ParameterInformation(29, "（未設定）", PARA_SIZE4)
        ' The last two entries are labelled as reserved and read-only. They still count toward the
        ' 4Fh reply length.
        Me.C1650ParaInfo(30) = New ParameterInformation(30, "（予約・ReadOnly）保存VER", PARA_SIZE4, 0)
        Me.C1650ParaInfo(31) = New ParameterInformation(31, "（予約・ReadOnly）保存機種名", PARA_SIZE4, 0)

    End Sub

#End Region

End Class ' Form1
