<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParameterDialog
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
        Me.DataGridView_ServoPara = New System.Windows.Forms.DataGridView()
        Me.Button_CancelRWServoPara = New System.Windows.Forms.Button()
        Me.Button_ClrEEPROM = New System.Windows.Forms.Button()
        Me.Button_WriteEEPROM = New System.Windows.Forms.Button()
        Me.Button_WrServoPara = New System.Windows.Forms.Button()
        Me.Button_RdServoPara = New System.Windows.Forms.Button()
        Me.Button_ReadCsvFile = New System.Windows.Forms.Button()
        Me.Button_WriteCsvFile = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.DataGridView_ServoPara, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView_ServoPara
        '
        Me.DataGridView_ServoPara.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_ServoPara.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_ServoPara.Location = New System.Drawing.Point(5, 38)
        Me.DataGridView_ServoPara.Name = "DataGridView_ServoPara"
        Me.DataGridView_ServoPara.RowTemplate.Height = 21
        Me.DataGridView_ServoPara.Size = New System.Drawing.Size(462, 358)
        Me.DataGridView_ServoPara.TabIndex = 1
        '
        'Button_CancelRWServoPara
        '
        Me.Button_CancelRWServoPara.Location = New System.Drawing.Point(136, 14)
        Me.Button_CancelRWServoPara.Name = "Button_CancelRWServoPara"
        Me.Button_CancelRWServoPara.Size = New System.Drawing.Size(48, 20)
        Me.Button_CancelRWServoPara.TabIndex = 61
        Me.Button_CancelRWServoPara.TabStop = False
        Me.Button_CancelRWServoPara.Text = "Cancel"
        Me.Button_CancelRWServoPara.UseVisualStyleBackColor = True
        Me.Button_CancelRWServoPara.Visible = False
        '
        'Button_ClrEEPROM
        '
        Me.Button_ClrEEPROM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_ClrEEPROM.Location = New System.Drawing.Point(260, 6)
        Me.Button_ClrEEPROM.Name = "Button_ClrEEPROM"
        Me.Button_ClrEEPROM.Size = New System.Drawing.Size(60, 28)
        Me.Button_ClrEEPROM.TabIndex = 63
        Me.Button_ClrEEPROM.TabStop = False
        Me.Button_ClrEEPROM.Text = "Eep消去"
        Me.Button_ClrEEPROM.UseVisualStyleBackColor = True
        '
        'Button_WriteEEPROM
        '
        Me.Button_WriteEEPROM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_WriteEEPROM.Location = New System.Drawing.Point(194, 6)
        Me.Button_WriteEEPROM.Name = "Button_WriteEEPROM"
        Me.Button_WriteEEPROM.Size = New System.Drawing.Size(60, 28)
        Me.Button_WriteEEPROM.TabIndex = 62
        Me.Button_WriteEEPROM.TabStop = False
        Me.Button_WriteEEPROM.Text = "Eep書込"
        Me.Button_WriteEEPROM.UseVisualStyleBackColor = True
        '
        'Button_WrServoPara
        '
        Me.Button_WrServoPara.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_WrServoPara.Location = New System.Drawing.Point(402, 6)
        Me.Button_WrServoPara.Name = "Button_WrServoPara"
        Me.Button_WrServoPara.Size = New System.Drawing.Size(60, 28)
        Me.Button_WrServoPara.TabIndex = 60
        Me.Button_WrServoPara.TabStop = False
        Me.Button_WrServoPara.Text = "設定"
        Me.Button_WrServoPara.UseVisualStyleBackColor = True
        '
        'Button_RdServoPara
        '
        Me.Button_RdServoPara.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_RdServoPara.Location = New System.Drawing.Point(336, 6)
        Me.Button_RdServoPara.Name = "Button_RdServoPara"
        Me.Button_RdServoPara.Size = New System.Drawing.Size(60, 28)
        Me.Button_RdServoPara.TabIndex = 59
        Me.Button_RdServoPara.TabStop = False
        Me.Button_RdServoPara.Text = "読出し"
        Me.Button_RdServoPara.UseVisualStyleBackColor = True
        '
        'Button_ReadCsvFile
        '
        Me.Button_ReadCsvFile.Location = New System.Drawing.Point(8, 14)
        Me.Button_ReadCsvFile.Name = "Button_ReadCsvFile"
        Me.Button_ReadCsvFile.Size = New System.Drawing.Size(60, 20)
        Me.Button_ReadCsvFile.TabIndex = 64
        Me.Button_ReadCsvFile.TabStop = False
        Me.Button_ReadCsvFile.Text = "Rd CSV"
        Me.Button_ReadCsvFile.UseVisualStyleBackColor = True
        '
        'Button_WriteCsvFile
        '
        Me.Button_WriteCsvFile.Location = New System.Drawing.Point(70, 14)
        Me.Button_WriteCsvFile.Name = "Button_WriteCsvFile"
        Me.Button_WriteCsvFile.Size = New System.Drawing.Size(60, 20)
        Me.Button_WriteCsvFile.TabIndex = 65
        Me.Button_WriteCsvFile.TabStop = False
        Me.Button_WriteCsvFile.Text = "Wr CSV"
        Me.Button_WriteCsvFile.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 12)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "ファイル操作"
        '
        'ParameterDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 408)
        Me.Controls.Add(Me.Button_WriteCsvFile)
        Me.Controls.Add(Me.Button_ReadCsvFile)
        Me.Controls.Add(Me.Button_CancelRWServoPara)
        Me.Controls.Add(Me.Button_ClrEEPROM)
        Me.Controls.Add(Me.Button_WriteEEPROM)
        Me.Controls.Add(Me.Button_WrServoPara)
        Me.Controls.Add(Me.Button_RdServoPara)
        Me.Controls.Add(Me.DataGridView_ServoPara)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParameterDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ParameterDialog"
        CType(Me.DataGridView_ServoPara, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridView_ServoPara As DataGridView
    Friend WithEvents Button_CancelRWServoPara As Button
    Friend WithEvents Button_ClrEEPROM As Button
    Friend WithEvents Button_WriteEEPROM As Button
    Friend WithEvents Button_WrServoPara As Button
    Friend WithEvents Button_RdServoPara As Button
    Friend WithEvents Button_ReadCsvFile As Button
    Friend WithEvents Button_WriteCsvFile As Button
    Friend WithEvents Label1 As Label
End Class
