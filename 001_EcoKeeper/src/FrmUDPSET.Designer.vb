<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUDPSET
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.cmbSENDUDPFLAG = New System.Windows.Forms.ComboBox
        Me.lbl02 = New System.Windows.Forms.Label
        Me.lbl01 = New System.Windows.Forms.Label
        Me.txtADDAdress = New System.Windows.Forms.TextBox
        Me.txtBROADCASTADR = New System.Windows.Forms.TextBox
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(31, 223)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 35)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(350, 223)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 35)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.cmbSENDUDPFLAG)
        Me.pnlMain.Controls.Add(Me.lbl02)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Controls.Add(Me.txtADDAdress)
        Me.pnlMain.Controls.Add(Me.txtBROADCASTADR)
        Me.pnlMain.Location = New System.Drawing.Point(4, 6)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(511, 214)
        Me.pnlMain.TabIndex = 0
        '
        'cmbSENDUDPFLAG
        '
        Me.cmbSENDUDPFLAG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSENDUDPFLAG.FormattingEnabled = True
        Me.cmbSENDUDPFLAG.Location = New System.Drawing.Point(127, 20)
        Me.cmbSENDUDPFLAG.Name = "cmbSENDUDPFLAG"
        Me.cmbSENDUDPFLAG.Size = New System.Drawing.Size(265, 35)
        Me.cmbSENDUDPFLAG.TabIndex = 0
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(9, 138)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(222, 27)
        Me.lbl02.TabIndex = 3
        Me.lbl02.Text = "追加送信先ｱﾄﾞﾚｽ"
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(9, 78)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(222, 27)
        Me.lbl01.TabIndex = 2
        Me.lbl01.Text = "ﾌﾞﾛｰﾄﾞｷｬｽﾄｱﾄﾞﾚｽ"
        '
        'txtADDAdress
        '
        Me.txtADDAdress.Location = New System.Drawing.Point(240, 135)
        Me.txtADDAdress.Name = "txtADDAdress"
        Me.txtADDAdress.Size = New System.Drawing.Size(240, 34)
        Me.txtADDAdress.TabIndex = 2
        Me.txtADDAdress.Text = "999.999.999.999"
        '
        'txtBROADCASTADR
        '
        Me.txtBROADCASTADR.Location = New System.Drawing.Point(240, 75)
        Me.txtBROADCASTADR.Name = "txtBROADCASTADR"
        Me.txtBROADCASTADR.Size = New System.Drawing.Size(240, 34)
        Me.txtBROADCASTADR.TabIndex = 1
        Me.txtBROADCASTADR.Text = "192.168.001.001"
        '
        'FrmUDPSET
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(14.0!, 27.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(517, 261)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(7)
        Me.Name = "FrmUDPSET"
        Me.Text = "EcoKeeperビュア通信設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents txtADDAdress As System.Windows.Forms.TextBox
    Friend WithEvents txtBROADCASTADR As System.Windows.Forms.TextBox
    Friend WithEvents cmbSENDUDPFLAG As System.Windows.Forms.ComboBox
End Class
