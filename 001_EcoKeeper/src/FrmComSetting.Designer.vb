<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmComSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmdSubmit = New System.Windows.Forms.Button
        Me.CmdExit = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.lblComPort = New System.Windows.Forms.Label
        Me.lblComSpeed = New System.Windows.Forms.Label
        Me.lblDataLen = New System.Windows.Forms.Label
        Me.txtDataLen = New System.Windows.Forms.TextBox
        Me.txtEcoKeeperName = New System.Windows.Forms.TextBox
        Me.lblEcoKeeperName = New System.Windows.Forms.Label
        Me.txtMsNo = New System.Windows.Forms.TextBox
        Me.lblMNo = New System.Windows.Forms.Label
        Me.lblParity = New System.Windows.Forms.Label
        Me.txtStopBit = New System.Windows.Forms.TextBox
        Me.lblStopBits = New System.Windows.Forms.Label
        Me.CmbParity = New System.Windows.Forms.ComboBox
        Me.txtPMMsNo1 = New System.Windows.Forms.TextBox
        Me.txtPMMsNo2 = New System.Windows.Forms.TextBox
        Me.lblPowerMeterDevNo = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'CmdSubmit
        '
        Me.CmdSubmit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmdSubmit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSubmit.ForeColor = System.Drawing.Color.White
        Me.CmdSubmit.Location = New System.Drawing.Point(232, 518)
        Me.CmdSubmit.Name = "CmdSubmit"
        Me.CmdSubmit.Size = New System.Drawing.Size(118, 42)
        Me.CmdSubmit.TabIndex = 9
        Me.CmdSubmit.Text = "登録"
        Me.CmdSubmit.UseVisualStyleBackColor = False
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.ForeColor = System.Drawing.Color.White
        Me.CmdExit.Location = New System.Drawing.Point(17, 518)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(114, 42)
        Me.CmdExit.TabIndex = 10
        Me.CmdExit.Text = "戻る"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 24
        Me.ListBox1.Location = New System.Drawing.Point(26, 213)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(118, 172)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 4
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 24
        Me.ListBox2.Location = New System.Drawing.Point(206, 213)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(122, 172)
        Me.ListBox2.TabIndex = 5
        '
        'lblComPort
        '
        Me.lblComPort.AutoSize = True
        Me.lblComPort.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComPort.Location = New System.Drawing.Point(22, 182)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(135, 24)
        Me.lblComPort.TabIndex = 11
        Me.lblComPort.Text = "通信ポート"
        '
        'lblComSpeed
        '
        Me.lblComSpeed.AutoSize = True
        Me.lblComSpeed.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComSpeed.Location = New System.Drawing.Point(212, 182)
        Me.lblComSpeed.Name = "lblComSpeed"
        Me.lblComSpeed.Size = New System.Drawing.Size(110, 24)
        Me.lblComSpeed.TabIndex = 12
        Me.lblComSpeed.Text = "通信速度"
        '
        'lblDataLen
        '
        Me.lblDataLen.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDataLen.Location = New System.Drawing.Point(22, 411)
        Me.lblDataLen.Name = "lblDataLen"
        Me.lblDataLen.Size = New System.Drawing.Size(183, 24)
        Me.lblDataLen.TabIndex = 13
        Me.lblDataLen.Text = "データ長"
        '
        'txtDataLen
        '
        Me.txtDataLen.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataLen.Location = New System.Drawing.Point(206, 408)
        Me.txtDataLen.MaxLength = 2
        Me.txtDataLen.Multiline = True
        Me.txtDataLen.Name = "txtDataLen"
        Me.txtDataLen.Size = New System.Drawing.Size(38, 31)
        Me.txtDataLen.TabIndex = 6
        Me.txtDataLen.Text = "8"
        Me.txtDataLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEcoKeeperName
        '
        Me.txtEcoKeeperName.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEcoKeeperName.Location = New System.Drawing.Point(206, 9)
        Me.txtEcoKeeperName.MaxLength = 30
        Me.txtEcoKeeperName.Multiline = True
        Me.txtEcoKeeperName.Name = "txtEcoKeeperName"
        Me.txtEcoKeeperName.Size = New System.Drawing.Size(150, 33)
        Me.txtEcoKeeperName.TabIndex = 0
        Me.txtEcoKeeperName.Text = "EcoKeeper"
        '
        'lblEcoKeeperName
        '
        Me.lblEcoKeeperName.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEcoKeeperName.Location = New System.Drawing.Point(22, 12)
        Me.lblEcoKeeperName.Name = "lblEcoKeeperName"
        Me.lblEcoKeeperName.Size = New System.Drawing.Size(184, 24)
        Me.lblEcoKeeperName.TabIndex = 15
        Me.lblEcoKeeperName.Text = "EcoKeeper名"
        '
        'txtMsNo
        '
        Me.txtMsNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMsNo.Location = New System.Drawing.Point(206, 48)
        Me.txtMsNo.MaxLength = 2
        Me.txtMsNo.Multiline = True
        Me.txtMsNo.Name = "txtMsNo"
        Me.txtMsNo.Size = New System.Drawing.Size(38, 33)
        Me.txtMsNo.TabIndex = 1
        Me.txtMsNo.Text = "01"
        Me.txtMsNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMNo
        '
        Me.lblMNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMNo.Location = New System.Drawing.Point(22, 51)
        Me.lblMNo.Name = "lblMNo"
        Me.lblMNo.Size = New System.Drawing.Size(183, 24)
        Me.lblMNo.TabIndex = 17
        Me.lblMNo.Text = "装置番号"
        '
        'lblParity
        '
        Me.lblParity.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblParity.Location = New System.Drawing.Point(22, 445)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(183, 24)
        Me.lblParity.TabIndex = 19
        Me.lblParity.Text = "パリティ"
        '
        'txtStopBit
        '
        Me.txtStopBit.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtStopBit.Location = New System.Drawing.Point(206, 475)
        Me.txtStopBit.MaxLength = 2
        Me.txtStopBit.Multiline = True
        Me.txtStopBit.Name = "txtStopBit"
        Me.txtStopBit.Size = New System.Drawing.Size(38, 31)
        Me.txtStopBit.TabIndex = 8
        Me.txtStopBit.Text = "1"
        Me.txtStopBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStopBits
        '
        Me.lblStopBits.AutoSize = True
        Me.lblStopBits.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStopBits.Location = New System.Drawing.Point(22, 478)
        Me.lblStopBits.Name = "lblStopBits"
        Me.lblStopBits.Size = New System.Drawing.Size(185, 24)
        Me.lblStopBits.TabIndex = 21
        Me.lblStopBits.Text = "ストップビット"
        '
        'CmbParity
        '
        Me.CmbParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParity.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbParity.FormattingEnabled = True
        Me.CmbParity.Location = New System.Drawing.Point(206, 441)
        Me.CmbParity.Name = "CmbParity"
        Me.CmbParity.Size = New System.Drawing.Size(139, 32)
        Me.CmbParity.TabIndex = 7
        '
        'txtPMMsNo1
        '
        Me.txtPMMsNo1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPMMsNo1.Location = New System.Drawing.Point(251, 127)
        Me.txtPMMsNo1.MaxLength = 2
        Me.txtPMMsNo1.Multiline = True
        Me.txtPMMsNo1.Name = "txtPMMsNo1"
        Me.txtPMMsNo1.Size = New System.Drawing.Size(36, 33)
        Me.txtPMMsNo1.TabIndex = 2
        Me.txtPMMsNo1.Text = "99"
        Me.txtPMMsNo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMMsNo2
        '
        Me.txtPMMsNo2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPMMsNo2.Location = New System.Drawing.Point(289, 127)
        Me.txtPMMsNo2.MaxLength = 2
        Me.txtPMMsNo2.Multiline = True
        Me.txtPMMsNo2.Name = "txtPMMsNo2"
        Me.txtPMMsNo2.Size = New System.Drawing.Size(36, 33)
        Me.txtPMMsNo2.TabIndex = 3
        Me.txtPMMsNo2.Text = "99"
        Me.txtPMMsNo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPowerMeterDevNo
        '
        Me.lblPowerMeterDevNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPowerMeterDevNo.Location = New System.Drawing.Point(22, 100)
        Me.lblPowerMeterDevNo.Name = "lblPowerMeterDevNo"
        Me.lblPowerMeterDevNo.Size = New System.Drawing.Size(326, 24)
        Me.lblPowerMeterDevNo.TabIndex = 22
        Me.lblPowerMeterDevNo.Text = "装置番号(PowerMeter)"
        '
        'FrmComSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 570)
        Me.Controls.Add(Me.lblPowerMeterDevNo)
        Me.Controls.Add(Me.txtPMMsNo2)
        Me.Controls.Add(Me.txtPMMsNo1)
        Me.Controls.Add(Me.CmbParity)
        Me.Controls.Add(Me.txtStopBit)
        Me.Controls.Add(Me.lblStopBits)
        Me.Controls.Add(Me.lblParity)
        Me.Controls.Add(Me.txtMsNo)
        Me.Controls.Add(Me.lblMNo)
        Me.Controls.Add(Me.txtEcoKeeperName)
        Me.Controls.Add(Me.lblEcoKeeperName)
        Me.Controls.Add(Me.txtDataLen)
        Me.Controls.Add(Me.lblDataLen)
        Me.Controls.Add(Me.lblComSpeed)
        Me.Controls.Add(Me.lblComPort)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.CmdSubmit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmComSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "通信設定(EcoKeeper)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdSubmit As System.Windows.Forms.Button
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents lblComPort As System.Windows.Forms.Label
    Friend WithEvents lblComSpeed As System.Windows.Forms.Label
    Friend WithEvents lblDataLen As System.Windows.Forms.Label
    Friend WithEvents txtDataLen As System.Windows.Forms.TextBox
    Friend WithEvents txtEcoKeeperName As System.Windows.Forms.TextBox
    Friend WithEvents lblEcoKeeperName As System.Windows.Forms.Label
    Friend WithEvents txtMsNo As System.Windows.Forms.TextBox
    Friend WithEvents lblMNo As System.Windows.Forms.Label
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents txtStopBit As System.Windows.Forms.TextBox
    Friend WithEvents lblStopBits As System.Windows.Forms.Label
    Friend WithEvents CmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents txtPMMsNo1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPMMsNo2 As System.Windows.Forms.TextBox
    Friend WithEvents lblPowerMeterDevNo As System.Windows.Forms.Label
End Class
