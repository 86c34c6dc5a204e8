<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAttachment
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.cmb08 = New System.Windows.Forms.ComboBox
        Me.cmb07 = New System.Windows.Forms.ComboBox
        Me.cmb06 = New System.Windows.Forms.ComboBox
        Me.cmb05 = New System.Windows.Forms.ComboBox
        Me.cmb04 = New System.Windows.Forms.ComboBox
        Me.cmb03 = New System.Windows.Forms.ComboBox
        Me.cmb02 = New System.Windows.Forms.ComboBox
        Me.cmb01 = New System.Windows.Forms.ComboBox
        Me.lbl08 = New System.Windows.Forms.Label
        Me.lbl07 = New System.Windows.Forms.Label
        Me.lbl06 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.lbl01 = New System.Windows.Forms.Label
        Me.btnDefault = New System.Windows.Forms.Button
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(4, 319)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 33)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(232, 319)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 33)
        Me.btnOK.TabIndex = 32
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.cmb08)
        Me.pnlMain.Controls.Add(Me.cmb07)
        Me.pnlMain.Controls.Add(Me.cmb06)
        Me.pnlMain.Controls.Add(Me.cmb05)
        Me.pnlMain.Controls.Add(Me.cmb04)
        Me.pnlMain.Controls.Add(Me.cmb03)
        Me.pnlMain.Controls.Add(Me.cmb02)
        Me.pnlMain.Controls.Add(Me.cmb01)
        Me.pnlMain.Controls.Add(Me.lbl08)
        Me.pnlMain.Controls.Add(Me.lbl07)
        Me.pnlMain.Controls.Add(Me.lbl06)
        Me.pnlMain.Controls.Add(Me.lbl05)
        Me.pnlMain.Controls.Add(Me.lbl04)
        Me.pnlMain.Controls.Add(Me.lbl03)
        Me.pnlMain.Controls.Add(Me.lbl02)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Location = New System.Drawing.Point(3, 3)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(316, 315)
        Me.pnlMain.TabIndex = 31
        '
        'cmb08
        '
        Me.cmb08.DisplayMember = "FALSE"
        Me.cmb08.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb08.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb08.FormattingEnabled = True
        Me.cmb08.Items.AddRange(New Object() {"なし", "あり"})
        Me.cmb08.Location = New System.Drawing.Point(212, 261)
        Me.cmb08.Name = "cmb08"
        Me.cmb08.Size = New System.Drawing.Size(87, 24)
        Me.cmb08.TabIndex = 7
        '
        'cmb07
        '
        Me.cmb07.DisplayMember = "FALSE"
        Me.cmb07.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb07.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb07.FormattingEnabled = True
        Me.cmb07.Items.AddRange(New Object() {"なし", "あり"})
        Me.cmb07.Location = New System.Drawing.Point(212, 226)
        Me.cmb07.Name = "cmb07"
        Me.cmb07.Size = New System.Drawing.Size(87, 24)
        Me.cmb07.TabIndex = 6
        '
        'cmb06
        '
        Me.cmb06.DisplayMember = "FALSE"
        Me.cmb06.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb06.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb06.FormattingEnabled = True
        Me.cmb06.Items.AddRange(New Object() {"なし", "あり"})
        Me.cmb06.Location = New System.Drawing.Point(212, 191)
        Me.cmb06.Name = "cmb06"
        Me.cmb06.Size = New System.Drawing.Size(87, 24)
        Me.cmb06.TabIndex = 5
        '
        'cmb05
        '
        Me.cmb05.DisplayMember = "FALSE"
        Me.cmb05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb05.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb05.FormattingEnabled = True
        Me.cmb05.Items.AddRange(New Object() {"なし", "あり"})
        Me.cmb05.Location = New System.Drawing.Point(212, 156)
        Me.cmb05.Name = "cmb05"
        Me.cmb05.Size = New System.Drawing.Size(87, 24)
        Me.cmb05.TabIndex = 4
        '
        'cmb04
        '
        Me.cmb04.DisplayMember = "FALSE"
        Me.cmb04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb04.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb04.FormattingEnabled = True
        Me.cmb04.Items.AddRange(New Object() {"なし", "あり"})
        Me.cmb04.Location = New System.Drawing.Point(212, 121)
        Me.cmb04.Name = "cmb04"
        Me.cmb04.Size = New System.Drawing.Size(87, 24)
        Me.cmb04.TabIndex = 3
        '
        'cmb03
        '
        Me.cmb03.DisplayMember = "FALSE"
        Me.cmb03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb03.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb03.FormattingEnabled = True
        Me.cmb03.Items.AddRange(New Object() {"なし", "あり"})
        Me.cmb03.Location = New System.Drawing.Point(212, 86)
        Me.cmb03.Name = "cmb03"
        Me.cmb03.Size = New System.Drawing.Size(87, 24)
        Me.cmb03.TabIndex = 2
        '
        'cmb02
        '
        Me.cmb02.DisplayMember = "FALSE"
        Me.cmb02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb02.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb02.FormattingEnabled = True
        Me.cmb02.Items.AddRange(New Object() {"なし", "あり"})
        Me.cmb02.Location = New System.Drawing.Point(212, 51)
        Me.cmb02.Name = "cmb02"
        Me.cmb02.Size = New System.Drawing.Size(87, 24)
        Me.cmb02.TabIndex = 1
        '
        'cmb01
        '
        Me.cmb01.DisplayMember = "FALSE"
        Me.cmb01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb01.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb01.FormattingEnabled = True
        Me.cmb01.Items.AddRange(New Object() {"なし", "あり"})
        Me.cmb01.Location = New System.Drawing.Point(212, 16)
        Me.cmb01.Name = "cmb01"
        Me.cmb01.Size = New System.Drawing.Size(87, 24)
        Me.cmb01.TabIndex = 0
        '
        'lbl08
        '
        Me.lbl08.AutoSize = True
        Me.lbl08.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl08.Location = New System.Drawing.Point(3, 265)
        Me.lbl08.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(72, 16)
        Me.lbl08.TabIndex = 9
        Me.lbl08.Text = "周波数-2"
        '
        'lbl07
        '
        Me.lbl07.AutoSize = True
        Me.lbl07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl07.Location = New System.Drawing.Point(3, 230)
        Me.lbl07.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(104, 16)
        Me.lbl07.TabIndex = 8
        Me.lbl07.Text = "温度-2(外気)"
        '
        'lbl06
        '
        Me.lbl06.AutoSize = True
        Me.lbl06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl06.Location = New System.Drawing.Point(3, 195)
        Me.lbl06.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(88, 16)
        Me.lbl06.TabIndex = 7
        Me.lbl06.Text = "温度-2(還)"
        '
        'lbl05
        '
        Me.lbl05.AutoSize = True
        Me.lbl05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl05.Location = New System.Drawing.Point(3, 160)
        Me.lbl05.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(88, 16)
        Me.lbl05.TabIndex = 6
        Me.lbl05.Text = "温度-2(往)"
        '
        'lbl04
        '
        Me.lbl04.AutoSize = True
        Me.lbl04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl04.Location = New System.Drawing.Point(3, 125)
        Me.lbl04.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(72, 16)
        Me.lbl04.TabIndex = 5
        Me.lbl04.Text = "周波数-1"
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl03.Location = New System.Drawing.Point(3, 90)
        Me.lbl03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(104, 16)
        Me.lbl03.TabIndex = 4
        Me.lbl03.Text = "温度-1(外気)"
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(3, 55)
        Me.lbl02.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(88, 16)
        Me.lbl02.TabIndex = 3
        Me.lbl02.Text = "温度-1(還)"
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(3, 20)
        Me.lbl01.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(88, 16)
        Me.lbl01.TabIndex = 2
        Me.lbl01.Text = "温度-1(往)"
        '
        'btnDefault
        '
        Me.btnDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDefault.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDefault.ForeColor = System.Drawing.Color.White
        Me.btnDefault.Location = New System.Drawing.Point(103, 319)
        Me.btnDefault.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(110, 33)
        Me.btnDefault.TabIndex = 33
        Me.btnDefault.Text = "DEFAULT"
        Me.btnDefault.UseVisualStyleBackColor = False
        '
        'FrmAttachment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(321, 354)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmAttachment"
        Me.Text = "アタッチメント設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents cmb08 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb07 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb06 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb05 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb04 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb03 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb02 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb01 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents btnDefault As System.Windows.Forms.Button
End Class
