<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.tmrSystem = New System.Windows.Forms.Timer(Me.components)
        Me.txtEventSystem = New System.Windows.Forms.TextBox()
        Me.lblDisp = New System.Windows.Forms.Label()
        Me.chkDispOption = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.Gray
        Me.ListBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(0, 24)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(384, 256)
        Me.ListBox1.TabIndex = 0
        '
        'txtEventSystem
        '
        Me.txtEventSystem.Location = New System.Drawing.Point(0, 31)
        Me.txtEventSystem.Name = "txtEventSystem"
        Me.txtEventSystem.Size = New System.Drawing.Size(17, 19)
        Me.txtEventSystem.TabIndex = 1
        Me.txtEventSystem.Visible = False
        '
        'lblDisp
        '
        Me.lblDisp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDisp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDisp.Location = New System.Drawing.Point(5, 5)
        Me.lblDisp.Name = "lblDisp"
        Me.lblDisp.Size = New System.Drawing.Size(272, 17)
        Me.lblDisp.TabIndex = 2
        Me.lblDisp.Text = "12345678901234567890"
        '
        'chkDispOption
        '
        Me.chkDispOption.AutoSize = True
        Me.chkDispOption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDispOption.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDispOption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkDispOption.Location = New System.Drawing.Point(325, 4)
        Me.chkDispOption.Name = "chkDispOption"
        Me.chkDispOption.Size = New System.Drawing.Size(53, 17)
        Me.chkDispOption.TabIndex = 3
        Me.chkDispOption.Text = "表示"
        Me.chkDispOption.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(384, 280)
        Me.Controls.Add(Me.chkDispOption)
        Me.Controls.Add(Me.lblDisp)
        Me.Controls.Add(Me.txtEventSystem)
        Me.Controls.Add(Me.ListBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "EcoKeeperLauncher"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents tmrSystem As System.Windows.Forms.Timer
    Friend WithEvents txtEventSystem As System.Windows.Forms.TextBox
    Friend WithEvents lblDisp As System.Windows.Forms.Label
    Friend WithEvents chkDispOption As System.Windows.Forms.CheckBox

End Class
