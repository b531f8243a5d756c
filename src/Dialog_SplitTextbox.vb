''' <summary>
''' Edits a value as two parts, high and low; the caller splits and joins them
''' (TornenexOperatingDialog.TextBox_Cmd86h_2_DoubleClick).
''' </summary>
Public Class Dialog_SplitTextbox

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
