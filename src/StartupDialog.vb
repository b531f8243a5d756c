''' <summary>
''' Lets the user pick a serial port before startup, or continue with no port, and switches the
''' dialog's captions between three languages. On load and on each rescan, the port list is rebuilt
''' from the system's port names, followed by one trailing "not connected" entry. The selection
''' returns to the previously shown port if it is still present. Choosing a language relabels the
''' controls and then triggers a rescan through a simulated click.
''' </summary>
Public Class StartupDialog


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'ポートの一覧から全てを取得して追加
    Private Sub StartupDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ComCount counts the real ports added. ComSetInd holds the list index of the port that
        ' matches the combo box text, and stays -1 when nothing matches.
        Dim ComCount As Integer = 0
        Dim ComSetInd As Integer = -1

        ComboBox1.Items.Clear()
        For Each item As String In System.IO.Ports.SerialPort.GetPortNames()

            ComboBox1.Items.Add(item)

            ' Compares each port name with the text the combo box shows now, so a port that is
            ' still present keeps its place as the selection.
            If item = ComboBox1.Text Then
                '以前選択されていたPort名の場所を記憶しておく
                ComSetInd = ComCount
            End If

            ComCount = ComCount + 1

        Next item
        ' The placeholder is always added after the ports, so it is always the last item.
        ComboBox1.Items.Add("未接続")

        Button_ComSet.Text = "決定"
        ' With no ports, the placeholder is the only item. Count - 1 is then 0, and the caution
        ' label is shown.
        If ComCount = 0 Then
            ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
            Label_CautionNonCOM.Visible = True
        Else
            ' Example: ports COM1 and COM3 with the text "COM3" give the items COM1, COM3 and the
            ' placeholder, and index 1 is selected. If the text matches no port, the first port is
            ' used.
            If ComSetInd >= 0 Then
                ComboBox1.SelectedIndex = ComSetInd
            Else
                ComboBox1.SelectedIndex = 0
            End If
            Label_CautionNonCOM.Visible = False
        End If
    End Sub

    Private Sub Button_ComReSerch_Click(sender As Object, e As EventArgs) Handles Button_ComReSerch.Click
        ' リストをクリアする
        ComboBox1.Items.Clear()
        Dim ComCount As Integer = 0
        Dim ComSetInd As Integer = -1
        For Each item As String In System.IO.Ports.SerialPort.GetPortNames()

            ComboBox1.Items.Add(item)

            ' Same matching as on load, so a rescan keeps the chosen port when it still exists.
            If item = ComboBox1.Text Then
                '以前選択されていたPort名の場所を記憶しておく
                ComSetInd = ComCount
            End If

            ComCount = ComCount + 1
        Next item

        '言語設定を適用
        If ComboBox2.SelectedIndex = 2 Then
            ' The placeholder text follows the language chosen in ComboBox2, where index 2 and
            ' index 1 each select their own wording.
            ComboBox1.Items.Add("无法连接")
        ElseIf ComboBox2.SelectedIndex = 1 Then
            ComboBox1.Items.Add("Not Connect")
        Else
            ComboBox1.Items.Add("未接続")
        End If

        If ComCount = 0 Then
            ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
            Label_CautionNonCOM.Visible = True
        Else
            If ComSetInd >= 0 Then
                ComboBox1.SelectedIndex = ComSetInd
            Else
                ComboBox1.SelectedIndex = 0
            End If
            '言語設定を適用
            If ComboBox2.SelectedIndex = 2 Then
                Me.Button_ComSet.Text = "决定"
            ElseIf ComboBox2.SelectedIndex = 1 Then
                Me.Button_ComSet.Text = "Determine"
            Else
                Me.Button_ComSet.Text = "決定"
            End If

            Label_CautionNonCOM.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Closes the dialog with OK. The caller reads the chosen item from ComboBox1.
    ''' </summary>
    Private Sub Button_ComSet_Click(sender As Object, e As EventArgs) Handles Button_ComSet.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedIndex = 0 Then
            Label1.Text = "COMポートの選択"
            Button_ComReSerch.Text = "COM 再検索"
            Label_CautionNonCOM.Text = "COMポートを接続してから" & vbCrLf & "再検索してください"
            ' A count above 1 means at least one real port besides the trailing placeholder.
            If ComboBox1.Items.Count > 1 Then
                Button_ComSet.Text = "COM 設定"
            Else
                Button_ComSet.Text = "COMなしで起動"
                ComboBox1.Items.Clear()
                ComboBox1.Items.Add("未接続")
            End If
        ElseIf ComboBox2.SelectedIndex = 1 Then
            Label1.Text = "Select ComPort"
            Button_ComReSerch.Text = "COM Search again"
            Label_CautionNonCOM.Text = "Please connect the COM port" & vbCrLf & "and search again"
            If ComboBox1.Items.Count > 1 Then
                Button_ComSet.Text = "Determine"
            Else
                Button_ComSet.Text = "Boot" & vbCrLf & "without COM port"
                ComboBox1.Items.Clear()
                ComboBox1.Items.Add("disconnected")
            End If
        ElseIf ComboBox2.SelectedIndex = 2 Then
            Label1.Text = "COM端口选择"
            Button_ComReSerch.Text = "再次搜索COM口"
            Label_CautionNonCOM.Text = "请连接COM口并重新搜索"
            If ComboBox1.Items.Count > 1 Then
                Button_ComSet.Text = "决定"
            Else
                Button_ComSet.Text = "无需COM端口即可" & vbCrLf & "启动"
                ComboBox1.Items.Clear()
                ComboBox1.Items.Add("断开连接")
            End If
        End If

        ' The rescan clears and rebuilds the list, so the placeholder added above is replaced by
        ' the one in the selected language.
        Button_ComReSerch.PerformClick()


    End Sub
End Class
