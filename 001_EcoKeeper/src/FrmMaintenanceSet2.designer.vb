<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMaintenanceSet2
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
        Me.txtNINSHOU = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.lbl03 = New System.Windows.Forms.Label
        Me.lblTTL03_2 = New System.Windows.Forms.Label
        Me.lblTTL02_2 = New System.Windows.Forms.Label
        Me.lblTTL03_1 = New System.Windows.Forms.Label
        Me.lblTTL02_1 = New System.Windows.Forms.Label
        Me.txtREBOOTMINU = New System.Windows.Forms.TextBox
        Me.txtREBOOTHOUR = New System.Windows.Forms.TextBox
        Me.txtENDMINU = New System.Windows.Forms.TextBox
        Me.txtENDHOUR = New System.Windows.Forms.TextBox
        Me.lbl02 = New System.Windows.Forms.Label
        Me.btnDeleteAutoRun = New System.Windows.Forms.Button
        Me.txtAutoRun = New System.Windows.Forms.TextBox
        Me.lbl01 = New System.Windows.Forms.Label
        Me.btnRegAutoStart = New System.Windows.Forms.Button
        Me.lblTTL99 = New System.Windows.Forms.Label
        Me.lbl99 = New System.Windows.Forms.Label
        Me.txt99 = New System.Windows.Forms.TextBox
        Me.lbl04 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.txtGraphModeKIRIKAE = New System.Windows.Forms.TextBox
        Me.txtTEMPScalFlag = New System.Windows.Forms.TextBox
        Me.lblTTL05 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNINSHOU
        '
        Me.txtNINSHOU.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNINSHOU.Location = New System.Drawing.Point(197, 364)
        Me.txtNINSHOU.Name = "txtNINSHOU"
        Me.txtNINSHOU.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNINSHOU.Size = New System.Drawing.Size(195, 22)
        Me.txtNINSHOU.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(156, 367)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "認証"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(5, 357)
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
        Me.btnOK.Location = New System.Drawing.Point(470, 357)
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
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.lblTTL05)
        Me.pnlMain.Controls.Add(Me.txtTEMPScalFlag)
        Me.pnlMain.Controls.Add(Me.txtGraphModeKIRIKAE)
        Me.pnlMain.Controls.Add(Me.lbl05)
        Me.pnlMain.Controls.Add(Me.lbl04)
        Me.pnlMain.Controls.Add(Me.lbl03)
        Me.pnlMain.Controls.Add(Me.lblTTL03_2)
        Me.pnlMain.Controls.Add(Me.lblTTL02_2)
        Me.pnlMain.Controls.Add(Me.lblTTL03_1)
        Me.pnlMain.Controls.Add(Me.lblTTL02_1)
        Me.pnlMain.Controls.Add(Me.txtREBOOTMINU)
        Me.pnlMain.Controls.Add(Me.txtREBOOTHOUR)
        Me.pnlMain.Controls.Add(Me.txtENDMINU)
        Me.pnlMain.Controls.Add(Me.txtENDHOUR)
        Me.pnlMain.Controls.Add(Me.lbl02)
        Me.pnlMain.Controls.Add(Me.btnDeleteAutoRun)
        Me.pnlMain.Controls.Add(Me.txtAutoRun)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Controls.Add(Me.btnRegAutoStart)
        Me.pnlMain.Controls.Add(Me.lblTTL99)
        Me.pnlMain.Controls.Add(Me.lbl99)
        Me.pnlMain.Controls.Add(Me.txt99)
        Me.pnlMain.Location = New System.Drawing.Point(4, 4)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(550, 351)
        Me.pnlMain.TabIndex = 31
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl03.Location = New System.Drawing.Point(5, 131)
        Me.lbl03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(72, 16)
        Me.lbl03.TabIndex = 47
        Me.lbl03.Text = "PC再起動"
        '
        'lblTTL03_2
        '
        Me.lblTTL03_2.AutoSize = True
        Me.lblTTL03_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL03_2.Location = New System.Drawing.Point(366, 131)
        Me.lblTTL03_2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL03_2.Name = "lblTTL03_2"
        Me.lblTTL03_2.Size = New System.Drawing.Size(24, 16)
        Me.lblTTL03_2.TabIndex = 46
        Me.lblTTL03_2.Text = "分"
        '
        'lblTTL02_2
        '
        Me.lblTTL02_2.AutoSize = True
        Me.lblTTL02_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL02_2.Location = New System.Drawing.Point(366, 101)
        Me.lblTTL02_2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL02_2.Name = "lblTTL02_2"
        Me.lblTTL02_2.Size = New System.Drawing.Size(24, 16)
        Me.lblTTL02_2.TabIndex = 45
        Me.lblTTL02_2.Text = "分"
        '
        'lblTTL03_1
        '
        Me.lblTTL03_1.AutoSize = True
        Me.lblTTL03_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL03_1.Location = New System.Drawing.Point(285, 131)
        Me.lblTTL03_1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL03_1.Name = "lblTTL03_1"
        Me.lblTTL03_1.Size = New System.Drawing.Size(24, 16)
        Me.lblTTL03_1.TabIndex = 44
        Me.lblTTL03_1.Text = "時"
        '
        'lblTTL02_1
        '
        Me.lblTTL02_1.AutoSize = True
        Me.lblTTL02_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL02_1.Location = New System.Drawing.Point(285, 101)
        Me.lblTTL02_1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL02_1.Name = "lblTTL02_1"
        Me.lblTTL02_1.Size = New System.Drawing.Size(24, 16)
        Me.lblTTL02_1.TabIndex = 43
        Me.lblTTL02_1.Text = "時"
        '
        'txtREBOOTMINU
        '
        Me.txtREBOOTMINU.Location = New System.Drawing.Point(317, 128)
        Me.txtREBOOTMINU.Margin = New System.Windows.Forms.Padding(2)
        Me.txtREBOOTMINU.Name = "txtREBOOTMINU"
        Me.txtREBOOTMINU.Size = New System.Drawing.Size(45, 23)
        Me.txtREBOOTMINU.TabIndex = 5
        Me.txtREBOOTMINU.Text = "99"
        Me.txtREBOOTMINU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtREBOOTHOUR
        '
        Me.txtREBOOTHOUR.Location = New System.Drawing.Point(235, 128)
        Me.txtREBOOTHOUR.Margin = New System.Windows.Forms.Padding(2)
        Me.txtREBOOTHOUR.Name = "txtREBOOTHOUR"
        Me.txtREBOOTHOUR.Size = New System.Drawing.Size(45, 23)
        Me.txtREBOOTHOUR.TabIndex = 4
        Me.txtREBOOTHOUR.Text = "99"
        Me.txtREBOOTHOUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtENDMINU
        '
        Me.txtENDMINU.Location = New System.Drawing.Point(317, 98)
        Me.txtENDMINU.Margin = New System.Windows.Forms.Padding(2)
        Me.txtENDMINU.Name = "txtENDMINU"
        Me.txtENDMINU.Size = New System.Drawing.Size(45, 23)
        Me.txtENDMINU.TabIndex = 3
        Me.txtENDMINU.Text = "99"
        Me.txtENDMINU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtENDHOUR
        '
        Me.txtENDHOUR.Location = New System.Drawing.Point(235, 98)
        Me.txtENDHOUR.Margin = New System.Windows.Forms.Padding(2)
        Me.txtENDHOUR.Name = "txtENDHOUR"
        Me.txtENDHOUR.Size = New System.Drawing.Size(45, 23)
        Me.txtENDHOUR.TabIndex = 2
        Me.txtENDHOUR.Text = "99"
        Me.txtENDHOUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(5, 101)
        Me.lbl02.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(96, 16)
        Me.lbl02.TabIndex = 38
        Me.lbl02.Text = "PRG自動終了"
        '
        'btnDeleteAutoRun
        '
        Me.btnDeleteAutoRun.BackColor = System.Drawing.Color.Green
        Me.btnDeleteAutoRun.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDeleteAutoRun.ForeColor = System.Drawing.Color.White
        Me.btnDeleteAutoRun.Location = New System.Drawing.Point(333, 13)
        Me.btnDeleteAutoRun.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnDeleteAutoRun.Name = "btnDeleteAutoRun"
        Me.btnDeleteAutoRun.Size = New System.Drawing.Size(88, 33)
        Me.btnDeleteAutoRun.TabIndex = 1
        Me.btnDeleteAutoRun.Text = "削除"
        Me.btnDeleteAutoRun.UseVisualStyleBackColor = False
        '
        'txtAutoRun
        '
        Me.txtAutoRun.BackColor = System.Drawing.Color.Silver
        Me.txtAutoRun.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAutoRun.Location = New System.Drawing.Point(61, 45)
        Me.txtAutoRun.Name = "txtAutoRun"
        Me.txtAutoRun.ReadOnly = True
        Me.txtAutoRun.Size = New System.Drawing.Size(470, 19)
        Me.txtAutoRun.TabIndex = 36
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(5, 24)
        Me.lbl01.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(208, 16)
        Me.lbl01.TabIndex = 35
        Me.lbl01.Text = "EcoKeeperLauncher自動起動"
        '
        'btnRegAutoStart
        '
        Me.btnRegAutoStart.BackColor = System.Drawing.Color.Red
        Me.btnRegAutoStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRegAutoStart.ForeColor = System.Drawing.Color.White
        Me.btnRegAutoStart.Location = New System.Drawing.Point(235, 14)
        Me.btnRegAutoStart.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnRegAutoStart.Name = "btnRegAutoStart"
        Me.btnRegAutoStart.Size = New System.Drawing.Size(88, 33)
        Me.btnRegAutoStart.TabIndex = 0
        Me.btnRegAutoStart.Text = "登録"
        Me.btnRegAutoStart.UseVisualStyleBackColor = False
        '
        'lblTTL99
        '
        Me.lblTTL99.AutoSize = True
        Me.lblTTL99.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL99.Location = New System.Drawing.Point(389, 309)
        Me.lblTTL99.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL99.Name = "lblTTL99"
        Me.lblTTL99.Size = New System.Drawing.Size(40, 16)
        Me.lblTTL99.TabIndex = 26
        Me.lblTTL99.Text = "予備"
        '
        'lbl99
        '
        Me.lbl99.AutoSize = True
        Me.lbl99.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl99.Location = New System.Drawing.Point(5, 309)
        Me.lbl99.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl99.Name = "lbl99"
        Me.lbl99.Size = New System.Drawing.Size(40, 16)
        Me.lbl99.TabIndex = 9
        Me.lbl99.Text = "予備"
        '
        'txt99
        '
        Me.txt99.Location = New System.Drawing.Point(236, 306)
        Me.txt99.Margin = New System.Windows.Forms.Padding(2)
        Me.txt99.Name = "txt99"
        Me.txt99.Size = New System.Drawing.Size(139, 23)
        Me.txt99.TabIndex = 6
        '
        'lbl04
        '
        Me.lbl04.AutoSize = True
        Me.lbl04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl04.Location = New System.Drawing.Point(5, 161)
        Me.lbl04.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(168, 16)
        Me.lbl04.TabIndex = 48
        Me.lbl04.Text = "グラフ表示モード切替"
        '
        'lbl05
        '
        Me.lbl05.AutoSize = True
        Me.lbl05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl05.Location = New System.Drawing.Point(5, 191)
        Me.lbl05.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(184, 16)
        Me.lbl05.TabIndex = 49
        Me.lbl05.Text = "温度表示スケールフラグ"
        '
        'txtGraphModeKIRIKAE
        '
        Me.txtGraphModeKIRIKAE.Location = New System.Drawing.Point(235, 158)
        Me.txtGraphModeKIRIKAE.Margin = New System.Windows.Forms.Padding(2)
        Me.txtGraphModeKIRIKAE.Name = "txtGraphModeKIRIKAE"
        Me.txtGraphModeKIRIKAE.Size = New System.Drawing.Size(45, 23)
        Me.txtGraphModeKIRIKAE.TabIndex = 50
        Me.txtGraphModeKIRIKAE.Text = "99"
        Me.txtGraphModeKIRIKAE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTEMPScalFlag
        '
        Me.txtTEMPScalFlag.Location = New System.Drawing.Point(235, 188)
        Me.txtTEMPScalFlag.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTEMPScalFlag.Name = "txtTEMPScalFlag"
        Me.txtTEMPScalFlag.Size = New System.Drawing.Size(45, 23)
        Me.txtTEMPScalFlag.TabIndex = 51
        Me.txtTEMPScalFlag.Text = "99"
        Me.txtTEMPScalFlag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTTL05
        '
        Me.lblTTL05.AutoSize = True
        Me.lblTTL05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL05.Location = New System.Drawing.Point(282, 191)
        Me.lblTTL05.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL05.Name = "lblTTL05"
        Me.lblTTL05.Size = New System.Drawing.Size(232, 16)
        Me.lblTTL05.TabIndex = 52
        Me.lblTTL05.Text = "0=Def/従来=自動/0以外＝Max値"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(282, 161)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "1〜5"
        '
        'FrmMaintenanceSet2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(555, 392)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtNINSHOU)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmMaintenanceSet2"
        Me.Text = "FrmMaintenanceSet2"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNINSHOU As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblTTL99 As System.Windows.Forms.Label
    Friend WithEvents lbl99 As System.Windows.Forms.Label
    Friend WithEvents txt99 As System.Windows.Forms.TextBox
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents btnRegAutoStart As System.Windows.Forms.Button
    Friend WithEvents txtAutoRun As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteAutoRun As System.Windows.Forms.Button
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lblTTL03_2 As System.Windows.Forms.Label
    Friend WithEvents lblTTL02_2 As System.Windows.Forms.Label
    Friend WithEvents lblTTL03_1 As System.Windows.Forms.Label
    Friend WithEvents lblTTL02_1 As System.Windows.Forms.Label
    Friend WithEvents txtREBOOTMINU As System.Windows.Forms.TextBox
    Friend WithEvents txtREBOOTHOUR As System.Windows.Forms.TextBox
    Friend WithEvents txtENDMINU As System.Windows.Forms.TextBox
    Friend WithEvents txtENDHOUR As System.Windows.Forms.TextBox
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lblTTL05 As System.Windows.Forms.Label
    Friend WithEvents txtTEMPScalFlag As System.Windows.Forms.TextBox
    Friend WithEvents txtGraphModeKIRIKAE As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
