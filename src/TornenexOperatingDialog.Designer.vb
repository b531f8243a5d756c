<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TornenexOperatingDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TextBox_Rsp05h = New System.Windows.Forms.TextBox()
        Me.Button_Cmd05h = New System.Windows.Forms.Button()
        Me.TextBox_Rsp04h = New System.Windows.Forms.TextBox()
        Me.Button_Cmd04h = New System.Windows.Forms.Button()
        Me.Button_Cmd01h = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button_CreateNewSum = New System.Windows.Forms.Button()
        Me.TextBox_MotObjSum = New System.Windows.Forms.TextBox()
        Me.Button_FirmUpdateStart = New System.Windows.Forms.Button()
        Me.Button_MotFileOpen = New System.Windows.Forms.Button()
        Me.TextBox_MotFileName = New System.Windows.Forms.TextBox()
        Me.TextBox_RspEAh = New System.Windows.Forms.TextBox()
        Me.Button_CmdEAh = New System.Windows.Forms.Button()
        Me.TextBox_Rsp02h = New System.Windows.Forms.TextBox()
        Me.TextBox_StrTornenexAns = New System.Windows.Forms.TextBox()
        Me.TextBox_StrTornenexCmd = New System.Windows.Forms.TextBox()
        Me.Button_Open_FreeCmdDialog = New System.Windows.Forms.Button()
        Me.Button_Open_ParameterDialog = New System.Windows.Forms.Button()
        Me.Button_GetTornenexLog = New System.Windows.Forms.Button()
        Me.Label_TornenexTimeOutCnt = New System.Windows.Forms.Label()
        Me.Label_TornenexSuccessCnt = New System.Windows.Forms.Label()
        Me.Button_CloseDialog = New System.Windows.Forms.Button()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TextBox_COMM_STATE = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button_Cmd0Fh = New System.Windows.Forms.Button()
        Me.TextBox_RspDipSW = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.TextBox_Rsp04h_2 = New System.Windows.Forms.TextBox()
        Me.Button_CloseApp = New System.Windows.Forms.Button()
        Me.TextBox_Rsp48h = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Rsp47h = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_FpgaVer = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_SpdCtrl_Dir = New System.Windows.Forms.TextBox()
        Me.TextBox_SpdCtrl_Range = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_SpdCtrl_Cmd = New System.Windows.Forms.TextBox()
        Me.TextBox_DriveStatus = New System.Windows.Forms.TextBox()
        Me.TextBox_DriveMode = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox_SpdCtrl_FixAD = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox_DriveSeqNo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel_DispSetupSW = New System.Windows.Forms.Panel()
        Me.Label_DispSetupSW8 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW7 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW6 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW5 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW4 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW3 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW2 = New System.Windows.Forms.Label()
        Me.Label_DispSetupSW1 = New System.Windows.Forms.Label()
        Me.Button_Cmd85h = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_Cmd85h = New System.Windows.Forms.TextBox()
        Me.Label_ProgressInfo = New System.Windows.Forms.Label()
        Me.Button_Cmd86h = New System.Windows.Forms.Button()
        Me.TextBox_Cmd86h = New System.Windows.Forms.TextBox()
        Me.TextBox_Cmd86h_2 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox_OpCounter = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox_TimDriveBusy = New System.Windows.Forms.TextBox()
        Me.TextBox_TimDriveDwn = New System.Windows.Forms.TextBox()
        Me.TextBox_TimDriveAcc = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label_FhArrived = New System.Windows.Forms.Label()
        Me.Label_Spnt_Passed = New System.Windows.Forms.Label()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel_DispSetupSW.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox_Rsp05h
        '
        Me.TextBox_Rsp05h.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Rsp05h.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Rsp05h.Location = New System.Drawing.Point(558, 141)
        Me.TextBox_Rsp05h.Multiline = True
        Me.TextBox_Rsp05h.Name = "TextBox_Rsp05h"
        Me.TextBox_Rsp05h.ReadOnly = True
        Me.TextBox_Rsp05h.Size = New System.Drawing.Size(48, 43)
        Me.TextBox_Rsp05h.TabIndex = 130
        Me.TextBox_Rsp05h.TabStop = False
        Me.TextBox_Rsp05h.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox_Rsp05h.WordWrap = False
        '
        'Button_Cmd05h
        '
        Me.Button_Cmd05h.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cmd05h.Location = New System.Drawing.Point(558, 109)
        Me.Button_Cmd05h.Name = "Button_Cmd05h"
        Me.Button_Cmd05h.Size = New System.Drawing.Size(48, 28)
        Me.Button_Cmd05h.TabIndex = 129
        Me.Button_Cmd05h.TabStop = False
        Me.Button_Cmd05h.Text = "Bin ID"
        Me.Button_Cmd05h.UseVisualStyleBackColor = True
        '
        'TextBox_Rsp04h
        '
        Me.TextBox_Rsp04h.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Rsp04h.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Rsp04h.Location = New System.Drawing.Point(366, 141)
        Me.TextBox_Rsp04h.Multiline = True
        Me.TextBox_Rsp04h.Name = "TextBox_Rsp04h"
        Me.TextBox_Rsp04h.ReadOnly = True
        Me.TextBox_Rsp04h.Size = New System.Drawing.Size(183, 54)
        Me.TextBox_Rsp04h.TabIndex = 127
        Me.TextBox_Rsp04h.TabStop = False
        Me.TextBox_Rsp04h.WordWrap = False
        '
        'Button_Cmd04h
        '
        Me.Button_Cmd04h.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cmd04h.Location = New System.Drawing.Point(366, 109)
        Me.Button_Cmd04h.Name = "Button_Cmd04h"
        Me.Button_Cmd04h.Size = New System.Drawing.Size(50, 28)
        Me.Button_Cmd04h.TabIndex = 128
        Me.Button_Cmd04h.TabStop = False
        Me.Button_Cmd04h.Text = "Get ID"
        Me.Button_Cmd04h.UseVisualStyleBackColor = True
        '
        'Button_Cmd01h
        '
        Me.Button_Cmd01h.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cmd01h.Location = New System.Drawing.Point(449, 60)
        Me.Button_Cmd01h.Name = "Button_Cmd01h"
        Me.Button_Cmd01h.Size = New System.Drawing.Size(72, 42)
        Me.Button_Cmd01h.TabIndex = 131
        Me.Button_Cmd01h.TabStop = False
        Me.Button_Cmd01h.Text = "C1650の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "初期化"
        Me.Button_Cmd01h.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Button_CreateNewSum)
        Me.GroupBox3.Controls.Add(Me.TextBox_MotObjSum)
        Me.GroupBox3.Controls.Add(Me.Button_FirmUpdateStart)
        Me.GroupBox3.Controls.Add(Me.Button_MotFileOpen)
        Me.GroupBox3.Controls.Add(Me.TextBox_MotFileName)
        Me.GroupBox3.Location = New System.Drawing.Point(360, 229)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(252, 100)
        Me.GroupBox3.TabIndex = 135
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "CPUファーム"
        '
        'Button_CreateNewSum
        '
        Me.Button_CreateNewSum.Location = New System.Drawing.Point(114, 14)
        Me.Button_CreateNewSum.Name = "Button_CreateNewSum"
        Me.Button_CreateNewSum.Size = New System.Drawing.Size(52, 28)
        Me.Button_CreateNewSum.TabIndex = 113
        Me.Button_CreateNewSum.TabStop = False
        Me.Button_CreateNewSum.Text = "ObjChk"
        Me.Button_CreateNewSum.UseVisualStyleBackColor = True
        '
        'TextBox_MotObjSum
        '
        Me.TextBox_MotObjSum.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_MotObjSum.Location = New System.Drawing.Point(172, 19)
        Me.TextBox_MotObjSum.Multiline = True
        Me.TextBox_MotObjSum.Name = "TextBox_MotObjSum"
        Me.TextBox_MotObjSum.ReadOnly = True
        Me.TextBox_MotObjSum.Size = New System.Drawing.Size(74, 20)
        Me.TextBox_MotObjSum.TabIndex = 112
        Me.TextBox_MotObjSum.TabStop = False
        Me.TextBox_MotObjSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button_FirmUpdateStart
        '
        Me.Button_FirmUpdateStart.Location = New System.Drawing.Point(184, 48)
        Me.Button_FirmUpdateStart.Name = "Button_FirmUpdateStart"
        Me.Button_FirmUpdateStart.Size = New System.Drawing.Size(60, 46)
        Me.Button_FirmUpdateStart.TabIndex = 63
        Me.Button_FirmUpdateStart.TabStop = False
        Me.Button_FirmUpdateStart.Text = "Firmware" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Update"
        Me.Button_FirmUpdateStart.UseVisualStyleBackColor = True
        '
        'Button_MotFileOpen
        '
        Me.Button_MotFileOpen.Location = New System.Drawing.Point(6, 14)
        Me.Button_MotFileOpen.Name = "Button_MotFileOpen"
        Me.Button_MotFileOpen.Size = New System.Drawing.Size(98, 28)
        Me.Button_MotFileOpen.TabIndex = 62
        Me.Button_MotFileOpen.TabStop = False
        Me.Button_MotFileOpen.Text = "Mot File Open"
        Me.Button_MotFileOpen.UseVisualStyleBackColor = True
        '
        'TextBox_MotFileName
        '
        Me.TextBox_MotFileName.AllowDrop = True
        Me.TextBox_MotFileName.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "MotFileName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_MotFileName.Location = New System.Drawing.Point(6, 49)
        Me.TextBox_MotFileName.Multiline = True
        Me.TextBox_MotFileName.Name = "TextBox_MotFileName"
        Me.TextBox_MotFileName.Size = New System.Drawing.Size(174, 45)
        Me.TextBox_MotFileName.TabIndex = 61
        Me.TextBox_MotFileName.TabStop = False
        Me.TextBox_MotFileName.Text = My.MySettings.Default.MotFileName
        '
        'TextBox_RspEAh
        '
        Me.TextBox_RspEAh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_RspEAh.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_RspEAh.Location = New System.Drawing.Point(532, 209)
        Me.TextBox_RspEAh.Multiline = True
        Me.TextBox_RspEAh.Name = "TextBox_RspEAh"
        Me.TextBox_RspEAh.ReadOnly = True
        Me.TextBox_RspEAh.Size = New System.Drawing.Size(74, 20)
        Me.TextBox_RspEAh.TabIndex = 134
        Me.TextBox_RspEAh.TabStop = False
        Me.TextBox_RspEAh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button_CmdEAh
        '
        Me.Button_CmdEAh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_CmdEAh.Location = New System.Drawing.Point(474, 205)
        Me.Button_CmdEAh.Name = "Button_CmdEAh"
        Me.Button_CmdEAh.Size = New System.Drawing.Size(52, 28)
        Me.Button_CmdEAh.TabIndex = 133
        Me.Button_CmdEAh.TabStop = False
        Me.Button_CmdEAh.Text = "P.Sum"
        Me.Button_CmdEAh.UseVisualStyleBackColor = True
        '
        'TextBox_Rsp02h
        '
        Me.TextBox_Rsp02h.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Rsp02h.Location = New System.Drawing.Point(26, 72)
        Me.TextBox_Rsp02h.Name = "TextBox_Rsp02h"
        Me.TextBox_Rsp02h.ReadOnly = True
        Me.TextBox_Rsp02h.Size = New System.Drawing.Size(28, 23)
        Me.TextBox_Rsp02h.TabIndex = 47
        Me.TextBox_Rsp02h.TabStop = False
        Me.TextBox_Rsp02h.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_StrTornenexAns
        '
        Me.TextBox_StrTornenexAns.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_StrTornenexAns.Location = New System.Drawing.Point(12, 311)
        Me.TextBox_StrTornenexAns.Name = "TextBox_StrTornenexAns"
        Me.TextBox_StrTornenexAns.ReadOnly = True
        Me.TextBox_StrTornenexAns.Size = New System.Drawing.Size(246, 18)
        Me.TextBox_StrTornenexAns.TabIndex = 138
        Me.TextBox_StrTornenexAns.TabStop = False
        '
        'TextBox_StrTornenexCmd
        '
        Me.TextBox_StrTornenexCmd.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_StrTornenexCmd.Location = New System.Drawing.Point(12, 294)
        Me.TextBox_StrTornenexCmd.Name = "TextBox_StrTornenexCmd"
        Me.TextBox_StrTornenexCmd.ReadOnly = True
        Me.TextBox_StrTornenexCmd.Size = New System.Drawing.Size(246, 18)
        Me.TextBox_StrTornenexCmd.TabIndex = 137
        Me.TextBox_StrTornenexCmd.TabStop = False
        '
        'Button_Open_FreeCmdDialog
        '
        Me.Button_Open_FreeCmdDialog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Open_FreeCmdDialog.Location = New System.Drawing.Point(366, 60)
        Me.Button_Open_FreeCmdDialog.Name = "Button_Open_FreeCmdDialog"
        Me.Button_Open_FreeCmdDialog.Size = New System.Drawing.Size(72, 42)
        Me.Button_Open_FreeCmdDialog.TabIndex = 139
        Me.Button_Open_FreeCmdDialog.TabStop = False
        Me.Button_Open_FreeCmdDialog.Text = "任意" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "コマンド発行"
        Me.Button_Open_FreeCmdDialog.UseVisualStyleBackColor = True
        '
        'Button_Open_ParameterDialog
        '
        Me.Button_Open_ParameterDialog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Open_ParameterDialog.Location = New System.Drawing.Point(366, 12)
        Me.Button_Open_ParameterDialog.Name = "Button_Open_ParameterDialog"
        Me.Button_Open_ParameterDialog.Size = New System.Drawing.Size(72, 42)
        Me.Button_Open_ParameterDialog.TabIndex = 140
        Me.Button_Open_ParameterDialog.TabStop = False
        Me.Button_Open_ParameterDialog.Text = "パラメータ"
        Me.Button_Open_ParameterDialog.UseVisualStyleBackColor = True
        '
        'Button_GetTornenexLog
        '
        Me.Button_GetTornenexLog.Location = New System.Drawing.Point(125, 268)
        Me.Button_GetTornenexLog.Name = "Button_GetTornenexLog"
        Me.Button_GetTornenexLog.Size = New System.Drawing.Size(64, 19)
        Me.Button_GetTornenexLog.TabIndex = 46
        Me.Button_GetTornenexLog.TabStop = False
        Me.Button_GetTornenexLog.Text = "LogCopy" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Clipboard"
        Me.Button_GetTornenexLog.UseVisualStyleBackColor = True
        Me.Button_GetTornenexLog.Visible = False
        '
        'Label_TornenexTimeOutCnt
        '
        Me.Label_TornenexTimeOutCnt.Location = New System.Drawing.Point(209, 328)
        Me.Label_TornenexTimeOutCnt.Name = "Label_TornenexTimeOutCnt"
        Me.Label_TornenexTimeOutCnt.Size = New System.Drawing.Size(50, 12)
        Me.Label_TornenexTimeOutCnt.TabIndex = 142
        Me.Label_TornenexTimeOutCnt.Text = "0"
        Me.Label_TornenexTimeOutCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label_TornenexSuccessCnt
        '
        Me.Label_TornenexSuccessCnt.Location = New System.Drawing.Point(153, 328)
        Me.Label_TornenexSuccessCnt.Name = "Label_TornenexSuccessCnt"
        Me.Label_TornenexSuccessCnt.Size = New System.Drawing.Size(50, 12)
        Me.Label_TornenexSuccessCnt.TabIndex = 143
        Me.Label_TornenexSuccessCnt.Text = "0"
        Me.Label_TornenexSuccessCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button_CloseDialog
        '
        Me.Button_CloseDialog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_CloseDialog.Location = New System.Drawing.Point(532, 12)
        Me.Button_CloseDialog.Name = "Button_CloseDialog"
        Me.Button_CloseDialog.Size = New System.Drawing.Size(80, 66)
        Me.Button_CloseDialog.TabIndex = 131
        Me.Button_CloseDialog.TabStop = False
        Me.Button_CloseDialog.Text = "メンテナンス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "モード" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "終了"
        Me.Button_CloseDialog.UseVisualStyleBackColor = True
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(12, 277)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(62, 12)
        Me.Label82.TabIndex = 145
        Me.Label82.Text = "通信Status"
        '
        'TextBox_COMM_STATE
        '
        Me.TextBox_COMM_STATE.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_COMM_STATE.Location = New System.Drawing.Point(80, 274)
        Me.TextBox_COMM_STATE.Multiline = True
        Me.TextBox_COMM_STATE.Name = "TextBox_COMM_STATE"
        Me.TextBox_COMM_STATE.ReadOnly = True
        Me.TextBox_COMM_STATE.Size = New System.Drawing.Size(19, 19)
        Me.TextBox_COMM_STATE.TabIndex = 147
        Me.TextBox_COMM_STATE.TabStop = False
        Me.TextBox_COMM_STATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox_COMM_STATE.WordWrap = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(99, 277)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(11, 12)
        Me.Label12.TabIndex = 146
        Me.Label12.Text = "h"
        '
        'Button_Cmd0Fh
        '
        Me.Button_Cmd0Fh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cmd0Fh.Location = New System.Drawing.Point(366, 203)
        Me.Button_Cmd0Fh.Name = "Button_Cmd0Fh"
        Me.Button_Cmd0Fh.Size = New System.Drawing.Size(98, 20)
        Me.Button_Cmd0Fh.TabIndex = 139
        Me.Button_Cmd0Fh.TabStop = False
        Me.Button_Cmd0Fh.Text = "P On Reset"
        Me.Button_Cmd0Fh.UseVisualStyleBackColor = True
        Me.Button_Cmd0Fh.Visible = False
        '
        'TextBox_RspDipSW
        '
        Me.TextBox_RspDipSW.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_RspDipSW.Location = New System.Drawing.Point(224, 20)
        Me.TextBox_RspDipSW.Multiline = True
        Me.TextBox_RspDipSW.Name = "TextBox_RspDipSW"
        Me.TextBox_RspDipSW.ReadOnly = True
        Me.TextBox_RspDipSW.Size = New System.Drawing.Size(40, 28)
        Me.TextBox_RspDipSW.TabIndex = 148
        Me.TextBox_RspDipSW.TabStop = False
        Me.TextBox_RspDipSW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox_RspDipSW.WordWrap = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(215, 6)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(63, 12)
        Me.Label83.TabIndex = 149
        Me.Label83.Text = "DipSwモニタ"
        '
        'TextBox_Rsp04h_2
        '
        Me.TextBox_Rsp04h_2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Rsp04h_2.Location = New System.Drawing.Point(12, 20)
        Me.TextBox_Rsp04h_2.Multiline = True
        Me.TextBox_Rsp04h_2.Name = "TextBox_Rsp04h_2"
        Me.TextBox_Rsp04h_2.ReadOnly = True
        Me.TextBox_Rsp04h_2.Size = New System.Drawing.Size(198, 28)
        Me.TextBox_Rsp04h_2.TabIndex = 174
        Me.TextBox_Rsp04h_2.TabStop = False
        Me.TextBox_Rsp04h_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox_Rsp04h_2.WordWrap = False
        '
        'Button_CloseApp
        '
        Me.Button_CloseApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_CloseApp.Location = New System.Drawing.Point(449, 12)
        Me.Button_CloseApp.Name = "Button_CloseApp"
        Me.Button_CloseApp.Size = New System.Drawing.Size(72, 42)
        Me.Button_CloseApp.TabIndex = 131
        Me.Button_CloseApp.TabStop = False
        Me.Button_CloseApp.Text = "アプリ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "強制終了"
        Me.Button_CloseApp.UseVisualStyleBackColor = True
        '
        'TextBox_Rsp48h
        '
        Me.TextBox_Rsp48h.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Rsp48h.Location = New System.Drawing.Point(176, 72)
        Me.TextBox_Rsp48h.Name = "TextBox_Rsp48h"
        Me.TextBox_Rsp48h.ReadOnly = True
        Me.TextBox_Rsp48h.Size = New System.Drawing.Size(28, 23)
        Me.TextBox_Rsp48h.TabIndex = 47
        Me.TextBox_Rsp48h.TabStop = False
        Me.TextBox_Rsp48h.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 12)
        Me.Label1.TabIndex = 145
        Me.Label1.Text = "機器Status"
        '
        'TextBox_Rsp47h
        '
        Me.TextBox_Rsp47h.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Rsp47h.Location = New System.Drawing.Point(221, 72)
        Me.TextBox_Rsp47h.Name = "TextBox_Rsp47h"
        Me.TextBox_Rsp47h.ReadOnly = True
        Me.TextBox_Rsp47h.Size = New System.Drawing.Size(28, 23)
        Me.TextBox_Rsp47h.TabIndex = 47
        Me.TextBox_Rsp47h.TabStop = False
        Me.TextBox_Rsp47h.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(214, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 12)
        Me.Label2.TabIndex = 145
        Me.Label2.Text = "SW設定"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(167, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 12)
        Me.Label3.TabIndex = 145
        Me.Label3.Text = "JP設定"
        '
        'TextBox_FpgaVer
        '
        Me.TextBox_FpgaVer.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_FpgaVer.Location = New System.Drawing.Point(112, 72)
        Me.TextBox_FpgaVer.Name = "TextBox_FpgaVer"
        Me.TextBox_FpgaVer.ReadOnly = True
        Me.TextBox_FpgaVer.Size = New System.Drawing.Size(48, 23)
        Me.TextBox_FpgaVer.TabIndex = 47
        Me.TextBox_FpgaVer.TabStop = False
        Me.TextBox_FpgaVer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(105, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 12)
        Me.Label4.TabIndex = 145
        Me.Label4.Text = "FPGA Ver"
        '
        'TextBox_SpdCtrl_Dir
        '
        Me.TextBox_SpdCtrl_Dir.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_SpdCtrl_Dir.Location = New System.Drawing.Point(5, 31)
        Me.TextBox_SpdCtrl_Dir.Multiline = True
        Me.TextBox_SpdCtrl_Dir.Name = "TextBox_SpdCtrl_Dir"
        Me.TextBox_SpdCtrl_Dir.ReadOnly = True
        Me.TextBox_SpdCtrl_Dir.Size = New System.Drawing.Size(21, 20)
        Me.TextBox_SpdCtrl_Dir.TabIndex = 134
        Me.TextBox_SpdCtrl_Dir.TabStop = False
        Me.TextBox_SpdCtrl_Dir.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_SpdCtrl_Range
        '
        Me.TextBox_SpdCtrl_Range.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_SpdCtrl_Range.Location = New System.Drawing.Point(30, 31)
        Me.TextBox_SpdCtrl_Range.Multiline = True
        Me.TextBox_SpdCtrl_Range.Name = "TextBox_SpdCtrl_Range"
        Me.TextBox_SpdCtrl_Range.ReadOnly = True
        Me.TextBox_SpdCtrl_Range.Size = New System.Drawing.Size(21, 20)
        Me.TextBox_SpdCtrl_Range.TabIndex = 134
        Me.TextBox_SpdCtrl_Range.TabStop = False
        Me.TextBox_SpdCtrl_Range.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(69, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 12)
        Me.Label5.TabIndex = 145
        Me.Label5.Text = "AD"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 12)
        Me.Label6.TabIndex = 145
        Me.Label6.Text = "DIR"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(29, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 12)
        Me.Label7.TabIndex = 145
        Me.Label7.Text = "SEL"
        '
        'TextBox_SpdCtrl_Cmd
        '
        Me.TextBox_SpdCtrl_Cmd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_SpdCtrl_Cmd.Location = New System.Drawing.Point(45, 57)
        Me.TextBox_SpdCtrl_Cmd.Multiline = True
        Me.TextBox_SpdCtrl_Cmd.Name = "TextBox_SpdCtrl_Cmd"
        Me.TextBox_SpdCtrl_Cmd.ReadOnly = True
        Me.TextBox_SpdCtrl_Cmd.Size = New System.Drawing.Size(62, 20)
        Me.TextBox_SpdCtrl_Cmd.TabIndex = 134
        Me.TextBox_SpdCtrl_Cmd.TabStop = False
        Me.TextBox_SpdCtrl_Cmd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_DriveStatus
        '
        Me.TextBox_DriveStatus.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_DriveStatus.Location = New System.Drawing.Point(9, 31)
        Me.TextBox_DriveStatus.Multiline = True
        Me.TextBox_DriveStatus.Name = "TextBox_DriveStatus"
        Me.TextBox_DriveStatus.ReadOnly = True
        Me.TextBox_DriveStatus.Size = New System.Drawing.Size(21, 20)
        Me.TextBox_DriveStatus.TabIndex = 47
        Me.TextBox_DriveStatus.TabStop = False
        Me.TextBox_DriveStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_DriveMode
        '
        Me.TextBox_DriveMode.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_DriveMode.Location = New System.Drawing.Point(36, 31)
        Me.TextBox_DriveMode.Multiline = True
        Me.TextBox_DriveMode.Name = "TextBox_DriveMode"
        Me.TextBox_DriveMode.ReadOnly = True
        Me.TextBox_DriveMode.Size = New System.Drawing.Size(21, 20)
        Me.TextBox_DriveMode.TabIndex = 47
        Me.TextBox_DriveMode.TabStop = False
        Me.TextBox_DriveMode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(31, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 12)
        Me.Label9.TabIndex = 145
        Me.Label9.Text = "mode"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 24)
        Me.Label10.TabIndex = 145
        Me.Label10.Text = "速度" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "指令"
        '
        'TextBox_SpdCtrl_FixAD
        '
        Me.TextBox_SpdCtrl_FixAD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_SpdCtrl_FixAD.Location = New System.Drawing.Point(57, 31)
        Me.TextBox_SpdCtrl_FixAD.Multiline = True
        Me.TextBox_SpdCtrl_FixAD.Name = "TextBox_SpdCtrl_FixAD"
        Me.TextBox_SpdCtrl_FixAD.ReadOnly = True
        Me.TextBox_SpdCtrl_FixAD.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_SpdCtrl_FixAD.TabIndex = 134
        Me.TextBox_SpdCtrl_FixAD.TabStop = False
        Me.TextBox_SpdCtrl_FixAD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox_SpdCtrl_FixAD)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TextBox_SpdCtrl_Cmd)
        Me.GroupBox1.Controls.Add(Me.TextBox_SpdCtrl_Dir)
        Me.GroupBox1.Controls.Add(Me.TextBox_SpdCtrl_Range)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 181)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(114, 82)
        Me.GroupBox1.TabIndex = 175
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "速度制御"
        '
        'TextBox_DriveSeqNo
        '
        Me.TextBox_DriveSeqNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_DriveSeqNo.Location = New System.Drawing.Point(63, 31)
        Me.TextBox_DriveSeqNo.Multiline = True
        Me.TextBox_DriveSeqNo.Name = "TextBox_DriveSeqNo"
        Me.TextBox_DriveSeqNo.ReadOnly = True
        Me.TextBox_DriveSeqNo.Size = New System.Drawing.Size(21, 20)
        Me.TextBox_DriveSeqNo.TabIndex = 47
        Me.TextBox_DriveSeqNo.TabStop = False
        Me.TextBox_DriveSeqNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(64, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 12)
        Me.Label11.TabIndex = 145
        Me.Label11.Text = "seq"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 17)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(25, 12)
        Me.Label13.TabIndex = 145
        Me.Label13.Text = "stat"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox_DriveStatus)
        Me.GroupBox2.Controls.Add(Me.TextBox_DriveSeqNo)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBox_DriveMode)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 115)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(92, 56)
        Me.GroupBox2.TabIndex = 176
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Drive状態"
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
        Me.Panel_DispSetupSW.Location = New System.Drawing.Point(125, 104)
        Me.Panel_DispSetupSW.Name = "Panel_DispSetupSW"
        Me.Panel_DispSetupSW.Size = New System.Drawing.Size(180, 62)
        Me.Panel_DispSetupSW.TabIndex = 177
        '
        'Label_DispSetupSW8
        '
        Me.Label_DispSetupSW8.AutoSize = True
        Me.Label_DispSetupSW8.Location = New System.Drawing.Point(93, 45)
        Me.Label_DispSetupSW8.Name = "Label_DispSetupSW8"
        Me.Label_DispSetupSW8.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW8.TabIndex = 145
        Me.Label_DispSetupSW8.Text = "SW8"
        '
        'Label_DispSetupSW7
        '
        Me.Label_DispSetupSW7.AutoSize = True
        Me.Label_DispSetupSW7.Location = New System.Drawing.Point(93, 31)
        Me.Label_DispSetupSW7.Name = "Label_DispSetupSW7"
        Me.Label_DispSetupSW7.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW7.TabIndex = 145
        Me.Label_DispSetupSW7.Text = "SW7"
        '
        'Label_DispSetupSW6
        '
        Me.Label_DispSetupSW6.AutoSize = True
        Me.Label_DispSetupSW6.Location = New System.Drawing.Point(93, 17)
        Me.Label_DispSetupSW6.Name = "Label_DispSetupSW6"
        Me.Label_DispSetupSW6.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW6.TabIndex = 145
        Me.Label_DispSetupSW6.Text = "SW6"
        '
        'Label_DispSetupSW5
        '
        Me.Label_DispSetupSW5.AutoSize = True
        Me.Label_DispSetupSW5.Location = New System.Drawing.Point(93, 3)
        Me.Label_DispSetupSW5.Name = "Label_DispSetupSW5"
        Me.Label_DispSetupSW5.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW5.TabIndex = 145
        Me.Label_DispSetupSW5.Text = "SW5"
        '
        'Label_DispSetupSW4
        '
        Me.Label_DispSetupSW4.AutoSize = True
        Me.Label_DispSetupSW4.Location = New System.Drawing.Point(3, 45)
        Me.Label_DispSetupSW4.Name = "Label_DispSetupSW4"
        Me.Label_DispSetupSW4.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW4.TabIndex = 145
        Me.Label_DispSetupSW4.Text = "SW4"
        '
        'Label_DispSetupSW3
        '
        Me.Label_DispSetupSW3.AutoSize = True
        Me.Label_DispSetupSW3.Location = New System.Drawing.Point(3, 31)
        Me.Label_DispSetupSW3.Name = "Label_DispSetupSW3"
        Me.Label_DispSetupSW3.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW3.TabIndex = 145
        Me.Label_DispSetupSW3.Text = "SW3"
        '
        'Label_DispSetupSW2
        '
        Me.Label_DispSetupSW2.AutoSize = True
        Me.Label_DispSetupSW2.Location = New System.Drawing.Point(3, 17)
        Me.Label_DispSetupSW2.Name = "Label_DispSetupSW2"
        Me.Label_DispSetupSW2.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW2.TabIndex = 145
        Me.Label_DispSetupSW2.Text = "SW2"
        '
        'Label_DispSetupSW1
        '
        Me.Label_DispSetupSW1.AutoSize = True
        Me.Label_DispSetupSW1.Location = New System.Drawing.Point(3, 3)
        Me.Label_DispSetupSW1.Name = "Label_DispSetupSW1"
        Me.Label_DispSetupSW1.Size = New System.Drawing.Size(27, 12)
        Me.Label_DispSetupSW1.TabIndex = 145
        Me.Label_DispSetupSW1.Text = "SW1"
        '
        'Button_Cmd85h
        '
        Me.Button_Cmd85h.Location = New System.Drawing.Point(125, 176)
        Me.Button_Cmd85h.Name = "Button_Cmd85h"
        Me.Button_Cmd85h.Size = New System.Drawing.Size(56, 24)
        Me.Button_Cmd85h.TabIndex = 129
        Me.Button_Cmd85h.TabStop = False
        Me.Button_Cmd85h.Text = "Pulse幅"
        Me.Button_Cmd85h.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(224, 181)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 145
        Me.Label8.Text = "%"
        '
        'TextBox_Cmd85h
        '
        Me.TextBox_Cmd85h.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Cmd85h.Location = New System.Drawing.Point(187, 178)
        Me.TextBox_Cmd85h.Name = "TextBox_Cmd85h"
        Me.TextBox_Cmd85h.Size = New System.Drawing.Size(36, 20)
        Me.TextBox_Cmd85h.TabIndex = 47
        Me.TextBox_Cmd85h.TabStop = False
        Me.TextBox_Cmd85h.Text = "50"
        Me.TextBox_Cmd85h.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_ProgressInfo
        '
        Me.Label_ProgressInfo.AutoSize = True
        Me.Label_ProgressInfo.Location = New System.Drawing.Point(10, 5)
        Me.Label_ProgressInfo.Name = "Label_ProgressInfo"
        Me.Label_ProgressInfo.Size = New System.Drawing.Size(50, 12)
        Me.Label_ProgressInfo.TabIndex = 145
        Me.Label_ProgressInfo.Text = "Progress"
        '
        'Button_Cmd86h
        '
        Me.Button_Cmd86h.Location = New System.Drawing.Point(125, 220)
        Me.Button_Cmd86h.Name = "Button_Cmd86h"
        Me.Button_Cmd86h.Size = New System.Drawing.Size(56, 24)
        Me.Button_Cmd86h.TabIndex = 129
        Me.Button_Cmd86h.TabStop = False
        Me.Button_Cmd86h.Text = "OP機能"
        Me.Button_Cmd86h.UseVisualStyleBackColor = True
        '
        'TextBox_Cmd86h
        '
        Me.TextBox_Cmd86h.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Cmd86h.Location = New System.Drawing.Point(187, 212)
        Me.TextBox_Cmd86h.Name = "TextBox_Cmd86h"
        Me.TextBox_Cmd86h.Size = New System.Drawing.Size(28, 20)
        Me.TextBox_Cmd86h.TabIndex = 47
        Me.TextBox_Cmd86h.TabStop = False
        Me.TextBox_Cmd86h.Text = "0"
        Me.TextBox_Cmd86h.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_Cmd86h_2
        '
        Me.TextBox_Cmd86h_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Cmd86h_2.Location = New System.Drawing.Point(187, 232)
        Me.TextBox_Cmd86h_2.Name = "TextBox_Cmd86h_2"
        Me.TextBox_Cmd86h_2.Size = New System.Drawing.Size(68, 20)
        Me.TextBox_Cmd86h_2.TabIndex = 47
        Me.TextBox_Cmd86h_2.TabStop = False
        Me.TextBox_Cmd86h_2.Text = "0"
        Me.TextBox_Cmd86h_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(221, 217)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 11)
        Me.Label14.TabIndex = 145
        Me.Label14.Text = "(0～15)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(182, 254)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 11)
        Me.Label15.TabIndex = 145
        Me.Label15.Text = "(0～16,777,215)"
        '
        'TextBox_OpCounter
        '
        Me.TextBox_OpCounter.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OpCounter.Location = New System.Drawing.Point(272, 183)
        Me.TextBox_OpCounter.Multiline = True
        Me.TextBox_OpCounter.Name = "TextBox_OpCounter"
        Me.TextBox_OpCounter.ReadOnly = True
        Me.TextBox_OpCounter.Size = New System.Drawing.Size(78, 20)
        Me.TextBox_OpCounter.TabIndex = 134
        Me.TextBox_OpCounter.TabStop = False
        Me.TextBox_OpCounter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(270, 170)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 11)
        Me.Label16.TabIndex = 145
        Me.Label16.Text = "OPカウンタ"
        '
        'TextBox_TimDriveBusy
        '
        Me.TextBox_TimDriveBusy.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_TimDriveBusy.Location = New System.Drawing.Point(272, 220)
        Me.TextBox_TimDriveBusy.Multiline = True
        Me.TextBox_TimDriveBusy.Name = "TextBox_TimDriveBusy"
        Me.TextBox_TimDriveBusy.ReadOnly = True
        Me.TextBox_TimDriveBusy.Size = New System.Drawing.Size(78, 20)
        Me.TextBox_TimDriveBusy.TabIndex = 134
        Me.TextBox_TimDriveBusy.TabStop = False
        Me.TextBox_TimDriveBusy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_TimDriveDwn
        '
        Me.TextBox_TimDriveDwn.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_TimDriveDwn.Location = New System.Drawing.Point(272, 292)
        Me.TextBox_TimDriveDwn.Multiline = True
        Me.TextBox_TimDriveDwn.Name = "TextBox_TimDriveDwn"
        Me.TextBox_TimDriveDwn.ReadOnly = True
        Me.TextBox_TimDriveDwn.Size = New System.Drawing.Size(78, 20)
        Me.TextBox_TimDriveDwn.TabIndex = 134
        Me.TextBox_TimDriveDwn.TabStop = False
        Me.TextBox_TimDriveDwn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_TimDriveAcc
        '
        Me.TextBox_TimDriveAcc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_TimDriveAcc.Location = New System.Drawing.Point(272, 256)
        Me.TextBox_TimDriveAcc.Multiline = True
        Me.TextBox_TimDriveAcc.Name = "TextBox_TimDriveAcc"
        Me.TextBox_TimDriveAcc.ReadOnly = True
        Me.TextBox_TimDriveAcc.Size = New System.Drawing.Size(78, 20)
        Me.TextBox_TimDriveAcc.TabIndex = 134
        Me.TextBox_TimDriveAcc.TabStop = False
        Me.TextBox_TimDriveAcc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(270, 207)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(52, 11)
        Me.Label17.TabIndex = 145
        Me.Label17.Text = "Busy [ms]"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(270, 243)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 11)
        Me.Label18.TabIndex = 145
        Me.Label18.Text = "Acc [ms]"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(270, 279)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(49, 11)
        Me.Label19.TabIndex = 145
        Me.Label19.Text = "Dwn [ms]"
        '
        'Label_FhArrived
        '
        Me.Label_FhArrived.AutoSize = True
        Me.Label_FhArrived.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_FhArrived.Location = New System.Drawing.Point(270, 329)
        Me.Label_FhArrived.Name = "Label_FhArrived"
        Me.Label_FhArrived.Size = New System.Drawing.Size(16, 11)
        Me.Label_FhArrived.TabIndex = 145
        Me.Label_FhArrived.Text = "★"
        '
        'Label_Spnt_Passed
        '
        Me.Label_Spnt_Passed.AutoSize = True
        Me.Label_Spnt_Passed.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Spnt_Passed.Location = New System.Drawing.Point(270, 314)
        Me.Label_Spnt_Passed.Name = "Label_Spnt_Passed"
        Me.Label_Spnt_Passed.Size = New System.Drawing.Size(16, 11)
        Me.Label_Spnt_Passed.TabIndex = 145
        Me.Label_Spnt_Passed.Text = "★"
        '
        'TornenexOperatingDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 341)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button_Cmd85h)
        Me.Controls.Add(Me.TextBox_Cmd85h)
        Me.Controls.Add(Me.Button_Cmd86h)
        Me.Controls.Add(Me.Button_Open_FreeCmdDialog)
        Me.Controls.Add(Me.TextBox_Cmd86h_2)
        Me.Controls.Add(Me.TextBox_Cmd86h)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox_Rsp04h_2)
        Me.Controls.Add(Me.TextBox_RspDipSW)
        Me.Controls.Add(Me.Label83)
        Me.Controls.Add(Me.Button_GetTornenexLog)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label_ProgressInfo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label82)
        Me.Controls.Add(Me.TextBox_FpgaVer)
        Me.Controls.Add(Me.TextBox_Rsp48h)
        Me.Controls.Add(Me.TextBox_Rsp47h)
        Me.Controls.Add(Me.TextBox_Rsp02h)
        Me.Controls.Add(Me.TextBox_COMM_STATE)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Button_Open_ParameterDialog)
        Me.Controls.Add(Me.Button_Cmd0Fh)
        Me.Controls.Add(Me.TextBox_StrTornenexAns)
        Me.Controls.Add(Me.TextBox_StrTornenexCmd)
        Me.Controls.Add(Me.Button_CmdEAh)
        Me.Controls.Add(Me.TextBox_TimDriveAcc)
        Me.Controls.Add(Me.TextBox_TimDriveDwn)
        Me.Controls.Add(Me.TextBox_TimDriveBusy)
        Me.Controls.Add(Me.TextBox_OpCounter)
        Me.Controls.Add(Me.TextBox_RspEAh)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Button_CloseApp)
        Me.Controls.Add(Me.Button_CloseDialog)
        Me.Controls.Add(Me.Button_Cmd01h)
        Me.Controls.Add(Me.TextBox_Rsp05h)
        Me.Controls.Add(Me.Button_Cmd05h)
        Me.Controls.Add(Me.TextBox_Rsp04h)
        Me.Controls.Add(Me.Button_Cmd04h)
        Me.Controls.Add(Me.Panel_DispSetupSW)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label_TornenexTimeOutCnt)
        Me.Controls.Add(Me.Label_TornenexSuccessCnt)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label_Spnt_Passed)
        Me.Controls.Add(Me.Label_FhArrived)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TornenexOperatingDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TornenexOperatingDialog"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel_DispSetupSW.ResumeLayout(False)
        Me.Panel_DispSetupSW.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_Rsp05h As TextBox
    Friend WithEvents Button_Cmd05h As Button
    Friend WithEvents TextBox_Rsp04h As TextBox
    Friend WithEvents Button_Cmd04h As Button
    Friend WithEvents Button_Cmd01h As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Button_CreateNewSum As Button
    Friend WithEvents TextBox_MotObjSum As TextBox
    Friend WithEvents Button_FirmUpdateStart As Button
    Friend WithEvents Button_MotFileOpen As Button
    Friend WithEvents TextBox_MotFileName As TextBox
    Friend WithEvents TextBox_RspEAh As TextBox
    Friend WithEvents Button_CmdEAh As Button
    Friend WithEvents TextBox_Rsp02h As TextBox
    Friend WithEvents TextBox_StrTornenexAns As TextBox
    Friend WithEvents TextBox_StrTornenexCmd As TextBox
    Friend WithEvents Button_Open_FreeCmdDialog As Button
    Friend WithEvents Button_Open_ParameterDialog As Button
    Friend WithEvents Button_GetTornenexLog As Button
    Friend WithEvents Label_TornenexTimeOutCnt As Label
    Friend WithEvents Label_TornenexSuccessCnt As Label
    Friend WithEvents Button_CloseDialog As Button
    Friend WithEvents Label82 As Label
    Friend WithEvents TextBox_COMM_STATE As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Button_Cmd0Fh As Button
    Friend WithEvents TextBox_RspDipSW As TextBox
    Friend WithEvents Label83 As Label
    Friend WithEvents TextBox_Rsp04h_2 As TextBox
    Friend WithEvents Button_CloseApp As Button
    Friend WithEvents TextBox_Rsp48h As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox_Rsp47h As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox_FpgaVer As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox_SpdCtrl_Dir As TextBox
    Friend WithEvents TextBox_SpdCtrl_Range As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox_SpdCtrl_Cmd As TextBox
    Friend WithEvents TextBox_DriveStatus As TextBox
    Friend WithEvents TextBox_DriveMode As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox_SpdCtrl_FixAD As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBox_DriveSeqNo As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Panel_DispSetupSW As Panel
    Friend WithEvents Label_DispSetupSW4 As Label
    Friend WithEvents Label_DispSetupSW3 As Label
    Friend WithEvents Label_DispSetupSW2 As Label
    Friend WithEvents Label_DispSetupSW1 As Label
    Friend WithEvents Label_DispSetupSW8 As Label
    Friend WithEvents Label_DispSetupSW7 As Label
    Friend WithEvents Label_DispSetupSW6 As Label
    Friend WithEvents Label_DispSetupSW5 As Label
    Friend WithEvents Button_Cmd85h As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox_Cmd85h As TextBox
    Friend WithEvents Label_ProgressInfo As Label
    Friend WithEvents Button_Cmd86h As Button
    Friend WithEvents TextBox_Cmd86h As TextBox
    Friend WithEvents TextBox_Cmd86h_2 As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents TextBox_OpCounter As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents TextBox_TimDriveBusy As TextBox
    Friend WithEvents TextBox_TimDriveDwn As TextBox
    Friend WithEvents TextBox_TimDriveAcc As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label_FhArrived As Label
    Friend WithEvents Label_Spnt_Passed As Label
End Class
