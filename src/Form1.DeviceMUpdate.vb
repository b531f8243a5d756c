' Talks to a controller over a text-based request/response link and mirrors what it reads into the
' form. Each start_ method builds the request in a local byte buffer, hands it to
' Set_CmdBuff_MelComm_Type4_4CFrame and starts BackgroundWorker_MC_Type4_4CFrame. The request
' fields are packed in a fixed order: command, subcommand, device code, head device, point count,
' then any data. Received bit data goes through update_All_M into the shared DeviceM array, and
' Action_DeviceM then repaints the form's controls from it. Received word data is copied as
' four-character hex text into TextBox_HexStr_RdOnly_DeviceD, and
' create_AsciiName_from_RdOnly_DeviceD56_D59 later rebuilds a name from entries 56 to 59.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a two-point write request that starts at M device 0 and carries all-zero data, then
    ''' sends it on the background worker.
    ''' </summary>
    Private Sub start_ClearCmdBitM()
        '----------------------------------
        ' M*装置を0にする
        '----------------------------------
        Dim c4_mc As String
        Dim c6_mc As String
        Dim c8_mc As String
        Dim c10_mc As String
        Dim c14_mc As String
        Dim c16_mc As String
        ' The buffer has 201 bytes (indexes 0 to 200). All the fields written here need far fewer
        ' than that.
        Dim sendbuff(200) As Byte
        ' Holds the next free index in sendbuff. Each Chg_Str_to_Array call takes this value and
        ' returns the updated one, so the calls must stay in field order.
        Dim buff_cnt As UInt16 = 0

        c4_mc = "1401"      'コマンド
        c6_mc = "0000"      'サブコマンド
        c8_mc = "M*"        'デバイスコード
        ' "D6" pads zero to six decimal digits, giving "000000" as the head device.
        c10_mc = (0).ToString("D6")                   '先頭デバイスコード
        ' "X4" gives "0002". The data below therefore has to supply two four-digit groups.
        c14_mc = (2).ToString("X4")   '点数 '2バイト(2*8ドット)
        ' "X4" on zero gives "0000" for one data group.
        c16_mc = (0).ToString("X4")   'データ

        'C4
        buff_cnt = Chg_Str_to_Array(c4_mc, sendbuff, buff_cnt)
        'C6
        buff_cnt = Chg_Str_to_Array(c6_mc, sendbuff, buff_cnt)
        'C8
        buff_cnt = Chg_Str_to_Array(c8_mc, sendbuff, buff_cnt)
        'C10
        buff_cnt = Chg_Str_to_Array(c10_mc, sendbuff, buff_cnt)
        'C14
        buff_cnt = Chg_Str_to_Array(c14_mc, sendbuff, buff_cnt)
        'C16
        buff_cnt = Chg_Str_to_Array(c16_mc, sendbuff, buff_cnt)
        ' The zero group is appended a second time so that the data field holds one "0000" for
        ' each of the two points in the count.
        buff_cnt = Chg_Str_to_Array(c16_mc, sendbuff, buff_cnt)

        ' Passes the finished bytes and their count to the sender. buff_cnt is the length, so only
        ' the filled part of the 201-byte array is meant to be sent.
        Set_CmdBuff_MelComm_Type4_4CFrame(sendbuff, buff_cnt)

        ' RunWorkerAsync throws InvalidOperationException if the worker is still busy with an
        ' earlier request. Callers must therefore avoid starting a new request while one is
        ' running.
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()

    End Sub


    ''' <summary>
    ''' Builds a read request for M devices, starting at device 0 and covering as many points as
    ''' there are entries in Button_DeviceM, then sends it on the same worker.
    ''' </summary>
    Private Sub start_AllRead_M()

        '----------------------------------
        ' M*をすべて読み取る
        '----------------------------------
        Dim c4_mc As String
        Dim c6_mc As String
        Dim c8_mc As String
        Dim c10_mc As String
        Dim c14_mc As String
        ' The fields below use only a few dozen of the buffer's 201 bytes.
        Dim sendbuff(200) As Byte
        Dim buff_cnt As UInt16 = 0

        ' This uses the command and subcommand pair "0401"/"0001", unlike the write in
        ' start_ClearCmdBitM, which uses "1401"/"0000".
        c4_mc = "0401"      'コマンド
        c6_mc = "0001"      'サブコマンド
        c8_mc = "M*"        'デバイスコード
        ' The head device is "000000", so the read begins at M0. update_All_M's indexes 0 to 127
        ' correspond to M0 to M127 in this case.
        c10_mc = (0).ToString("D6")                   '先頭デバイスコード
        ' The point count is the button array length in four hex digits, so 128 buttons give
        ' "0080".
        c14_mc = (Button_DeviceM.Length).ToString("X4")   '点数

        'C4
        buff_cnt = Chg_Str_to_Array(c4_mc, sendbuff, buff_cnt)
        'C6
        buff_cnt = Chg_Str_to_Array(c6_mc, sendbuff, buff_cnt)
        'C8
        buff_cnt = Chg_Str_to_Array(c8_mc, sendbuff, buff_cnt)
        'C10
        buff_cnt = Chg_Str_to_Array(c10_mc, sendbuff, buff_cnt)
        'C14
        buff_cnt = Chg_Str_to_Array(c14_mc, sendbuff, buff_cnt)

        ' The request bytes are handed over before the worker starts, so the worker sees the
        ' finished buffer.
        Set_CmdBuff_MelComm_Type4_4CFrame(sendbuff, buff_cnt)

        ' This fails in the same way as in start_ClearCmdBitM if a previous request is still
        ' running.
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()

    End Sub


    ''' <summary>
    ''' Turns one character per M device from the reply into DeviceM values of 0 or 1 for indexes 0
    ''' to 127. It then repaints the form from them. DeviceM must have at least 128 entries.
    ''' </summary>
    Private Sub update_All_M(ByVal rcvbuff() As Byte)

        Dim searchcnt As Integer

        '----------------------------------
        ' M0 ～ M127まで取り込み
        '----------------------------------
        For searchcnt = 0 To 127
            ' Any byte other than ASCII "0" counts as set, so a non-digit byte also turns the bit
            ' on. rcvbuff must hold at least 128 bytes or indexing throws.
            If rcvbuff(searchcnt) <> &H30 Then
                DeviceM(searchcnt) = 1
            Else
                DeviceM(searchcnt) = 0
            End If
        Next

        ' The repaint runs only after all 128 entries are stored, so every control is drawn from
        ' the same reply.
        Action_DeviceM()

    End Sub


    ''' <summary>
    ''' Repaints the form from DeviceM. Plain buttons and checkboxes get fixed colours per bit, a
    ''' set of named checkboxes get their Checked state and caption, and a few bits change
    ''' timer_seq_no. The hex indexes map to device numbers, for example &amp;H18 = 24 for M24 and
    ''' &amp;H30 = 48 for M48.
    ''' </summary>
    Private Sub Action_DeviceM()


        ' デバイスM00～M23は出力(マック側からの出力なので読み取り専用データ)
        Dim MxxCnt As Integer

        ' M00～M23 ...A接点
        For MxxCnt = &H0 To 23
            ' For M0 to M23 only the button colour changes: Lime when the bit is set, Gray when it
            ' is clear. Button_DeviceM needs entries 0 to 23 here and 48 to 127 below.
            If DeviceM(MxxCnt) <> 0 Then
                Button_DeviceM(MxxCnt).BackColor = Color.Lime
            Else
                Button_DeviceM(MxxCnt).BackColor = Color.Gray
            End If
        Next

        ' M24～M47 ...B接点
        For MxxCnt = 24 To 47
            ' For M24 to M47 the state is shown through CheckBox_DeviceM, so that array needs
            ' entries 24 to 47.
            If DeviceM(MxxCnt) <> 0 Then
                If CheckBox_DeviceM(MxxCnt).Checked = False Then
                    ' The handler is detached before Checked is set and attached again afterwards,
                    ' so CheckBox_DeviceM_CheckedChanged does not run for a change made here from
                    ' the read data. Checked is touched only when it differs from the bit.
                    RemoveHandler CheckBox_DeviceM(MxxCnt).CheckedChanged, AddressOf Me.CheckBox_DeviceM_CheckedChanged
                    CheckBox_DeviceM(MxxCnt).Checked = True
                    AddHandler CheckBox_DeviceM(MxxCnt).CheckedChanged, AddressOf Me.CheckBox_DeviceM_CheckedChanged
                End If
                ' The colour is set on every pass, whether or not Checked had to change.
                CheckBox_DeviceM(MxxCnt).BackColor = Color.Lime
            Else
                If CheckBox_DeviceM(MxxCnt).Checked = True Then
                    RemoveHandler CheckBox_DeviceM(MxxCnt).CheckedChanged, AddressOf Me.CheckBox_DeviceM_CheckedChanged
                    CheckBox_DeviceM(MxxCnt).Checked = False
                    AddHandler CheckBox_DeviceM(MxxCnt).CheckedChanged, AddressOf Me.CheckBox_DeviceM_CheckedChanged
                End If
                CheckBox_DeviceM(MxxCnt).BackColor = Color.Gray
            End If
        Next

        ' M48～M127 原点復帰・チッコンシーケンス制御
        For MxxCnt = 48 To 127
            ' M48 to M127 get the same Lime/Gray colouring, even though several of these bits are
            ' repainted again further down on other controls.
            If DeviceM(MxxCnt) <> 0 Then
                Button_DeviceM(MxxCnt).BackColor = Color.Lime
            Else
                Button_DeviceM(MxxCnt).BackColor = Color.Gray
            End If
        Next

        ' START(M24)
        If DeviceM(&H18) <> 0 Then
            ' The named emulation checkboxes use the same detach, set, re-attach pattern, this
            ' time with CheckBox_Mxx_CheckedChanged. This keeps that handler from firing for state
            ' copied from the controller.
            If CheckBox_Emulate_Start.Checked = False Then
                RemoveHandler CheckBox_Emulate_Start.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_Start.Checked = True
                AddHandler CheckBox_Emulate_Start.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            ' Set bits on these checkboxes show Pink and clear ones Transparent, unlike the
            ' Lime/Gray used for the arrays above.
            CheckBox_Emulate_Start.BackColor = Color.Pink
        Else
            If CheckBox_Emulate_Start.Checked = True Then
                RemoveHandler CheckBox_Emulate_Start.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_Start.Checked = False
                AddHandler CheckBox_Emulate_Start.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_Start.BackColor = Color.Transparent
        End If

        ' M0(M25)
        If DeviceM(&H19) <> 0 Then
            ' Index &H19 is 25, so this checkbox follows M25 while its caption follows the label
            ' M0.
            If CheckBox_Emulate_M0.Checked = False Then
                RemoveHandler CheckBox_Emulate_M0.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_M0.Checked = True
                AddHandler CheckBox_Emulate_M0.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_M0.BackColor = Color.Pink
        Else
            If CheckBox_Emulate_M0.Checked = True Then
                RemoveHandler CheckBox_Emulate_M0.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_M0.Checked = False
                AddHandler CheckBox_Emulate_M0.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_M0.BackColor = Color.Transparent
        End If

        ' M1(M26)
        If DeviceM(&H1A) <> 0 Then
            If CheckBox_Emulate_M1.Checked = False Then
                RemoveHandler CheckBox_Emulate_M1.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_M1.Checked = True
                AddHandler CheckBox_Emulate_M1.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_M1.BackColor = Color.Pink
        Else
            If CheckBox_Emulate_M1.Checked = True Then
                RemoveHandler CheckBox_Emulate_M1.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_M1.Checked = False
                AddHandler CheckBox_Emulate_M1.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_M1.BackColor = Color.Transparent
        End If

        ' M2(M27)
        If DeviceM(&H1B) <> 0 Then
            If CheckBox_Emulate_M2.Checked = False Then
                RemoveHandler CheckBox_Emulate_M2.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_M2.Checked = True
                AddHandler CheckBox_Emulate_M2.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_M2.BackColor = Color.Pink
        Else
            If CheckBox_Emulate_M2.Checked = True Then
                RemoveHandler CheckBox_Emulate_M2.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_M2.Checked = False
                AddHandler CheckBox_Emulate_M2.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_M2.BackColor = Color.Transparent
        End If

        ' OP(M28)
        If DeviceM(&H1C) <> 0 Then
            If CheckBox_Emulate_Op.Checked = False Then
                RemoveHandler CheckBox_Emulate_Op.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_Op.Checked = True
                AddHandler CheckBox_Emulate_Op.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_Op.BackColor = Color.Pink
        Else
            If CheckBox_Emulate_Op.Checked = True Then
                RemoveHandler CheckBox_Emulate_Op.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_Op.Checked = False
                AddHandler CheckBox_Emulate_Op.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_Op.BackColor = Color.Transparent
        End If

        ' HOME(M29)
        If DeviceM(&H1D) <> 0 Then
            If CheckBox_Emulate_Home.Checked = False Then
                RemoveHandler CheckBox_Emulate_Home.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_Home.Checked = True
                AddHandler CheckBox_Emulate_Home.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_Home.BackColor = Color.Pink
        Else
            If CheckBox_Emulate_Home.Checked = True Then
                RemoveHandler CheckBox_Emulate_Home.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_Home.Checked = False
                AddHandler CheckBox_Emulate_Home.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_Home.BackColor = Color.Transparent
        End If

        ' STOP(M30)
        If DeviceM(&H1E) <> 0 Then
            If CheckBox_Emulate_Stop.Checked = False Then
                RemoveHandler CheckBox_Emulate_Stop.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_Stop.Checked = True
                AddHandler CheckBox_Emulate_Stop.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_Stop.BackColor = Color.Pink
        Else
            If CheckBox_Emulate_Stop.Checked = True Then
                RemoveHandler CheckBox_Emulate_Stop.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_Emulate_Stop.Checked = False
                AddHandler CheckBox_Emulate_Stop.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_Emulate_Stop.BackColor = Color.Transparent
        End If

        ' リレー(M31)
        If DeviceM(&H1F) <> 0 Then
            ' M31 follows the same pattern as the emulation checkboxes above.
            If CheckBox_M31.Checked = False Then
                RemoveHandler CheckBox_M31.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M31.Checked = True
                AddHandler CheckBox_M31.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M31.BackColor = Color.Pink
        Else
            If CheckBox_M31.Checked = True Then
                RemoveHandler CheckBox_M31.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M31.Checked = False
                AddHandler CheckBox_M31.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M31.BackColor = Color.Transparent
        End If

        ' M32(M32)
        If DeviceM(&H20) <> 0 Then
            ' M32, M33, M35 and M36 also swap their caption text between two SelectWord entries,
            ' each looked up in the current SelLanguage.
            If CheckBox_M32.Checked = False Then
                RemoveHandler CheckBox_M32.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M32.Checked = True
                AddHandler CheckBox_M32.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M32.BackColor = Color.Lime
            ' The set state uses word &H12, and the clear state below uses &H11.
            CheckBox_M32.Text = SelectWord(&H12, SelLanguage)
        Else
            If CheckBox_M32.Checked = True Then
                RemoveHandler CheckBox_M32.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M32.Checked = False
                AddHandler CheckBox_M32.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M32.BackColor = Color.Transparent
            CheckBox_M32.Text = SelectWord(&H11, SelLanguage)
        End If

        ' M33(M33)
        If DeviceM(&H21) <> 0 Then
            If CheckBox_M33.Checked = False Then
                RemoveHandler CheckBox_M33.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M33.Checked = True
                AddHandler CheckBox_M33.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M33.BackColor = Color.Lime
            ' M33 uses the pair &H14 (set) and &H13 (clear). M36 repeats that pair below.
            CheckBox_M33.Text = SelectWord(&H14, SelLanguage)
        Else
            If CheckBox_M33.Checked = True Then
                RemoveHandler CheckBox_M33.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M33.Checked = False
                AddHandler CheckBox_M33.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M33.BackColor = Color.Transparent
            CheckBox_M33.Text = SelectWord(&H13, SelLanguage)
        End If

        ' M35(M35)
        If DeviceM(&H23) <> 0 Then
            If CheckBox_M35.Checked = False Then
                RemoveHandler CheckBox_M35.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M35.Checked = True
                AddHandler CheckBox_M35.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M35.BackColor = Color.Lime
            CheckBox_M35.Text = SelectWord(&H12, SelLanguage)
        Else
            If CheckBox_M35.Checked = True Then
                RemoveHandler CheckBox_M35.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M35.Checked = False
                AddHandler CheckBox_M35.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M35.BackColor = Color.Transparent
            ' M35 shares the set word &H12 with M32, but its clear word is &H18 rather than &H11.
            CheckBox_M35.Text = SelectWord(&H18, SelLanguage)
        End If

        ' M36(M36)
        If DeviceM(&H24) <> 0 Then
            If CheckBox_M36.Checked = False Then
                RemoveHandler CheckBox_M36.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M36.Checked = True
                AddHandler CheckBox_M36.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M36.BackColor = Color.Lime
            CheckBox_M36.Text = SelectWord(&H14, SelLanguage)
        Else
            If CheckBox_M36.Checked = True Then
                RemoveHandler CheckBox_M36.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_M36.Checked = False
                AddHandler CheckBox_M36.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_M36.BackColor = Color.Transparent
            CheckBox_M36.Text = SelectWord(&H13, SelLanguage)
        End If


        ' M39(外部入力信号)
        If DeviceM(&H27) <> 0 Then
            ' Index &H27 is 39, so this checkbox follows M39 and switches its caption between
            ' words &H4F (set) and &H4E (clear).
            If CheckBox_InputEmulate.Checked = False Then
                RemoveHandler CheckBox_InputEmulate.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_InputEmulate.Checked = True
                AddHandler CheckBox_InputEmulate.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_InputEmulate.BackColor = Color.Pink
            CheckBox_InputEmulate.Text = SelectWord(&H4F, SelLanguage)
        Else
            If CheckBox_InputEmulate.Checked = True Then
                RemoveHandler CheckBox_InputEmulate.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
                CheckBox_InputEmulate.Checked = False
                AddHandler CheckBox_InputEmulate.CheckedChanged, AddressOf Me.CheckBox_Mxx_CheckedChanged
            End If
            CheckBox_InputEmulate.BackColor = Color.Transparent
            CheckBox_InputEmulate.Text = SelectWord(&H4E, SelLanguage)
        End If


        ' M42(動作速度PPS or mm/sec)
        If DeviceM(&H2A) <> 0 Then
            ' The unit labels are rewritten only when the text differs. Both labels take the value
            ' from SW_Info row 3, column 1 when M42 is set and column 0 when it is clear.
            If Label_DriveRate_Unit.Text <> SW_Info(&H3, &H1) Then
                Label_DriveRate_Unit.Text = SW_Info(&H3, &H1)
                Label_IoParaRate.Text = SW_Info(&H3, &H1)
            End If
        Else
            If Label_DriveRate_Unit.Text <> SW_Info(&H3, &H0) Then
                Label_DriveRate_Unit.Text = SW_Info(&H3, &H0)
                Label_IoParaRate.Text = SW_Info(&H3, &H0)
            End If
        End If

        ' M48～M63 モーション制御
        If DeviceM(&H30) <> 0 Then
            ' From here each motion bit (&H30 to &H39 = M48 to M57) colours its own button Lime or
            ' Transparent. This overrides nothing in Button_DeviceM, because these are separate
            ' controls.
            Button_StartDrivePulse.BackColor = Color.Lime
        Else
            Button_StartDrivePulse.BackColor = Color.Transparent
        End If
        If DeviceM(&H31) <> 0 Then
            Button_StartDriveReversePulse.BackColor = Color.Lime
        Else
            Button_StartDriveReversePulse.BackColor = Color.Transparent
        End If
        If DeviceM(&H32) <> 0 Then
            Button_StartDriveCw.BackColor = Color.Lime
        Else
            Button_StartDriveCw.BackColor = Color.Transparent
        End If
        If DeviceM(&H33) <> 0 Then
            Button_StartDriveCcw.BackColor = Color.Lime
        Else
            Button_StartDriveCcw.BackColor = Color.Transparent
        End If
        If DeviceM(&H34) <> 0 Then
            Button_StartDriveHome.BackColor = Color.Lime
        Else
            Button_StartDriveHome.BackColor = Color.Transparent
        End If
        If DeviceM(&H35) <> 0 Then
            Button_StartDriveHomeB.BackColor = Color.Lime
        Else
            Button_StartDriveHomeB.BackColor = Color.Transparent
        End If
        If DeviceM(&H36) <> 0 Then
            Button_DriveStop.BackColor = Color.Lime
        Else
            Button_DriveStop.BackColor = Color.Transparent
        End If
        If DeviceM(&H37) <> 0 Then
            Button_DriveEStop.BackColor = Color.Lime
        Else
            Button_DriveEStop.BackColor = Color.Transparent
        End If
        If DeviceM(&H38) <> 0 Then
            Button_StartDriveAbs.BackColor = Color.Lime
        Else
            Button_StartDriveAbs.BackColor = Color.Transparent
        End If
        If DeviceM(&H39) <> 0 Then
            Button_StartDriveAbs0.BackColor = Color.Lime
        Else
            Button_StartDriveAbs0.BackColor = Color.Transparent
        End If

        ' M56～M63 応用制御
        If DeviceM(&H3B) <> 0 Then
            ' Index &H3B is M59. M58 (&H3A) has no control of its own in this method.
            Button_ClrPos.BackColor = Color.Lime
        Else
            Button_ClrPos.BackColor = Color.Transparent
        End If

        ' EEPROMへの保存
        If DeviceM(&H3C) <> 0 Then
            ' M60 only ever sets timer_seq_no. A clear bit leaves the current sequence value
            ' unchanged.
            timer_seq_no = TIMER_SEQ_MC_ALL_READ
        End If

        ' M61 colours two save buttons together, so both stay in step.
        If DeviceM(&H3D) <> 0 Then
            Button_EepSave.BackColor = Color.Lime
            Button_EepSave2.BackColor = Color.Lime
        Else
            Button_EepSave.BackColor = Color.Transparent
            Button_EepSave2.BackColor = Color.Transparent
        End If

        If DeviceM(&H3E) <> 0 Then
            Button_EepClr.BackColor = Color.Lime
        Else
            Button_EepClr.BackColor = Color.Transparent
        End If

        ' This test runs after the one for bit 3C, so when both bits are set timer_seq_no ends at
        ' TIMER_SEQ_RESET, not TIMER_SEQ_MC_ALL_READ.
        If DeviceM(&H3F) <> 0 Then
            timer_seq_no = TIMER_SEQ_RESET
            Button_reboot.BackColor = Color.Lime
            Button_reboot2.BackColor = Color.Lime
        Else
            Button_reboot.BackColor = Color.Transparent
            Button_reboot2.BackColor = Color.Transparent
        End If

        ' M64～M127 チッコン制御

        ' STARTLED(M64)
        If DeviceM(&H40) <> 0 Then
            ' The LED buttons for M64 to M70 use LightGray, not Transparent, for the clear state.
            Button_IN_START_LED.BackColor = Color.Lime
        Else
            Button_IN_START_LED.BackColor = Color.LightGray
        End If
        ' M0LED(M65)
        If DeviceM(&H41) <> 0 Then
            Button_IN_M0_LED.BackColor = Color.Lime
        Else
            Button_IN_M0_LED.BackColor = Color.LightGray
        End If
        ' M1LED(M66)
        If DeviceM(&H42) <> 0 Then
            Button_IN_M1_LED.BackColor = Color.Lime
        Else
            Button_IN_M1_LED.BackColor = Color.LightGray
        End If
        ' M2LED(M67)
        If DeviceM(&H43) <> 0 Then
            Button_IN_M2_LED.BackColor = Color.Lime
        Else
            Button_IN_M2_LED.BackColor = Color.LightGray
        End If
        ' OPLED(M68)
        If DeviceM(&H44) <> 0 Then
            Button_IN_OP_LED.BackColor = Color.Lime
        Else
            Button_IN_OP_LED.BackColor = Color.LightGray
        End If
        ' HOMELED(M69)
        If DeviceM(&H45) <> 0 Then
            Button_IN_HOME_LED.BackColor = Color.Lime
        Else
            Button_IN_HOME_LED.BackColor = Color.LightGray
        End If
        ' STOPLED(M70)
        If DeviceM(&H46) <> 0 Then
            Button_IN_STOP_LED.BackColor = Color.Lime
        Else
            Button_IN_STOP_LED.BackColor = Color.LightGray
        End If

        ' M72以降　ステッピングモーター制御情報系
        ' BUSY信号(M72)
        If DeviceM(&H48) <> 0 Then
            ' The BUSY bit, M72 (&H48), colours the LED and the three current-value text boxes
            ' together. Clearing it puts the text boxes back to SystemColors.Control.
            Button_BUSY_LED.BackColor = Color.Aqua
            TextBox_NowPos.BackColor = Color.Aqua
            TextBox_NowSpd.BackColor = Color.Aqua
            TextBox_NowCycle.BackColor = Color.Aqua
        Else
            Button_BUSY_LED.BackColor = Color.LightGray
            TextBox_NowPos.BackColor = SystemColors.Control
            TextBox_NowSpd.BackColor = SystemColors.Control
            TextBox_NowCycle.BackColor = SystemColors.Control
        End If

        ' M79以降　チッコン制御情報系
        ' 実行中(M79)
        If DeviceM(&H4F) <> 0 Then
            ' Index &H4F is M79.
            Button_RUN_LED.BackColor = Color.Lime
        Else
            Button_RUN_LED.BackColor = Color.LightGray
        End If


        ' D96(パルス量)
        If DeviceM(&H60) <> 0 Then
            ' Each bit from &H60 (96) upward marks one parameter text box OrangeRed. The comments
            ' name the D register by the same number as the bit index, for example &H60 = 96 for
            ' D96. Indexes &H64, &H68 and &H69 have no box here.
            TextBox_DrivePulse.BackColor = Color.OrangeRed
        Else
            TextBox_DrivePulse.BackColor = SystemColors.Control
        End If
        ' D97(パルス速度上位)
        If DeviceM(&H61) <> 0 Then
            TextBox_DriveSpeedH.BackColor = Color.OrangeRed
        Else
            TextBox_DriveSpeedH.BackColor = SystemColors.Control
        End If
        ' D98(パルス速度下位)
        If DeviceM(&H62) <> 0 Then
            TextBox_DriveSpeedL.BackColor = Color.OrangeRed
        Else
            TextBox_DriveSpeedL.BackColor = SystemColors.Control
        End If
        ' D99(動作速度)
        If DeviceM(&H63) <> 0 Then
            TextBox_DriveRate.BackColor = Color.OrangeRed
        Else
            TextBox_DriveRate.BackColor = SystemColors.Control
        End If
        ' D101(待機時間)
        If DeviceM(&H65) <> 0 Then
            TextBox_WaitTime.BackColor = Color.OrangeRed
        Else
            TextBox_WaitTime.BackColor = SystemColors.Control
        End If
        ' D102(動作時間)
        If DeviceM(&H66) <> 0 Then
            TextBox_DriveTime.BackColor = Color.OrangeRed
        Else
            TextBox_DriveTime.BackColor = SystemColors.Control
        End If
        ' D103(繰返し回数)
        If DeviceM(&H67) <> 0 Then
            TextBox_Repeat.BackColor = Color.OrangeRed
        Else
            TextBox_Repeat.BackColor = SystemColors.Control
        End If
        ' D106(IOパラメータ原点1パルス)
        If DeviceM(&H6A) <> 0 Then
            ' The IO parameter boxes continue the same mapping, from &H6A (106) to &H74 (116).
            TextBox_IoParaPulse1.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaPulse1.BackColor = SystemColors.Control
        End If
        ' D107(IOパラメータ原点1速度)
        If DeviceM(&H6B) <> 0 Then
            TextBox_IoParaSpeedH1.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaSpeedH1.BackColor = SystemColors.Control
        End If
        ' D108(IOパラメータ機械端1パルス)
        If DeviceM(&H6C) <> 0 Then
            TextBox_IoParaPulse2.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaPulse2.BackColor = SystemColors.Control
        End If
        ' D109(IOパラメータ機械端1速度)
        If DeviceM(&H6D) <> 0 Then
            TextBox_IoParaSpeedH2.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaSpeedH2.BackColor = SystemColors.Control
        End If
        ' D110(IOパラメータ機械端2パルス)
        If DeviceM(&H6E) <> 0 Then
            TextBox_IoParaPulse3.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaPulse3.BackColor = SystemColors.Control
        End If
        ' D111(IOパラメータ機械端2速度)
        If DeviceM(&H6F) <> 0 Then
            TextBox_IoParaSpeedH3.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaSpeedH3.BackColor = SystemColors.Control
        End If
        ' D112(IOパラメータ機械端3パルス)
        If DeviceM(&H70) <> 0 Then
            TextBox_IoParaPulse4.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaPulse4.BackColor = SystemColors.Control
        End If
        ' D113(IOパラメータ機械端3速度)
        If DeviceM(&H71) <> 0 Then
            TextBox_IoParaSpeedH4.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaSpeedH4.BackColor = SystemColors.Control
        End If
        ' D114(IOパラメータ手動速度)
        If DeviceM(&H72) <> 0 Then
            TextBox_IoParaJogSpeed.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaJogSpeed.BackColor = SystemColors.Control
        End If
        ' D115(IOパラメータ速度下位)
        If DeviceM(&H73) <> 0 Then
            TextBox_IoParaSpeedL.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaSpeedL.BackColor = SystemColors.Control
        End If
        ' D116(IOパラメータ動作速度)
        If DeviceM(&H74) <> 0 Then
            TextBox_IoParaRate.BackColor = Color.OrangeRed
        Else
            TextBox_IoParaRate.BackColor = SystemColors.Control
        End If

    End Sub

    ''' <summary>
    ''' Copies four received bytes per D device into the read-only hex text boxes, for device
    ''' numbers ofs_d_no through end_d_no inclusive, starting at byte ofs_idx. If end_d_no is below
    ''' ofs_d_no, nothing is written.
    ''' </summary>
    Private Sub update_HexStr_RdOnly_DeviceD_All_from_rcvbuff(ByVal ofs_d_no As Integer, ByVal end_d_no As Integer, ByVal rcvbuff() As Byte, ByVal ofs_idx As Integer)
        Dim d_cnt As Integer
        Dim buff_idx As Integer

        ' For example, ofs_d_no 56, end_d_no 59 and ofs_idx 0 read bytes 0 to 15, and D59 gets
        ' bytes 12 to 15. rcvbuff must hold ofs_idx + 4 × (number of devices) bytes.
        buff_idx = ofs_idx
        For d_cnt = ofs_d_no To end_d_no
            Dim d_data As String = ""
            ' Each byte becomes one character through Chr, so the text box receives the reply's
            ' characters exactly as they arrive, without checking for hex digits.
            d_data += Chr(rcvbuff(buff_idx))
            d_data += Chr(rcvbuff(buff_idx + 1))
            d_data += Chr(rcvbuff(buff_idx + 2))
            d_data += Chr(rcvbuff(buff_idx + 3))
            ' The text box array is indexed by device number, so it needs an entry at every number
            ' in the range.
            TextBox_HexStr_RdOnly_DeviceD(d_cnt).Text = d_data
            ' The index advances by four so that the next device starts right after this one's
            ' four characters.
            buff_idx = buff_idx + 4
        Next

    End Sub

    ''' <summary>
    ''' Sends a read request for D devices from a fixed head of "000056", with a point count of
    ''' "0005", on the same background worker.
    ''' </summary>
    Private Sub start_AsciiName()
        '----------------------------------
        ' PC名とかのD*読込(56～59)
        '----------------------------------
        Dim c4_mc As String
        Dim c6_mc As String
        Dim c8_mc As String
        Dim c10_mc As String
        Dim c14_mc As String
        ' This buffer has 101 bytes, which is enough for these five short fields.
        Dim sendbuff(100) As Byte
        Dim buff_cnt As UInt16 = 0

        c4_mc = "0401"      'コマンド
        c6_mc = "0000"      'サブコマンド
        c8_mc = "D*"        'デバイスコード
        ' The head device is given as literal text here, not formatted from a number.
        c10_mc = "000056"   '先頭デバイスコード（56）
        c14_mc = "0005"     'コードオブジェクト点数

        'C4
        buff_cnt = Chg_Str_to_Array(c4_mc, sendbuff, buff_cnt)
        'C6
        buff_cnt = Chg_Str_to_Array(c6_mc, sendbuff, buff_cnt)
        'C8
        buff_cnt = Chg_Str_to_Array(c8_mc, sendbuff, buff_cnt)
        'C10
        buff_cnt = Chg_Str_to_Array(c10_mc, sendbuff, buff_cnt)
        'C14
        buff_cnt = Chg_Str_to_Array(c14_mc, sendbuff, buff_cnt)

        ' The frame is handed over before the worker starts, as in the other start_ methods.
        Set_CmdBuff_MelComm_Type4_4CFrame(sendbuff, buff_cnt)

        ' A busy worker makes this call throw, as in the other request builders.
        BackgroundWorker_MC_Type4_4CFrame.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Rebuilds a short name from the hex texts held for D56 to D59. Each text is parsed as base 16
    ''' and split into a high part and a low part. A part that is nonzero becomes a character, and a
    ''' zero part is skipped. The texts must already be filled, for example by
    ''' update_HexStr_RdOnly_DeviceD_All_from_rcvbuff.
    ''' </summary>
    Private Function create_AsciiName_from_RdOnly_DeviceD56_D59() As String
        Dim AsciiName As String
        Dim work_ChgHexStr As Integer
        Dim work_chr As Integer

        ' Starting from an empty string means the result has up to eight characters, two per
        ' register, fewer for each zero part.
        AsciiName = ""

        ' Convert.ToInt32 with base 16 throws FormatException if the box holds anything other than
        ' hex digits.
        work_ChgHexStr = Convert.ToInt32(TextBox_HexStr_RdOnly_DeviceD(56).Text, 16)
        ' The high part is the value integer-divided by TIMER_SEQ_MC_RUN and then masked with
        ' TIMER_SEQ_MC_ALL_READ. The order is fixed as high part first, then low part.
        work_chr = (work_ChgHexStr \ TIMER_SEQ_MC_RUN) And TIMER_SEQ_MC_ALL_READ
        If work_chr <> 0 Then
            AsciiName += Chr(work_chr)
        End If
        ' The low part is the same value masked directly with TIMER_SEQ_MC_ALL_READ, with no
        ' division.
        work_chr = (work_ChgHexStr) And TIMER_SEQ_MC_ALL_READ
        If work_chr <> 0 Then
            AsciiName += Chr(work_chr)
        End If
        ' D57, D58 and D59 repeat exactly the same split, so the characters come out in register
        ' order and, within each register, high part before low.
        work_ChgHexStr = Convert.ToInt32(TextBox_HexStr_RdOnly_DeviceD(57).Text, 16)
        work_chr = (work_ChgHexStr \ TIMER_SEQ_MC_RUN) And TIMER_SEQ_MC_ALL_READ
        If work_chr <> 0 Then
            AsciiName += Chr(work_chr)
        End If
        work_chr = (work_ChgHexStr) And TIMER_SEQ_MC_ALL_READ
        If work_chr <> 0 Then
            AsciiName += Chr(work_chr)
        End If
        work_ChgHexStr = Convert.ToInt32(TextBox_HexStr_RdOnly_DeviceD(58).Text, 16)
        work_chr = (work_ChgHexStr \ TIMER_SEQ_MC_RUN) And TIMER_SEQ_MC_ALL_READ
        If work_chr <> 0 Then
            AsciiName += Chr(work_chr)
        End If
        work_chr = (work_ChgHexStr) And TIMER_SEQ_MC_ALL_READ
        If work_chr <> 0 Then
            AsciiName += Chr(work_chr)
        End If
        work_ChgHexStr = Convert.ToInt32(TextBox_HexStr_RdOnly_DeviceD(59).Text, 16)
        work_chr = (work_ChgHexStr \ TIMER_SEQ_MC_RUN) And TIMER_SEQ_MC_ALL_READ
        If work_chr <> 0 Then
            AsciiName += Chr(work_chr)
        End If
        work_chr = (work_ChgHexStr) And TIMER_SEQ_MC_ALL_READ
        If work_chr <> 0 Then
            AsciiName += Chr(work_chr)
        End If

        ' A register whose parts are both zero contributes nothing, so trailing zero registers
        ' shorten the name rather than adding filler characters.
        Return AsciiName
    End Function

End Class
