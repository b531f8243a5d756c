' Translates clicks on the form's device buttons and check boxes into single-bit writes to
' numbered M devices. A control's Name is looked up in one table to get its device number. Unknown
' names yield -1 and are ignored, and a valid number is passed with 0 or 1 to
' CmdAct_WriteBitDevice_BitData. Push buttons act as momentary switches, writing 1 on mouse down
' and 0 on mouse up, while check boxes write their checked state. Separately, Start_DeviceM_On and
' Start_DeviceM_Clear build a command for one M bit in a local buffer, pass it to
' Set_CmdBuff_MelComm_Type4_4CFrame and start BackgroundWorker_MC_Type4_4CFrame.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The control's name is the only key, matched exactly, so renaming a control in the designer
    ''' makes this return -1 and that control's handler does nothing. Several names share a number,
    ''' so different controls can drive the same bit.
    ''' </summary>
    Private Function get_DeviceM_No_from_UI_Name(UI_Name As String) As Integer
        Select Case UI_Name
            ' The generic buttons map from their suffix, e.g. "Button_DeviceM_12" gives 12. This 0
            ' to 22 range overlaps the check boxes at 16 to 22 and the named buttons below.
            Case "Button_DeviceM_0"
                Return 0
            Case "Button_DeviceM_1"
                Return 1
            Case "Button_DeviceM_2"
                Return 2
            Case "Button_DeviceM_3"
                Return 3
            Case "Button_DeviceM_4"
                Return 4
            Case "Button_DeviceM_5"
                Return 5
            Case "Button_DeviceM_6"
                Return 6
            Case "Button_DeviceM_7"
                Return 7
            Case "Button_DeviceM_8"
                Return 8
            Case "Button_DeviceM_9"
                Return 9
            Case "Button_DeviceM_10"
                Return 10
            Case "Button_DeviceM_11"
                Return 11
            Case "Button_DeviceM_12"
                Return 12
            Case "Button_DeviceM_13"
                Return 13
            Case "Button_DeviceM_14"
                Return 14
            Case "Button_DeviceM_15"
                Return 15
            Case "Button_DeviceM_16"
                Return 16
            Case "Button_DeviceM_17"
                Return 17
            Case "Button_DeviceM_18"
                Return 18
            Case "Button_DeviceM_19"
                Return 19
            Case "Button_DeviceM_20"
                Return 20
            Case "Button_DeviceM_21"
                Return 21
            Case "Button_DeviceM_22"
                Return 22

            Case "CheckBox_DeviceM_16"
                Return 16
            Case "CheckBox_DeviceM_17"
                Return 17
            Case "CheckBox_DeviceM_18"
                Return 18
            Case "CheckBox_DeviceM_19"
                Return 19
            Case "CheckBox_DeviceM_20"
                Return 20
            Case "CheckBox_DeviceM_21"
                Return 21
            Case "CheckBox_DeviceM_22"
                Return 22
            Case "CheckBox_DeviceM_23"
                Return 23
            Case "CheckBox_DeviceM_24"
                Return 24
            Case "CheckBox_DeviceM_25"
                Return 25
            Case "CheckBox_DeviceM_26"
                Return 26
            Case "CheckBox_DeviceM_27"
                Return 27
            Case "CheckBox_DeviceM_28"
                Return 28
            Case "CheckBox_DeviceM_29"
                Return 29
            Case "CheckBox_DeviceM_30"
                Return 30
            Case "CheckBox_DeviceM_31"
                Return 31
            Case "CheckBox_DeviceM_32"
                Return 32
            Case "CheckBox_DeviceM_33"
                Return 33
            Case "CheckBox_DeviceM_34"
                Return 34
            Case "CheckBox_DeviceM_35"
                Return 35
            Case "CheckBox_DeviceM_36"
                Return 36
            Case "CheckBox_DeviceM_37"
                Return 37
            Case "CheckBox_DeviceM_38"
                Return 38
            Case "CheckBox_DeviceM_39"
                Return 39
            Case "CheckBox_DeviceM_40"
                Return 40
            Case "CheckBox_DeviceM_41"
                Return 41
            Case "CheckBox_DeviceM_42"
                Return 42
            Case "CheckBox_DeviceM_43"
                Return 43
            Case "CheckBox_DeviceM_44"
                Return 44
            Case "CheckBox_DeviceM_45"
                Return 45
            Case "CheckBox_DeviceM_46"
                Return 46
            Case "CheckBox_DeviceM_47"
                Return 47

            ' These function buttons get fixed numbers that are not taken from their names. Within
            ' this group 10 and 12 are not assigned, and 23 is skipped before the emulation boxes
            ' start at 24.
            Case "Button_StartDrivePulse"
                Return 0
            Case "Button_StartDriveReversePulse"
                Return 1
            Case "Button_StartDriveCw"
                Return 2
            Case "Button_StartDriveCcw"
                Return 3
            Case "Button_StartDriveHome"
                Return 4
            Case "Button_StartDriveHomeB"
                Return 5
            Case "Button_DriveStop"
                Return 6
            Case "Button_DriveEStop"
                Return 7
            ' Paired controls, namely the two emergency stop buttons, the two save buttons and the
            ' two reboot buttons, return the same number, so either member of a pair writes the
            ' same bit.
            Case "Button_DriveEStop2"
                Return 7
            Case "Button_StartDriveAbs"
                Return 8
            Case "Button_StartDriveAbs0"
                Return 9
            Case "Button_ClrPos"
                Return 11
            Case "Button_EepSave"
                Return 13
            Case "Button_EepSave2"
                Return 13
            Case "Button_EepClr"
                Return 14
            Case "Button_reboot"
                Return 15
            Case "Button_reboot2"
                Return 15
            Case "Button_ExtIn_Idx1"
                Return 16
            Case "Button_ExtIn_Idx2"
                Return 17
            Case "Button_ExtIn_Idx3"
                Return 18
            Case "Button_ExtIn_Idx4"
                Return 19
            Case "Button_ExtIn_Rtn"
                Return 20
            Case "Button_ExtIn_Cw"
                Return 21
            Case "Button_ExtIn_Ccw"
                Return 22

            Case "CheckBox_Emulate_Start"
                Return 24
            Case "CheckBox_Emulate_M0"
                Return 25
            Case "CheckBox_Emulate_M1"
                Return 26
            Case "CheckBox_Emulate_M2"
                Return 27
            Case "CheckBox_Emulate_Op"
                Return 28
            Case "CheckBox_Emulate_Home"
                Return 29
            Case "CheckBox_Emulate_Stop"
                Return 30
            Case "CheckBox_M21"
                Return 21
            Case "CheckBox_M22"
                Return 22
            Case "CheckBox_M31"
                Return 31
            Case "CheckBox_M32"
                Return 32
            Case "CheckBox_M33"
                Return 33
            Case "CheckBox_M34"
                Return 34
            Case "CheckBox_M35"
                Return 35
            Case "CheckBox_M36"
                Return 36
            Case "CheckBox_InputEmulate"
                Return 39
            ' -1 marks a name that is not a device control, and every caller in this class checks
            ' for it with < 0 before writing.
            Case Else
                Return -1
        End Select
    End Function
    'DeviceM on/off操作
    Private Sub Button_DeviceM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Button_ClrPos.MouseUp, Button_DriveEStop.MouseUp, Button_DriveEStop2.MouseUp, Button_DriveStop.MouseUp, _
            Button_EepClr.MouseUp, Button_EepSave.MouseUp, Button_EepSave2.MouseUp, Button_ExtIn_Ccw.MouseUp, _
            Button_ExtIn_Cw.MouseUp, Button_ExtIn_Idx1.MouseUp, Button_ExtIn_Idx2.MouseUp, Button_ExtIn_Idx3.MouseUp, _
            Button_ExtIn_Idx4.MouseUp, Button_ExtIn_Rtn.MouseUp, Button_StartDriveHome.MouseUp, _
            Button_StartDriveHomeB.MouseUp, Button_reboot.MouseUp, Button_reboot2.MouseUp, Button_StartDriveCcw.MouseUp
        ' sender is typed Object, so Name is resolved by late binding at run time. Any control
        ' wired to this handler needs a Name in the table, or its release is ignored.
        Dim device_no As Integer = get_DeviceM_No_from_UI_Name(sender.Name)
        If device_no < 0 Then
            Return
        End If
        ' Release writes 0, pairing with the 1 written in Button_DeviceM_MouseDown, so the bit is
        ' on only while the mouse button is held.
        CmdAct_WriteBitDevice_BitData(device_no, 0)
    End Sub

    ''' <summary>
    ''' Press side of the momentary switch. The handled list must stay in step with
    ''' Button_DeviceM_MouseUp, or a bit set here is not cleared on release.
    ''' </summary>
    Private Sub Button_DeviceM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Button_ClrPos.MouseDown, Button_DriveEStop.MouseDown, Button_DriveEStop2.MouseDown, _
            Button_DriveStop.MouseDown, Button_EepClr.MouseDown, Button_EepSave.MouseDown, Button_EepSave2.MouseDown, _
            Button_ExtIn_Ccw.MouseDown, Button_ExtIn_Cw.MouseDown, Button_ExtIn_Idx1.MouseDown, _
            Button_ExtIn_Idx2.MouseDown, Button_ExtIn_Idx3.MouseDown, Button_ExtIn_Idx4.MouseDown, _
            Button_ExtIn_Rtn.MouseDown, Button_StartDriveHome.MouseDown, Button_StartDriveHomeB.MouseDown, _
            Button_reboot.MouseDown, Button_reboot2.MouseDown
        Dim device_no As Integer = get_DeviceM_No_from_UI_Name(sender.Name)
        If device_no < 0 Then
            Return
        End If
        CmdAct_WriteBitDevice_BitData(device_no, 1)
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause, so it fires only where it is attached to an event with
    ''' AddHandler.
    ''' </summary>
    Private Sub CheckBox_DeviceM_CheckedChanged(sender As System.Object, e As System.EventArgs)
        Dim device_no As Integer = get_DeviceM_No_from_UI_Name(sender.Name)
        If device_no < 0 Then
            Return
        End If
        ' CheckedChanged fires for programmatic changes to Checked as well as user clicks, so
        ' setting a box from code also writes the bit.
        If sender.Checked = True Then
            CmdAct_WriteBitDevice_BitData(device_no, 1)
        Else
            CmdAct_WriteBitDevice_BitData(device_no, 0)
        End If

    End Sub


    'デバイスMオン
    ' dev_no:M番号（10進)
    Private Sub Start_DeviceM_On(dev_no As Integer)
        ' The six fields are appended in this order: "1401", "0001", "M*", the six-digit device
        ' number, "0001" and the data "1". That is 4+4+2+6+4+1, or 21 characters.
        Dim Dat_1401 As String = "1401"
        Dim Dat_0001 As String = "0001"
        Dim Dat_M As String = "M*"
        ' "D6" zero-pads the decimal number to six digits, so dev_no 25 becomes "000025".
        Dim Dat_Dev As String = dev_no.ToString("D6")
        Dim Dat_0001_2 As String = "0001"
        Dim Dat_1 As String = "1"

        ' CmdBuff(100) holds 101 bytes, well above the 21 the fields need. Because it is local,
        ' each call starts from a fresh zeroed buffer.
        Dim CmdBuff(100) As Byte
        Dim CmdLen As UInt16 = 0

        ' Each call is given the current length and its result becomes the new length, so the
        ' order of these six lines is the field order in the command.
        CmdLen = Chg_Str_to_Array(Dat_1401, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_0001, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_M, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_Dev, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_0001_2, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_1, CmdBuff, CmdLen)

        ' CmdLen tells the framing step how much of the 101-byte buffer holds real data.
        Set_CmdBuff_MelComm_Type4_4CFrame(CmdBuff, CmdLen)
        ' RunWorkerAsync throws InvalidOperationException if the worker is still busy, so a
        ' previous send must have finished before this is called again.
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()

    End Sub
    'デバイスMオフ
    ' dev_no:M番号（10進)
    Private Sub Start_DeviceM_Clear(dev_no As Integer)
        ' This builds the same command as Start_DeviceM_On except that the last field is "0",
        ' which clears the bit. The two methods must stay identical apart from that value.
        Dim Dat_1401 As String = "1401"
        Dim Dat_0001 As String = "0001"
        Dim Dat_M As String = "M*"
        Dim Dat_Dev As String = dev_no.ToString("D6")
        Dim Dat_0001_2 As String = "0001"
        ' Despite its name, Dat_1 holds "0" here.
        Dim Dat_1 As String = "0"

        Dim CmdBuff(100) As Byte
        Dim CmdLen As UInt16 = 0

        CmdLen = Chg_Str_to_Array(Dat_1401, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_0001, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_M, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_Dev, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_0001_2, CmdBuff, CmdLen)
        CmdLen = Chg_Str_to_Array(Dat_1, CmdBuff, CmdLen)

        Set_CmdBuff_MelComm_Type4_4CFrame(CmdBuff, CmdLen)
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()

    End Sub

End Class
