''' <summary>
''' Closes the dialog with either an OK or a Cancel result, so that code showing it modally can tell
''' which button the user chose.
''' </summary>
Public Class ParameterDialog
    Private Sub OK_Button_Click(sender As Object, e As EventArgs)
        ' [OK] ボタンがクリックされたとき、ダイアログ ボックスのプロパティを設定し、
        ' ダイアログを閉じます。
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs)
        ' [キャンセル] ボタンがクリックされたとき、ダイアログ ボックス
        ' のプロパティを設定して、ダイアログを閉じます。
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
