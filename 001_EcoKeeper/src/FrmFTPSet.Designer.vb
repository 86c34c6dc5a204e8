<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFTPSet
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lbl04 = New System.Windows.Forms.Label()
        Me.txtServerDir = New System.Windows.Forms.TextBox()
        Me.chkTimeAutoExe = New System.Windows.Forms.CheckBox()
        Me.lbl40 = New System.Windows.Forms.Label()
        Me.lbl42 = New System.Windows.Forms.Label()
        Me.lbl41 = New System.Windows.Forms.Label()
        Me.txtMinute = New System.Windows.Forms.TextBox()
        Me.txtHour = New System.Windows.Forms.TextBox()
        Me.chkUseWinSCP = New System.Windows.Forms.CheckBox()
        Me.cmbFTPType = New System.Windows.Forms.ComboBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.txtHostName = New System.Windows.Forms.TextBox()
        Me.btnTESTUpload = New System.Windows.Forms.Button()
        Me.tmrCHECKFTP = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(2, 373)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 39)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(328, 373)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(104, 39)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.lbl04)
        Me.pnlMain.Controls.Add(Me.txtServerDir)
        Me.pnlMain.Controls.Add(Me.chkTimeAutoExe)
        Me.pnlMain.Controls.Add(Me.lbl40)
        Me.pnlMain.Controls.Add(Me.lbl42)
        Me.pnlMain.Controls.Add(Me.lbl41)
        Me.pnlMain.Controls.Add(Me.txtMinute)
        Me.pnlMain.Controls.Add(Me.txtHour)
        Me.pnlMain.Controls.Add(Me.chkUseWinSCP)
        Me.pnlMain.Controls.Add(Me.cmbFTPType)
        Me.pnlMain.Controls.Add(Me.txtPassword)
        Me.pnlMain.Controls.Add(Me.lbl03)
        Me.pnlMain.Controls.Add(Me.lbl02)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Controls.Add(Me.txtUserID)
        Me.pnlMain.Controls.Add(Me.txtHostName)
        Me.pnlMain.Location = New System.Drawing.Point(3, 2)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(427, 369)
        Me.pnlMain.TabIndex = 0
        '
        'lbl04
        '
        Me.lbl04.AutoSize = True
        Me.lbl04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl04.Location = New System.Drawing.Point(6, 179)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(292, 27)
        Me.lbl04.TabIndex = 19
        Me.lbl04.Text = "サーバディレクトリー"
        '
        'txtServerDir
        '
        Me.txtServerDir.Location = New System.Drawing.Point(165, 207)
        Me.txtServerDir.Name = "txtServerDir"
        Me.txtServerDir.Size = New System.Drawing.Size(240, 34)
        Me.txtServerDir.TabIndex = 4
        '
        'chkTimeAutoExe
        '
        Me.chkTimeAutoExe.AutoSize = True
        Me.chkTimeAutoExe.ForeColor = System.Drawing.Color.White
        Me.chkTimeAutoExe.Location = New System.Drawing.Point(193, 254)
        Me.chkTimeAutoExe.Name = "chkTimeAutoExe"
        Me.chkTimeAutoExe.Size = New System.Drawing.Size(87, 31)
        Me.chkTimeAutoExe.TabIndex = 5
        Me.chkTimeAutoExe.Text = "自動"
        Me.chkTimeAutoExe.UseVisualStyleBackColor = True
        '
        'lbl40
        '
        Me.lbl40.AutoSize = True
        Me.lbl40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl40.Location = New System.Drawing.Point(6, 254)
        Me.lbl40.Name = "lbl40"
        Me.lbl40.Size = New System.Drawing.Size(180, 27)
        Me.lbl40.TabIndex = 17
        Me.lbl40.Text = "自動実施時分"
        '
        'lbl42
        '
        Me.lbl42.AutoSize = True
        Me.lbl42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl42.Location = New System.Drawing.Point(361, 294)
        Me.lbl42.Name = "lbl42"
        Me.lbl42.Size = New System.Drawing.Size(40, 27)
        Me.lbl42.TabIndex = 16
        Me.lbl42.Text = "分"
        '
        'lbl41
        '
        Me.lbl41.AutoSize = True
        Me.lbl41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl41.Location = New System.Drawing.Point(250, 294)
        Me.lbl41.Name = "lbl41"
        Me.lbl41.Size = New System.Drawing.Size(40, 27)
        Me.lbl41.TabIndex = 15
        Me.lbl41.Text = "時"
        '
        'txtMinute
        '
        Me.txtMinute.Location = New System.Drawing.Point(316, 289)
        Me.txtMinute.Name = "txtMinute"
        Me.txtMinute.Size = New System.Drawing.Size(45, 34)
        Me.txtMinute.TabIndex = 7
        Me.txtMinute.Text = "99"
        Me.txtMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHour
        '
        Me.txtHour.Location = New System.Drawing.Point(203, 289)
        Me.txtHour.Name = "txtHour"
        Me.txtHour.Size = New System.Drawing.Size(45, 34)
        Me.txtHour.TabIndex = 6
        Me.txtHour.Text = "99"
        Me.txtHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUseWinSCP
        '
        Me.chkUseWinSCP.AutoSize = True
        Me.chkUseWinSCP.ForeColor = System.Drawing.Color.White
        Me.chkUseWinSCP.Location = New System.Drawing.Point(165, 330)
        Me.chkUseWinSCP.Name = "chkUseWinSCP"
        Me.chkUseWinSCP.Size = New System.Drawing.Size(171, 31)
        Me.chkUseWinSCP.TabIndex = 8
        Me.chkUseWinSCP.Text = "WinSCP使用"
        Me.chkUseWinSCP.UseVisualStyleBackColor = True
        '
        'cmbFTPType
        '
        Me.cmbFTPType.FormattingEnabled = True
        Me.cmbFTPType.Location = New System.Drawing.Point(112, 8)
        Me.cmbFTPType.Name = "cmbFTPType"
        Me.cmbFTPType.Size = New System.Drawing.Size(223, 35)
        Me.cmbFTPType.TabIndex = 0
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(165, 135)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(240, 34)
        Me.txtPassword.TabIndex = 3
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl03.Location = New System.Drawing.Point(6, 140)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(152, 27)
        Me.lbl03.TabIndex = 4
        Me.lbl03.Text = "パスワード"
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(6, 101)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(124, 27)
        Me.lbl02.TabIndex = 3
        Me.lbl02.Text = "ユーザー"
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(6, 62)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(124, 27)
        Me.lbl01.TabIndex = 2
        Me.lbl01.Text = "ホスト名"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(165, 96)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(240, 34)
        Me.txtUserID.TabIndex = 2
        '
        'txtHostName
        '
        Me.txtHostName.Location = New System.Drawing.Point(165, 57)
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(240, 34)
        Me.txtHostName.TabIndex = 1
        '
        'btnTESTUpload
        '
        Me.btnTESTUpload.BackColor = System.Drawing.Color.Black
        Me.btnTESTUpload.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTESTUpload.ForeColor = System.Drawing.Color.White
        Me.btnTESTUpload.Location = New System.Drawing.Point(123, 376)
        Me.btnTESTUpload.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnTESTUpload.Name = "btnTESTUpload"
        Me.btnTESTUpload.Size = New System.Drawing.Size(183, 35)
        Me.btnTESTUpload.TabIndex = 11
        Me.btnTESTUpload.Text = "UPLOADﾃｽﾄ"
        Me.btnTESTUpload.UseVisualStyleBackColor = False
        '
        'FrmFTPSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(14.0!, 27.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(432, 414)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnTESTUpload)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(7)
        Me.Name = "FrmFTPSet"
        Me.Text = "FTP設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtHostName As System.Windows.Forms.TextBox
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents cmbFTPType As System.Windows.Forms.ComboBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnTESTUpload As System.Windows.Forms.Button
    Friend WithEvents chkUseWinSCP As System.Windows.Forms.CheckBox
    Friend WithEvents tmrCHECKFTP As System.Windows.Forms.Timer
    Friend WithEvents chkTimeAutoExe As System.Windows.Forms.CheckBox
    Friend WithEvents lbl40 As System.Windows.Forms.Label
    Friend WithEvents lbl42 As System.Windows.Forms.Label
    Friend WithEvents lbl41 As System.Windows.Forms.Label
    Friend WithEvents txtMinute As System.Windows.Forms.TextBox
    Friend WithEvents txtHour As System.Windows.Forms.TextBox
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents txtServerDir As System.Windows.Forms.TextBox
End Class
