<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDemAlmSetting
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
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblColor1 = New System.Windows.Forms.Label
        Me.lblColor2 = New System.Windows.Forms.Label
        Me.lblColor3 = New System.Windows.Forms.Label
        Me.BtnColSet1 = New System.Windows.Forms.Button
        Me.BtnColSet2 = New System.Windows.Forms.Button
        Me.BtnColSet3 = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.SuspendLayout()
        '
        'CmdSubmit
        '
        Me.CmdSubmit.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSubmit.Location = New System.Drawing.Point(135, 351)
        Me.CmdSubmit.Name = "CmdSubmit"
        Me.CmdSubmit.Size = New System.Drawing.Size(134, 43)
        Me.CmdSubmit.TabIndex = 9
        Me.CmdSubmit.Text = "登録"
        Me.CmdSubmit.UseVisualStyleBackColor = True
        '
        'txtItem01
        '
        Me.txtItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem01.Location = New System.Drawing.Point(275, 75)
        Me.txtItem01.MaxLength = 64
        Me.txtItem01.Name = "txtItem01"
        Me.txtItem01.Size = New System.Drawing.Size(134, 36)
        Me.txtItem01.TabIndex = 0
        Me.txtItem01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01.Location = New System.Drawing.Point(42, 78)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(168, 29)
        Me.lblItem01.TabIndex = 7
        Me.lblItem01.Text = "注意警報値"
        '
        'CmdExit
        '
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.Location = New System.Drawing.Point(275, 351)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(134, 43)
        Me.CmdExit.TabIndex = 10
        Me.CmdExit.Text = "キャンセル"
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'lblItem01s
        '
        Me.lblItem01s.AutoSize = True
        Me.lblItem01s.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01s.Location = New System.Drawing.Point(421, 78)
        Me.lblItem01s.Name = "lblItem01s"
        Me.lblItem01s.Size = New System.Drawing.Size(45, 29)
        Me.lblItem01s.TabIndex = 9
        Me.lblItem01s.Text = "kw"
        '
        'lblItem02s
        '
        Me.lblItem02s.AutoSize = True
        Me.lblItem02s.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem02s.Location = New System.Drawing.Point(421, 168)
        Me.lblItem02s.Name = "lblItem02s"
        Me.lblItem02s.Size = New System.Drawing.Size(45, 29)
        Me.lblItem02s.TabIndex = 12
        Me.lblItem02s.Text = "kw"
        '
        'lblItem02
        '
        Me.lblItem02.AutoSize = True
        Me.lblItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem02.Location = New System.Drawing.Point(42, 168)
        Me.lblItem02.Name = "lblItem02"
        Me.lblItem02.Size = New System.Drawing.Size(168, 29)
        Me.lblItem02.TabIndex = 11
        Me.lblItem02.Text = "警戒警報値"
        '
        'txtItem02
        '
        Me.txtItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem02.Location = New System.Drawing.Point(275, 165)
        Me.txtItem02.MaxLength = 64
        Me.txtItem02.Name = "txtItem02"
        Me.txtItem02.Size = New System.Drawing.Size(134, 36)
        Me.txtItem02.TabIndex = 3
        Me.txtItem02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem03s
        '
        Me.lblItem03s.AutoSize = True
        Me.lblItem03s.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03s.Location = New System.Drawing.Point(421, 258)
        Me.lblItem03s.Name = "lblItem03s"
        Me.lblItem03s.Size = New System.Drawing.Size(45, 29)
        Me.lblItem03s.TabIndex = 15
        Me.lblItem03s.Text = "kw"
        '
        'lblItem03
        '
        Me.lblItem03.AutoSize = True
        Me.lblItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03.Location = New System.Drawing.Point(42, 258)
        Me.lblItem03.Name = "lblItem03"
        Me.lblItem03.Size = New System.Drawing.Size(168, 29)
        Me.lblItem03.TabIndex = 14
        Me.lblItem03.Text = "限界警報値"
        '
        'txtItem03
        '
        Me.txtItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem03.Location = New System.Drawing.Point(275, 255)
        Me.txtItem03.MaxLength = 64
        Me.txtItem03.Name = "txtItem03"
        Me.txtItem03.Size = New System.Drawing.Size(134, 36)
        Me.txtItem03.TabIndex = 6
        Me.txtItem03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(79, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(385, 35)
        Me.lblTitle.TabIndex = 28
        Me.lblTitle.Text = "デマンドアラーム設定"
        '
        'lblColor1
        '
        Me.lblColor1.AutoSize = True
        Me.lblColor1.BackColor = System.Drawing.Color.White
        Me.lblColor1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor1.Location = New System.Drawing.Point(306, 117)
        Me.lblColor1.Name = "lblColor1"
        Me.lblColor1.Size = New System.Drawing.Size(44, 18)
        Me.lblColor1.TabIndex = 1
        Me.lblColor1.Text = "　　"
        '
        'lblColor2
        '
        Me.lblColor2.AutoSize = True
        Me.lblColor2.BackColor = System.Drawing.Color.White
        Me.lblColor2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor2.Location = New System.Drawing.Point(306, 207)
        Me.lblColor2.Name = "lblColor2"
        Me.lblColor2.Size = New System.Drawing.Size(44, 18)
        Me.lblColor2.TabIndex = 4
        Me.lblColor2.Text = "　　"
        '
        'lblColor3
        '
        Me.lblColor3.AutoSize = True
        Me.lblColor3.BackColor = System.Drawing.Color.White
        Me.lblColor3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor3.Location = New System.Drawing.Point(306, 300)
        Me.lblColor3.Name = "lblColor3"
        Me.lblColor3.Size = New System.Drawing.Size(44, 18)
        Me.lblColor3.TabIndex = 7
        Me.lblColor3.Text = "　　"
        '
        'BtnColSet1
        '
        Me.BtnColSet1.Location = New System.Drawing.Point(356, 117)
        Me.BtnColSet1.Name = "BtnColSet1"
        Me.BtnColSet1.Size = New System.Drawing.Size(53, 26)
        Me.BtnColSet1.TabIndex = 2
        Me.BtnColSet1.Text = "色設定"
        Me.BtnColSet1.UseVisualStyleBackColor = True
        '
        'BtnColSet2
        '
        Me.BtnColSet2.Location = New System.Drawing.Point(356, 207)
        Me.BtnColSet2.Name = "BtnColSet2"
        Me.BtnColSet2.Size = New System.Drawing.Size(53, 26)
        Me.BtnColSet2.TabIndex = 5
        Me.BtnColSet2.Text = "色設定"
        Me.BtnColSet2.UseVisualStyleBackColor = True
        '
        'BtnColSet3
        '
        Me.BtnColSet3.Location = New System.Drawing.Point(356, 297)
        Me.BtnColSet3.Name = "BtnColSet3"
        Me.BtnColSet3.Size = New System.Drawing.Size(53, 26)
        Me.BtnColSet3.TabIndex = 8
        Me.BtnColSet3.Text = "色設定"
        Me.BtnColSet3.UseVisualStyleBackColor = True
        '
        'FrmDemAlmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(543, 414)
        Me.Controls.Add(Me.BtnColSet3)
        Me.Controls.Add(Me.BtnColSet2)
        Me.Controls.Add(Me.BtnColSet1)
        Me.Controls.Add(Me.lblColor3)
        Me.Controls.Add(Me.lblColor2)
        Me.Controls.Add(Me.lblColor1)
        Me.Controls.Add(Me.lblTitle)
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
        Me.Name = "FrmDemAlmSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "デマンドアラーム設定"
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
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblColor1 As System.Windows.Forms.Label
    Friend WithEvents lblColor2 As System.Windows.Forms.Label
    Friend WithEvents lblColor3 As System.Windows.Forms.Label
    Friend WithEvents BtnColSet1 As System.Windows.Forms.Button
    Friend WithEvents BtnColSet2 As System.Windows.Forms.Button
    Friend WithEvents BtnColSet3 As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
