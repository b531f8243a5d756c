Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label_PortName As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker_RdWrServoPara As System.ComponentModel.BackgroundWorker
    Friend WithEvents TextBox_NowSpd As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundWorker_LogCreate As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker_TornenexOnlineUpdate As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button_FirmUpdateCancel As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents TextBox_NowPos As TextBox
    Friend WithEvents Button_GetInfo As Button
    Friend WithEvents Label_McSuccessCnt As Label
    Friend WithEvents Label_McTimeOutCnt As Label
    Friend WithEvents Button_ChangeTestMode As Button
    Friend WithEvents BackgroundWorker_MC_Type4_4CFrame As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button_TestReadBitM As Button
    Friend WithEvents Button_TestReadWordD As Button
    Friend WithEvents Button_Clr_McErrorCode As Button
    Friend WithEvents TextBox_McErrorCode As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox_DriveRate As TextBox
    Friend WithEvents TextBox_DriveSpeedL As TextBox
    Friend WithEvents TextBox_DriveSpeedH As TextBox
    Friend WithEvents TextBox_DrivePulse As TextBox
    Friend WithEvents Button_StartDriveReversePulse As Button
    Friend WithEvents Button_StartDrivePulse As Button
    Friend WithEvents Button_DriveStop As Button
    Friend WithEvents Button_StartDriveHome As Button
    Friend WithEvents Button_StartDriveCcw As Button

End Class
