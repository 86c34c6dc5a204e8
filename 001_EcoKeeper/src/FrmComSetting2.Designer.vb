<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmComSetting2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmdSubmit = New System.Windows.Forms.Button()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDataLen = New System.Windows.Forms.Label()
        Me.txtDataLen = New System.Windows.Forms.TextBox()
        Me.txtPowerMeterName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPMMsNo1 = New System.Windows.Forms.TextBox()
        Me.lblMNo = New System.Windows.Forms.Label()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.txtStopBit = New System.Windows.Forms.TextBox()
        Me.lblStopBits = New System.Windows.Forms.Label()
        Me.CmbParity = New System.Windows.Forms.ComboBox()
        Me.txtPMMsNo2 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'CmdSubmit
        '
        Me.CmdSubmit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmdSubmit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSubmit.ForeColor = System.Drawing.Color.White
        Me.CmdSubmit.Location = New System.Drawing.Point(233, 478)
        Me.CmdSubmit.Name = "CmdSubmit"
        Me.CmdSubmit.Size = New System.Drawing.Size(112, 40)
        Me.CmdSubmit.TabIndex = 8
        Me.CmdSubmit.Text = "登録"
        Me.CmdSubmit.UseVisualStyleBackColor = False
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.Color.Blue
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.ForeColor = System.Drawing.Color.White
        Me.CmdExit.Location = New System.Drawing.Point(29, 478)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(107, 40)
        Me.CmdExit.TabIndex = 9
        Me.CmdExit.Text = "戻る"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 24
        Me.ListBox1.Location = New System.Drawing.Point(26, 169)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(118, 172)
        Me.ListBox1.TabIndex = 3
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 24
        Me.ListBox2.Location = New System.Drawing.Point(206, 169)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(122, 172)
        Me.ListBox2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 24)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "通信ポート"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(212, 138)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 24)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "通信速度"
        '
        'lblDataLen
        '
        Me.lblDataLen.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDataLen.Location = New System.Drawing.Point(22, 365)
        Me.lblDataLen.Name = "lblDataLen"
        Me.lblDataLen.Size = New System.Drawing.Size(183, 24)
        Me.lblDataLen.TabIndex = 13
        Me.lblDataLen.Text = "データ長"
        '
        'txtDataLen
        '
        Me.txtDataLen.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataLen.Location = New System.Drawing.Point(206, 362)
        Me.txtDataLen.MaxLength = 2
        Me.txtDataLen.Multiline = True
        Me.txtDataLen.Name = "txtDataLen"
        Me.txtDataLen.Size = New System.Drawing.Size(38, 31)
        Me.txtDataLen.TabIndex = 5
        Me.txtDataLen.Text = "8"
        Me.txtDataLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPowerMeterName
        '
        Me.txtPowerMeterName.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPowerMeterName.Location = New System.Drawing.Point(28, 41)
        Me.txtPowerMeterName.MaxLength = 30
        Me.txtPowerMeterName.Multiline = True
        Me.txtPowerMeterName.Name = "txtPowerMeterName"
        Me.txtPowerMeterName.Size = New System.Drawing.Size(317, 33)
        Me.txtPowerMeterName.TabIndex = 0
        Me.txtPowerMeterName.Text = "KM100"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(165, 24)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "PowerMeter名"
        '
        'txtPMMsNo1
        '
        Me.txtPMMsNo1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPMMsNo1.Location = New System.Drawing.Point(206, 91)
        Me.txtPMMsNo1.MaxLength = 2
        Me.txtPMMsNo1.Multiline = True
        Me.txtPMMsNo1.Name = "txtPMMsNo1"
        Me.txtPMMsNo1.Size = New System.Drawing.Size(38, 33)
        Me.txtPMMsNo1.TabIndex = 1
        Me.txtPMMsNo1.Text = "01"
        Me.txtPMMsNo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMNo
        '
        Me.lblMNo.AutoSize = True
        Me.lblMNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMNo.Location = New System.Drawing.Point(22, 94)
        Me.lblMNo.Name = "lblMNo"
        Me.lblMNo.Size = New System.Drawing.Size(110, 24)
        Me.lblMNo.TabIndex = 17
        Me.lblMNo.Text = "装置番号"
        '
        'lblParity
        '
        Me.lblParity.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblParity.Location = New System.Drawing.Point(22, 399)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(182, 24)
        Me.lblParity.TabIndex = 19
        Me.lblParity.Text = "パリティ"
        '
        'txtStopBit
        '
        Me.txtStopBit.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtStopBit.Location = New System.Drawing.Point(206, 429)
        Me.txtStopBit.MaxLength = 2
        Me.txtStopBit.Multiline = True
        Me.txtStopBit.Name = "txtStopBit"
        Me.txtStopBit.Size = New System.Drawing.Size(38, 31)
        Me.txtStopBit.TabIndex = 7
        Me.txtStopBit.Text = "1"
        Me.txtStopBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStopBits
        '
        Me.lblStopBits.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStopBits.Location = New System.Drawing.Point(22, 433)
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
        Me.CmbParity.Location = New System.Drawing.Point(206, 395)
        Me.CmbParity.Name = "CmbParity"
        Me.CmbParity.Size = New System.Drawing.Size(139, 32)
        Me.CmbParity.TabIndex = 6
        '
        'txtPMMsNo2
        '
        Me.txtPMMsNo2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPMMsNo2.Location = New System.Drawing.Point(250, 91)
        Me.txtPMMsNo2.MaxLength = 2
        Me.txtPMMsNo2.Multiline = True
        Me.txtPMMsNo2.Name = "txtPMMsNo2"
        Me.txtPMMsNo2.Size = New System.Drawing.Size(38, 33)
        Me.txtPMMsNo2.TabIndex = 2
        Me.txtPMMsNo2.Text = "02"
        Me.txtPMMsNo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmComSetting2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 532)
        Me.Controls.Add(Me.txtPMMsNo2)
        Me.Controls.Add(Me.CmbParity)
        Me.Controls.Add(Me.txtStopBit)
        Me.Controls.Add(Me.lblStopBits)
        Me.Controls.Add(Me.lblParity)
        Me.Controls.Add(Me.txtPMMsNo1)
        Me.Controls.Add(Me.lblMNo)
        Me.Controls.Add(Me.txtPowerMeterName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDataLen)
        Me.Controls.Add(Me.lblDataLen)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.CmdSubmit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmComSetting2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "通信設定(PowerMeter)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdSubmit As System.Windows.Forms.Button
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDataLen As System.Windows.Forms.Label
    Friend WithEvents txtDataLen As System.Windows.Forms.TextBox
    Friend WithEvents txtPowerMeterName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPMMsNo1 As System.Windows.Forms.TextBox
    Friend WithEvents lblMNo As System.Windows.Forms.Label
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents txtStopBit As System.Windows.Forms.TextBox
    Friend WithEvents lblStopBits As System.Windows.Forms.Label
    Friend WithEvents CmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents txtPMMsNo2 As System.Windows.Forms.TextBox
End Class
