<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBaseParameterSet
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
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.CmdSubmit = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtItem03 = New System.Windows.Forms.TextBox()
        Me.lblItem03 = New System.Windows.Forms.Label()
        Me.txtItem02 = New System.Windows.Forms.TextBox()
        Me.txtItem01 = New System.Windows.Forms.TextBox()
        Me.lblItem02 = New System.Windows.Forms.Label()
        Me.lblItem01 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbOnlineMode = New System.Windows.Forms.ComboBox()
        Me.lblItem04 = New System.Windows.Forms.Label()
        Me.Panel0 = New System.Windows.Forms.Panel()
        Me.lblItem10 = New System.Windows.Forms.Label()
        Me.txtBaseItem06 = New System.Windows.Forms.TextBox()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.txtBaseItem04 = New System.Windows.Forms.TextBox()
        Me.lblItem08 = New System.Windows.Forms.Label()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.txtBaseItem05 = New System.Windows.Forms.TextBox()
        Me.txtBaseItem03 = New System.Windows.Forms.TextBox()
        Me.txtBaseItem02 = New System.Windows.Forms.TextBox()
        Me.txtBaseItem01 = New System.Windows.Forms.TextBox()
        Me.lblItem09 = New System.Windows.Forms.Label()
        Me.lblItem07 = New System.Windows.Forms.Label()
        Me.lblItem06 = New System.Windows.Forms.Label()
        Me.lblItem05 = New System.Windows.Forms.Label()
        Me.lblItem11 = New System.Windows.Forms.Label()
        Me.lblItem12 = New System.Windows.Forms.Label()
        Me.lblItem13 = New System.Windows.Forms.Label()
        Me.cmbWindowMode = New System.Windows.Forms.ComboBox()
        Me.cmbCopyMode = New System.Windows.Forms.ComboBox()
        Me.cmbLogCSVOUT = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel0.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.Color.Navy
        Me.CmdExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CmdExit.Location = New System.Drawing.Point(15, 531)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(117, 42)
        Me.CmdExit.TabIndex = 14
        Me.CmdExit.Text = "戻る"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'CmdSubmit
        '
        Me.CmdSubmit.BackColor = System.Drawing.Color.Red
        Me.CmdSubmit.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSubmit.ForeColor = System.Drawing.Color.White
        Me.CmdSubmit.Location = New System.Drawing.Point(385, 531)
        Me.CmdSubmit.Name = "CmdSubmit"
        Me.CmdSubmit.Size = New System.Drawing.Size(117, 42)
        Me.CmdSubmit.TabIndex = 13
        Me.CmdSubmit.Text = "登録"
        Me.CmdSubmit.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(16, 7)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(486, 34)
        Me.lblTitle.TabIndex = 64
        Me.lblTitle.Text = "基本設定"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.txtItem03)
        Me.Panel1.Controls.Add(Me.lblItem03)
        Me.Panel1.Controls.Add(Me.txtItem02)
        Me.Panel1.Controls.Add(Me.txtItem01)
        Me.Panel1.Controls.Add(Me.lblItem02)
        Me.Panel1.Controls.Add(Me.lblItem01)
        Me.Panel1.Location = New System.Drawing.Point(12, 261)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(492, 109)
        Me.Panel1.TabIndex = 32
        '
        'txtItem03
        '
        Me.txtItem03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem03.Location = New System.Drawing.Point(316, 72)
        Me.txtItem03.MaxLength = 64
        Me.txtItem03.Name = "txtItem03"
        Me.txtItem03.Size = New System.Drawing.Size(94, 28)
        Me.txtItem03.TabIndex = 8
        Me.txtItem03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem03
        '
        Me.lblItem03.AutoSize = True
        Me.lblItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem03.Location = New System.Drawing.Point(9, 76)
        Me.lblItem03.Name = "lblItem03"
        Me.lblItem03.Size = New System.Drawing.Size(187, 24)
        Me.lblItem03.TabIndex = 69
        Me.lblItem03.Text = "電力(kw)基準線"
        '
        'txtItem02
        '
        Me.txtItem02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem02.Location = New System.Drawing.Point(316, 40)
        Me.txtItem02.MaxLength = 64
        Me.txtItem02.Name = "txtItem02"
        Me.txtItem02.Size = New System.Drawing.Size(94, 28)
        Me.txtItem02.TabIndex = 7
        Me.txtItem02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItem01
        '
        Me.txtItem01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItem01.Location = New System.Drawing.Point(316, 8)
        Me.txtItem01.MaxLength = 64
        Me.txtItem01.Name = "txtItem01"
        Me.txtItem01.Size = New System.Drawing.Size(94, 28)
        Me.txtItem01.TabIndex = 6
        Me.txtItem01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem02
        '
        Me.lblItem02.AutoSize = True
        Me.lblItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem02.Location = New System.Drawing.Point(9, 44)
        Me.lblItem02.Name = "lblItem02"
        Me.lblItem02.Size = New System.Drawing.Size(305, 24)
        Me.lblItem02.TabIndex = 66
        Me.lblItem02.Text = "CO2換算係数(kg-CO2/kWH)"
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem01.Location = New System.Drawing.Point(9, 12)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(60, 24)
        Me.lblItem01.TabIndex = 65
        Me.lblItem01.Text = "電圧"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.cmbLogCSVOUT)
        Me.Panel2.Controls.Add(Me.cmbCopyMode)
        Me.Panel2.Controls.Add(Me.cmbWindowMode)
        Me.Panel2.Controls.Add(Me.lblItem13)
        Me.Panel2.Controls.Add(Me.lblItem12)
        Me.Panel2.Controls.Add(Me.lblItem11)
        Me.Panel2.Controls.Add(Me.cmbOnlineMode)
        Me.Panel2.Controls.Add(Me.lblItem04)
        Me.Panel2.Location = New System.Drawing.Point(12, 371)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(492, 158)
        Me.Panel2.TabIndex = 33
        '
        'cmbOnlineMode
        '
        Me.cmbOnlineMode.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbOnlineMode.FormattingEnabled = True
        Me.cmbOnlineMode.Location = New System.Drawing.Point(316, 15)
        Me.cmbOnlineMode.Name = "cmbOnlineMode"
        Me.cmbOnlineMode.Size = New System.Drawing.Size(163, 29)
        Me.cmbOnlineMode.TabIndex = 9
        '
        'lblItem04
        '
        Me.lblItem04.AutoSize = True
        Me.lblItem04.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem04.Location = New System.Drawing.Point(9, 18)
        Me.lblItem04.Name = "lblItem04"
        Me.lblItem04.Size = New System.Drawing.Size(260, 24)
        Me.lblItem04.TabIndex = 65
        Me.lblItem04.Text = "自動オンラインモード"
        '
        'Panel0
        '
        Me.Panel0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel0.Controls.Add(Me.lblItem10)
        Me.Panel0.Controls.Add(Me.txtBaseItem06)
        Me.Panel0.Controls.Add(Me.lbl02)
        Me.Panel0.Controls.Add(Me.txtBaseItem04)
        Me.Panel0.Controls.Add(Me.lblItem08)
        Me.Panel0.Controls.Add(Me.lbl03)
        Me.Panel0.Controls.Add(Me.lbl01)
        Me.Panel0.Controls.Add(Me.txtBaseItem05)
        Me.Panel0.Controls.Add(Me.txtBaseItem03)
        Me.Panel0.Controls.Add(Me.txtBaseItem02)
        Me.Panel0.Controls.Add(Me.txtBaseItem01)
        Me.Panel0.Controls.Add(Me.lblItem09)
        Me.Panel0.Controls.Add(Me.lblItem07)
        Me.Panel0.Controls.Add(Me.lblItem06)
        Me.Panel0.Controls.Add(Me.lblItem05)
        Me.Panel0.Location = New System.Drawing.Point(12, 45)
        Me.Panel0.Name = "Panel0"
        Me.Panel0.Size = New System.Drawing.Size(491, 215)
        Me.Panel0.TabIndex = 31
        '
        'lblItem10
        '
        Me.lblItem10.AutoSize = True
        Me.lblItem10.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem10.Location = New System.Drawing.Point(9, 178)
        Me.lblItem10.Name = "lblItem10"
        Me.lblItem10.Size = New System.Drawing.Size(110, 24)
        Me.lblItem10.TabIndex = 80
        Me.lblItem10.Text = "通貨単位"
        '
        'txtBaseItem06
        '
        Me.txtBaseItem06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBaseItem06.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBaseItem06.Location = New System.Drawing.Point(316, 174)
        Me.txtBaseItem06.MaxLength = 64
        Me.txtBaseItem06.Name = "txtBaseItem06"
        Me.txtBaseItem06.Size = New System.Drawing.Size(94, 28)
        Me.txtBaseItem06.TabIndex = 5
        Me.txtBaseItem06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(413, 114)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(36, 24)
        Me.lbl02.TabIndex = 78
        Me.lbl02.Text = "kW"
        '
        'txtBaseItem04
        '
        Me.txtBaseItem04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBaseItem04.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBaseItem04.Location = New System.Drawing.Point(316, 110)
        Me.txtBaseItem04.MaxLength = 64
        Me.txtBaseItem04.Name = "txtBaseItem04"
        Me.txtBaseItem04.Size = New System.Drawing.Size(94, 28)
        Me.txtBaseItem04.TabIndex = 3
        Me.txtBaseItem04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItem08
        '
        Me.lblItem08.AutoSize = True
        Me.lblItem08.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem08.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem08.Location = New System.Drawing.Point(9, 114)
        Me.lblItem08.Name = "lblItem08"
        Me.lblItem08.Size = New System.Drawing.Size(249, 24)
        Me.lblItem08.TabIndex = 76
        Me.lblItem08.Text = "従来運転瞬間電力(2)"
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl03.Location = New System.Drawing.Point(411, 146)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(75, 24)
        Me.lbl03.TabIndex = 75
        Me.lbl03.Text = "/1kWH"
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(413, 82)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(36, 24)
        Me.lbl01.TabIndex = 74
        Me.lbl01.Text = "kW"
        '
        'txtBaseItem05
        '
        Me.txtBaseItem05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBaseItem05.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBaseItem05.Location = New System.Drawing.Point(316, 142)
        Me.txtBaseItem05.MaxLength = 64
        Me.txtBaseItem05.Name = "txtBaseItem05"
        Me.txtBaseItem05.Size = New System.Drawing.Size(94, 28)
        Me.txtBaseItem05.TabIndex = 4
        Me.txtBaseItem05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBaseItem03
        '
        Me.txtBaseItem03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBaseItem03.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBaseItem03.Location = New System.Drawing.Point(316, 78)
        Me.txtBaseItem03.MaxLength = 64
        Me.txtBaseItem03.Name = "txtBaseItem03"
        Me.txtBaseItem03.Size = New System.Drawing.Size(94, 28)
        Me.txtBaseItem03.TabIndex = 2
        Me.txtBaseItem03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBaseItem02
        '
        Me.txtBaseItem02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBaseItem02.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBaseItem02.Location = New System.Drawing.Point(123, 46)
        Me.txtBaseItem02.MaxLength = 20
        Me.txtBaseItem02.Name = "txtBaseItem02"
        Me.txtBaseItem02.Size = New System.Drawing.Size(331, 28)
        Me.txtBaseItem02.TabIndex = 1
        Me.txtBaseItem02.Text = "９９９９９９９９９９９９９９"
        '
        'txtBaseItem01
        '
        Me.txtBaseItem01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBaseItem01.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBaseItem01.Location = New System.Drawing.Point(123, 14)
        Me.txtBaseItem01.MaxLength = 20
        Me.txtBaseItem01.Name = "txtBaseItem01"
        Me.txtBaseItem01.Size = New System.Drawing.Size(331, 28)
        Me.txtBaseItem01.TabIndex = 0
        Me.txtBaseItem01.Text = "９９９９９９９９９９９９９９"
        '
        'lblItem09
        '
        Me.lblItem09.AutoSize = True
        Me.lblItem09.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem09.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem09.Location = New System.Drawing.Point(9, 146)
        Me.lblItem09.Name = "lblItem09"
        Me.lblItem09.Size = New System.Drawing.Size(160, 24)
        Me.lblItem09.TabIndex = 69
        Me.lblItem09.Text = "電気料金単価"
        '
        'lblItem07
        '
        Me.lblItem07.AutoSize = True
        Me.lblItem07.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem07.Location = New System.Drawing.Point(9, 82)
        Me.lblItem07.Name = "lblItem07"
        Me.lblItem07.Size = New System.Drawing.Size(249, 24)
        Me.lblItem07.TabIndex = 68
        Me.lblItem07.Text = "従来運転瞬間電力(1)"
        '
        'lblItem06
        '
        Me.lblItem06.AutoSize = True
        Me.lblItem06.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem06.Location = New System.Drawing.Point(9, 50)
        Me.lblItem06.Name = "lblItem06"
        Me.lblItem06.Size = New System.Drawing.Size(85, 24)
        Me.lblItem06.TabIndex = 67
        Me.lblItem06.Text = "設備名"
        '
        'lblItem05
        '
        Me.lblItem05.AutoSize = True
        Me.lblItem05.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem05.Location = New System.Drawing.Point(9, 18)
        Me.lblItem05.Name = "lblItem05"
        Me.lblItem05.Size = New System.Drawing.Size(85, 24)
        Me.lblItem05.TabIndex = 66
        Me.lblItem05.Text = "顧客名"
        '
        'lblItem11
        '
        Me.lblItem11.AutoSize = True
        Me.lblItem11.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem11.Location = New System.Drawing.Point(9, 50)
        Me.lblItem11.Name = "lblItem11"
        Me.lblItem11.Size = New System.Drawing.Size(238, 24)
        Me.lblItem11.TabIndex = 66
        Me.lblItem11.Text = "起動時Windowモード"
        '
        'lblItem12
        '
        Me.lblItem12.AutoSize = True
        Me.lblItem12.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem12.Location = New System.Drawing.Point(9, 82)
        Me.lblItem12.Name = "lblItem12"
        Me.lblItem12.Size = New System.Drawing.Size(260, 24)
        Me.lblItem12.TabIndex = 67
        Me.lblItem12.Text = "画面ハードコピー動作"
        '
        'lblItem13
        '
        Me.lblItem13.AutoSize = True
        Me.lblItem13.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItem13.Location = New System.Drawing.Point(9, 114)
        Me.lblItem13.Name = "lblItem13"
        Me.lblItem13.Size = New System.Drawing.Size(260, 24)
        Me.lblItem13.TabIndex = 68
        Me.lblItem13.Text = "トレンド値１分毎ログ"
        '
        'cmbWindowMode
        '
        Me.cmbWindowMode.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbWindowMode.FormattingEnabled = True
        Me.cmbWindowMode.Location = New System.Drawing.Point(316, 47)
        Me.cmbWindowMode.Name = "cmbWindowMode"
        Me.cmbWindowMode.Size = New System.Drawing.Size(163, 29)
        Me.cmbWindowMode.TabIndex = 10
        '
        'cmbCopyMode
        '
        Me.cmbCopyMode.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbCopyMode.FormattingEnabled = True
        Me.cmbCopyMode.Location = New System.Drawing.Point(316, 79)
        Me.cmbCopyMode.Name = "cmbCopyMode"
        Me.cmbCopyMode.Size = New System.Drawing.Size(163, 29)
        Me.cmbCopyMode.TabIndex = 11
        '
        'cmbLogCSVOUT
        '
        Me.cmbLogCSVOUT.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbLogCSVOUT.FormattingEnabled = True
        Me.cmbLogCSVOUT.Location = New System.Drawing.Point(316, 111)
        Me.cmbLogCSVOUT.Name = "cmbLogCSVOUT"
        Me.cmbLogCSVOUT.Size = New System.Drawing.Size(163, 29)
        Me.cmbLogCSVOUT.TabIndex = 12
        '
        'FrmBaseParameterSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(516, 572)
        Me.Controls.Add(Me.Panel0)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.CmdSubmit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmBaseParameterSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "基本設定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel0.ResumeLayout(False)
        Me.Panel0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdSubmit As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtItem02 As System.Windows.Forms.TextBox
    Friend WithEvents txtItem01 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem02 As System.Windows.Forms.Label
    Friend WithEvents lblItem01 As System.Windows.Forms.Label
    Friend WithEvents txtItem03 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem03 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbOnlineMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblItem04 As System.Windows.Forms.Label
    Friend WithEvents Panel0 As System.Windows.Forms.Panel
    Friend WithEvents lblItem05 As System.Windows.Forms.Label
    Friend WithEvents lblItem09 As System.Windows.Forms.Label
    Friend WithEvents lblItem07 As System.Windows.Forms.Label
    Friend WithEvents lblItem06 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents txtBaseItem05 As System.Windows.Forms.TextBox
    Friend WithEvents txtBaseItem03 As System.Windows.Forms.TextBox
    Friend WithEvents txtBaseItem02 As System.Windows.Forms.TextBox
    Friend WithEvents txtBaseItem01 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem08 As System.Windows.Forms.Label
    Friend WithEvents txtBaseItem04 As System.Windows.Forms.TextBox
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lblItem10 As System.Windows.Forms.Label
    Friend WithEvents txtBaseItem06 As System.Windows.Forms.TextBox
    Friend WithEvents lblItem13 As System.Windows.Forms.Label
    Friend WithEvents lblItem12 As System.Windows.Forms.Label
    Friend WithEvents lblItem11 As System.Windows.Forms.Label
    Friend WithEvents cmbLogCSVOUT As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCopyMode As System.Windows.Forms.ComboBox
    Friend WithEvents cmbWindowMode As System.Windows.Forms.ComboBox

End Class
