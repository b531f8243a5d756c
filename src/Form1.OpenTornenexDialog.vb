' Opens the AE-LINK maintenance dialog, or brings it forward if it is already open. A new dialog
' is owned by this form and placed at an offset from it. Its caption and command text boxes are
' filled from this form's stored strings. Its buttons are wired to this form's click handlers, and
' it is then shown modally. On close, the dialog's Closed event calls Close_TornenexDialog.
Imports System.ComponentModel
Partial Class Form1
    Inherits System.Windows.Forms.Form

    '
    '   AE-LINKプログラムボックス
    '


    Private Sub Open_TornenexDialog()
        ' A nonzero flag means a dialog from an earlier call is still open, so no second instance
        ' is created.
        If (flg_open_tornenex_dlg <> 0) Then
            'ダイアログは表示中であれば、前面に表示する。
            If (tornenex_dialog.Focus() = False) Then
                tornenex_dialog.Focus()
            End If
            Return
        End If
        ' The flag is set before the dialog is built, and nothing in this method clears it.
        flg_open_tornenex_dlg = 1

        'ダイアログのインスタンス生成
        tornenex_dialog = New TornenexOperatingDialog()
        tornenex_dialog.Owner = Me '親ウィンドウの設定
        tornenex_dialog.StartPosition = FormStartPosition.CenterParent
        ' Manual overrides the CenterParent setting above, so the Location below decides
        ' placement. For example, a form at (100, 50) puts the dialog at (124, 122).
        tornenex_dialog.StartPosition = FormStartPosition.Manual
        tornenex_dialog.Location = New Point(Me.Location.X + 24, Me.Location.Y + 72)

        tornenex_dialog.Text = "メンテナンスモード （AE-LINKプロトコル）"
        tornenex_dialog.Label_ProgressInfo.Text = ""
        tornenex_dialog.TextBox_Cmd85h.Text = str_cmd85
        tornenex_dialog.TextBox_Cmd86h.Text = str_cmd86
        tornenex_dialog.TextBox_Cmd86h_2.Text = str_cmd86_2

        AddHandler tornenex_dialog.Closed, _
                                                         Sub(sender As Object, e As EventArgs)
                                                             Close_TornenexDialog()
                                                         End Sub

        AddHandler tornenex_dialog.Button_CloseApp.Click, _
                                                         Sub(sender As Object, e As EventArgs)
                                                             Button_CloseApp_Click()
                                                         End Sub

        AddHandler tornenex_dialog.Button_Cmd01h.Click, AddressOf Button_Cmd01h_Click
        AddHandler tornenex_dialog.Button_Cmd04h.Click, AddressOf Button_Cmd04h_Click
        AddHandler tornenex_dialog.Button_Cmd05h.Click, AddressOf Button_Cmd05h_Click
        AddHandler tornenex_dialog.Button_Cmd0Fh.Click, AddressOf Button_Cmd0Fh_Click
        AddHandler tornenex_dialog.Button_Cmd85h.Click, AddressOf Button_Cmd85h_Click
        AddHandler tornenex_dialog.Button_Cmd86h.Click, AddressOf Button_Cmd86h_Click
        AddHandler tornenex_dialog.Button_CmdEAh.Click, AddressOf Button_CmdEAh_Click
        AddHandler tornenex_dialog.Button_FirmUpdateStart.Click, AddressOf Button_FirmUpdateStart_Click
        ' Both buttons share one handler.
        AddHandler tornenex_dialog.Button_CreateNewSum.Click, AddressOf Button_FirmUpdateStart_Click
        AddHandler tornenex_dialog.Button_Open_FreeCmdDialog.Click, AddressOf Button_Open_FreeCmdDialog_Click
        AddHandler tornenex_dialog.Button_Open_ParameterDialog.Click, AddressOf Button_Open_ParameterDialog_Click
        AddHandler tornenex_dialog.Button_GetTornenexLog.Click, AddressOf Button_GetTornenexLog_Click

        ' This runs before ShowDialog, because ShowDialog blocks this method until the dialog
        ' closes.
        disp_tornenex_dialog_SetupSW(0)

        tornenex_dialog.ActiveControl = tornenex_dialog.Button_CloseDialog   '初期フォーカスの設定
        tornenex_dialog.ShowDialog()

    End Sub
End Class
