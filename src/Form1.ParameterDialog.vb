' Manages the parameter window: moving its values to and from the connected device through Form1's
' command buffers, saving and loading them as CSV, and switching label captions between languages
' at runtime. Opening the window builds a one-column grid with a row per parameter, connects its
' buttons to handlers here, and immediately starts a read. Read and write requests set
' f_rw_servopara and start BackgroundWorker_RdWrServoPara. Its DoWork fills CmdBuff, runs
' BackgroundWorker1 and polls until it finishes, then passes each 4-byte value from RspBuff to
' Disp_DrivePara on the UI thread. flg_open_servo_parameter_dlg is the shared gate: it is set on
' open, cleared on close, and checked before any transfer or grid update, while the completion
' handler releases f_com_work and f_task_bkgrwk and reports any error text.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Keeps a single dialog instance while flg_open_servo_parameter_dlg is nonzero. Otherwise it
    ''' builds a new one, because the flag is cleared only by the Closed handler and a closed
    ''' modeless form is disposed and cannot be shown again.
    ''' </summary>
    Private Sub Button_Open_ParameterDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (flg_open_servo_parameter_dlg <> 0) Then
            ' パラメータダイアログが開かれている場合

            ' ダイアログをアクティブにする
            If (servo_para_dlg.Focus() = False) Then
                servo_para_dlg.Focus()
            End If

        Else
            ' パラメータダイアログを開く

            ' ダイアログフラグON
            flg_open_servo_parameter_dlg = 1

            ' ダイアログを作成する
            servo_para_dlg = New ParameterDialog()
            servo_para_dlg.Text = "パラメータ"
            servo_para_dlg.Size = New Size(494, 456)
            ' The grid rows must exist before the read started at the end of this method, since
            ' Disp_DrivePara writes into them by row index.
            create_servo_para_dlg_DataGridViewServoPara()

            ' 自クラスを親とし、中央に表示
            servo_para_dlg.Owner = Me
            servo_para_dlg.StartPosition = FormStartPosition.CenterScreen

            ' ボタンのイベント処理追加
            AddHandler servo_para_dlg.Closed, AddressOf parameter_dialog_close
            ' The Closed handler is what clears the open flag; without it the flag would stay set
            ' and later clicks would only try to focus the closed form.
            AddHandler servo_para_dlg.Button_RdServoPara.Click, AddressOf Button_ServoParaDlg_Rd_Click
            AddHandler servo_para_dlg.Button_WrServoPara.Click, AddressOf Button_ServoParaDlg_Wr_Click
            AddHandler servo_para_dlg.Button_ReadCsvFile.Click, AddressOf Button_ReadCsvFile_Click
            AddHandler servo_para_dlg.Button_WriteCsvFile.Click, AddressOf Button_WriteCsvFile_Click
            AddHandler servo_para_dlg.Button_WriteEEPROM.Click, AddressOf Button_WriteEEPROM_Click
            AddHandler servo_para_dlg.Button_ClrEEPROM.Click, AddressOf Button_ClrEEPROM_Click
            ' After Show, the read handler is called directly, so opening always attempts a read,
            ' which starts only if change_com_working returns True.
            AddHandler servo_para_dlg.Button_CancelRWServoPara.Click, AddressOf Button_CancelRWServoPara_Click

            ' ダイアログを表示する
            servo_para_dlg.Show()

            ' パラメータリード
            Call Button_ServoParaDlg_Rd_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid: one right-aligned, unsortable column plus fixed rows whose headers carry
    ''' the parameter number and name. Row i is labelled from C1650ParaInfo(i), so that table needs
    ''' at least as many entries as the grid has rows.
    ''' </summary>
    Private Sub create_servo_para_dlg_DataGridViewServoPara()

        Dim lCol As DataGridViewColumn

        'DataGridView にテキストボックス列を追加
        lCol = New DataGridViewTextBoxColumn()
        ' The name "Data" is never looked up in this file; every access uses column index 0.
        lCol.Name = "Data"
        lCol.HeaderText = "データ"
        lCol.Width = 80
        lCol.SortMode = DataGridViewColumnSortMode.NotSortable
        lCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The row count set next is applied while AllowUserToAddRows is still True, so it includes
        ' the new-record row. Disabling that row afterwards leaves DriveParaSize rows, the count
        ' the validation and display loops rely on.
        servo_para_dlg.DataGridView_ServoPara.Columns.Add(lCol)

        ' 行数設定
        servo_para_dlg.DataGridView_ServoPara.RowCount = DriveParaSize + 1

        ' 行の追加・削除禁止
        servo_para_dlg.DataGridView_ServoPara.AllowUserToAddRows = False

        ' サイズ変更禁止
        servo_para_dlg.DataGridView_ServoPara.AllowUserToResizeColumns = False
        servo_para_dlg.DataGridView_ServoPara.AllowUserToResizeRows = False

        ' 左上隅の項目名表示
        servo_para_dlg.DataGridView_ServoPara.TopLeftHeaderCell.Value = "Parameter,名称"

        ' 行見出し幅
        servo_para_dlg.DataGridView_ServoPara.RowHeadersWidth = 364
        ' 行見出し内容設定
        For i As Integer = 0 To servo_para_dlg.DataGridView_ServoPara.Rows.Count - 1
            ' Header text is "Pr", the number, one space and the name, e.g. number 5 and name X
            ' give "Pr5 X". The CSV writer splits on that space, so it must stay the separator.
            Dim str As String
            str = "Pr"
            str += C1650ParaInfo(i).No.ToString
            str = str & " " & C1650ParaInfo(i).Name
            servo_para_dlg.DataGridView_ServoPara.Rows(i).HeaderCell.Value = str

            servo_para_dlg.DataGridView_ServoPara.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' With wrapping off and row-header resizing disabled below, long names are clipped at
            ' the fixed 364-pixel header width.
            servo_para_dlg.DataGridView_ServoPara.Rows(i).HeaderCell.Style.WrapMode = DataGridViewTriState.[False]
        Next

        servo_para_dlg.DataGridView_ServoPara.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        ' 表示位置調整
        servo_para_dlg.DataGridView_ServoPara.CurrentCell = servo_para_dlg.DataGridView_ServoPara(0, 0)
        ' Selecting cell (0,0) and zeroing the horizontal offset open the view at the first row
        ' with the wide row headers visible.
        servo_para_dlg.DataGridView_ServoPara.HorizontalScrollingOffset = 0

    End Sub

    ''' <summary>
    ''' Writes one value as decimal text into column 0 of row no; no is used as a row index, so it
    ''' must be below the grid's row count.
    ''' </summary>
    Private Sub set_ServoParaDlg_DataGridViewServoPara(ByVal no As Byte, ByVal ldata As Integer)
        servo_para_dlg.DataGridView_ServoPara.Item(0, no).Value = Convert.ToString(ldata)
    End Sub

    ''' <summary>
    ''' Clearing the flag lets the next open click build a new dialog, and makes DoWork and
    ''' Disp_DrivePara leave the grid alone.
    ''' </summary>
    Private Sub parameter_dialog_close()
        flg_open_servo_parameter_dlg = 0

    End Sub

    ''' <summary>
    ''' Starts a read-only transfer. Setting f_rw_servopara to 0 makes DoWork skip the write block
    ''' and go straight to the full read.
    ''' </summary>
    Private Sub Button_ServoParaDlg_Rd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If (change_com_working()) Then
            f_rw_servopara = 0                          ' read
            ProgressBar1.Visible = True
            ProgressBar1.Value = 0                      ' プログレスバー０にして表示。
            ' RunWorkerAsync throws InvalidOperationException if this worker is still busy from an
            ' earlier request.
            BackgroundWorker_RdWrServoPara.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Validates every row before writing. The first empty or malformed cell ends the method
    ''' silently, with no message and no transfer.
    ''' </summary>
    Private Sub Button_ServoParaDlg_Wr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' すべてのパラメータ数値書式チェック
        For i As Byte = 0 To DriveParaSize - 1
            ' Accepts an optional sign and 1 to 10 digits, e.g. "-1500" or "+7"; "12.5" or " 3"
            ' fail. An unfilled cell holds Nothing, which VB's = treats as equal to "", so it is
            ' rejected too. A 10-digit value such as "9999999999" passes here but exceeds Int32,
            ' so the parse in DoWork throws and its message is shown on completion.
            If ((servo_para_dlg.DataGridView_ServoPara(0, i).Value = "") OrElse (Not System.Text.RegularExpressions.Regex.IsMatch(servo_para_dlg.DataGridView_ServoPara(0, i).Value, "^[+-]?[0-9]{1,10}$"))) Then
                Exit Sub
            End If
        Next

        If (change_com_working()) Then
            ' Setting f_rw_servopara to 1 makes DoWork send the write first and then read
            ' everything back, so the grid ends up showing the device's values.
            f_rw_servopara = 1                          ' write
            ProgressBar1.Visible = True
            ProgressBar1.Value = 0                      ' プログレスバー０にして表示。
            BackgroundWorker_RdWrServoPara.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' Runs on a worker thread. After an initial pause it does nothing if the dialog is closed;
    ''' otherwise it optionally writes and then reads, each time by filling CmdBuff and running
    ''' BackgroundWorker1 to completion.
    ''' </summary>
    Private Sub BackgroundWorker_RdWrServoPara_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_RdWrServoPara.DoWork


        ' The pause comes before the open check, so a dialog closed during it means nothing is
        ' sent.
        System.Threading.Thread.Sleep(TIMER_SEQ_MC_PARA_ALL_WRITE)

        If (flg_open_servo_parameter_dlg <> 0) Then
            ' Every exception thrown below ends in the Catch at the bottom, including "Cancel" and
            ' the timeout and command errors. A failed write skips the read-back, and its message
            ' is shown when the worker completes; a cancel stays silent.
            Try
                If (f_rw_servopara = 1) Then     ' Write
                    ' The header layout is shared with the read below. Byte 0 selects the command
                    ' (&H7E here, &H06 for the read), byte 1 is TornenexAdr, bytes 2 and 3 the
                    ' start device, byte 4 the item count, and data starts at byte 5.
                    CmdBuff(0) = &H7E
                    CmdBuff(1) = TornenexAdr
                    CmdBuff(2) = &H3F     ' 0x3f00 = D63
                    CmdBuff(3) = &H0
                    CmdBuff(4) = 30       ' 30*2word(=4byte)
                    Dim i As Integer
                    Dim pr_value As Integer
                    ' Exactly 30 rows are packed, matching the count in byte 4. Each value fills 4
                    ' bytes from offset 5 + 4*i, e.g. row 0 at bytes 5–8 and row 29 at bytes
                    ' 121–124.
                    For i = 0 To 30 - 1 ' 30個
                        ' A parse failure here throws before anything is sent and lands in the
                        ' Catch.
                        pr_value = Convert.ToInt32(servo_para_dlg.DataGridView_ServoPara(0, i).Value)
                        relocation_TornenexCmdData(pr_value, 4, i * 4 + 5)     '(, データ元単位,データ元開始位置)
                    Next

                    RspBuff(0) = &H0

                    ' mc command送信
                    f_task_bkgrwk = 1
                    ' f_task_bkgrwk is set to 1 for the write and 2 for the read before each start
                    ' of BackgroundWorker1, and reset to 0 when this worker completes.
                    BackgroundWorker1.RunWorkerAsync()
                    sleep_comm_time(130)
                    ' Waits, sleeping TIMER_SEQ_MC_PARA_ALL_WRITE between checks, until
                    ' BackgroundWorker1 finishes. There is no separate time limit here.
                    Do
                        If (BackgroundWorker1.IsBusy) Then
                            System.Threading.Thread.Sleep(TIMER_SEQ_MC_PARA_ALL_WRITE)
                        Else
                            Exit Do
                        End If
                    Loop

                    ' Cancellation is checked only after the exchange has finished, so a cancel
                    ' request never interrupts a frame in progress.
                    If (BackgroundWorker_RdWrServoPara.CancellationPending) Then
                        Throw New System.Exception("Cancel")
                    End If

                    ' 応答確認
                    If (f_TornenexAnsState < 0) Then
                        ' タイムアウトエラー
                        Throw New System.Exception("タイムアウトエラー")
                    ElseIf (f_TornenexAnsState = &H20) Then
                        ' コマンドエラー
                        Throw New System.Exception("コマンドエラー")
                    End If

                    System.Threading.Thread.Sleep(TIMER_SEQ_MC_PARA_ALL_WRITE) ' インターバル
                End If

                ' パラメータ全読出し
                CmdBuff(0) = &H6
                CmdBuff(1) = TornenexAdr
                CmdBuff(2) = &H4F         ' 0x4f00 = D79
                CmdBuff(3) = &H0
                ' The read asks for C1650ParaInfo.Length items; CByte throws OverflowException if
                ' that table had more than 255 entries.
                CmdBuff(4) = CByte(C1650ParaInfo.Length)

                ' Clearing the first response byte ensures a code left over from an earlier
                ' exchange is not taken for this reply in the &H86 check below.
                RspBuff(0) = &H0
                ' mc command送信
                f_task_bkgrwk = 2
                BackgroundWorker1.RunWorkerAsync()
                sleep_comm_time(140)
                Do
                    If (BackgroundWorker1.IsBusy) Then
                        System.Threading.Thread.Sleep(TIMER_SEQ_MC_PARA_ALL_WRITE)
                    Else
                        Exit Do
                    End If
                Loop

                If (BackgroundWorker_RdWrServoPara.CancellationPending) Then
                    Throw New System.Exception("Cancel")
                End If

                ' 応答確認
                If (f_TornenexAnsState = 0) Then
                    ' &H86 equals the read command &H06 with bit 7 set. Values are shown only for
                    ' that first byte with state 0. A zero state with any other first byte, or a
                    ' positive state such as &H20, ends without an error or any display.
                    If (RspBuff(0) = &H86) Then

                        ' Only DriveParaSize values are unpacked. Value i sits at RspBuff offsets
                        ' 5+4i to 8+4i, the same layout as the write, e.g. i = 2 reads bytes
                        ' 13–16.
                        For i As Byte = 0 To DriveParaSize - 1
                            Dim recvdata(0 To 3) As Byte
                            recvdata(0) = RspBuff(5 + i * 4)
                            recvdata(1) = RspBuff(6 + i * 4)
                            recvdata(2) = RspBuff(7 + i * 4)
                            recvdata(3) = RspBuff(8 + i * 4)
                            ' Invoke runs Disp_DrivePara on the UI thread and waits for it to
                            ' finish, since controls may only be updated from the thread that
                            ' created them.
                            Me.Invoke(New Form1.Delegate_Disp_DrivePara(AddressOf Disp_DrivePara), i, recvdata)
                        Next
                    End If
                ElseIf (f_TornenexAnsState < 0) Then
                    ' タイムアウトエラー
                    Throw New System.Exception("タイムアウトエラー")
                End If

            Catch ex As Exception
                If Not BackgroundWorker_RdWrServoPara.CancellationPending Then
                    e.Result = ex.Message
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' ProgressBar.Value throws ArgumentOutOfRangeException for a percentage outside the bar's
    ''' Minimum to Maximum range.
    ''' </summary>
    Private Sub BackgroundWorker_RdWrServoPara_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker_RdWrServoPara.ProgressChanged

        ' プログレスバー更新(進捗率を渡す)
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork returns, whether it succeeded, failed or was cancelled,
    ''' and hides the bar that the start handlers showed.
    ''' </summary>
    Private Sub BackgroundWorker_RdWrServoPara_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_RdWrServoPara.RunWorkerCompleted

        ProgressBar1.Visible = False
        f_task_bkgrwk = 0
        ' A negative f_com_work is left as is; only a nonnegative value is released back to 0.
        If (f_com_work >= 0) Then
            f_com_work = 0
        End If
        If (f_timer_work = 0) Then
            Timer1.Enabled = True
            Timer1.Interval = TIMER_INTERVAL
        End If
        ' e.Result is Nothing after success, so only a caught error produces a box.
        If e.Result IsNot Nothing Then
            MessageBox.Show(Me, e.Result, "エラー")
        End If
    End Sub

    ''' <summary>
    ''' Saves the grid as Shift_JIS CSV: two header lines starting with an apostrophe, then one
    ''' "PrN,name,value" line per C1650ParaInfo entry. Grid row i is read for entry i, so the grid
    ''' needs at least C1650ParaInfo.Length rows.
    ''' </summary>
    Private Sub Button_WriteCsvFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ' ユーザーに保存してもよいファイル名を設定する
            Dim Csvfilename As String
            '「名前を付けて保存」ダイアログボックスを閉じる前に
            Dim sfd_ServoDtTbl As New SaveFileDialog()
            sfd_ServoDtTbl.FileName = "C1650TestAppパラメータデータ.csv"
            sfd_ServoDtTbl.Filter = _
                "C1650TestAppパラメータデータ(*.csv)|*.csv|すべてのファイル(*.*)|*.*"

            sfd_ServoDtTbl.OverwritePrompt = True

            If (sfd_ServoDtTbl.ShowDialog() = DialogResult.OK) Then
                Csvfilename = sfd_ServoDtTbl.FileName
            Else
                Exit Sub
            End If

            Dim ArrayServoParaData() As String
            Dim datano As Integer

            ' Two header lines plus one line per parameter, e.g. 20 parameters give indices 0 to
            ' 21.
            ReDim ArrayServoParaData(0 To 1 + 1 + C1650ParaInfo.Length - 1)

            ' Neither header line starts with "Pr", so the CSV reader ignores both.
            ArrayServoParaData(0) = "'"
            ArrayServoParaData(1) = "'Pr番号,パラメータ名,データ"

            datano = 2
            For i As Integer = 0 To C1650ParaInfo.Length - 1
                Dim header_ary As String()
                ' Splitting the header on spaces gives "PrN" and the name; e.g. "Pr5 X" with value
                ' 100 becomes "Pr5,X,100". A name containing a space keeps only its first word. A
                ' comma in a name adds a field, and the reader then rejects the line because it
                ' needs exactly three fields.
                header_ary = servo_para_dlg.DataGridView_ServoPara.Rows(i).HeaderCell.Value.Split(" ")

                ArrayServoParaData(datano) = header_ary(0)
                ArrayServoParaData(datano) += ","
                ArrayServoParaData(datano) += header_ary(1)
                ArrayServoParaData(datano) += ","
                ' An empty cell appends nothing, leaving "PrN,name,".
                ArrayServoParaData(datano) &= servo_para_dlg.DataGridView_ServoPara.Item(0, i).Value
                datano += 1
            Next

            ' WriteAllLines replaces any existing file; the save dialog's OverwritePrompt asks
            ' first.
            File.WriteAllLines(Csvfilename, ArrayServoParaData, System.Text.Encoding.GetEncoding("shift_jis"))

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a CSV in the format written above into the grid only. Nothing reaches the device until
    ''' the write button is used, where the values are validated.
    ''' </summary>
    Private Sub Button_ReadCsvFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ' ユーザーに開いてよいファイル名を設定する
            Dim Csvfilename As String

            Dim ofd_ServoDtTbl As New OpenFileDialog()

            ofd_ServoDtTbl.Filter = "C1650TestAppパラメータデータ(*.csv)|*.csv|すべてのファイル(*.*)|*.*"

            If (ofd_ServoDtTbl.ShowDialog() = DialogResult.OK) Then
                Csvfilename = ofd_ServoDtTbl.FileName
            Else
                Exit Sub
            End If

            ' ファイル読み込み
            Dim fs As New FileStream(Csvfilename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim enc As System.Text.Encoding = _
                System.Text.Encoding.GetEncoding("shift_jis")
            Dim sr As New System.IO.StreamReader(fs, enc)
            Dim reads As String
            Dim reads2() As String
            Dim ArrayServoParaData(0 To 0) As String
            Dim ArrayPtr As Integer
            ArrayPtr = 0
            ' Collects every line into an array grown by one per line. Afterwards index 0 holds
            ' the first line, or Nothing for an empty file, in which case the loop below does not
            ' run.
            While sr.Peek() > -1 ' ファイルの終端まで繰り返す
                ReDim Preserve ArrayServoParaData(0 To ArrayPtr)
                reads = sr.ReadLine()
                ArrayServoParaData(ArrayPtr) = reads
                ArrayPtr += 1
            End While
            ' Closing the reader also closes fs.
            sr.Close()

            ' 1文字目が「'」ならヘッダー行として除外
            For i As Integer = 1 To ArrayServoParaData.Length - 1
                Dim pr_no As Byte
                Dim strline As String
                ' Index 0 is always skipped, whatever it contains. An empty line or a lone "P"
                ' makes Substring throw, which ends the loop in the Catch with earlier rows
                ' already applied.
                strline = ArrayServoParaData(i).Substring(0, 1)
                If (strline = "P") Then ' 1文字目が'P'で開始
                    If (ArrayServoParaData(i).Substring(0, 2) = "Pr") Then
                        ' For example, "Pr5,X,100" leaves "5,X,100", splits into three fields, and
                        ' puts "100" into row 5. The number is used directly as the row index and
                        ' is not matched against C1650ParaInfo(i).No.
                        reads = ArrayServoParaData(i).Substring(2)
                        reads2 = reads.Split(",")
                        If (reads2.Length = 3) Then
                            ' Convert.ToByte throws on a non-numeric number or one over 255, which
                            ' aborts the rest of the file; numbers at or above
                            ' C1650ParaInfo.Length are skipped quietly.
                            pr_no = Convert.ToByte(reads2(0))    'Pr no
                            If (pr_no < C1650ParaInfo.Length) Then
                                ' The value text is stored unchecked; it is validated only when a
                                ' write is requested.
                                servo_para_dlg.DataGridView_ServoPara.Item(0, pr_no).Value = reads2(2)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "エラー")
        End Try


    End Sub

    ''' <summary>
    ''' Called on the UI thread once per received value. It stores the value in C1650_ParaData,
    ''' mirrors it into the matching decimal and hex text boxes, and into the grid when the dialog
    ''' is open.
    ''' </summary>
    Private Sub Disp_DrivePara(ByVal pr_no As Byte, ByVal array() As Byte)

        Dim lval32 As Integer
        ' BitConverter uses the machine's byte order, little-endian on x86 and x64. For example,
        ' bytes &H10, &H27, 0, 0 give 10000, low word "2710" and high word "0000".
        lval32 = BitConverter.ToInt32(array, 0)
        Dim lval16_l As UInt16      ' u16
        Dim lval16_h As UInt16      ' u16

        lval16_l = BitConverter.ToUInt16(array, 0)
        lval16_h = BitConverter.ToUInt16(array, 2)

        C1650_ParaData(pr_no) = lval32

        ' Rows 0–7 and 10–20 have dedicated boxes; rows 8, 9 and any above 20 update only
        ' C1650_ParaData and the grid. Rows 3 to 7 and row 20 show only the low 16 bits in hex.
        Select Case pr_no
            Case 0
                TextBox_McCmdData_Pulse.Text = lval32.ToString
                TextBox_DrivePulse.Text = lval32.ToString
                ' For rows 0 to 2 the hex pair sits at indices 2n and 2n+1, e.g. row 1 uses 2 and
                ' 3.
                TextBox_HexStr_RdOnly_DeviceD(0).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(1).Text = lval16_h.ToString("X4")   ' Hex文字列変換
            Case 1
                TextBox_McCmdData_HSpeed.Text = lval32.ToString
                TextBox_DriveSpeedH.Text = lval32.ToString
                TextBox_HexStr_RdOnly_DeviceD(2).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(3).Text = lval16_h.ToString("X4")   ' Hex文字列変換
            Case 2
                TextBox_McCmdData_LSpeed.Text = lval32.ToString
                TextBox_DriveSpeedL.Text = lval32.ToString
                TextBox_HexStr_RdOnly_DeviceD(4).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(5).Text = lval16_h.ToString("X4")   ' Hex文字列変換
            Case 3
                TextBox_McCmdData_Rate.Text = lval32.ToString
                TextBox_DriveRate.Text = lval32.ToString
                TextBox_HexStr_RdOnly_DeviceD(6).Text = lval16_l.ToString("X4")   ' Hex文字列変換
            Case 4
                TextBox_McCmdData_MinPulse.Text = lval32.ToString
                TextBox_HexStr_RdOnly_DeviceD(8).Text = lval16_l.ToString("X4")   ' Hex文字列変換
            Case 5
                TextBox_McCmdData_WaitTime.Text = lval32.ToString
                TextBox_WaitTime.Text = lval32.ToString
                TextBox_HexStr_RdOnly_DeviceD(9).Text = lval16_l.ToString("X4")   ' Hex文字列変換
            Case 6
                TextBox_McCmdData_DriveTime.Text = lval32.ToString
                TextBox_DriveTime.Text = lval32.ToString
                TextBox_HexStr_RdOnly_DeviceD(10).Text = lval16_l.ToString("X4")   ' Hex文字列変換
            Case 7
                TextBox_McCmdData_RepeatCnt.Text = lval32.ToString
                TextBox_Repeat.Text = lval32.ToString
                TextBox_HexStr_RdOnly_DeviceD(12).Text = lval16_l.ToString("X4")   ' Hex文字列変換

            Case 10
                ' C1650_ParaData(n) was just set to lval32, so these boxes show the same value as
                ' in the other cases. The hex pair is at 16 + 2*(n-10) and the next index, e.g.
                ' row 13 uses 22 and 23.
                TextBox_McParameter_Pulse1.Text = C1650_ParaData(10).ToString
                TextBox_IoParaPulse1.Text = C1650_ParaData(10).ToString
                TextBox_HexStr_RdOnly_DeviceD(16).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(17).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 11
                TextBox_McParameter_HSpeed1.Text = C1650_ParaData(11).ToString
                TextBox_IoParaSpeedH1.Text = C1650_ParaData(11).ToString
                TextBox_HexStr_RdOnly_DeviceD(18).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(19).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 12
                TextBox_McParameter_Pulse2.Text = C1650_ParaData(12).ToString
                TextBox_IoParaPulse2.Text = C1650_ParaData(12).ToString
                TextBox_HexStr_RdOnly_DeviceD(16 + 4).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(17 + 4).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 13
                TextBox_McParameter_HSpeed2.Text = C1650_ParaData(13).ToString
                TextBox_IoParaSpeedH2.Text = C1650_ParaData(13).ToString
                TextBox_HexStr_RdOnly_DeviceD(18 + 4).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(19 + 4).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 14
                TextBox_McParameter_Pulse3.Text = C1650_ParaData(14).ToString
                TextBox_IoParaPulse3.Text = C1650_ParaData(14).ToString
                TextBox_HexStr_RdOnly_DeviceD(16 + 4 * 2).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(17 + 4 * 2).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 15
                TextBox_McParameter_HSpeed3.Text = C1650_ParaData(15).ToString
                TextBox_IoParaSpeedH3.Text = C1650_ParaData(15).ToString
                TextBox_HexStr_RdOnly_DeviceD(18 + 4 * 2).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(19 + 4 * 2).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 16
                TextBox_McParameter_Pulse4.Text = C1650_ParaData(16).ToString
                TextBox_IoParaPulse4.Text = C1650_ParaData(16).ToString
                TextBox_HexStr_RdOnly_DeviceD(16 + 4 * 3).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(17 + 4 * 3).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 17
                TextBox_McParameter_HSpeed4.Text = C1650_ParaData(17).ToString
                TextBox_IoParaSpeedH4.Text = C1650_ParaData(17).ToString
                TextBox_HexStr_RdOnly_DeviceD(18 + 4 * 3).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(19 + 4 * 3).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 18
                TextBox_McParameter_JogSpeed.Text = C1650_ParaData(18).ToString
                TextBox_IoParaJogSpeed.Text = C1650_ParaData(18).ToString
                TextBox_HexStr_RdOnly_DeviceD(16 + 4 * 4).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(17 + 4 * 4).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 19
                TextBox_McParameter_LSpeed.Text = C1650_ParaData(19).ToString
                TextBox_IoParaSpeedL.Text = C1650_ParaData(19).ToString
                TextBox_HexStr_RdOnly_DeviceD(18 + 4 * 4).Text = lval16_l.ToString("X4")   ' Hex文字列変換
                TextBox_HexStr_RdOnly_DeviceD(19 + 4 * 4).Text = lval16_h.ToString("X4")   ' Hex文字列変換

            Case 20
                TextBox_McParameter_Rate.Text = C1650_ParaData(20).ToString
                TextBox_IoParaRate.Text = C1650_ParaData(20).ToString
                TextBox_HexStr_RdOnly_DeviceD(16 + 4 * 5).Text = lval16_l.ToString("X4")   ' Hex文字列変換
        End Select

        ' C1650_ParaData and the main-form boxes above are updated whether or not the dialog is
        ' open; only the grid needs it.
        If (flg_open_servo_parameter_dlg <> 0) Then
            servo_para_dlg.DataGridView_ServoPara.Item(0, pr_no).Value = lval32.ToString
        End If

    End Sub

    ''' <summary>
    ''' Sets each caption from SelectWord(index, sel) and moves some labels to language-specific
    ''' positions, mostly along X only; Label46 moves vertically. Some indices are shared: 13 for
    ''' Label54 and Label53, 19 for CheckBox_M33 and CheckBox_M36, 29 for Label1 and Label2, and 72
    ''' for Label35 and Label46.
    ''' </summary>
    Private Sub chg_Language(ByVal sel As Integer)

        ' 実行時に言語を変更する

        TabControl1.TabPages(TabControl1.TabPages.IndexOf(TabPage1)).Text = SelectWord(1, sel)
        TabControl1.TabPages(TabControl1.TabPages.IndexOf(TabPage2)).Text = SelectWord(2, sel)
        Button_ChangeTestMode.Text = SelectWord(3, sel)
        Label31.Text = SelectWord(4, sel)
        Label32.Text = SelectWord(5, sel)
        Label41.Text = SelectWord(6, sel)
        ' Label31 and Label32 have three layouts, for sel 1, sel 2 and any other value. Every
        ' other placement below distinguishes only sel = 1 from the rest.
        If (sel = 1) Then   '1=English
            Label31.Location = New Point(68, 7)
            Label32.Location = New Point(326, 7)
        ElseIf (sel = 2) Then
            Label31.Location = New Point(68, 7)
            Label32.Location = New Point(324, 7)
        Else
            Label31.Location = New Point(80, 7)
            Label32.Location = New Point(338, 7)
        End If
        Label12.Text = SelectWord(7, sel)
        Label8.Text = SelectWord(8, sel)
        Label9.Text = SelectWord(9, sel)
        Label11.Text = SelectWord(10, sel)
        If (sel = 1) Then
            Label12.Location = New Point(14, 56)
            Label8.Location = New Point(14, 95)
            Label9.Location = New Point(14, 134)
            Label11.Location = New Point(14, 173)
        Else
            Label12.Location = New Point(20, 56)
            Label8.Location = New Point(20, 95)
            Label9.Location = New Point(20, 134)
            Label11.Location = New Point(20, 173)
        End If
        Label16.Text = SelectWord(11, sel)
        Label13.Text = SelectWord(12, sel)
        Label54.Text = SelectWord(13, sel)
        Button_StartDrivePulse.Text = SelectWord(14, sel)
        Button_StartDriveReversePulse.Text = SelectWord(15, sel)

        Label24.Text = SelectWord(16, sel)
        CheckBox_M32.Text = SelectWord(17, sel)
        CheckBox_M33.Text = SelectWord(19, sel)
        Button_StartDriveCw.Text = SelectWord(21, sel)
        Button_StartDriveCcw.Text = SelectWord(22, sel)

        Label18.Text = SelectWord(23, sel)
        CheckBox_M35.Text = SelectWord(24, sel)
        Label14.Text = SelectWord(25, sel)
        Label53.Text = SelectWord(13, sel)
        CheckBox_M36.Text = SelectWord(19, sel)
        Button_DriveStop.Text = SelectWord(26, sel)
        Button_DriveEStop.Text = SelectWord(27, sel)

        CheckBox_M31.Text = SelectWord(28, sel)

        Label1.Text = SelectWord(29, sel)
        Label2.Text = SelectWord(29, sel)

        Button_StartDriveAbs.Text = SelectWord(30, sel)
        Button_StartDriveAbs0.Text = SelectWord(31, sel)

        Button_StartDriveHome.Text = SelectWord(32, sel)
        Button_StartDriveHomeB.Text = SelectWord(33, sel)

        Button_reboot2.Text = SelectWord(35, sel)
        Button_EepSave2.Text = SelectWord(34, sel)

        Label29.Text = SelectWord(40, sel)
        Button_GetInfo.Text = SelectWord(37, sel)

        Button_IoParaReadCsvFile.Text = SelectWord(61, sel)
        Button_IoParaWriteCsvFile.Text = SelectWord(62, sel)
        Button_EepSave.Text = SelectWord(63, sel)
        Button_EepClr.Text = SelectWord(64, sel)
        Button_reboot.Text = SelectWord(65, sel)

        GroupBox3.Text = SelectWord(66, sel)
        Label37.Text = SelectWord(67, sel)
        Label38.Text = SelectWord(68, sel)
        Label39.Text = SelectWord(69, sel)
        Label40.Text = SelectWord(70, sel)

        If (sel = 1) Then
            Label37.Location = New Point(14, 38)
            Label38.Location = New Point(14, 75)
            Label39.Location = New Point(14, 112)
            Label40.Location = New Point(14, 149)
        Else
            Label37.Location = New Point(26, 38)
            Label38.Location = New Point(26, 75)
            Label39.Location = New Point(26, 112)
            Label40.Location = New Point(26, 149)
        End If


        Label36.Text = SelectWord(71, sel)
        Label35.Text = SelectWord(72, sel)
        If (sel = 1) Then
            Label36.Location = New Point(81, 15)
        Else
            Label36.Location = New Point(141, 15)
        End If

        GroupBox4.Text = SelectWord(73, sel)
        Label46.Text = SelectWord(72, sel)
        If (sel = 1) Then
            Label46.Location = New Point(30, 29)
        Else
            Label46.Location = New Point(30, 25)
        End If

        GroupBox5.Text = SelectWord(74, sel)
        Label43.Text = SelectWord(75, sel)
        Label45.Text = SelectWord(76, sel)
        If (sel = 1) Then
            Label43.Location = New Point(3, 26)
        Else
            Label43.Location = New Point(9, 26)
        End If

        Label62.Text = SelectWord(77, sel)
        CheckBox_InputEmulate.Text = SelectWord(78, sel)
        Label63.Text = SelectWord(80, sel)
        Button_DriveEStop2.Text = SelectWord(81, sel)
        Button_ExtIn_Idx1.Text = SelectWord(82, sel)
        Button_ExtIn_Idx2.Text = SelectWord(83, sel)
        Button_ExtIn_Idx3.Text = SelectWord(84, sel)
        Button_ExtIn_Idx4.Text = SelectWord(85, sel)
        Button_ExtIn_Rtn.Text = SelectWord(86, sel)
        Button_ExtIn_Cw.Text = SelectWord(87, sel)
        Button_ExtIn_Ccw.Text = SelectWord(88, sel)

    End Sub

End Class
