<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGlaphSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリ ーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.lblTItle = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.lblColor8 = New System.Windows.Forms.Label
        Me.lblColor7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.lblColor18 = New System.Windows.Forms.Label
        Me.lblColor17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblColor14 = New System.Windows.Forms.Label
        Me.lblColor16 = New System.Windows.Forms.Label
        Me.lblColor15 = New System.Windows.Forms.Label
        Me.lblColor13 = New System.Windows.Forms.Label
        Me.lblColor12 = New System.Windows.Forms.Label
        Me.lblColor11 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblColor4 = New System.Windows.Forms.Label
        Me.lblColor6 = New System.Windows.Forms.Label
        Me.lblColor5 = New System.Windows.Forms.Label
        Me.lblColor3 = New System.Windows.Forms.Label
        Me.lblColor2 = New System.Windows.Forms.Label
        Me.lblColor1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnExit = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTItle
        '
        Me.lblTItle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTItle.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTItle.Location = New System.Drawing.Point(30, 9)
        Me.lblTItle.Name = "lblTItle"
        Me.lblTItle.Size = New System.Drawing.Size(527, 37)
        Me.lblTItle.TabIndex = 6
        Me.lblTItle.Text = "色設定"
        Me.lblTItle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.lblColor8)
        Me.GroupBox1.Controls.Add(Me.lblColor7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Button18)
        Me.GroupBox1.Controls.Add(Me.Button17)
        Me.GroupBox1.Controls.Add(Me.lblColor18)
        Me.GroupBox1.Controls.Add(Me.lblColor17)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Button16)
        Me.GroupBox1.Controls.Add(Me.Button15)
        Me.GroupBox1.Controls.Add(Me.Button14)
        Me.GroupBox1.Controls.Add(Me.Button11)
        Me.GroupBox1.Controls.Add(Me.Button12)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.lblColor14)
        Me.GroupBox1.Controls.Add(Me.lblColor16)
        Me.GroupBox1.Controls.Add(Me.lblColor15)
        Me.GroupBox1.Controls.Add(Me.lblColor13)
        Me.GroupBox1.Controls.Add(Me.lblColor12)
        Me.GroupBox1.Controls.Add(Me.lblColor11)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblColor4)
        Me.GroupBox1.Controls.Add(Me.lblColor6)
        Me.GroupBox1.Controls.Add(Me.lblColor5)
        Me.GroupBox1.Controls.Add(Me.lblColor3)
        Me.GroupBox1.Controls.Add(Me.lblColor2)
        Me.GroupBox1.Controls.Add(Me.lblColor1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(527, 301)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(189, 204)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(44, 26)
        Me.Button7.TabIndex = 60
        Me.Button7.Text = "設定"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(189, 236)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(44, 26)
        Me.Button8.TabIndex = 59
        Me.Button8.Text = "設定"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'lblColor8
        '
        Me.lblColor8.AutoSize = True
        Me.lblColor8.BackColor = System.Drawing.Color.White
        Me.lblColor8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor8.Location = New System.Drawing.Point(139, 239)
        Me.lblColor8.Name = "lblColor8"
        Me.lblColor8.Size = New System.Drawing.Size(44, 18)
        Me.lblColor8.TabIndex = 58
        Me.lblColor8.Text = "　　"
        '
        'lblColor7
        '
        Me.lblColor7.AutoSize = True
        Me.lblColor7.BackColor = System.Drawing.Color.White
        Me.lblColor7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor7.Location = New System.Drawing.Point(139, 207)
        Me.lblColor7.Name = "lblColor7"
        Me.lblColor7.Size = New System.Drawing.Size(44, 18)
        Me.lblColor7.TabIndex = 57
        Me.lblColor7.Text = "　　"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 16)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "グラフ線基本色"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 207)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "グラフGRID色"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(456, 236)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(44, 26)
        Me.Button18.TabIndex = 54
        Me.Button18.Text = "設定"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(456, 204)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(44, 26)
        Me.Button17.TabIndex = 53
        Me.Button17.Text = "設定"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'lblColor18
        '
        Me.lblColor18.AutoSize = True
        Me.lblColor18.BackColor = System.Drawing.Color.White
        Me.lblColor18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor18.Location = New System.Drawing.Point(406, 239)
        Me.lblColor18.Name = "lblColor18"
        Me.lblColor18.Size = New System.Drawing.Size(44, 18)
        Me.lblColor18.TabIndex = 52
        Me.lblColor18.Text = "　　"
        '
        'lblColor17
        '
        Me.lblColor17.AutoSize = True
        Me.lblColor17.BackColor = System.Drawing.Color.White
        Me.lblColor17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor17.Location = New System.Drawing.Point(406, 207)
        Me.lblColor17.Name = "lblColor17"
        Me.lblColor17.Size = New System.Drawing.Size(44, 18)
        Me.lblColor17.TabIndex = 51
        Me.lblColor17.Text = "　　"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(273, 239)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 16)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "グラフ線色８"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(273, 207)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 16)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "グラフ線色７"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(456, 172)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(44, 26)
        Me.Button16.TabIndex = 48
        Me.Button16.Text = "設定"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(456, 140)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(44, 26)
        Me.Button15.TabIndex = 47
        Me.Button15.Text = "設定"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(456, 108)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(44, 26)
        Me.Button14.TabIndex = 46
        Me.Button14.Text = "設定"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(456, 12)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(44, 26)
        Me.Button11.TabIndex = 45
        Me.Button11.Text = "設定"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(456, 44)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(44, 26)
        Me.Button12.TabIndex = 44
        Me.Button12.Text = "設定"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(456, 76)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(44, 26)
        Me.Button13.TabIndex = 43
        Me.Button13.Text = "設定"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(273, 111)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 16)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "グラフ線色４"
        '
        'lblColor14
        '
        Me.lblColor14.AutoSize = True
        Me.lblColor14.BackColor = System.Drawing.Color.White
        Me.lblColor14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor14.Location = New System.Drawing.Point(406, 111)
        Me.lblColor14.Name = "lblColor14"
        Me.lblColor14.Size = New System.Drawing.Size(44, 18)
        Me.lblColor14.TabIndex = 40
        Me.lblColor14.Text = "　　"
        '
        'lblColor16
        '
        Me.lblColor16.AutoSize = True
        Me.lblColor16.BackColor = System.Drawing.Color.White
        Me.lblColor16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor16.Location = New System.Drawing.Point(406, 175)
        Me.lblColor16.Name = "lblColor16"
        Me.lblColor16.Size = New System.Drawing.Size(44, 18)
        Me.lblColor16.TabIndex = 42
        Me.lblColor16.Text = "　　"
        '
        'lblColor15
        '
        Me.lblColor15.AutoSize = True
        Me.lblColor15.BackColor = System.Drawing.Color.White
        Me.lblColor15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor15.Location = New System.Drawing.Point(406, 143)
        Me.lblColor15.Name = "lblColor15"
        Me.lblColor15.Size = New System.Drawing.Size(44, 18)
        Me.lblColor15.TabIndex = 41
        Me.lblColor15.Text = "　　"
        '
        'lblColor13
        '
        Me.lblColor13.AutoSize = True
        Me.lblColor13.BackColor = System.Drawing.Color.White
        Me.lblColor13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor13.Location = New System.Drawing.Point(406, 79)
        Me.lblColor13.Name = "lblColor13"
        Me.lblColor13.Size = New System.Drawing.Size(44, 18)
        Me.lblColor13.TabIndex = 39
        Me.lblColor13.Text = "　　"
        '
        'lblColor12
        '
        Me.lblColor12.AutoSize = True
        Me.lblColor12.BackColor = System.Drawing.Color.White
        Me.lblColor12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor12.Location = New System.Drawing.Point(406, 47)
        Me.lblColor12.Name = "lblColor12"
        Me.lblColor12.Size = New System.Drawing.Size(44, 18)
        Me.lblColor12.TabIndex = 38
        Me.lblColor12.Text = "　　"
        '
        'lblColor11
        '
        Me.lblColor11.AutoSize = True
        Me.lblColor11.BackColor = System.Drawing.Color.White
        Me.lblColor11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor11.Location = New System.Drawing.Point(406, 15)
        Me.lblColor11.Name = "lblColor11"
        Me.lblColor11.Size = New System.Drawing.Size(44, 18)
        Me.lblColor11.TabIndex = 37
        Me.lblColor11.Text = "　　"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(273, 175)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 16)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "グラフ線色６"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(273, 143)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 16)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "グラフ線色５"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(273, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 16)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "グラフ線色３"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(273, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 16)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "グラフ線色２"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(273, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 16)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "グラフ線色１"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(189, 172)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(44, 26)
        Me.Button6.TabIndex = 30
        Me.Button6.Text = "設定"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(189, 140)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(44, 26)
        Me.Button5.TabIndex = 29
        Me.Button5.Text = "設定"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(189, 108)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(44, 26)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "設定"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(189, 76)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(44, 26)
        Me.Button3.TabIndex = 27
        Me.Button3.Text = "設定"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(189, 44)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(44, 26)
        Me.Button2.TabIndex = 26
        Me.Button2.Text = "設定"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(189, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(44, 26)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "設定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "グラフ面色２"
        '
        'lblColor4
        '
        Me.lblColor4.AutoSize = True
        Me.lblColor4.BackColor = System.Drawing.Color.White
        Me.lblColor4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor4.Location = New System.Drawing.Point(139, 111)
        Me.lblColor4.Name = "lblColor4"
        Me.lblColor4.Size = New System.Drawing.Size(44, 18)
        Me.lblColor4.TabIndex = 22
        Me.lblColor4.Text = "　　"
        '
        'lblColor6
        '
        Me.lblColor6.AutoSize = True
        Me.lblColor6.BackColor = System.Drawing.Color.White
        Me.lblColor6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor6.Location = New System.Drawing.Point(139, 175)
        Me.lblColor6.Name = "lblColor6"
        Me.lblColor6.Size = New System.Drawing.Size(44, 18)
        Me.lblColor6.TabIndex = 24
        Me.lblColor6.Text = "　　"
        '
        'lblColor5
        '
        Me.lblColor5.AutoSize = True
        Me.lblColor5.BackColor = System.Drawing.Color.White
        Me.lblColor5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor5.Location = New System.Drawing.Point(139, 143)
        Me.lblColor5.Name = "lblColor5"
        Me.lblColor5.Size = New System.Drawing.Size(44, 18)
        Me.lblColor5.TabIndex = 23
        Me.lblColor5.Text = "　　"
        '
        'lblColor3
        '
        Me.lblColor3.AutoSize = True
        Me.lblColor3.BackColor = System.Drawing.Color.White
        Me.lblColor3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor3.Location = New System.Drawing.Point(139, 79)
        Me.lblColor3.Name = "lblColor3"
        Me.lblColor3.Size = New System.Drawing.Size(44, 18)
        Me.lblColor3.TabIndex = 21
        Me.lblColor3.Text = "　　"
        '
        'lblColor2
        '
        Me.lblColor2.AutoSize = True
        Me.lblColor2.BackColor = System.Drawing.Color.White
        Me.lblColor2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor2.Location = New System.Drawing.Point(139, 47)
        Me.lblColor2.Name = "lblColor2"
        Me.lblColor2.Size = New System.Drawing.Size(44, 18)
        Me.lblColor2.TabIndex = 20
        Me.lblColor2.Text = "　　"
        '
        'lblColor1
        '
        Me.lblColor1.AutoSize = True
        Me.lblColor1.BackColor = System.Drawing.Color.White
        Me.lblColor1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor1.Location = New System.Drawing.Point(139, 15)
        Me.lblColor1.Name = "lblColor1"
        Me.lblColor1.Size = New System.Drawing.Size(44, 18)
        Me.lblColor1.TabIndex = 19
        Me.lblColor1.Text = "　　"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 16)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "文字色"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "グラフ基準線"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "グラフ面色１"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "グラフ背景色"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "フォーム背景色"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnExit.ForeColor = System.Drawing.Color.White
        Me.BtnExit.Location = New System.Drawing.Point(30, 356)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(103, 40)
        Me.BtnExit.TabIndex = 31
        Me.BtnExit.Text = "戻る"
        Me.BtnExit.UseVisualStyleBackColor = False
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.BackColor = System.Drawing.Color.Red
        Me.ButtonOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonOK.ForeColor = System.Drawing.Color.White
        Me.ButtonOK.Location = New System.Drawing.Point(422, 356)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(135, 40)
        Me.ButtonOK.TabIndex = 32
        Me.ButtonOK.Text = "決定"
        Me.ButtonOK.UseVisualStyleBackColor = False
        '
        'FrmGlaphSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 415)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTItle)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGlaphSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "色設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents lblTItle As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblColor6 As System.Windows.Forms.Label
    Friend WithEvents lblColor5 As System.Windows.Forms.Label
    Friend WithEvents lblColor4 As System.Windows.Forms.Label
    Friend WithEvents lblColor3 As System.Windows.Forms.Label
    Friend WithEvents lblColor2 As System.Windows.Forms.Label
    Friend WithEvents lblColor1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents lblColor18 As System.Windows.Forms.Label
    Friend WithEvents lblColor17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblColor14 As System.Windows.Forms.Label
    Friend WithEvents lblColor16 As System.Windows.Forms.Label
    Friend WithEvents lblColor15 As System.Windows.Forms.Label
    Friend WithEvents lblColor13 As System.Windows.Forms.Label
    Friend WithEvents lblColor12 As System.Windows.Forms.Label
    Friend WithEvents lblColor11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents lblColor8 As System.Windows.Forms.Label
    Friend WithEvents lblColor7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
