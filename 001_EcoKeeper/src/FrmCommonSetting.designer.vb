<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCommonSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmdSubmit = New System.Windows.Forms.Button
        Me.txtItem01 = New System.Windows.Forms.TextBox
        Me.lblItem01 = New System.Windows.Forms.Label
        Me.CmdExit = New System.Windows.Forms.Button
        Me.lblItem01s = New System.Windows.Forms.Label
        Me.lblItem02s = New System.Windows.Forms.Label
        Me.lblItem02 = New System.Windows.Forms.Label
        Me.txtItem02 = New System.Windows.Forms.TextBox
        Me.lblItem03s = New System.Windows.Forms.Label
        Me.lblItem03 = New System.Windows.Forms.Label
        Me.txtItem03 = New System.Windows.Forms.TextBox
        Me.lblItem04s = New System.Windows.Forms.Label
        Me.lblItem04 = New System.Windows.Forms.Label
        Me.txtItem04 = New System.Windows.Forms.TextBox
        Me.lblItem05s = New System.Windows.Forms.Label
        Me.lblItem05 = New System.Windows.Forms.Label
        Me.txtItem05 = New System.Windows.Forms.TextBox
        Me.lblItem06s = New System.Windows.Forms.Label
        Me.lblItem06 = New System.Windows.Forms.Label
        Me.txtItem06 = New System.Windows.Forms.TextBox
        Me.lblItem07s = New System.Windows.Forms.Label
        Me.lblItem07 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.CmbItem01 = New System.Windows.Forms.ComboBox
        Me.lblItem01t = New System.Windows.Forms.Label
        Me.lblItem03t = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'CmdSubmit
        '
        Me.CmdSubmit.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSubmit.Location = New System.Drawing.Point(135, 351)
        Me.CmdSubmit.Name = "CmdSubmit"
        Me.CmdSubmit.Size = New System.Drawing.Size(134, 43)
        Me.CmdSubmit.TabIndex = 7
        Me.CmdSubmit.Text = "登録"
        Me.CmdSubmit.UseVisualStyleBackColor = True
        '
        'txtItem01
        '
        Me.txtItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem01.Location = New System.Drawing.Point(386, 68)
        Me.txtItem01.MaxLength = 64
        Me.txtItem01.Name = "txtItem01"
        Me.txtItem01.Size = New System.Drawing.Size(94, 28)
        Me.txtItem01.TabIndex = 0
        Me.txtItem01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01.Location = New System.Drawing.Point(42, 68)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(210, 24)
        Me.lblItem01.TabIndex = 7
        Me.lblItem01.Text = "定格一次側電流値"
        '
        'CmdExit
        '
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.Location = New System.Drawing.Point(275, 351)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(134, 43)
        Me.CmdExit.TabIndex = 8
        Me.CmdExit.Text = "キャンセル"
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'lblItem01s
        '
        Me.lblItem01s.AutoSize = True
        Me.lblItem01s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01s.Location = New System.Drawing.Point(492, 69)
        Me.lblItem01s.Name = "lblItem01s"
        Me.lblItem01s.Size = New System.Drawing.Size(23, 24)
        Me.lblItem01s.TabIndex = 9
        Me.lblItem01s.Text = "A"
        '
        'lblItem02s
        '
        Me.lblItem02s.AutoSize = True
        Me.lblItem02s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem02s.Location = New System.Drawing.Point(492, 103)
        Me.lblItem02s.Name = "lblItem02s"
        Me.lblItem02s.Size = New System.Drawing.Size(60, 24)
        Me.lblItem02s.TabIndex = 12
        Me.lblItem02s.Text = "　　"
        '
        'lblItem02
        '
        Me.lblItem02.AutoSize = True
        Me.lblItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem02.Location = New System.Drawing.Point(42, 102)
        Me.lblItem02.Name = "lblItem02"
        Me.lblItem02.Size = New System.Drawing.Size(186, 24)
        Me.lblItem02.TabIndex = 11
        Me.lblItem02.Text = "VT一次側電圧値"
        '
        'txtItem02
        '
        Me.txtItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem02.Location = New System.Drawing.Point(386, 102)
        Me.txtItem02.MaxLength = 64
        Me.txtItem02.Name = "txtItem02"
        Me.txtItem02.Size = New System.Drawing.Size(94, 28)
        Me.txtItem02.TabIndex = 1
        Me.txtItem02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem03s
        '
        Me.lblItem03s.AutoSize = True
        Me.lblItem03s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03s.Location = New System.Drawing.Point(492, 137)
        Me.lblItem03s.Name = "lblItem03s"
        Me.lblItem03s.Size = New System.Drawing.Size(35, 24)
        Me.lblItem03s.TabIndex = 15
        Me.lblItem03s.Text = "％"
        '
        'lblItem03
        '
        Me.lblItem03.AutoSize = True
        Me.lblItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03.Location = New System.Drawing.Point(42, 136)
        Me.lblItem03.Name = "lblItem03"
        Me.lblItem03.Size = New System.Drawing.Size(210, 24)
        Me.lblItem03.TabIndex = 14
        Me.lblItem03.Text = "電流ローカット値"
        '
        'txtItem03
        '
        Me.txtItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem03.Location = New System.Drawing.Point(386, 136)
        Me.txtItem03.MaxLength = 64
        Me.txtItem03.Name = "txtItem03"
        Me.txtItem03.Size = New System.Drawing.Size(94, 28)
        Me.txtItem03.TabIndex = 2
        Me.txtItem03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem04s
        '
        Me.lblItem04s.AutoSize = True
        Me.lblItem04s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem04s.Location = New System.Drawing.Point(492, 171)
        Me.lblItem04s.Name = "lblItem04s"
        Me.lblItem04s.Size = New System.Drawing.Size(36, 24)
        Me.lblItem04s.TabIndex = 18
        Me.lblItem04s.Text = "Wh"
        '
        'lblItem04
        '
        Me.lblItem04.AutoSize = True
        Me.lblItem04.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem04.Location = New System.Drawing.Point(42, 170)
        Me.lblItem04.Name = "lblItem04"
        Me.lblItem04.Size = New System.Drawing.Size(185, 24)
        Me.lblItem04.TabIndex = 17
        Me.lblItem04.Text = "パルス出力単位"
        '
        'txtItem04
        '
        Me.txtItem04.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem04.Location = New System.Drawing.Point(386, 170)
        Me.txtItem04.MaxLength = 64
        Me.txtItem04.Name = "txtItem04"
        Me.txtItem04.Size = New System.Drawing.Size(94, 28)
        Me.txtItem04.TabIndex = 3
        Me.txtItem04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem05s
        '
        Me.lblItem05s.AutoSize = True
        Me.lblItem05s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem05s.Location = New System.Drawing.Point(492, 205)
        Me.lblItem05s.Name = "lblItem05s"
        Me.lblItem05s.Size = New System.Drawing.Size(35, 24)
        Me.lblItem05s.TabIndex = 21
        Me.lblItem05s.Text = "秒"
        '
        'lblItem05
        '
        Me.lblItem05.AutoSize = True
        Me.lblItem05.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem05.Location = New System.Drawing.Point(42, 204)
        Me.lblItem05.Name = "lblItem05"
        Me.lblItem05.Size = New System.Drawing.Size(260, 24)
        Me.lblItem05.TabIndex = 20
        Me.lblItem05.Text = "表示リフレッシュ周期"
        '
        'txtItem05
        '
        Me.txtItem05.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem05.Location = New System.Drawing.Point(386, 204)
        Me.txtItem05.MaxLength = 64
        Me.txtItem05.Name = "txtItem05"
        Me.txtItem05.Size = New System.Drawing.Size(94, 28)
        Me.txtItem05.TabIndex = 4
        Me.txtItem05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem06s
        '
        Me.lblItem06s.AutoSize = True
        Me.lblItem06s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem06s.Location = New System.Drawing.Point(492, 239)
        Me.lblItem06s.Name = "lblItem06s"
        Me.lblItem06s.Size = New System.Drawing.Size(35, 24)
        Me.lblItem06s.TabIndex = 24
        Me.lblItem06s.Text = "回"
        '
        'lblItem06
        '
        Me.lblItem06.AutoSize = True
        Me.lblItem06.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem06.Location = New System.Drawing.Point(42, 238)
        Me.lblItem06.Name = "lblItem06"
        Me.lblItem06.Size = New System.Drawing.Size(110, 24)
        Me.lblItem06.TabIndex = 23
        Me.lblItem06.Text = "平均回数"
        '
        'txtItem06
        '
        Me.txtItem06.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem06.Location = New System.Drawing.Point(386, 238)
        Me.txtItem06.MaxLength = 64
        Me.txtItem06.Name = "txtItem06"
        Me.txtItem06.Size = New System.Drawing.Size(94, 28)
        Me.txtItem06.TabIndex = 5
        Me.txtItem06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem07s
        '
        Me.lblItem07s.AutoSize = True
        Me.lblItem07s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem07s.Location = New System.Drawing.Point(492, 277)
        Me.lblItem07s.Name = "lblItem07s"
        Me.lblItem07s.Size = New System.Drawing.Size(60, 24)
        Me.lblItem07s.TabIndex = 27
        Me.lblItem07s.Text = "　　"
        '
        'lblItem07
        '
        Me.lblItem07.AutoSize = True
        Me.lblItem07.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem07.Location = New System.Drawing.Point(42, 272)
        Me.lblItem07.Name = "lblItem07"
        Me.lblItem07.Size = New System.Drawing.Size(110, 24)
        Me.lblItem07.TabIndex = 26
        Me.lblItem07.Text = "ブザー音"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(189, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(163, 35)
        Me.lblTitle.TabIndex = 28
        Me.lblTitle.Text = "基本設定"
        '
        'CmbItem01
        '
        Me.CmbItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbItem01.FormattingEnabled = True
        Me.CmbItem01.Location = New System.Drawing.Point(387, 277)
        Me.CmbItem01.Name = "CmbItem01"
        Me.CmbItem01.Size = New System.Drawing.Size(93, 29)
        Me.CmbItem01.TabIndex = 6
        '
        'lblItem01t
        '
        Me.lblItem01t.AutoSize = True
        Me.lblItem01t.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01t.Location = New System.Drawing.Point(242, 68)
        Me.lblItem01t.Name = "lblItem01t"
        Me.lblItem01t.Size = New System.Drawing.Size(138, 24)
        Me.lblItem01t.TabIndex = 29
        Me.lblItem01t.Text = "（5-9999）"
        '
        'lblItem03t
        '
        Me.lblItem03t.AutoSize = True
        Me.lblItem03t.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03t.Location = New System.Drawing.Point(242, 136)
        Me.lblItem03t.Name = "lblItem03t"
        Me.lblItem03t.Size = New System.Drawing.Size(140, 24)
        Me.lblItem03t.TabIndex = 30
        Me.lblItem03t.Text = "(0.1-19.9)"
        '
        'FrmCommonSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(543, 414)
        Me.Controls.Add(Me.lblItem03t)
        Me.Controls.Add(Me.lblItem01t)
        Me.Controls.Add(Me.CmbItem01)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblItem07s)
        Me.Controls.Add(Me.lblItem07)
        Me.Controls.Add(Me.lblItem06s)
        Me.Controls.Add(Me.lblItem06)
        Me.Controls.Add(Me.txtItem06)
        Me.Controls.Add(Me.lblItem05s)
        Me.Controls.Add(Me.lblItem05)
        Me.Controls.Add(Me.txtItem05)
        Me.Controls.Add(Me.lblItem04s)
        Me.Controls.Add(Me.lblItem04)
        Me.Controls.Add(Me.txtItem04)
        Me.Controls.Add(Me.lblItem03s)
        Me.Controls.Add(Me.lblItem03)
        Me.Controls.Add(Me.txtItem03)
        Me.Controls.Add(Me.lblItem02s)
        Me.Controls.Add(Me.lblItem02)
        Me.Controls.Add(Me.txtItem02)
        Me.Controls.Add(Me.lblItem01s)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.lblItem01)
        Me.Controls.Add(Me.txtItem01)
        Me.Controls.Add(Me.CmdSubmit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCommonSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "基本設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdSubmit As System.Windows.Forms.Button
	Friend WithEvents txtItem01 As System.Windows.Forms.TextBox
	Friend WithEvents lblItem01 As System.Windows.Forms.Label
	Friend WithEvents CmdExit As System.Windows.Forms.Button
	Friend WithEvents lblItem01s As System.Windows.Forms.Label
	Friend WithEvents lblItem02s As System.Windows.Forms.Label
	Friend WithEvents lblItem02 As System.Windows.Forms.Label
	Friend WithEvents txtItem02 As System.Windows.Forms.TextBox
	Friend WithEvents lblItem03s As System.Windows.Forms.Label
	Friend WithEvents lblItem03 As System.Windows.Forms.Label
	Friend WithEvents txtItem03 As System.Windows.Forms.TextBox
	Friend WithEvents lblItem04s As System.Windows.Forms.Label
	Friend WithEvents lblItem04 As System.Windows.Forms.Label
	Friend WithEvents txtItem04 As System.Windows.Forms.TextBox
	Friend WithEvents lblItem05s As System.Windows.Forms.Label
	Friend WithEvents lblItem05 As System.Windows.Forms.Label
	Friend WithEvents txtItem05 As System.Windows.Forms.TextBox
	Friend WithEvents lblItem06s As System.Windows.Forms.Label
	Friend WithEvents lblItem06 As System.Windows.Forms.Label
	Friend WithEvents txtItem06 As System.Windows.Forms.TextBox
	Friend WithEvents lblItem07s As System.Windows.Forms.Label
	Friend WithEvents lblItem07 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents CmbItem01 As System.Windows.Forms.ComboBox
    Friend WithEvents lblItem01t As System.Windows.Forms.Label
    Friend WithEvents lblItem03t As System.Windows.Forms.Label
End Class
