<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReadCSVNew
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
        Me.lblNumLine = New System.Windows.Forms.Label()
        Me.lblTtl06 = New System.Windows.Forms.Label()
        Me.txtEcoPowerMeterNo = New System.Windows.Forms.TextBox()
        Me.lblttl05 = New System.Windows.Forms.Label()
        Me.lblTtl04 = New System.Windows.Forms.Label()
        Me.txtMM = New System.Windows.Forms.TextBox()
        Me.lblTtl03 = New System.Windows.Forms.Label()
        Me.txtYYYY = New System.Windows.Forms.TextBox()
        Me.txtTip = New System.Windows.Forms.TextBox()
        Me.btnRef = New System.Windows.Forms.Button()
        Me.txtCSVFileName = New System.Windows.Forms.TextBox()
        Me.lblTItle02 = New System.Windows.Forms.Label()
        Me.lstDisp = New System.Windows.Forms.ListBox()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lblNumLine)
        Me.pnlMain.Controls.Add(Me.lblTtl06)
        Me.pnlMain.Controls.Add(Me.txtEcoPowerMeterNo)
        Me.pnlMain.Controls.Add(Me.lblttl05)
        Me.pnlMain.Controls.Add(Me.lblTtl04)
        Me.pnlMain.Controls.Add(Me.txtMM)
        Me.pnlMain.Controls.Add(Me.lblTtl03)
        Me.pnlMain.Controls.Add(Me.txtYYYY)
        Me.pnlMain.Controls.Add(Me.txtTip)
        Me.pnlMain.Controls.Add(Me.btnRef)
        Me.pnlMain.Controls.Add(Me.txtCSVFileName)
        Me.pnlMain.Controls.Add(Me.lblTItle02)
        Me.pnlMain.Controls.Add(Me.lstDisp)
        Me.pnlMain.Location = New System.Drawing.Point(3, 5)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(649, 487)
        Me.pnlMain.TabIndex = 2
        '
        'lblNumLine
        '
        Me.lblNumLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumLine.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNumLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblNumLine.Location = New System.Drawing.Point(531, 9)
        Me.lblNumLine.Name = "lblNumLine"
        Me.lblNumLine.Size = New System.Drawing.Size(52, 17)
        Me.lblNumLine.TabIndex = 11
        Me.lblNumLine.Text = "行数"
        '
        'lblTtl06
        '
        Me.lblTtl06.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl06.Location = New System.Drawing.Point(431, 10)
        Me.lblTtl06.Name = "lblTtl06"
        Me.lblTtl06.Size = New System.Drawing.Size(93, 13)
        Me.lblTtl06.TabIndex = 10
        Me.lblTtl06.Text = "行数"
        Me.lblTtl06.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEcoPowerMeterNo
        '
        Me.txtEcoPowerMeterNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEcoPowerMeterNo.Location = New System.Drawing.Point(308, 5)
        Me.txtEcoPowerMeterNo.Name = "txtEcoPowerMeterNo"
        Me.txtEcoPowerMeterNo.Size = New System.Drawing.Size(31, 23)
        Me.txtEcoPowerMeterNo.TabIndex = 4
        Me.txtEcoPowerMeterNo.Text = "99"
        Me.txtEcoPowerMeterNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblttl05
        '
        Me.lblttl05.AutoSize = True
        Me.lblttl05.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblttl05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblttl05.Location = New System.Drawing.Point(172, 10)
        Me.lblttl05.Name = "lblttl05"
        Me.lblttl05.Size = New System.Drawing.Size(135, 13)
        Me.lblttl05.TabIndex = 9
        Me.lblttl05.Text = "EcoPowerMeter No"
        '
        'lblTtl04
        '
        Me.lblTtl04.AutoSize = True
        Me.lblTtl04.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl04.Location = New System.Drawing.Point(124, 10)
        Me.lblTtl04.Name = "lblTtl04"
        Me.lblTtl04.Size = New System.Drawing.Size(22, 13)
        Me.lblTtl04.TabIndex = 8
        Me.lblTtl04.Text = "月"
        '
        'txtMM
        '
        Me.txtMM.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMM.Location = New System.Drawing.Point(89, 5)
        Me.txtMM.Name = "txtMM"
        Me.txtMM.Size = New System.Drawing.Size(31, 23)
        Me.txtMM.TabIndex = 3
        Me.txtMM.Text = "99"
        Me.txtMM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTtl03
        '
        Me.lblTtl03.AutoSize = True
        Me.lblTtl03.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl03.Location = New System.Drawing.Point(66, 10)
        Me.lblTtl03.Name = "lblTtl03"
        Me.lblTtl03.Size = New System.Drawing.Size(22, 13)
        Me.lblTtl03.TabIndex = 6
        Me.lblTtl03.Text = "年"
        '
        'txtYYYY
        '
        Me.txtYYYY.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYYYY.Location = New System.Drawing.Point(13, 5)
        Me.txtYYYY.Name = "txtYYYY"
        Me.txtYYYY.Size = New System.Drawing.Size(50, 23)
        Me.txtYYYY.TabIndex = 2
        Me.txtYYYY.Text = "9999"
        Me.txtYYYY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTip
        '
        Me.txtTip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTip.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTip.Location = New System.Drawing.Point(111, 51)
        Me.txtTip.Name = "txtTip"
        Me.txtTip.ReadOnly = True
        Me.txtTip.Size = New System.Drawing.Size(364, 19)
        Me.txtTip.TabIndex = 4
        Me.txtTip.Text = "ここにファイル名を入れてください。(DRAG&DROP可)"
        Me.txtTip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTip.Visible = False
        '
        'btnRef
        '
        Me.btnRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRef.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRef.ForeColor = System.Drawing.Color.White
        Me.btnRef.Location = New System.Drawing.Point(587, 25)
        Me.btnRef.Name = "btnRef"
        Me.btnRef.Size = New System.Drawing.Size(55, 29)
        Me.btnRef.TabIndex = 1
        Me.btnRef.Text = "参照"
        Me.btnRef.UseVisualStyleBackColor = False
        '
        'txtCSVFileName
        '
        Me.txtCSVFileName.AllowDrop = True
        Me.txtCSVFileName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCSVFileName.Location = New System.Drawing.Point(83, 30)
        Me.txtCSVFileName.Name = "txtCSVFileName"
        Me.txtCSVFileName.Size = New System.Drawing.Size(501, 20)
        Me.txtCSVFileName.TabIndex = 0
        '
        'lblTItle02
        '
        Me.lblTItle02.AutoSize = True
        Me.lblTItle02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTItle02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTItle02.Location = New System.Drawing.Point(9, 34)
        Me.lblTItle02.Name = "lblTItle02"
        Me.lblTItle02.Size = New System.Drawing.Size(70, 12)
        Me.lblTItle02.TabIndex = 3
        Me.lblTItle02.Text = "ファイル名"
        '
        'lstDisp
        '
        Me.lstDisp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstDisp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstDisp.ForeColor = System.Drawing.Color.White
        Me.lstDisp.FormattingEnabled = True
        Me.lstDisp.HorizontalScrollbar = True
        Me.lstDisp.Location = New System.Drawing.Point(5, 51)
        Me.lstDisp.Name = "lstDisp"
        Me.lstDisp.Size = New System.Drawing.Size(640, 433)
        Me.lstDisp.TabIndex = 0
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.ForeColor = System.Drawing.Color.White
        Me.btnEnd.Location = New System.Drawing.Point(4, 493)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(103, 38)
        Me.btnEnd.TabIndex = 7
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStart.ForeColor = System.Drawing.Color.White
        Me.btnStart.Location = New System.Drawing.Point(544, 493)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(103, 38)
        Me.btnStart.TabIndex = 6
        Me.btnStart.Text = "読込"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(263, 492)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 38)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'FrmReadCSVNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(653, 532)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "FrmReadCSVNew"
        Me.Text = "FrmReadCSVNew"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblTtl04 As System.Windows.Forms.Label
    Friend WithEvents txtMM As System.Windows.Forms.TextBox
    Friend WithEvents lblTtl03 As System.Windows.Forms.Label
    Friend WithEvents txtYYYY As System.Windows.Forms.TextBox
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents btnRef As System.Windows.Forms.Button
    Friend WithEvents txtCSVFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblTItle02 As System.Windows.Forms.Label
    Friend WithEvents lstDisp As System.Windows.Forms.ListBox
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents txtEcoPowerMeterNo As System.Windows.Forms.TextBox
    Friend WithEvents lblttl05 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblNumLine As System.Windows.Forms.Label
    Friend WithEvents lblTtl06 As System.Windows.Forms.Label
End Class
