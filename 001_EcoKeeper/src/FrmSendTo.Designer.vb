<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSENDTO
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblTtl08 = New System.Windows.Forms.Label()
        Me.lblTtl07 = New System.Windows.Forms.Label()
        Me.lblTtl06 = New System.Windows.Forms.Label()
        Me.lblTtl05 = New System.Windows.Forms.Label()
        Me.lblTtl04 = New System.Windows.Forms.Label()
        Me.lblTtl03 = New System.Windows.Forms.Label()
        Me.lblTtl02 = New System.Windows.Forms.Label()
        Me.lblTtl01 = New System.Windows.Forms.Label()
        Me.txtSendTo08 = New System.Windows.Forms.TextBox()
        Me.txtSendTo07 = New System.Windows.Forms.TextBox()
        Me.txtSendTo06 = New System.Windows.Forms.TextBox()
        Me.txtSendTo05 = New System.Windows.Forms.TextBox()
        Me.txtSendTo04 = New System.Windows.Forms.TextBox()
        Me.txtSendTo03 = New System.Windows.Forms.TextBox()
        Me.txtSendTo02 = New System.Windows.Forms.TextBox()
        Me.txtSendTo01 = New System.Windows.Forms.TextBox()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(360, 357)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(104, 41)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(6, 357)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(94, 41)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.lblTtl08)
        Me.pnlMain.Controls.Add(Me.lblTtl07)
        Me.pnlMain.Controls.Add(Me.lblTtl06)
        Me.pnlMain.Controls.Add(Me.lblTtl05)
        Me.pnlMain.Controls.Add(Me.lblTtl04)
        Me.pnlMain.Controls.Add(Me.lblTtl03)
        Me.pnlMain.Controls.Add(Me.lblTtl02)
        Me.pnlMain.Controls.Add(Me.lblTtl01)
        Me.pnlMain.Controls.Add(Me.txtSendTo08)
        Me.pnlMain.Controls.Add(Me.txtSendTo07)
        Me.pnlMain.Controls.Add(Me.txtSendTo06)
        Me.pnlMain.Controls.Add(Me.txtSendTo05)
        Me.pnlMain.Controls.Add(Me.txtSendTo04)
        Me.pnlMain.Controls.Add(Me.txtSendTo03)
        Me.pnlMain.Controls.Add(Me.txtSendTo02)
        Me.pnlMain.Controls.Add(Me.txtSendTo01)
        Me.pnlMain.Location = New System.Drawing.Point(3, 6)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(462, 346)
        Me.pnlMain.TabIndex = 0
        '
        'lblTtl08
        '
        Me.lblTtl08.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl08.Location = New System.Drawing.Point(8, 304)
        Me.lblTtl08.Name = "lblTtl08"
        Me.lblTtl08.Size = New System.Drawing.Size(85, 16)
        Me.lblTtl08.TabIndex = 15
        Me.lblTtl08.Text = "送信先8"
        '
        'lblTtl07
        '
        Me.lblTtl07.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl07.Location = New System.Drawing.Point(8, 264)
        Me.lblTtl07.Name = "lblTtl07"
        Me.lblTtl07.Size = New System.Drawing.Size(85, 16)
        Me.lblTtl07.TabIndex = 14
        Me.lblTtl07.Text = "送信先7"
        '
        'lblTtl06
        '
        Me.lblTtl06.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl06.Location = New System.Drawing.Point(8, 224)
        Me.lblTtl06.Name = "lblTtl06"
        Me.lblTtl06.Size = New System.Drawing.Size(85, 16)
        Me.lblTtl06.TabIndex = 13
        Me.lblTtl06.Text = "送信先6"
        '
        'lblTtl05
        '
        Me.lblTtl05.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl05.Location = New System.Drawing.Point(8, 184)
        Me.lblTtl05.Name = "lblTtl05"
        Me.lblTtl05.Size = New System.Drawing.Size(85, 16)
        Me.lblTtl05.TabIndex = 12
        Me.lblTtl05.Text = "送信先5"
        '
        'lblTtl04
        '
        Me.lblTtl04.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl04.Location = New System.Drawing.Point(8, 144)
        Me.lblTtl04.Name = "lblTtl04"
        Me.lblTtl04.Size = New System.Drawing.Size(85, 16)
        Me.lblTtl04.TabIndex = 11
        Me.lblTtl04.Text = "送信先4"
        '
        'lblTtl03
        '
        Me.lblTtl03.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl03.Location = New System.Drawing.Point(8, 104)
        Me.lblTtl03.Name = "lblTtl03"
        Me.lblTtl03.Size = New System.Drawing.Size(85, 16)
        Me.lblTtl03.TabIndex = 10
        Me.lblTtl03.Text = "送信先3"
        '
        'lblTtl02
        '
        Me.lblTtl02.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl02.Location = New System.Drawing.Point(8, 64)
        Me.lblTtl02.Name = "lblTtl02"
        Me.lblTtl02.Size = New System.Drawing.Size(85, 16)
        Me.lblTtl02.TabIndex = 9
        Me.lblTtl02.Text = "送信先2"
        '
        'lblTtl01
        '
        Me.lblTtl01.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl01.Location = New System.Drawing.Point(8, 24)
        Me.lblTtl01.Name = "lblTtl01"
        Me.lblTtl01.Size = New System.Drawing.Size(85, 16)
        Me.lblTtl01.TabIndex = 8
        Me.lblTtl01.Text = "送信先1"
        '
        'txtSendTo08
        '
        Me.txtSendTo08.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo08.Location = New System.Drawing.Point(93, 300)
        Me.txtSendTo08.Name = "txtSendTo08"
        Me.txtSendTo08.Size = New System.Drawing.Size(337, 23)
        Me.txtSendTo08.TabIndex = 7
        Me.txtSendTo08.Text = "123456789012345678901234567890"
        '
        'txtSendTo07
        '
        Me.txtSendTo07.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo07.Location = New System.Drawing.Point(93, 260)
        Me.txtSendTo07.Name = "txtSendTo07"
        Me.txtSendTo07.Size = New System.Drawing.Size(337, 23)
        Me.txtSendTo07.TabIndex = 6
        Me.txtSendTo07.Text = "123456789012345678901234567890"
        '
        'txtSendTo06
        '
        Me.txtSendTo06.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo06.Location = New System.Drawing.Point(93, 220)
        Me.txtSendTo06.Name = "txtSendTo06"
        Me.txtSendTo06.Size = New System.Drawing.Size(337, 23)
        Me.txtSendTo06.TabIndex = 5
        Me.txtSendTo06.Text = "123456789012345678901234567890"
        '
        'txtSendTo05
        '
        Me.txtSendTo05.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo05.Location = New System.Drawing.Point(93, 180)
        Me.txtSendTo05.Name = "txtSendTo05"
        Me.txtSendTo05.Size = New System.Drawing.Size(337, 23)
        Me.txtSendTo05.TabIndex = 4
        Me.txtSendTo05.Text = "123456789012345678901234567890"
        '
        'txtSendTo04
        '
        Me.txtSendTo04.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo04.Location = New System.Drawing.Point(93, 140)
        Me.txtSendTo04.Name = "txtSendTo04"
        Me.txtSendTo04.Size = New System.Drawing.Size(337, 23)
        Me.txtSendTo04.TabIndex = 3
        Me.txtSendTo04.Text = "123456789012345678901234567890"
        '
        'txtSendTo03
        '
        Me.txtSendTo03.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo03.Location = New System.Drawing.Point(93, 100)
        Me.txtSendTo03.Name = "txtSendTo03"
        Me.txtSendTo03.Size = New System.Drawing.Size(337, 23)
        Me.txtSendTo03.TabIndex = 2
        Me.txtSendTo03.Text = "123456789012345678901234567890"
        '
        'txtSendTo02
        '
        Me.txtSendTo02.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo02.Location = New System.Drawing.Point(93, 60)
        Me.txtSendTo02.Name = "txtSendTo02"
        Me.txtSendTo02.Size = New System.Drawing.Size(337, 23)
        Me.txtSendTo02.TabIndex = 1
        Me.txtSendTo02.Text = "123456789012345678901234567890"
        '
        'txtSendTo01
        '
        Me.txtSendTo01.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo01.Location = New System.Drawing.Point(93, 20)
        Me.txtSendTo01.Name = "txtSendTo01"
        Me.txtSendTo01.Size = New System.Drawing.Size(337, 23)
        Me.txtSendTo01.TabIndex = 0
        Me.txtSendTo01.Text = "123456789012345678901234567890"
        '
        'FrmSENDTO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(469, 401)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "FrmSENDTO"
        Me.Text = "送信先の登録"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtSendTo08 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo07 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo06 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo05 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo04 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo03 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo02 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo01 As System.Windows.Forms.TextBox
    Friend WithEvents lblTtl08 As System.Windows.Forms.Label
    Friend WithEvents lblTtl07 As System.Windows.Forms.Label
    Friend WithEvents lblTtl06 As System.Windows.Forms.Label
    Friend WithEvents lblTtl05 As System.Windows.Forms.Label
    Friend WithEvents lblTtl04 As System.Windows.Forms.Label
    Friend WithEvents lblTtl03 As System.Windows.Forms.Label
    Friend WithEvents lblTtl02 As System.Windows.Forms.Label
    Friend WithEvents lblTtl01 As System.Windows.Forms.Label
End Class
