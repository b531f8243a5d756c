' Runs the serial link between the main form and the device: a startup dialog picks the port,
' protocol and language, the port is set up for either MelComm (19200 baud, odd parity) or
' tornenex (38400 baud, even parity), and Timer1 polls the device one step per tick. The link is
' shared through f_com_work, where -1 means communication is off, 0 means the link is free and 1
' means an exchange holds it; f_timer_work marks a poll as the holder and Pause_Comm marks a user
' pause. Form1_Load prepares buffers and calls disp_Panel_SetCom, which opens the port and starts
' Timer1. Each tick claims the link, turns the timer off and starts a request, and the tick after
' a failed exchange switches protocol. User commands take the link through change_com_working and
' the log export through GetTornenexLog, and each waits up to a second for a running poll to let
' go.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the monitor request in the MelComm run state: 0 uses start_RunMonitor_Device, and
    ''' the set-monitor step switches it to 1 so start_GetMon_RunMonitor_Device is used from then
    ''' on.
    ''' </summary>
    Dim MelComm_RunMonCmd As Integer = 0

    ''' <summary>
    ''' Identity of the connected master. clr_slave_info resets all three, and while MasterName or
    ''' MasterVer is empty the tornenex poll puts command byte &amp;H4 at CmdBuff(2) instead of
    ''' &amp;HE2 or &amp;H2.
    ''' </summary>
    Dim MasterName As String = ""
    Dim MasterVer As String = ""
    ''' <summary>
    ''' -1 marks the version as unknown, and the MelComm reset step sets it back to -1. A value of 2
    ''' or more after the all-device read sends the sequence through the set-monitor step.
    ''' </summary>
    Dim MasterVerData As Integer = -1

    Dim SelLanguage As Integer = 0
    'when SelLanguage is 0:	SelectWord(x, 0) is japanese
    'when SelLanguage is 1:	SelectWord(x, 1) is english
    'when SelLanguage is 2:	SelectWord(x, 2) is chinese

    Dim timer_seq_no As Integer = TIMER_SEQ_RESET

    ''' <summary>
    ''' Set to 1 by the double-click pause and by form closing, and change_com_working refuses the
    ''' link while it is nonzero. The next double-click reopens the setup dialog and clears it.
    ''' </summary>
    Dim Pause_Comm As Integer = 0

    Dim DebOutEnable As Integer = 0

    Dim FirmUpdateWaitTime_A As Integer = 400
    Dim FirmUpdateWaitTime_B As Integer = 20
    Dim FirmUpdateWaitTime_C As Integer = 500
    Dim FirmUpdateWaitTime_D As Integer = 1000

    Dim req_end_tornenex As Integer = 0

    Dim f_Button_Cmd01h_Click As Integer = 0

    Dim flg_open_freecmd_dlg As Integer = 0
    ''' <summary>
    ''' Nonzero while the tornenex dialog is open. Every update of tornenex_dialog controls in this
    ''' file is gated on it, and Timer1_Tick opens or closes the dialog according to it.
    ''' </summary>
    Dim flg_open_tornenex_dlg As Integer = 0

    ''' <summary>
    ''' Default matches the "50" that clr_slave_info writes back into TextBox_Cmd85h.
    ''' </summary>
    Dim str_cmd85 As String = "50"
    Dim str_cmd86 As String = "0"
    Dim str_cmd86_2 As String = "0"

    Dim TornenexSuccessCnt As Integer = 0
    Dim TornenexTimeoutCnt As Integer = 0


    Dim f_task_bkgrwk As Integer = 0

    ''' <summary>
    ''' Capacity of the LogLines ring. Once LogRecordSize exceeds it, the log builder starts reading
    ''' at LogIdx and wraps at this count.
    ''' </summary>
    Dim MaxLog As Integer = 20000

    Dim flg_open_servo_parameter_dlg As Integer = 0


    ''' <summary>
    ''' Localized UI text: each row is one message and the column is SelLanguage, so SelectWord(37,
    ''' 1) is "NoData". In this file row 0 labels a session without a port, row 37 is the
    ''' Button_GetInfo caption, and rows 38 and 39 are the title and the text of the port-open
    ''' failure box.
    ''' </summary>
    Dim SelectWord As String(,) = New String(,) {
            {"COMなし", "No COM", "No COM"},
            {"マニュアル運転", "Manual operation", "手动操作"},
            {"外部入力運転", "Signal operation", "外部输入操作"},
            {"メンテナンスモード", "maintenance", "维护模式"},
            {"現在" & vbCrLf & "位置", "current" & vbCrLf & "position", "现在的" & vbCrLf & "位置"},
            {"現在" & vbCrLf & "速度", "current" & vbCrLf & "speed", "现在的" & vbCrLf & "速度"},
            {"繰返し回数", "Number of loops", "当前循环数"},
            {"移動量", "Movement" & vbCrLf & " amount", "位移量"},
            {"運転速度", "Moving speed", "运转速度"},
            {"起動速度", "Startup speed", "启动速度"},
            {"加減速率", "Accel/Decel" & vbCrLf & "           rate", "加减速度"},
            {"待ち時間", "Waiting time", "等待的时间"},
            {"繰返し回数", "Number of" & vbCrLf & "    loops", "循环次数"},
            {"0:無限", "0:infinite", "0:无穷"},
            {"相対移動" & vbCrLf & "スタート", "Relative" & vbCrLf & "movement" & vbCrLf & "start", "相对运动" & vbCrLf & "开始"},
            {"反転" & vbCrLf & "相対移動" & vbCrLf & "スタート", "Reverse" & vbCrLf & "relative" & vbCrLf & "movement" & vbCrLf & "start", "反向" & vbCrLf & "相对运动" & vbCrLf & "开始"},
            {"相対移動モード", "Relative" & vbCrLf & "movement mode", "相对运动方式"},
            {"移動オプションなし", "No options", "无选项"},
            {"往復、繰返しモード", "Round trip, loop mode", "往返、循环模式"},
            {"片道", "One way", "单程"},
            {"往復", "round trip", "往返"},
            {"CW" & vbCrLf & "スタート", "CW start", "CW开始"},
            {"CCW" & vbCrLf & "スタート", "CCW start", "CCW开始"},
            {"連続運転モード", "Continuous" & vbCrLf & " operation mode", "连续运行模式"},
            {"押してる間だけ連続運転", "No options", "无选项"},
            {"運転時間指定", "Operating time", "工作时间"},
            {"減速停止", "deceleration stop", "减速停止"},
            {"即停止", "Immediate stop", "立即停止"},
            {"スタートの" & vbCrLf & "一時停止", "Pause" & vbCrLf & "start", "暂停开始"},
            {"片道／往復", "Round trip", "单程/往返"},
            {"絶対移動" & vbCrLf & "スタート", "Absolute" & vbCrLf & " position" & vbCrLf & " start", "绝对位置" & vbCrLf & "起始"},
            {"絶対移動" & vbCrLf & "0位置" & vbCrLf & "スタート", "Absolute" & vbCrLf & " 0 position" & vbCrLf & " start", "绝对" & vbCrLf & "位置0" & vbCrLf & "开始"},
            {"原点復帰" & vbCrLf & "スタート", "Home" & vbCrLf & "return" & vbCrLf & "start", "返航行动" & vbCrLf & "开始"},
            {"原点復帰" & vbCrLf & "パターンB" & vbCrLf & "スタート", "Home" & vbCrLf & "return B" & vbCrLf & " start", "原点回归动作B" & vbCrLf & "开始"},
            {"EEP書込" & vbCrLf & "（長押し）", "EEP writing" & vbCrLf & "(long press)", "EEP书写" & vbCrLf & "（长按）"},
            {"リブート" & vbCrLf & "（長押し）", "Reboot" & vbCrLf & "(long press)", "重新启动" & vbCrLf & "（长按）"},
            {"通信中", "Connect", "接收数据"},
            {"受信なし", "NoData", "没有数据"},
            {"COM 設定", "COM settings", "通讯设置"},
            {"COMポートを開けませんでした" & vbCrLf & "COM 設定をキャンセルします", "Could not open COM port" & vbCrLf & "Cancel COM settings", "无法打开 COM 端口" & vbCrLf & "取消COM设置"},
            {"SW設定情報", "switch settings", "开关设置"},
            {"1) ２パルス方式", "1) 2pulses", "1) 2脉冲"},
            {"1) パルス/方向指定", "1) 1pulse", "1) 1脉冲"},
            {"2) 原点復帰＋方向", "2) Return to origin + direction", "2) 返回原点+方向"},
            {"2) 原点復帰－方向", "2) Return to origin - direction", "2) 返回原点-方向"},
            {"3) 直線加減速", "3) linear accel/decel", "3) 线性加速/减速"},
            {"3) Ｓ字加減速", "3) S-curve accel/decel", "3) S曲线加减速"},
            {"4) [ms/kpps]", "4) [ms/kpps]", "4) [ms/kpps]"},
            {"4) [0.025ms/kpps]", "4) [0.025ms/kpps]", "4) [0.025ms/kpps]"},
            {"5) 待ち時間0.1[s]", "5) waiting time 0.1[s]", "5) 等待的时间0.1[s]"},
            {"5) 待ち時間1[s]", "5) waiting time 1[s]", "5) 等待的时间1[s]"},
            {"6) ", "6) ", "6) "},
            {"6) ", "6) ", "6) "},
            {"7) STOP有効", "7) STOP enabled", "7) STOP有效"},
            {"7) STOP無効", "7) STOP disabled", "7) STOP无效"},
            {"8) 即停止", "8) Immediate stop", "8) 立即停止"},
            {"8) 減速停止", "8) Stop after decelerating", "8) 减速后停止"},
            {"乱数加算", "Add random", "添加随机数"},
            {"有効", "enabled", "有效"},
            {"無効", "disabled", "无效"},
            {"", "", ""},
            {"パラメータ" & vbCrLf & "Fileを開く", "Open parameter" & vbCrLf & " file", "打开" & vbCrLf & "参数文件"},
            {"パラメータ" & vbCrLf & "Fileに保存", "Save to parameter" & vbCrLf & " file", "保存到" & vbCrLf & "参数文件"},
            {"C1650" & vbCrLf & "EEP保存" & vbCrLf & "（長押し）", "Save to " & vbCrLf & "EEP " & vbCrLf & "(long press)", "将数据保存到EEP" & vbCrLf & "（长按）"},
            {"C1650" & vbCrLf & "EEP消去" & vbCrLf & "（長押し）", "Erase" & vbCrLf & " EEP data " & vbCrLf & "(long press)", "擦除" & vbCrLf & "EEP数据" & vbCrLf & "（长按）"},
            {"C1650" & vbCrLf & "再起動" & vbCrLf & "（長押し）", "Reboot" & vbCrLf & "C1650" & vbCrLf & "(long press)", "C1650" & vbCrLf & "重启" & vbCrLf & "（长按）"},
            {"位置決め運転", "Positioning operation", "定位操作"},
            {"運転モード1", "Operation mode 1", "操作模式1"},
            {"運転モード2", "Operation mode 2", "操作模式2"},
            {"運転モード3", "Operation mode 3", "操作模式3"},
            {"運転モード4", "Operation mode 4", "操作模式4"},
            {"相対移動量", "Relative movement amount", "相对移动量"},
            {"運転速度", "Speed", "运转速度"},
            {"原点復帰・連続運転", "Home return/" & vbCrLf & "Continuous operation", "返回原点/连续运行"},
            {"全運転共通", "Common to all operations", "所有操作通用"},
            {"起動速度", "Startup speed", "启动速度"},
            {"加減速率", "Accel/Decel rate", "加减速度"},
            {"外部入力信号Emulate", "External input signal emulation", "外部输入信号仿真"},
            {"機能OFF", "Function" & vbCrLf & " OFF", "功能关闭"},
            {"機能ON", "Function" & vbCrLf & " ON", "功能启用"},
            {"試運転", "Trial run", "试运行"},
            {"運転ストップ", "Stop operation", "停止驾驶"},
            {"位置決め運転1スタート", "Positioning operation 1" & vbCrLf & " start", "定位运行1开始"},
            {"位置決め運転2スタート", "Positioning operation 2" & vbCrLf & " start", "定位运行2开始"},
            {"位置決め運転3スタート", "Positioning operation 3" & vbCrLf & " start", "定位运行3开始"},
            {"位置決め運転4スタート", "Positioning operation 4" & vbCrLf & " start", "定位运行4开始"},
            {"原点復帰運転スタート", "Home return start", "返航行动开始"},
            {"CW連続運転スタート", "CW continuous " & vbCrLf & "operation start", "CW连续运转开始"},
            {"CCW連続運転スタート", "CCW continuous " & vbCrLf & "operation start", "CCW连续运转开始"},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"デバイス直接操作", "Direct device", "直接操作设备"},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""},
            {"", "", ""}
    }

    ''' <summary>
    ''' Clears everything shown about the connected device, touching the tornenex dialog only if it
    ''' is open. It grays the position, speed and cycle boxes and forgets the master identity, so
    ''' the next tornenex poll starts again with the &amp;H4 command.
    ''' </summary>
    Private Sub clr_slave_info()
        If flg_open_tornenex_dlg Then
            tornenex_dialog.TextBox_Rsp02h.Text = ""
            tornenex_dialog.TextBox_Rsp04h.Text = ""
            tornenex_dialog.TextBox_Rsp47h.Text = ""
            tornenex_dialog.TextBox_Rsp48h.Text = ""
            tornenex_dialog.TextBox_COMM_STATE.Text = ""
            tornenex_dialog.TextBox_Rsp04h_2.Text = ""
            tornenex_dialog.TextBox_RspDipSW.Text = ""
            tornenex_dialog.TextBox_FpgaVer.Text = ""
            tornenex_dialog.TextBox_Cmd85h.Text = "50"
        End If

        TextBox_NowPos.Text = ""
        TextBox_NowSpd.Text = ""
        TextBox_NowPos.BackColor = SystemColors.Control
        TextBox_NowSpd.BackColor = SystemColors.Control
        TextBox_NowCycle.Text = ""
        TextBox_NowCycle.BackColor = SystemColors.Control

        MasterName = ""
        MasterVer = ""
        MasterVerData = -1

        clr_McProtocolView()

    End Sub

    ''' <summary>
    ''' Prepares buffers and views before any communication: 512-byte command and response buffers,
    ''' a zeroed parameter array of DriveParaSize entries and the log ring. It then hides controls
    ''' not used at start and ends with disp_Panel_SetCom, which closes the form if its dialog is
    ''' cancelled.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Size = New System.Drawing.Size(ME_WIDTH, ME_HEIGHT)

        f_HalfDuplex = 0
        Dim bld_dtime As System.DateTime
        bld_dtime = IO.File.GetLastWriteTime(System.Reflection.Assembly.GetExecutingAssembly.Location)

        Dim d24 As New TimeSpan(10, 0, 0, 0)

        Dim dt_limit = bld_dtime + d24

        ' Polling and communication start switched off. Only disp_Panel_SetCom turns them on, and
        ' only after a port has opened.
        f_PollingMode = 0
        f_com_work = -1

        Dim ver = My.Application.Info.Version
        ' Version parts are joined without separators, so version 1.2.3 gives a title ending in
        ' "Ver123".
        MyAppTitle = "C1650TestApp Ver" + Convert.ToString(ver.Major, 10) + Convert.ToString(ver.Minor, 10) + Convert.ToString(ver.Build, 10)
        Me.Text = MyAppTitle
        Me.Text = Me.Text + " < for evaluating C1650 >"

        Label_PortName.Text = ""
        Label_PortName.BackColor = Color.Transparent

        ProgressBar1.Visible = False
        ProgressBar1.Location = New System.Drawing.Point(10, 3)
        ProgressBar1.Size = New System.Drawing.Size(120, 20)
        ProgressBar1.BringToFront()

        ' Indices 0 to 511 give 512 bytes each. relocation_TornenexCmdData writes at most offset
        ' 258, which is inside this range.
        ReDim CmdBuff(511)
        ReDim RspBuff(511)
        create_C1650ParaInfo()
        ReDim C1650_ParaData(DriveParaSize - 1)
        For n As Integer = 0 To DriveParaSize - 1
            C1650_ParaData(n) = 0
        Next
        C1650_NowPos = 0
        C1650_NowSpd = 0
        C1650_NowCycle = 0
        create_McProtocolDeviceMemory()
        create_SW_Info()
        disp_SetupSW(-2)

        ' The ring gets MaxLog + 1 slots, and LogIdx and LogRecordSize start at zero for an empty
        ' log.
        ReDim LogLines(0 To MaxLog)
        LogIdx = 0
        LogRecordSize = 0

        Panel_IO.Location = New System.Drawing.Point(21, 74)
        Panel_IO.BringToFront()
        RadioButton_StartMode_ParaLoad.TabStop = False

        Button_ChangeTestMode.Location = New System.Drawing.Point(590, 40)
        Button_ChangeTestMode.BringToFront()
        Button_GetInfo.Enabled = False
        Button_StartDriveHomeB.Visible = False
        Label_McSuccessCnt.Visible = False
        Label_McTimeOutCnt.Visible = False

        TabControl1.Controls.Remove(TabPage3)

        disp_Panel_SetCom()

    End Sub

    ''' <summary>
    ''' Stops any timer-driven exchange, shows the startup dialog and applies what was chosen. OK
    ''' with the last port entry means no port, OK with a real port opens it for the chosen protocol
    ''' and starts polling, and Cancel closes the main form. CommPortName is cleared here, and
    ''' Timer1_Tick refills it from Label_PortName once the port is open.
    ''' </summary>
    Private Sub disp_Panel_SetCom()

        Button_GetInfo.Text = SelectWord(37, SelLanguage)
        CommPortName = ""

        ' Only while an exchange holds the link (f_com_work 1) is the timer stopped and the query
        ' worker asked to cancel. The cancel request does not wait for the worker.
        If f_com_work > 0 Then
            Timer1.Enabled = False
            If BackgroundWorker1.IsBusy = True Then
                BackgroundWorker1.CancelAsync()
            End If
        End If
        Activate()

        Dim SetComDlg As StartupDialog = New StartupDialog
        SetComDlg.StartPosition = FormStartPosition.CenterParent
        SetComDlg.ActiveControl = SetComDlg.Button_ComSet
        SetComDlg.ComboBox2.SelectedIndex = SelLanguage

        If SetComDlg.ShowDialog() = DialogResult.OK Then
            SelLanguage = SetComDlg.ComboBox2.SelectedIndex

            ' The last item of the port list stands for running without a port. The link is marked
            ' off (-1), any open port is emptied and closed, and the label shows SelectWord row 0
            ' in red.
            If SetComDlg.ComboBox1.SelectedIndex = (SetComDlg.ComboBox1.Items.Count - 1) Then
                f_com_work = -1

                If SerialPort1.IsOpen Then
                    SerialPort1.DiscardOutBuffer()
                    SerialPort1.DiscardInBuffer()
                    SerialPort1.Close()
                End If
                Label_PortName.Text = SelectWord(0, SelLanguage)
                Label_PortName.BackColor = Color.Red
            Else
                f_com_work = 0

                ' The protocol comes from the dialog's radio button: tornenex at 38400 baud or
                ' MelComm at 19200. If opening throws, only the message box is shown, and the
                ' method returns before the timer, language or window size are set.
                Try
                    If SetComDlg.RadioButton_Start_Tornenex.Checked Then
                        f_work_protocol = 1 '0:MelComm_AnsiName 1:tornenex

                        init_TornenexSerialPort(SetComDlg.ComboBox1.SelectedItem, 38400)
                    Else
                        f_work_protocol = 0 '0:MelComm_AnsiName 1:tornenex

                        init_MelCommSerialPort(SetComDlg.ComboBox1.SelectedItem, 19200)
                    End If
                    SerialPort1.Open()

                Catch ex As Exception
                    MessageBox.Show(SelectWord(39, SelLanguage), SelectWord(38, SelLanguage))
                    Exit Sub
                End Try

                ' This label text is the port name that Timer1_Tick later copies into CommPortName
                ' and uses to reopen the port.
                Label_PortName.Text = SetComDlg.ComboBox1.SelectedItem
                Label_PortName.BackColor = Color.Lime
                ToolTip1.SetToolTip(Label_PortName, "")

                If SetComDlg.RadioButton_HalfDuplex.Checked Then
                    f_HalfDuplex = 1
                Else
                    f_HalfDuplex = 0
                End If

                ' Resetting the error count and the end flag lets the first tick start a fresh
                ' sequence without switching protocol.
                f_timer_work = 0 'start timer
                Timer1.Enabled = True
                Timer1.Interval = TIMER_INTERVAL
                f_PollingMode = 1
                timer_work_error_cnt = 0
                f_timer_work_end = 0
            End If
        Else
            ' Cancelling the setup dialog closes the main window instead of leaving it without a
            ' configured link.
            Me.Close()
            Exit Sub
        End If

        chg_Language(SelLanguage)

        clr_McProtocolView()

        ' Polling starts at tornenex address 0, and this byte goes into CmdBuff(1) of each poll.
        TornenexAdr = 0

        Me.Button_ChangeTestMode.Visible = False

        Size = New System.Drawing.Size(ME_WIDTH, ME_HEIGHT)
        Me.MinimumSize = New System.Drawing.Size(ME_WIDTH_MIN, ME_HEIGHT_MIN)
        Me.MaximumSize = New System.Drawing.Size(ME_WIDTH_MAX, ME_HEIGHT_MAX)

        Me.FormBorderStyle = FormBorderStyle.Sizable
        Me.MinimizeBox = True

        ActiveControl = Me.TabPage1

    End Sub

    ''' <summary>
    ''' Reconfigures SerialPort1 for tornenex framing. The port is emptied and closed first because
    ''' a SerialPort's name cannot change while it is open. At 38400 baud the write timeout is 4000
    ''' ms and at any other rate 2000 ms; both cases use a 20 ms read timeout and even parity, and
    ''' sleep_comm_time divides by the TornenexBaudRate stored here.
    ''' </summary>
    Private Sub init_TornenexSerialPort(ByVal portname As String, ByVal brr As Integer)
        If SerialPort1.IsOpen Then
            SerialPort1.DiscardOutBuffer()
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
        End If

        SerialPort1.PortName = portname
        SerialPort1.BaudRate = brr
        If (brr = 38400) Then
            TornenexBaudRate = 38400
            SerialPort1.ReadTimeout = 20 'msec
            SerialPort1.WriteTimeout = 4000 'msec
        Else
            TornenexBaudRate = brr
            SerialPort1.ReadTimeout = 20 'msec
            SerialPort1.WriteTimeout = 2000 'msec
        End If
        SerialPort1.Parity = IO.Ports.Parity.Even
    End Sub

    ''' <summary>
    ''' Same close-then-configure steps for MelComm, except the port always runs at 19200 baud with
    ''' odd parity and a 4000 ms write timeout, and that rate is recorded in MelCommBaudRate.
    ''' </summary>
    Private Sub init_MelCommSerialPort(ByVal portname As String, ByVal brr As Integer)
        If SerialPort1.IsOpen Then
            SerialPort1.DiscardOutBuffer()
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
        End If

        SerialPort1.PortName = portname
        SerialPort1.BaudRate = 19200
        SerialPort1.ReadTimeout = 20 'msec
        SerialPort1.WriteTimeout = 4000 'msec
        MelCommBaudRate = 19200
        SerialPort1.Parity = IO.Ports.Parity.Odd
    End Sub

    Private Sub disp_McSuccessCnt(ByVal data As Integer)
        Label_McSuccessCnt.Text = data.ToString()
    End Sub

    Private Sub disp_McTimeoutCnt(ByVal data As Integer)
        Label_McTimeOutCnt.Text = data.ToString()
    End Sub

    ''' <summary>
    ''' These tornenex display helpers write only while the dialog is open and do nothing otherwise.
    ''' The packet strings are shown upper-cased.
    ''' </summary>
    Private Sub disp_TornenexSuccessCnt(ByVal data As Integer)
        If flg_open_tornenex_dlg Then
            tornenex_dialog.Label_TornenexSuccessCnt.Text = data.ToString()
        End If
    End Sub

    Private Sub disp_TornenexTimeoutCnt(ByVal data As Integer)
        If flg_open_tornenex_dlg Then
            tornenex_dialog.Label_TornenexTimeOutCnt.Text = data.ToString()
        End If
    End Sub
    Private Sub disp_TornenexCmdPacket(ByVal str As String)
        If flg_open_tornenex_dlg Then
            tornenex_dialog.TextBox_StrTornenexCmd.Text = str.ToUpper()
        End If
    End Sub

    Private Sub disp_TornenexAnsPacket(ByVal str As String)
        If flg_open_tornenex_dlg Then
            tornenex_dialog.TextBox_StrTornenexAns.Text = str.ToUpper()
        End If
    End Sub

    ''' <summary>
    ''' Passing the form as owner keeps the box in front of it.
    ''' </summary>
    Private Sub ShowMsgBox(ByVal str_msg As String, ByVal str_title As String)
        MessageBox.Show(Me, str_msg, str_title)
    End Sub

    ''' <summary>
    ''' Shows the status byte as two hex digits and takes two indicators from its bits: &amp;H8
    ''' lights the RUN LED lime (gray when clear), and &amp;H40 puts the firmware-update text into
    ''' the pink box. For &amp;H48 the box reads "48", the LED is lime and the text appears. A clear
    ''' &amp;H40 bit does not remove text shown earlier, and nothing changes while the dialog is
    ''' closed, including the LED on the main form.
    ''' </summary>
    Private Sub disp_TornenexCommStatus(ByVal rspdata As Byte)
        If flg_open_tornenex_dlg Then
            tornenex_dialog.TextBox_COMM_STATE.Text = rspdata.ToString("X2")

            If rspdata And &H8 Then
                Button_RUN_LED.BackColor = Color.Lime
            Else
                Button_RUN_LED.BackColor = Color.LightGray
            End If

            If rspdata And &H40 Then
                disp_TextBox_Rsp04h_2_LightPink(STR_NOW_FIRMUPDATE_MODE)
            End If

        End If
    End Sub

    ''' <summary>
    ''' An empty string restores the default back color, and any other text turns the box light
    ''' pink.
    ''' </summary>
    Private Sub disp_TextBox_Rsp04h_2_LightPink(ByVal str As String)
        If flg_open_tornenex_dlg Then
            tornenex_dialog.TextBox_Rsp04h_2.Text = str
            If str = "" Then
                tornenex_dialog.TextBox_Rsp04h_2.BackColor = Color.Empty
            Else
                tornenex_dialog.TextBox_Rsp04h_2.BackColor = Color.LightPink
            End If
        End If

    End Sub


    ''' <summary>
    ''' Each tick drives one step of polling. It first restores a lost port by looking for
    ''' CommPortName among the ports now present. It leaves if an exchange still holds the link,
    ''' switches protocol after a failed exchange, and opens or closes the tornenex dialog when the
    ''' last exchange ended. Otherwise it claims the link (f_com_work 1, Timer1 off, packet display
    ''' and logging off) and starts the next request; turning the timer back on is left to whatever
    ''' finishes that request, or to the Catch block.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' -1 means communication is off (no port chosen, paused, closing or building the log), so
        ' nothing is polled.
        If f_com_work < 0 Then
            Exit Sub
        End If

        Try
            If SerialPort1.IsOpen = False Then
                ' An empty CommPortName means no port has been confirmed yet, so the label just
                ' shows the not-connected text in tomato.
                If CommPortName <> "" Then
                    ' While the port is missing, the GetInfo button goes back to its idle look
                    ' with the row-37 caption.
                    Button_GetInfo.BackColor = Color.Transparent
                    Button_GetInfo.Text = SelectWord(37, SelLanguage)

                    Dim search_port = ""
                    For Each d As String In System.IO.Ports.SerialPort.GetPortNames()
                        search_port = d
                        If search_port = CommPortName Then
                            Exit For
                        End If
                    Next

                    ' If nothing matched, search_port holds the last listed name or stays empty, so
                    ' the comparison is repeated here.
                    If search_port = CommPortName Then
                        If f_work_protocol = 1 Then
                            init_TornenexSerialPort(CommPortName, 38400)
                        Else
                            init_MelCommSerialPort(CommPortName, 19200)
                        End If
                        SerialPort1.Open()
                        Label_PortName.Text = CommPortName
                        Label_PortName.BackColor = Color.Lime
                        timer_work_error_cnt = 0
                        f_timer_work_end = 0
                    Else
                        ' The port is not listed, so the tick ends with "COM ?" shown, and later
                        ' ticks keep searching for it.
                        Label_PortName.Text = "COM ?"
                        Label_PortName.BackColor = Color.Tomato
                        Exit Sub
                    End If
                Else
                    Label_PortName.Text = "未接続"
                    Label_PortName.BackColor = Color.Tomato
                    Exit Sub
                End If
            Else
                ' On the first tick after disp_Panel_SetCom, the open port's name is taken from
                ' the label so that a later unplug can be recovered.
                If CommPortName = "" Then
                    CommPortName = Label_PortName.Text
                End If
            End If

            ' A value of 1 means the previous exchange still owns the link, so the tick waits for
            ' it to release.
            If f_com_work <> 0 Then
                Exit Sub
            End If

            ' After a failed exchange (error count 1 or more) the protocol flips between MelComm
            ' and tornenex and the port reopens at that protocol's rate. Example: MelComm fails
            ' once, so this tick reopens at 38400 baud with even parity and f_work_protocol 1, and
            ' the tornenex poll below goes out on this same tick.
            If timer_work_error_cnt >= 1 Then
                If f_work_protocol = 0 Then
                    f_work_protocol = 1 '0:MelComm_AnsiName 1:tornenex

                    init_TornenexSerialPort(CommPortName, 38400)
                Else
                    f_work_protocol = 0 '0:MelComm_AnsiName 1:tornenex

                    init_MelCommSerialPort(CommPortName, 19200)
                End If
                SerialPort1.Open()
                timer_work_error_cnt = 0
                f_timer_work_end = 0
            ElseIf timer_work_error_cnt = 0 AndAlso f_timer_work_end <> 0 Then
                If f_work_protocol = 0 Then
                    If flg_open_tornenex_dlg Then
                        tornenex_dialog.Close()
                        Exit Sub
                    End If
                Else
                    If f_timer_work_end = 2 Then
                        If flg_open_tornenex_dlg = False Then
                            ' Opened after this tick: the dialog is modal, and Mono does not tick
                            ' a timer again while its tick is still running, so polling would stop.
                            BeginInvoke(New MethodInvoker(AddressOf Open_TornenexDialog))
                            Exit Sub
                        End If

                    End If
                End If

            End If

            ' Claims the link for the timer: f_timer_work 1 tells change_com_working and
            ' GetTornenexLog that a poll, not a user command, holds it. The end flag is cleared so
            ' it reflects only this exchange.
            f_com_work = 1  'com execute timer work

            f_timer_work = 1
            Timer1.Enabled = False
            f_disp_packet_disable = 1
            f_log_packet_disable = 1
            f_timer_work_end = 0

            If f_work_protocol = 0 Then

                ' MelComm sequence, one step per tick. RESET asks for the device name, and
                ' CHK_CONNECT waits for a name starting with "C165" and then either writes all
                ' parameters or reads all devices. ALL_READ goes on to SET_MON when MasterVerData
                ' is 2 or more, and RUN repeats monitor reads. UI controls stay disabled until RUN
                ' is reached.
                If timer_seq_no = TIMER_SEQ_RESET Then
                    act_McProtocol_UI_Control_Enable(False)

                    TargetName = ""
                    MasterVerData = -1
                    start_AsciiName()
                    req_update_C1650_ParaNo = -1

                    timer_seq_no = TIMER_SEQ_CHK_CONNECT_C1650
                ElseIf timer_seq_no = TIMER_SEQ_CHK_CONNECT_C1650 Then
                    ' IndexOf = 0 requires the name to begin with the text. Anything else,
                    ' including an empty name, repeats the name query on this tick.
                    If TargetName.IndexOf("C165") = 0 Then
                        start_ClearCmdBitM()
                        ' The start-mode radio button decides whether the device's parameters are
                        ' only read in or the app's parameters are written first.
                        If RadioButton_StartMode_ParaLoad.Checked Then
                            timer_seq_no = TIMER_SEQ_MC_ALL_READ
                        Else
                            timer_seq_no = TIMER_SEQ_MC_PARA_ALL_WRITE
                        End If
                    Else
                        start_AsciiName()
                    End If

                ElseIf timer_seq_no = TIMER_SEQ_MC_PARA_ALL_WRITE Then

                    start_WriteWordDevice_AllParameter()

                    timer_seq_no = TIMER_SEQ_MC_ALL_READ

                ElseIf timer_seq_no = TIMER_SEQ_MC_ALL_READ Then

                    start_AllDeviceRead()

                    If MasterVerData >= 2 Then
                        timer_seq_no = TIMER_SEQ_MC_SET_MON
                    Else
                        timer_seq_no = TIMER_SEQ_MC_RUN
                        act_McProtocol_UI_Control_Enable(True)
                    End If

                ElseIf timer_seq_no = TIMER_SEQ_MC_SET_MON Then

                    start_SetMon_RunMonitor_Device()
                    MelComm_RunMonCmd = 1
                    timer_seq_no = TIMER_SEQ_MC_RUN
                    act_McProtocol_UI_Control_Enable(True)

                ElseIf timer_seq_no = TIMER_SEQ_MC_RUN Then
                    ' Before monitoring, any of the 24 M-device command bits still set is cleared
                    ' once its stopwatch has stopped or the left mouse button has been released.
                    ' That tick then ends without a monitor request.
                    For idx = 0 To 23
                        If CmdData_DeviceM(idx) = 1 Then
                            If OnTimer_DeviceM(idx).IsRunning = False Then
                                Start_DeviceM_Clear(idx)
                                Exit Sub
                            End If
                            If (MouseButtons And System.Windows.Forms.MouseButtons.Left) <> MouseButtons.Left Then
                                Start_DeviceM_Clear(idx)
                                Exit Sub
                            End If
                        End If
                    Next

                    If MelComm_RunMonCmd = 0 Then
                        start_RunMonitor_Device()
                    Else
                        start_GetMon_RunMonitor_Device()
                    End If
                End If
            Else

                ' Tornenex poll frame: byte 0 is &H4, byte 1 is the address and byte 2 is a
                ' command chosen by what is known of the master. An unknown name or version sends
                ' &H4, a name equal to MY_TARGET sends &HE2, and any other name sends &H2.
                If MasterName = "" Or MasterVer = "" Then
                    CmdBuff(0) = &H4
                    CmdBuff(1) = TornenexAdr
                    CmdBuff(2) = &H4
                ElseIf MasterName = MY_TARGET Then
                    CmdBuff(0) = &H4
                    CmdBuff(1) = TornenexAdr
                    CmdBuff(2) = &HE2  '以降、C1250で読み出し
                Else

                    CmdBuff(0) = &H4
                    CmdBuff(1) = TornenexAdr
                    CmdBuff(2) = &H2  'C1250以外では読み出さない
                End If

                RspBuff(0) = 0
                ' The exchange itself runs on BackgroundWorker1, and this tick returns with Timer1
                ' still off.
                BackgroundWorker1.RunWorkerAsync()

            End If

        Catch ex As Exception
            ' An exchange that failed after the tick claimed the port gives it back, so polling
            ' goes on.
            If f_timer_work > 0 Then
                f_timer_work = 0
                f_com_work = 0
                Timer1.Enabled = True
            End If
        End Try

    End Sub


    ''' <summary>
    ''' On closing, the parameter worker and both protocol threads are asked to stop, and the link
    ''' is marked off and paused, so any tick still queued returns at once.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If BackgroundWorker_RdWrServoPara.IsBusy = True Then
            BackgroundWorker_RdWrServoPara.CancelAsync()
        End If

        cancel_threadTornenex()
        cancel_threadMcProtocol()
        f_PollingMode = 0 'stop polling
        Pause_Comm = 1
        f_com_work = -1

    End Sub


    ''' <summary>
    ''' Double-clicking the port label toggles a user pause. Pausing stops the timer, cancels the
    ''' query worker and loops on DoEvents until the running exchange lowers f_com_work, then closes
    ''' the port. Resuming goes back through the setup dialog.
    ''' </summary>
    Private Sub Label_PortName_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label_PortName.MouseDoubleClick

        If Pause_Comm = 0 Then

            If f_com_work < 0 Then
                Exit Sub
            End If

            Label_PortName.BackColor = Color.Transparent
            Button_GetInfo.BackColor = Color.Transparent
            Button_GetInfo.Text = SelectWord(37, SelLanguage)
            Timer1.Enabled = False
            If BackgroundWorker1.IsBusy = True Then
                BackgroundWorker1.CancelAsync() 'クエリを止める
            End If
            ' Pause_Comm is raised before the wait so that change_com_working refuses new user
            ' commands while the exchange winds down.
            Pause_Comm = 1
            Do While f_com_work > 0
                Application.DoEvents()
            Loop
            f_com_work = -1

            If SerialPort1.IsOpen Then
                SerialPort1.Close()
            End If

        Else
            ' Pause_Comm is cleared only after the dialog returns, whatever was chosen in it.
            disp_Panel_SetCom()
            Pause_Comm = 0
        End If

    End Sub

    ''' <summary>
    ''' Writes the low data_size bytes of data little-endian from tornenex_cmd_ofs; 0 writes nothing
    ''' and anything above 4 writes 4. Example: &amp;H12345678, size 2, offset 3 gives CmdBuff(3) =
    ''' &amp;H78, CmdBuff(4) = &amp;H56.
    ''' </summary>
    Private Sub relocation_TornenexCmdData(ByVal data As Long, ByVal data_size As Byte, ByVal tornenex_cmd_ofs As Byte)
        Dim ba As Byte()
        ' GetBytes on a Long gives eight bytes in the platform's byte order, and only the first
        ' four are ever copied.
        ba = BitConverter.GetBytes(data)

        If data_size <> 0 Then
            CmdBuff(tornenex_cmd_ofs) = ba(0)

            If data_size <> 1 Then
                CmdBuff(tornenex_cmd_ofs + 1) = ba(1)

                If data_size <> 2 Then
                    CmdBuff(tornenex_cmd_ofs + 2) = ba(2)

                    If data_size <> 3 Then
                        CmdBuff(tornenex_cmd_ofs + 3) = ba(3)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hands the link to a user command and returns True. It returns False without waiting when
    ''' communication is off, paused or already held by a non-timer exchange, or when the parameter,
    ''' online-update or log worker is busy. If a poll holds the link, its workers are cancelled and
    ''' the method waits up to 1000 ms, pumping messages, for f_com_work to drop; a timeout also
    ''' returns False.
    ''' </summary>
    Private Function change_com_working() As Boolean

        If f_com_work < 0 Then
            change_com_working = False
            Exit Function
        End If
        If Pause_Comm Then
            change_com_working = False
            Exit Function
        End If
        ' f_com_work can only be 1 here if nonzero, so a link held without the timer flag belongs
        ' to another user command.
        If f_timer_work <= 0 And f_com_work Then
            change_com_working = False
            Exit Function
        End If

        If BackgroundWorker_RdWrServoPara.IsBusy Then
            change_com_working = False
            Exit Function
        End If

        If BackgroundWorker_TornenexOnlineUpdate.IsBusy Then
            change_com_working = False
            Exit Function
        End If

        If BackgroundWorker_LogCreate.IsBusy Then
            change_com_working = False
            Exit Function
        End If

        If f_timer_work > 0 Then
            BackgroundWorker1.CancelAsync() 'クエリを止める
            BackgroundWorker_MC_Type4_4CFrame.CancelAsync() 'クエリを止める
        End If

        Dim sw_w1 As System.Diagnostics.Stopwatch = New System.Diagnostics.Stopwatch
        sw_w1.Start()
        Do While f_com_work > 0
            Application.DoEvents()
            If sw_w1.ElapsedMilliseconds > 1000 Then
                sw_w1.Stop()
                change_com_working = False
                Exit Function
            End If
        Loop
        sw_w1.Stop()

        ' On success, packet display and logging are switched back on and the link stays claimed
        ' (f_com_work 1, Timer1 off). Polling stays stopped until something enables Timer1 again.
        f_disp_packet_disable = 0
        f_log_packet_disable = 0
        Timer1.Enabled = False
        f_com_work = 1
        change_com_working = True

    End Function

    ''' <summary>
    ''' Sleeps for byte_size scaled by 11000 over TornenexBaudRate, plus 11 ms, using integer
    ''' division. At 38400 baud, 10 bytes give 110000 \ 38400 = 2, so 13 ms; 100 bytes give 28 + 11
    ''' = 39 ms.
    ''' </summary>
    Private Sub sleep_comm_time(ByVal byte_size As Integer)
        Dim msec = byte_size * 11000 \ TornenexBaudRate + 1 + 10

        System.Threading.Thread.Sleep(msec)
    End Sub

    ''' <summary>
    ''' Only requests cancellation of the parameter worker and does not wait for it to stop.
    ''' </summary>
    Private Sub Button_CancelRWServoPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If BackgroundWorker_RdWrServoPara.IsBusy = True Then
            BackgroundWorker_RdWrServoPara.CancelAsync()
        End If
    End Sub

    Private Sub Button_GetTornenexLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetTornenexLog()
    End Sub

    ''' <summary>
    ''' Stops polling and hands the link to BackgroundWorker_LogCreate to build the log text. A
    ''' running poll is cancelled and given up to 1000 ms to release the link; if it does not, the
    ''' request is dropped without a message.
    ''' </summary>
    Private Sub GetTornenexLog()
        ' A log still being built keeps its worker; a second request is dropped.
        If BackgroundWorker_LogCreate.IsBusy Then
            Exit Sub
        End If
        If f_timer_work > 0 Then
            BackgroundWorker1.CancelAsync() 'クエリを止める
        End If

        Dim sw_w1 As System.Diagnostics.Stopwatch = New System.Diagnostics.Stopwatch
        sw_w1.Start()
        Do While f_com_work > 0
            Application.DoEvents()
            If sw_w1.ElapsedMilliseconds > 1000 Then
                sw_w1.Stop()
                Exit Sub
            End If
        Loop
        sw_w1.Stop()

        ' -1 turns communication off, so Timer1_Tick and change_com_working both do nothing while
        ' the log is built.
        f_com_work = -1

        ' LogStr starts with a timestamp line, and the worker appends the log lines after it.
        LogStr = "Now DateTime = " & Now & vbCrLf
        Me.Cursor = Cursors.WaitCursor
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        BackgroundWorker_LogCreate.RunWorkerAsync()

    End Sub


    ''' <summary>
    ''' Copies the LogLines ring into LogStr oldest first, using a builder sized at about 120
    ''' characters per line. While LogRecordSize is at most MaxLog the lines are slots 0 to
    ''' LogRecordSize-1; after overflow all MaxLog slots are used, starting at LogIdx and wrapping
    ''' to 0. Example: MaxLog 20000, LogIdx 5000 and LogRecordSize 25000 give slots 5000 to 19999,
    ''' then 0 to 4999.
    ''' </summary>
    Private Sub BackgroundWorker_LogCreate_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_LogCreate.DoWork

        Dim n As Integer
        Dim start_idx As Integer
        Dim end_idx As Integer
        Dim log_idx As Integer
        Dim progress_step As Integer

        progress_step = 0
        BackgroundWorker_LogCreate.ReportProgress(progress_step)

        If LogRecordSize <= MaxLog Then
            start_idx = 0
            end_idx = LogRecordSize
        Else
            start_idx = LogIdx
            end_idx = MaxLog
        End If

        '最初に StringBuilder オブジェクトを作る
        Dim sb As New System.Text.StringBuilder(end_idx * 120)

        log_idx = start_idx
        For n = 0 To end_idx - 1
            ' A cancel request stops the copy early, but the lines gathered so far are still
            ' appended to LogStr.
            If BackgroundWorker_LogCreate.CancellationPending Then
                Exit For
            End If

            '作った StringBuilder オブジェクトに Append していく
            sb.Append(LogLines(log_idx))
            sb.Append(vbCrLf)
            log_idx = log_idx + 1
            If log_idx >= MaxLog Then
                log_idx = 0
            End If

            ' The reported value is a counter that climbs to LOG_LIMIT_MIN and restarts at 0, sent
            ' once per line, not a percentage of the log.
            progress_step = progress_step + 1
            If progress_step > LOG_LIMIT_MIN Then
                progress_step = 0
            End If

            BackgroundWorker_LogCreate.ReportProgress(progress_step)
        Next n

        ' LogStr is written only here, after the loop, on the worker thread.
        LogStr += sb.ToString

    End Sub

End Class
