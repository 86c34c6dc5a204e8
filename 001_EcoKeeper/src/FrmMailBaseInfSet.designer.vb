<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMailBaseInfSet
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
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.cmbSMTPPort = New System.Windows.Forms.ComboBox()
        Me.lbl05 = New System.Windows.Forms.Label()
        Me.tbxFROMMAILADR01 = New System.Windows.Forms.TextBox()
        Me.lbl04 = New System.Windows.Forms.Label()
        Me.tbxSMTPPASS = New System.Windows.Forms.TextBox()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.tbxSMTPUSER = New System.Windows.Forms.TextBox()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.tbxSMTPHOST = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.cmbSMTPPort)
        Me.pnlMain.Controls.Add(Me.lbl05)
        Me.pnlMain.Controls.Add(Me.tbxFROMMAILADR01)
        Me.pnlMain.Controls.Add(Me.lbl04)
        Me.pnlMain.Controls.Add(Me.tbxSMTPPASS)
        Me.pnlMain.Controls.Add(Me.lbl03)
        Me.pnlMain.Controls.Add(Me.tbxSMTPUSER)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Controls.Add(Me.lbl02)
        Me.pnlMain.Controls.Add(Me.tbxSMTPHOST)
        Me.pnlMain.Location = New System.Drawing.Point(4, 2)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(439, 225)
        Me.pnlMain.TabIndex = 0
        '
        'cmbSMTPPort
        '
        Me.cmbSMTPPort.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSMTPPort.FormattingEnabled = True
        Me.cmbSMTPPort.Location = New System.Drawing.Point(124, 31)
        Me.cmbSMTPPort.Name = "cmbSMTPPort"
        Me.cmbSMTPPort.Size = New System.Drawing.Size(170, 27)
        Me.cmbSMTPPort.TabIndex = 0
        '
        'lbl05
        '
        Me.lbl05.AutoSize = True
        Me.lbl05.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl05.Location = New System.Drawing.Point(7, 164)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(111, 16)
        Me.lbl05.TabIndex = 46
        Me.lbl05.Text = "メールアドレス"
        '
        'tbxFROMMAILADR01
        '
        Me.tbxFROMMAILADR01.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxFROMMAILADR01.Location = New System.Drawing.Point(124, 159)
        Me.tbxFROMMAILADR01.Name = "tbxFROMMAILADR01"
        Me.tbxFROMMAILADR01.Size = New System.Drawing.Size(297, 26)
        Me.tbxFROMMAILADR01.TabIndex = 4
        Me.tbxFROMMAILADR01.Text = "MMM"
        '
        'lbl04
        '
        Me.lbl04.AutoSize = True
        Me.lbl04.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl04.Location = New System.Drawing.Point(23, 132)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(84, 16)
        Me.lbl04.TabIndex = 45
        Me.lbl04.Text = "パスワード"
        '
        'tbxSMTPPASS
        '
        Me.tbxSMTPPASS.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxSMTPPASS.Location = New System.Drawing.Point(124, 127)
        Me.tbxSMTPPASS.Name = "tbxSMTPPASS"
        Me.tbxSMTPPASS.Size = New System.Drawing.Size(297, 26)
        Me.tbxSMTPPASS.TabIndex = 3
        Me.tbxSMTPPASS.Text = "MMM"
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl03.Location = New System.Drawing.Point(23, 100)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(74, 16)
        Me.lbl03.TabIndex = 44
        Me.lbl03.Text = "ユーザ名"
        '
        'tbxSMTPUSER
        '
        Me.tbxSMTPUSER.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxSMTPUSER.Location = New System.Drawing.Point(124, 95)
        Me.tbxSMTPUSER.Name = "tbxSMTPUSER"
        Me.tbxSMTPUSER.Size = New System.Drawing.Size(297, 26)
        Me.tbxSMTPUSER.TabIndex = 2
        Me.tbxSMTPUSER.Text = "MMM"
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(23, 36)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(96, 16)
        Me.lbl01.TabIndex = 43
        Me.lbl01.Text = "SMTPポート"
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(23, 68)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(95, 16)
        Me.lbl02.TabIndex = 42
        Me.lbl02.Text = "SMTPホスト"
        '
        'tbxSMTPHOST
        '
        Me.tbxSMTPHOST.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxSMTPHOST.Location = New System.Drawing.Point(124, 63)
        Me.tbxSMTPHOST.Name = "tbxSMTPHOST"
        Me.tbxSMTPHOST.Size = New System.Drawing.Size(297, 26)
        Me.tbxSMTPHOST.TabIndex = 1
        Me.tbxSMTPHOST.Text = "MMM"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 228)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(99, 37)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(344, 229)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(101, 37)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'FrmMailBaseInfSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(445, 266)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "FrmMailBaseInfSet"
        Me.Text = "メール基本設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents cmbSMTPPort As System.Windows.Forms.ComboBox
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents tbxFROMMAILADR01 As System.Windows.Forms.TextBox
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents tbxSMTPPASS As System.Windows.Forms.TextBox
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents tbxSMTPUSER As System.Windows.Forms.TextBox
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents tbxSMTPHOST As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
