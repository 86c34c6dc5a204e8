<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMasChannel
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtChName = New System.Windows.Forms.TextBox
        Me.LstCh = New System.Windows.Forms.ListBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.CmbGroup = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtChNo = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbBunrui = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.BtnInitExit = New System.Windows.Forms.Button
        Me.BtnRegExit = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtBrName = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(268, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 19)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "登録"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtChName
        '
        Me.txtChName.Location = New System.Drawing.Point(106, 31)
        Me.txtChName.Name = "txtChName"
        Me.txtChName.Size = New System.Drawing.Size(157, 19)
        Me.txtChName.TabIndex = 2
        '
        'LstCh
        '
        Me.LstCh.FormattingEnabled = True
        Me.LstCh.ItemHeight = 12
        Me.LstCh.Location = New System.Drawing.Point(12, 83)
        Me.LstCh.Name = "LstCh"
        Me.LstCh.Size = New System.Drawing.Size(329, 196)
        Me.LstCh.TabIndex = 3
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(268, 31)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 19)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "削除"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CmbGroup
        '
        Me.CmbGroup.FormattingEnabled = True
        Me.CmbGroup.Location = New System.Drawing.Point(-37, 3)
        Me.CmbGroup.Name = "CmbGroup"
        Me.CmbGroup.Size = New System.Drawing.Size(10, 20)
        Me.CmbGroup.TabIndex = 5
        Me.CmbGroup.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-112, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "グループ選択"
        Me.Label1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "チャンネル番号"
        '
        'txtChNo
        '
        Me.txtChNo.Location = New System.Drawing.Point(106, 6)
        Me.txtChNo.Name = "txtChNo"
        Me.txtChNo.Size = New System.Drawing.Size(157, 19)
        Me.txtChNo.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "チャンネル名"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(-112, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "分類選択"
        Me.Label5.Visible = False
        '
        'CmbBunrui
        '
        Me.CmbBunrui.FormattingEnabled = True
        Me.CmbBunrui.Location = New System.Drawing.Point(-37, 30)
        Me.CmbBunrui.Name = "CmbBunrui"
        Me.CmbBunrui.Size = New System.Drawing.Size(175, 20)
        Me.CmbBunrui.TabIndex = 12
        Me.CmbBunrui.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CmbGroup)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CmbBunrui)
        Me.Panel1.Location = New System.Drawing.Point(321, 285)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(22, 10)
        Me.Panel1.TabIndex = 14
        Me.Panel1.Visible = False
        '
        'BtnInitExit
        '
        Me.BtnInitExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnInitExit.Location = New System.Drawing.Point(200, 285)
        Me.BtnInitExit.Name = "BtnInitExit"
        Me.BtnInitExit.Size = New System.Drawing.Size(115, 40)
        Me.BtnInitExit.TabIndex = 0
        Me.BtnInitExit.Text = "キャンセル"
        Me.BtnInitExit.UseVisualStyleBackColor = True
        '
        'BtnRegExit
        '
        Me.BtnRegExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRegExit.Location = New System.Drawing.Point(41, 285)
        Me.BtnRegExit.Name = "BtnRegExit"
        Me.BtnRegExit.Size = New System.Drawing.Size(115, 40)
        Me.BtnRegExit.TabIndex = 15
        Me.BtnRegExit.Text = "登録"
        Me.BtnRegExit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "ブレーカ-名"
        '
        'TxtBrName
        '
        Me.TxtBrName.Location = New System.Drawing.Point(106, 56)
        Me.TxtBrName.Name = "TxtBrName"
        Me.TxtBrName.Size = New System.Drawing.Size(157, 19)
        Me.TxtBrName.TabIndex = 16
        '
        'FrmMasChannel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(353, 330)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtBrName)
        Me.Controls.Add(Me.BtnRegExit)
        Me.Controls.Add(Me.BtnInitExit)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtChNo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.LstCh)
        Me.Controls.Add(Me.txtChName)
        Me.Controls.Add(Me.Button1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMasChannel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "チャンネルマスタ"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtChName As System.Windows.Forms.TextBox
    Friend WithEvents LstCh As System.Windows.Forms.ListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CmbGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtChNo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbBunrui As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnInitExit As System.Windows.Forms.Button
    Friend WithEvents BtnRegExit As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtBrName As System.Windows.Forms.TextBox
End Class
