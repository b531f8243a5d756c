' Turns user input and files into device commands and parameter writes, and works out a
' motion-profile preview for display. A free-command dialog feeds comma-separated text from any of
' its ten boxes into one handler, which packs the fields into bytes in CmdBuff and starts
' BackgroundWorker1. The CSV export and import move eleven parameters between
' C1650_ParaData/C1650ParaInfo, the parameter text boxes and a Shift_JIS file. A second background
' worker turns the drive fields into peak speed, ramp time and move time and posts them through
' Invoke. Each path that starts communication first asks change_com_working() and stops when it
' returns 0.
Imports System.ComponentModel
Imports System.Text
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Private Sub TextBox_OneShotCmd_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)

        ' Only Enter acts. The sender is whichever of the ten dialog text boxes the key went to,
        ' so one handler serves them all.
        If e.KeyCode = Keys.Enter Then

            ' 任意コマンド発行
            Try
                Dim vals() As String
                Dim datas() As Byte
                Dim i, base_pos As Integer
                Dim data_size, min_index As Byte
                Dim int_data As Integer
                ' Uppercasing makes the "&H" and "Bn(" prefix checks case-insensitive, so
                ' "b2(300)" and "&h1f" are accepted. The first two fields become the two header
                ' bytes and every later field is one argument.
                vals = sender.Text.Trim().ToUpper().Split(",")
                ' A line needs at least a two-field header. More than 253 fields is refused with
                ' nothing sent.
                If vals.Length > 253 Then Return
                If vals.Length < 2 Then Return
                ' The byte scratch array has 257 entries, indices 0 to 256. Arguments are packed
                ' from index 2 onward, after the two header bytes.
                ReDim datas(256)
                ' The implicit string-to-Byte conversion accepts decimal or "&H" hex. A value
                ' outside 0–255, or text that isn't a number, throws and ends up in the empty
                ' Catch.
                datas(0) = vals(0)
                datas(1) = vals(1)
                ' base_pos is the next free index in datas. min_index counts the argument bytes
                ' written so far, which later sets the command length.
                base_pos = 2
                min_index = 0
                For i = 2 To vals.Length - 1
                    vals(i) = vals(i).Trim()
                    If vals(i).StartsWith("&H") Then
                        '--------------------------------------
                        ' 16進表記の場合
                        '--------------------------------------
                        data_size = 1
                        ' VB string-to-Integer conversion understands the "&H" prefix. A hex field
                        ' is always stored as one byte, so "&H1234" keeps only its low byte 34.
                        int_data = CType(vals(i), Integer)
                    ElseIf vals(i).StartsWith("B4(") Then
                        '--------------------------------------
                        ' biglend 4byte 表記の場合
                        '--------------------------------------
                        data_size = 4
                        ' These replaces strip the wrapper and any inner spaces, so "B4( 100 )"
                        ' becomes "100". Because ")" is removed everywhere, text after the bracket
                        ' is kept as part of the number.
                        vals(i) = vals(i).Replace("B4(", "")
                        vals(i) = vals(i).Replace(")", "")
                        vals(i) = vals(i).Replace(" ", "")
                        int_data = CType(vals(i), Integer)
                    ElseIf vals(i).StartsWith("B3(") Then
                        '--------------------------------------
                        ' biglend 3byte 表記の場合
                        '--------------------------------------
                        data_size = 3
                        vals(i) = vals(i).Replace("B3(", "")
                        vals(i) = vals(i).Replace(")", "")
                        vals(i) = vals(i).Replace(" ", "")
                        int_data = CType(vals(i), Integer)
                    ElseIf vals(i).StartsWith("B2(") Then
                        '--------------------------------------
                        ' biglend 2byte 表記の場合
                        '--------------------------------------
                        data_size = 2
                        vals(i) = vals(i).Replace("B2(", "")
                        vals(i) = vals(i).Replace(")", "")
                        vals(i) = vals(i).Replace(" ", "")
                        int_data = CType(vals(i), Integer)
                    ElseIf vals(i).StartsWith("B1(") Then
                        '--------------------------------------
                        ' biglend 1byte 表記の場合
                        '--------------------------------------
                        data_size = 1
                        vals(i) = vals(i).Replace("B1(", "")
                        vals(i) = vals(i).Replace(")", "")
                        vals(i) = vals(i).Replace(" ", "")
                        int_data = CType(vals(i), Integer)
                    Else
                        '--------------------------------------
                        ' 表記なし（10進数）の場合
                        '--------------------------------------
                        int_data = Convert.ToInt32(vals(i))
                        ' A bare decimal gets the smallest width of 1, 2 or 4 bytes whose signed
                        ' range holds it. For example, 100 takes 1 byte, 200 and -200 take 2
                        ' bytes, and 40000 takes 4 bytes. No bare decimal is ever given 3 bytes.
                        If int_data < 0 Then
                            If int_data < -32768 Then
                                data_size = 4
                            ElseIf int_data < -128 Then
                                data_size = 2
                            Else
                                data_size = 1
                            End If
                        Else
                            If int_data > 32767 Then
                                data_size = 4
                            ElseIf int_data > 127 Then
                                data_size = 2
                            Else
                                data_size = 1
                            End If
                        End If
                    End If

                    ' 引数文字列をバイナリ化
                    Dim word_bytes() As Byte = BitConverter.GetBytes(int_data)

                    ' GetBytes follows the machine's byte order, low byte first on little-endian
                    ' hosts. The low data_size bytes are copied in that order, so 300 (2C 01 00
                    ' 00) sent as B2 gives 2C,01, and as B3 gives 2C,01,00.
                    Select Case data_size
                        Case 4
                            ' 4byte 表記の場合
                            datas(base_pos) = word_bytes(0)
                            datas(base_pos + 1) = word_bytes(1)
                            datas(base_pos + 2) = word_bytes(2)
                            datas(base_pos + 3) = word_bytes(3)
                        Case 3
                            ' 3byte 表記の場合
                            datas(base_pos) = word_bytes(0)
                            datas(base_pos + 1) = word_bytes(1)
                            datas(base_pos + 2) = word_bytes(2)
                        Case 2
                            ' 2byte 表記の場合
                            datas(base_pos) = word_bytes(0)
                            datas(base_pos + 1) = word_bytes(1)
                        Case 1
                            ' 1byte 表記の場合
                            datas(base_pos) = word_bytes(0)
                    End Select
                    ' Both counters advance by the width just written. This keeps the next
                    ' argument contiguous and keeps min_index equal to the total argument byte
                    ' count.
                    base_pos = base_pos + data_size
                    min_index = min_index + data_size
                Next

                ' Parsing is finished before this gate, so input that fails to parse never reaches
                ' change_com_working().
                If change_com_working() = 0 Then
                    Return
                End If

                ' CmdBuff(0) holds the length. The loop copies the header and arguments to
                ' CmdBuff(1) and onward. For "1,2,300", min_index is 2 and CmdBuff(0) is 6, so
                ' indices 1–4 receive 1,2,2C,01, and index 5 is not written here.
                CmdBuff(0) = min_index + 4
                For i = 1 To CmdBuff(0) - 2
                    CmdBuff(i) = datas(i - 1)
                Next

                ' The response length is cleared before the worker starts, so any reply seen
                ' afterwards belongs to this command.
                RspBuff(0) = 0
                ProgressBar1.Visible = True
                ProgressBar1.Value = 0
                ' Any exception in the handler, including a parse failure or a worker that is
                ' still busy, is swallowed by the empty Catch. In that case nothing is shown to
                ' the user.
                BackgroundWorker1.RunWorkerAsync()

            Catch ex As Exception
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Writes one "Bn(value)" argument into CmdBuff at cmd_ofs, low byte first, and returns how
    ''' many bytes it wrote. The caller can add that count to its offset to place the next argument.
    ''' </summary>
    Private Function relocation_TornenexCmdData_from_Bn(str As String,
                                                      cmd_ofs As Byte) As SByte
        Try
            Dim word_data As Integer
            Dim word_bytes() As Byte
            Dim data_size As SByte

            ' Unlike the dialog handler, these prefix checks are case-sensitive and have no
            ' bare-decimal or hex form.
            If str.StartsWith("B4(") Then
                '--------------------------------------
                ' dec 表記の場合
                '--------------------------------------
                data_size = 4
                str = str.Replace("B4(", "")
                str = str.Replace(")", "")
                str = str.Replace(" ", "")
                word_data = CType(str, Integer)
            ElseIf str.StartsWith("B3(") Then
                '--------------------------------------
                ' dec 表記の場合
                '--------------------------------------
                data_size = 3
                str = str.Replace("B3(", "")
                str = str.Replace(")", "")
                str = str.Replace(" ", "")
                word_data = CType(str, Integer)
            ElseIf str.StartsWith("B2(") Then
                '--------------------------------------
                ' dec 表記の場合
                '--------------------------------------
                data_size = 2
                str = str.Replace("B2(", "")
                str = str.Replace(")", "")
                str = str.Replace(" ", "")
                word_data = CType(str, Integer)
            ElseIf str.StartsWith("B1(") Then
                '--------------------------------------
                ' dec 表記の場合
                '--------------------------------------
                data_size = 1
                str = str.Replace("B1(", "")
                str = str.Replace(")", "")
                str = str.Replace(" ", "")
                word_data = CType(str, Integer)
            Else
                ' For text without a Bn prefix, data_size keeps its default 0. No byte is written
                ' and the function returns 0.
                word_data = 0
            End If

            word_bytes = BitConverter.GetBytes(word_data)

            Select Case data_size
                Case 4
                    CmdBuff(cmd_ofs) = word_bytes(0)
                    CmdBuff(cmd_ofs + 1) = word_bytes(1)
                    CmdBuff(cmd_ofs + 2) = word_bytes(2)
                    CmdBuff(cmd_ofs + 3) = word_bytes(3)
                Case 3
                    CmdBuff(cmd_ofs) = word_bytes(0)
                    CmdBuff(cmd_ofs + 1) = word_bytes(1)
                    CmdBuff(cmd_ofs + 2) = word_bytes(2)
                Case 2
                    CmdBuff(cmd_ofs) = word_bytes(0)
                    CmdBuff(cmd_ofs + 1) = word_bytes(1)
                Case 1
                    CmdBuff(cmd_ofs) = word_bytes(0)
            End Select

            ' On a conversion failure or an index past the end of CmdBuff, the function returns -1
            ' instead. Callers can tell failure (-1) apart from "not a Bn field" (0).
            Return data_size
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Private Sub Label_TornenexTimeOutCnt_MouseUp(sender As Object, e As MouseEventArgs) Handles Label_McTimeOutCnt.MouseUp
        ' A right-click resets the timeout counter and its label together, so the label never
        ' shows a stale count.
        If e.Button = MouseButtons.Right Then
            TornenexTimeoutCnt = 0
            Label_McTimeOutCnt.Text = 0
        End If
    End Sub

    Private Sub Label_TornenexSuccessCnt_MouseUp(sender As Object, e As MouseEventArgs) Handles Label_McSuccessCnt.MouseUp
        ' A right-click resets the success counter and its label together, in the same way as the
        ' timeout counter.
        If e.Button = MouseButtons.Right Then
            TornenexSuccessCnt = 0
            Label_McSuccessCnt.Text = 0
        End If
    End Sub

    Private Sub Button_Open_FreeCmdDialog_Click(sender As Object, e As EventArgs)
        ' flg_open_freecmd_dlg allows only one dialog instance. A second click brings the existing
        ' one forward instead of creating another.
        If flg_open_freecmd_dlg Then

            ' フォームが生成されている場合

            ' フォームをアクティブにする
            Dim ret = freecmd_dialog.Focus()

            ' アクティブにできなかった場合（フォームが最小化されている）
            If ret = False Then

                ' フォームを通常サイズに戻す
                freecmd_dialog.WindowState = FormWindowState.Normal

            End If

        Else

            ' フォームが生成されていない場合
            flg_open_freecmd_dlg = 1

            ' フォームを生成
            freecmd_dialog = New FreeCmdDialog()
            ' Setting Owner keeps the dialog above the main form.
            freecmd_dialog.Owner = Me
            freecmd_dialog.Text = "任意コマンド発行"
            freecmd_dialog.StartPosition = FormStartPosition.CenterScreen
            ' The Closed handler clears the flag, so the next click builds a new dialog instead of
            ' referring to the closed one.
            AddHandler freecmd_dialog.Closed, Sub()
                                                  freecmd_dialog_close()
                                              End Sub
            ' All ten boxes are wired to the same handler, which reads the text through sender.
            AddHandler freecmd_dialog.TextBox_OneShotCmd.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd2.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd3.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd4.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd5.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd6.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd7.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd8.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd9.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            AddHandler freecmd_dialog.TextBox_OneShotCmd10.PreviewKeyDown, AddressOf TextBox_OneShotCmd_PreviewKeyDown
            freecmd_dialog.Show()
        End If
    End Sub


    Private Sub freecmd_dialog_close()
        flg_open_freecmd_dlg = 0
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The I/O and restart-data panels appear only while the first or second tab is selected,
        ' and are hidden for every other tab.
        If TabControl1.SelectedIndex = TabControl1.TabPages.IndexOf(TabPage1) Then
            Panel_IO.Visible = True
            Panel_SelectReStartData.Visible = True
        ElseIf TabControl1.SelectedIndex = TabControl1.TabPages.IndexOf(TabPage2) Then
            Panel_IO.Visible = True
            Panel_SelectReStartData.Visible = True
        Else
            Panel_IO.Visible = False
            Panel_SelectReStartData.Visible = False
        End If
        ' Every tab change, whichever tab is chosen, sets the timer sequence to the read-all step.
        timer_seq_no = TIMER_SEQ_MC_ALL_READ
    End Sub

    Private Sub Button_IoParaWriteCsvFile_Click(sender As Object, e As EventArgs) Handles Button_IoParaWriteCsvFile.Click

        Try
            Dim csvfilename As String

            ' ファイル保存ダイアログを表示する
            Dim sfd As New SaveFileDialog()
            ' SelLanguage 0 picks the Japanese file name and filter. Any other value picks the
            ' English ones.
            If SelLanguage = 0 Then
                sfd.FileName = "C1650パラメータデータ.csv"
                sfd.Filter =
                    "C1650パラメータデータ(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
            Else
                sfd.FileName = "C1650Parameter.csv"
                sfd.Filter =
                    "C1650Parameter(*.csv)|*.csv|all files(*.*)|*.*"
            End If
            sfd.OverwritePrompt = True
            If sfd.ShowDialog() = DialogResult.OK Then
                csvfilename = sfd.FileName
            Else
                ' Cancelling the dialog leaves without writing anything.
                Exit Sub
            End If

            ' The array has thirteen lines. Two header lines beginning with an apostrophe are
            ' followed by eleven rows for the positions TIMER_SEQ_MC_PARA_ALL_WRITE through that
            ' value plus 10.
            Dim msg(12) As String
            msg(0) = "'"
            msg(1) = "'Pr番号,パラメータ名,データ"
            Dim msg_index As Integer = 2
            For pos As Integer = TIMER_SEQ_MC_PARA_ALL_WRITE To TIMER_SEQ_MC_PARA_ALL_WRITE + 10
                ' Each row reads "Pr<position>,<name>,<value>". This is the three-field layout the
                ' import handler parses back.
                msg(msg_index) = "Pr" & pos.ToString
                msg(msg_index) &= ","
                msg(msg_index) &= C1650ParaInfo(pos).Name
                msg(msg_index) &= ","
                msg(msg_index) &= C1650_ParaData(pos).ToString
                msg_index += 1
            Next

            ' WriteAllLines replaces any existing file. OverwritePrompt has already asked the user
            ' before that happens.
            File.WriteAllLines(csvfilename, msg, System.Text.Encoding.GetEncoding("shift_jis"))

        Catch ex As Exception

            ' I/O or encoding failures are shown in a message box instead of ending the program.
            MessageBox.Show(Me, ex.Message, "エラー")

        End Try

    End Sub

    Private Sub Button_IoParaReadCsvFile_Click(sender As Object, e As EventArgs) Handles Button_IoParaReadCsvFile.Click
        Try
            ' ファイル選択ダイアログを表示する
            Dim ofd As New OpenFileDialog()
            If SelLanguage = 0 Then
                ofd.Filter = "C1650パラメータデータ(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
            Else
                ofd.Filter = "C1650Parameter(*.csv)|*.csv|all files(*.*)|*.*"
            End If
            Dim csvfile As String
            If ofd.ShowDialog() = DialogResult.OK Then
                csvfile = ofd.FileName
            Else
                Exit Sub
            End If

            Const W_ENCODE As String = "shift_jis"
            Const W_FILE_SHARE As FileShare = FileShare.ReadWrite

            ' FileShare.ReadWrite lets the file be read while another program has it open for
            ' writing.
            Dim fs As New FileStream(csvfile, FileMode.Open, FileAccess.Read, W_FILE_SHARE)
            Dim hEnc As Encoding = Encoding.GetEncoding(W_ENCODE)
            Dim r As New StreamReader(fs, hEnc)
            Dim csvdata(0) As String
            Dim j As Integer = 0
            Dim str_data_array(10) As String
            Dim flg_pr_csvdata(10) As Integer
            Dim flg_pr_changed(10) As Integer

            ' ファイルを1行ずつ読み込む
            While r.Peek() > -1
                ' The array grows by one slot per line read. For an empty file, csvdata stays a
                ' single Nothing entry and the parsing loop below never runs.
                ReDim Preserve csvdata(j)
                csvdata(j) = r.ReadLine()
                j += 1
            End While
            r.Close()


            Dim c1650_param_count As Integer = 0

            'pr読み出し
            For line = 1 To csvdata.Length - 1
                ' In VB, a Nothing string compares equal to "", so missing lines are skipped as
                ' well.
                If (csvdata(line) <> "") Then
                    If (csvdata(line).Substring(0, 1) = "P" AndAlso csvdata(line).Substring(0, 2) = "Pr") Then
                        ' Dropping the "Pr" prefix leaves "number,name,value". A row is used only
                        ' when it splits into exactly three fields, so a name that contains a
                        ' comma drops the row.
                        Dim values() As String = csvdata(line).Substring(2).Split(",")

                        If values.Length = 3 Then
                            ' 文字列をUINT8に変換
                            Dim c1650_param_no As Byte = Convert.ToByte(values(0))

                            ' pr範囲10～20
                            If c1650_param_no >= TIMER_SEQ_MC_PARA_ALL_WRITE And c1650_param_no <= TIMER_SEQ_MC_PARA_ALL_WRITE + 10 Then
                                ' The Pr number is turned into a slot 0–10 by subtracting the same
                                ' base the export used. If a number appears twice, the later row's
                                ' value wins.
                                c1650_param_no = c1650_param_no - TIMER_SEQ_MC_PARA_ALL_WRITE
                                str_data_array(c1650_param_no) = values(2)
                                c1650_param_count += 1
                                flg_pr_csvdata(c1650_param_no) = 1
                            End If
                        End If
                    End If
                End If
            Next


            ' A file with no usable Pr rows changes nothing.
            If c1650_param_count = 0 Then
                Exit Sub
            End If

            Dim c1650_param_count_all As Integer = 0

            'パラメータ上限、下限チェック
            If (flg_pr_csvdata(0) <> 0) Then
                If chk_PosData(str_data_array(0)) = True Then
                    'pr0
                    TextBox_IoParaPulse1.Text = str_data_array(0)
                    flg_pr_changed(0) = 1
                    c1650_param_count_all += 1
                End If
            End If

            If flg_pr_csvdata(1) <> 0 Then
                If chk_SpdData(str_data_array(1)) = True Then
                    'pr1
                    TextBox_IoParaSpeedH1.Text = str_data_array(1)
                    flg_pr_changed(1) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(2) <> 0 Then
                If chk_PosData(str_data_array(2)) = True Then
                    'pr2
                    TextBox_IoParaPulse2.Text = str_data_array(2)
                    flg_pr_changed(2) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(3) <> 0 Then
                If chk_SpdData(str_data_array(3)) = True Then
                    'pr3
                    TextBox_IoParaSpeedH2.Text = str_data_array(3)
                    flg_pr_changed(3) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(4) <> 0 Then
                If chk_PosData(str_data_array(4)) = True Then
                    'pr4
                    TextBox_IoParaPulse3.Text = str_data_array(4)
                    flg_pr_changed(4) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(5) <> 0 Then
                If chk_SpdData(str_data_array(5)) = True Then
                    'pr5
                    TextBox_IoParaSpeedH3.Text = str_data_array(5)
                    flg_pr_changed(5) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(6) <> 0 Then
                If chk_PosData(str_data_array(6)) = True Then
                    'pr6
                    TextBox_IoParaPulse4.Text = str_data_array(6)
                    flg_pr_changed(6) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(7) <> 0 Then
                If chk_SpdData(str_data_array(7)) = True Then
                    'pr7
                    TextBox_IoParaSpeedH4.Text = str_data_array(7)
                    flg_pr_changed(7) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(8) <> 0 Then
                If chk_SpdData(str_data_array(8)) = True Then
                    'pr8
                    TextBox_IoParaJogSpeed.Text = str_data_array(8)
                    flg_pr_changed(8) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(9) <> 0 Then
                If chk_SpdData(str_data_array(9)) = True Then
                    'pr9
                    TextBox_IoParaSpeedL.Text = str_data_array(9)
                    flg_pr_changed(9) = 1
                    c1650_param_count_all += 1
                End If
            End If
            If flg_pr_csvdata(10) <> 0 Then
                If chk_RateData(str_data_array(10)) = True Then
                    'pr10
                    TextBox_IoParaRate.Text = str_data_array(10)
                    flg_pr_changed(10) = 1
                    c1650_param_count_all += 1
                End If
            End If

            ' The device write starts only if at least one value was accepted.
            If c1650_param_count_all = 0 Then
                Exit Sub
            End If


            ' The accepted values stay in the text boxes even when this gate returns 0 and no
            ' write starts.
            If change_com_working() = 0 Then
                Exit Sub
            End If

            ProgressBar1.Visible = True

            ' The write is started after the text boxes have been updated.
            start_WriteWordDevice_IoPara_Parameter()


        Catch ex As Exception

            MessageBox.Show(Me, ex.Message, "エラー")

        End Try

    End Sub

    ''' <summary>
    ''' These one-line setters are the targets the drive-info worker passes to Invoke, so the
    ''' controls are updated on the UI thread.
    ''' </summary>
    Private Sub disp_TextBox_MaxSpd(str As String)
        TextBox_MaxSpd.Text = str
    End Sub

    Private Sub disp_TextBox_AccTime(str As String)
        TextBox_AccTime.Text = str
    End Sub

    Private Sub disp_TextBox_MovTime(str As String)
        TextBox_MovTime.Text = str
    End Sub

    Private Sub disp_TextBox_AccPls(str As String)
        TextBox_AccPls.Text = str
    End Sub

    Private Sub disp_Label_InfoTriangle(str As String)
        Label_InfoTriangle.Text = str
    End Sub

    Private Sub BackgroundWorker_create_DriveInfo_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_create_DriveInfo.DoWork
        Try
            ' An empty or non-decimal field throws. The empty Catch then leaves the previous
            ' results on screen.
            Dim dataPulse As Integer = Convert.ToInt32(TextBox_DrivePulse.Text, 10)
            Dim dataSpeedH As Integer = Convert.ToInt32(TextBox_DriveSpeedH.Text, 10)
            Dim dataSpeedL As Integer = Convert.ToInt32(TextBox_DriveSpeedL.Text, 10)
            Dim dataRate As Integer = Convert.ToInt32(TextBox_DriveRate.Text, 10)
            Dim DeviceM_trapezoidcalc As Integer = DeviceM(42)
            Dim maxspeed, acctime, movetime As Double
            Dim pulseResolution As Integer

            ' A speed or rate of zero or less clears all five outputs, which also keeps the
            ' divisions below from using a zero or negative divisor.
            If dataSpeedH <= 0 Or dataSpeedL <= 0 Or dataRate <= 0 Then
                'drive speedに正常な値が入力されていない場合
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_MaxSpd), "")
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_AccTime), "")
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_MovTime), "")
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_AccPls), "")
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_Label_InfoTriangle), "")
                Exit Sub
            End If

            ' A move of zero pulses shows 0 for peak speed, ramp time and move time, and leaves
            ' the ramp-pulse field and the label blank.
            If dataPulse = 0 Then
                'driveのパルス数が0の場合
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_MaxSpd), "0")
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_AccTime), "0")
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_MovTime), "0")
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_AccPls), "")
                Me.Invoke(New Delegate_DispStringData(AddressOf disp_Label_InfoTriangle), "")
                Exit Sub
            End If


            'C1650のdrive動作の下記コマンドでfix duty with MAXSPDを指定している場合の計算
            '・JIGPB03
            'Drive,move,JOG動作は0=fix duty with MAXSPD
            'driveのパルス数の符号は常に正として扱う（移動パルス数である事）
            If dataPulse < 0 Then dataPulse = -dataPulse

            ' A nonzero DeviceM(42) picks the larger pulseResolution, which scales dataAccRate.
            If DeviceM_trapezoidcalc Then
                pulseResolution = 40000
            Else
                pulseResolution = 1000
            End If

            ' dataAccRate is the speed change per unit of time. For example, with pulseResolution
            ' 1000 and dataRate 100 it comes to 10000.
            Dim dataAccRate As Decimal = pulseResolution * 1000 / dataRate
            Dim dataDeltaSpeed, dataAccPulse, dataAccDecPulse As Decimal

            Dim flagTrapezoid As Integer

            ' Only bits &H4 and &H8 of SetupSW choose the profile below. A negative value is
            ' forced to 0, which selects the plain case.
            flagTrapezoid = SetupSW

            If flagTrapezoid < 0 Then
                flagTrapezoid = 0
            End If

            Dim dispStr_maxspeed As String = ""
            Dim dispStr_acctime As String = ""
            Dim dispStr_movetime As String = ""
            Dim dispStr_AccPls As String = ""
            Dim dispStr_InfoTriangle As String = ""

            If dataSpeedH > dataSpeedL Then
                ' Despite its name, dataDeltaSpeed is the time of one ramp. dataAccPulse is the
                ' pulse count of both ramps, and dataAccDecPulse is the count of one. With H=5000,
                ' L=1000 and a rate of 10000, the ramp time is 0.4, both ramps take 2400 pulses,
                ' and one ramp takes 1200.
                dataDeltaSpeed = (dataSpeedH - dataSpeedL) / dataAccRate
                dataAccPulse = (dataSpeedH + dataSpeedL) * dataDeltaSpeed
                dataAccDecPulse = dataAccPulse / 2

                Select Case flagTrapezoid And &HC
                    Case 0
                        ' A trapezoid needs more pulses than both ramps use. In the example, 10000
                        ' pulses give a move time of 0.8 + 7600/5000 = 2.32.
                        If dataPulse > dataAccPulse Then
                            '台形駆動の場合
                            dispStr_InfoTriangle = "＜台形駆動＞"
                            maxspeed = dataSpeedH
                            acctime = dataDeltaSpeed
                            movetime = acctime * 2 + (dataPulse - dataAccPulse) / dataSpeedH
                        Else
                            '三角駆動の場合
                            dispStr_InfoTriangle = "＜三角駆動＞"
                            ' In the triangle case the peak speed solves v² = L² + rate × pulses.
                            ' For 2000 pulses in the example, v ≈ 4582.6, the ramp time is ≈ 0.358
                            ' and the move time ≈ 0.717.
                            maxspeed = Math.Sqrt(dataPulse * dataAccRate + dataSpeedL * dataSpeedL)
                            acctime = (maxspeed - dataSpeedL) / dataAccRate
                            movetime = acctime * 2
                        End If

                    Case &H8
                        ' In this mode a trapezoid needs more than three single ramps, which is
                        ' 3600 pulses in the example.
                        If dataPulse > dataAccDecPulse * 3 Then
                            '台形駆動の場合
                            dispStr_InfoTriangle = "＜台形駆動＞"
                            maxspeed = dataSpeedH
                            acctime = dataDeltaSpeed
                            movetime = (dataPulse - dataAccPulse) / dataSpeedH + acctime * 2
                        Else
                            '三角駆動の場合
                            dispStr_InfoTriangle = "＜三角駆動＞"
                            ' The short move spends two thirds of its pulses on the ramps and one
                            ' third at peak speed. That third's time, pulses/3 divided by the peak
                            ' speed, is added to the two ramp times.
                            maxspeed = Math.Sqrt(dataPulse / 3 * 2 * dataAccRate + dataSpeedL * dataSpeedL)
                            acctime = (maxspeed - dataSpeedL) / dataAccRate
                            movetime = acctime * 2 + (dataPulse / 3) / maxspeed
                        End If

                    Case &H4
                        ' This mode doubles both the ramp pulses and the ramp time, so the
                        ' trapezoid threshold in the example becomes 4800 pulses.
                        dataAccPulse = 2 * dataAccPulse
                        dataAccDecPulse *= 2

                        If dataPulse > dataAccPulse Then
                            '台形駆動の場合
                            dispStr_InfoTriangle = "＜台形駆動＞"
                            maxspeed = dataSpeedH
                            acctime = dataDeltaSpeed * 2
                            movetime = acctime * 2 + (dataPulse - dataAccPulse) / dataSpeedH

                            dispStr_maxspeed = maxspeed.ToString("F1")
                            dispStr_acctime = acctime.ToString("F6")
                            dispStr_movetime = movetime.ToString("F6")
                            ' Exit Select falls through to the common formatting below. That code
                            ' writes the same strings again and adds the doubled single-ramp pulse
                            ' count.
                            Exit Select
                        Else
                            '三角駆動の場合
                            dispStr_InfoTriangle = "＜三角駆動＞"
                            ' In this mode a short move shows no speed or times, only the ramp
                            ' pulse count and the label. It then returns without reaching the
                            ' common output.
                            dispStr_maxspeed = ""
                            dispStr_acctime = ""
                            dispStr_movetime = ""
                            dispStr_AccPls = dataAccDecPulse.ToString("F1")
                            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_MaxSpd), dispStr_maxspeed)
                            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_AccTime), dispStr_acctime)
                            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_MovTime), dispStr_movetime)
                            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_AccPls), dispStr_AccPls)
                            Me.Invoke(New Delegate_DispStringData(AddressOf disp_Label_InfoTriangle), dispStr_InfoTriangle)
                            Exit Sub
                        End If

                    Case &HC
                        ' Ramp pulses double in this mode, so a trapezoid needs more than twice
                        ' dataAccPulse; dataAccPulse itself doubles together with the ramp time
                        ' only on the trapezoid branch.
                        dataAccDecPulse *= 2

                        If dataPulse > dataAccPulse * 2 Then
                            '台形駆動の場合
                            dispStr_InfoTriangle = "＜台形駆動＞"
                            dataDeltaSpeed = 2 * dataDeltaSpeed
                            dataAccPulse = 2 * dataAccPulse
                            maxspeed = dataSpeedH
                            acctime = dataDeltaSpeed
                            movetime = acctime * 2 + (dataPulse - dataAccPulse) / dataSpeedH
                        Else
                            '三角駆動の場合
                            dispStr_InfoTriangle = "＜三角駆動＞"
                            ' In the triangle case half the pulses feed the rate term, and the
                            ' ramp time uses half the rate, so each ramp is slower than in the
                            ' plain case.
                            maxspeed = Math.Sqrt(dataPulse / 2 * dataAccRate + dataSpeedL * dataSpeedL)
                            acctime = (maxspeed - dataSpeedL) / (dataAccRate / 2)
                            movetime = acctime * 2
                        End If

                End Select

            Else
                '低速動作の場合
                dataDeltaSpeed = 0
                dataAccPulse = 0
                dataAccDecPulse = 0

                maxspeed = dataSpeedL
                acctime = 0
                movetime = dataPulse / dataSpeedL

                dispStr_InfoTriangle = "＜低速動作＞"
            End If

            ' Speeds and pulse counts are shown with one decimal place and times with six.
            dispStr_maxspeed = maxspeed.ToString("F1")
            dispStr_acctime = acctime.ToString("F6")
            dispStr_movetime = movetime.ToString("F6")
            dispStr_AccPls = dataAccDecPulse.ToString("F1")

            ' The results are marshalled to the UI thread one control at a time, in the same order
            ' as in the early exits.
            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_MaxSpd), dispStr_maxspeed)
            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_AccTime), dispStr_acctime)
            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_MovTime), dispStr_movetime)
            Me.Invoke(New Delegate_DispStringData(AddressOf disp_TextBox_AccPls), dispStr_AccPls)
            Me.Invoke(New Delegate_DispStringData(AddressOf disp_Label_InfoTriangle), dispStr_InfoTriangle)

        Catch ex As Exception

        End Try

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The Finally makes sure the base form is disposed even if disposing the designer's
            ' component container throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
