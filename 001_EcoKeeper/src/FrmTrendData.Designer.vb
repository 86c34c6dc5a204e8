<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTrendData
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmdExit = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblItem06 = New System.Windows.Forms.Label
        Me.txtItem06 = New System.Windows.Forms.TextBox
        Me.lblItem05 = New System.Windows.Forms.Label
        Me.txtItem05 = New System.Windows.Forms.TextBox
        Me.lblItem04 = New System.Windows.Forms.Label
        Me.txtItem04 = New System.Windows.Forms.TextBox
        Me.lblItem03 = New System.Windows.Forms.Label
        Me.txtItem03 = New System.Windows.Forms.TextBox
        Me.lblItem02 = New System.Windows.Forms.Label
        Me.txtItem02 = New System.Windows.Forms.TextBox
        Me.lblItem01 = New System.Windows.Forms.Label
        Me.txtItem01 = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblStatus07 = New System.Windows.Forms.Label
        Me.lblStatus06 = New System.Windows.Forms.Label
        Me.lblStatus05 = New System.Windows.Forms.Label
        Me.lblStatus04 = New System.Windows.Forms.Label
        Me.lblStatus03 = New System.Windows.Forms.Label
        Me.lblStatus02 = New System.Windows.Forms.Label
        Me.lblStatus01 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblStatus14 = New System.Windows.Forms.Label
        Me.lblStatus13 = New System.Windows.Forms.Label
        Me.lblStatus12 = New System.Windows.Forms.Label
        Me.lblStatus11 = New System.Windows.Forms.Label
        Me.lblStatus10 = New System.Windows.Forms.Label
        Me.lblStatus09 = New System.Windows.Forms.Label
        Me.lblStatus08 = New System.Windows.Forms.Label
        Me.lblItem12 = New System.Windows.Forms.Label
        Me.txtItem12 = New System.Windows.Forms.TextBox
        Me.lblItem11 = New System.Windows.Forms.Label
        Me.txtItem11 = New System.Windows.Forms.TextBox
        Me.lblItem10 = New System.Windows.Forms.Label
        Me.txtItem10 = New System.Windows.Forms.TextBox
        Me.lblItem09 = New System.Windows.Forms.Label
        Me.txtItem09 = New System.Windows.Forms.TextBox
        Me.lblItem08 = New System.Windows.Forms.Label
        Me.txtItem08 = New System.Windows.Forms.TextBox
        Me.lblItem07 = New System.Windows.Forms.Label
        Me.ｔｘｔItem07 = New System.Windows.Forms.TextBox
        Me.lblStatus15 = New System.Windows.Forms.Label
        Me.lblStatus16 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.Location = New System.Drawing.Point(634, 458)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(130, 40)
        Me.CmdExit.TabIndex = 8
        Me.CmdExit.Text = "閉じる"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ 明朝", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Green
        Me.lblTitle.Location = New System.Drawing.Point(260, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(265, 48)
        Me.lblTitle.TabIndex = 28
        Me.lblTitle.Text = "現在値一覧"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblItem06)
        Me.Panel1.Controls.Add(Me.txtItem06)
        Me.Panel1.Controls.Add(Me.lblItem05)
        Me.Panel1.Controls.Add(Me.txtItem05)
        Me.Panel1.Controls.Add(Me.lblItem04)
        Me.Panel1.Controls.Add(Me.txtItem04)
        Me.Panel1.Controls.Add(Me.lblItem03)
        Me.Panel1.Controls.Add(Me.txtItem03)
        Me.Panel1.Controls.Add(Me.lblItem02)
        Me.Panel1.Controls.Add(Me.txtItem02)
        Me.Panel1.Controls.Add(Me.lblItem01)
        Me.Panel1.Controls.Add(Me.txtItem01)
        Me.Panel1.Location = New System.Drawing.Point(7, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(377, 391)
        Me.Panel1.TabIndex = 29
        '
        'lblItem06
        '
        Me.lblItem06.AutoSize = True
        Me.lblItem06.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem06.ForeColor = System.Drawing.Color.Green
        Me.lblItem06.Location = New System.Drawing.Point(10, 180)
        Me.lblItem06.Name = "lblItem06"
        Me.lblItem06.Size = New System.Drawing.Size(190, 24)
        Me.lblItem06.TabIndex = 51
        Me.lblItem06.Text = "ｲﾝﾊﾞｰﾀNo.1出力"
        '
        'txtItem06
        '
        Me.txtItem06.BackColor = System.Drawing.Color.Silver
        Me.txtItem06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem06.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem06.Location = New System.Drawing.Point(256, 180)
        Me.txtItem06.MaxLength = 64
        Me.txtItem06.Name = "txtItem06"
        Me.txtItem06.ReadOnly = True
        Me.txtItem06.Size = New System.Drawing.Size(105, 28)
        Me.txtItem06.TabIndex = 50
        Me.txtItem06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem05
        '
        Me.lblItem05.AutoSize = True
        Me.lblItem05.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem05.ForeColor = System.Drawing.Color.Green
        Me.lblItem05.Location = New System.Drawing.Point(10, 146)
        Me.lblItem05.Name = "lblItem05"
        Me.lblItem05.Size = New System.Drawing.Size(240, 24)
        Me.lblItem05.TabIndex = 49
        Me.lblItem05.Text = "ｲﾝﾊﾞｰﾀNo.1稼働時間"
        '
        'txtItem05
        '
        Me.txtItem05.BackColor = System.Drawing.Color.Silver
        Me.txtItem05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem05.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem05.Location = New System.Drawing.Point(256, 146)
        Me.txtItem05.MaxLength = 64
        Me.txtItem05.Name = "txtItem05"
        Me.txtItem05.ReadOnly = True
        Me.txtItem05.Size = New System.Drawing.Size(105, 28)
        Me.txtItem05.TabIndex = 48
        Me.txtItem05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem04
        '
        Me.lblItem04.AutoSize = True
        Me.lblItem04.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem04.ForeColor = System.Drawing.Color.Green
        Me.lblItem04.Location = New System.Drawing.Point(10, 112)
        Me.lblItem04.Name = "lblItem04"
        Me.lblItem04.Size = New System.Drawing.Size(199, 24)
        Me.lblItem04.TabIndex = 47
        Me.lblItem04.Text = "計測データNo.４"
        '
        'txtItem04
        '
        Me.txtItem04.BackColor = System.Drawing.Color.Silver
        Me.txtItem04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem04.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem04.Location = New System.Drawing.Point(256, 112)
        Me.txtItem04.MaxLength = 64
        Me.txtItem04.Name = "txtItem04"
        Me.txtItem04.ReadOnly = True
        Me.txtItem04.Size = New System.Drawing.Size(105, 28)
        Me.txtItem04.TabIndex = 46
        Me.txtItem04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem03
        '
        Me.lblItem03.AutoSize = True
        Me.lblItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03.ForeColor = System.Drawing.Color.Green
        Me.lblItem03.Location = New System.Drawing.Point(10, 78)
        Me.lblItem03.Name = "lblItem03"
        Me.lblItem03.Size = New System.Drawing.Size(199, 24)
        Me.lblItem03.TabIndex = 45
        Me.lblItem03.Text = "計測データNo.３"
        '
        'txtItem03
        '
        Me.txtItem03.BackColor = System.Drawing.Color.Silver
        Me.txtItem03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem03.Location = New System.Drawing.Point(256, 78)
        Me.txtItem03.MaxLength = 64
        Me.txtItem03.Name = "txtItem03"
        Me.txtItem03.ReadOnly = True
        Me.txtItem03.Size = New System.Drawing.Size(105, 28)
        Me.txtItem03.TabIndex = 44
        Me.txtItem03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem02
        '
        Me.lblItem02.AutoSize = True
        Me.lblItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem02.ForeColor = System.Drawing.Color.Green
        Me.lblItem02.Location = New System.Drawing.Point(10, 44)
        Me.lblItem02.Name = "lblItem02"
        Me.lblItem02.Size = New System.Drawing.Size(199, 24)
        Me.lblItem02.TabIndex = 43
        Me.lblItem02.Text = "計測データNo.２"
        '
        'txtItem02
        '
        Me.txtItem02.BackColor = System.Drawing.Color.Silver
        Me.txtItem02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem02.Location = New System.Drawing.Point(256, 44)
        Me.txtItem02.MaxLength = 64
        Me.txtItem02.Name = "txtItem02"
        Me.txtItem02.ReadOnly = True
        Me.txtItem02.Size = New System.Drawing.Size(105, 28)
        Me.txtItem02.TabIndex = 42
        Me.txtItem02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01.ForeColor = System.Drawing.Color.Green
        Me.lblItem01.Location = New System.Drawing.Point(10, 10)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(199, 24)
        Me.lblItem01.TabIndex = 41
        Me.lblItem01.Text = "計測データNo.１"
        '
        'txtItem01
        '
        Me.txtItem01.BackColor = System.Drawing.Color.Silver
        Me.txtItem01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem01.Location = New System.Drawing.Point(256, 10)
        Me.txtItem01.MaxLength = 64
        Me.txtItem01.Name = "txtItem01"
        Me.txtItem01.ReadOnly = True
        Me.txtItem01.Size = New System.Drawing.Size(105, 28)
        Me.txtItem01.TabIndex = 40
        Me.txtItem01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblStatus07)
        Me.Panel2.Controls.Add(Me.lblStatus06)
        Me.Panel2.Controls.Add(Me.lblStatus05)
        Me.Panel2.Controls.Add(Me.lblStatus04)
        Me.Panel2.Controls.Add(Me.lblStatus03)
        Me.Panel2.Controls.Add(Me.lblStatus02)
        Me.Panel2.Controls.Add(Me.lblStatus01)
        Me.Panel2.Location = New System.Drawing.Point(9, 243)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(356, 134)
        Me.Panel2.TabIndex = 61
        '
        'lblStatus07
        '
        Me.lblStatus07.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus07.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus07.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus07.Location = New System.Drawing.Point(180, 86)
        Me.lblStatus07.Name = "lblStatus07"
        Me.lblStatus07.Size = New System.Drawing.Size(165, 35)
        Me.lblStatus07.TabIndex = 69
        Me.lblStatus07.Text = "No.2ポンプ運転中"
        Me.lblStatus07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus06
        '
        Me.lblStatus06.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStatus06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus06.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus06.Location = New System.Drawing.Point(12, 86)
        Me.lblStatus06.Name = "lblStatus06"
        Me.lblStatus06.Size = New System.Drawing.Size(165, 35)
        Me.lblStatus06.TabIndex = 68
        Me.lblStatus06.Text = "No.1ポンプ運転中"
        Me.lblStatus06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus05
        '
        Me.lblStatus05.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus05.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus05.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus05.Location = New System.Drawing.Point(12, 49)
        Me.lblStatus05.Name = "lblStatus05"
        Me.lblStatus05.Size = New System.Drawing.Size(333, 35)
        Me.lblStatus05.TabIndex = 65
        Me.lblStatus05.Text = "ｲﾝﾊﾞｰﾀNo.1異常"
        Me.lblStatus05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus04
        '
        Me.lblStatus04.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus04.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus04.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus04.Location = New System.Drawing.Point(180, 30)
        Me.lblStatus04.Name = "lblStatus04"
        Me.lblStatus04.Size = New System.Drawing.Size(165, 17)
        Me.lblStatus04.TabIndex = 64
        Me.lblStatus04.Text = "No.4計測ｾﾝｻ異常"
        Me.lblStatus04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus03
        '
        Me.lblStatus03.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus03.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus03.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus03.Location = New System.Drawing.Point(12, 30)
        Me.lblStatus03.Name = "lblStatus03"
        Me.lblStatus03.Size = New System.Drawing.Size(165, 17)
        Me.lblStatus03.TabIndex = 63
        Me.lblStatus03.Text = "No.3計測ｾﾝｻ異常"
        Me.lblStatus03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus02
        '
        Me.lblStatus02.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus02.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus02.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus02.Location = New System.Drawing.Point(180, 12)
        Me.lblStatus02.Name = "lblStatus02"
        Me.lblStatus02.Size = New System.Drawing.Size(165, 17)
        Me.lblStatus02.TabIndex = 62
        Me.lblStatus02.Text = "No.2計測ｾﾝｻ異常"
        Me.lblStatus02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus01
        '
        Me.lblStatus01.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStatus01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus01.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus01.ForeColor = System.Drawing.Color.Silver
        Me.lblStatus01.Location = New System.Drawing.Point(12, 12)
        Me.lblStatus01.Name = "lblStatus01"
        Me.lblStatus01.Size = New System.Drawing.Size(165, 17)
        Me.lblStatus01.TabIndex = 61
        Me.lblStatus01.Text = "No.1計測ｾﾝｻ異常"
        Me.lblStatus01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.lblItem12)
        Me.Panel3.Controls.Add(Me.txtItem12)
        Me.Panel3.Controls.Add(Me.lblItem11)
        Me.Panel3.Controls.Add(Me.txtItem11)
        Me.Panel3.Controls.Add(Me.lblItem10)
        Me.Panel3.Controls.Add(Me.txtItem10)
        Me.Panel3.Controls.Add(Me.lblItem09)
        Me.Panel3.Controls.Add(Me.txtItem09)
        Me.Panel3.Controls.Add(Me.lblItem08)
        Me.Panel3.Controls.Add(Me.txtItem08)
        Me.Panel3.Controls.Add(Me.lblItem07)
        Me.Panel3.Controls.Add(Me.ｔｘｔItem07)
        Me.Panel3.Location = New System.Drawing.Point(387, 60)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(377, 392)
        Me.Panel3.TabIndex = 30
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblStatus14)
        Me.Panel4.Controls.Add(Me.lblStatus13)
        Me.Panel4.Controls.Add(Me.lblStatus12)
        Me.Panel4.Controls.Add(Me.lblStatus11)
        Me.Panel4.Controls.Add(Me.lblStatus10)
        Me.Panel4.Controls.Add(Me.lblStatus09)
        Me.Panel4.Controls.Add(Me.lblStatus08)
        Me.Panel4.Location = New System.Drawing.Point(9, 243)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(356, 135)
        Me.Panel4.TabIndex = 61
        '
        'lblStatus14
        '
        Me.lblStatus14.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus14.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus14.Location = New System.Drawing.Point(180, 86)
        Me.lblStatus14.Name = "lblStatus14"
        Me.lblStatus14.Size = New System.Drawing.Size(165, 35)
        Me.lblStatus14.TabIndex = 69
        Me.lblStatus14.Text = "No.4ポンプ運転中"
        Me.lblStatus14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus13
        '
        Me.lblStatus13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStatus13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus13.Location = New System.Drawing.Point(12, 86)
        Me.lblStatus13.Name = "lblStatus13"
        Me.lblStatus13.Size = New System.Drawing.Size(165, 35)
        Me.lblStatus13.TabIndex = 68
        Me.lblStatus13.Text = "No.3ポンプ運転中"
        Me.lblStatus13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus12
        '
        Me.lblStatus12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus12.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus12.Location = New System.Drawing.Point(12, 49)
        Me.lblStatus12.Name = "lblStatus12"
        Me.lblStatus12.Size = New System.Drawing.Size(333, 35)
        Me.lblStatus12.TabIndex = 65
        Me.lblStatus12.Text = "ｲﾝﾊﾞｰﾀNo.2異常"
        Me.lblStatus12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus11
        '
        Me.lblStatus11.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus11.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus11.Location = New System.Drawing.Point(180, 30)
        Me.lblStatus11.Name = "lblStatus11"
        Me.lblStatus11.Size = New System.Drawing.Size(165, 17)
        Me.lblStatus11.TabIndex = 64
        Me.lblStatus11.Text = "No.8計測ｾﾝｻ異常"
        Me.lblStatus11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus10
        '
        Me.lblStatus10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus10.ForeColor = System.Drawing.Color.Silver
        Me.lblStatus10.Location = New System.Drawing.Point(12, 30)
        Me.lblStatus10.Name = "lblStatus10"
        Me.lblStatus10.Size = New System.Drawing.Size(165, 17)
        Me.lblStatus10.TabIndex = 63
        Me.lblStatus10.Text = "No.7計測ｾﾝｻ異常"
        Me.lblStatus10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus09
        '
        Me.lblStatus09.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus09.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus09.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus09.Location = New System.Drawing.Point(180, 12)
        Me.lblStatus09.Name = "lblStatus09"
        Me.lblStatus09.Size = New System.Drawing.Size(165, 17)
        Me.lblStatus09.TabIndex = 62
        Me.lblStatus09.Text = "No.6計測ｾﾝｻ異常"
        Me.lblStatus09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus08
        '
        Me.lblStatus08.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStatus08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus08.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus08.ForeColor = System.Drawing.Color.Silver
        Me.lblStatus08.Location = New System.Drawing.Point(12, 12)
        Me.lblStatus08.Name = "lblStatus08"
        Me.lblStatus08.Size = New System.Drawing.Size(165, 17)
        Me.lblStatus08.TabIndex = 61
        Me.lblStatus08.Text = "No.5計測ｾﾝｻ異常"
        Me.lblStatus08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem12
        '
        Me.lblItem12.AutoSize = True
        Me.lblItem12.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem12.ForeColor = System.Drawing.Color.Green
        Me.lblItem12.Location = New System.Drawing.Point(10, 180)
        Me.lblItem12.Name = "lblItem12"
        Me.lblItem12.Size = New System.Drawing.Size(190, 24)
        Me.lblItem12.TabIndex = 51
        Me.lblItem12.Text = "ｲﾝﾊﾞｰﾀNo.2出力"
        '
        'txtItem12
        '
        Me.txtItem12.BackColor = System.Drawing.Color.Silver
        Me.txtItem12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem12.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem12.Location = New System.Drawing.Point(256, 180)
        Me.txtItem12.MaxLength = 64
        Me.txtItem12.Name = "txtItem12"
        Me.txtItem12.ReadOnly = True
        Me.txtItem12.Size = New System.Drawing.Size(105, 28)
        Me.txtItem12.TabIndex = 50
        Me.txtItem12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem11
        '
        Me.lblItem11.AutoSize = True
        Me.lblItem11.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem11.ForeColor = System.Drawing.Color.Green
        Me.lblItem11.Location = New System.Drawing.Point(10, 146)
        Me.lblItem11.Name = "lblItem11"
        Me.lblItem11.Size = New System.Drawing.Size(240, 24)
        Me.lblItem11.TabIndex = 49
        Me.lblItem11.Text = "ｲﾝﾊﾞｰﾀNo.2稼働時間"
        '
        'txtItem11
        '
        Me.txtItem11.BackColor = System.Drawing.Color.Silver
        Me.txtItem11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem11.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem11.Location = New System.Drawing.Point(256, 146)
        Me.txtItem11.MaxLength = 64
        Me.txtItem11.Name = "txtItem11"
        Me.txtItem11.ReadOnly = True
        Me.txtItem11.Size = New System.Drawing.Size(105, 28)
        Me.txtItem11.TabIndex = 48
        Me.txtItem11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem10
        '
        Me.lblItem10.AutoSize = True
        Me.lblItem10.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem10.ForeColor = System.Drawing.Color.Green
        Me.lblItem10.Location = New System.Drawing.Point(10, 112)
        Me.lblItem10.Name = "lblItem10"
        Me.lblItem10.Size = New System.Drawing.Size(199, 24)
        Me.lblItem10.TabIndex = 47
        Me.lblItem10.Text = "計測データNo.８"
        '
        'txtItem10
        '
        Me.txtItem10.BackColor = System.Drawing.Color.Silver
        Me.txtItem10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem10.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem10.Location = New System.Drawing.Point(256, 112)
        Me.txtItem10.MaxLength = 64
        Me.txtItem10.Name = "txtItem10"
        Me.txtItem10.ReadOnly = True
        Me.txtItem10.Size = New System.Drawing.Size(105, 28)
        Me.txtItem10.TabIndex = 46
        Me.txtItem10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem09
        '
        Me.lblItem09.AutoSize = True
        Me.lblItem09.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem09.ForeColor = System.Drawing.Color.Green
        Me.lblItem09.Location = New System.Drawing.Point(10, 78)
        Me.lblItem09.Name = "lblItem09"
        Me.lblItem09.Size = New System.Drawing.Size(199, 24)
        Me.lblItem09.TabIndex = 45
        Me.lblItem09.Text = "計測データNo.７"
        '
        'txtItem09
        '
        Me.txtItem09.BackColor = System.Drawing.Color.Silver
        Me.txtItem09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem09.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem09.Location = New System.Drawing.Point(256, 78)
        Me.txtItem09.MaxLength = 64
        Me.txtItem09.Name = "txtItem09"
        Me.txtItem09.ReadOnly = True
        Me.txtItem09.Size = New System.Drawing.Size(105, 28)
        Me.txtItem09.TabIndex = 44
        Me.txtItem09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem08
        '
        Me.lblItem08.AutoSize = True
        Me.lblItem08.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem08.ForeColor = System.Drawing.Color.Green
        Me.lblItem08.Location = New System.Drawing.Point(10, 44)
        Me.lblItem08.Name = "lblItem08"
        Me.lblItem08.Size = New System.Drawing.Size(199, 24)
        Me.lblItem08.TabIndex = 43
        Me.lblItem08.Text = "計測データNo.６"
        '
        'txtItem08
        '
        Me.txtItem08.BackColor = System.Drawing.Color.Silver
        Me.txtItem08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem08.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem08.Location = New System.Drawing.Point(256, 44)
        Me.txtItem08.MaxLength = 64
        Me.txtItem08.Name = "txtItem08"
        Me.txtItem08.ReadOnly = True
        Me.txtItem08.Size = New System.Drawing.Size(105, 28)
        Me.txtItem08.TabIndex = 42
        Me.txtItem08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem07
        '
        Me.lblItem07.AutoSize = True
        Me.lblItem07.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem07.ForeColor = System.Drawing.Color.Green
        Me.lblItem07.Location = New System.Drawing.Point(10, 10)
        Me.lblItem07.Name = "lblItem07"
        Me.lblItem07.Size = New System.Drawing.Size(199, 24)
        Me.lblItem07.TabIndex = 41
        Me.lblItem07.Text = "計測データNo.５"
        '
        'ｔｘｔItem07
        '
        Me.ｔｘｔItem07.BackColor = System.Drawing.Color.Silver
        Me.ｔｘｔItem07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ｔｘｔItem07.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ｔｘｔItem07.Location = New System.Drawing.Point(256, 10)
        Me.ｔｘｔItem07.MaxLength = 64
        Me.ｔｘｔItem07.Name = "ｔｘｔItem07"
        Me.ｔｘｔItem07.ReadOnly = True
        Me.ｔｘｔItem07.Size = New System.Drawing.Size(105, 28)
        Me.ｔｘｔItem07.TabIndex = 40
        Me.ｔｘｔItem07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStatus15
        '
        Me.lblStatus15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus15.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus15.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus15.Location = New System.Drawing.Point(7, 455)
        Me.lblStatus15.Name = "lblStatus15"
        Me.lblStatus15.Size = New System.Drawing.Size(165, 35)
        Me.lblStatus15.TabIndex = 67
        Me.lblStatus15.Text = "EcoKeeper演算異常"
        Me.lblStatus15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus16
        '
        Me.lblStatus16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStatus16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus16.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus16.ForeColor = System.Drawing.Color.Silver
        Me.lblStatus16.Location = New System.Drawing.Point(178, 455)
        Me.lblStatus16.Name = "lblStatus16"
        Me.lblStatus16.Size = New System.Drawing.Size(206, 35)
        Me.lblStatus16.TabIndex = 68
        Me.lblStatus16.Text = "バックアップ電池異常"
        Me.lblStatus16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmTrendData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(771, 503)
        Me.Controls.Add(Me.lblStatus16)
        Me.Controls.Add(Me.lblStatus15)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.CmdExit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTrendData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "現在値一覧"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblItem06 As System.Windows.Forms.Label
    Friend WithEvents txtItem06 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem05 As System.Windows.Forms.Label
    Friend WithEvents txtItem05 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem04 As System.Windows.Forms.Label
    Friend WithEvents txtItem04 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem03 As System.Windows.Forms.Label
    Friend WithEvents txtItem03 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem02 As System.Windows.Forms.Label
    Friend WithEvents txtItem02 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem01 As System.Windows.Forms.Label
    Friend WithEvents txtItem01 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblStatus07 As System.Windows.Forms.Label
    Friend WithEvents lblStatus06 As System.Windows.Forms.Label
    Friend WithEvents lblStatus05 As System.Windows.Forms.Label
    Friend WithEvents lblStatus04 As System.Windows.Forms.Label
    Friend WithEvents lblStatus03 As System.Windows.Forms.Label
    Friend WithEvents lblStatus02 As System.Windows.Forms.Label
    Friend WithEvents lblStatus01 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblStatus14 As System.Windows.Forms.Label
    Friend WithEvents lblStatus13 As System.Windows.Forms.Label
    Friend WithEvents lblStatus12 As System.Windows.Forms.Label
    Friend WithEvents lblStatus11 As System.Windows.Forms.Label
    Friend WithEvents lblStatus10 As System.Windows.Forms.Label
    Friend WithEvents lblStatus09 As System.Windows.Forms.Label
    Friend WithEvents lblStatus08 As System.Windows.Forms.Label
    Friend WithEvents lblItem12 As System.Windows.Forms.Label
    Friend WithEvents txtItem12 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem11 As System.Windows.Forms.Label
    Friend WithEvents txtItem11 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem10 As System.Windows.Forms.Label
    Friend WithEvents txtItem10 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem09 As System.Windows.Forms.Label
    Friend WithEvents txtItem09 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem08 As System.Windows.Forms.Label
    Friend WithEvents txtItem08 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem07 As System.Windows.Forms.Label
    Friend WithEvents ｔｘｔItem07 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus15 As System.Windows.Forms.Label
    Friend WithEvents lblStatus16 As System.Windows.Forms.Label
End Class
