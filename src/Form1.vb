' Declares the shared state of the main form, which its other members read and write: serial link
' settings with command and response buffers, flags marking communication and timer work in
' progress, step constants for a timer-driven sequence, a firmware image buffer with its offset,
' address limit and sum, log limits, parameter tables, and arrays of controls for the M and D
' devices. Nothing here runs on its own. Each field starts at its type's default (0 or Nothing)
' until another member sets it. Several flags are Integer rather than Boolean, so assigning True
' stores -1 and False stores 0.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------
    ' 定数
    '------------------------------------------------------------------------------------
    Private Const MY_TARGET As String = "C1650"        'せっかくなら同じコードで対応できるようにしておく
    ''' <summary>
    ''' Unlike the MY_TARGET constant, the target name and title are variables, so they can be set
    ''' at run time; both are Nothing until assigned.
    ''' </summary>
    Private TargetName As String
    Private MyAppTitle As String

    '画面サイズ
    Private Const ME_WIDTH = 720
    ''' <summary>
    ''' The minimum and maximum width both equal ME_WIDTH at 720, so any clamp between them admits
    ''' only 720.
    ''' </summary>
    Private Const ME_WIDTH_MIN = 720
    Private Const ME_WIDTH_MAX = 720
    Private Const ME_HEIGHT = 540
    ''' <summary>
    ''' The height limits likewise both equal ME_HEIGHT at 540, leaving a single allowed size of 720
    ''' by 540.
    ''' </summary>
    Private Const ME_HEIGHT_MAX = 540
    Private Const ME_HEIGHT_MIN = 540
    ''' <summary>
    ''' 300 is one tenth of TORNENEX_TIMEOUT (3000), so a wait of that length spans about ten
    ''' intervals if both are counted in the same unit.
    ''' </summary>
    Private Const TIMER_INTERVAL = 300

    'ポーリングモード設定
    Private f_PollingMode As Integer        'True:ポーリングモード

    ''' <summary>
    ''' This flag is held as Integer, so a Boolean True assigned here reads back as -1; a test
    ''' against 1 would miss it, while a test against True or 0 works.
    ''' </summary>
    Private f_com_work As Integer           'True:通信中
    Private f_timer_work As Integer         'True:タイマーワーク中

    '通信バッファ
    Private CmdBuff() As Byte
    ''' <summary>
    ''' The command and response buffers are declared without a size and stay Nothing until a ReDim
    ''' or assignment gives them storage; indexing either one earlier throws.
    ''' </summary>
    Private RspBuff() As Byte

    ''' <summary>
    ''' As a Byte, the address is limited to 0 to 255.
    ''' </summary>
    Private TornenexAdr As Byte
    Private TornenexBaudRate As Integer
    Private f_HalfDuplex As Integer

    ''' <summary>
    ''' This rate is kept apart from TornenexBaudRate, so each link can use its own rate.
    ''' </summary>
    Private MelCommBaudRate As Integer

    'Serial関連
    Private Const STR_SerialErrTitle As String = "シリアル通信エラー"
    Private Const STR_ComOpenErr As String = "COMが見つかりません"

    Private CommPortName As String

    ' C1650接続
    Private C1650_ParaData() As Integer
    ''' <summary>
    ''' The latest position, speed and cycle values are Integer, each limited to the signed 32-bit
    ''' range.
    ''' </summary>
    Private C1650_NowPos As Integer
    Private C1650_NowSpd As Integer
    Private C1650_NowCycle As Integer

    Private Const STR_NOW_FIRMUPDATE_MODE As String = "ファームUpdateモード"

    '言語

    Private f_work_protocol As Integer

    '状態遷移関連
    Private timer_work_error_cnt As Integer
    Private f_timer_work_end As Integer
    ''' <summary>
    ''' The step numbers are not contiguous: 0 to 3, then 10, then 250, 255 and 256, so advancing
    ''' the step means assigning the next constant explicitly rather than adding 1. Because 256
    ''' exceeds the Byte range, the variable holding the current step must be at least
    ''' Integer-sized.
    ''' </summary>
    Private Const TIMER_SEQ_RESET As Integer = 0
    Private Const TIMER_SEQ_CHK_CONNECT_C1650 As Integer = 1
    Private Const TIMER_SEQ_MC_M32_M47_OFF As Integer = 2
    Private Const TIMER_SEQ_MC_M47_ON As Integer = 3
    Private Const TIMER_SEQ_MC_PARA_ALL_WRITE As Integer = 10
    Private Const TIMER_SEQ_MC_SET_MON As Integer = 250
    Private Const TIMER_SEQ_MC_ALL_READ As Integer = 255
    Private Const TIMER_SEQ_MC_RUN As Integer = 256

    ''' <summary>
    ''' LogStr is Nothing until assigned; appending to it with &amp; still works, since VB treats
    ''' Nothing as an empty string in concatenation.
    ''' </summary>
    Private LogStr As String

    'デバックメッセージ出力
    Private DebOutData As Byte

    'BINバッファ
    Private BinData() As Byte
    ''' <summary>
    ''' The offset into the image is a UInt32, matching the 32-bit MAX_BIN_DATA bound.
    ''' </summary>
    Private BinData_ofs_adr As UInt32
    Private MotLines() As String
    ''' <summary>
    ''' The address limit is a UInt64, wider than the UInt32 offset, so comparing the two widens the
    ''' offset.
    ''' </summary>
    Private typeS_adr_max As UInt64
    ''' <summary>
    ''' A UInt32 sum is wide enough for a plain byte sum over a full buffer: 1,048,576 bytes of 255
    ''' each give 267,386,880, well under 4,294,967,295.
    ''' </summary>
    Private BinDataSum As UInt32
    ''' <summary>
    ''' 1024 * 1024 * 1 is 1,048,576 bytes, the size bound for the image buffer.
    ''' </summary>
    Private Const MAX_BIN_DATA As UInt32 = (1024 * 1024 * 1)

    'フラッシュ書き込み動作設定
    '値を増やすと書き込み失敗する。

    Private Const STR_NOW_UPDATE As String = "書き換え中"
    Private Const STR_FAILED_UPDATE As String = "アップデートを失敗しました"

    ''' <summary>
    ''' This dialog field is not WithEvents, so its events can be hooked only with AddHandler, not
    ''' with Handles clauses.
    ''' </summary>
    Private freecmd_dialog As FreeCmdDialog

    ' メソッドの外で定義すると、参照できるようになる。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses, and assigning a
    ''' new object to such a field moves the attachment to that object.
    ''' </summary>
    Friend WithEvents Button_StartDriveCw As System.Windows.Forms.Button
    Friend WithEvents Label_DriveRate_Unit As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MovTime As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_AccTime As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_MaxSpd As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TextBox_IoParaPulse1 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TextBox_IoParaSpeedH1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaPulse4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaPulse3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaPulse2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaSpeedL As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaJogSpeed As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaSpeedH4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaSpeedH3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaSpeedH2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_IoParaRate As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label_IoParaRate As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Button_EepSave As System.Windows.Forms.Button
    Friend WithEvents Button_reboot As System.Windows.Forms.Button
    Friend WithEvents Button_BUSY_LED As System.Windows.Forms.Button
    Friend WithEvents Button_RUN_LED As System.Windows.Forms.Button
    Friend WithEvents Button_IN_STOP_LED As System.Windows.Forms.Button
    Friend WithEvents Button_IN_HOME_LED As System.Windows.Forms.Button
    Friend WithEvents Button_IN_OP_LED As System.Windows.Forms.Button
    Friend WithEvents Button_IN_M2_LED As System.Windows.Forms.Button
    Friend WithEvents Button_IN_M1_LED As System.Windows.Forms.Button
    Friend WithEvents Button_IN_M0_LED As System.Windows.Forms.Button
    Friend WithEvents Button_IN_START_LED As System.Windows.Forms.Button
    Friend WithEvents Panel_McErrorCode As System.Windows.Forms.Panel
    Friend WithEvents Button_TestReadWordW As System.Windows.Forms.Button
    Friend WithEvents Panel_IO As System.Windows.Forms.Panel
    Friend WithEvents Panel_DispSetupSW As System.Windows.Forms.Panel
    Friend WithEvents Label_DispSetupSW8 As System.Windows.Forms.Label
    Friend WithEvents Button_reboot2 As System.Windows.Forms.Button
    Friend WithEvents TextBox_OpCounter As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_M32 As System.Windows.Forms.CheckBox
    Friend WithEvents Button_EepSave2 As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button_DriveEStop As System.Windows.Forms.Button
    Friend WithEvents Button_ExtIn_Idx1 As System.Windows.Forms.Button
    Friend WithEvents Button_ExtIn_Rtn As System.Windows.Forms.Button
    Friend WithEvents Button_ExtIn_Idx4 As System.Windows.Forms.Button
    Friend WithEvents Button_ExtIn_Idx3 As System.Windows.Forms.Button
    Friend WithEvents Button_ExtIn_Idx2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox_M31 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The BackgroundWorker fields are WithEvents too, so their DoWork, ProgressChanged and
    ''' RunWorkerCompleted events can use Handles clauses. Only DoWork runs off the UI thread, so
    ''' control updates belong in the other two events.
    ''' </summary>
    Friend WithEvents BackgroundWorker_Rdy_WrDevice As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button_ExtIn_Cw As System.Windows.Forms.Button
    Friend WithEvents Button_ExtIn_Ccw As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Button_IoParaWriteCsvFile As System.Windows.Forms.Button
    Friend WithEvents Button_IoParaReadCsvFile As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button_DriveEStop2 As System.Windows.Forms.Button
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker_create_DriveInfo As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Like freecmd_dialog, this dialog is not WithEvents, and it is Nothing until created.
    ''' </summary>
    Private tornenex_dialog As TornenexOperatingDialog

    '--------------------------------------------------------------------------------
    '通信メッセージ定数、変数
    Private Const TORNENEX_TIMEOUT As Long = 3000L
    ''' <summary>
    ''' The answer state is an Integer flag like the others. The timeout beside it is a Long, so it
    ''' compares with Long elapsed counts without conversion.
    ''' </summary>
    Private f_TornenexAnsState As Integer
    Private f_disp_packet_disable As Integer        'True:通信メッセージ表示しない
    Private f_log_packet_disable As Integer         'True:通信メッセージログ出力しない
    '--------------------------------------------------------------------------------

    'タスク管理変数
    Private LogLines() As String

    'ログファイルの作成の最大数
    Private LogIdx As Integer
    Private LogRecordSize As Integer
    ''' <summary>
    ''' These are the bounds for the log size: a request of 30 falls below the minimum of 100, and
    ''' one of 80000 falls above the maximum of 50000.
    ''' </summary>
    Private Const LOG_LIMIT_MAX = 50000
    Private Const LOG_LIMIT_MIN = 100

    'パラメータ設定
    Private DriveParaSize As Integer
    ''' <summary>
    ''' The ParameterInformation table has no declared size and is Nothing until it is filled.
    ''' </summary>
    Private C1650ParaInfo() As ParameterInformation

    '--------------------------------------------------------------------------------
    'パラメータつまみDialog用
    Private servo_para_dlg As ParameterDialog
    Private f_rw_servopara As Integer           '0x82
    '--------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------
    Private DeviceM() As Integer                    'M0-M37(0=OFF, 1=ON)

    ''' <summary>
    ''' These control arrays are declared without bounds and are Nothing until built, so no element
    ''' can be touched before then. They are separate from the designer's named controls above.
    ''' </summary>
    Private Button_DeviceM() As Button
    Private CheckBox_DeviceM() As CheckBox
    Private Label_DeviceM() As Label

    Private TextBox_HexStr_RdOnly_DeviceD() As TextBox
    Private Label_DeviceD10() As Label

    ''' <summary>
    ''' Both the array and each Stopwatch slot in it start as Nothing, so every element must be
    ''' created before Start or Elapsed is used on it.
    ''' </summary>
    Private OnTimer_DeviceM() As Stopwatch
    '--------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------
    'TestMode周り
    Private CmdData_DeviceM() As Integer

    ''' <summary>
    ''' These TextBox and Label fields are neither WithEvents nor in the designer list, so they are
    ''' Nothing until code creates or assigns them, and their events need AddHandler.
    ''' </summary>
    Private TextBox_McCmdData_Pulse As TextBox
    Private TextBox_McCmdData_HSpeed As TextBox
    Private TextBox_McCmdData_LSpeed As TextBox
    Private TextBox_McCmdData_Rate As TextBox
    Private TextBox_McCmdData_MinPulse As TextBox
    Private TextBox_McCmdData_WaitTime As TextBox
    Private TextBox_McCmdData_DriveTime As TextBox
    Private TextBox_McCmdData_RepeatCnt As TextBox

    Private TextBox_McParameter_Pulse1 As TextBox
    Private TextBox_McParameter_Pulse2 As TextBox
    Private TextBox_McParameter_Pulse3 As TextBox
    Private TextBox_McParameter_Pulse4 As TextBox
    Private TextBox_McParameter_HSpeed1 As TextBox
    Private TextBox_McParameter_HSpeed2 As TextBox
    Private TextBox_McParameter_HSpeed3 As TextBox
    Private TextBox_McParameter_HSpeed4 As TextBox
    Private TextBox_McParameter_JogSpeed As TextBox
    Private TextBox_McParameter_LSpeed As TextBox
    Private TextBox_McParameter_Rate As TextBox

    Private Label_McCmdData_Pulse As Label
    Private Label_McCmdData_HSpeed As Label
    Private Label_McCmdData_LSpeed As Label
    Private Label_McCmdData_Rate As Label
    Private Label_McCmdData_MinPulse As Label
    Private Label_McCmdData_WaitTime As Label
    Private Label_McCmdData_DriveTime As Label
    Private Label_McCmdData_RepeatCnt As Label

    Private Label_McParameter_Pulse1 As Label
    Private Label_McParameter_Pulse2 As Label
    Private Label_McParameter_Pulse3 As Label
    Private Label_McParameter_Pulse4 As Label
    Private Label_McParameter_HSpeed1 As Label
    Private Label_McParameter_HSpeed2 As Label
    Private Label_McParameter_HSpeed3 As Label
    Private Label_McParameter_HSpeed4 As Label
    Private Label_McParameter_JogSpeed As Label
    Private Label_McParameter_LSpeed As Label
    Private Label_McParameter_Rate As Label
    ''' <summary>
    ''' This flag is an Integer like f_com_work. The success, timeout and receive counters that
    ''' follow are Integer and top out at 2,147,483,647.
    ''' </summary>
    Private f_McRcvEnd As Integer
    Private McSuccessCnt As Integer
    Private McTimeoutCnt As Integer
    Private McRcvCnt As Integer
    ''' <summary>
    ''' As a UInt16, the command size ranges from 0 to 65535; a negative value cannot be stored
    ''' here.
    ''' </summary>
    Private MelComm_CmdSize As UInt16

    'SetupSW関連
    Private SW_Info(,) As String
    ''' <summary>
    ''' SetupSW and DispSW_Language are plain Integers that start at 0 until set.
    ''' </summary>
    Private SetupSW As Integer
    Private DispSW_Language As Integer
    Private req_update_C1650_ParaNo As Integer
    '--------------------------------------------------------------------------------

End Class
