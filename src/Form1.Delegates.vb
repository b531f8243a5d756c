Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' Workers hand their results to the UI thread through Me.Invoke with these.
    Delegate Sub Delegate_DispData(ByVal data As Integer)
    Delegate Sub Delegate_DispStringData(ByVal str As String)
    Delegate Sub Delegate_Disp2StringData(ByVal str As String, ByVal str_b As String)
    Delegate Sub Delegate_DispData_UL(ByVal data As UInteger)
    Delegate Sub Delegate_DispOff()
    Delegate Sub Delegate_Disp_DrivePara(ByVal pr_no As Byte, ByVal array() As Byte)

    ''' <summary>
    ''' Sets or clears the M bit named by the box. Action_DeviceM detaches it while it mirrors the
    ''' controller's bits.
    ''' </summary>
    Private Sub CheckBox_Mxx_CheckedChanged(sender As System.Object, e As System.EventArgs) _
        Handles CheckBox_Emulate_Start.CheckedChanged, CheckBox_Emulate_M0.CheckedChanged, CheckBox_Emulate_M1.CheckedChanged, _
            CheckBox_Emulate_M2.CheckedChanged, CheckBox_Emulate_Op.CheckedChanged, CheckBox_Emulate_Home.CheckedChanged, _
            CheckBox_Emulate_Stop.CheckedChanged, CheckBox_M31.CheckedChanged, CheckBox_M32.CheckedChanged, _
            CheckBox_M33.CheckedChanged, CheckBox_M34.CheckedChanged, CheckBox_M35.CheckedChanged, CheckBox_M36.CheckedChanged, _
            CheckBox_M37.CheckedChanged, CheckBox_InputEmulate.CheckedChanged
        CheckBox_DeviceM_CheckedChanged(sender, e)
    End Sub
End Class
