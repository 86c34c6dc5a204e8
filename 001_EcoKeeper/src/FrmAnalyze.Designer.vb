<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnalyze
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
        Me.lbl01 = New System.Windows.Forms.Label
        Me.nudYYYY = New System.Windows.Forms.NumericUpDown
        Me.nudMM = New System.Windows.Forms.NumericUpDown
        Me.lbl02 = New System.Windows.Forms.Label
        Me.cmbMeterNo = New System.Windows.Forms.ComboBox
        Me.rbAVG = New System.Windows.Forms.RadioButton
        Me.rbMAX = New System.Windows.Forms.RadioButton
        Me.btnExec = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lvDays = New System.Windows.Forms.ListView
        Me.colDay = New System.Windows.Forms.ColumnHeader
        Me.colFile0 = New System.Windows.Forms.ColumnHeader
        Me.colFile1 = New System.Windows.Forms.ColumnHeader
        Me.colFile2 = New System.Windows.Forms.ColumnHeader
        Me.colEneSave = New System.Windows.Forms.ColumnHeader
        Me.colConvens = New System.Windows.Forms.ColumnHeader
        Me.colOpeHour = New System.Windows.Forms.ColumnHeader
        CType(Me.nudYYYY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.ForeColor = System.Drawing.Color.White
        Me.lbl01.Location = New System.Drawing.Point(8, 14)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(41, 12)
        Me.lbl01.TabIndex = 0
        Me.lbl01.Text = "年月"
        '
        'nudYYYY
        '
        Me.nudYYYY.Location = New System.Drawing.Point(80, 10)
        Me.nudYYYY.Maximum = New Decimal(New Integer() {2099, 0, 0, 0})
        Me.nudYYYY.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudYYYY.Name = "nudYYYY"
        Me.nudYYYY.Size = New System.Drawing.Size(60, 19)
        Me.nudYYYY.TabIndex = 1
        Me.nudYYYY.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'nudMM
        '
        Me.nudMM.Location = New System.Drawing.Point(146, 10)
        Me.nudMM.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudMM.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMM.Name = "nudMM"
        Me.nudMM.Size = New System.Drawing.Size(45, 19)
        Me.nudMM.TabIndex = 2
        Me.nudMM.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.ForeColor = System.Drawing.Color.White
        Me.lbl02.Location = New System.Drawing.Point(210, 14)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(41, 12)
        Me.lbl02.TabIndex = 3
        Me.lbl02.Text = "電力計"
        '
        'cmbMeterNo
        '
        Me.cmbMeterNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeterNo.Items.AddRange(New Object() {"1", "2"})
        Me.cmbMeterNo.Location = New System.Drawing.Point(270, 10)
        Me.cmbMeterNo.Name = "cmbMeterNo"
        Me.cmbMeterNo.Size = New System.Drawing.Size(40, 20)
        Me.cmbMeterNo.TabIndex = 4
        '
        'rbAVG
        '
        Me.rbAVG.AutoSize = True
        Me.rbAVG.ForeColor = System.Drawing.Color.White
        Me.rbAVG.Location = New System.Drawing.Point(330, 12)
        Me.rbAVG.Name = "rbAVG"
        Me.rbAVG.Size = New System.Drawing.Size(47, 16)
        Me.rbAVG.TabIndex = 5
        Me.rbAVG.Text = "平均"
        '
        'rbMAX
        '
        Me.rbMAX.AutoSize = True
        Me.rbMAX.ForeColor = System.Drawing.Color.White
        Me.rbMAX.Location = New System.Drawing.Point(390, 12)
        Me.rbMAX.Name = "rbMAX"
        Me.rbMAX.Size = New System.Drawing.Size(47, 16)
        Me.rbMAX.TabIndex = 6
        Me.rbMAX.Text = "Max"
        '
        'btnExec
        '
        Me.btnExec.Location = New System.Drawing.Point(460, 8)
        Me.btnExec.Name = "btnExec"
        Me.btnExec.Size = New System.Drawing.Size(80, 23)
        Me.btnExec.TabIndex = 7
        Me.btnExec.Text = "解析"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(550, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "戻る"
        '
        'lvDays
        '
        Me.lvDays.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDay, Me.colFile0, Me.colFile1, Me.colFile2, Me.colEneSave, Me.colConvens, Me.colOpeHour})
        Me.lvDays.FullRowSelect = True
        Me.lvDays.GridLines = True
        Me.lvDays.Location = New System.Drawing.Point(8, 40)
        Me.lvDays.Name = "lvDays"
        Me.lvDays.Size = New System.Drawing.Size(622, 420)
        Me.lvDays.TabIndex = 9
        Me.lvDays.UseCompatibleStateImageBehavior = False
        Me.lvDays.View = System.Windows.Forms.View.Details
        '
        'colDay
        '
        Me.colDay.Text = "日"
        Me.colDay.Width = 50
        '
        'colFile0
        '
        Me.colFile0.Text = "制御"
        Me.colFile0.Width = 70
        '
        'colFile1
        '
        Me.colFile1.Text = "電力計1"
        Me.colFile1.Width = 70
        '
        'colFile2
        '
        Me.colFile2.Text = "電力計2"
        Me.colFile2.Width = 70
        '
        'colEneSave
        '
        Me.colEneSave.Text = "省エネ(kWh)"
        Me.colEneSave.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colEneSave.Width = 120
        '
        'colConvens
        '
        Me.colConvens.Text = "従来(kWh)"
        Me.colConvens.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colConvens.Width = 120
        '
        'colOpeHour
        '
        Me.colOpeHour.Text = "運転時間"
        Me.colOpeHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colOpeHour.Width = 100
        '
        'FrmAnalyze
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(638, 468)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl01)
        Me.Controls.Add(Me.nudYYYY)
        Me.Controls.Add(Me.nudMM)
        Me.Controls.Add(Me.lbl02)
        Me.Controls.Add(Me.cmbMeterNo)
        Me.Controls.Add(Me.rbAVG)
        Me.Controls.Add(Me.rbMAX)
        Me.Controls.Add(Me.btnExec)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lvDays)
        Me.Name = "FrmAnalyze"
        Me.Text = "アナライズ"
        CType(Me.nudYYYY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents nudYYYY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMM As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents cmbMeterNo As System.Windows.Forms.ComboBox
    Friend WithEvents rbAVG As System.Windows.Forms.RadioButton
    Friend WithEvents rbMAX As System.Windows.Forms.RadioButton
    Friend WithEvents btnExec As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lvDays As System.Windows.Forms.ListView
    Friend WithEvents colDay As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFile0 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFile1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFile2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEneSave As System.Windows.Forms.ColumnHeader
    Friend WithEvents colConvens As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOpeHour As System.Windows.Forms.ColumnHeader
End Class
