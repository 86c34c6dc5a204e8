<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSELECTEDCSVOUT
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
        Me.cmbSelectResource = New System.Windows.Forms.ComboBox()
        Me.lblProgress1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.txtFr = New System.Windows.Forms.TextBox()
        Me.MonthCalendar2 = New System.Windows.Forms.MonthCalendar()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.CmdSubmit = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLblMsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrOneTime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDelay = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.cmbSelectResource)
        Me.pnlMain.Controls.Add(Me.lblProgress1)
        Me.pnlMain.Controls.Add(Me.ProgressBar1)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Controls.Add(Me.txtTo)
        Me.pnlMain.Controls.Add(Me.txtFr)
        Me.pnlMain.Controls.Add(Me.MonthCalendar2)
        Me.pnlMain.Controls.Add(Me.MonthCalendar1)
        Me.pnlMain.Location = New System.Drawing.Point(4, 4)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(490, 315)
        Me.pnlMain.TabIndex = 31
        '
        'cmbSelectResource
        '
        Me.cmbSelectResource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectResource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSelectResource.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSelectResource.FormattingEnabled = True
        Me.cmbSelectResource.Location = New System.Drawing.Point(117, 251)
        Me.cmbSelectResource.Name = "cmbSelectResource"
        Me.cmbSelectResource.Size = New System.Drawing.Size(246, 23)
        Me.cmbSelectResource.TabIndex = 2
        '
        'lblProgress1
        '
        Me.lblProgress1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress1.ForeColor = System.Drawing.Color.White
        Me.lblProgress1.Location = New System.Drawing.Point(186, 292)
        Me.lblProgress1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProgress1.Name = "lblProgress1"
        Me.lblProgress1.Size = New System.Drawing.Size(110, 17)
        Me.lblProgress1.TabIndex = 12
        Me.lblProgress1.Text = "(1111/9999)"
        Me.lblProgress1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Navy
        Me.ProgressBar1.Location = New System.Drawing.Point(13, 281)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(459, 12)
        Me.ProgressBar1.TabIndex = 10
        Me.ProgressBar1.Value = 100
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl01.ForeColor = System.Drawing.Color.White
        Me.lbl01.Location = New System.Drawing.Point(226, 42)
        Me.lbl01.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(35, 24)
        Me.lbl01.TabIndex = 6
        Me.lbl01.Text = "～"
        '
        'txtTo
        '
        Me.txtTo.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTo.Location = New System.Drawing.Point(275, 36)
        Me.txtTo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.ReadOnly = True
        Me.txtTo.Size = New System.Drawing.Size(199, 31)
        Me.txtTo.TabIndex = 3
        Me.txtTo.Text = "2017/12/11"
        Me.txtTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFr
        '
        Me.txtFr.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFr.Location = New System.Drawing.Point(10, 36)
        Me.txtFr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFr.Name = "txtFr"
        Me.txtFr.ReadOnly = True
        Me.txtFr.Size = New System.Drawing.Size(200, 31)
        Me.txtFr.TabIndex = 1
        Me.txtFr.Text = "2017/12/11"
        Me.txtFr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MonthCalendar2
        '
        Me.MonthCalendar2.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.MonthCalendar2.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MonthCalendar2.Location = New System.Drawing.Point(275, 78)
        Me.MonthCalendar2.Margin = New System.Windows.Forms.Padding(11)
        Me.MonthCalendar2.Name = "MonthCalendar2"
        Me.MonthCalendar2.TabIndex = 1
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.MonthCalendar1.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MonthCalendar1.Location = New System.Drawing.Point(10, 78)
        Me.MonthCalendar1.Margin = New System.Windows.Forms.Padding(11)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 0
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.ForeColor = System.Drawing.Color.White
        Me.CmdExit.Location = New System.Drawing.Point(4, 321)
        Me.CmdExit.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(102, 36)
        Me.CmdExit.TabIndex = 4
        Me.CmdExit.Text = "戻る"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'CmdSubmit
        '
        Me.CmdSubmit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmdSubmit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSubmit.ForeColor = System.Drawing.Color.White
        Me.CmdSubmit.Location = New System.Drawing.Point(386, 321)
        Me.CmdSubmit.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdSubmit.Name = "CmdSubmit"
        Me.CmdSubmit.Size = New System.Drawing.Size(108, 36)
        Me.CmdSubmit.TabIndex = 3
        Me.CmdSubmit.Text = "出力"
        Me.CmdSubmit.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLblMsg, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 358)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 18, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(496, 22)
        Me.StatusStrip1.TabIndex = 31
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLblMsg
        '
        Me.ToolStripStatusLblMsg.AutoSize = False
        Me.ToolStripStatusLblMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripStatusLblMsg.Name = "ToolStripStatusLblMsg"
        Me.ToolStripStatusLblMsg.Size = New System.Drawing.Size(300, 17)
        Me.ToolStripStatusLblMsg.Text = "ToolStripStatusLblMsg"
        Me.ToolStripStatusLblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'tmrOneTime
        '
        '
        'tmrDelay
        '
        '
        'FrmSELECTEDCSVOUT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(496, 380)
        Me.ControlBox = False
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.CmdSubmit)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "FrmSELECTEDCSVOUT"
        Me.Text = "選択したデータのCSVOUT"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblProgress1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents txtFr As System.Windows.Forms.TextBox
    Friend WithEvents MonthCalendar2 As System.Windows.Forms.MonthCalendar
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdSubmit As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLblMsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrOneTime As System.Windows.Forms.Timer
    Friend WithEvents tmrDelay As System.Windows.Forms.Timer
    Friend WithEvents cmbSelectResource As System.Windows.Forms.ComboBox
End Class
