Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblConnectSts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Stlbl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StSpace = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSND1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRCV1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSND2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRCV2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.txtEventTCP = New System.Windows.Forms.TextBox()
        Me.txtEventFTPStart = New System.Windows.Forms.TextBox()
        Me.txtEventRawDataProc = New System.Windows.Forms.TextBox()
        Me.txtEventSndCMD = New System.Windows.Forms.TextBox()
        Me.PanelAlarm = New System.Windows.Forms.Panel()
        Me.lblBacBatteryAlarm = New System.Windows.Forms.Label()
        Me.lblEcoKeeperAlarm = New System.Windows.Forms.Label()
        Me.lblInverterAlarm2 = New System.Windows.Forms.Label()
        Me.lblInverterAlarm1 = New System.Windows.Forms.Label()
        Me.lblMeasureSensorAlarm8 = New System.Windows.Forms.Label()
        Me.lblMeasureSensorAlarm7 = New System.Windows.Forms.Label()
        Me.lblMeasureSensorAlarm6 = New System.Windows.Forms.Label()
        Me.lblMeasureSensorAlarm5 = New System.Windows.Forms.Label()
        Me.lblMeasureSensorAlarm4 = New System.Windows.Forms.Label()
        Me.lblMeasureSensorAlarm3 = New System.Windows.Forms.Label()
        Me.lblMeasureSensorAlarm2 = New System.Windows.Forms.Label()
        Me.lblMeasureSensorAlarm1 = New System.Windows.Forms.Label()
        Me.PanelAction = New System.Windows.Forms.Panel()
        Me.lblPOMP4 = New System.Windows.Forms.Label()
        Me.lblPOMP3 = New System.Windows.Forms.Label()
        Me.lblPOMP2 = New System.Windows.Forms.Label()
        Me.lblPOMP1 = New System.Windows.Forms.Label()
        Me.txtEventTrendData = New System.Windows.Forms.TextBox()
        Me.BtnMode06 = New System.Windows.Forms.Button()
        Me.BtnMode05 = New System.Windows.Forms.Button()
        Me.BtnMode04 = New System.Windows.Forms.Button()
        Me.BtnMode03 = New System.Windows.Forms.Button()
        Me.BtnMode02 = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.メンテナンス設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.メンテナンス2設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.抽出データのCSV出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.アタッチメント設定グラフ値表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EcoPowerMeter値セットToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelGlaphSet = New System.Windows.Forms.Panel()
        Me.CmbM = New System.Windows.Forms.ComboBox()
        Me.CmbH = New System.Windows.Forms.ComboBox()
        Me.BtnNext = New System.Windows.Forms.Button()
        Me.BtnPrev = New System.Windows.Forms.Button()
        Me.lblToolTip = New System.Windows.Forms.Label()
        Me.lblWaitAMoment = New System.Windows.Forms.Label()
        Me.lblContentsText = New System.Windows.Forms.Label()
        Me.BtnKirikae = New System.Windows.Forms.Button()
        Me.LstSort = New System.Windows.Forms.ListBox()
        Me.BtnSelect = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.アタッチメント設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.アタッチメント設定グラフ値ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EcoPowerMeter値セットToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TimDispDayTime = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrSendCommand = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSTATUSDISP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTrendData = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.デマンドデータ取得ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.抽出データのCSV保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.エコデータ取得既存スキップToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.アナライズToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.警報履歴ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ロケーションマスタToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.グループマスタToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.チャンネルマスタToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.オンラインToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EcoPowerMeter値セットToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.子機数設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TCPIP設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通信基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EkoKeeperビュアとの通信設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通信選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LAN設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ロケーション登録ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FTP基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.メール基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.メール宛先設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ライセンス情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tmrOneTimeToDispGraph = New System.Windows.Forms.Timer(Me.components)
        Me.tmrOneTime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRawDataProc = New System.Windows.Forms.Timer(Me.components)
        Me.tmrFTPStart = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTCP = New System.Windows.Forms.Timer(Me.components)
        Me.UDP基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.PanelAlarm.SuspendLayout()
        Me.PanelAction.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.PanelGlaphSet.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblConnectSts, Me.Stlbl1, Me.StSpace, Me.lblSND1, Me.lblRCV1, Me.StTime, Me.lblSND2, Me.lblRCV2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 675)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1016, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblConnectSts
        '
        Me.lblConnectSts.AutoSize = False
        Me.lblConnectSts.Name = "lblConnectSts"
        Me.lblConnectSts.Size = New System.Drawing.Size(68, 17)
        Me.lblConnectSts.Text = C_DISPSTS_NOTCONNECT
        '
        'Stlbl1
        '
        Me.Stlbl1.Name = "Stlbl1"
        Me.Stlbl1.Size = New System.Drawing.Size(51, 17)
        Me.Stlbl1.Text = "メッセージ"
        '
        'StSpace
        '
        Me.StSpace.Name = "StSpace"
        Me.StSpace.Size = New System.Drawing.Size(689, 17)
        Me.StSpace.Spring = True
        '
        'lblSND1
        '
        Me.lblSND1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSND1.Name = "lblSND1"
        Me.lblSND1.Size = New System.Drawing.Size(19, 17)
        Me.lblSND1.Text = "●"
        '
        'lblRCV1
        '
        Me.lblRCV1.ActiveLinkColor = System.Drawing.Color.Gold
        Me.lblRCV1.ForeColor = System.Drawing.Color.Orange
        Me.lblRCV1.Name = "lblRCV1"
        Me.lblRCV1.Size = New System.Drawing.Size(19, 17)
        Me.lblRCV1.Text = "●"
        '
        'StTime
        '
        Me.StTime.BackColor = System.Drawing.SystemColors.Control
        Me.StTime.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StTime.Name = "StTime"
        Me.StTime.Size = New System.Drawing.Size(117, 17)
        Me.StTime.Text = "yyyy/MM/dd hh:mm"
        '
        'lblSND2
        '
        Me.lblSND2.ActiveLinkColor = System.Drawing.Color.Transparent
        Me.lblSND2.ForeColor = System.Drawing.Color.Navy
        Me.lblSND2.Name = "lblSND2"
        Me.lblSND2.Size = New System.Drawing.Size(19, 17)
        Me.lblSND2.Text = "●"
        '
        'lblRCV2
        '
        Me.lblRCV2.ActiveLinkColor = System.Drawing.Color.Transparent
        Me.lblRCV2.ForeColor = System.Drawing.Color.Orange
        Me.lblRCV2.Name = "lblRCV2"
        Me.lblRCV2.Size = New System.Drawing.Size(19, 17)
        Me.lblRCV2.Text = "●"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, C_45SECCNT)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1016, 630)
        Me.Panel1.TabIndex = 9
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Panel1MinSize = C_PASTDATA_NUMDATA_DAY
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2MinSize = C_PASTDATA_NUMDATA_DAY
        Me.SplitContainer1.Size = New System.Drawing.Size(1016, 630)
        Me.SplitContainer1.SplitterDistance = 253
        Me.SplitContainer1.TabIndex = 23
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.AutoScroll = True
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer3.Panel1.Controls.Add(Me.txtEventTCP)
        Me.SplitContainer3.Panel1.Controls.Add(Me.txtEventFTPStart)
        Me.SplitContainer3.Panel1.Controls.Add(Me.txtEventRawDataProc)
        Me.SplitContainer3.Panel1.Controls.Add(Me.txtEventSndCMD)
        Me.SplitContainer3.Panel1.Controls.Add(Me.PanelAlarm)
        Me.SplitContainer3.Panel1.Controls.Add(Me.PanelAction)
        Me.SplitContainer3.Panel1.Controls.Add(Me.txtEventTrendData)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnMode06)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnMode05)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnMode04)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnMode03)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnMode02)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.TreeView1)
        Me.SplitContainer3.Size = New System.Drawing.Size(253, 630)
        Me.SplitContainer3.SplitterDistance = 542
        Me.SplitContainer3.TabIndex = 19
        '
        'txtEventTCP
        '
        Me.txtEventTCP.Location = New System.Drawing.Point(178, 3)
        Me.txtEventTCP.Name = "txtEventTCP"
        Me.txtEventTCP.Size = New System.Drawing.Size(14, 19)
        Me.txtEventTCP.TabIndex = 32
        Me.txtEventTCP.Visible = False
        '
        'txtEventFTPStart
        '
        Me.txtEventFTPStart.Location = New System.Drawing.Point(100, 3)
        Me.txtEventFTPStart.Name = "txtEventFTPStart"
        Me.txtEventFTPStart.Size = New System.Drawing.Size(15, 19)
        Me.txtEventFTPStart.TabIndex = 31
        Me.txtEventFTPStart.Visible = False
        '
        'txtEventRawDataProc
        '
        Me.txtEventRawDataProc.Location = New System.Drawing.Point(158, 3)
        Me.txtEventRawDataProc.Name = "txtEventRawDataProc"
        Me.txtEventRawDataProc.Size = New System.Drawing.Size(14, 19)
        Me.txtEventRawDataProc.TabIndex = 30
        Me.txtEventRawDataProc.Visible = False
        '
        'txtEventSndCMD
        '
        Me.txtEventSndCMD.Location = New System.Drawing.Point(121, 3)
        Me.txtEventSndCMD.Name = "txtEventSndCMD"
        Me.txtEventSndCMD.Size = New System.Drawing.Size(14, 19)
        Me.txtEventSndCMD.TabIndex = 29
        Me.txtEventSndCMD.Visible = False
        '
        'PanelAlarm
        '
        Me.PanelAlarm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelAlarm.Controls.Add(Me.lblBacBatteryAlarm)
        Me.PanelAlarm.Controls.Add(Me.lblEcoKeeperAlarm)
        Me.PanelAlarm.Controls.Add(Me.lblInverterAlarm2)
        Me.PanelAlarm.Controls.Add(Me.lblInverterAlarm1)
        Me.PanelAlarm.Controls.Add(Me.lblMeasureSensorAlarm8)
        Me.PanelAlarm.Controls.Add(Me.lblMeasureSensorAlarm7)
        Me.PanelAlarm.Controls.Add(Me.lblMeasureSensorAlarm6)
        Me.PanelAlarm.Controls.Add(Me.lblMeasureSensorAlarm5)
        Me.PanelAlarm.Controls.Add(Me.lblMeasureSensorAlarm4)
        Me.PanelAlarm.Controls.Add(Me.lblMeasureSensorAlarm3)
        Me.PanelAlarm.Controls.Add(Me.lblMeasureSensorAlarm2)
        Me.PanelAlarm.Controls.Add(Me.lblMeasureSensorAlarm1)
        Me.PanelAlarm.Location = New System.Drawing.Point(9, 333)
        Me.PanelAlarm.Name = "PanelAlarm"
        Me.PanelAlarm.Size = New System.Drawing.Size(234, 165)
        Me.PanelAlarm.TabIndex = 28
        '
        'lblBacBatteryAlarm
        '
        Me.lblBacBatteryAlarm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBacBatteryAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBacBatteryAlarm.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBacBatteryAlarm.ForeColor = System.Drawing.Color.Red
        Me.lblBacBatteryAlarm.Location = New System.Drawing.Point(10, 32)
        Me.lblBacBatteryAlarm.Name = "lblBacBatteryAlarm"
        Me.lblBacBatteryAlarm.Size = New System.Drawing.Size(208, 16)
        Me.lblBacBatteryAlarm.TabIndex = 37
        Me.lblBacBatteryAlarm.Text = "ﾊﾞｯｸｱｯﾌﾟ電池異常"
        Me.lblBacBatteryAlarm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEcoKeeperAlarm
        '
        Me.lblEcoKeeperAlarm.BackColor = System.Drawing.Color.Yellow
        Me.lblEcoKeeperAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEcoKeeperAlarm.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEcoKeeperAlarm.ForeColor = System.Drawing.Color.Red
        Me.lblEcoKeeperAlarm.Location = New System.Drawing.Point(10, 12)
        Me.lblEcoKeeperAlarm.Name = "lblEcoKeeperAlarm"
        Me.lblEcoKeeperAlarm.Size = New System.Drawing.Size(208, 16)
        Me.lblEcoKeeperAlarm.TabIndex = 36
        Me.lblEcoKeeperAlarm.Text = "EcoKeeper演算異常"
        Me.lblEcoKeeperAlarm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInverterAlarm2
        '
        Me.lblInverterAlarm2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblInverterAlarm2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInverterAlarm2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInverterAlarm2.ForeColor = System.Drawing.Color.Olive
        Me.lblInverterAlarm2.Location = New System.Drawing.Point(118, 132)
        Me.lblInverterAlarm2.Name = "lblInverterAlarm2"
        Me.lblInverterAlarm2.Size = New System.Drawing.Size(100, 16)
        Me.lblInverterAlarm2.TabIndex = 35
        Me.lblInverterAlarm2.Text = "ｲﾝﾊﾞｰﾀ2異常"
        Me.lblInverterAlarm2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInverterAlarm1
        '
        Me.lblInverterAlarm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblInverterAlarm1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInverterAlarm1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInverterAlarm1.ForeColor = System.Drawing.Color.Olive
        Me.lblInverterAlarm1.Location = New System.Drawing.Point(10, 132)
        Me.lblInverterAlarm1.Name = "lblInverterAlarm1"
        Me.lblInverterAlarm1.Size = New System.Drawing.Size(100, 16)
        Me.lblInverterAlarm1.TabIndex = 34
        Me.lblInverterAlarm1.Text = "ｲﾝﾊﾞｰﾀ1異常"
        Me.lblInverterAlarm1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasureSensorAlarm8
        '
        Me.lblMeasureSensorAlarm8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeasureSensorAlarm8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasureSensorAlarm8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasureSensorAlarm8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMeasureSensorAlarm8.Location = New System.Drawing.Point(118, 112)
        Me.lblMeasureSensorAlarm8.Name = "lblMeasureSensorAlarm8"
        Me.lblMeasureSensorAlarm8.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasureSensorAlarm8.TabIndex = 33
        Me.lblMeasureSensorAlarm8.Text = "計測ｾﾝｻ-８"
        Me.lblMeasureSensorAlarm8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasureSensorAlarm7
        '
        Me.lblMeasureSensorAlarm7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeasureSensorAlarm7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasureSensorAlarm7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasureSensorAlarm7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMeasureSensorAlarm7.Location = New System.Drawing.Point(10, 112)
        Me.lblMeasureSensorAlarm7.Name = "lblMeasureSensorAlarm7"
        Me.lblMeasureSensorAlarm7.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasureSensorAlarm7.TabIndex = 32
        Me.lblMeasureSensorAlarm7.Text = "計測ｾﾝｻ-７"
        Me.lblMeasureSensorAlarm7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasureSensorAlarm6
        '
        Me.lblMeasureSensorAlarm6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeasureSensorAlarm6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasureSensorAlarm6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasureSensorAlarm6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMeasureSensorAlarm6.Location = New System.Drawing.Point(118, 92)
        Me.lblMeasureSensorAlarm6.Name = "lblMeasureSensorAlarm6"
        Me.lblMeasureSensorAlarm6.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasureSensorAlarm6.TabIndex = 31
        Me.lblMeasureSensorAlarm6.Text = "計測ｾﾝｻ-６"
        Me.lblMeasureSensorAlarm6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasureSensorAlarm5
        '
        Me.lblMeasureSensorAlarm5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeasureSensorAlarm5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasureSensorAlarm5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasureSensorAlarm5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMeasureSensorAlarm5.Location = New System.Drawing.Point(10, 92)
        Me.lblMeasureSensorAlarm5.Name = "lblMeasureSensorAlarm5"
        Me.lblMeasureSensorAlarm5.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasureSensorAlarm5.TabIndex = 30
        Me.lblMeasureSensorAlarm5.Text = "計測ｾﾝｻ-５"
        Me.lblMeasureSensorAlarm5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasureSensorAlarm4
        '
        Me.lblMeasureSensorAlarm4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeasureSensorAlarm4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasureSensorAlarm4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasureSensorAlarm4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMeasureSensorAlarm4.Location = New System.Drawing.Point(118, 72)
        Me.lblMeasureSensorAlarm4.Name = "lblMeasureSensorAlarm4"
        Me.lblMeasureSensorAlarm4.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasureSensorAlarm4.TabIndex = 29
        Me.lblMeasureSensorAlarm4.Text = "計測ｾﾝｻ-４"
        Me.lblMeasureSensorAlarm4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasureSensorAlarm3
        '
        Me.lblMeasureSensorAlarm3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeasureSensorAlarm3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasureSensorAlarm3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasureSensorAlarm3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMeasureSensorAlarm3.Location = New System.Drawing.Point(10, 72)
        Me.lblMeasureSensorAlarm3.Name = "lblMeasureSensorAlarm3"
        Me.lblMeasureSensorAlarm3.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasureSensorAlarm3.TabIndex = 28
        Me.lblMeasureSensorAlarm3.Text = "計測ｾﾝｻ-３"
        Me.lblMeasureSensorAlarm3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasureSensorAlarm2
        '
        Me.lblMeasureSensorAlarm2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeasureSensorAlarm2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasureSensorAlarm2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasureSensorAlarm2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMeasureSensorAlarm2.Location = New System.Drawing.Point(118, 52)
        Me.lblMeasureSensorAlarm2.Name = "lblMeasureSensorAlarm2"
        Me.lblMeasureSensorAlarm2.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasureSensorAlarm2.TabIndex = 27
        Me.lblMeasureSensorAlarm2.Text = "計測ｾﾝｻ-２"
        Me.lblMeasureSensorAlarm2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasureSensorAlarm1
        '
        Me.lblMeasureSensorAlarm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeasureSensorAlarm1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasureSensorAlarm1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasureSensorAlarm1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMeasureSensorAlarm1.Location = New System.Drawing.Point(10, 52)
        Me.lblMeasureSensorAlarm1.Name = "lblMeasureSensorAlarm1"
        Me.lblMeasureSensorAlarm1.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasureSensorAlarm1.TabIndex = 26
        Me.lblMeasureSensorAlarm1.Text = "計測ｾﾝｻ-１"
        Me.lblMeasureSensorAlarm1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelAction
        '
        Me.PanelAction.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelAction.Controls.Add(Me.lblPOMP4)
        Me.PanelAction.Controls.Add(Me.lblPOMP3)
        Me.PanelAction.Controls.Add(Me.lblPOMP2)
        Me.PanelAction.Controls.Add(Me.lblPOMP1)
        Me.PanelAction.Location = New System.Drawing.Point(9, 501)
        Me.PanelAction.Name = "PanelAction"
        Me.PanelAction.Size = New System.Drawing.Size(234, C_PASTDATA_NUMDATA_DAY)
        Me.PanelAction.TabIndex = 23
        '
        'lblPOMP4
        '
        Me.lblPOMP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPOMP4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPOMP4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPOMP4.ForeColor = System.Drawing.Color.Silver
        Me.lblPOMP4.Location = New System.Drawing.Point(175, 1)
        Me.lblPOMP4.Name = "lblPOMP4"
        Me.lblPOMP4.Size = New System.Drawing.Size(50, 18)
        Me.lblPOMP4.TabIndex = 31
        Me.lblPOMP4.Text = "PUMP4"
        Me.lblPOMP4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPOMP3
        '
        Me.lblPOMP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPOMP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPOMP3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPOMP3.ForeColor = System.Drawing.Color.Silver
        Me.lblPOMP3.Location = New System.Drawing.Point(118, 1)
        Me.lblPOMP3.Name = "lblPOMP3"
        Me.lblPOMP3.Size = New System.Drawing.Size(50, 18)
        Me.lblPOMP3.TabIndex = 30
        Me.lblPOMP3.Text = "PUMP3"
        Me.lblPOMP3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPOMP2
        '
        Me.lblPOMP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPOMP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPOMP2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPOMP2.ForeColor = System.Drawing.Color.Silver
        Me.lblPOMP2.Location = New System.Drawing.Point(62, 1)
        Me.lblPOMP2.Name = "lblPOMP2"
        Me.lblPOMP2.Size = New System.Drawing.Size(50, 18)
        Me.lblPOMP2.TabIndex = 29
        Me.lblPOMP2.Text = "PUMP2"
        Me.lblPOMP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPOMP1
        '
        Me.lblPOMP1.BackColor = System.Drawing.Color.Yellow
        Me.lblPOMP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPOMP1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPOMP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPOMP1.Location = New System.Drawing.Point(6, 1)
        Me.lblPOMP1.Name = "lblPOMP1"
        Me.lblPOMP1.Size = New System.Drawing.Size(50, 18)
        Me.lblPOMP1.TabIndex = 28
        Me.lblPOMP1.Text = "PUMP1"
        Me.lblPOMP1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEventTrendData
        '
        Me.txtEventTrendData.Location = New System.Drawing.Point(140, 3)
        Me.txtEventTrendData.Name = "txtEventTrendData"
        Me.txtEventTrendData.Size = New System.Drawing.Size(14, 19)
        Me.txtEventTrendData.TabIndex = 6
        Me.txtEventTrendData.Visible = False
        '
        'BtnMode06
        '
        Me.BtnMode06.BackColor = System.Drawing.Color.Yellow
        Me.BtnMode06.FlatAppearance.BorderSize = 0
        Me.BtnMode06.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnMode06.Location = New System.Drawing.Point(8, 266)
        Me.BtnMode06.Name = "BtnMode06"
        Me.BtnMode06.Size = New System.Drawing.Size(235, 50)
        Me.BtnMode06.TabIndex = 5
        Me.BtnMode06.Text = "比較グラフ"
        Me.BtnMode06.UseVisualStyleBackColor = False
        '
        'BtnMode05
        '
        Me.BtnMode05.BackColor = System.Drawing.Color.Yellow
        Me.BtnMode05.FlatAppearance.BorderSize = 0
        Me.BtnMode05.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnMode05.Location = New System.Drawing.Point(8, 206)
        Me.BtnMode05.Name = "BtnMode05"
        Me.BtnMode05.Size = New System.Drawing.Size(235, 50)
        Me.BtnMode05.TabIndex = 4
        Me.BtnMode05.Text = "月別グラフ"
        Me.BtnMode05.UseVisualStyleBackColor = False
        '
        'BtnMode04
        '
        Me.BtnMode04.BackColor = System.Drawing.Color.Yellow
        Me.BtnMode04.FlatAppearance.BorderSize = 0
        Me.BtnMode04.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnMode04.Location = New System.Drawing.Point(8, 146)
        Me.BtnMode04.Name = "BtnMode04"
        Me.BtnMode04.Size = New System.Drawing.Size(235, 50)
        Me.BtnMode04.TabIndex = 3
        Me.BtnMode04.Text = "週別グラフ"
        Me.BtnMode04.UseVisualStyleBackColor = False
        '
        'BtnMode03
        '
        Me.BtnMode03.BackColor = System.Drawing.Color.Yellow
        Me.BtnMode03.FlatAppearance.BorderSize = 0
        Me.BtnMode03.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnMode03.Location = New System.Drawing.Point(8, 86)
        Me.BtnMode03.Name = "BtnMode03"
        Me.BtnMode03.Size = New System.Drawing.Size(235, 50)
        Me.BtnMode03.TabIndex = 2
        Me.BtnMode03.Text = "日別グラフ"
        Me.BtnMode03.UseVisualStyleBackColor = False
        '
        'BtnMode02
        '
        Me.BtnMode02.BackColor = System.Drawing.Color.Lime
        Me.BtnMode02.FlatAppearance.BorderSize = 0
        Me.BtnMode02.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnMode02.Location = New System.Drawing.Point(8, 26)
        Me.BtnMode02.Name = "BtnMode02"
        Me.BtnMode02.Size = New System.Drawing.Size(235, 50)
        Me.BtnMode02.TabIndex = 0
        Me.BtnMode02.Text = "トレンドグラフ"
        Me.BtnMode02.UseVisualStyleBackColor = False
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(253, 84)
        Me.TreeView1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.メンテナンス設定ToolStripMenuItem, Me.メンテナンス2設定ToolStripMenuItem, Me.抽出データのCSV出力ToolStripMenuItem, Me.アタッチメント設定グラフ値表示ToolStripMenuItem, Me.EcoPowerMeter値セットToolStripMenuItem1, Me.終了ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(228, 136)
        '
        'メンテナンス設定ToolStripMenuItem
        '
        Me.メンテナンス設定ToolStripMenuItem.Name = "メンテナンス設定ToolStripMenuItem"
        Me.メンテナンス設定ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.メンテナンス設定ToolStripMenuItem.Text = "メンテナンス設定"
        '
        'メンテナンス2設定ToolStripMenuItem
        '
        Me.メンテナンス2設定ToolStripMenuItem.Name = "メンテナンス2設定ToolStripMenuItem"
        Me.メンテナンス2設定ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.メンテナンス2設定ToolStripMenuItem.Text = "メンテナンス2設定"
        '
        '抽出データのCSV出力ToolStripMenuItem
        '
        Me.抽出データのCSV出力ToolStripMenuItem.Name = "抽出データのCSV出力ToolStripMenuItem"
        Me.抽出データのCSV出力ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.抽出データのCSV出力ToolStripMenuItem.Text = "抽出データのCSV出力"
        '
        'アタッチメント設定グラフ値表示ToolStripMenuItem
        '
        Me.アタッチメント設定グラフ値表示ToolStripMenuItem.Name = "アタッチメント設定グラフ値表示ToolStripMenuItem"
        Me.アタッチメント設定グラフ値表示ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.アタッチメント設定グラフ値表示ToolStripMenuItem.Text = "アタッチメント設定(グラフ値表示)"
        '
        'EcoPowerMeter値セットToolStripMenuItem1
        '
        Me.EcoPowerMeter値セットToolStripMenuItem1.Name = "EcoPowerMeter値セットToolStripMenuItem1"
        Me.EcoPowerMeter値セットToolStripMenuItem1.Size = New System.Drawing.Size(227, 22)
        Me.EcoPowerMeter値セットToolStripMenuItem1.Text = "EcoPowerMeter値セット"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.PanelGlaphSet)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer2.Size = New System.Drawing.Size(759, 630)
        Me.SplitContainer2.SplitterDistance = 489
        Me.SplitContainer2.TabIndex = 18
        '
        'PanelGlaphSet
        '
        Me.PanelGlaphSet.Controls.Add(Me.CmbM)
        Me.PanelGlaphSet.Controls.Add(Me.CmbH)
        Me.PanelGlaphSet.Controls.Add(Me.BtnNext)
        Me.PanelGlaphSet.Controls.Add(Me.BtnPrev)
        Me.PanelGlaphSet.Controls.Add(Me.lblToolTip)
        Me.PanelGlaphSet.Controls.Add(Me.lblWaitAMoment)
        Me.PanelGlaphSet.Controls.Add(Me.lblContentsText)
        Me.PanelGlaphSet.Controls.Add(Me.BtnKirikae)
        Me.PanelGlaphSet.Controls.Add(Me.LstSort)
        Me.PanelGlaphSet.Controls.Add(Me.BtnSelect)
        Me.PanelGlaphSet.Controls.Add(Me.DateTimePicker1)
        Me.PanelGlaphSet.Controls.Add(Me.ToolStrip1)
        Me.PanelGlaphSet.Controls.Add(Me.PictureBox1)
        Me.PanelGlaphSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGlaphSet.Location = New System.Drawing.Point(0, 0)
        Me.PanelGlaphSet.Name = "PanelGlaphSet"
        Me.PanelGlaphSet.Size = New System.Drawing.Size(759, 489)
        Me.PanelGlaphSet.TabIndex = 17
        '
        'CmbM
        '
        Me.CmbM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbM.FormattingEnabled = True
        Me.CmbM.Location = New System.Drawing.Point(217, 2)
        Me.CmbM.Name = "CmbM"
        Me.CmbM.Size = New System.Drawing.Size(62, 23)
        Me.CmbM.TabIndex = 20
        '
        'CmbH
        '
        Me.CmbH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbH.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbH.FormattingEnabled = True
        Me.CmbH.Location = New System.Drawing.Point(154, 2)
        Me.CmbH.Name = "CmbH"
        Me.CmbH.Size = New System.Drawing.Size(62, 23)
        Me.CmbH.TabIndex = C_PASTDATA_NUMDATA_DAY
        '
        'BtnNext
        '
        Me.BtnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnNext.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnNext.Location = New System.Drawing.Point(97, 3)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(51, 22)
        Me.BtnNext.TabIndex = 7
        Me.BtnNext.Text = "次頁"
        Me.BtnNext.UseVisualStyleBackColor = False
        '
        'BtnPrev
        '
        Me.BtnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnPrev.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPrev.Location = New System.Drawing.Point(46, 3)
        Me.BtnPrev.Name = "BtnPrev"
        Me.BtnPrev.Size = New System.Drawing.Size(51, 22)
        Me.BtnPrev.TabIndex = 6
        Me.BtnPrev.Text = "前頁"
        Me.BtnPrev.UseVisualStyleBackColor = False
        '
        'lblToolTip
        '
        Me.lblToolTip.BackColor = System.Drawing.Color.Transparent
        Me.lblToolTip.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblToolTip.ForeColor = System.Drawing.Color.Gray
        Me.lblToolTip.Location = New System.Drawing.Point(48, 8)
        Me.lblToolTip.Name = "lblToolTip"
        Me.lblToolTip.Size = New System.Drawing.Size(364, 15)
        Me.lblToolTip.TabIndex = 26
        Me.lblToolTip.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'lblWaitAMoment
        '
        Me.lblWaitAMoment.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWaitAMoment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWaitAMoment.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWaitAMoment.ForeColor = System.Drawing.Color.Yellow
        Me.lblWaitAMoment.Location = New System.Drawing.Point(16, 224)
        Me.lblWaitAMoment.Name = "lblWaitAMoment"
        Me.lblWaitAMoment.Size = New System.Drawing.Size(439, 50)
        Me.lblWaitAMoment.TabIndex = 25
        Me.lblWaitAMoment.Text = "データ読込中です、しばらくお待ちください..."
        Me.lblWaitAMoment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWaitAMoment.Visible = False
        '
        'lblContentsText
        '
        Me.lblContentsText.AutoSize = True
        Me.lblContentsText.BackColor = System.Drawing.Color.Yellow
        Me.lblContentsText.Location = New System.Drawing.Point(C_MINCNT_BYSEC, 32)
        Me.lblContentsText.Name = "lblContentsText"
        Me.lblContentsText.Size = New System.Drawing.Size(0, 12)
        Me.lblContentsText.TabIndex = 22
        Me.lblContentsText.Visible = False
        '
        'BtnKirikae
        '
        Me.BtnKirikae.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnKirikae.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnKirikae.Location = New System.Drawing.Point(6, 3)
        Me.BtnKirikae.Name = "BtnKirikae"
        Me.BtnKirikae.Size = New System.Drawing.Size(40, 22)
        Me.BtnKirikae.TabIndex = 21
        Me.BtnKirikae.UseVisualStyleBackColor = False
        '
        'LstSort
        '
        Me.LstSort.FormattingEnabled = True
        Me.LstSort.ItemHeight = 12
        Me.LstSort.Location = New System.Drawing.Point(542, 240)
        Me.LstSort.Name = "LstSort"
        Me.LstSort.Size = New System.Drawing.Size(213, 268)
        Me.LstSort.TabIndex = 13
        Me.LstSort.Visible = False
        '
        'BtnSelect
        '
        Me.BtnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnSelect.Location = New System.Drawing.Point(681, 3)
        Me.BtnSelect.Name = "BtnSelect"
        Me.BtnSelect.Size = New System.Drawing.Size(74, 22)
        Me.BtnSelect.TabIndex = 8
        Me.BtnSelect.Text = "選択"
        Me.BtnSelect.UseVisualStyleBackColor = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateTimePicker1.Location = New System.Drawing.Point(531, 3)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(150, 22)
        Me.DateTimePicker1.TabIndex = 15
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.MinimumSize = New System.Drawing.Size(0, 30)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(759, 30)
        Me.ToolStrip1.TabIndex = 13
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(759, 489)
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.アタッチメント設定ToolStripMenuItem, Me.アタッチメント設定グラフ値ToolStripMenuItem, Me.EcoPowerMeter値セットToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(204, 70)
        '
        'アタッチメント設定ToolStripMenuItem
        '
        Me.アタッチメント設定ToolStripMenuItem.Name = "アタッチメント設定ToolStripMenuItem"
        Me.アタッチメント設定ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.アタッチメント設定ToolStripMenuItem.Text = "アタッチメント設定"
        '
        'アタッチメント設定グラフ値ToolStripMenuItem
        '
        Me.アタッチメント設定グラフ値ToolStripMenuItem.Name = "アタッチメント設定グラフ値ToolStripMenuItem"
        Me.アタッチメント設定グラフ値ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.アタッチメント設定グラフ値ToolStripMenuItem.Text = "アタッチメント設定(グラフ値)"
        '
        'EcoPowerMeter値セットToolStripMenuItem
        '
        Me.EcoPowerMeter値セットToolStripMenuItem.Name = "EcoPowerMeter値セットToolStripMenuItem"
        Me.EcoPowerMeter値セットToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.EcoPowerMeter値セットToolStripMenuItem.Text = "EcoPowerMeter値セット"
        Me.EcoPowerMeter値セットToolStripMenuItem.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(759, 137)
        Me.DataGridView1.TabIndex = 9
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.Green
        Me.ToolStrip2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ToolStrip2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButton3, Me.ToolStripButton9, Me.ToolStripSplitButton2, Me.ToolStripSplitButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripComboBox1, Me.ToolStripButton1})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1016, C_45SECCNT)
        Me.ToolStrip2.TabIndex = 10
        Me.ToolStrip2.Text = "言語"
        '
        'ToolStripSplitButton3
        '
        Me.ToolStripSplitButton3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripSplitButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ToolStripSplitButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.デマンドデータ取得ToolStripMenuItem, Me.ExcelToolStripMenuItem, Me.抽出データのCSV保存ToolStripMenuItem, Me.エコデータ取得既存スキップToolStripMenuItem})
        Me.ToolStripSplitButton3.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripSplitButton3.Image = CType(resources.GetObject("ToolStripSplitButton3.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton3.Name = "ToolStripSplitButton3"
        Me.ToolStripSplitButton3.Size = New System.Drawing.Size(120, 42)
        Me.ToolStripSplitButton3.Text = "ファイル"
        '
        'デマンドデータ取得ToolStripMenuItem
        '
        Me.デマンドデータ取得ToolStripMenuItem.Name = "デマンドデータ取得ToolStripMenuItem"
        Me.デマンドデータ取得ToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.デマンドデータ取得ToolStripMenuItem.Text = "外部データの読込"
        '
        'ExcelToolStripMenuItem
        '
        Me.ExcelToolStripMenuItem.Name = "ExcelToolStripMenuItem"
        Me.ExcelToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.ExcelToolStripMenuItem.Text = "Excel用中間ファイル出力"
        '
        '抽出データのCSV保存ToolStripMenuItem
        '
        Me.抽出データのCSV保存ToolStripMenuItem.Name = "抽出データのCSV保存ToolStripMenuItem"
        Me.抽出データのCSV保存ToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.抽出データのCSV保存ToolStripMenuItem.Text = "抽出データのCSV保存"
        '
        'エコデータ取得既存スキップToolStripMenuItem
        '
        Me.エコデータ取得既存スキップToolStripMenuItem.Name = "エコデータ取得既存スキップToolStripMenuItem"
        Me.エコデータ取得既存スキップToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.エコデータ取得既存スキップToolStripMenuItem.Text = "終了"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.アナライズToolStripMenuItem, Me.警報履歴ToolStripMenuItem})
        Me.ToolStripButton9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(137, 42)
        Me.ToolStripButton9.Text = "アナライズ"
        '
        'アナライズToolStripMenuItem
        '
        Me.アナライズToolStripMenuItem.Name = "アナライズToolStripMenuItem"
        Me.アナライズToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.アナライズToolStripMenuItem.Text = "アナライズ"
        '
        '警報履歴ToolStripMenuItem
        '
        Me.警報履歴ToolStripMenuItem.Name = "警報履歴ToolStripMenuItem"
        Me.警報履歴ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.警報履歴ToolStripMenuItem.Text = "警報履歴"
        '
        'ToolStripSplitButton2
        '
        Me.ToolStripSplitButton2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripSplitButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ロケーションマスタToolStripMenuItem, Me.グループマスタToolStripMenuItem, Me.チャンネルマスタToolStripMenuItem, Me.オンラインToolStripMenuItem1, Me.EcoPowerMeter値セットToolStripMenuItem2})
        Me.ToolStripSplitButton2.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripSplitButton2.Image = CType(resources.GetObject("ToolStripSplitButton2.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        Me.ToolStripSplitButton2.Size = New System.Drawing.Size(86, 42)
        Me.ToolStripSplitButton2.Text = "設定"
        '
        'ロケーションマスタToolStripMenuItem
        '
        Me.ロケーションマスタToolStripMenuItem.Name = "ロケーションマスタToolStripMenuItem"
        Me.ロケーションマスタToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.ロケーションマスタToolStripMenuItem.Text = "ロケーションマスタ"
        Me.ロケーションマスタToolStripMenuItem.Visible = False
        '
        'グループマスタToolStripMenuItem
        '
        Me.グループマスタToolStripMenuItem.Name = "グループマスタToolStripMenuItem"
        Me.グループマスタToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.グループマスタToolStripMenuItem.Text = "グループマスタ"
        Me.グループマスタToolStripMenuItem.Visible = False
        '
        'チャンネルマスタToolStripMenuItem
        '
        Me.チャンネルマスタToolStripMenuItem.Name = "チャンネルマスタToolStripMenuItem"
        Me.チャンネルマスタToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.チャンネルマスタToolStripMenuItem.Text = "チャンネルマスタ"
        Me.チャンネルマスタToolStripMenuItem.Visible = False
        '
        'オンラインToolStripMenuItem1
        '
        Me.オンラインToolStripMenuItem1.Name = "オンラインToolStripMenuItem1"
        Me.オンラインToolStripMenuItem1.Size = New System.Drawing.Size(259, 22)
        Me.オンラインToolStripMenuItem1.Text = "オンライン"
        '
        'EcoPowerMeter値セットToolStripMenuItem2
        '
        Me.EcoPowerMeter値セットToolStripMenuItem2.Name = "EcoPowerMeter値セットToolStripMenuItem2"
        Me.EcoPowerMeter値セットToolStripMenuItem2.Size = New System.Drawing.Size(259, 22)
        Me.EcoPowerMeter値セットToolStripMenuItem2.Text = "EcoPowerMeter値セット"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.子機数設定ToolStripMenuItem, Me.TCPIP設定ToolStripMenuItem, Me.通信基本設定ToolStripMenuItem, Me.EkoKeeperビュアとの通信設定ToolStripMenuItem, Me.通信選択ToolStripMenuItem, Me.LAN設定ToolStripMenuItem, Me.表示基本設定ToolStripMenuItem, Me.ロケーション登録ToolStripMenuItem, Me.FTP基本設定ToolStripMenuItem, Me.UDP基本設定ToolStripMenuItem, Me.メール基本設定ToolStripMenuItem, Me.メール宛先設定ToolStripMenuItem, Me.ライセンス情報ToolStripMenuItem})
        Me.ToolStripSplitButton1.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(120, 42)
        Me.ToolStripSplitButton1.Text = "基本設定"
        '
        '子機数設定ToolStripMenuItem
        '
        Me.子機数設定ToolStripMenuItem.Name = "子機数設定ToolStripMenuItem"
        Me.子機数設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.子機数設定ToolStripMenuItem.Text = "基本設定"
        '
        'TCPIP設定ToolStripMenuItem
        '
        Me.TCPIP設定ToolStripMenuItem.Name = "TCPIP設定ToolStripMenuItem"
        Me.TCPIP設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.TCPIP設定ToolStripMenuItem.Text = "EcoKeeper基本設定"
        '
        '通信基本設定ToolStripMenuItem
        '
        Me.通信基本設定ToolStripMenuItem.Name = "通信基本設定ToolStripMenuItem"
        Me.通信基本設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.通信基本設定ToolStripMenuItem.Text = "EcoKeeper通信設定"
        '
        'EkoKeeperビュアとの通信設定ToolStripMenuItem
        '
        Me.EkoKeeperビュアとの通信設定ToolStripMenuItem.Name = "EkoKeeperビュアとの通信設定ToolStripMenuItem"
        Me.EkoKeeperビュアとの通信設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.EkoKeeperビュアとの通信設定ToolStripMenuItem.Text = "EkoKeeperビュアとの通信設定"
        '
        '通信選択ToolStripMenuItem
        '
        Me.通信選択ToolStripMenuItem.Name = "通信選択ToolStripMenuItem"
        Me.通信選択ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.通信選択ToolStripMenuItem.Text = "通信選択"
        '
        'LAN設定ToolStripMenuItem
        '
        Me.LAN設定ToolStripMenuItem.Name = "LAN設定ToolStripMenuItem"
        Me.LAN設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.LAN設定ToolStripMenuItem.Text = "LAN設定"
        '
        '表示基本設定ToolStripMenuItem
        '
        Me.表示基本設定ToolStripMenuItem.Name = "表示基本設定ToolStripMenuItem"
        Me.表示基本設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.表示基本設定ToolStripMenuItem.Text = "色設定"
        '
        'ロケーション登録ToolStripMenuItem
        '
        Me.ロケーション登録ToolStripMenuItem.Name = "ロケーション登録ToolStripMenuItem"
        Me.ロケーション登録ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.ロケーション登録ToolStripMenuItem.Text = "ロケーション登録"
        '
        'FTP基本設定ToolStripMenuItem
        '
        Me.FTP基本設定ToolStripMenuItem.Name = "FTP基本設定ToolStripMenuItem"
        Me.FTP基本設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.FTP基本設定ToolStripMenuItem.Text = "FTP基本設定"
        '
        'メール基本設定ToolStripMenuItem
        '
        Me.メール基本設定ToolStripMenuItem.Name = "メール基本設定ToolStripMenuItem"
        Me.メール基本設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.メール基本設定ToolStripMenuItem.Text = "メール基本設定(オプション)"
        '
        'メール宛先設定ToolStripMenuItem
        '
        Me.メール宛先設定ToolStripMenuItem.Name = "メール宛先設定ToolStripMenuItem"
        Me.メール宛先設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.メール宛先設定ToolStripMenuItem.Text = "メール宛先設定(オプション)"
        '
        'ライセンス情報ToolStripMenuItem
        '
        Me.ライセンス情報ToolStripMenuItem.Name = "ライセンス情報ToolStripMenuItem"
        Me.ライセンス情報ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.ライセンス情報ToolStripMenuItem.Text = "ライセンス情報登録"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(196, 42)
        Me.ToolStripButton2.Text = "画面のハードコピー"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 42)
        Me.ToolStripButton3.Text = "テストメールの送信"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.AutoSize = False
        Me.ToolStripComboBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(130, 29)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 42)
        Me.ToolStripButton1.Text = "終了"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'UDP基本設定ToolStripMenuItem
        '
        Me.UDP基本設定ToolStripMenuItem.Name = "UDP基本設定ToolStripMenuItem"
        Me.UDP基本設定ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.UDP基本設定ToolStripMenuItem.Text = "UDP基本設定"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 697)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip2)
        Me.KeyPreview = True
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EcoKeeper"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.PanelAlarm.ResumeLayout(False)
        Me.PanelAction.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.PanelGlaphSet.ResumeLayout(False)
        Me.PanelGlaphSet.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
