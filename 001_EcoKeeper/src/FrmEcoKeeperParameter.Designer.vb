<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEcoKeeperParameter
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblItem06s = New System.Windows.Forms.Label()
        Me.lblItem05s = New System.Windows.Forms.Label()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.CmdSubmit = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtItem01 = New System.Windows.Forms.TextBox()
        Me.txtItem02 = New System.Windows.Forms.TextBox()
        Me.lblTitle01 = New System.Windows.Forms.Label()
        Me.lblItem03t = New System.Windows.Forms.Label()
        Me.lblItem01t = New System.Windows.Forms.Label()
        Me.lblItem04s = New System.Windows.Forms.Label()
        Me.lblItem03s = New System.Windows.Forms.Label()
        Me.lblItem02 = New System.Windows.Forms.Label()
        Me.lblItem01s = New System.Windows.Forms.Label()
        Me.lblItem01 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtItem03 = New System.Windows.Forms.TextBox()
        Me.txtItem04 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblItem05 = New System.Windows.Forms.Label()
        Me.lblItem04 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(28, 18)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(456, 37)
        Me.lblTitle.TabIndex = 52
        Me.lblTitle.Text = "EcoKeeper設定"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem06s
        '
        Me.lblItem06s.AutoSize = True
        Me.lblItem06s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem06s.Location = New System.Drawing.Point(422, 652)
        Me.lblItem06s.Name = "lblItem06s"
        Me.lblItem06s.Size = New System.Drawing.Size(0, 24)
        Me.lblItem06s.TabIndex = 50
        '
        'lblItem05s
        '
        Me.lblItem05s.AutoSize = True
        Me.lblItem05s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem05s.Location = New System.Drawing.Point(422, 618)
        Me.lblItem05s.Name = "lblItem05s"
        Me.lblItem05s.Size = New System.Drawing.Size(0, 24)
        Me.lblItem05s.TabIndex = 48
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.Color.Navy
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.ForeColor = System.Drawing.Color.White
        Me.CmdExit.Location = New System.Drawing.Point(28, 257)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(134, 43)
        Me.CmdExit.TabIndex = 8
        Me.CmdExit.Text = "戻る"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'CmdSubmit
        '
        Me.CmdSubmit.BackColor = System.Drawing.Color.Olive
        Me.CmdSubmit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSubmit.ForeColor = System.Drawing.Color.White
        Me.CmdSubmit.Location = New System.Drawing.Point(350, 257)
        Me.CmdSubmit.Name = "CmdSubmit"
        Me.CmdSubmit.Size = New System.Drawing.Size(134, 43)
        Me.CmdSubmit.TabIndex = 7
        Me.CmdSubmit.Text = "登録"
        Me.CmdSubmit.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.txtItem01)
        Me.Panel1.Controls.Add(Me.txtItem02)
        Me.Panel1.Controls.Add(Me.lblTitle01)
        Me.Panel1.Controls.Add(Me.lblItem03t)
        Me.Panel1.Controls.Add(Me.lblItem01t)
        Me.Panel1.Controls.Add(Me.lblItem04s)
        Me.Panel1.Controls.Add(Me.lblItem03s)
        Me.Panel1.Controls.Add(Me.lblItem02)
        Me.Panel1.Controls.Add(Me.lblItem01s)
        Me.Panel1.Controls.Add(Me.lblItem01)
        Me.Panel1.Location = New System.Drawing.Point(26, 71)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(460, 85)
        Me.Panel1.TabIndex = 20
        '
        'txtItem01
        '
        Me.txtItem01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItem01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem01.Location = New System.Drawing.Point(310, 10)
        Me.txtItem01.MaxLength = 64
        Me.txtItem01.Name = "txtItem01"
        Me.txtItem01.Size = New System.Drawing.Size(94, 28)
        Me.txtItem01.TabIndex = 0
        Me.txtItem01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItem02
        '
        Me.txtItem02.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItem02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem02.Location = New System.Drawing.Point(310, 44)
        Me.txtItem02.MaxLength = 64
        Me.txtItem02.Name = "txtItem02"
        Me.txtItem02.Size = New System.Drawing.Size(94, 28)
        Me.txtItem02.TabIndex = 1
        Me.txtItem02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitle01
        '
        Me.lblTitle01.AutoSize = True
        Me.lblTitle01.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitle01.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle01.ForeColor = System.Drawing.Color.White
        Me.lblTitle01.Location = New System.Drawing.Point(7, 31)
        Me.lblTitle01.Name = "lblTitle01"
        Me.lblTitle01.Size = New System.Drawing.Size(72, 27)
        Me.lblTitle01.TabIndex = 70
        Me.lblTitle01.Text = "No.1"
        '
        'lblItem03t
        '
        Me.lblItem03t.AutoSize = True
        Me.lblItem03t.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03t.Location = New System.Drawing.Point(213, 78)
        Me.lblItem03t.Name = "lblItem03t"
        Me.lblItem03t.Size = New System.Drawing.Size(0, 24)
        Me.lblItem03t.TabIndex = 68
        '
        'lblItem01t
        '
        Me.lblItem01t.AutoSize = True
        Me.lblItem01t.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01t.Location = New System.Drawing.Point(213, 10)
        Me.lblItem01t.Name = "lblItem01t"
        Me.lblItem01t.Size = New System.Drawing.Size(0, 24)
        Me.lblItem01t.TabIndex = 67
        '
        'lblItem04s
        '
        Me.lblItem04s.AutoSize = True
        Me.lblItem04s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem04s.Location = New System.Drawing.Point(341, 113)
        Me.lblItem04s.Name = "lblItem04s"
        Me.lblItem04s.Size = New System.Drawing.Size(0, 24)
        Me.lblItem04s.TabIndex = 66
        '
        'lblItem03s
        '
        Me.lblItem03s.AutoSize = True
        Me.lblItem03s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03s.Location = New System.Drawing.Point(341, 79)
        Me.lblItem03s.Name = "lblItem03s"
        Me.lblItem03s.Size = New System.Drawing.Size(0, 24)
        Me.lblItem03s.TabIndex = 64
        '
        'lblItem02
        '
        Me.lblItem02.AutoSize = True
        Me.lblItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem02.Location = New System.Drawing.Point(97, 48)
        Me.lblItem02.Name = "lblItem02"
        Me.lblItem02.Size = New System.Drawing.Size(135, 24)
        Me.lblItem02.TabIndex = 63
        Me.lblItem02.Text = "最高周波数"
        '
        'lblItem01s
        '
        Me.lblItem01s.AutoSize = True
        Me.lblItem01s.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01s.Location = New System.Drawing.Point(341, 11)
        Me.lblItem01s.Name = "lblItem01s"
        Me.lblItem01s.Size = New System.Drawing.Size(0, 24)
        Me.lblItem01s.TabIndex = 60
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem01.Location = New System.Drawing.Point(97, 14)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(135, 24)
        Me.lblItem01.TabIndex = 59
        Me.lblItem01.Text = "最低周波数"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.txtItem03)
        Me.Panel2.Controls.Add(Me.txtItem04)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lblItem05)
        Me.Panel2.Controls.Add(Me.lblItem04)
        Me.Panel2.Location = New System.Drawing.Point(26, 164)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(460, 85)
        Me.Panel2.TabIndex = 53
        '
        'txtItem03
        '
        Me.txtItem03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItem03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem03.Location = New System.Drawing.Point(310, 10)
        Me.txtItem03.MaxLength = 64
        Me.txtItem03.Name = "txtItem03"
        Me.txtItem03.Size = New System.Drawing.Size(94, 28)
        Me.txtItem03.TabIndex = 71
        Me.txtItem03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItem04
        '
        Me.txtItem04.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItem04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem04.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem04.Location = New System.Drawing.Point(310, 44)
        Me.txtItem04.MaxLength = 64
        Me.txtItem04.Name = "txtItem04"
        Me.txtItem04.Size = New System.Drawing.Size(94, 28)
        Me.txtItem04.TabIndex = 72
        Me.txtItem04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(7, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 27)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "No.2"
        '
        'lblItem05
        '
        Me.lblItem05.AutoSize = True
        Me.lblItem05.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem05.Location = New System.Drawing.Point(97, 48)
        Me.lblItem05.Name = "lblItem05"
        Me.lblItem05.Size = New System.Drawing.Size(135, 24)
        Me.lblItem05.TabIndex = 76
        Me.lblItem05.Text = "最高周波数"
        '
        'lblItem04
        '
        Me.lblItem04.AutoSize = True
        Me.lblItem04.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem04.Location = New System.Drawing.Point(97, 14)
        Me.lblItem04.Name = "lblItem04"
        Me.lblItem04.Size = New System.Drawing.Size(135, 24)
        Me.lblItem04.TabIndex = 74
        Me.lblItem04.Text = "最低周波数"
        '
        'FrmEcoKeeperParameter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(514, 319)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblItem06s)
        Me.Controls.Add(Me.lblItem05s)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.CmdSubmit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEcoKeeperParameter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EcoKeeper設定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblItem06s As System.Windows.Forms.Label
    Friend WithEvents lblItem05s As System.Windows.Forms.Label
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdSubmit As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblItem03t As System.Windows.Forms.Label
    Friend WithEvents lblItem01t As System.Windows.Forms.Label
    Friend WithEvents lblItem04s As System.Windows.Forms.Label
    Friend WithEvents lblItem03s As System.Windows.Forms.Label
    Friend WithEvents lblItem02 As System.Windows.Forms.Label
    Friend WithEvents txtItem02 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem01s As System.Windows.Forms.Label
    Friend WithEvents lblItem01 As System.Windows.Forms.Label
    Friend WithEvents txtItem01 As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle01 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtItem04 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem05 As System.Windows.Forms.Label
    Friend WithEvents txtItem03 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem04 As System.Windows.Forms.Label
End Class
