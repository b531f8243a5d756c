' Collects operating parameters: a .mot file path, chosen in a file browser or dropped onto its
' text box, and three numeric command fields. Each numeric box is checked when focus leaves it, so
' bad text is replaced by a default and out-of-range numbers are clamped before the caller reads
' them. Double-clicking the third field opens a helper dialog that edits the value as two 12-bit
' parts and writes the recombined number back.
Imports System.Text.RegularExpressions

Public Class TornenexOperatingDialog

    ' "OK"ボタン・Click処理
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ' "Cancel"ボタン・Click処理
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only fills the text box with the chosen path; the file itself is not opened or read here.
    ''' </summary>
    Private Sub Button_MotFileOpen_Click(sender As Object, e As EventArgs) Handles Button_MotFileOpen.Click
        Dim I_opfd As OpenFileDialog = New OpenFileDialog()

        I_opfd.FileName = "*.mot"
        I_opfd.FilterIndex = 1
        I_opfd.Filter = "MOTファイル(*.mot)|*.mot|すべてのファイル(*.*)|*.*"

        ' Mot File Open Dialog表示
        If (I_opfd.ShowDialog() = DialogResult.OK) Then
            Me.TextBox_MotFileName.Text = I_opfd.FileName
        End If
    End Sub

    ' 読み込み中にドラッグされたはときのイベント
    Private Sub TextBox_MotFileName_DragEnter(sender As Object, e As DragEventArgs) Handles TextBox_MotFileName.DragEnter
        ' マウス ポインタの下にアイテムのデータをファイル名として, Copy として表示する.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Other data keeps the default effect None, so only file drops are accepted on this
            ' box.
            e.Effect = DragDropEffects.Copy
        Else
            ' Copy としてない場合は何もしない.
        End If
    End Sub

    ' 読み込み中にドロップされた時のイベント
    Private Sub TextBox_MotFileName_DragDrop(sender As Object, e As DragEventArgs) Handles TextBox_MotFileName.DragDrop
        ' アイテムのデータをすべて取得する.
        Dim I_files() As String = CType(e.Data.GetData((DataFormats.FileDrop)), String())
        ' When several files are dropped at once, only the first path is kept.
        TextBox_MotFileName.Text = I_files(0)
    End Sub

    ' メンテナンスモード終了ボタンClick時処理
    Private Sub Button_CloseDialog_Click(sender As Object, e As EventArgs) Handles Button_CloseDialog.Click, Button_CloseApp.Click
        Me.Close()
    End Sub

    ' Pulse幅入力値変更時のイベント処理
    Private Sub TextBox_Cmd85h_Leave(sender As Object, e As EventArgs) Handles TextBox_Cmd85h.Leave
        ' Empty, non-numeric or three-digit text falls back to 50; "0" or "00" passes the pattern
        ' and is raised to 1.
        If Not Regex.IsMatch(sender.text, "^[0-9]{1,2}$") Then  ' 1～2桁の10進数で無い場合
            sender.text = "50"
        Else
            Dim I_val As Int32 = Convert.ToInt32(sender.text)
            If (I_val < 1) Then
                sender.text = "1"
            ElseIf (I_val > 99) Then
                sender.text = "99"
            End If
        End If
    End Sub

    ' OP機能入力値変更時のイベント処理
    Private Sub TextBox_Cmd86h_Leave(sender As Object, e As EventArgs) Handles TextBox_Cmd86h.Leave
        ' Up to three digits passes the pattern, so 256 to 999 are cut to 255; any other text
        ' becomes 0.
        If Not Regex.IsMatch(sender.text, "^[0-9]{1,3}$") Then  ' 1～3桁の10進数で無い場合
            sender.text = "0"
        Else
            Dim I_val As Int32 = Convert.ToInt32(sender.text)
            If (I_val < 0) Then
                sender.text = "0"
            ElseIf (I_val > 255) Then
                sender.text = "255"
            End If
        End If
    End Sub

    ' 追加入力値変更時のイベント処理
    Private Sub TextBox_Cmd86h_2_Leave(sender As Object, e As EventArgs) Handles TextBox_Cmd86h_2.Leave
        ' Eight digits allow up to 99999999, which is clamped to 16777215, the largest value the
        ' two 12-bit parts of the double-click editor can hold (4095 * 4096 + 4095).
        If Not Regex.IsMatch(sender.text, "^[0-9]{1,8}$") Then  ' 1～8桁の10進数で無い場合
            sender.text = "0"
        Else
            Dim I_val As Int32 = Convert.ToInt32(sender.text)
            If (I_val < 0) Then
                sender.text = "0"
            ElseIf (I_val > 16777215) Then
                sender.text = "16777215"
            End If
        End If
    End Sub

    ' TextBox_Cmd86h_2のDoubleClickイベント処理
    Private Sub TextBox_Cmd86h_2_DoubleClick(sender As Object, e As EventArgs) Handles TextBox_Cmd86h_2.DoubleClick
        Dim I_32Val As UInt32 = 0
        ' Text that is not one to eight digits opens the editor with both parts at zero.
        If Not Regex.IsMatch(sender.text, "^[0-9]{1,8}$") Then  ' 1～8桁の10進数で無い場合
            I_32Val = 0
        Else
            I_32Val = Convert.ToUInt32(sender.Text, 10)
        End If
        Dim form As New Dialog_SplitTextbox  ' 生成
        ' Splits the value into the part above 4096 and the low 12 bits; for example, 70000 gives
        ' 17 and 368.
        Dim UI16_HValue As UInt32 = I_32Val \ 4096
        Dim UI16_LValue As UInt32 = I_32Val And &HFFFUL
        form.TextBox_Split_H.Text = UI16_HValue
        form.TextBox_Split_L.Text = UI16_LValue
        'ShowDialogで表示
        If form.ShowDialog() = DialogResult.OK Then
            ' Invalid text in either part counts as 0 rather than cancelling the edit.
            If Not Regex.IsMatch(form.TextBox_Split_H.Text, "^[0-9]{1,4}$") Then  ' 1～4桁の10進数で無い場合
                UI16_HValue = 0
            Else
                UI16_HValue = Convert.ToUInt32(form.TextBox_Split_H.Text)
            End If
            If Not Regex.IsMatch(form.TextBox_Split_L.Text, "^[0-9]{1,4}$") Then  ' 1～4桁の10進数で無い場合
                UI16_LValue = 0
            Else
                UI16_LValue = Convert.ToUInt32(form.TextBox_Split_L.Text)
            End If
            ' Rebuilds the value as high * 4096 + low, each part at most 4095. For example, 1 and
            ' 904 give back 5000.
            I_32Val = Math.Min(UI16_HValue, 4095) * 4096
            I_32Val = I_32Val + Math.Min(UI16_LValue, 4095)
            ' The Leave check does not run on this write, but the rebuilt value never exceeds
            ' 16777215.
            sender.text = Convert.ToString(I_32Val)
        End If
        ' Closing a form shown with ShowDialog does not dispose it, so it is released here after
        ' its text has been read.
        form.Dispose()

    End Sub

End Class
