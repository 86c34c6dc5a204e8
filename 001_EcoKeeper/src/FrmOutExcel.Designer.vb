<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOutExcel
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
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlBaseInf = New System.Windows.Forms.Panel
        Me.txtCurrencyUnit = New System.Windows.Forms.TextBox
        Me.lblTtl12 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblTtl0 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.txtUnitPrice = New System.Windows.Forms.TextBox
        Me.txtKW2 = New System.Windows.Forms.TextBox
        Me.txtKW1 = New System.Windows.Forms.TextBox
        Me.txtEquipt = New System.Windows.Forms.TextBox
        Me.txtCustomer = New System.Windows.Forms.TextBox
        Me.lblTtl11 = New System.Windows.Forms.Label
        Me.lblTtl10 = New System.Windows.Forms.Label
        Me.lblTtl09 = New System.Windows.Forms.Label
        Me.lblTtl08 = New System.Windows.Forms.Label
        Me.lblTtl07 = New System.Windows.Forms.Label
        Me.lblNumLine = New System.Windows.Forms.Label
        Me.lblTtl06 = New System.Windows.Forms.Label
        Me.txtEcoPowerMeterNo = New System.Windows.Forms.TextBox
        Me.lblttl05 = New System.Windows.Forms.Label
        Me.lblTtl04 = New System.Windows.Forms.Label
        Me.txtMM = New System.Windows.Forms.TextBox
        Me.lblTtl03 = New System.Windows.Forms.Label
        Me.txtYYYY = New System.Windows.Forms.TextBox
        Me.lstDisp = New System.Windows.Forms.ListBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnStart = New System.Windows.Forms.Button
        Me.pnlMain.SuspendLayout()
        Me.pnlBaseInf.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlBaseInf)
        Me.pnlMain.Controls.Add(Me.lblNumLine)
        Me.pnlMain.Controls.Add(Me.lblTtl06)
        Me.pnlMain.Controls.Add(Me.txtEcoPowerMeterNo)
        Me.pnlMain.Controls.Add(Me.lblttl05)
        Me.pnlMain.Controls.Add(Me.lblTtl04)
        Me.pnlMain.Controls.Add(Me.txtMM)
        Me.pnlMain.Controls.Add(Me.lblTtl03)
        Me.pnlMain.Controls.Add(Me.txtYYYY)
        Me.pnlMain.Controls.Add(Me.lstDisp)
        Me.pnlMain.Location = New System.Drawing.Point(4, 5)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(649, 568)
        Me.pnlMain.TabIndex = 31
        '
        'pnlBaseInf
        '
        Me.pnlBaseInf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBaseInf.Controls.Add(Me.txtCurrencyUnit)
        Me.pnlBaseInf.Controls.Add(Me.lblTtl12)
        Me.pnlBaseInf.Controls.Add(Me.GroupBox1)
        Me.pnlBaseInf.Controls.Add(Me.txtUnitPrice)
        Me.pnlBaseInf.Controls.Add(Me.txtKW2)
        Me.pnlBaseInf.Controls.Add(Me.txtKW1)
        Me.pnlBaseInf.Controls.Add(Me.txtEquipt)
        Me.pnlBaseInf.Controls.Add(Me.txtCustomer)
        Me.pnlBaseInf.Controls.Add(Me.lblTtl11)
        Me.pnlBaseInf.Controls.Add(Me.lblTtl10)
        Me.pnlBaseInf.Controls.Add(Me.lblTtl09)
        Me.pnlBaseInf.Controls.Add(Me.lblTtl08)
        Me.pnlBaseInf.Controls.Add(Me.lblTtl07)
        Me.pnlBaseInf.Location = New System.Drawing.Point(6, 32)
        Me.pnlBaseInf.Name = "pnlBaseInf"
        Me.pnlBaseInf.Size = New System.Drawing.Size(639, 126)
        Me.pnlBaseInf.TabIndex = 32
        '
        'txtCurrencyUnit
        '
        Me.txtCurrencyUnit.BackColor = System.Drawing.Color.Silver
        Me.txtCurrencyUnit.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCurrencyUnit.Location = New System.Drawing.Point(534, 88)
        Me.txtCurrencyUnit.Name = "txtCurrencyUnit"
        Me.txtCurrencyUnit.ReadOnly = True
        Me.txtCurrencyUnit.Size = New System.Drawing.Size(73, 23)
        Me.txtCurrencyUnit.TabIndex = 10
        Me.txtCurrencyUnit.Text = "1234567"
        Me.txtCurrencyUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTtl12
        '
        Me.lblTtl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl12.Location = New System.Drawing.Point(374, 92)
        Me.lblTtl12.Name = "lblTtl12"
        Me.lblTtl12.Size = New System.Drawing.Size(126, 20)
        Me.lblTtl12.TabIndex = 13
        Me.lblTtl12.Text = "通過単位"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTtl0)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 49)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'lblTtl0
        '
        Me.lblTtl0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl0.Location = New System.Drawing.Point(11, 21)
        Me.lblTtl0.Name = "lblTtl0"
        Me.lblTtl0.Size = New System.Drawing.Size(156, 15)
        Me.lblTtl0.TabIndex = 12
        Me.lblTtl0.Text = "１日の積算電力の値"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RadioButton2.Location = New System.Drawing.Point(250, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(44, 16)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Max"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RadioButton1.Location = New System.Drawing.Point(193, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "平均"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.BackColor = System.Drawing.Color.Silver
        Me.txtUnitPrice.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtUnitPrice.Location = New System.Drawing.Point(534, 62)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.ReadOnly = True
        Me.txtUnitPrice.Size = New System.Drawing.Size(73, 23)
        Me.txtUnitPrice.TabIndex = 9
        Me.txtUnitPrice.Text = "1234567"
        Me.txtUnitPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKW2
        '
        Me.txtKW2.BackColor = System.Drawing.Color.Silver
        Me.txtKW2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKW2.Location = New System.Drawing.Point(534, 36)
        Me.txtKW2.Name = "txtKW2"
        Me.txtKW2.ReadOnly = True
        Me.txtKW2.Size = New System.Drawing.Size(73, 23)
        Me.txtKW2.TabIndex = 8
        Me.txtKW2.Text = "1234567"
        Me.txtKW2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKW1
        '
        Me.txtKW1.BackColor = System.Drawing.Color.Silver
        Me.txtKW1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKW1.Location = New System.Drawing.Point(534, 10)
        Me.txtKW1.Name = "txtKW1"
        Me.txtKW1.ReadOnly = True
        Me.txtKW1.Size = New System.Drawing.Size(73, 23)
        Me.txtKW1.TabIndex = 7
        Me.txtKW1.Text = "1234567"
        Me.txtKW1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEquipt
        '
        Me.txtEquipt.BackColor = System.Drawing.Color.Silver
        Me.txtEquipt.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEquipt.Location = New System.Drawing.Point(81, 36)
        Me.txtEquipt.Name = "txtEquipt"
        Me.txtEquipt.ReadOnly = True
        Me.txtEquipt.Size = New System.Drawing.Size(250, 23)
        Me.txtEquipt.TabIndex = 4
        Me.txtEquipt.Text = "１２３４５６７８９０１２３４"
        '
        'txtCustomer
        '
        Me.txtCustomer.BackColor = System.Drawing.Color.Silver
        Me.txtCustomer.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCustomer.Location = New System.Drawing.Point(81, 10)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.ReadOnly = True
        Me.txtCustomer.Size = New System.Drawing.Size(250, 23)
        Me.txtCustomer.TabIndex = 3
        Me.txtCustomer.Text = "１２３４５６７８９０１２３４"
        '
        'lblTtl11
        '
        Me.lblTtl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl11.Location = New System.Drawing.Point(374, 66)
        Me.lblTtl11.Name = "lblTtl11"
        Me.lblTtl11.Size = New System.Drawing.Size(126, 20)
        Me.lblTtl11.TabIndex = 11
        Me.lblTtl11.Text = "電気料金単価"
        '
        'lblTtl10
        '
        Me.lblTtl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl10.Location = New System.Drawing.Point(374, 40)
        Me.lblTtl10.Name = "lblTtl10"
        Me.lblTtl10.Size = New System.Drawing.Size(158, 20)
        Me.lblTtl10.TabIndex = 10
        Me.lblTtl10.Text = "従来運転瞬間電力(2)"
        '
        'lblTtl09
        '
        Me.lblTtl09.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl09.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl09.Location = New System.Drawing.Point(374, 14)
        Me.lblTtl09.Name = "lblTtl09"
        Me.lblTtl09.Size = New System.Drawing.Size(159, 20)
        Me.lblTtl09.TabIndex = 9
        Me.lblTtl09.Text = "従来運転瞬間電力(1)"
        '
        'lblTtl08
        '
        Me.lblTtl08.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl08.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl08.Location = New System.Drawing.Point(17, 40)
        Me.lblTtl08.Name = "lblTtl08"
        Me.lblTtl08.Size = New System.Drawing.Size(61, 20)
        Me.lblTtl08.TabIndex = 8
        Me.lblTtl08.Text = "設備名"
        '
        'lblTtl07
        '
        Me.lblTtl07.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl07.Location = New System.Drawing.Point(17, 14)
        Me.lblTtl07.Name = "lblTtl07"
        Me.lblTtl07.Size = New System.Drawing.Size(61, 20)
        Me.lblTtl07.TabIndex = 7
        Me.lblTtl07.Text = "顧客名"
        '
        'lblNumLine
        '
        Me.lblNumLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumLine.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNumLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblNumLine.Location = New System.Drawing.Point(578, 10)
        Me.lblNumLine.Name = "lblNumLine"
        Me.lblNumLine.Size = New System.Drawing.Size(63, 16)
        Me.lblNumLine.TabIndex = 11
        Me.lblNumLine.Text = "999999"
        Me.lblNumLine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTtl06
        '
        Me.lblTtl06.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtl06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTtl06.Location = New System.Drawing.Point(478, 10)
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
        Me.txtEcoPowerMeterNo.TabIndex = 2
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
        Me.txtMM.TabIndex = 1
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
        Me.txtYYYY.TabIndex = 0
        Me.txtYYYY.Text = "9999"
        Me.txtYYYY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lstDisp
        '
        Me.lstDisp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstDisp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstDisp.ForeColor = System.Drawing.Color.White
        Me.lstDisp.FormattingEnabled = True
        Me.lstDisp.HorizontalScrollbar = True
        Me.lstDisp.Location = New System.Drawing.Point(5, 159)
        Me.lstDisp.Name = "lstDisp"
        Me.lstDisp.Size = New System.Drawing.Size(640, 407)
        Me.lstDisp.TabIndex = 33
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(267, 573)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 38)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.ForeColor = System.Drawing.Color.White
        Me.btnEnd.Location = New System.Drawing.Point(8, 574)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(103, 38)
        Me.btnEnd.TabIndex = 13
        Me.btnEnd.Text = "戻る"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStart.ForeColor = System.Drawing.Color.White
        Me.btnStart.Location = New System.Drawing.Point(548, 574)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(103, 38)
        Me.btnStart.TabIndex = 11
        Me.btnStart.Text = "読込"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'FrmOutExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(656, 614)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "FrmOutExcel"
        Me.Text = "FrmOutExcel"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlBaseInf.ResumeLayout(False)
        Me.pnlBaseInf.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblNumLine As System.Windows.Forms.Label
    Friend WithEvents lblTtl06 As System.Windows.Forms.Label
    Friend WithEvents txtEcoPowerMeterNo As System.Windows.Forms.TextBox
    Friend WithEvents lblttl05 As System.Windows.Forms.Label
    Friend WithEvents lblTtl04 As System.Windows.Forms.Label
    Friend WithEvents txtMM As System.Windows.Forms.TextBox
    Friend WithEvents lblTtl03 As System.Windows.Forms.Label
    Friend WithEvents txtYYYY As System.Windows.Forms.TextBox
    Friend WithEvents lstDisp As System.Windows.Forms.ListBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents pnlBaseInf As System.Windows.Forms.Panel
    Friend WithEvents lblTtl10 As System.Windows.Forms.Label
    Friend WithEvents lblTtl09 As System.Windows.Forms.Label
    Friend WithEvents lblTtl08 As System.Windows.Forms.Label
    Friend WithEvents lblTtl07 As System.Windows.Forms.Label
    Friend WithEvents lblTtl11 As System.Windows.Forms.Label
    Friend WithEvents txtUnitPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtKW2 As System.Windows.Forms.TextBox
    Friend WithEvents txtKW1 As System.Windows.Forms.TextBox
    Friend WithEvents txtEquipt As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTtl0 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtCurrencyUnit As System.Windows.Forms.TextBox
    Friend WithEvents lblTtl12 As System.Windows.Forms.Label
End Class
