<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMaintenanceSet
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtIPADR = New System.Windows.Forms.TextBox()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.lbl04 = New System.Windows.Forms.Label()
        Me.lbl05 = New System.Windows.Forms.Label()
        Me.lbl06 = New System.Windows.Forms.Label()
        Me.lbl07 = New System.Windows.Forms.Label()
        Me.lbl08 = New System.Windows.Forms.Label()
        Me.cmb01 = New System.Windows.Forms.ComboBox()
        Me.cmb02 = New System.Windows.Forms.ComboBox()
        Me.cmb03 = New System.Windows.Forms.ComboBox()
        Me.cmb04 = New System.Windows.Forms.ComboBox()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.cmb13 = New System.Windows.Forms.ComboBox()
        Me.lblTTL13 = New System.Windows.Forms.Label()
        Me.lblTTL12 = New System.Windows.Forms.Label()
        Me.lblTTL11 = New System.Windows.Forms.Label()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.cmb12 = New System.Windows.Forms.ComboBox()
        Me.cmb11 = New System.Windows.Forms.ComboBox()
        Me.lblTTL10 = New System.Windows.Forms.Label()
        Me.cmb10 = New System.Windows.Forms.ComboBox()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.lblTTL09 = New System.Windows.Forms.Label()
        Me.cmb09 = New System.Windows.Forms.ComboBox()
        Me.lbl09 = New System.Windows.Forms.Label()
        Me.lblTTL07 = New System.Windows.Forms.Label()
        Me.lblTTL06 = New System.Windows.Forms.Label()
        Me.lblTTL05 = New System.Windows.Forms.Label()
        Me.lblTTL04 = New System.Windows.Forms.Label()
        Me.lblTTL03 = New System.Windows.Forms.Label()
        Me.lblTTL02 = New System.Windows.Forms.Label()
        Me.lblTTL01 = New System.Windows.Forms.Label()
        Me.cmb07 = New System.Windows.Forms.ComboBox()
        Me.cmb06 = New System.Windows.Forms.ComboBox()
        Me.cmb05 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNINSHOU = New System.Windows.Forms.TextBox()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(2, 485)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 33)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(467, 485)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 33)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'txtIPADR
        '
        Me.txtIPADR.Location = New System.Drawing.Point(212, 261)
        Me.txtIPADR.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIPADR.Name = "txtIPADR"
        Me.txtIPADR.Size = New System.Drawing.Size(139, 23)
        Me.txtIPADR.TabIndex = 7
        Me.txtIPADR.Text = "192.168.001.001"
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(3, 20)
        Me.lbl01.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(88, 16)
        Me.lbl01.TabIndex = 2
        Me.lbl01.Text = "起動時画面"
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(3, 55)
        Me.lbl02.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(136, 16)
        Me.lbl02.TabIndex = 3
        Me.lbl02.Text = "画面ハードコピー"
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl03.Location = New System.Drawing.Point(3, 90)
        Me.lbl03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(184, 16)
        Me.lbl03.TabIndex = 4
        Me.lbl03.Text = "グラフ(温度)の数値表示"
        '
        'lbl04
        '
        Me.lbl04.AutoSize = True
        Me.lbl04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl04.Location = New System.Drawing.Point(3, 125)
        Me.lbl04.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(144, 16)
        Me.lbl04.TabIndex = 5
        Me.lbl04.Text = "グラフ(KWH)使用値"
        '
        'lbl05
        '
        Me.lbl05.AutoSize = True
        Me.lbl05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl05.Location = New System.Drawing.Point(3, 160)
        Me.lbl05.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(176, 16)
        Me.lbl05.TabIndex = 6
        Me.lbl05.Text = "トレンド値(1分毎)ログ"
        '
        'lbl06
        '
        Me.lbl06.AutoSize = True
        Me.lbl06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl06.Location = New System.Drawing.Point(3, 195)
        Me.lbl06.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(104, 16)
        Me.lbl06.TabIndex = 7
        Me.lbl06.Text = "モニタモード"
        '
        'lbl07
        '
        Me.lbl07.AutoSize = True
        Me.lbl07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl07.Location = New System.Drawing.Point(3, 230)
        Me.lbl07.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(128, 16)
        Me.lbl07.TabIndex = 8
        Me.lbl07.Text = "モニタ用UDP出力"
        '
        'lbl08
        '
        Me.lbl08.AutoSize = True
        Me.lbl08.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl08.Location = New System.Drawing.Point(3, 265)
        Me.lbl08.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(112, 16)
        Me.lbl08.TabIndex = 9
        Me.lbl08.Text = "UDP出力追加IP"
        '
        'cmb01
        '
        Me.cmb01.DisplayMember = "FALSE"
        Me.cmb01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb01.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb01.FormattingEnabled = True
        Me.cmb01.Items.AddRange(New Object() {"0", "1"})
        Me.cmb01.Location = New System.Drawing.Point(212, 16)
        Me.cmb01.Name = "cmb01"
        Me.cmb01.Size = New System.Drawing.Size(87, 24)
        Me.cmb01.TabIndex = 0
        '
        'cmb02
        '
        Me.cmb02.DisplayMember = "FALSE"
        Me.cmb02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb02.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb02.FormattingEnabled = True
        Me.cmb02.Items.AddRange(New Object() {"0", "1"})
        Me.cmb02.Location = New System.Drawing.Point(212, 51)
        Me.cmb02.Name = "cmb02"
        Me.cmb02.Size = New System.Drawing.Size(87, 24)
        Me.cmb02.TabIndex = 1
        '
        'cmb03
        '
        Me.cmb03.DisplayMember = "FALSE"
        Me.cmb03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb03.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb03.FormattingEnabled = True
        Me.cmb03.Items.AddRange(New Object() {"0", "1"})
        Me.cmb03.Location = New System.Drawing.Point(212, 86)
        Me.cmb03.Name = "cmb03"
        Me.cmb03.Size = New System.Drawing.Size(87, 24)
        Me.cmb03.TabIndex = 2
        '
        'cmb04
        '
        Me.cmb04.DisplayMember = "FALSE"
        Me.cmb04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb04.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb04.FormattingEnabled = True
        Me.cmb04.Items.AddRange(New Object() {"0", "1"})
        Me.cmb04.Location = New System.Drawing.Point(212, 121)
        Me.cmb04.Name = "cmb04"
        Me.cmb04.Size = New System.Drawing.Size(87, 24)
        Me.cmb04.TabIndex = 3
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.cmb13)
        Me.pnlMain.Controls.Add(Me.lblTTL13)
        Me.pnlMain.Controls.Add(Me.lblTTL12)
        Me.pnlMain.Controls.Add(Me.lblTTL11)
        Me.pnlMain.Controls.Add(Me.lbl13)
        Me.pnlMain.Controls.Add(Me.lbl12)
        Me.pnlMain.Controls.Add(Me.lbl11)
        Me.pnlMain.Controls.Add(Me.cmb12)
        Me.pnlMain.Controls.Add(Me.cmb11)
        Me.pnlMain.Controls.Add(Me.lblTTL10)
        Me.pnlMain.Controls.Add(Me.cmb10)
        Me.pnlMain.Controls.Add(Me.lbl10)
        Me.pnlMain.Controls.Add(Me.lblTTL09)
        Me.pnlMain.Controls.Add(Me.cmb09)
        Me.pnlMain.Controls.Add(Me.lbl09)
        Me.pnlMain.Controls.Add(Me.lblTTL07)
        Me.pnlMain.Controls.Add(Me.lblTTL06)
        Me.pnlMain.Controls.Add(Me.lblTTL05)
        Me.pnlMain.Controls.Add(Me.lblTTL04)
        Me.pnlMain.Controls.Add(Me.lblTTL03)
        Me.pnlMain.Controls.Add(Me.lblTTL02)
        Me.pnlMain.Controls.Add(Me.lblTTL01)
        Me.pnlMain.Controls.Add(Me.cmb07)
        Me.pnlMain.Controls.Add(Me.cmb06)
        Me.pnlMain.Controls.Add(Me.cmb05)
        Me.pnlMain.Controls.Add(Me.cmb04)
        Me.pnlMain.Controls.Add(Me.cmb03)
        Me.pnlMain.Controls.Add(Me.cmb02)
        Me.pnlMain.Controls.Add(Me.cmb01)
        Me.pnlMain.Controls.Add(Me.lbl08)
        Me.pnlMain.Controls.Add(Me.lbl07)
        Me.pnlMain.Controls.Add(Me.lbl06)
        Me.pnlMain.Controls.Add(Me.lbl05)
        Me.pnlMain.Controls.Add(Me.lbl04)
        Me.pnlMain.Controls.Add(Me.lbl03)
        Me.pnlMain.Controls.Add(Me.lbl02)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Controls.Add(Me.txtIPADR)
        Me.pnlMain.Location = New System.Drawing.Point(1, 3)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(550, 482)
        Me.pnlMain.TabIndex = 30
        '
        'cmb13
        '
        Me.cmb13.DisplayMember = "FALSE"
        Me.cmb13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb13.FormattingEnabled = True
        Me.cmb13.Items.AddRange(New Object() {"0", "1"})
        Me.cmb13.Location = New System.Drawing.Point(212, 441)
        Me.cmb13.Name = "cmb13"
        Me.cmb13.Size = New System.Drawing.Size(87, 24)
        Me.cmb13.TabIndex = 12
        '
        'lblTTL13
        '
        Me.lblTTL13.AutoSize = True
        Me.lblTTL13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL13.Location = New System.Drawing.Point(302, 446)
        Me.lblTTL13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL13.Name = "lblTTL13"
        Me.lblTTL13.Size = New System.Drawing.Size(176, 16)
        Me.lblTTL13.TabIndex = 37
        Me.lblTTL13.Text = "0=なし/1=通信ログあり"
        '
        'lblTTL12
        '
        Me.lblTTL12.AutoSize = True
        Me.lblTTL12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL12.Location = New System.Drawing.Point(302, 411)
        Me.lblTTL12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL12.Name = "lblTTL12"
        Me.lblTTL12.Size = New System.Drawing.Size(56, 16)
        Me.lblTTL12.TabIndex = 36
        Me.lblTTL12.Text = "DEBUG1"
        '
        'lblTTL11
        '
        Me.lblTTL11.AutoSize = True
        Me.lblTTL11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL11.Location = New System.Drawing.Point(302, 376)
        Me.lblTTL11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL11.Name = "lblTTL11"
        Me.lblTTL11.Size = New System.Drawing.Size(56, 16)
        Me.lblTTL11.TabIndex = 35
        Me.lblTTL11.Text = "DEBUG0"
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl13.Location = New System.Drawing.Point(3, 446)
        Me.lbl13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(72, 16)
        Me.lbl13.TabIndex = 34
        Me.lbl13.Text = "DEBUGLOG"
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl12.Location = New System.Drawing.Point(3, 411)
        Me.lbl12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(56, 16)
        Me.lbl12.TabIndex = 33
        Me.lbl12.Text = "DEBUG1"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl11.Location = New System.Drawing.Point(3, 376)
        Me.lbl11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(56, 16)
        Me.lbl11.TabIndex = 32
        Me.lbl11.Text = "DEBUG0"
        '
        'cmb12
        '
        Me.cmb12.DisplayMember = "FALSE"
        Me.cmb12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb12.FormattingEnabled = True
        Me.cmb12.Items.AddRange(New Object() {"0", "1"})
        Me.cmb12.Location = New System.Drawing.Point(212, 407)
        Me.cmb12.Name = "cmb12"
        Me.cmb12.Size = New System.Drawing.Size(87, 24)
        Me.cmb12.TabIndex = 11
        '
        'cmb11
        '
        Me.cmb11.DisplayMember = "FALSE"
        Me.cmb11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb11.FormattingEnabled = True
        Me.cmb11.Items.AddRange(New Object() {"0", "1"})
        Me.cmb11.Location = New System.Drawing.Point(212, 372)
        Me.cmb11.Name = "cmb11"
        Me.cmb11.Size = New System.Drawing.Size(87, 24)
        Me.cmb11.TabIndex = 10
        '
        'lblTTL10
        '
        Me.lblTTL10.AutoSize = True
        Me.lblTTL10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL10.Location = New System.Drawing.Point(302, 335)
        Me.lblTTL10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL10.Name = "lblTTL10"
        Me.lblTTL10.Size = New System.Drawing.Size(152, 16)
        Me.lblTTL10.TabIndex = 29
        Me.lblTTL10.Text = "0=小数点なし/1=1桁"
        '
        'cmb10
        '
        Me.cmb10.DisplayMember = "FALSE"
        Me.cmb10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb10.FormattingEnabled = True
        Me.cmb10.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.cmb10.Location = New System.Drawing.Point(212, 331)
        Me.cmb10.Name = "cmb10"
        Me.cmb10.Size = New System.Drawing.Size(87, 24)
        Me.cmb10.TabIndex = 9
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl10.Location = New System.Drawing.Point(3, 335)
        Me.lbl10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(184, 16)
        Me.lbl10.TabIndex = 27
        Me.lbl10.Text = "予備1,2小数点桁数PARA4"
        '
        'lblTTL09
        '
        Me.lblTTL09.AutoSize = True
        Me.lblTTL09.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL09.Location = New System.Drawing.Point(302, 300)
        Me.lblTTL09.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL09.Name = "lblTTL09"
        Me.lblTTL09.Size = New System.Drawing.Size(208, 16)
        Me.lblTTL09.TabIndex = 26
        Me.lblTTL09.Text = "0=本番/1=シミュレーション"
        '
        'cmb09
        '
        Me.cmb09.DisplayMember = "FALSE"
        Me.cmb09.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb09.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb09.FormattingEnabled = True
        Me.cmb09.Items.AddRange(New Object() {"0", "1"})
        Me.cmb09.Location = New System.Drawing.Point(212, 296)
        Me.cmb09.Name = "cmb09"
        Me.cmb09.Size = New System.Drawing.Size(87, 24)
        Me.cmb09.TabIndex = 8
        '
        'lbl09
        '
        Me.lbl09.AutoSize = True
        Me.lbl09.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl09.Location = New System.Drawing.Point(3, 300)
        Me.lbl09.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(184, 16)
        Me.lbl09.TabIndex = 24
        Me.lbl09.Text = "シミュレーションモード"
        '
        'lblTTL07
        '
        Me.lblTTL07.AutoSize = True
        Me.lblTTL07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL07.Location = New System.Drawing.Point(302, 230)
        Me.lblTTL07.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL07.Name = "lblTTL07"
        Me.lblTTL07.Size = New System.Drawing.Size(184, 16)
        Me.lblTTL07.TabIndex = 23
        Me.lblTTL07.Text = "0=しない/1=UDP出力する"
        '
        'lblTTL06
        '
        Me.lblTTL06.AutoSize = True
        Me.lblTTL06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL06.Location = New System.Drawing.Point(302, 195)
        Me.lblTTL06.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL06.Name = "lblTTL06"
        Me.lblTTL06.Size = New System.Drawing.Size(232, 16)
        Me.lblTTL06.TabIndex = 22
        Me.lblTTL06.Text = "0=EcoKeeperWatcher/1=Monitor"
        '
        'lblTTL05
        '
        Me.lblTTL05.AutoSize = True
        Me.lblTTL05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL05.Location = New System.Drawing.Point(302, 160)
        Me.lblTTL05.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL05.Name = "lblTTL05"
        Me.lblTTL05.Size = New System.Drawing.Size(200, 16)
        Me.lblTTL05.TabIndex = 21
        Me.lblTTL05.Text = "0=しない/1=1分毎ログ出力"
        '
        'lblTTL04
        '
        Me.lblTTL04.AutoSize = True
        Me.lblTTL04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL04.Location = New System.Drawing.Point(302, 125)
        Me.lblTTL04.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL04.Name = "lblTTL04"
        Me.lblTTL04.Size = New System.Drawing.Size(160, 16)
        Me.lblTTL04.TabIndex = 20
        Me.lblTTL04.Text = "0=積算値/1=差分使用"
        '
        'lblTTL03
        '
        Me.lblTTL03.AutoSize = True
        Me.lblTTL03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL03.Location = New System.Drawing.Point(302, 90)
        Me.lblTTL03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL03.Name = "lblTTL03"
        Me.lblTTL03.Size = New System.Drawing.Size(240, 16)
        Me.lblTTL03.TabIndex = 19
        Me.lblTTL03.Text = "0=しない/1=グラフ上に数値表示"
        '
        'lblTTL02
        '
        Me.lblTTL02.AutoSize = True
        Me.lblTTL02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL02.Location = New System.Drawing.Point(302, 55)
        Me.lblTTL02.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL02.Name = "lblTTL02"
        Me.lblTTL02.Size = New System.Drawing.Size(136, 16)
        Me.lblTTL02.TabIndex = 18
        Me.lblTTL02.Text = "0=印刷/1=JPG保存"
        '
        'lblTTL01
        '
        Me.lblTTL01.AutoSize = True
        Me.lblTTL01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTTL01.Location = New System.Drawing.Point(302, 20)
        Me.lblTTL01.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTTL01.Name = "lblTTL01"
        Me.lblTTL01.Size = New System.Drawing.Size(104, 16)
        Me.lblTTL01.TabIndex = 17
        Me.lblTTL01.Text = "0=通常/1=MAX"
        '
        'cmb07
        '
        Me.cmb07.DisplayMember = "FALSE"
        Me.cmb07.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb07.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb07.FormattingEnabled = True
        Me.cmb07.Items.AddRange(New Object() {"0", "1"})
        Me.cmb07.Location = New System.Drawing.Point(212, 226)
        Me.cmb07.Name = "cmb07"
        Me.cmb07.Size = New System.Drawing.Size(87, 24)
        Me.cmb07.TabIndex = 6
        '
        'cmb06
        '
        Me.cmb06.DisplayMember = "FALSE"
        Me.cmb06.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb06.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb06.FormattingEnabled = True
        Me.cmb06.Items.AddRange(New Object() {"0", "1"})
        Me.cmb06.Location = New System.Drawing.Point(212, 191)
        Me.cmb06.Name = "cmb06"
        Me.cmb06.Size = New System.Drawing.Size(87, 24)
        Me.cmb06.TabIndex = 5
        '
        'cmb05
        '
        Me.cmb05.DisplayMember = "FALSE"
        Me.cmb05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb05.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb05.FormattingEnabled = True
        Me.cmb05.Items.AddRange(New Object() {"0", "1"})
        Me.cmb05.Location = New System.Drawing.Point(212, 156)
        Me.cmb05.Name = "cmb05"
        Me.cmb05.Size = New System.Drawing.Size(87, 24)
        Me.cmb05.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(153, 495)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "認証"
        '
        'txtNINSHOU
        '
        Me.txtNINSHOU.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNINSHOU.Location = New System.Drawing.Point(194, 492)
        Me.txtNINSHOU.Name = "txtNINSHOU"
        Me.txtNINSHOU.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNINSHOU.Size = New System.Drawing.Size(195, 22)
        Me.txtNINSHOU.TabIndex = 32
        '
        'FrmMaintenanceSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(552, 519)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtNINSHOU)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmMaintenanceSet"
        Me.Text = "メンテナンス設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtIPADR As System.Windows.Forms.TextBox
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents cmb01 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb02 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb03 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb04 As System.Windows.Forms.ComboBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblTTL07 As System.Windows.Forms.Label
    Friend WithEvents lblTTL06 As System.Windows.Forms.Label
    Friend WithEvents lblTTL05 As System.Windows.Forms.Label
    Friend WithEvents lblTTL04 As System.Windows.Forms.Label
    Friend WithEvents lblTTL03 As System.Windows.Forms.Label
    Friend WithEvents lblTTL02 As System.Windows.Forms.Label
    Friend WithEvents lblTTL01 As System.Windows.Forms.Label
    Friend WithEvents cmb07 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb06 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb05 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNINSHOU As System.Windows.Forms.TextBox
    Friend WithEvents lblTTL09 As System.Windows.Forms.Label
    Friend WithEvents cmb09 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents lblTTL10 As System.Windows.Forms.Label
    Friend WithEvents cmb10 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents cmb12 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb11 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb13 As System.Windows.Forms.ComboBox
    Friend WithEvents lblTTL13 As System.Windows.Forms.Label
    Friend WithEvents lblTTL12 As System.Windows.Forms.Label
    Friend WithEvents lblTTL11 As System.Windows.Forms.Label
End Class
