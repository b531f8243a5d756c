' Builds and sends debug writes to a device as framed ASCII commands.
' CmdAct_WriteBitDevice_BitData writes one value to a run of M bits. The two Enter-key handlers
' turn a text box entry into a one-word or two-word write to a fixed D number. Each handler picks
' the D number and a parameter number from the sending control's name, stores the parameter number
' in req_update_C1650_ParaNo, then calls CmdAct_WriteWordDevice_StrData. Before sending, the bit
' write waits briefly for any running exchange (f_com_work), claims the line through
' change_com_working, stores the frame and then starts the background worker.
Imports System.IO.Ports
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    '  C1650ドライバ制御

    Private Sub CmdAct_WriteBitDevice_BitData(ByVal device_no As Int32, ByVal device_size As Int32, ByVal bit_data As Int32)
        ' Nothing is sent while SetupSW is negative.
        If (SetupSW < 0) Then Exit Sub
        ' Device numbers below 16 are rejected, so M0 to M15 cannot be written from here.
        If device_no < 16 Then Exit Sub
        ' The count must fit the four hex digits written below, so 1 to 65535 (FFFF) is accepted.
        If (device_size <= 0 Or device_size > 65535) Then Exit Sub

        Dim command_String As String = "1401"                          '00 01 01 14 
        Dim subcommand_String As String = "0001"                       '01 00 01 00 
        Dim device_code_String As String = "M*"                        ' 2A 4D 
        Dim device_no_String As String = device_no.ToString("D6")      ' 01 00 00 00 
        Dim device_size_String As String = device_size.ToString("X4")  ' 10 00 04 00 
        Dim bit_String As String
        ' Any nonzero bit_data sets every bit in the run, and only zero clears them.
        If (bit_data = 0) Then
            bit_String = "0"
        Else
            bit_String = "1"
        End If

        ' The header is 4+4+2+6+4 = 20 characters, and each bit adds one character. For example,
        ' device_no 100, device_size 3 and bit_data 5 give "14010001M*0001000003111", which is 23
        ' bytes.
        Dim send_data(20 + device_size - 1) As Byte

        Dim send_data_num_計 As UShort

        send_data_num_計 = 0

        ' The running count is passed in and replaced by the return value, so each field follows
        ' the one before it, and the final count is the length given to
        ' Set_CmdBuff_MelComm_Type4_4CFrame.
        send_data_num_計 = Chg_Str_to_Array(command_String, send_data, send_data_num_計)
        send_data_num_計 = Chg_Str_to_Array(subcommand_String, send_data, send_data_num_計)
        send_data_num_計 = Chg_Str_to_Array(device_code_String, send_data, send_data_num_計)
        send_data_num_計 = Chg_Str_to_Array(device_no_String, send_data, send_data_num_計)
        send_data_num_計 = Chg_Str_to_Array(device_size_String, send_data, send_data_num_計)
        For k As Integer = 0 To device_size - 1
            send_data_num_計 = Chg_Str_to_Array(bit_String, send_data, send_data_num_計)
        Next

        ' 通信中一時停止　2022/11/27
        If (f_timer_work <= 0 And f_com_work <> 0) Then
            ' The wait happens only when no timer exchange is active and f_com_work is nonzero.
            Dim watch = New Stopwatch
            watch.Start()

            ' 同期処理
            While (f_com_work > 0)

                ' DoEvents keeps the form handling messages so the running exchange can end and
                ' lower f_com_work. After one second the loop gives up and carries on anyway.
                Application.DoEvents()

                If (watch.ElapsedMilliseconds > 1000) Then
                    Exit While
                End If
            End While
            watch.Stop()

        End If

        ' If change_com_working refuses the line, the frame is dropped without a retry.
        If (change_com_working() = False) Then
            Exit Sub
        End If

        Set_CmdBuff_MelComm_Type4_4CFrame(send_data, send_data_num_計)

        ' The frame is stored first, and only then is the worker started.
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()

    End Sub

    Private Sub TextBox_McDebugData_Word_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Dim D_No As Int32
        Dim Pr_No As Int32

        If e.KeyCode = Keys.Enter Then
            ' Only a signed integer of 1 to 5 digits is accepted. The text is sent as one word.
            If (System.Text.RegularExpressions.Regex.IsMatch(sender.Text, ("^[+-]?[0-9]{1,5}$"))) Then
                ' The control name selects the target D number and the parameter number. Controls
                ' not listed here are ignored.
                Select Case sender.Name
                    Case "TextBox_McCmdData_Rate"
                        D_No = 6
                        Pr_No = 3
                    Case "TextBox_McCmdData_MinPulse"
                        D_No = 8
                        Pr_No = 4
                    Case "TextBox_McCmdData_WaitTime"
                        D_No = 9
                        Pr_No = 5
                    Case "TextBox_McCmdData_DriveTime"
                        D_No = 10
                        Pr_No = 6
                    Case "TextBox_McCmdData_RepeatCnt"
                        D_No = 12
                        Pr_No = 7
                    Case "TextBox_McParameter_Rate"
                        D_No = 36
                        Pr_No = 20
                    Case Else
                        Exit Sub
                End Select

                req_update_C1650_ParaNo = Pr_No
                CmdAct_WriteWordDevice_StrData(D_No, &H1, sender.Text)

            End If
        End If
    End Sub

    Private Sub TextBox_McDebugData_Long_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Dim D_No As Int32
        Dim Pr_No As Int32

        If e.KeyCode = Keys.Enter Then
            ' An optional sign and up to ten digits are accepted, and the text is sent as two
            ' words (&H2).
            If (System.Text.RegularExpressions.Regex.IsMatch(sender.Text, ("^[+-]?[0-9]{1,10}$"))) Then
                ' Two-word values sit on even D numbers two apart, such as Pulse1 at D16 and
                ' HSpeed1 at D18. Parameter numbers run 10, 11, 12 in the same interleaved order,
                ' so HSpeed2 maps to D22 and parameter 13.
                Select Case sender.Name
                    Case "TextBox_McCmdData_Pulse"
                        D_No = 0
                        Pr_No = 0
                    Case "TextBox_McCmdData_HSpeed"
                        D_No = 2
                        Pr_No = 1
                    Case "TextBox_McCmdData_LSpeed"
                        D_No = 4
                        Pr_No = 2
                    Case "TextBox_McParameter_Pulse1"
                        D_No = 16
                        Pr_No = 10
                    Case "TextBox_McParameter_Pulse2"
                        D_No = 20
                        Pr_No = 12
                    Case "TextBox_McParameter_Pulse3"
                        D_No = 24
                        Pr_No = 14
                    Case "TextBox_McParameter_Pulse4"
                        D_No = 28
                        Pr_No = 16
                    Case "TextBox_McParameter_HSpeed1"
                        D_No = 18
                        Pr_No = 11
                    Case "TextBox_McParameter_HSpeed2"
                        D_No = 22
                        Pr_No = 13
                    Case "TextBox_McParameter_HSpeed3"
                        D_No = 26
                        Pr_No = 15
                    Case "TextBox_McParameter_HSpeed4"
                        D_No = 30
                        Pr_No = 17
                    Case "TextBox_McParameter_JogSpeed"
                        D_No = 32
                        Pr_No = 18
                    Case "TextBox_McParameter_LSpeed"
                        D_No = 34
                        Pr_No = 19
                    Case Else
                        Exit Sub
                End Select

                req_update_C1650_ParaNo = Pr_No
                CmdAct_WriteWordDevice_StrData(D_No, &H2, sender.Text)

            End If
        End If
    End Sub

End Class
