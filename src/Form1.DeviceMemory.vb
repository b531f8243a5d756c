' Builds the controls of the device-memory page on TabPage3 at run time, and fills the Form1
' arrays that hold them. The single method works with running x/y cursors. It lays out the M
' relays in three zones. M0–M23 show push buttons, with hidden check boxes at the same spot.
' M24–M47 show check boxes drawn as buttons. M48–M127 show small disabled flat buttons. It then
' places 80 read-only hex boxes for D0–D79, followed by editable command and parameter boxes named
' after D registers. Clickable controls are wired to MouseDown/MouseUp or CheckedChanged handlers,
' and entry boxes to a Long or Word PreviewKeyDown handler according to their register width.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " VB.NETコード デバイスボタンの作成（手動追加区間） "
    ''' <summary>
    ''' Runs top to bottom in fixed zones. Each zone resets x, y, width, height and space before its
    ''' loop, so a geometry change in one zone does not shift the next zone, except where a later
    ''' block reuses a width left by an earlier one. ReDim without Preserve replaces every array, so
    ''' this must finish before anything indexes DeviceM, Button_DeviceM, Label_DeviceM,
    ''' CheckBox_DeviceM, OnTimer_DeviceM or CmdData_DeviceM. The order of the AddRange calls also
    ''' matters, because it decides which of two overlapping controls is drawn in front.
    ''' </summary>
    Private Sub create_McProtocolDeviceMemory()
        '【Appendix】Visual Studioのデザイナ上で操作するボタンの作成に関しては、デザイナにて処理してください。
        '【Appendix】このメソッドでは、動的配置を行う場合の作成コードを記載しています。（将来の拡張用）

        Dim i As Integer
        Dim x As Integer    'ボタンを設置する座標
        Dim y As Integer    'ボタンを設置する座標
        Dim width As Integer    'ボタンなどのオブジェクトのサイズ（幅）width設定用
        Dim height As Integer   'ボタンなどのオブジェクトのサイズ（高さ）height設定用
        Dim space As Integer    '隣り合うオブジェクトとの間隔
        ' x returns to this value at each D-table row break, which leaves the strip from 0 to 23
        ' free for the row-head labels placed at x = 0.
        Dim dwLineShift As Integer    '改行用ラインシフト
        ' Counts completed D-table rows and doubles as the index into Label_DeviceD10 for the next
        ' row label.
        Dim dwNo As Integer
        ' Counts boxes in the current D-table row; it is reset to 0 at each break, so it never
        ' exceeds TIMER_SEQ_MC_PARA_ALL_WRITE.
        Dim lineCnt As Integer    '改行用のライン数（カウント用）

        '★基本となるM番デバイスの上に描画されるオブジェクトの検討方針
        '①M 0～M31 までは、【チェック有】のCheckBoxと【チェック無】のボタンを表示する。
        '②M32～M47 までは、【チェック有】のCheckBoxとボタンは無効化する。
        '③表示画面上はほとんど見えないが、ボタンの上にチェックボックスが重なっているイメージでボタン毎にチェックボックスを配置する。→実際の画面をみると理解出来ると思います。

        ReDim DeviceM(2 ^ 7 - 1)                            '描画用デバイスを確保（M0～M127）
        ' 2 ^ 7 - 1 evaluates to 127, giving 128 entries. The loops below fill every index from 0
        ' to 127 (0–15, 16–23, 24–31, 32–47, 48–127), so the whole array can be handed to AddRange
        ' without gaps.
        ReDim Button_DeviceM(2 ^ 7 - 1)                     '描画用にボタンを作成
        ' Same 128 entries as the buttons; every device from M0 to M127 receives a caption label
        ' in one of the loops.
        ReDim Label_DeviceM(2 ^ 7 - 1)
        ' 2 ^ 5 * 3 / 2 - 1 = 47, so 48 check boxes cover M0–M47 only. M48 and above have no check
        ' box, and indexing this array at 48 or more would be out of range.
        ReDim CheckBox_DeviceM(2 ^ 5 * 3 / 2 - 1)           '描画用チェックボックス（bit on/off　描画用）
        ' Only 32 entries (M0–M31). The M32–M47 loop deliberately leaves this array and
        ' CmdData_DeviceM alone, because index 32 would already be out of range.
        ReDim OnTimer_DeviceM(2 ^ 5 - 1)                    'オンタイマー（on時間　描画用／1s毎にオンタイマーを呼び出す？）
        ReDim CmdData_DeviceM(2 ^ 5 - 1)                    'PLCへの書き込み用データ
        ' Every device value starts at 0, including M48–M127, which get only display buttons.
        For i = 0 To 2 ^ 7 - 1   'M0～M127
            DeviceM(i) = 0       'デバイス値（初期値）
        Next

        '---------------------------------------------------------------------------------
        'ここまで来たら次は描画
        x = 12              'x座標
        ' Zone 1 geometry: the pitch between neighbouring devices is width + space = 26 + 8 = 34
        ' px, which every M loop uses to advance x.
        y = 12              'y座標
        width = 26          'ボタン幅
        height = 20         'ボタン高さ
        space = 8           'ボタン間隔

        ' Row 1, M0–M15, all at y = 12. The x positions are 12, 46, 80 … 522 (12 + 15·34). The
        ' button is the visible control here. Its check box twin occupies the identical rectangle
        ' but is hidden, so only the button shows and receives clicks.
        For i = 0 To 2 ^ 4 - 1    'M0～M15（1行目部分）を描画する
            '---------------------------------------------------------------------------------
            'ボタンの作成
            Button_DeviceM(i) = New System.Windows.Forms.Button()
            Button_DeviceM(i).Size = New System.Drawing.Size(width, height - 2)
            Button_DeviceM(i).Location = New System.Drawing.Point(x, y)
            Button_DeviceM(i).Name = "Button_DeviceM_" & CStr(i)     '名前
            Button_DeviceM(i).Text = ""                             '文字（後でCheckboxで上書きする為、空）
            Button_DeviceM(i).Enabled = True
            Button_DeviceM(i).FlatStyle = System.Windows.Forms.FlatStyle.Standard
            Button_DeviceM(i).TabStop = False
            ' Both press and release are routed to shared handlers. The pressed button is
            ' identified by its sender, and the Name set above carries the device number.
            AddHandler Button_DeviceM(i).MouseDown, AddressOf Button_DeviceM_MouseDown
            AddHandler Button_DeviceM(i).MouseUp, AddressOf Button_DeviceM_MouseUp
            '---------------------------------------------------------------------------------
            'チェックボックスの作成
            CheckBox_DeviceM(i) = New System.Windows.Forms.CheckBox()
            ' Appearance.Button makes the check box draw as a toggle button, so when it is shown
            ' it looks like the push buttons around it.
            CheckBox_DeviceM(i).Appearance = Appearance.Button     'ボタン外観にする
            CheckBox_DeviceM(i).Size = New System.Drawing.Size(width, height - 2)
            CheckBox_DeviceM(i).Location = New System.Drawing.Point(x, y)
            CheckBox_DeviceM(i).Name = "CheckBox_DeviceM_" & CStr(i) '名前
            CheckBox_DeviceM(i).Text = ""                           '文字（無し）
            CheckBox_DeviceM(i).Enabled = True
            CheckBox_DeviceM(i).FlatStyle = System.Windows.Forms.FlatStyle.Standard
            CheckBox_DeviceM(i).TabStop = False
            ' Hidden in this row: the push button at the same point is the control the user sees.
            CheckBox_DeviceM(i).Visible = False
            '---------------------------------------------------------------------------------
            'ラベルの作成
            Label_DeviceM(i) = New System.Windows.Forms.Label()
            Label_DeviceM(i).Name = "Label_DeviceM_" & CStr(i)      '名前
            Label_DeviceM(i).Text = "M" & CStr(i)                   'ラベルを設定
            Label_DeviceM(i).AutoSize = True
            Label_DeviceM(i).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            ' The caption sits 12 px above the control's top edge, i.e. at y = 0 for row 1.
            Label_DeviceM(i).Location = New System.Drawing.Point(x, y - 12)

            ' Advances by the 34 px pitch; x is not reset inside the loop, so all 16 devices share
            ' one line.
            x = x + width + space   '次の設置場所
            '---------------------------------------------------------------------------------
            'その他
            OnTimer_DeviceM(i) = New Stopwatch()
            ' The manual-write value for each device starts at 0.
            CmdData_DeviceM(i) = 0  'デバイス設定値（手動設定用ボタンのデフォルト値　0x0）
        Next

        '改行
        x = 12
        ' Line break: y = 12 + 20 + 2 + 1 = 35 for row 2, and x returns to 12.
        y = y + height + 2 + 1

        ' 2 ^ 3 * 3 - 1 = 23, so this covers M16–M23, the left half of row 2, at x = 12 … 250. The
        ' buttons are 16 px tall and pushed down 4 px (y 39–55), and the check boxes again stay
        ' hidden at the same rectangle.
        For i = 16 To 2 ^ 3 * 3 - 1  'M16～M23（2行目部分）をボタンのみでまずは描画する　→次にチェックボックスの描画
            '---------------------------------------------------------------------------------
            'ボタンの作成
            Button_DeviceM(i) = New System.Windows.Forms.Button()
            Button_DeviceM(i).Size = New System.Drawing.Size(width, height - 4)
            ' The +4 offset, together with the caption at y - 6, leaves room for the caption
            ' between row 1 and row 2.
            Button_DeviceM(i).Location = New System.Drawing.Point(x, y + 4)
            Button_DeviceM(i).Name = "Button_DeviceM_" & CStr(i)     '名前
            Button_DeviceM(i).Text = ""                             '文字（後でCheckboxで上書きする為、空）
            Button_DeviceM(i).Enabled = True
            Button_DeviceM(i).TabStop = False
            Button_DeviceM(i).FlatStyle = System.Windows.Forms.FlatStyle.Standard
            AddHandler Button_DeviceM(i).MouseDown, AddressOf Button_DeviceM_MouseDown
            AddHandler Button_DeviceM(i).MouseUp, AddressOf Button_DeviceM_MouseUp
            '---------------------------------------------------------------------------------
            'チェックボックスの作成
            CheckBox_DeviceM(i) = New System.Windows.Forms.CheckBox()
            CheckBox_DeviceM(i).Appearance = Appearance.Button      'ボタン外観にする
            CheckBox_DeviceM(i).Size = New System.Drawing.Size(width, height - 4)
            CheckBox_DeviceM(i).Location = New System.Drawing.Point(x, y + 4)
            CheckBox_DeviceM(i).Name = "CheckBox_DeviceM_" & CStr(i) '名前
            CheckBox_DeviceM(i).Text = ""
            CheckBox_DeviceM(i).Enabled = True
            CheckBox_DeviceM(i).FlatStyle = System.Windows.Forms.FlatStyle.Standard
            CheckBox_DeviceM(i).TabStop = False
            CheckBox_DeviceM(i).Visible = False
            '---------------------------------------------------------------------------------
            'ラベルの作成
            Label_DeviceM(i) = New System.Windows.Forms.Label()
            Label_DeviceM(i).Name = "Label_DeviceM_" & CStr(i)      '名前
            Label_DeviceM(i).Text = "M" & CStr(i)                   'ラベルを設定
            Label_DeviceM(i).AutoSize = True
            Label_DeviceM(i).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            ' Caption at y - 6 = 29, i.e. directly above the lowered control.
            Label_DeviceM(i).Location = New System.Drawing.Point(x, y - 6)
            Label_DeviceM(i).Visible = True
            Label_DeviceM(i).SendToBack()

            x = x + width + space   '次の設置場所
            '---------------------------------------------------------------------------------
            'その他
            OnTimer_DeviceM(i) = New Stopwatch()
            CmdData_DeviceM(i) = 0  'デバイス設定値（手動設定用ボタンのデフォルト値　0x0）
        Next

        ' M24–M31 continue the same row. x carries on from the previous loop, so M24 starts at 12
        ' + 8·34 = 284. Here the roles flip: the check box is the visible, wired control, while
        ' the button is hidden and gets no mouse handlers.
        For i = 24 To 2 ^ 5 - 1    'M24～M31（2行目部分）をボタンのチェックボックスを描画する
            '---------------------------------------------------------------------------------
            'ボタンの作成
            Button_DeviceM(i) = New System.Windows.Forms.Button()
            Button_DeviceM(i).Size = New System.Drawing.Size(width, height - 2)
            ' The hidden button sits at y - 3 and is 18 px tall, so its rectangle differs from the
            ' check box placed at y + 4.
            Button_DeviceM(i).Location = New System.Drawing.Point(x, y - 3)
            Button_DeviceM(i).Name = "Button_DeviceM_" & CStr(i)     '名前
            Button_DeviceM(i).Text = ""                             '文字（後でCheckboxで上書きする為、空）
            Button_DeviceM(i).Enabled = True
            Button_DeviceM(i).FlatStyle = System.Windows.Forms.FlatStyle.Standard
            Button_DeviceM(i).TabStop = False
            Button_DeviceM(i).Visible = False
            '---------------------------------------------------------------------------------
            'チェックボックスの作成
            CheckBox_DeviceM(i) = New System.Windows.Forms.CheckBox()
            CheckBox_DeviceM(i).Appearance = Appearance.Button     'ボタン外観にする
            CheckBox_DeviceM(i).Size = New System.Drawing.Size(width, height - 4)
            ' Same lowered rectangle as the M16–M23 buttons, so the visible controls of row 2 line
            ' up across both halves.
            CheckBox_DeviceM(i).Location = New System.Drawing.Point(x, y + 4)
            CheckBox_DeviceM(i).Name = "CheckBox_DeviceM_" & CStr(i) '名前
            CheckBox_DeviceM(i).Text = ""                           '文字（無し）
            CheckBox_DeviceM(i).Enabled = True
            CheckBox_DeviceM(i).FlatStyle = System.Windows.Forms.FlatStyle.Standard
            CheckBox_DeviceM(i).TabStop = False
            CheckBox_DeviceM(i).Visible = True
            ' Toggling one of these check boxes raises the shared CheckedChanged handler; the
            ' sender's Name identifies the device.
            AddHandler CheckBox_DeviceM(i).CheckedChanged, AddressOf CheckBox_DeviceM_CheckedChanged
            '---------------------------------------------------------------------------------
            'ラベルの作成
            Label_DeviceM(i) = New System.Windows.Forms.Label()
            Label_DeviceM(i).Name = "Label_DeviceM_" & CStr(i)      '名前
            Label_DeviceM(i).Text = "M" & CStr(i)                   'ラベルを設定
            Label_DeviceM(i).AutoSize = True
            Label_DeviceM(i).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Label_DeviceM(i).Location = New System.Drawing.Point(x, y - 6)
            Label_DeviceM(i).Visible = True
            Label_DeviceM(i).SendToBack()

            x = x + width + space   '次の設置場所
            '---------------------------------------------------------------------------------
            'その他
            OnTimer_DeviceM(i) = New Stopwatch()
            ' The last device given a CmdData slot; the array's upper bound is 31.
            CmdData_DeviceM(i) = 0  'デバイス設定値（手動設定用ボタンのデフォルト値　0x0）
        Next

        '改行
        x = 12
        ' Line break for row 3: y = 35 + 20 + 2 + 1 + 2 = 60, with two extra pixels compared with
        ' the previous break.
        y = y + height + 2 + 1 + 2

        ' 2 ^ 5 to 2 ^ 5 * 3 / 2 - 1, i.e. M32–M47, at x = 12 … 522. Only the check boxes are
        ' usable. The buttons are disabled, hidden and unwired, and this loop sets no Stopwatch or
        ' CmdData, because those arrays stop at M31.
        For i = 2 ^ 5 To 2 ^ 5 * 3 / 2 - 1    'M32～M47（3行目部分）を描画する　ボタンとチェックの両方を作る
            'ボタンの作成
            Button_DeviceM(i) = New System.Windows.Forms.Button()
            Button_DeviceM(i).Size = New System.Drawing.Size(width, height - 4)
            Button_DeviceM(i).Location = New System.Drawing.Point(x, y + 4)
            Button_DeviceM(i).Name = "Button_DeviceM_" & CStr(i)     '名前
            Button_DeviceM(i).Text = ""                             '文字（後でCheckboxで上書きする為、空）
            ' Disabled and invisible: the button exists only so that Button_DeviceM has no empty
            ' slot when it is added to the page.
            Button_DeviceM(i).Enabled = False
            Button_DeviceM(i).Visible = False
            '---------------------------------------------------------------------------------
            'チェックボックスの作成
            CheckBox_DeviceM(i) = New System.Windows.Forms.CheckBox()
            CheckBox_DeviceM(i).Appearance = Appearance.Button       'ボタン外観にする
            CheckBox_DeviceM(i).Size = New System.Drawing.Size(width, height - 4)
            CheckBox_DeviceM(i).Location = New System.Drawing.Point(x, y + 4)
            CheckBox_DeviceM(i).Name = "CheckBox_DeviceM_" & CStr(i) '名前
            CheckBox_DeviceM(i).Text = ""                           '文字（無し）
            CheckBox_DeviceM(i).Enabled = True
            CheckBox_DeviceM(i).FlatStyle = System.Windows.Forms.FlatStyle.Standard
            CheckBox_DeviceM(i).TabStop = False
            CheckBox_DeviceM(i).Visible = True
            ' Wired like M24–M31, so a single handler serves every visible check box from M24 to
            ' M47.
            AddHandler CheckBox_DeviceM(i).CheckedChanged, AddressOf CheckBox_DeviceM_CheckedChanged
            '---------------------------------------------------------------------------------
            'ラベルの作成
            Label_DeviceM(i) = New System.Windows.Forms.Label()
            Label_DeviceM(i).Name = "Label_DeviceM_" & CStr(i)      '名前
            Label_DeviceM(i).Text = "M" & CStr(i)                   'ラベルを設定
            Label_DeviceM(i).AutoSize = True
            Label_DeviceM(i).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Label_DeviceM(i).Location = New System.Drawing.Point(x, y - 6)
            Label_DeviceM(i).Visible = True
            Label_DeviceM(i).SendToBack()

            ' Advances x; nothing else per device is needed in this zone.
            x = x + width + space   '次の設置場所
        Next

        '---------------------------------------------------------------------------------
        'ここまで来たら、画面のタブ「GR-Y40／C16」へ表示を行う
        With TabPage3
            ' The check boxes are added before the buttons and labels. WinForms draws lower
            ' Controls indices in front, so each check box sits above a button that shares its
            ' rectangle. Reordering these AddRange calls would bury the check boxes.
            Call .Controls.AddRange(CheckBox_DeviceM) 'N,nn00～nn0F
        End With

        '------------------------------------------------------
        'M48～M127までの描画
        '------------------------------------------------------
        '開始座標
        x = 15      'x座標
        ' Starts at y = 67, but the first loop pass (i = 48) triggers a line break, so the first
        ' row of this zone lands at y = 67 + 12 + 12 = 91.
        y = 65 + 2  'y座標
        width = 20  'ボタン幅
        height = 12 'ボタン高さ
        ' Pitch 20 + 14 = 34 px, the same horizontal spacing as the rows above, so columns line up
        ' by device number mod 16.
        space = 14

        ' 2 ^ 5 * 3 / 2 = 48, so M48–M127: 80 devices in five rows of 16.
        For i = 2 ^ 5 * 3 / 2 To 2 ^ 7 - 1   'M48～M127
            '改行
            If (i And 2 ^ 4 - 1) = 0 Then           'And 0xF=0000 1111 → i mod 16 = 0 と同一
                x = 15
                y = y + height + 12
            End If

            '---------------------------------------------------------------------------------
            'ボタンの作成
            Button_DeviceM(i) = New System.Windows.Forms.Button()
            ' 20×12 px, smaller than the zone 1 controls; Flat style below lets the colour fill
            ' the whole face.
            Button_DeviceM(i).Size = New System.Drawing.Size(width, height)
            Button_DeviceM(i).Location = New System.Drawing.Point(x, y)
            Button_DeviceM(i).Name = "Button_DeviceM_" & CStr(i)      '名前
            Button_DeviceM(i).Text = ""                               '文字（空）
            ' Disabled and given no handlers, so these buttons only display state and cannot be
            ' clicked; M48 and above have no check box either.
            Button_DeviceM(i).Enabled = False                         'デバイス画面・情報へ表示用（0～）？
            Button_DeviceM(i).FlatStyle = System.Windows.Forms.FlatStyle.Flat
            '---------------------------------------------------------------------------------
            'ラベルの作成
            Label_DeviceM(i) = New System.Windows.Forms.Label()
            Label_DeviceM(i).Name = "Label_DeviceM_" & CStr(i)      '名前
            Label_DeviceM(i).Text = "M" & CStr(i)                   'ラベルを設定
            Label_DeviceM(i).AutoSize = True
            Label_DeviceM(i).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            ' Caption shifted 3 px left and 12 px up, so the "M" text centres over the narrower 20
            ' px button.
            Label_DeviceM(i).Location = New System.Drawing.Point(x - 3, y - 12)

            x = x + width + space   '次の設置場所
        Next

        '---------------------------------------------------------------------------------
        'ここまで来たら、画面のタブ「GR-Y40／C16」へ表示を行う
        With TabPage3
            ' Buttons go in after the check boxes (see above), then labels. All 128 slots of both
            ' arrays were filled, so nothing empty is passed.
            Call .Controls.AddRange(Button_DeviceM)  'N,nn00～nn0F
            Call .Controls.AddRange(Label_DeviceM)   'N,nn00～nn0F
        End With

        '------------------------------------------------------
        'Dデバイスの描画（16進数表示用・読み出し専用）
        '------------------------------------------------------
        ReDim TextBox_HexStr_RdOnly_DeviceD(79)             'D0～D79表示用テキストボックス
        ReDim Label_DeviceD10(7)                            '行頭ラベル

        '開始座標
        dwLineShift = 24
        x = dwLineShift     'x座標
        ' y = 318 puts the table below the last parameter row, which starts at y = 299.
        y = 318             'y座標
        width = 44          'テキストボックス幅
        height = 13         'テキストボックス高さ
        ' Pitch 44 + 8 = 52 px between hex boxes in a row.
        space = 8
        dwNo = 0

        '---------------------------------------------------------------------------------
        '行頭ラベルの作成（1行目）
        Label_DeviceD10(0) = New System.Windows.Forms.Label()
        Label_DeviceD10(0).Name = "Label_DeviceD10_" & CStr(dwNo)   '名前
        ' The first row label is written as "D 0" with a space. Later labels are built as "D" &
        ' number with no space.
        Label_DeviceD10(0).Text = "D 0"
        Label_DeviceD10(0).AutoSize = True
        Label_DeviceD10(0).Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_DeviceD10(0).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' y + 4 lowers the label slightly to centre it against the 13 px boxes of its row.
        Label_DeviceD10(0).Location = New System.Drawing.Point(0, y + 4)

        lineCnt = 0
        For i = 0 To 79     'D0～D79
            '---------------------------------------------------------------------------------
            'テキストボックスの作成
            TextBox_HexStr_RdOnly_DeviceD(i) = New System.Windows.Forms.TextBox()
            ' With Multiline off, a TextBox keeps a font-driven height; turning it on lets the 13
            ' px height in SetBounds take effect.
            TextBox_HexStr_RdOnly_DeviceD(i).Multiline = True
            TextBox_HexStr_RdOnly_DeviceD(i).SetBounds(x, y, width, height)
            TextBox_HexStr_RdOnly_DeviceD(i).Name = "TextBox_DeviceD" & CStr(i)     '名前
            TextBox_HexStr_RdOnly_DeviceD(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            ' Read-only and out of the Tab order: these boxes only show values written into them
            ' by code.
            TextBox_HexStr_RdOnly_DeviceD(i).ReadOnly = True
            TextBox_HexStr_RdOnly_DeviceD(i).TabStop = False
            TextBox_HexStr_RdOnly_DeviceD(i).Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
            ' Every box shows "FFFF" until code replaces its text.
            TextBox_HexStr_RdOnly_DeviceD(i).Text = "FFFF"                          '初期値
            TextBox_HexStr_RdOnly_DeviceD(i).WordWrap = False

            ' x advances by 52 px per box while lineCnt tracks how many boxes sit in the current
            ' row.
            x = x + width + space   '次の設置場所
            lineCnt = lineCnt + 1

            '改行
            If lineCnt = TIMER_SEQ_MC_PARA_ALL_WRITE Then
                x = dwLineShift
                ' y advances by the box height only, so consecutive rows touch with no gap.
                y = y + height
                lineCnt = 0
                dwNo = dwNo + 1
                ' dwNo can exceed the label count when more rows are broken than labels exist. The
                ' guard stops writing past index 7 instead of throwing.
                If dwNo < Label_DeviceD10.Length Then
                    '---------------------------------------------------------------------------------
                    '行頭ラベルの作成
                    Label_DeviceD10(dwNo) = New System.Windows.Forms.Label()
                    Label_DeviceD10(dwNo).Name = "Label_DeviceD10_" & CStr(dwNo)     '名前
                    ' Every completed row holds exactly TIMER_SEQ_MC_PARA_ALL_WRITE boxes. After
                    ' dwNo breaks, the next box index is therefore TIMER_SEQ_MC_PARA_ALL_WRITE ·
                    ' dwNo, so the label names the first D register of its row.
                    Label_DeviceD10(dwNo).Text = "D" & CStr(TIMER_SEQ_MC_PARA_ALL_WRITE * dwNo)
                    Label_DeviceD10(dwNo).AutoSize = True
                    Label_DeviceD10(dwNo).Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
                    Label_DeviceD10(dwNo).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                    Label_DeviceD10(dwNo).Location = New System.Drawing.Point(0, y + 4)
                End If
            End If
        Next

        With TabPage3
            ' Boxes are added before the row labels; they do not overlap, so the order only
            ' affects collection indices here.
            Call .Controls.AddRange(TextBox_HexStr_RdOnly_DeviceD)
            Call .Controls.AddRange(Label_DeviceD10)
        End With

        '------------------------------------------------------
        'コマンドデータ入力欄の描画（1行目）
        '------------------------------------------------------
        x = 24
        ' y = 209 starts the entry rows below the last M48–M127 button row (y = 187, 12 px tall).
        y = 209
        width = 80
        height = 20
        space = 8

        'D0/D1
        TextBox_McCmdData_Pulse = New System.Windows.Forms.TextBox()
        TextBox_McCmdData_Pulse.Name = "TextBox_McCmdData_Pulse"
        TextBox_McCmdData_Pulse.SetBounds(x, y, width, height)
        ' TabStop is cleared on each entry box, so Tab never lands on them; they are reached with
        ' the mouse.
        TextBox_McCmdData_Pulse.TabStop = False
        TextBox_McCmdData_Pulse.Text = ""
        TextBox_McCmdData_Pulse.WordWrap = False
        ' Two-register field, hence the Long key handler shared by all the paired boxes.
        AddHandler TextBox_McCmdData_Pulse.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McCmdData_Pulse)
        Label_McCmdData_Pulse = New System.Windows.Forms.Label()
        Label_McCmdData_Pulse.Name = "Label_McCmdData_Pulse"
        Label_McCmdData_Pulse.Text = "D0/D1"
        Label_McCmdData_Pulse.AutoSize = True
        Label_McCmdData_Pulse.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        ' Caption 3 px left of the box and TIMER_SEQ_MC_PARA_ALL_WRITE pixels above it, the same
        ' offset every entry caption uses.
        Label_McCmdData_Pulse.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McCmdData_Pulse)

        'D2/D3
        x = x + 104
        TextBox_McCmdData_HSpeed = New System.Windows.Forms.TextBox()
        TextBox_McCmdData_HSpeed.Name = "TextBox_McCmdData_HSpeed"
        TextBox_McCmdData_HSpeed.SetBounds(x, y, width, height)
        TextBox_McCmdData_HSpeed.TabStop = False
        TextBox_McCmdData_HSpeed.Text = ""
        TextBox_McCmdData_HSpeed.WordWrap = False
        AddHandler TextBox_McCmdData_HSpeed.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McCmdData_HSpeed)
        Label_McCmdData_HSpeed = New System.Windows.Forms.Label()
        Label_McCmdData_HSpeed.Name = "Label_McCmdData_HSpeed"
        Label_McCmdData_HSpeed.Text = "D2/D3"
        Label_McCmdData_HSpeed.AutoSize = True
        Label_McCmdData_HSpeed.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McCmdData_HSpeed.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McCmdData_HSpeed)

        'D4/D5
        x = x + 104
        TextBox_McCmdData_LSpeed = New System.Windows.Forms.TextBox()
        TextBox_McCmdData_LSpeed.Name = "TextBox_McCmdData_LSpeed"
        TextBox_McCmdData_LSpeed.SetBounds(x, y, width, height)
        TextBox_McCmdData_LSpeed.TabStop = False
        TextBox_McCmdData_LSpeed.Text = ""
        TextBox_McCmdData_LSpeed.WordWrap = False
        AddHandler TextBox_McCmdData_LSpeed.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McCmdData_LSpeed)
        Label_McCmdData_LSpeed = New System.Windows.Forms.Label()
        Label_McCmdData_LSpeed.Name = "Label_McCmdData_LSpeed"
        Label_McCmdData_LSpeed.Text = "D4/D5"
        Label_McCmdData_LSpeed.AutoSize = True
        Label_McCmdData_LSpeed.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McCmdData_LSpeed.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McCmdData_LSpeed)

        'D6
        x = x + 104
        ' D6 is a single register: it is narrowed to 44 px and uses the Word handler, though it
        ' keeps the 104 px column at x = 336.
        width = 44
        TextBox_McCmdData_Rate = New System.Windows.Forms.TextBox()
        TextBox_McCmdData_Rate.Name = "TextBox_McCmdData_Rate"
        TextBox_McCmdData_Rate.SetBounds(x, y, width, height)
        TextBox_McCmdData_Rate.TabStop = False
        TextBox_McCmdData_Rate.Text = ""
        TextBox_McCmdData_Rate.WordWrap = False
        AddHandler TextBox_McCmdData_Rate.PreviewKeyDown, AddressOf TextBox_McDebugData_Word_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McCmdData_Rate)
        Label_McCmdData_Rate = New System.Windows.Forms.Label()
        Label_McCmdData_Rate.Name = "Label_McCmdData_Rate"
        Label_McCmdData_Rate.Text = "D6"
        Label_McCmdData_Rate.AutoSize = True
        Label_McCmdData_Rate.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McCmdData_Rate.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McCmdData_Rate)

        'D8
        x = x + 104
        width = 44
        TextBox_McCmdData_MinPulse = New System.Windows.Forms.TextBox()
        TextBox_McCmdData_MinPulse.Name = "TextBox_McCmdData_MinPulse"
        TextBox_McCmdData_MinPulse.SetBounds(x, y, width, height)
        TextBox_McCmdData_MinPulse.TabStop = False
        TextBox_McCmdData_MinPulse.Text = ""
        TextBox_McCmdData_MinPulse.WordWrap = False
        AddHandler TextBox_McCmdData_MinPulse.PreviewKeyDown, AddressOf TextBox_McDebugData_Word_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McCmdData_MinPulse)
        Label_McCmdData_MinPulse = New System.Windows.Forms.Label()
        Label_McCmdData_MinPulse.Name = "Label_McCmdData_MinPulse"
        Label_McCmdData_MinPulse.Text = "D8"
        Label_McCmdData_MinPulse.AutoSize = True
        Label_McCmdData_MinPulse.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McCmdData_MinPulse.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McCmdData_MinPulse)

        'D9
        x = x + 52
        width = 44
        TextBox_McCmdData_WaitTime = New System.Windows.Forms.TextBox()
        TextBox_McCmdData_WaitTime.Name = "TextBox_McCmdData_WaitTime"
        TextBox_McCmdData_WaitTime.SetBounds(x, y, width, height)
        TextBox_McCmdData_WaitTime.TabStop = False
        TextBox_McCmdData_WaitTime.Text = ""
        TextBox_McCmdData_WaitTime.WordWrap = False
        AddHandler TextBox_McCmdData_WaitTime.PreviewKeyDown, AddressOf TextBox_McDebugData_Word_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McCmdData_WaitTime)
        Label_McCmdData_WaitTime = New System.Windows.Forms.Label()
        Label_McCmdData_WaitTime.Name = "Label_McCmdData_WaitTime"
        Label_McCmdData_WaitTime.Text = "D9"
        Label_McCmdData_WaitTime.AutoSize = True
        Label_McCmdData_WaitTime.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McCmdData_WaitTime.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McCmdData_WaitTime)

        '------------------------------------------------------
        'コマンドデータ・パラメータ入力欄の描画（2行目）
        '------------------------------------------------------
        x = 24
        ' Row 2 at y = 209 + 30 = 239; every entry row is 30 px below the previous one.
        y = y + 30
        width = 80
        height = 20
        space = 8

        'D10
        width = 44
        TextBox_McCmdData_DriveTime = New System.Windows.Forms.TextBox()
        TextBox_McCmdData_DriveTime.Name = "TextBox_McCmdData_DriveTime"
        TextBox_McCmdData_DriveTime.SetBounds(x, y, width, height)
        TextBox_McCmdData_DriveTime.TabStop = False
        TextBox_McCmdData_DriveTime.Text = ""
        TextBox_McCmdData_DriveTime.WordWrap = False
        AddHandler TextBox_McCmdData_DriveTime.PreviewKeyDown, AddressOf TextBox_McDebugData_Word_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McCmdData_DriveTime)
        Label_McCmdData_DriveTime = New System.Windows.Forms.Label()
        Label_McCmdData_DriveTime.Name = "Label_McCmdData_DriveTime"
        Label_McCmdData_DriveTime.Text = "D10"
        Label_McCmdData_DriveTime.AutoSize = True
        Label_McCmdData_DriveTime.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McCmdData_DriveTime.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McCmdData_DriveTime)

        'D12
        x = x + 104
        width = 44
        TextBox_McCmdData_RepeatCnt = New System.Windows.Forms.TextBox()
        TextBox_McCmdData_RepeatCnt.Name = "TextBox_McCmdData_RepeatCnt"
        TextBox_McCmdData_RepeatCnt.SetBounds(x, y, width, height)
        TextBox_McCmdData_RepeatCnt.TabStop = False
        TextBox_McCmdData_RepeatCnt.Text = ""
        TextBox_McCmdData_RepeatCnt.WordWrap = False
        AddHandler TextBox_McCmdData_RepeatCnt.PreviewKeyDown, AddressOf TextBox_McDebugData_Word_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McCmdData_RepeatCnt)
        Label_McCmdData_RepeatCnt = New System.Windows.Forms.Label()
        Label_McCmdData_RepeatCnt.Name = "Label_McCmdData_RepeatCnt"
        Label_McCmdData_RepeatCnt.Text = "D12"
        Label_McCmdData_RepeatCnt.AutoSize = True
        Label_McCmdData_RepeatCnt.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McCmdData_RepeatCnt.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McCmdData_RepeatCnt)

        'D16/D17
        x = x + 104
        ' Two 104 px steps skip the x = 232 column, so D16/D17 starts at x = 336, under D6.
        x = x + 104
        ' Back to 80 px for paired fields. The width is not set again until D36, so every box in
        ' row 3 and the first three in row 4 inherit it.
        width = 80
        TextBox_McParameter_Pulse1 = New System.Windows.Forms.TextBox()
        TextBox_McParameter_Pulse1.Name = "TextBox_McParameter_Pulse1"
        TextBox_McParameter_Pulse1.SetBounds(x, y, width, height)
        TextBox_McParameter_Pulse1.TabStop = False
        TextBox_McParameter_Pulse1.Text = ""
        TextBox_McParameter_Pulse1.WordWrap = False
        AddHandler TextBox_McParameter_Pulse1.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_Pulse1)
        Label_McParameter_Pulse1 = New System.Windows.Forms.Label()
        Label_McParameter_Pulse1.Name = "Label_McParameter_Pulse1"
        Label_McParameter_Pulse1.Text = "D16/D17"
        Label_McParameter_Pulse1.AutoSize = True
        Label_McParameter_Pulse1.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_Pulse1.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_Pulse1)

        'D18/D19
        x = x + 104
        TextBox_McParameter_HSpeed1 = New System.Windows.Forms.TextBox()
        TextBox_McParameter_HSpeed1.Name = "TextBox_McParameter_HSpeed1"
        TextBox_McParameter_HSpeed1.SetBounds(x, y, width, height)
        TextBox_McParameter_HSpeed1.TabStop = False
        TextBox_McParameter_HSpeed1.Text = ""
        TextBox_McParameter_HSpeed1.WordWrap = False
        AddHandler TextBox_McParameter_HSpeed1.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_HSpeed1)
        Label_McParameter_HSpeed1 = New System.Windows.Forms.Label()
        Label_McParameter_HSpeed1.Name = "Label_McParameter_HSpeed1"
        Label_McParameter_HSpeed1.Text = "D18/D19"
        Label_McParameter_HSpeed1.AutoSize = True
        Label_McParameter_HSpeed1.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_HSpeed1.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_HSpeed1)

        '------------------------------------------------------
        'パラメータ入力欄の描画（3行目）
        '------------------------------------------------------
        x = 24
        ' Row 3 at y = 269, with all five columns (24, 128, 232, 336, 440) holding paired fields
        ' that rely on the width set for D16.
        y = y + 30

        'D20/D21
        TextBox_McParameter_Pulse2 = New System.Windows.Forms.TextBox()
        TextBox_McParameter_Pulse2.Name = "TextBox_McParameter_Pulse2"
        TextBox_McParameter_Pulse2.SetBounds(x, y, width, height)
        TextBox_McParameter_Pulse2.TabStop = False
        TextBox_McParameter_Pulse2.Text = ""
        TextBox_McParameter_Pulse2.WordWrap = False
        AddHandler TextBox_McParameter_Pulse2.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_Pulse2)
        Label_McParameter_Pulse2 = New System.Windows.Forms.Label()
        Label_McParameter_Pulse2.Name = "Label_McParameter_Pulse2"
        Label_McParameter_Pulse2.Text = "D20/D21"
        Label_McParameter_Pulse2.AutoSize = True
        Label_McParameter_Pulse2.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_Pulse2.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_Pulse2)

        'D22/D23
        x = x + 104
        TextBox_McParameter_HSpeed2 = New System.Windows.Forms.TextBox()
        TextBox_McParameter_HSpeed2.Name = "TextBox_McParameter_HSpeed2"
        TextBox_McParameter_HSpeed2.SetBounds(x, y, width, height)
        TextBox_McParameter_HSpeed2.TabStop = False
        TextBox_McParameter_HSpeed2.Text = ""
        TextBox_McParameter_HSpeed2.WordWrap = False
        AddHandler TextBox_McParameter_HSpeed2.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_HSpeed2)
        Label_McParameter_HSpeed2 = New System.Windows.Forms.Label()
        Label_McParameter_HSpeed2.Name = "Label_McParameter_HSpeed2"
        Label_McParameter_HSpeed2.Text = "D22/D23"
        Label_McParameter_HSpeed2.AutoSize = True
        Label_McParameter_HSpeed2.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_HSpeed2.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_HSpeed2)

        'D24/D25
        x = x + 104
        TextBox_McParameter_Pulse3 = New System.Windows.Forms.TextBox()
        TextBox_McParameter_Pulse3.Name = "TextBox_McParameter_Pulse3"
        TextBox_McParameter_Pulse3.SetBounds(x, y, width, height)
        TextBox_McParameter_Pulse3.TabStop = False
        TextBox_McParameter_Pulse3.Text = ""
        TextBox_McParameter_Pulse3.WordWrap = False
        AddHandler TextBox_McParameter_Pulse3.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_Pulse3)
        Label_McParameter_Pulse3 = New System.Windows.Forms.Label()
        Label_McParameter_Pulse3.Name = "Label_McParameter_Pulse3"
        Label_McParameter_Pulse3.Text = "D24/D25"
        Label_McParameter_Pulse3.AutoSize = True
        Label_McParameter_Pulse3.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_Pulse3.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_Pulse3)

        'D26/D27
        x = x + 104
        TextBox_McParameter_HSpeed3 = New System.Windows.Forms.TextBox()
        TextBox_McParameter_HSpeed3.Name = "TextBox_McParameter_HSpeed3"
        TextBox_McParameter_HSpeed3.SetBounds(x, y, width, height)
        TextBox_McParameter_HSpeed3.TabStop = False
        TextBox_McParameter_HSpeed3.Text = ""
        TextBox_McParameter_HSpeed3.WordWrap = False
        AddHandler TextBox_McParameter_HSpeed3.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_HSpeed3)
        Label_McParameter_HSpeed3 = New System.Windows.Forms.Label()
        Label_McParameter_HSpeed3.Name = "Label_McParameter_HSpeed3"
        Label_McParameter_HSpeed3.Text = "D26/D27"
        Label_McParameter_HSpeed3.AutoSize = True
        Label_McParameter_HSpeed3.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_HSpeed3.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_HSpeed3)

        'D28/D29
        x = x + 104
        TextBox_McParameter_Pulse4 = New System.Windows.Forms.TextBox()
        TextBox_McParameter_Pulse4.Name = "TextBox_McParameter_Pulse4"
        TextBox_McParameter_Pulse4.SetBounds(x, y, width, height)
        TextBox_McParameter_Pulse4.TabStop = False
        TextBox_McParameter_Pulse4.Text = ""
        TextBox_McParameter_Pulse4.WordWrap = False
        AddHandler TextBox_McParameter_Pulse4.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_Pulse4)
        Label_McParameter_Pulse4 = New System.Windows.Forms.Label()
        Label_McParameter_Pulse4.Name = "Label_McParameter_Pulse4"
        Label_McParameter_Pulse4.Text = "D28/D29"
        Label_McParameter_Pulse4.AutoSize = True
        Label_McParameter_Pulse4.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_Pulse4.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_Pulse4)

        '------------------------------------------------------
        'パラメータ入力欄の描画（4行目）
        '------------------------------------------------------
        x = 24
        ' Row 4 at y = 299; its boxes, 20 px tall, end just above the D table that starts at y =
        ' 318.
        y = y + 30

        'D30/D31
        TextBox_McParameter_HSpeed4 = New System.Windows.Forms.TextBox()
        TextBox_McParameter_HSpeed4.Name = "TextBox_McParameter_HSpeed4"
        TextBox_McParameter_HSpeed4.SetBounds(x, y, width, height)
        TextBox_McParameter_HSpeed4.TabStop = False
        TextBox_McParameter_HSpeed4.Text = ""
        TextBox_McParameter_HSpeed4.WordWrap = False
        AddHandler TextBox_McParameter_HSpeed4.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_HSpeed4)
        Label_McParameter_HSpeed4 = New System.Windows.Forms.Label()
        Label_McParameter_HSpeed4.Name = "Label_McParameter_HSpeed4"
        Label_McParameter_HSpeed4.Text = "D30/D31"
        Label_McParameter_HSpeed4.AutoSize = True
        Label_McParameter_HSpeed4.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_HSpeed4.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_HSpeed4)

        'D32/D33
        x = x + 104
        TextBox_McParameter_JogSpeed = New System.Windows.Forms.TextBox()
        TextBox_McParameter_JogSpeed.Name = "TextBox_McParameter_JogSpeed"
        TextBox_McParameter_JogSpeed.SetBounds(x, y, width, height)
        TextBox_McParameter_JogSpeed.TabStop = False
        TextBox_McParameter_JogSpeed.Text = ""
        TextBox_McParameter_JogSpeed.WordWrap = False
        AddHandler TextBox_McParameter_JogSpeed.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_JogSpeed)
        Label_McParameter_JogSpeed = New System.Windows.Forms.Label()
        Label_McParameter_JogSpeed.Name = "Label_McParameter_JogSpeed"
        Label_McParameter_JogSpeed.Text = "D32/D33"
        Label_McParameter_JogSpeed.AutoSize = True
        Label_McParameter_JogSpeed.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_JogSpeed.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_JogSpeed)

        'D34/D35
        x = x + 104
        TextBox_McParameter_LSpeed = New System.Windows.Forms.TextBox()
        TextBox_McParameter_LSpeed.Name = "TextBox_McParameter_LSpeed"
        TextBox_McParameter_LSpeed.SetBounds(x, y, width, height)
        TextBox_McParameter_LSpeed.TabStop = False
        TextBox_McParameter_LSpeed.Text = ""
        TextBox_McParameter_LSpeed.WordWrap = False
        AddHandler TextBox_McParameter_LSpeed.PreviewKeyDown, AddressOf TextBox_McDebugData_Long_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_LSpeed)
        Label_McParameter_LSpeed = New System.Windows.Forms.Label()
        Label_McParameter_LSpeed.Name = "Label_McParameter_LSpeed"
        Label_McParameter_LSpeed.Text = "D34/D35"
        Label_McParameter_LSpeed.AutoSize = True
        Label_McParameter_LSpeed.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_LSpeed.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_LSpeed)

        'D36
        x = x + 104
        ' D36 closes the page: a single register at x = 336, narrowed to 44 px and using the Word
        ' handler.
        width = 44
        TextBox_McParameter_Rate = New System.Windows.Forms.TextBox()
        TextBox_McParameter_Rate.Name = "TextBox_McParameter_Rate"
        TextBox_McParameter_Rate.SetBounds(x, y, width, height)
        TextBox_McParameter_Rate.TabStop = False
        TextBox_McParameter_Rate.Text = ""
        TextBox_McParameter_Rate.WordWrap = False
        AddHandler TextBox_McParameter_Rate.PreviewKeyDown, AddressOf TextBox_McDebugData_Word_PreviewKeyDown
        TabPage3.Controls.Add(TextBox_McParameter_Rate)
        Label_McParameter_Rate = New System.Windows.Forms.Label()
        Label_McParameter_Rate.Name = "Label_McParameter_Rate"
        Label_McParameter_Rate.Text = "D36"
        Label_McParameter_Rate.AutoSize = True
        Label_McParameter_Rate.Font = New System.Drawing.Font("MS UI Gothic", 8.25F)
        Label_McParameter_Rate.Location = New System.Drawing.Point(x - 3, y - TIMER_SEQ_MC_PARA_ALL_WRITE)
        TabPage3.Controls.Add(Label_McParameter_Rate)
    End Sub
#End Region


End Class
