<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEcoPowerMeterOpe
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
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.txtDataRegisterAdr = New System.Windows.Forms.TextBox()
        Me.txtDataRegister = New System.Windows.Forms.TextBox()
        Me.cmbDataRegister = New System.Windows.Forms.ComboBox()
        Me.lblItem02 = New System.Windows.Forms.Label()
        Me.txtPMMsNo = New System.Windows.Forms.TextBox()
        Me.lblItem01 = New System.Windows.Forms.Label()
        Me.btnStartWrite = New System.Windows.Forms.Button()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.tmrWaitResult = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.txtDataRegisterAdr)
        Me.pnlMain.Controls.Add(Me.txtDataRegister)
        Me.pnlMain.Controls.Add(Me.cmbDataRegister)
        Me.pnlMain.Controls.Add(Me.lblItem02)
        Me.pnlMain.Controls.Add(Me.txtPMMsNo)
        Me.pnlMain.Controls.Add(Me.lblItem01)
        Me.pnlMain.Controls.Add(Me.btnStartWrite)
        Me.pnlMain.Location = New System.Drawing.Point(2, 3)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(406, 227)
        Me.pnlMain.TabIndex = 0
        '
        'txtDataRegisterAdr
        '
        Me.txtDataRegisterAdr.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDataRegisterAdr.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataRegisterAdr.ForeColor = System.Drawing.Color.Gray
        Me.txtDataRegisterAdr.Location = New System.Drawing.Point(187, 150)
        Me.txtDataRegisterAdr.MaxLength = 4
        Me.txtDataRegisterAdr.Multiline = True
        Me.txtDataRegisterAdr.Name = "txtDataRegisterAdr"
        Me.txtDataRegisterAdr.Size = New System.Drawing.Size(48, 20)
        Me.txtDataRegisterAdr.TabIndex = 4
        Me.txtDataRegisterAdr.Text = "9999"
        Me.txtDataRegisterAdr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDataRegister
        '
        Me.txtDataRegister.BackColor = System.Drawing.Color.White
        Me.txtDataRegister.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataRegister.ForeColor = System.Drawing.Color.Black
        Me.txtDataRegister.Location = New System.Drawing.Point(258, 74)
        Me.txtDataRegister.MaxLength = 9
        Me.txtDataRegister.Multiline = True
        Me.txtDataRegister.Name = "txtDataRegister"
        Me.txtDataRegister.Size = New System.Drawing.Size(134, 28)
        Me.txtDataRegister.TabIndex = 2
        Me.txtDataRegister.Text = "999999999"
        Me.txtDataRegister.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbDataRegister
        '
        Me.cmbDataRegister.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDataRegister.FormattingEnabled = True
        Me.cmbDataRegister.Location = New System.Drawing.Point(7, 116)
        Me.cmbDataRegister.Name = "cmbDataRegister"
        Me.cmbDataRegister.Size = New System.Drawing.Size(394, 32)
        Me.cmbDataRegister.TabIndex = 3
        '
        'lblItem02
        '
        Me.lblItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem02.Location = New System.Drawing.Point(27, 78)
        Me.lblItem02.Name = "lblItem02"
        Me.lblItem02.Size = New System.Drawing.Size(268, 24)
        Me.lblItem02.TabIndex = 25
        Me.lblItem02.Text = "データレジスタ"
        '
        'txtPMMsNo
        '
        Me.txtPMMsNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPMMsNo.Location = New System.Drawing.Point(330, 12)
        Me.txtPMMsNo.MaxLength = 2
        Me.txtPMMsNo.Multiline = True
        Me.txtPMMsNo.Name = "txtPMMsNo"
        Me.txtPMMsNo.Size = New System.Drawing.Size(36, 33)
        Me.txtPMMsNo.TabIndex = 1
        Me.txtPMMsNo.Text = "99"
        Me.txtPMMsNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem01
        '
        Me.lblItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01.Location = New System.Drawing.Point(27, 16)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(288, 24)
        Me.lblItem01.TabIndex = 23
        Me.lblItem01.Text = "装置番号(PowerMeter)"
        '
        'btnStartWrite
        '
        Me.btnStartWrite.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStartWrite.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStartWrite.ForeColor = System.Drawing.Color.White
        Me.btnStartWrite.Location = New System.Drawing.Point(276, 182)
        Me.btnStartWrite.Name = "btnStartWrite"
        Me.btnStartWrite.Size = New System.Drawing.Size(118, 39)
        Me.btnStartWrite.TabIndex = 5
        Me.btnStartWrite.Text = "書込"
        Me.btnStartWrite.UseVisualStyleBackColor = False
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.ForeColor = System.Drawing.Color.White
        Me.CmdExit.Location = New System.Drawing.Point(145, 234)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(128, 42)
        Me.CmdExit.TabIndex = 6
        Me.CmdExit.Text = "戻る"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'FrmEcoPowerMeterOpe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 280)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.pnlMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEcoPowerMeterOpe"
        Me.Text = "EcoPowerMeterの値セット"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents btnStartWrite As System.Windows.Forms.Button
    Friend WithEvents lblItem01 As System.Windows.Forms.Label
    Friend WithEvents txtPMMsNo As System.Windows.Forms.TextBox
    Friend WithEvents txtDataRegister As System.Windows.Forms.TextBox
    Friend WithEvents cmbDataRegister As System.Windows.Forms.ComboBox
    Friend WithEvents lblItem02 As System.Windows.Forms.Label
    Friend WithEvents tmrWaitResult As Windows.Forms.Timer
    Friend WithEvents txtDataRegisterAdr As Windows.Forms.TextBox
End Class
