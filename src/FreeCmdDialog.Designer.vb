<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FreeCmdDialog
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox_OneShotCmd3 = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd4 = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd2 = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd10 = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd9 = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd8 = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd7 = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd6 = New System.Windows.Forms.TextBox()
        Me.TextBox_OneShotCmd5 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(110, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 12)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "ex) 0,&&h21,b2(1000)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 12)
        Me.Label11.TabIndex = 87
        Me.Label11.Text = "Adr,Cmd,Data"
        '
        'TextBox_OneShotCmd3
        '
        Me.TextBox_OneShotCmd3.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript3", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd3.Location = New System.Drawing.Point(12, 63)
        Me.TextBox_OneShotCmd3.Name = "TextBox_OneShotCmd3"
        Me.TextBox_OneShotCmd3.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd3.TabIndex = 78
        Me.TextBox_OneShotCmd3.Text = My.MySettings.Default.CmdScript3
        '
        'TextBox_OneShotCmd4
        '
        Me.TextBox_OneShotCmd4.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript4", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd4.Location = New System.Drawing.Point(12, 84)
        Me.TextBox_OneShotCmd4.Name = "TextBox_OneShotCmd4"
        Me.TextBox_OneShotCmd4.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd4.TabIndex = 79
        Me.TextBox_OneShotCmd4.Text = My.MySettings.Default.CmdScript4
        '
        'TextBox_OneShotCmd2
        '
        Me.TextBox_OneShotCmd2.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript2", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd2.Location = New System.Drawing.Point(12, 42)
        Me.TextBox_OneShotCmd2.Name = "TextBox_OneShotCmd2"
        Me.TextBox_OneShotCmd2.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd2.TabIndex = 77
        Me.TextBox_OneShotCmd2.Text = My.MySettings.Default.CmdScript2
        '
        'TextBox_OneShotCmd
        '
        Me.TextBox_OneShotCmd.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript1", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd.Location = New System.Drawing.Point(12, 21)
        Me.TextBox_OneShotCmd.Name = "TextBox_OneShotCmd"
        Me.TextBox_OneShotCmd.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd.TabIndex = 76
        Me.TextBox_OneShotCmd.Text = My.MySettings.Default.CmdScript1
        '
        'TextBox_OneShotCmd10
        '
        Me.TextBox_OneShotCmd10.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript10", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd10.Location = New System.Drawing.Point(12, 210)
        Me.TextBox_OneShotCmd10.Name = "TextBox_OneShotCmd10"
        Me.TextBox_OneShotCmd10.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd10.TabIndex = 85
        Me.TextBox_OneShotCmd10.Text = My.MySettings.Default.CmdScript10
        '
        'TextBox_OneShotCmd9
        '
        Me.TextBox_OneShotCmd9.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript9", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd9.Location = New System.Drawing.Point(12, 189)
        Me.TextBox_OneShotCmd9.Name = "TextBox_OneShotCmd9"
        Me.TextBox_OneShotCmd9.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd9.TabIndex = 84
        Me.TextBox_OneShotCmd9.Text = My.MySettings.Default.CmdScript9
        '
        'TextBox_OneShotCmd8
        '
        Me.TextBox_OneShotCmd8.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript8", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd8.Location = New System.Drawing.Point(12, 168)
        Me.TextBox_OneShotCmd8.Name = "TextBox_OneShotCmd8"
        Me.TextBox_OneShotCmd8.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd8.TabIndex = 83
        Me.TextBox_OneShotCmd8.Text = My.MySettings.Default.CmdScript8
        '
        'TextBox_OneShotCmd7
        '
        Me.TextBox_OneShotCmd7.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript7", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd7.Location = New System.Drawing.Point(12, 147)
        Me.TextBox_OneShotCmd7.Name = "TextBox_OneShotCmd7"
        Me.TextBox_OneShotCmd7.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd7.TabIndex = 82
        Me.TextBox_OneShotCmd7.Text = My.MySettings.Default.CmdScript7
        '
        'TextBox_OneShotCmd6
        '
        Me.TextBox_OneShotCmd6.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript6", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd6.Location = New System.Drawing.Point(12, 126)
        Me.TextBox_OneShotCmd6.Name = "TextBox_OneShotCmd6"
        Me.TextBox_OneShotCmd6.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd6.TabIndex = 81
        Me.TextBox_OneShotCmd6.Text = My.MySettings.Default.CmdScript6
        '
        'TextBox_OneShotCmd5
        '
        Me.TextBox_OneShotCmd5.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CmdScript5", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox_OneShotCmd5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_OneShotCmd5.Location = New System.Drawing.Point(12, 105)
        Me.TextBox_OneShotCmd5.Name = "TextBox_OneShotCmd5"
        Me.TextBox_OneShotCmd5.Size = New System.Drawing.Size(267, 19)
        Me.TextBox_OneShotCmd5.TabIndex = 80
        Me.TextBox_OneShotCmd5.Text = My.MySettings.Default.CmdScript5
        '
        'FreeCmdDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 241)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextBox_OneShotCmd3)
        Me.Controls.Add(Me.TextBox_OneShotCmd4)
        Me.Controls.Add(Me.TextBox_OneShotCmd2)
        Me.Controls.Add(Me.TextBox_OneShotCmd)
        Me.Controls.Add(Me.TextBox_OneShotCmd10)
        Me.Controls.Add(Me.TextBox_OneShotCmd9)
        Me.Controls.Add(Me.TextBox_OneShotCmd8)
        Me.Controls.Add(Me.TextBox_OneShotCmd7)
        Me.Controls.Add(Me.TextBox_OneShotCmd6)
        Me.Controls.Add(Me.TextBox_OneShotCmd5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FreeCmdDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Free Cmd"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox_OneShotCmd3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OneShotCmd5 As System.Windows.Forms.TextBox
End Class
