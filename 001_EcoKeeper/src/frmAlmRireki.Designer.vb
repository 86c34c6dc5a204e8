<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlmRireki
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lvAlarm = New System.Windows.Forms.ListView
        Me.colDateTime = New System.Windows.Forms.ColumnHeader
        Me.colMsg = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(2, 420)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 35)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lvAlarm
        '
        Me.lvAlarm.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDateTime, Me.colMsg})
        Me.lvAlarm.FullRowSelect = True
        Me.lvAlarm.GridLines = True
        Me.lvAlarm.Location = New System.Drawing.Point(2, 9)
        Me.lvAlarm.Name = "lvAlarm"
        Me.lvAlarm.Size = New System.Drawing.Size(776, 405)
        Me.lvAlarm.TabIndex = 0
        Me.lvAlarm.UseCompatibleStateImageBehavior = False
        Me.lvAlarm.View = System.Windows.Forms.View.Details
        '
        'colDateTime
        '
        Me.colDateTime.Text = "日時"
        Me.colDateTime.Width = 180
        '
        'colMsg
        '
        Me.colMsg.Text = "内容"
        Me.colMsg.Width = 570
        '
        'frmAlmRireki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(780, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lvAlarm)
        Me.Name = "frmAlmRireki"
        Me.Text = "警報履歴"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lvAlarm As System.Windows.Forms.ListView
    Friend WithEvents colDateTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMsg As System.Windows.Forms.ColumnHeader
End Class
