Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナによって必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label_PortName = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox_NowSpd = New System.Windows.Forms.TextBox()
        Me.TextBox_NowPos = New System.Windows.Forms.TextBox()
        Me.Button_TestReadWordD = New System.Windows.Forms.Button()
        Me.Button_TestReadBitM = New System.Windows.Forms.Button()
        Me.Button_ChangeTestMode = New System.Windows.Forms.Button()
        Me.Button_FirmUpdateCancel = New System.Windows.Forms.Button()
        Me.BackgroundWorker_RdWrServoPara = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker_LogCreate = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker_TornenexOnlineUpdate = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button_BUSY_LED = New System.Windows.Forms.Button()
        Me.Button_GetInfo = New System.Windows.Forms.Button()
        Me.Label_McTimeOutCnt = New System.Windows.Forms.Label()
        Me.Label_McSuccessCnt = New System.Windows.Forms.Label()
        Me.BackgroundWorker_MC_Type4_4CFrame = New System.ComponentModel.BackgroundWorker()
        Me.Button_Clr_McErrorCode = New System.Windows.Forms.Button()
        Me.TextBox_McErrorCode = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button_EepSave2 = New System.Windows.Forms.Button()
        Me.Button_reboot2 = New System.Windows.Forms.Button()
        Me.CheckBox_M31 = New System.Windows.Forms.CheckBox()
        Me.Panel_Idx = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_StartDrivePulse = New System.Windows.Forms.Button()
        Me.Button_StartDriveReversePulse = New System.Windows.Forms.Button()
        Me.CheckBox_M33 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_M32 = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel_Scn = New System.Windows.Forms.Panel()
        Me.Button_StartDriveCw = New System.Windows.Forms.Button()
        Me.TextBox_DriveTime = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBox_M35 = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox_M36 = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button_StartDriveCcw = New System.Windows.Forms.Button()
        Me.Panel_DispSetupSW = New System.Windows.Forms.Panel()
        Me.Label_DispSetupSW8 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW7 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW6 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW5 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW4 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW3 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW2 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW1 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Button_DriveEStop = New System.Windows.Forms.Button()
        Me.Button_DriveStop = New System.Windows.Forms.Button()
        Me.Button_StartDriveHomeB = New System.Windows.Forms.Button()
        Me.Button_StartDriveHome = New System.Windows.Forms.Button()
        Me.Button_StartDriveAbs0 = New System.Windows.Forms.Button()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button_StartDriveAbs = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox_Repeat = New System.Windows.Forms.TextBox()
        Me.TextBox_DriveRate = New System.Windows.Forms.TextBox()
        Me.TextBox_WaitTime = New System.Windows.Forms.TextBox()
        Me.TextBox_DriveSpeedL = New System.Windows.Forms.TextBox()
        Me.TextBox_DriveSpeedH = New System.Windows.Forms.TextBox()
        Me.TextBox_DrivePulse = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label_DriveRate_Unit = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button_DriveEStop2 = New System.Windows.Forms.Button()
        Me.Button_ExtIn_Ccw = New System.Windows.Forms.Button()
        Me.Button_ExtIn_Idx1 = New System.Windows.Forms.Button()
        Me.Button_ExtIn_Idx4 = New System.Windows.Forms.Button()
        Me.Button_ExtIn_Cw = New System.Windows.Forms.Button()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Button_ExtIn_Idx3 = New System.Windows.Forms.Button()
        Me.Button_ExtIn_Idx2 = New System.Windows.Forms.Button()
        Me.Button_ExtIn_Rtn = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBox_Emulate_Start = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Emulate_M0 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Emulate_Home = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Emulate_M1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Emulate_Stop = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Emulate_M2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Emulate_Op = New System.Windows.Forms.CheckBox()
        Me.CheckBox_InputEmulate = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button_IoParaWriteCsvFile = New System.Windows.Forms.Button()
        Me.Button_IoParaReadCsvFile = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox_IoParaPulse1 = New System.Windows.Forms.TextBox()
        Me.TextBox_IoParaPulse2 = New System.Windows.Forms.TextBox()
        Me.TextBox_IoParaPulse3 = New System.Windows.Forms.TextBox()
        Me.TextBox_IoParaPulse4 = New System.Windows.Forms.TextBox()
        Me.TextBox_IoParaSpeedH1 = New System.Windows.Forms.TextBox()
        Me.TextBox_IoParaSpeedH2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox_IoParaSpeedH3 = New System.Windows.Forms.TextBox()
        Me.TextBox_IoParaSpeedH4 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Button_reboot = New System.Windows.Forms.Button()
        Me.Button_EepClr = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBox_IoParaSpeedL = New System.Windows.Forms.TextBox()
        Me.TextBox_IoParaRate = New System.Windows.Forms.TextBox()
        Me.Label_IoParaRate = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Button_EepSave = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox_IoParaJogSpeed = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button_ClrPos = New System.Windows.Forms.Button()
        Me.CheckBox_M34 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_M37 = New System.Windows.Forms.CheckBox()
        Me.TextBox_NowCycle = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton_StartMode_ParaSet = New System.Windows.Forms.RadioButton()
        Me.RadioButton_StartMode_ParaLoad = New System.Windows.Forms.RadioButton()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label_InfoTriangle = New System.Windows.Forms.Label()
        Me.TextBox_AccPls = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox_MovTime = New System.Windows.Forms.TextBox()
        Me.TextBox_AccTime = New System.Windows.Forms.TextBox()
        Me.TextBox_MaxSpd = New System.Windows.Forms.TextBox()
        Me.Button_RUN_LED = New System.Windows.Forms.Button()
        Me.Button_IN_STOP_LED = New System.Windows.Forms.Button()
        Me.Button_IN_HOME_LED = New System.Windows.Forms.Button()
        Me.Button_IN_OP_LED = New System.Windows.Forms.Button()
        Me.Button_IN_M2_LED = New System.Windows.Forms.Button()
        Me.Button_IN_M1_LED = New System.Windows.Forms.Button()
        Me.Button_IN_M0_LED = New System.Windows.Forms.Button()
        Me.Button_IN_START_LED = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Panel_McErrorCode = New System.Windows.Forms.Panel()
        Me.Button_TestReadWordW = New System.Windows.Forms.Button()
        Me.Panel_IO = New System.Windows.Forms.Panel()
        Me.Panel_SelectReStartData = New System.Windows.Forms.Panel()
        Me.TextBox_OpCounter = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.BackgroundWorker_Rdy_WrDevice = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker_create_DriveInfo = New System.ComponentModel.BackgroundWorker()
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        Me.Panel_Idx.SuspendLayout
        Me.Panel_Scn.SuspendLayout
        Me.Panel_DispSetupSW.SuspendLayout
        Me.TabPage2.SuspendLayout
        Me.Panel4.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.GroupBox5.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.Panel_McErrorCode.SuspendLayout
        Me.Panel_IO.SuspendLayout
        Me.Panel_SelectReStartData.SuspendLayout
        Me.SuspendLayout
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(394, 583)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(120, 19)
        Me.ProgressBar1.TabIndex = 41
        Me.ProgressBar1.Visible = false
        '
        'Label_PortName
        '
        Me.Label_PortName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_PortName.Location = New System.Drawing.Point(TIMER_SEQ_MC_PARA_ALL_WRITE, 3)
        Me.Label_PortName.Name = "Label_PortName"
        Me.Label_PortName.Size = New System.Drawing.Size(56, 16)
        Me.Label_PortName.TabIndex = 42
        Me.Label_PortName.Text = "COM255"
        Me.Label_PortName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = true
        '
        'SerialPort1
        '
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'TextBox_NowSpd
        '
        Me.TextBox_NowSpd.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_NowSpd.Location = New System.Drawing.Point(367, 4)
        Me.TextBox_NowSpd.Multiline = true
        Me.TextBox_NowSpd.Name = "TextBox_NowSpd"
        Me.TextBox_NowSpd.ReadOnly = true
        Me.TextBox_NowSpd.Size = New System.Drawing.Size(116, 30)
        Me.TextBox_NowSpd.TabIndex = 50
        Me.TextBox_NowSpd.TabStop = false
        Me.TextBox_NowSpd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_NowPos
        '
        Me.TextBox_NowPos.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox_NowPos.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_NowPos.Location = New System.Drawing.Point(111, 4)
        Me.TextBox_NowPos.Multiline = true
        Me.TextBox_NowPos.Name = "TextBox_NowPos"
        Me.TextBox_NowPos.ReadOnly = true
        Me.TextBox_NowPos.Size = New System.Drawing.Size(140, 30)
        Me.TextBox_NowPos.TabIndex = 50
        Me.TextBox_NowPos.TabStop = false
        Me.TextBox_NowPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button_TestReadWordD
        '
        Me.Button_TestReadWordD.BackColor = System.Drawing.SystemColors.Window
        Me.Button_TestReadWordD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_TestReadWordD.Location = New System.Drawing.Point(719, 82)
        Me.Button_TestReadWordD.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_TestReadWordD.Name = "Button_TestReadWordD"
        Me.Button_TestReadWordD.Size = New System.Drawing.Size(62, 20)
        Me.Button_TestReadWordD.TabIndex = 2
        Me.Button_TestReadWordD.TabStop = false
        Me.Button_TestReadWordD.Text = "リード D*"
        Me.Button_TestReadWordD.UseVisualStyleBackColor = false
        '
        'Button_TestReadBitM
        '
        Me.Button_TestReadBitM.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button_TestReadBitM.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_TestReadBitM.Location = New System.Drawing.Point(719, 58)
        Me.Button_TestReadBitM.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_TestReadBitM.Name = "Button_TestReadBitM"
        Me.Button_TestReadBitM.Size = New System.Drawing.Size(62, 20)
        Me.Button_TestReadBitM.TabIndex = 1
        Me.Button_TestReadBitM.TabStop = false
        Me.Button_TestReadBitM.Text = "リード M*"
        Me.Button_TestReadBitM.UseVisualStyleBackColor = true
        '
        'Button_ChangeTestMode
        '
        Me.Button_ChangeTestMode.Location = New System.Drawing.Point(590, 40)
        Me.Button_ChangeTestMode.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ChangeTestMode.Name = "Button_ChangeTestMode"
        Me.Button_ChangeTestMode.Size = New System.Drawing.Size(103, 24)
        Me.Button_ChangeTestMode.TabIndex = 0
        Me.Button_ChangeTestMode.TabStop = false
        Me.Button_ChangeTestMode.Text = "メンテナンスモード"
        Me.Button_ChangeTestMode.UseVisualStyleBackColor = true
        '
        'Button_FirmUpdateCancel
        '
        Me.Button_FirmUpdateCancel.Location = New System.Drawing.Point(716, 570)
        Me.Button_FirmUpdateCancel.Name = "Button_FirmUpdateCancel"
        Me.Button_FirmUpdateCancel.Size = New System.Drawing.Size(60, 32)
        Me.Button_FirmUpdateCancel.TabIndex = 64
        Me.Button_FirmUpdateCancel.TabStop = false
        Me.Button_FirmUpdateCancel.Text = "Cancel"
        Me.Button_FirmUpdateCancel.UseVisualStyleBackColor = true
        Me.Button_FirmUpdateCancel.Visible = false
        '
        'BackgroundWorker_RdWrServoPara
        '
        Me.BackgroundWorker_RdWrServoPara.WorkerReportsProgress = true
        Me.BackgroundWorker_RdWrServoPara.WorkerSupportsCancellation = true
        '
        'BackgroundWorker_LogCreate
        '
        Me.BackgroundWorker_LogCreate.WorkerReportsProgress = true
        Me.BackgroundWorker_LogCreate.WorkerSupportsCancellation = true
        '
        'BackgroundWorker_TornenexOnlineUpdate
        '
        Me.BackgroundWorker_TornenexOnlineUpdate.WorkerReportsProgress = true
        Me.BackgroundWorker_TornenexOnlineUpdate.WorkerSupportsCancellation = true
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = TIMER_INTERVAL
        '
        'Button_BUSY_LED
        '
        Me.Button_BUSY_LED.Enabled = false
        Me.Button_BUSY_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_BUSY_LED.Location = New System.Drawing.Point(71, 3)
        Me.Button_BUSY_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_BUSY_LED.Name = "Button_BUSY_LED"
        Me.Button_BUSY_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_BUSY_LED.TabIndex = 131
        Me.Button_BUSY_LED.TabStop = false
        Me.Button_BUSY_LED.Text = "BUSY"
        Me.ToolTip1.SetToolTip(Me.Button_BUSY_LED, "指令パルス状態")
        Me.Button_BUSY_LED.UseVisualStyleBackColor = true
        '
        'Button_GetInfo
        '
        Me.Button_GetInfo.Location = New System.Drawing.Point(6, 19)
        Me.Button_GetInfo.Name = "Button_GetInfo"
        Me.Button_GetInfo.Size = New System.Drawing.Size(64, 19)
        Me.Button_GetInfo.TabIndex = 67
        Me.Button_GetInfo.TabStop = false
        Me.Button_GetInfo.Text = "Get Info"
        Me.Button_GetInfo.UseVisualStyleBackColor = true
        '
        'Label_McTimeOutCnt
        '
        Me.Label_McTimeOutCnt.Location = New System.Drawing.Point(643, 22)
        Me.Label_McTimeOutCnt.Name = "Label_McTimeOutCnt"
        Me.Label_McTimeOutCnt.Size = New System.Drawing.Size(50, 12)
        Me.Label_McTimeOutCnt.TabIndex = 77
        Me.Label_McTimeOutCnt.Text = "0"
        Me.Label_McTimeOutCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label_McSuccessCnt
        '
        Me.Label_McSuccessCnt.Location = New System.Drawing.Point(643, 7)
        Me.Label_McSuccessCnt.Name = "Label_McSuccessCnt"
        Me.Label_McSuccessCnt.Size = New System.Drawing.Size(50, 12)
        Me.Label_McSuccessCnt.TabIndex = 78
        Me.Label_McSuccessCnt.Text = "0"
        Me.Label_McSuccessCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BackgroundWorker_MC_Type4_4CFrame
        '
        Me.BackgroundWorker_MC_Type4_4CFrame.WorkerReportsProgress = true
        Me.BackgroundWorker_MC_Type4_4CFrame.WorkerSupportsCancellation = true
        '
        'Button_Clr_McErrorCode
        '
        Me.Button_Clr_McErrorCode.Location = New System.Drawing.Point(730, 174)
        Me.Button_Clr_McErrorCode.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_Clr_McErrorCode.Name = "Button_Clr_McErrorCode"
        Me.Button_Clr_McErrorCode.Size = New System.Drawing.Size(51, 19)
        Me.Button_Clr_McErrorCode.TabIndex = 127
        Me.Button_Clr_McErrorCode.TabStop = false
        Me.Button_Clr_McErrorCode.Text = "クリア"
        Me.Button_Clr_McErrorCode.UseVisualStyleBackColor = true
        Me.Button_Clr_McErrorCode.Visible = false
        '
        'TextBox_McErrorCode
        '
        Me.TextBox_McErrorCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_McErrorCode.Location = New System.Drawing.Point(5, 18)
        Me.TextBox_McErrorCode.Multiline = true
        Me.TextBox_McErrorCode.Name = "TextBox_McErrorCode"
        Me.TextBox_McErrorCode.ReadOnly = true
        Me.TextBox_McErrorCode.Size = New System.Drawing.Size(39, 19)
        Me.TextBox_McErrorCode.TabIndex = 47
        Me.TextBox_McErrorCode.TabStop = false
        Me.TextBox_McErrorCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox_McErrorCode.WordWrap = false
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(46, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 12)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "h"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(1, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 12)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "エラーコード"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.ItemSize = New System.Drawing.Size(148, 30)
        Me.TabControl1.Location = New System.Drawing.Point(TIMER_SEQ_MC_PARA_ALL_WRITE, 37)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(688, 462)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 129
        Me.TabControl1.TabStop = false
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.Button_EepSave2)
        Me.TabPage1.Controls.Add(Me.Button_reboot2)
        Me.TabPage1.Controls.Add(Me.CheckBox_M31)
        Me.TabPage1.Controls.Add(Me.Panel_Idx)
        Me.TabPage1.Controls.Add(Me.Panel_Scn)
        Me.TabPage1.Controls.Add(Me.Panel_DispSetupSW)
        Me.TabPage1.Controls.Add(Me.Label54)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.Button_DriveEStop)
        Me.TabPage1.Controls.Add(Me.Button_DriveStop)
        Me.TabPage1.Controls.Add(Me.Button_StartDriveHomeB)
        Me.TabPage1.Controls.Add(Me.Button_StartDriveHome)
        Me.TabPage1.Controls.Add(Me.Button_StartDriveAbs0)
        Me.TabPage1.Controls.Add(Me.Label51)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.Button_StartDriveAbs)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.TextBox_Repeat)
        Me.TabPage1.Controls.Add(Me.TextBox_DriveRate)
        Me.TabPage1.Controls.Add(Me.TextBox_WaitTime)
        Me.TabPage1.Controls.Add(Me.TextBox_DriveSpeedL)
        Me.TabPage1.Controls.Add(Me.TextBox_DriveSpeedH)
        Me.TabPage1.Controls.Add(Me.TextBox_DrivePulse)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.Label_DriveRate_Unit)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(680, 424)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "マニュアル運転"
        '
        'Button_EepSave2
        '
        Me.Button_EepSave2.Location = New System.Drawing.Point(591, 183)
        Me.Button_EepSave2.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_EepSave2.Name = "Button_EepSave2"
        Me.Button_EepSave2.Size = New System.Drawing.Size(74, 44)
        Me.Button_EepSave2.TabIndex = 181
        Me.Button_EepSave2.TabStop = false
        Me.Button_EepSave2.Text = "EEP書込"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(長押し)"
        Me.Button_EepSave2.UseVisualStyleBackColor = true
        '
        'Button_reboot2
        '
        Me.Button_reboot2.Location = New System.Drawing.Point(591, 4)
        Me.Button_reboot2.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_reboot2.Name = "Button_reboot2"
        Me.Button_reboot2.Size = New System.Drawing.Size(74, 44)
        Me.Button_reboot2.TabIndex = 181
        Me.Button_reboot2.TabStop = false
        Me.Button_reboot2.Text = "リブート"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(長押し)"
        Me.Button_reboot2.UseVisualStyleBackColor = true
        '
        'CheckBox_M31
        '
        Me.CheckBox_M31.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_M31.Location = New System.Drawing.Point(133, 218)
        Me.CheckBox_M31.Name = "CheckBox_M31"
        Me.CheckBox_M31.Size = New System.Drawing.Size(68, 36)
        Me.CheckBox_M31.TabIndex = 179
        Me.CheckBox_M31.TabStop = false
        Me.CheckBox_M31.Text = "スタートの"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"一時停止"
        Me.CheckBox_M31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_M31.UseVisualStyleBackColor = true
        '
        'Panel_Idx
        '
        Me.Panel_Idx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Idx.Controls.Add(Me.Label2)
        Me.Panel_Idx.Controls.Add(Me.Button_StartDrivePulse)
        Me.Panel_Idx.Controls.Add(Me.Button_StartDriveReversePulse)
        Me.Panel_Idx.Controls.Add(Me.CheckBox_M33)
        Me.Panel_Idx.Controls.Add(Me.CheckBox_M32)
        Me.Panel_Idx.Controls.Add(Me.Label24)
        Me.Panel_Idx.Location = New System.Drawing.Point(TIMER_SEQ_MC_PARA_ALL_WRITE, 259)
        Me.Panel_Idx.Name = "Panel_Idx"
        Me.Panel_Idx.Size = New System.Drawing.Size(239, 156)
        Me.Panel_Idx.TabIndex = 180
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label2.Location = New System.Drawing.Point(1, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 180
        Me.Label2.Text = "片道／往復"
        '
        'Button_StartDrivePulse
        '
        Me.Button_StartDrivePulse.Location = New System.Drawing.Point(38, 2)
        Me.Button_StartDrivePulse.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_StartDrivePulse.Name = "Button_StartDrivePulse"
        Me.Button_StartDrivePulse.Size = New System.Drawing.Size(74, 62)
        Me.Button_StartDrivePulse.TabIndex = 51
        Me.Button_StartDrivePulse.TabStop = false
        Me.Button_StartDrivePulse.Text = "相対移動"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"スタート"
        Me.Button_StartDrivePulse.UseVisualStyleBackColor = true
        '
        'Button_StartDriveReversePulse
        '
        Me.Button_StartDriveReversePulse.Location = New System.Drawing.Point(128, 2)
        Me.Button_StartDriveReversePulse.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_StartDriveReversePulse.Name = "Button_StartDriveReversePulse"
        Me.Button_StartDriveReversePulse.Size = New System.Drawing.Size(74, 62)
        Me.Button_StartDriveReversePulse.TabIndex = 51
        Me.Button_StartDriveReversePulse.TabStop = false
        Me.Button_StartDriveReversePulse.Text = "反転"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"相対移動"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"スタート"
        Me.Button_StartDriveReversePulse.UseVisualStyleBackColor = true
        '
        'CheckBox_M33
        '
        Me.CheckBox_M33.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_M33.Location = New System.Drawing.Point(86, 129)
        Me.CheckBox_M33.Name = "CheckBox_M33"
        Me.CheckBox_M33.Size = New System.Drawing.Size(68, 24)
        Me.CheckBox_M33.TabIndex = 179
        Me.CheckBox_M33.TabStop = false
        Me.CheckBox_M33.Text = "片道"
        Me.CheckBox_M33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_M33.UseVisualStyleBackColor = true
        '
        'CheckBox_M32
        '
        Me.CheckBox_M32.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_M32.Location = New System.Drawing.Point(86, 73)
        Me.CheckBox_M32.Name = "CheckBox_M32"
        Me.CheckBox_M32.Size = New System.Drawing.Size(146, 24)
        Me.CheckBox_M32.TabIndex = 179
        Me.CheckBox_M32.TabStop = false
        Me.CheckBox_M32.Text = "移動オプション"
        Me.CheckBox_M32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_M32.UseVisualStyleBackColor = true
        '
        'Label24
        '
        Me.Label24.AutoSize = true
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label24.Location = New System.Drawing.Point(1, 79)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(81, 12)
        Me.Label24.TabIndex = 49
        Me.Label24.Text = "相対移動モード"
        '
        'Panel_Scn
        '
        Me.Panel_Scn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Scn.Controls.Add(Me.Button_StartDriveCw)
        Me.Panel_Scn.Controls.Add(Me.TextBox_DriveTime)
        Me.Panel_Scn.Controls.Add(Me.Label53)
        Me.Panel_Scn.Controls.Add(Me.Label1)
        Me.Panel_Scn.Controls.Add(Me.Label14)
        Me.Panel_Scn.Controls.Add(Me.CheckBox_M35)
        Me.Panel_Scn.Controls.Add(Me.Label18)
        Me.Panel_Scn.Controls.Add(Me.CheckBox_M36)
        Me.Panel_Scn.Controls.Add(Me.Label15)
        Me.Panel_Scn.Controls.Add(Me.Button_StartDriveCcw)
        Me.Panel_Scn.Location = New System.Drawing.Point(TIMER_SEQ_MC_ALL_READ, 259)
        Me.Panel_Scn.Name = "Panel_Scn"
        Me.Panel_Scn.Size = New System.Drawing.Size(239, 156)
        Me.Panel_Scn.TabIndex = 180
        '
        'Button_StartDriveCw
        '
        Me.Button_StartDriveCw.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_StartDriveCw.Location = New System.Drawing.Point(38, 2)
        Me.Button_StartDriveCw.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_StartDriveCw.Name = "Button_StartDriveCw"
        Me.Button_StartDriveCw.Size = New System.Drawing.Size(74, 62)
        Me.Button_StartDriveCw.TabIndex = 51
        Me.Button_StartDriveCw.TabStop = false
        Me.Button_StartDriveCw.Text = "CW"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"スタート"
        Me.Button_StartDriveCw.UseVisualStyleBackColor = true
        '
        'TextBox_DriveTime
        '
        Me.TextBox_DriveTime.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_DriveTime.Location = New System.Drawing.Point(86, 103)
        Me.TextBox_DriveTime.Name = "TextBox_DriveTime"
        Me.TextBox_DriveTime.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_DriveTime.TabIndex = 3
        Me.TextBox_DriveTime.TabStop = false
        Me.TextBox_DriveTime.Text = "0"
        Me.TextBox_DriveTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_DriveTime.WordWrap = false
        '
        'Label53
        '
        Me.Label53.AutoSize = true
        Me.Label53.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label53.Location = New System.Drawing.Point(162, 107)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(41, 12)
        Me.Label53.TabIndex = 49
        Me.Label53.Text = "0:無限"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 135)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "片道／往復"
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label14.Location = New System.Drawing.Point(1, 107)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "運転時間指定"
        '
        'CheckBox_M35
        '
        Me.CheckBox_M35.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_M35.Location = New System.Drawing.Point(86, 73)
        Me.CheckBox_M35.Name = "CheckBox_M35"
        Me.CheckBox_M35.Size = New System.Drawing.Size(146, 24)
        Me.CheckBox_M35.TabIndex = 179
        Me.CheckBox_M35.TabStop = false
        Me.CheckBox_M35.Text = "押してる間だけ連続運転"
        Me.CheckBox_M35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_M35.UseVisualStyleBackColor = true
        '
        'Label18
        '
        Me.Label18.AutoSize = true
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label18.Location = New System.Drawing.Point(1, 79)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 12)
        Me.Label18.TabIndex = 49
        Me.Label18.Text = "連続運転モード"
        '
        'CheckBox_M36
        '
        Me.CheckBox_M36.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_M36.Location = New System.Drawing.Point(86, 129)
        Me.CheckBox_M36.Name = "CheckBox_M36"
        Me.CheckBox_M36.Size = New System.Drawing.Size(68, 24)
        Me.CheckBox_M36.TabIndex = 179
        Me.CheckBox_M36.TabStop = false
        Me.CheckBox_M36.Text = "片道"
        Me.CheckBox_M36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_M36.UseVisualStyleBackColor = true
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label15.Location = New System.Drawing.Point(141, 107)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(11, 12)
        Me.Label15.TabIndex = 46
        Me.Label15.Text = "s"
        '
        'Button_StartDriveCcw
        '
        Me.Button_StartDriveCcw.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_StartDriveCcw.Location = New System.Drawing.Point(128, 2)
        Me.Button_StartDriveCcw.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_StartDriveCcw.Name = "Button_StartDriveCcw"
        Me.Button_StartDriveCcw.Size = New System.Drawing.Size(74, 62)
        Me.Button_StartDriveCcw.TabIndex = 51
        Me.Button_StartDriveCcw.TabStop = false
        Me.Button_StartDriveCcw.Text = "CCW"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"スタート"
        Me.Button_StartDriveCcw.UseVisualStyleBackColor = true
        '
        'Panel_DispSetupSW
        '
        Me.Panel_DispSetupSW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_DispSetupSW.Controls.Add(Me.Label_DispSetupSW8)
        Me.Panel_DispSetupSW.Controls.Add(Me.Label_DispSetupSW7)
        Me.Panel_DispSetupSW.Controls.Add(Me.Label_DispSetupSW6)
        Me.Panel_DispSetupSW.Controls.Add(Me.Label_DispSetupSW5)
        Me.Panel_DispSetupSW.Controls.Add(Me.Label_DispSetupSW4)
        Me.Panel_DispSetupSW.Controls.Add(Me.Label_DispSetupSW3)
        Me.Panel_DispSetupSW.Controls.Add(Me.Label_DispSetupSW2)
        Me.Panel_DispSetupSW.Controls.Add(Me.Label_DispSetupSW1)
        Me.Panel_DispSetupSW.Location = New System.Drawing.Point(353, 56)
        Me.Panel_DispSetupSW.Name = "Panel_DispSetupSW"
        Me.Panel_DispSetupSW.Size = New System.Drawing.Size(320, 68)
        Me.Panel_DispSetupSW.TabIndex = 178
        '
        'Label_DispSetupSW8
        '
        Me.Label_DispSetupSW8.AutoSize = true
        Me.Label_DispSetupSW8.Location = New System.Drawing.Point(157, 51)
        Me.Label_DispSetupSW8.Name = "Label_DispSetupSW8"
        Me.Label_DispSetupSW8.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW8.TabIndex = 145
        Me.Label_DispSetupSW8.Text = "SW8"
        '
        'Label_DispSetupSW7
        '
        Me.Label_DispSetupSW7.AutoSize = true
        Me.Label_DispSetupSW7.Location = New System.Drawing.Point(157, 35)
        Me.Label_DispSetupSW7.Name = "Label_DispSetupSW7"
        Me.Label_DispSetupSW7.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW7.TabIndex = 145
        Me.Label_DispSetupSW7.Text = "SW7"
        '
        'Label_DispSetupSW6
        '
        Me.Label_DispSetupSW6.AutoSize = true
        Me.Label_DispSetupSW6.Location = New System.Drawing.Point(157, 19)
        Me.Label_DispSetupSW6.Name = "Label_DispSetupSW6"
        Me.Label_DispSetupSW6.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW6.TabIndex = 145
        Me.Label_DispSetupSW6.Text = "SW6"
        '
        'Label_DispSetupSW5
        '
        Me.Label_DispSetupSW5.AutoSize = true
        Me.Label_DispSetupSW5.Location = New System.Drawing.Point(157, 3)
        Me.Label_DispSetupSW5.Name = "Label_DispSetupSW5"
        Me.Label_DispSetupSW5.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW5.TabIndex = 145
        Me.Label_DispSetupSW5.Text = "SW5"
        '
        'Label_DispSetupSW4
        '
        Me.Label_DispSetupSW4.AutoSize = true
        Me.Label_DispSetupSW4.Location = New System.Drawing.Point(3, 51)
        Me.Label_DispSetupSW4.Name = "Label_DispSetupSW4"
        Me.Label_DispSetupSW4.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW4.TabIndex = 145
        Me.Label_DispSetupSW4.Text = "SW4"
        '
        'Label_DispSetupSW3
        '
        Me.Label_DispSetupSW3.AutoSize = true
        Me.Label_DispSetupSW3.Location = New System.Drawing.Point(3, 35)
        Me.Label_DispSetupSW3.Name = "Label_DispSetupSW3"
        Me.Label_DispSetupSW3.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW3.TabIndex = 145
        Me.Label_DispSetupSW3.Text = "SW3"
        '
        'Label_DispSetupSW2
        '
        Me.Label_DispSetupSW2.AutoSize = true
        Me.Label_DispSetupSW2.Location = New System.Drawing.Point(3, 19)
        Me.Label_DispSetupSW2.Name = "Label_DispSetupSW2"
        Me.Label_DispSetupSW2.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW2.TabIndex = 145
        Me.Label_DispSetupSW2.Text = "SW2"
        '
        'Label_DispSetupSW1
        '
        Me.Label_DispSetupSW1.AutoSize = true
        Me.Label_DispSetupSW1.Location = New System.Drawing.Point(3, 3)
        Me.Label_DispSetupSW1.Name = "Label_DispSetupSW1"
        Me.Label_DispSetupSW1.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW1.TabIndex = 145
        Me.Label_DispSetupSW1.Text = "SW1"
        '
        'Label54
        '
        Me.Label54.AutoSize = true
        Me.Label54.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label54.Location = New System.Drawing.Point(479, 205)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(41, 12)
        Me.Label54.TabIndex = 49
        Me.Label54.Text = "0:無限"
        '
        'Label29
        '
        Me.Label29.AutoSize = true
        Me.Label29.Location = New System.Drawing.Point(358, 42)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(69, 12)
        Me.Label29.TabIndex = 46
        Me.Label29.Text = "SW設定情報"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button_DriveEStop
        '
        Me.Button_DriveEStop.Location = New System.Drawing.Point(294, 218)
        Me.Button_DriveEStop.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_DriveEStop.Name = "Button_DriveEStop"
        Me.Button_DriveEStop.Size = New System.Drawing.Size(68, 36)
        Me.Button_DriveEStop.TabIndex = 51
        Me.Button_DriveEStop.TabStop = false
        Me.Button_DriveEStop.Text = "即停止"
        Me.Button_DriveEStop.UseVisualStyleBackColor = true
        '
        'Button_DriveStop
        '
        Me.Button_DriveStop.Location = New System.Drawing.Point(214, 218)
        Me.Button_DriveStop.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_DriveStop.Name = "Button_DriveStop"
        Me.Button_DriveStop.Size = New System.Drawing.Size(68, 36)
        Me.Button_DriveStop.TabIndex = 51
        Me.Button_DriveStop.TabStop = false
        Me.Button_DriveStop.Text = "減速停止"
        Me.Button_DriveStop.UseVisualStyleBackColor = true
        '
        'Button_StartDriveHomeB
        '
        Me.Button_StartDriveHomeB.Location = New System.Drawing.Point(591, 262)
        Me.Button_StartDriveHomeB.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_StartDriveHomeB.Name = "Button_StartDriveHomeB"
        Me.Button_StartDriveHomeB.Size = New System.Drawing.Size(68, 48)
        Me.Button_StartDriveHomeB.TabIndex = 51
        Me.Button_StartDriveHomeB.TabStop = false
        Me.Button_StartDriveHomeB.Text = "原点復帰"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"パターンB"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&" スタート"
        Me.Button_StartDriveHomeB.UseVisualStyleBackColor = true
        '
        'Button_StartDriveHome
        '
        Me.Button_StartDriveHome.Location = New System.Drawing.Point(513, 262)
        Me.Button_StartDriveHome.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_StartDriveHome.Name = "Button_StartDriveHome"
        Me.Button_StartDriveHome.Size = New System.Drawing.Size(68, 48)
        Me.Button_StartDriveHome.TabIndex = 51
        Me.Button_StartDriveHome.TabStop = false
        Me.Button_StartDriveHome.Text = "原点復帰"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"スタート"
        Me.Button_StartDriveHome.UseVisualStyleBackColor = true
        '
        'Button_StartDriveAbs0
        '
        Me.Button_StartDriveAbs0.Location = New System.Drawing.Point(591, 323)
        Me.Button_StartDriveAbs0.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_StartDriveAbs0.Name = "Button_StartDriveAbs0"
        Me.Button_StartDriveAbs0.Size = New System.Drawing.Size(68, 48)
        Me.Button_StartDriveAbs0.TabIndex = 51
        Me.Button_StartDriveAbs0.TabStop = false
        Me.Button_StartDriveAbs0.Text = "絶対移動"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"0位置"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"スタート"
        Me.Button_StartDriveAbs0.UseVisualStyleBackColor = true
        '
        'Label51
        '
        Me.Label51.AutoSize = true
        Me.Label51.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label51.Location = New System.Drawing.Point(523, 185)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(36, 13)
        Me.Label51.TabIndex = 46
        Me.Label51.Text = "[ 回 ]"
        '
        'Label17
        '
        Me.Label17.AutoSize = true
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label17.Location = New System.Drawing.Point(523, 147)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 13)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "[ms]"
        '
        'Button_StartDriveAbs
        '
        Me.Button_StartDriveAbs.Location = New System.Drawing.Point(513, 323)
        Me.Button_StartDriveAbs.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_StartDriveAbs.Name = "Button_StartDriveAbs"
        Me.Button_StartDriveAbs.Size = New System.Drawing.Size(68, 48)
        Me.Button_StartDriveAbs.TabIndex = 51
        Me.Button_StartDriveAbs.TabStop = false
        Me.Button_StartDriveAbs.Text = "絶対移動"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"スタート"
        Me.Button_StartDriveAbs.UseVisualStyleBackColor = true
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label13.Location = New System.Drawing.Point(365, 179)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 16)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "繰返し回数"
        '
        'Label16
        '
        Me.Label16.AutoSize = true
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label16.Location = New System.Drawing.Point(365, 141)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 16)
        Me.Label16.TabIndex = 49
        Me.Label16.Text = "待ち時間"
        '
        'TextBox_Repeat
        '
        Me.TextBox_Repeat.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_Repeat.Location = New System.Drawing.Point(456, 179)
        Me.TextBox_Repeat.Name = "TextBox_Repeat"
        Me.TextBox_Repeat.Size = New System.Drawing.Size(64, 23)
        Me.TextBox_Repeat.TabIndex = 4
        Me.TextBox_Repeat.Text = "0"
        Me.TextBox_Repeat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_Repeat.WordWrap = false
        '
        'TextBox_DriveRate
        '
        Me.TextBox_DriveRate.Font = New System.Drawing.Font("MS UI Gothic", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_DriveRate.Location = New System.Drawing.Point(152, 173)
        Me.TextBox_DriveRate.Name = "TextBox_DriveRate"
        Me.TextBox_DriveRate.Size = New System.Drawing.Size(LOG_LIMIT_MIN, 31)
        Me.TextBox_DriveRate.TabIndex = 3
        Me.TextBox_DriveRate.Text = "0"
        Me.TextBox_DriveRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_DriveRate.WordWrap = false
        '
        'TextBox_WaitTime
        '
        Me.TextBox_WaitTime.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_WaitTime.Location = New System.Drawing.Point(456, 141)
        Me.TextBox_WaitTime.Name = "TextBox_WaitTime"
        Me.TextBox_WaitTime.Size = New System.Drawing.Size(64, 23)
        Me.TextBox_WaitTime.TabIndex = 5
        Me.TextBox_WaitTime.Text = "0"
        Me.TextBox_WaitTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_WaitTime.WordWrap = false
        '
        'TextBox_DriveSpeedL
        '
        Me.TextBox_DriveSpeedL.Font = New System.Drawing.Font("MS UI Gothic", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_DriveSpeedL.Location = New System.Drawing.Point(152, 134)
        Me.TextBox_DriveSpeedL.Name = "TextBox_DriveSpeedL"
        Me.TextBox_DriveSpeedL.Size = New System.Drawing.Size(LOG_LIMIT_MIN, 31)
        Me.TextBox_DriveSpeedL.TabIndex = 2
        Me.TextBox_DriveSpeedL.Text = "0"
        Me.TextBox_DriveSpeedL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_DriveSpeedL.WordWrap = false
        '
        'TextBox_DriveSpeedH
        '
        Me.TextBox_DriveSpeedH.Font = New System.Drawing.Font("MS UI Gothic", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_DriveSpeedH.Location = New System.Drawing.Point(152, 95)
        Me.TextBox_DriveSpeedH.Name = "TextBox_DriveSpeedH"
        Me.TextBox_DriveSpeedH.Size = New System.Drawing.Size(LOG_LIMIT_MIN, 31)
        Me.TextBox_DriveSpeedH.TabIndex = 1
        Me.TextBox_DriveSpeedH.Text = "0"
        Me.TextBox_DriveSpeedH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_DriveSpeedH.WordWrap = false
        '
        'TextBox_DrivePulse
        '
        Me.TextBox_DrivePulse.Font = New System.Drawing.Font("MS UI Gothic", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_DrivePulse.Location = New System.Drawing.Point(108, 56)
        Me.TextBox_DrivePulse.Name = "TextBox_DrivePulse"
        Me.TextBox_DrivePulse.Size = New System.Drawing.Size(144, 31)
        Me.TextBox_DrivePulse.TabIndex = 0
        Me.TextBox_DrivePulse.Text = "0"
        Me.TextBox_DrivePulse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_DrivePulse.WordWrap = false
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label12.Location = New System.Drawing.Point(20, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 19)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "移動量"
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label11.Location = New System.Drawing.Point(20, 173)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 19)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "加減速率"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 134)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 19)
        Me.Label9.TabIndex = 49
        Me.Label9.Text = "起動速度"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 19)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "運転速度"
        '
        'Label22
        '
        Me.Label22.AutoSize = true
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label22.Location = New System.Drawing.Point(253, 66)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(25, 16)
        Me.Label22.TabIndex = 49
        Me.Label22.Text = "[p]"
        '
        'Label21
        '
        Me.Label21.AutoSize = true
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label21.Location = New System.Drawing.Point(253, 105)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 16)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "[pps]"
        '
        'Label20
        '
        Me.Label20.AutoSize = true
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label20.Location = New System.Drawing.Point(253, 143)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(40, 16)
        Me.Label20.TabIndex = 49
        Me.Label20.Text = "[pps]"
        '
        'Label_DriveRate_Unit
        '
        Me.Label_DriveRate_Unit.AutoSize = true
        Me.Label_DriveRate_Unit.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label_DriveRate_Unit.Location = New System.Drawing.Point(253, 182)
        Me.Label_DriveRate_Unit.Name = "Label_DriveRate_Unit"
        Me.Label_DriveRate_Unit.Size = New System.Drawing.Size(74, 16)
        Me.Label_DriveRate_Unit.TabIndex = 49
        Me.Label_DriveRate_Unit.Text = "[ms/kpps]"
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.Panel4)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.CheckBox_InputEmulate)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Label62)
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(680, 424)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "外部入力運転"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Button_DriveEStop2)
        Me.Panel4.Controls.Add(Me.Button_ExtIn_Ccw)
        Me.Panel4.Controls.Add(Me.Button_ExtIn_Idx1)
        Me.Panel4.Controls.Add(Me.Button_ExtIn_Idx4)
        Me.Panel4.Controls.Add(Me.Button_ExtIn_Cw)
        Me.Panel4.Controls.Add(Me.Label63)
        Me.Panel4.Controls.Add(Me.Button_ExtIn_Idx3)
        Me.Panel4.Controls.Add(Me.Button_ExtIn_Idx2)
        Me.Panel4.Controls.Add(Me.Button_ExtIn_Rtn)
        Me.Panel4.Location = New System.Drawing.Point(479, 84)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(195, 338)
        Me.Panel4.TabIndex = 188
        '
        'Button_DriveEStop2
        '
        Me.Button_DriveEStop2.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_DriveEStop2.Location = New System.Drawing.Point(24, 33)
        Me.Button_DriveEStop2.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_DriveEStop2.Name = "Button_DriveEStop2"
        Me.Button_DriveEStop2.Size = New System.Drawing.Size(136, 40)
        Me.Button_DriveEStop2.TabIndex = 181
        Me.Button_DriveEStop2.TabStop = false
        Me.Button_DriveEStop2.Text = "運転ストップ"
        Me.Button_DriveEStop2.UseVisualStyleBackColor = true
        '
        'Button_ExtIn_Ccw
        '
        Me.Button_ExtIn_Ccw.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_ExtIn_Ccw.Location = New System.Drawing.Point(24, 297)
        Me.Button_ExtIn_Ccw.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ExtIn_Ccw.Name = "Button_ExtIn_Ccw"
        Me.Button_ExtIn_Ccw.Size = New System.Drawing.Size(136, 32)
        Me.Button_ExtIn_Ccw.TabIndex = 181
        Me.Button_ExtIn_Ccw.TabStop = false
        Me.Button_ExtIn_Ccw.Text = "CCW連続運転スタート"
        Me.Button_ExtIn_Ccw.UseVisualStyleBackColor = true
        '
        'Button_ExtIn_Idx1
        '
        Me.Button_ExtIn_Idx1.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_ExtIn_Idx1.Location = New System.Drawing.Point(24, 79)
        Me.Button_ExtIn_Idx1.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ExtIn_Idx1.Name = "Button_ExtIn_Idx1"
        Me.Button_ExtIn_Idx1.Size = New System.Drawing.Size(136, 32)
        Me.Button_ExtIn_Idx1.TabIndex = 181
        Me.Button_ExtIn_Idx1.TabStop = false
        Me.Button_ExtIn_Idx1.Text = "位置決め運転1スタート"
        Me.Button_ExtIn_Idx1.UseVisualStyleBackColor = true
        '
        'Button_ExtIn_Idx4
        '
        Me.Button_ExtIn_Idx4.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_ExtIn_Idx4.Location = New System.Drawing.Point(24, 190)
        Me.Button_ExtIn_Idx4.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ExtIn_Idx4.Name = "Button_ExtIn_Idx4"
        Me.Button_ExtIn_Idx4.Size = New System.Drawing.Size(136, 32)
        Me.Button_ExtIn_Idx4.TabIndex = 181
        Me.Button_ExtIn_Idx4.TabStop = false
        Me.Button_ExtIn_Idx4.Text = "位置決め運転4スタート"
        Me.Button_ExtIn_Idx4.UseVisualStyleBackColor = true
        '
        'Button_ExtIn_Cw
        '
        Me.Button_ExtIn_Cw.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_ExtIn_Cw.Location = New System.Drawing.Point(24, 262)
        Me.Button_ExtIn_Cw.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ExtIn_Cw.Name = "Button_ExtIn_Cw"
        Me.Button_ExtIn_Cw.Size = New System.Drawing.Size(136, 32)
        Me.Button_ExtIn_Cw.TabIndex = 181
        Me.Button_ExtIn_Cw.TabStop = false
        Me.Button_ExtIn_Cw.Text = "CW連続運転スタート"
        Me.Button_ExtIn_Cw.UseVisualStyleBackColor = true
        '
        'Label63
        '
        Me.Label63.AutoSize = true
        Me.Label63.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label63.Location = New System.Drawing.Point(6, 7)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(55, 16)
        Me.Label63.TabIndex = 51
        Me.Label63.Text = "試運転"
        '
        'Button_ExtIn_Idx3
        '
        Me.Button_ExtIn_Idx3.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_ExtIn_Idx3.Location = New System.Drawing.Point(24, 153)
        Me.Button_ExtIn_Idx3.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ExtIn_Idx3.Name = "Button_ExtIn_Idx3"
        Me.Button_ExtIn_Idx3.Size = New System.Drawing.Size(136, 32)
        Me.Button_ExtIn_Idx3.TabIndex = 181
        Me.Button_ExtIn_Idx3.TabStop = false
        Me.Button_ExtIn_Idx3.Text = "位置決め運転3スタート"
        Me.Button_ExtIn_Idx3.UseVisualStyleBackColor = true
        '
        'Button_ExtIn_Idx2
        '
        Me.Button_ExtIn_Idx2.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_ExtIn_Idx2.Location = New System.Drawing.Point(24, 116)
        Me.Button_ExtIn_Idx2.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ExtIn_Idx2.Name = "Button_ExtIn_Idx2"
        Me.Button_ExtIn_Idx2.Size = New System.Drawing.Size(136, 32)
        Me.Button_ExtIn_Idx2.TabIndex = 181
        Me.Button_ExtIn_Idx2.TabStop = false
        Me.Button_ExtIn_Idx2.Text = "位置決め運転2スタート"
        Me.Button_ExtIn_Idx2.UseVisualStyleBackColor = true
        '
        'Button_ExtIn_Rtn
        '
        Me.Button_ExtIn_Rtn.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_ExtIn_Rtn.Location = New System.Drawing.Point(24, 227)
        Me.Button_ExtIn_Rtn.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ExtIn_Rtn.Name = "Button_ExtIn_Rtn"
        Me.Button_ExtIn_Rtn.Size = New System.Drawing.Size(136, 32)
        Me.Button_ExtIn_Rtn.TabIndex = 181
        Me.Button_ExtIn_Rtn.TabStop = false
        Me.Button_ExtIn_Rtn.Text = "原点復帰運転スタート"
        Me.Button_ExtIn_Rtn.UseVisualStyleBackColor = true
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.CheckBox_Emulate_Start)
        Me.Panel3.Controls.Add(Me.CheckBox_Emulate_M0)
        Me.Panel3.Controls.Add(Me.CheckBox_Emulate_Home)
        Me.Panel3.Controls.Add(Me.CheckBox_Emulate_M1)
        Me.Panel3.Controls.Add(Me.CheckBox_Emulate_Stop)
        Me.Panel3.Controls.Add(Me.CheckBox_Emulate_M2)
        Me.Panel3.Controls.Add(Me.CheckBox_Emulate_Op)
        Me.Panel3.Location = New System.Drawing.Point(164, 50)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(407, 28)
        Me.Panel3.TabIndex = 187
        '
        'CheckBox_Emulate_Start
        '
        Me.CheckBox_Emulate_Start.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_Emulate_Start.Enabled = false
        Me.CheckBox_Emulate_Start.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.CheckBox_Emulate_Start.Location = New System.Drawing.Point(5, 1)
        Me.CheckBox_Emulate_Start.Name = "CheckBox_Emulate_Start"
        Me.CheckBox_Emulate_Start.Size = New System.Drawing.Size(48, 24)
        Me.CheckBox_Emulate_Start.TabIndex = 179
        Me.CheckBox_Emulate_Start.TabStop = false
        Me.CheckBox_Emulate_Start.Text = "START"
        Me.CheckBox_Emulate_Start.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_Emulate_Start.UseVisualStyleBackColor = true
        '
        'CheckBox_Emulate_M0
        '
        Me.CheckBox_Emulate_M0.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_Emulate_M0.Enabled = false
        Me.CheckBox_Emulate_M0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.CheckBox_Emulate_M0.Location = New System.Drawing.Point(63, 1)
        Me.CheckBox_Emulate_M0.Name = "CheckBox_Emulate_M0"
        Me.CheckBox_Emulate_M0.Size = New System.Drawing.Size(48, 24)
        Me.CheckBox_Emulate_M0.TabIndex = 179
        Me.CheckBox_Emulate_M0.TabStop = false
        Me.CheckBox_Emulate_M0.Text = "M0"
        Me.CheckBox_Emulate_M0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_Emulate_M0.UseVisualStyleBackColor = true
        '
        'CheckBox_Emulate_Home
        '
        Me.CheckBox_Emulate_Home.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_Emulate_Home.Enabled = false
        Me.CheckBox_Emulate_Home.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.CheckBox_Emulate_Home.Location = New System.Drawing.Point(294, 1)
        Me.CheckBox_Emulate_Home.Name = "CheckBox_Emulate_Home"
        Me.CheckBox_Emulate_Home.Size = New System.Drawing.Size(48, 24)
        Me.CheckBox_Emulate_Home.TabIndex = 179
        Me.CheckBox_Emulate_Home.TabStop = false
        Me.CheckBox_Emulate_Home.Text = "HOME"
        Me.CheckBox_Emulate_Home.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_Emulate_Home.UseVisualStyleBackColor = true
        '
        'CheckBox_Emulate_M1
        '
        Me.CheckBox_Emulate_M1.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_Emulate_M1.Enabled = false
        Me.CheckBox_Emulate_M1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.CheckBox_Emulate_M1.Location = New System.Drawing.Point(121, 1)
        Me.CheckBox_Emulate_M1.Name = "CheckBox_Emulate_M1"
        Me.CheckBox_Emulate_M1.Size = New System.Drawing.Size(48, 24)
        Me.CheckBox_Emulate_M1.TabIndex = 179
        Me.CheckBox_Emulate_M1.TabStop = false
        Me.CheckBox_Emulate_M1.Text = "M1"
        Me.CheckBox_Emulate_M1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_Emulate_M1.UseVisualStyleBackColor = true
        '
        'CheckBox_Emulate_Stop
        '
        Me.CheckBox_Emulate_Stop.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_Emulate_Stop.Enabled = false
        Me.CheckBox_Emulate_Stop.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.CheckBox_Emulate_Stop.Location = New System.Drawing.Point(350, 1)
        Me.CheckBox_Emulate_Stop.Name = "CheckBox_Emulate_Stop"
        Me.CheckBox_Emulate_Stop.Size = New System.Drawing.Size(48, 24)
        Me.CheckBox_Emulate_Stop.TabIndex = 179
        Me.CheckBox_Emulate_Stop.TabStop = false
        Me.CheckBox_Emulate_Stop.Text = "STOP"
        Me.CheckBox_Emulate_Stop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_Emulate_Stop.UseVisualStyleBackColor = true
        '
        'CheckBox_Emulate_M2
        '
        Me.CheckBox_Emulate_M2.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_Emulate_M2.Enabled = false
        Me.CheckBox_Emulate_M2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.CheckBox_Emulate_M2.Location = New System.Drawing.Point(179, 1)
        Me.CheckBox_Emulate_M2.Name = "CheckBox_Emulate_M2"
        Me.CheckBox_Emulate_M2.Size = New System.Drawing.Size(48, 24)
        Me.CheckBox_Emulate_M2.TabIndex = 179
        Me.CheckBox_Emulate_M2.TabStop = false
        Me.CheckBox_Emulate_M2.Text = "M2"
        Me.CheckBox_Emulate_M2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_Emulate_M2.UseVisualStyleBackColor = true
        '
        'CheckBox_Emulate_Op
        '
        Me.CheckBox_Emulate_Op.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_Emulate_Op.Enabled = false
        Me.CheckBox_Emulate_Op.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.CheckBox_Emulate_Op.Location = New System.Drawing.Point(236, 1)
        Me.CheckBox_Emulate_Op.Name = "CheckBox_Emulate_Op"
        Me.CheckBox_Emulate_Op.Size = New System.Drawing.Size(48, 24)
        Me.CheckBox_Emulate_Op.TabIndex = 179
        Me.CheckBox_Emulate_Op.TabStop = false
        Me.CheckBox_Emulate_Op.Text = "-"
        Me.CheckBox_Emulate_Op.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_Emulate_Op.UseVisualStyleBackColor = true
        '
        'CheckBox_InputEmulate
        '
        Me.CheckBox_InputEmulate.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_InputEmulate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.CheckBox_InputEmulate.Location = New System.Drawing.Point(78, 49)
        Me.CheckBox_InputEmulate.Name = "CheckBox_InputEmulate"
        Me.CheckBox_InputEmulate.Size = New System.Drawing.Size(80, 32)
        Me.CheckBox_InputEmulate.TabIndex = 179
        Me.CheckBox_InputEmulate.TabStop = false
        Me.CheckBox_InputEmulate.Text = "機能OFF"
        Me.CheckBox_InputEmulate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_InputEmulate.UseVisualStyleBackColor = true
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Button_IoParaWriteCsvFile)
        Me.Panel2.Controls.Add(Me.Button_IoParaReadCsvFile)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Controls.Add(Me.Button_reboot)
        Me.Panel2.Controls.Add(Me.Button_EepClr)
        Me.Panel2.Controls.Add(Me.GroupBox5)
        Me.Panel2.Controls.Add(Me.Button_EepSave)
        Me.Panel2.Controls.Add(Me.GroupBox4)
        Me.Panel2.Location = New System.Drawing.Point(6, 84)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(462, 338)
        Me.Panel2.TabIndex = 186
        '
        'Button_IoParaWriteCsvFile
        '
        Me.Button_IoParaWriteCsvFile.Location = New System.Drawing.Point(95, 4)
        Me.Button_IoParaWriteCsvFile.Name = "Button_IoParaWriteCsvFile"
        Me.Button_IoParaWriteCsvFile.Size = New System.Drawing.Size(82, 44)
        Me.Button_IoParaWriteCsvFile.TabIndex = 188
        Me.Button_IoParaWriteCsvFile.Text = "パラメータ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Fileに保存"
        Me.Button_IoParaWriteCsvFile.UseVisualStyleBackColor = true
        '
        'Button_IoParaReadCsvFile
        '
        Me.Button_IoParaReadCsvFile.Location = New System.Drawing.Point(7, 4)
        Me.Button_IoParaReadCsvFile.Name = "Button_IoParaReadCsvFile"
        Me.Button_IoParaReadCsvFile.Size = New System.Drawing.Size(82, 44)
        Me.Button_IoParaReadCsvFile.TabIndex = 188
        Me.Button_IoParaReadCsvFile.Text = "パラメータ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Fileを開く"
        Me.Button_IoParaReadCsvFile.UseVisualStyleBackColor = true
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.TextBox_IoParaPulse1)
        Me.GroupBox3.Controls.Add(Me.TextBox_IoParaPulse2)
        Me.GroupBox3.Controls.Add(Me.TextBox_IoParaPulse3)
        Me.GroupBox3.Controls.Add(Me.TextBox_IoParaPulse4)
        Me.GroupBox3.Controls.Add(Me.TextBox_IoParaSpeedH1)
        Me.GroupBox3.Controls.Add(Me.TextBox_IoParaSpeedH2)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label55)
        Me.GroupBox3.Controls.Add(Me.Label52)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.TextBox_IoParaSpeedH3)
        Me.GroupBox3.Controls.Add(Me.TextBox_IoParaSpeedH4)
        Me.GroupBox3.Controls.Add(Me.Label56)
        Me.GroupBox3.Controls.Add(Me.Label57)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 52)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(445, 191)
        Me.GroupBox3.TabIndex = 183
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "位置決め運転"
        '
        'Label37
        '
        Me.Label37.AutoSize = true
        Me.Label37.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label37.Location = New System.Drawing.Point(26, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(87, 16)
        Me.Label37.TabIndex = 53
        Me.Label37.Text = "運転モード１"
        '
        'Label38
        '
        Me.Label38.AutoSize = true
        Me.Label38.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label38.Location = New System.Drawing.Point(26, 77)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(87, 16)
        Me.Label38.TabIndex = 53
        Me.Label38.Text = "運転モード２"
        '
        'Label39
        '
        Me.Label39.AutoSize = true
        Me.Label39.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label39.Location = New System.Drawing.Point(26, 114)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(87, 16)
        Me.Label39.TabIndex = 53
        Me.Label39.Text = "運転モード３"
        '
        'Label40
        '
        Me.Label40.AutoSize = true
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label40.Location = New System.Drawing.Point(26, 151)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(87, 16)
        Me.Label40.TabIndex = 53
        Me.Label40.Text = "運転モード４"
        '
        'TextBox_IoParaPulse1
        '
        Me.TextBox_IoParaPulse1.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaPulse1.Location = New System.Drawing.Point(144, 37)
        Me.TextBox_IoParaPulse1.Name = "TextBox_IoParaPulse1"
        Me.TextBox_IoParaPulse1.Size = New System.Drawing.Size(LOG_LIMIT_MIN, 23)
        Me.TextBox_IoParaPulse1.TabIndex = 0
        Me.TextBox_IoParaPulse1.Text = "0"
        Me.TextBox_IoParaPulse1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaPulse1.WordWrap = false
        '
        'TextBox_IoParaPulse2
        '
        Me.TextBox_IoParaPulse2.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaPulse2.Location = New System.Drawing.Point(144, 74)
        Me.TextBox_IoParaPulse2.Name = "TextBox_IoParaPulse2"
        Me.TextBox_IoParaPulse2.Size = New System.Drawing.Size(LOG_LIMIT_MIN, 23)
        Me.TextBox_IoParaPulse2.TabIndex = 2
        Me.TextBox_IoParaPulse2.Text = "0"
        Me.TextBox_IoParaPulse2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaPulse2.WordWrap = false
        '
        'TextBox_IoParaPulse3
        '
        Me.TextBox_IoParaPulse3.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaPulse3.Location = New System.Drawing.Point(144, 111)
        Me.TextBox_IoParaPulse3.Name = "TextBox_IoParaPulse3"
        Me.TextBox_IoParaPulse3.Size = New System.Drawing.Size(LOG_LIMIT_MIN, 23)
        Me.TextBox_IoParaPulse3.TabIndex = 4
        Me.TextBox_IoParaPulse3.Text = "0"
        Me.TextBox_IoParaPulse3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaPulse3.WordWrap = false
        '
        'TextBox_IoParaPulse4
        '
        Me.TextBox_IoParaPulse4.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaPulse4.Location = New System.Drawing.Point(144, 148)
        Me.TextBox_IoParaPulse4.Name = "TextBox_IoParaPulse4"
        Me.TextBox_IoParaPulse4.Size = New System.Drawing.Size(LOG_LIMIT_MIN, 23)
        Me.TextBox_IoParaPulse4.TabIndex = 6
        Me.TextBox_IoParaPulse4.Text = "0"
        Me.TextBox_IoParaPulse4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaPulse4.WordWrap = false
        '
        'TextBox_IoParaSpeedH1
        '
        Me.TextBox_IoParaSpeedH1.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaSpeedH1.Location = New System.Drawing.Point(291, 37)
        Me.TextBox_IoParaSpeedH1.Name = "TextBox_IoParaSpeedH1"
        Me.TextBox_IoParaSpeedH1.Size = New System.Drawing.Size(70, 23)
        Me.TextBox_IoParaSpeedH1.TabIndex = 1
        Me.TextBox_IoParaSpeedH1.Text = "0"
        Me.TextBox_IoParaSpeedH1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaSpeedH1.WordWrap = false
        '
        'TextBox_IoParaSpeedH2
        '
        Me.TextBox_IoParaSpeedH2.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaSpeedH2.Location = New System.Drawing.Point(291, 74)
        Me.TextBox_IoParaSpeedH2.Name = "TextBox_IoParaSpeedH2"
        Me.TextBox_IoParaSpeedH2.Size = New System.Drawing.Size(70, 23)
        Me.TextBox_IoParaSpeedH2.TabIndex = 3
        Me.TextBox_IoParaSpeedH2.Text = "0"
        Me.TextBox_IoParaSpeedH2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaSpeedH2.WordWrap = false
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label10.Location = New System.Drawing.Point(365, 155)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 12)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "[pps]"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label6.Location = New System.Drawing.Point(365, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 12)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "[pps]"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label4.Location = New System.Drawing.Point(365, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 12)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "[pps]"
        '
        'Label55
        '
        Me.Label55.AutoSize = true
        Me.Label55.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label55.Location = New System.Drawing.Point(248, 155)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(19, 12)
        Me.Label55.TabIndex = 50
        Me.Label55.Text = "[p]"
        '
        'Label52
        '
        Me.Label52.AutoSize = true
        Me.Label52.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label52.Location = New System.Drawing.Point(248, 118)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(19, 12)
        Me.Label52.TabIndex = 50
        Me.Label52.Text = "[p]"
        '
        'Label49
        '
        Me.Label49.AutoSize = true
        Me.Label49.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label49.Location = New System.Drawing.Point(248, 81)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(19, 12)
        Me.Label49.TabIndex = 50
        Me.Label49.Text = "[p]"
        '
        'Label44
        '
        Me.Label44.AutoSize = true
        Me.Label44.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label44.Location = New System.Drawing.Point(248, 44)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(19, 12)
        Me.Label44.TabIndex = 50
        Me.Label44.Text = "[p]"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label3.Location = New System.Drawing.Point(365, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 12)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "[pps]"
        '
        'Label35
        '
        Me.Label35.AutoSize = true
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label35.Location = New System.Drawing.Point(289, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(71, 16)
        Me.Label35.TabIndex = 50
        Me.Label35.Text = "運転速度"
        '
        'TextBox_IoParaSpeedH3
        '
        Me.TextBox_IoParaSpeedH3.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaSpeedH3.Location = New System.Drawing.Point(291, 111)
        Me.TextBox_IoParaSpeedH3.Name = "TextBox_IoParaSpeedH3"
        Me.TextBox_IoParaSpeedH3.Size = New System.Drawing.Size(70, 23)
        Me.TextBox_IoParaSpeedH3.TabIndex = 5
        Me.TextBox_IoParaSpeedH3.Text = "0"
        Me.TextBox_IoParaSpeedH3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaSpeedH3.WordWrap = false
        '
        'TextBox_IoParaSpeedH4
        '
        Me.TextBox_IoParaSpeedH4.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaSpeedH4.Location = New System.Drawing.Point(291, 148)
        Me.TextBox_IoParaSpeedH4.Name = "TextBox_IoParaSpeedH4"
        Me.TextBox_IoParaSpeedH4.Size = New System.Drawing.Size(70, 23)
        Me.TextBox_IoParaSpeedH4.TabIndex = 7
        Me.TextBox_IoParaSpeedH4.Text = "0"
        Me.TextBox_IoParaSpeedH4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaSpeedH4.WordWrap = false
        '
        'Label56
        '
        Me.Label56.AutoSize = true
        Me.Label56.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label56.Location = New System.Drawing.Point(122, 173)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(143, 12)
        Me.Label56.TabIndex = 50
        Me.Label56.Text = "-2147483647～2147483647"
        '
        'Label57
        '
        Me.Label57.AutoSize = true
        Me.Label57.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label57.Location = New System.Drawing.Point(294, 173)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(65, 12)
        Me.Label57.TabIndex = 50
        Me.Label57.Text = "1～8388607"
        '
        'Label36
        '
        Me.Label36.AutoSize = true
        Me.Label36.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label36.Location = New System.Drawing.Point(141, 15)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(87, 16)
        Me.Label36.TabIndex = 51
        Me.Label36.Text = "相対移動量"
        '
        'Button_reboot
        '
        Me.Button_reboot.Location = New System.Drawing.Point(372, 4)
        Me.Button_reboot.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_reboot.Name = "Button_reboot"
        Me.Button_reboot.Size = New System.Drawing.Size(82, 44)
        Me.Button_reboot.TabIndex = 55
        Me.Button_reboot.TabStop = false
        Me.Button_reboot.Text = "C1650"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"再起動"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(長押し)"
        Me.Button_reboot.UseVisualStyleBackColor = true
        '
        'Button_EepClr
        '
        Me.Button_EepClr.Location = New System.Drawing.Point(284, 4)
        Me.Button_EepClr.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_EepClr.Name = "Button_EepClr"
        Me.Button_EepClr.Size = New System.Drawing.Size(82, 44)
        Me.Button_EepClr.TabIndex = 55
        Me.Button_EepClr.TabStop = false
        Me.Button_EepClr.Text = "C1650"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"EEP消去"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(長押し)"
        Me.Button_EepClr.UseVisualStyleBackColor = true
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TextBox_IoParaSpeedL)
        Me.GroupBox5.Controls.Add(Me.TextBox_IoParaRate)
        Me.GroupBox5.Controls.Add(Me.Label_IoParaRate)
        Me.GroupBox5.Controls.Add(Me.Label60)
        Me.GroupBox5.Controls.Add(Me.Label42)
        Me.GroupBox5.Controls.Add(Me.Label61)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(190, 249)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(263, 86)
        Me.GroupBox5.TabIndex = 185
        Me.GroupBox5.TabStop = false
        Me.GroupBox5.Text = "全運転共通"
        '
        'TextBox_IoParaSpeedL
        '
        Me.TextBox_IoParaSpeedL.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaSpeedL.Location = New System.Drawing.Point(8, 44)
        Me.TextBox_IoParaSpeedL.Name = "TextBox_IoParaSpeedL"
        Me.TextBox_IoParaSpeedL.Size = New System.Drawing.Size(70, 23)
        Me.TextBox_IoParaSpeedL.TabIndex = 9
        Me.TextBox_IoParaSpeedL.Text = "0"
        Me.TextBox_IoParaSpeedL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaSpeedL.WordWrap = false
        '
        'TextBox_IoParaRate
        '
        Me.TextBox_IoParaRate.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaRate.Location = New System.Drawing.Point(125, 44)
        Me.TextBox_IoParaRate.Name = "TextBox_IoParaRate"
        Me.TextBox_IoParaRate.Size = New System.Drawing.Size(48, 23)
        Me.TextBox_IoParaRate.TabIndex = TIMER_SEQ_MC_PARA_ALL_WRITE
        Me.TextBox_IoParaRate.Text = "0"
        Me.TextBox_IoParaRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaRate.WordWrap = false
        '
        'Label_IoParaRate
        '
        Me.Label_IoParaRate.AutoSize = true
        Me.Label_IoParaRate.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label_IoParaRate.Location = New System.Drawing.Point(175, 51)
        Me.Label_IoParaRate.Name = "Label_IoParaRate"
        Me.Label_IoParaRate.Size = New System.Drawing.Size(58, 12)
        Me.Label_IoParaRate.TabIndex = 50
        Me.Label_IoParaRate.Text = "[ms/kpps]"
        '
        'Label60
        '
        Me.Label60.AutoSize = true
        Me.Label60.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label60.Location = New System.Drawing.Point(127, 69)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(47, 12)
        Me.Label60.TabIndex = 50
        Me.Label60.Text = "1～1023"
        '
        'Label42
        '
        Me.Label42.AutoSize = true
        Me.Label42.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label42.Location = New System.Drawing.Point(11, 69)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(65, 12)
        Me.Label42.TabIndex = 50
        Me.Label42.Text = "1～8388607"
        '
        'Label61
        '
        Me.Label61.AutoSize = true
        Me.Label61.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label61.Location = New System.Drawing.Point(82, 51)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(31, 12)
        Me.Label61.TabIndex = 50
        Me.Label61.Text = "[pps]"
        '
        'Label43
        '
        Me.Label43.AutoSize = true
        Me.Label43.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label43.Location = New System.Drawing.Point(9, 26)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(71, 16)
        Me.Label43.TabIndex = 50
        Me.Label43.Text = "起動速度"
        '
        'Label45
        '
        Me.Label45.AutoSize = true
        Me.Label45.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label45.Location = New System.Drawing.Point(115, 26)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(71, 16)
        Me.Label45.TabIndex = 50
        Me.Label45.Text = "加減速率"
        '
        'Button_EepSave
        '
        Me.Button_EepSave.Location = New System.Drawing.Point(196, 4)
        Me.Button_EepSave.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_EepSave.Name = "Button_EepSave"
        Me.Button_EepSave.Size = New System.Drawing.Size(82, 44)
        Me.Button_EepSave.TabIndex = 55
        Me.Button_EepSave.TabStop = false
        Me.Button_EepSave.Text = "C1650"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"EEP保存"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(長押し)"
        Me.Button_EepSave.UseVisualStyleBackColor = true
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox_IoParaJogSpeed)
        Me.GroupBox4.Controls.Add(Me.Label58)
        Me.GroupBox4.Controls.Add(Me.Label59)
        Me.GroupBox4.Controls.Add(Me.Label46)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 249)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(168, 86)
        Me.GroupBox4.TabIndex = 184
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "原点復帰・連続運転"
        '
        'TextBox_IoParaJogSpeed
        '
        Me.TextBox_IoParaJogSpeed.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_IoParaJogSpeed.Location = New System.Drawing.Point(33, 44)
        Me.TextBox_IoParaJogSpeed.Name = "TextBox_IoParaJogSpeed"
        Me.TextBox_IoParaJogSpeed.Size = New System.Drawing.Size(70, 23)
        Me.TextBox_IoParaJogSpeed.TabIndex = 8
        Me.TextBox_IoParaJogSpeed.Text = "0"
        Me.TextBox_IoParaJogSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_IoParaJogSpeed.WordWrap = false
        '
        'Label58
        '
        Me.Label58.AutoSize = true
        Me.Label58.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label58.Location = New System.Drawing.Point(107, 51)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(31, 12)
        Me.Label58.TabIndex = 50
        Me.Label58.Text = "[pps]"
        '
        'Label59
        '
        Me.Label59.AutoSize = true
        Me.Label59.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label59.Location = New System.Drawing.Point(36, 69)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(65, 12)
        Me.Label59.TabIndex = 50
        Me.Label59.Text = "1～8388607"
        '
        'Label46
        '
        Me.Label46.AutoSize = true
        Me.Label46.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label46.Location = New System.Drawing.Point(30, 26)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(71, 16)
        Me.Label46.TabIndex = 50
        Me.Label46.Text = "運転速度"
        '
        'Label62
        '
        Me.Label62.AutoSize = true
        Me.Label62.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label62.Location = New System.Drawing.Point(83, 35)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(118, 12)
        Me.Label62.TabIndex = 50
        Me.Label62.Text = "外部入力信号Emulate"
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage3.Location = New System.Drawing.Point(4, 34)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Size = New System.Drawing.Size(680, 424)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "デバイス直接操作"
        Me.TabPage3.UseVisualStyleBackColor = true
        '
        'Button_ClrPos
        '
        Me.Button_ClrPos.Location = New System.Drawing.Point(271, 4)
        Me.Button_ClrPos.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ClrPos.Name = "Button_ClrPos"
        Me.Button_ClrPos.Size = New System.Drawing.Size(32, 32)
        Me.Button_ClrPos.TabIndex = 51
        Me.Button_ClrPos.TabStop = false
        Me.Button_ClrPos.Text = "Set"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"0"
        Me.Button_ClrPos.UseVisualStyleBackColor = true
        '
        'CheckBox_M34
        '
        Me.CheckBox_M34.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_M34.Location = New System.Drawing.Point(103, 578)
        Me.CheckBox_M34.Name = "CheckBox_M34"
        Me.CheckBox_M34.Size = New System.Drawing.Size(68, 24)
        Me.CheckBox_M34.TabIndex = 179
        Me.CheckBox_M34.TabStop = false
        Me.CheckBox_M34.Text = "繰返しOFF"
        Me.CheckBox_M34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_M34.UseVisualStyleBackColor = true
        '
        'CheckBox_M37
        '
        Me.CheckBox_M37.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_M37.Enabled = false
        Me.CheckBox_M37.Location = New System.Drawing.Point(TIMER_SEQ_MC_RUN, 578)
        Me.CheckBox_M37.Name = "CheckBox_M37"
        Me.CheckBox_M37.Size = New System.Drawing.Size(68, 24)
        Me.CheckBox_M37.TabIndex = 179
        Me.CheckBox_M37.TabStop = false
        Me.CheckBox_M37.Text = "繰返しOFF"
        Me.CheckBox_M37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_M37.UseVisualStyleBackColor = true
        '
        'TextBox_NowCycle
        '
        Me.TextBox_NowCycle.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_NowCycle.Location = New System.Drawing.Point(528, 16)
        Me.TextBox_NowCycle.Multiline = true
        Me.TextBox_NowCycle.Name = "TextBox_NowCycle"
        Me.TextBox_NowCycle.ReadOnly = true
        Me.TextBox_NowCycle.Size = New System.Drawing.Size(102, 20)
        Me.TextBox_NowCycle.TabIndex = 50
        Me.TextBox_NowCycle.TabStop = false
        Me.TextBox_NowCycle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.AutoSize = true
        Me.Label41.Location = New System.Drawing.Point(533, 3)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(42, 12)
        Me.Label41.TabIndex = 46
        Me.Label41.Text = "サイクル"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.RadioButton_StartMode_ParaSet)
        Me.Panel1.Controls.Add(Me.RadioButton_StartMode_ParaLoad)
        Me.Panel1.Location = New System.Drawing.Point(1, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(70, 84)
        Me.Panel1.TabIndex = 180
        '
        'RadioButton_StartMode_ParaSet
        '
        Me.RadioButton_StartMode_ParaSet.AutoSize = true
        Me.RadioButton_StartMode_ParaSet.Location = New System.Drawing.Point(4, 43)
        Me.RadioButton_StartMode_ParaSet.Name = "RadioButton_StartMode_ParaSet"
        Me.RadioButton_StartMode_ParaSet.Size = New System.Drawing.Size(47, 40)
        Me.RadioButton_StartMode_ParaSet.TabIndex = 179
        Me.RadioButton_StartMode_ParaSet.Text = "画面"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"設定"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"保持"
        Me.RadioButton_StartMode_ParaSet.UseVisualStyleBackColor = true
        '
        'RadioButton_StartMode_ParaLoad
        '
        Me.RadioButton_StartMode_ParaLoad.AutoSize = true
        Me.RadioButton_StartMode_ParaLoad.Checked = true
        Me.RadioButton_StartMode_ParaLoad.Location = New System.Drawing.Point(4, 2)
        Me.RadioButton_StartMode_ParaLoad.Name = "RadioButton_StartMode_ParaLoad"
        Me.RadioButton_StartMode_ParaLoad.Size = New System.Drawing.Size(58, 40)
        Me.RadioButton_StartMode_ParaLoad.TabIndex = 179
        Me.RadioButton_StartMode_ParaLoad.TabStop = true
        Me.RadioButton_StartMode_ParaLoad.Text = "C1650"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"から"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"読込み"
        Me.RadioButton_StartMode_ParaLoad.UseVisualStyleBackColor = true
        '
        'Label50
        '
        Me.Label50.AutoSize = true
        Me.Label50.Location = New System.Drawing.Point(TIMER_SEQ_MC_PARA_ALL_WRITE, 4)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(61, 24)
        Me.Label50.TabIndex = 46
        Me.Label50.Text = "リブート時の"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"運転データ"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_InfoTriangle
        '
        Me.Label_InfoTriangle.AutoSize = true
        Me.Label_InfoTriangle.Location = New System.Drawing.Point(714, 248)
        Me.Label_InfoTriangle.Name = "Label_InfoTriangle"
        Me.Label_InfoTriangle.Size = New System.Drawing.Size(77, 12)
        Me.Label_InfoTriangle.TabIndex = 46
        Me.Label_InfoTriangle.Text = "＜三角駆動＞"
        Me.Label_InfoTriangle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBox_AccPls
        '
        Me.TextBox_AccPls.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_AccPls.Location = New System.Drawing.Point(716, 226)
        Me.TextBox_AccPls.Multiline = true
        Me.TextBox_AccPls.Name = "TextBox_AccPls"
        Me.TextBox_AccPls.ReadOnly = true
        Me.TextBox_AccPls.Size = New System.Drawing.Size(70, 19)
        Me.TextBox_AccPls.TabIndex = 50
        Me.TextBox_AccPls.TabStop = false
        Me.TextBox_AccPls.Text = "0"
        Me.TextBox_AccPls.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_AccPls.WordWrap = false
        '
        'Label47
        '
        Me.Label47.AutoSize = true
        Me.Label47.Location = New System.Drawing.Point(773, 211)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(11, 12)
        Me.Label47.TabIndex = 46
        Me.Label47.Text = "p"
        '
        'Label48
        '
        Me.Label48.AutoSize = true
        Me.Label48.Location = New System.Drawing.Point(717, 199)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(72, 24)
        Me.Label48.TabIndex = 46
        Me.Label48.Text = "加速に必要な"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"パルス数"
        '
        'Label26
        '
        Me.Label26.AutoSize = true
        Me.Label26.Location = New System.Drawing.Point(720, 340)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 46
        Me.Label26.Text = "動作時間"
        '
        'Label25
        '
        Me.Label25.AutoSize = true
        Me.Label25.Location = New System.Drawing.Point(720, 305)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 12)
        Me.Label25.TabIndex = 46
        Me.Label25.Text = "加速時間"
        '
        'Label30
        '
        Me.Label30.AutoSize = true
        Me.Label30.Location = New System.Drawing.Point(775, 340)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(11, 12)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "s"
        '
        'Label28
        '
        Me.Label28.AutoSize = true
        Me.Label28.Location = New System.Drawing.Point(775, 305)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(11, 12)
        Me.Label28.TabIndex = 46
        Me.Label28.Text = "s"
        '
        'Label27
        '
        Me.Label27.AutoSize = true
        Me.Label27.Location = New System.Drawing.Point(764, 268)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(23, 12)
        Me.Label27.TabIndex = 46
        Me.Label27.Text = "pps"
        '
        'Label23
        '
        Me.Label23.AutoSize = true
        Me.Label23.Location = New System.Drawing.Point(712, 270)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 12)
        Me.Label23.TabIndex = 46
        Me.Label23.Text = "最高速度"
        '
        'TextBox_MovTime
        '
        Me.TextBox_MovTime.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_MovTime.Location = New System.Drawing.Point(722, 353)
        Me.TextBox_MovTime.Multiline = true
        Me.TextBox_MovTime.Name = "TextBox_MovTime"
        Me.TextBox_MovTime.ReadOnly = true
        Me.TextBox_MovTime.Size = New System.Drawing.Size(60, 19)
        Me.TextBox_MovTime.TabIndex = 50
        Me.TextBox_MovTime.TabStop = false
        Me.TextBox_MovTime.Text = "0"
        Me.TextBox_MovTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_MovTime.WordWrap = false
        '
        'TextBox_AccTime
        '
        Me.TextBox_AccTime.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_AccTime.Location = New System.Drawing.Point(722, 318)
        Me.TextBox_AccTime.Multiline = true
        Me.TextBox_AccTime.Name = "TextBox_AccTime"
        Me.TextBox_AccTime.ReadOnly = true
        Me.TextBox_AccTime.Size = New System.Drawing.Size(60, 19)
        Me.TextBox_AccTime.TabIndex = 50
        Me.TextBox_AccTime.TabStop = false
        Me.TextBox_AccTime.Text = "0"
        Me.TextBox_AccTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_AccTime.WordWrap = false
        '
        'TextBox_MaxSpd
        '
        Me.TextBox_MaxSpd.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_MaxSpd.Location = New System.Drawing.Point(722, 283)
        Me.TextBox_MaxSpd.Multiline = true
        Me.TextBox_MaxSpd.Name = "TextBox_MaxSpd"
        Me.TextBox_MaxSpd.ReadOnly = true
        Me.TextBox_MaxSpd.Size = New System.Drawing.Size(60, 19)
        Me.TextBox_MaxSpd.TabIndex = 50
        Me.TextBox_MaxSpd.TabStop = false
        Me.TextBox_MaxSpd.Text = "0"
        Me.TextBox_MaxSpd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_MaxSpd.WordWrap = false
        '
        'Button_RUN_LED
        '
        Me.Button_RUN_LED.Enabled = false
        Me.Button_RUN_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_RUN_LED.Location = New System.Drawing.Point(5, 3)
        Me.Button_RUN_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_RUN_LED.Name = "Button_RUN_LED"
        Me.Button_RUN_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_RUN_LED.TabIndex = 131
        Me.Button_RUN_LED.TabStop = false
        Me.Button_RUN_LED.Text = "RDY"
        Me.Button_RUN_LED.UseVisualStyleBackColor = true
        '
        'Button_IN_STOP_LED
        '
        Me.Button_IN_STOP_LED.Enabled = false
        Me.Button_IN_STOP_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_IN_STOP_LED.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_IN_STOP_LED.Location = New System.Drawing.Point(510, 3)
        Me.Button_IN_STOP_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_IN_STOP_LED.Name = "Button_IN_STOP_LED"
        Me.Button_IN_STOP_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_IN_STOP_LED.TabIndex = 131
        Me.Button_IN_STOP_LED.TabStop = false
        Me.Button_IN_STOP_LED.Text = "STOP"
        Me.Button_IN_STOP_LED.UseVisualStyleBackColor = true
        '
        'Button_IN_HOME_LED
        '
        Me.Button_IN_HOME_LED.Enabled = false
        Me.Button_IN_HOME_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_IN_HOME_LED.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_IN_HOME_LED.Location = New System.Drawing.Point(454, 3)
        Me.Button_IN_HOME_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_IN_HOME_LED.Name = "Button_IN_HOME_LED"
        Me.Button_IN_HOME_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_IN_HOME_LED.TabIndex = 131
        Me.Button_IN_HOME_LED.TabStop = false
        Me.Button_IN_HOME_LED.Text = "HOME"
        Me.Button_IN_HOME_LED.UseVisualStyleBackColor = true
        '
        'Button_IN_OP_LED
        '
        Me.Button_IN_OP_LED.Enabled = false
        Me.Button_IN_OP_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_IN_OP_LED.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_IN_OP_LED.Location = New System.Drawing.Point(396, 3)
        Me.Button_IN_OP_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_IN_OP_LED.Name = "Button_IN_OP_LED"
        Me.Button_IN_OP_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_IN_OP_LED.TabIndex = 131
        Me.Button_IN_OP_LED.TabStop = false
        Me.Button_IN_OP_LED.Text = "-"
        Me.Button_IN_OP_LED.UseVisualStyleBackColor = true
        '
        'Button_IN_M2_LED
        '
        Me.Button_IN_M2_LED.Enabled = false
        Me.Button_IN_M2_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_IN_M2_LED.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_IN_M2_LED.Location = New System.Drawing.Point(339, 3)
        Me.Button_IN_M2_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_IN_M2_LED.Name = "Button_IN_M2_LED"
        Me.Button_IN_M2_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_IN_M2_LED.TabIndex = 131
        Me.Button_IN_M2_LED.TabStop = false
        Me.Button_IN_M2_LED.Text = "M2"
        Me.Button_IN_M2_LED.UseVisualStyleBackColor = true
        '
        'Button_IN_M1_LED
        '
        Me.Button_IN_M1_LED.Enabled = false
        Me.Button_IN_M1_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_IN_M1_LED.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_IN_M1_LED.Location = New System.Drawing.Point(281, 3)
        Me.Button_IN_M1_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_IN_M1_LED.Name = "Button_IN_M1_LED"
        Me.Button_IN_M1_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_IN_M1_LED.TabIndex = 131
        Me.Button_IN_M1_LED.TabStop = false
        Me.Button_IN_M1_LED.Text = "M1"
        Me.Button_IN_M1_LED.UseVisualStyleBackColor = true
        '
        'Button_IN_M0_LED
        '
        Me.Button_IN_M0_LED.Enabled = false
        Me.Button_IN_M0_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_IN_M0_LED.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_IN_M0_LED.Location = New System.Drawing.Point(223, 3)
        Me.Button_IN_M0_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_IN_M0_LED.Name = "Button_IN_M0_LED"
        Me.Button_IN_M0_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_IN_M0_LED.TabIndex = 131
        Me.Button_IN_M0_LED.TabStop = false
        Me.Button_IN_M0_LED.Text = "M0"
        Me.Button_IN_M0_LED.UseVisualStyleBackColor = true
        '
        'Button_IN_START_LED
        '
        Me.Button_IN_START_LED.Enabled = false
        Me.Button_IN_START_LED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_IN_START_LED.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Button_IN_START_LED.Location = New System.Drawing.Point(165, 3)
        Me.Button_IN_START_LED.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button_IN_START_LED.Name = "Button_IN_START_LED"
        Me.Button_IN_START_LED.Size = New System.Drawing.Size(48, 24)
        Me.Button_IN_START_LED.TabIndex = 131
        Me.Button_IN_START_LED.TabStop = false
        Me.Button_IN_START_LED.Text = "START"
        Me.Button_IN_START_LED.UseVisualStyleBackColor = true
        '
        'Label31
        '
        Me.Label31.AutoSize = true
        Me.Label31.Location = New System.Drawing.Point(76, 7)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 24)
        Me.Label31.TabIndex = 46
        Me.Label31.Text = "現在"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"位置"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label32
        '
        Me.Label32.AutoSize = true
        Me.Label32.Location = New System.Drawing.Point(332, 7)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 24)
        Me.Label32.TabIndex = 46
        Me.Label32.Text = "現在"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"速度"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label33
        '
        Me.Label33.AutoSize = true
        Me.Label33.Location = New System.Drawing.Point(487, 16)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(23, 12)
        Me.Label33.TabIndex = 46
        Me.Label33.Text = "pps"
        '
        'Label34
        '
        Me.Label34.AutoSize = true
        Me.Label34.Location = New System.Drawing.Point(TIMER_SEQ_MC_ALL_READ, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(11, 12)
        Me.Label34.TabIndex = 46
        Me.Label34.Text = "p"
        '
        'Panel_McErrorCode
        '
        Me.Panel_McErrorCode.Controls.Add(Me.Label5)
        Me.Panel_McErrorCode.Controls.Add(Me.TextBox_McErrorCode)
        Me.Panel_McErrorCode.Controls.Add(Me.Label7)
        Me.Panel_McErrorCode.Location = New System.Drawing.Point(717, 131)
        Me.Panel_McErrorCode.Name = "Panel_McErrorCode"
        Me.Panel_McErrorCode.Size = New System.Drawing.Size(67, 38)
        Me.Panel_McErrorCode.TabIndex = 130
        Me.Panel_McErrorCode.Visible = false
        '
        'Button_TestReadWordW
        '
        Me.Button_TestReadWordW.BackColor = System.Drawing.SystemColors.Window
        Me.Button_TestReadWordW.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_TestReadWordW.Location = New System.Drawing.Point(719, 106)
        Me.Button_TestReadWordW.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_TestReadWordW.Name = "Button_TestReadWordW"
        Me.Button_TestReadWordW.Size = New System.Drawing.Size(62, 20)
        Me.Button_TestReadWordW.TabIndex = 2
        Me.Button_TestReadWordW.TabStop = false
        Me.Button_TestReadWordW.Text = "リード W*"
        Me.Button_TestReadWordW.UseVisualStyleBackColor = false
        '
        'Panel_IO
        '
        Me.Panel_IO.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel_IO.Controls.Add(Me.Button_RUN_LED)
        Me.Panel_IO.Controls.Add(Me.Button_IN_STOP_LED)
        Me.Panel_IO.Controls.Add(Me.Button_BUSY_LED)
        Me.Panel_IO.Controls.Add(Me.Button_IN_HOME_LED)
        Me.Panel_IO.Controls.Add(Me.Button_IN_START_LED)
        Me.Panel_IO.Controls.Add(Me.Button_IN_OP_LED)
        Me.Panel_IO.Controls.Add(Me.Button_IN_M0_LED)
        Me.Panel_IO.Controls.Add(Me.Button_IN_M2_LED)
        Me.Panel_IO.Controls.Add(Me.Button_IN_M1_LED)
        Me.Panel_IO.Location = New System.Drawing.Point(18, 509)
        Me.Panel_IO.Name = "Panel_IO"
        Me.Panel_IO.Size = New System.Drawing.Size(566, 30)
        Me.Panel_IO.TabIndex = 131
        '
        'Panel_SelectReStartData
        '
        Me.Panel_SelectReStartData.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel_SelectReStartData.Controls.Add(Me.Label50)
        Me.Panel_SelectReStartData.Controls.Add(Me.Panel1)
        Me.Panel_SelectReStartData.Location = New System.Drawing.Point(714, 379)
        Me.Panel_SelectReStartData.Name = "Panel_SelectReStartData"
        Me.Panel_SelectReStartData.Size = New System.Drawing.Size(76, 118)
        Me.Panel_SelectReStartData.TabIndex = 132
        '
        'TextBox_OpCounter
        '
        Me.TextBox_OpCounter.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextBox_OpCounter.Location = New System.Drawing.Point(714, 20)
        Me.TextBox_OpCounter.Multiline = true
        Me.TextBox_OpCounter.Name = "TextBox_OpCounter"
        Me.TextBox_OpCounter.ReadOnly = true
        Me.TextBox_OpCounter.Size = New System.Drawing.Size(71, 19)
        Me.TextBox_OpCounter.TabIndex = 47
        Me.TextBox_OpCounter.TabStop = false
        Me.TextBox_OpCounter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_OpCounter.WordWrap = false
        '
        'Label19
        '
        Me.Label19.AutoSize = true
        Me.Label19.Location = New System.Drawing.Point(720, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 12)
        Me.Label19.TabIndex = 46
        Me.Label19.Text = "OPカウンタ"
        '
        'BackgroundWorker_Rdy_WrDevice
        '
        '
        'BackgroundWorker_create_DriveInfo
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(853, 643)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.CheckBox_M37)
        Me.Controls.Add(Me.TextBox_OpCounter)
        Me.Controls.Add(Me.CheckBox_M34)
        Me.Controls.Add(Me.Button_ChangeTestMode)
        Me.Controls.Add(Me.Panel_SelectReStartData)
        Me.Controls.Add(Me.Label_InfoTriangle)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.TextBox_AccPls)
        Me.Controls.Add(Me.Label48)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Panel_IO)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Panel_McErrorCode)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Button_Clr_McErrorCode)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TextBox_MovTime)
        Me.Controls.Add(Me.TextBox_AccTime)
        Me.Controls.Add(Me.TextBox_MaxSpd)
        Me.Controls.Add(Me.Button_FirmUpdateCancel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label_PortName)
        Me.Controls.Add(Me.Button_TestReadWordW)
        Me.Controls.Add(Me.Button_TestReadWordD)
        Me.Controls.Add(Me.Button_TestReadBitM)
        Me.Controls.Add(Me.TextBox_NowPos)
        Me.Controls.Add(Me.TextBox_NowSpd)
        Me.Controls.Add(Me.TextBox_NowCycle)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Button_GetInfo)
        Me.Controls.Add(Me.Label_McTimeOutCnt)
        Me.Controls.Add(Me.Label_McSuccessCnt)
        Me.Controls.Add(Me.Button_ClrPos)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.Label31)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TabPage1.PerformLayout
        Me.Panel_Idx.ResumeLayout(false)
        Me.Panel_Idx.PerformLayout
        Me.Panel_Scn.ResumeLayout(false)
        Me.Panel_Scn.PerformLayout
        Me.Panel_DispSetupSW.ResumeLayout(false)
        Me.Panel_DispSetupSW.PerformLayout
        Me.TabPage2.ResumeLayout(false)
        Me.TabPage2.PerformLayout
        Me.Panel4.ResumeLayout(false)
        Me.Panel4.PerformLayout
        Me.Panel3.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.GroupBox5.ResumeLayout(false)
        Me.GroupBox5.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.Panel_McErrorCode.ResumeLayout(false)
        Me.Panel_McErrorCode.PerformLayout
        Me.Panel_IO.ResumeLayout(false)
        Me.Panel_SelectReStartData.ResumeLayout(false)
        Me.Panel_SelectReStartData.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

End Class
