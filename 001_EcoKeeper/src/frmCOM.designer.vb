<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCOM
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
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnReadTime = New System.Windows.Forms.Button()
        Me.btnReadParC000 = New System.Windows.Forms.Button()
        Me.btnReadAttr = New System.Windows.Forms.Button()
        Me.btnReadVarC0 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtGOUKINo = New System.Windows.Forms.TextBox()
        Me.txtNumCH = New System.Windows.Forms.TextBox()
        Me.txtStartCH = New System.Windows.Forms.TextBox()
        Me.lblTtl03 = New System.Windows.Forms.Label()
        Me.lblTtl02 = New System.Windows.Forms.Label()
        Me.lblTtl01 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnEcoPowerMeterReadVar3 = New System.Windows.Forms.Button()
        Me.btnEcoPowerMeterReadVar2 = New System.Windows.Forms.Button()
        Me.btnEcoPowerMeterReadVar = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnEcoKeeperReadVar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.Navy
        Me.ListBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(8, 10)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(732, 352)
        Me.ListBox1.TabIndex = 0
        '
        'btnTest
        '
        Me.btnTest.BackColor = System.Drawing.Color.Yellow
        Me.btnTest.Location = New System.Drawing.Point(687, 368)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(51, 20)
        Me.btnTest.TabIndex = 61
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnReadTime)
        Me.GroupBox1.Controls.Add(Me.btnReadParC000)
        Me.GroupBox1.Controls.Add(Me.btnReadAttr)
        Me.GroupBox1.Controls.Add(Me.btnReadVarC0)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(8, 414)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(343, 51)
        Me.GroupBox1.TabIndex = 65
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Omron PowerMeter"
        '
        'btnReadTime
        '
        Me.btnReadTime.BackColor = System.Drawing.Color.Yellow
        Me.btnReadTime.ForeColor = System.Drawing.Color.Black
        Me.btnReadTime.Location = New System.Drawing.Point(256, 16)
        Me.btnReadTime.Name = "btnReadTime"
        Me.btnReadTime.Size = New System.Drawing.Size(82, 25)
        Me.btnReadTime.TabIndex = 68
        Me.btnReadTime.Text = "Read Time"
        Me.btnReadTime.UseVisualStyleBackColor = False
        '
        'btnReadParC000
        '
        Me.btnReadParC000.BackColor = System.Drawing.Color.Yellow
        Me.btnReadParC000.ForeColor = System.Drawing.Color.Black
        Me.btnReadParC000.Location = New System.Drawing.Point(90, 16)
        Me.btnReadParC000.Name = "btnReadParC000"
        Me.btnReadParC000.Size = New System.Drawing.Size(82, 25)
        Me.btnReadParC000.TabIndex = 67
        Me.btnReadParC000.Text = "ReadParC000"
        Me.btnReadParC000.UseVisualStyleBackColor = False
        '
        'btnReadAttr
        '
        Me.btnReadAttr.BackColor = System.Drawing.Color.Yellow
        Me.btnReadAttr.ForeColor = System.Drawing.Color.Black
        Me.btnReadAttr.Location = New System.Drawing.Point(173, 16)
        Me.btnReadAttr.Name = "btnReadAttr"
        Me.btnReadAttr.Size = New System.Drawing.Size(82, 25)
        Me.btnReadAttr.TabIndex = 66
        Me.btnReadAttr.Text = "Read ATTR"
        Me.btnReadAttr.UseVisualStyleBackColor = False
        '
        'btnReadVarC0
        '
        Me.btnReadVarC0.BackColor = System.Drawing.Color.Yellow
        Me.btnReadVarC0.ForeColor = System.Drawing.Color.Black
        Me.btnReadVarC0.Location = New System.Drawing.Point(7, 15)
        Me.btnReadVarC0.Name = "btnReadVarC0"
        Me.btnReadVarC0.Size = New System.Drawing.Size(82, 25)
        Me.btnReadVarC0.TabIndex = 65
        Me.btnReadVarC0.Text = "ReadVarC0"
        Me.btnReadVarC0.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.txtGOUKINo)
        Me.Panel1.Controls.Add(Me.txtNumCH)
        Me.Panel1.Controls.Add(Me.txtStartCH)
        Me.Panel1.Controls.Add(Me.lblTtl03)
        Me.Panel1.Controls.Add(Me.lblTtl02)
        Me.Panel1.Controls.Add(Me.lblTtl01)
        Me.Panel1.Location = New System.Drawing.Point(8, 374)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(246, 30)
        Me.Panel1.TabIndex = 66
        '
        'txtGOUKINo
        '
        Me.txtGOUKINo.Location = New System.Drawing.Point(46, 3)
        Me.txtGOUKINo.Name = "txtGOUKINo"
        Me.txtGOUKINo.Size = New System.Drawing.Size(26, 19)
        Me.txtGOUKINo.TabIndex = 66
        Me.txtGOUKINo.Text = "01"
        Me.txtGOUKINo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNumCH
        '
        Me.txtNumCH.Location = New System.Drawing.Point(201, 4)
        Me.txtNumCH.Name = "txtNumCH"
        Me.txtNumCH.Size = New System.Drawing.Size(35, 19)
        Me.txtNumCH.TabIndex = 65
        Me.txtNumCH.Text = "0011"
        Me.txtNumCH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStartCH
        '
        Me.txtStartCH.Location = New System.Drawing.Point(125, 4)
        Me.txtStartCH.Name = "txtStartCH"
        Me.txtStartCH.Size = New System.Drawing.Size(35, 19)
        Me.txtStartCH.TabIndex = 64
        Me.txtStartCH.Text = "0000"
        Me.txtStartCH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTtl03
        '
        Me.lblTtl03.AutoSize = True
        Me.lblTtl03.ForeColor = System.Drawing.Color.White
        Me.lblTtl03.Location = New System.Drawing.Point(161, 8)
        Me.lblTtl03.Name = "lblTtl03"
        Me.lblTtl03.Size = New System.Drawing.Size(44, 12)
        Me.lblTtl03.TabIndex = 63
        Me.lblTtl03.Text = "NumCH"
        '
        'lblTtl02
        '
        Me.lblTtl02.AutoSize = True
        Me.lblTtl02.ForeColor = System.Drawing.Color.White
        Me.lblTtl02.Location = New System.Drawing.Point(78, 7)
        Me.lblTtl02.Name = "lblTtl02"
        Me.lblTtl02.Size = New System.Drawing.Size(46, 12)
        Me.lblTtl02.TabIndex = 62
        Me.lblTtl02.Text = "StartCH"
        '
        'lblTtl01
        '
        Me.lblTtl01.AutoSize = True
        Me.lblTtl01.ForeColor = System.Drawing.Color.White
        Me.lblTtl01.Location = New System.Drawing.Point(5, 8)
        Me.lblTtl01.Name = "lblTtl01"
        Me.lblTtl01.Size = New System.Drawing.Size(43, 12)
        Me.lblTtl01.TabIndex = 61
        Me.lblTtl01.Text = "号機No"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnEcoPowerMeterReadVar3)
        Me.GroupBox2.Controls.Add(Me.btnEcoPowerMeterReadVar2)
        Me.GroupBox2.Controls.Add(Me.btnEcoPowerMeterReadVar)
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(264, 361)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(417, 51)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Panasonic EcoPowerMeter"
        '
        'btnEcoPowerMeterReadVar3
        '
        Me.btnEcoPowerMeterReadVar3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEcoPowerMeterReadVar3.ForeColor = System.Drawing.Color.Black
        Me.btnEcoPowerMeterReadVar3.Location = New System.Drawing.Point(274, 15)
        Me.btnEcoPowerMeterReadVar3.Name = "btnEcoPowerMeterReadVar3"
        Me.btnEcoPowerMeterReadVar3.Size = New System.Drawing.Size(82, 25)
        Me.btnEcoPowerMeterReadVar3.TabIndex = 67
        Me.btnEcoPowerMeterReadVar3.Text = "ReadVar(3)"
        Me.btnEcoPowerMeterReadVar3.UseVisualStyleBackColor = False
        '
        'btnEcoPowerMeterReadVar2
        '
        Me.btnEcoPowerMeterReadVar2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEcoPowerMeterReadVar2.ForeColor = System.Drawing.Color.Black
        Me.btnEcoPowerMeterReadVar2.Location = New System.Drawing.Point(175, 16)
        Me.btnEcoPowerMeterReadVar2.Name = "btnEcoPowerMeterReadVar2"
        Me.btnEcoPowerMeterReadVar2.Size = New System.Drawing.Size(82, 25)
        Me.btnEcoPowerMeterReadVar2.TabIndex = 66
        Me.btnEcoPowerMeterReadVar2.Text = "ReadVar(2)"
        Me.btnEcoPowerMeterReadVar2.UseVisualStyleBackColor = False
        '
        'btnEcoPowerMeterReadVar
        '
        Me.btnEcoPowerMeterReadVar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEcoPowerMeterReadVar.ForeColor = System.Drawing.Color.Black
        Me.btnEcoPowerMeterReadVar.Location = New System.Drawing.Point(75, 17)
        Me.btnEcoPowerMeterReadVar.Name = "btnEcoPowerMeterReadVar"
        Me.btnEcoPowerMeterReadVar.Size = New System.Drawing.Size(82, 25)
        Me.btnEcoPowerMeterReadVar.TabIndex = 65
        Me.btnEcoPowerMeterReadVar.Text = "ReadVar(1)"
        Me.btnEcoPowerMeterReadVar.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnEcoKeeperReadVar)
        Me.GroupBox3.ForeColor = System.Drawing.Color.White
        Me.GroupBox3.Location = New System.Drawing.Point(355, 414)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(326, 51)
        Me.GroupBox3.TabIndex = 68
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "EcoKeeperMeister"
        '
        'btnEcoKeeperReadVar
        '
        Me.btnEcoKeeperReadVar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEcoKeeperReadVar.ForeColor = System.Drawing.Color.Black
        Me.btnEcoKeeperReadVar.Location = New System.Drawing.Point(65, 16)
        Me.btnEcoKeeperReadVar.Name = "btnEcoKeeperReadVar"
        Me.btnEcoKeeperReadVar.Size = New System.Drawing.Size(82, 25)
        Me.btnEcoKeeperReadVar.TabIndex = 64
        Me.btnEcoKeeperReadVar.Text = "ReadVar"
        Me.btnEcoKeeperReadVar.UseVisualStyleBackColor = False
        '
        'frmCOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(752, 489)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.ListBox1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "frmCOM"
        Me.Text = "通信"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnReadTime As System.Windows.Forms.Button
    Friend WithEvents btnReadParC000 As System.Windows.Forms.Button
    Friend WithEvents btnReadAttr As System.Windows.Forms.Button
    Friend WithEvents btnReadVarC0 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtGOUKINo As System.Windows.Forms.TextBox
    Friend WithEvents txtNumCH As System.Windows.Forms.TextBox
    Friend WithEvents txtStartCH As System.Windows.Forms.TextBox
    Friend WithEvents lblTtl03 As System.Windows.Forms.Label
    Friend WithEvents lblTtl02 As System.Windows.Forms.Label
    Friend WithEvents lblTtl01 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEcoKeeperReadVar As System.Windows.Forms.Button
    Friend WithEvents btnEcoPowerMeterReadVar As System.Windows.Forms.Button
    Friend WithEvents btnEcoPowerMeterReadVar3 As System.Windows.Forms.Button
    Friend WithEvents btnEcoPowerMeterReadVar2 As System.Windows.Forms.Button
End Class
