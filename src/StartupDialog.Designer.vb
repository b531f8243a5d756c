<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartupDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button_ComReSerch = New System.Windows.Forms.Button()
        Me.Label_CautionNonCOM = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button_ComSet = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Panel_SelStart = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioButton_Start_Tornenex = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Start_McProtocol = New System.Windows.Forms.RadioButton()
        Me.Panel_SelLoopBack = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.RadioButton_HalfDuplex = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FullDuplex = New System.Windows.Forms.RadioButton()
        Me.Panel_SelStart.SuspendLayout()
        Me.Panel_SelLoopBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_ComReSerch
        '
        Me.Button_ComReSerch.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_ComReSerch.Location = New System.Drawing.Point(97, 96)
        Me.Button_ComReSerch.Name = "Button_ComReSerch"
        Me.Button_ComReSerch.Size = New System.Drawing.Size(120, 24)
        Me.Button_ComReSerch.TabIndex = 58
        Me.Button_ComReSerch.TabStop = False
        Me.Button_ComReSerch.Text = "COM 再検索"
        Me.Button_ComReSerch.UseVisualStyleBackColor = True
        '
        'Label_CautionNonCOM
        '
        Me.Label_CautionNonCOM.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_CautionNonCOM.Location = New System.Drawing.Point(56, 123)
        Me.Label_CautionNonCOM.Name = "Label_CautionNonCOM"
        Me.Label_CautionNonCOM.Size = New System.Drawing.Size(203, 24)
        Me.Label_CautionNonCOM.TabIndex = 53
        Me.Label_CautionNonCOM.Text = "COMポートを接続してから" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再検索してください"
        Me.Label_CautionNonCOM.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 16)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "COMポートの選択"
        '
        'Button_ComSet
        '
        Me.Button_ComSet.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_ComSet.Location = New System.Drawing.Point(71, 205)
        Me.Button_ComSet.Name = "Button_ComSet"
        Me.Button_ComSet.Size = New System.Drawing.Size(170, 60)
        Me.Button_ComSet.TabIndex = 51
        Me.Button_ComSet.TabStop = False
        Me.Button_ComSet.Text = "COM 設定"
        Me.Button_ComSet.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ComPort", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ComboBox1.DropDownWidth = 90
        Me.ComboBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.IntegralHeight = False
        Me.ComboBox1.Location = New System.Drawing.Point(156, 50)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(120, 24)
        Me.ComboBox1.TabIndex = 48
        Me.ComboBox1.TabStop = False
        Me.ComboBox1.Text = My.MySettings.Default.ComPort
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 16)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Select Language"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownWidth = 90
        Me.ComboBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.IntegralHeight = False
        Me.ComboBox2.Items.AddRange(New Object() {"日本語", "English", "中文"})
        Me.ComboBox2.Location = New System.Drawing.Point(156, 12)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(110, 24)
        Me.ComboBox2.TabIndex = 48
        Me.ComboBox2.TabStop = False
        Me.ComboBox2.Text = "日本語"
        '
        'Panel_SelStart
        '
        Me.Panel_SelStart.Controls.Add(Me.Label6)
        Me.Panel_SelStart.Controls.Add(Me.RadioButton_Start_Tornenex)
        Me.Panel_SelStart.Controls.Add(Me.RadioButton_Start_McProtocol)
        Me.Panel_SelStart.Enabled = False
        Me.Panel_SelStart.Location = New System.Drawing.Point(36, 157)
        Me.Panel_SelStart.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel_SelStart.Name = "Panel_SelStart"
        Me.Panel_SelStart.Size = New System.Drawing.Size(248, 21)
        Me.Panel_SelStart.TabIndex = 59
        Me.Panel_SelStart.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "スタート画面"
        '
        'RadioButton_Start_Tornenex
        '
        Me.RadioButton_Start_Tornenex.AutoSize = True
        Me.RadioButton_Start_Tornenex.Location = New System.Drawing.Point(143, 2)
        Me.RadioButton_Start_Tornenex.Name = "RadioButton_Start_Tornenex"
        Me.RadioButton_Start_Tornenex.Size = New System.Drawing.Size(95, 16)
        Me.RadioButton_Start_Tornenex.TabIndex = 47
        Me.RadioButton_Start_Tornenex.Text = "メンテナンス"
        Me.RadioButton_Start_Tornenex.UseVisualStyleBackColor = True
        '
        'RadioButton_Start_McProtocol
        '
        Me.RadioButton_Start_McProtocol.AutoSize = True
        Me.RadioButton_Start_McProtocol.Checked = True
        Me.RadioButton_Start_McProtocol.Location = New System.Drawing.Point(84, 2)
        Me.RadioButton_Start_McProtocol.Name = "RadioButton_Start_McProtocol"
        Me.RadioButton_Start_McProtocol.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton_Start_McProtocol.TabIndex = 47
        Me.RadioButton_Start_McProtocol.TabStop = True
        Me.RadioButton_Start_McProtocol.Text = "メイン"
        Me.RadioButton_Start_McProtocol.UseVisualStyleBackColor = True
        '
        'Panel_SelLoopBack
        '
        Me.Panel_SelLoopBack.Controls.Add(Me.Label10)
        Me.Panel_SelLoopBack.Controls.Add(Me.RadioButton_HalfDuplex)
        Me.Panel_SelLoopBack.Controls.Add(Me.RadioButton_FullDuplex)
        Me.Panel_SelLoopBack.Location = New System.Drawing.Point(36, 182)
        Me.Panel_SelLoopBack.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel_SelLoopBack.Name = "Panel_SelLoopBack"
        Me.Panel_SelLoopBack.Size = New System.Drawing.Size(200, 21)
        Me.Panel_SelLoopBack.TabIndex = 60
        Me.Panel_SelLoopBack.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 13)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "ループバック"
        '
        'RadioButton_HalfDuplex
        '
        Me.RadioButton_HalfDuplex.AutoSize = True
        Me.RadioButton_HalfDuplex.Checked = My.MySettings.Default.LoopBackON
        Me.RadioButton_HalfDuplex.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "LoopBackON", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RadioButton_HalfDuplex.Location = New System.Drawing.Point(143, 3)
        Me.RadioButton_HalfDuplex.Name = "RadioButton_HalfDuplex"
        Me.RadioButton_HalfDuplex.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton_HalfDuplex.TabIndex = 47
        Me.RadioButton_HalfDuplex.Text = "あり"
        Me.RadioButton_HalfDuplex.UseVisualStyleBackColor = True
        '
        'RadioButton_FullDuplex
        '
        Me.RadioButton_FullDuplex.AutoSize = True
        Me.RadioButton_FullDuplex.Checked = True
        Me.RadioButton_FullDuplex.Location = New System.Drawing.Point(84, 3)
        Me.RadioButton_FullDuplex.Name = "RadioButton_FullDuplex"
        Me.RadioButton_FullDuplex.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton_FullDuplex.TabIndex = 47
        Me.RadioButton_FullDuplex.TabStop = True
        Me.RadioButton_FullDuplex.Text = "なし"
        Me.RadioButton_FullDuplex.UseVisualStyleBackColor = True
        '
        'StartupDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 281)
        Me.Controls.Add(Me.Panel_SelLoopBack)
        Me.Controls.Add(Me.Panel_SelStart)
        Me.Controls.Add(Me.Button_ComReSerch)
        Me.Controls.Add(Me.Label_CautionNonCOM)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button_ComSet)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartupDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Language & COM Port"
        Me.Panel_SelStart.ResumeLayout(False)
        Me.Panel_SelStart.PerformLayout()
        Me.Panel_SelLoopBack.ResumeLayout(False)
        Me.Panel_SelLoopBack.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_ComReSerch As System.Windows.Forms.Button
    Friend WithEvents Label_CautionNonCOM As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_ComSet As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel_SelStart As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_Start_Tornenex As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Start_McProtocol As System.Windows.Forms.RadioButton
    Friend WithEvents Panel_SelLoopBack As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_HalfDuplex As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_FullDuplex As System.Windows.Forms.RadioButton

End Class
