<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.sendTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblSWR = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOnTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblMode = New System.Windows.Forms.Label()
        Me.lblPeakAvgTune = New System.Windows.Forms.Label()
        Me.lblCOM = New System.Windows.Forms.Label()
        Me.lblUDP = New System.Windows.Forms.Label()
        Me.TimerUDPSendLED = New System.Windows.Forms.Timer(Me.components)
        Me.lblCOMPort = New System.Windows.Forms.Label()
        Me.lblUDPinfo = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.pbPeakAvgTune = New System.Windows.Forms.PictureBox()
        Me.pbMode = New System.Windows.Forms.PictureBox()
        Me.tray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.TimerSerialWatchDog = New System.Windows.Forms.Timer(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TimerDemoData = New System.Windows.Forms.Timer(Me.components)
        Me.pbDemoTX = New System.Windows.Forms.PictureBox()
        Me.lblDemoTX = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblPhase = New System.Windows.Forms.Label()
        Me.lbldbm = New System.Windows.Forms.Label()
        Me.LblPower = New System.Windows.Forms.Label()
        Me.lblref = New System.Windows.Forms.Label()
        Me.pnSpacerFWD = New System.Windows.Forms.Panel()
        Me.pnSpacerREF = New System.Windows.Forms.Panel()
        Me.pnSpacerSWR = New System.Windows.Forms.Panel()
        Me.pbAlarm = New System.Windows.Forms.PictureBox()
        Me.LblSWRAlarm = New System.Windows.Forms.Label()
        Me.TimerAlarmChange = New System.Windows.Forms.Timer(Me.components)
        Me.lblNoticeProcessRunning = New System.Windows.Forms.Label()
        Me.pnlNotice = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.pnLevelBackground = New System.Windows.Forms.Panel()
        Me.pnLevel = New System.Windows.Forms.Panel()
        Me.lblBargraphScale = New System.Windows.Forms.Label()
        Me.lblPeak = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblR = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.TimerCPUUsage = New System.Windows.Forms.Timer(Me.components)
        Me.pbDonate = New System.Windows.Forms.PictureBox()
        Me.LblCallsign = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pbPeakAvgTune, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDemoTX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAlarm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNotice.SuspendLayout()
        Me.pnLevelBackground.SuspendLayout()
        CType(Me.pbDonate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SerialPort1
        '
        '
        'sendTimer
        '
        Me.sendTimer.Interval = 150
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Aqua
        Me.Label2.Location = New System.Drawing.Point(5, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 20)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "FWD"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.UseCompatibleTextRendering = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Aqua
        Me.Label3.Location = New System.Drawing.Point(5, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 20)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "REF"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.UseCompatibleTextRendering = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Aqua
        Me.Label4.Location = New System.Drawing.Point(5, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 20)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "SWR"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.UseCompatibleTextRendering = True
        '
        'lblSWR
        '
        Me.lblSWR.BackColor = System.Drawing.Color.Transparent
        Me.lblSWR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSWR.ForeColor = System.Drawing.Color.Aqua
        Me.lblSWR.Location = New System.Drawing.Point(74, 80)
        Me.lblSWR.Name = "lblSWR"
        Me.lblSWR.Size = New System.Drawing.Size(105, 20)
        Me.lblSWR.TabIndex = 14
        Me.lblSWR.Text = "---"
        Me.lblSWR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSWR.UseCompatibleTextRendering = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuSetup, Me.ToolStripMenuOnTop, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(333, 24)
        Me.MenuStrip1.TabIndex = 17
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuSetup
        '
        Me.ToolStripMenuSetup.Name = "ToolStripMenuSetup"
        Me.ToolStripMenuSetup.Size = New System.Drawing.Size(49, 20)
        Me.ToolStripMenuSetup.Text = "Setup"
        '
        'ToolStripMenuOnTop
        '
        Me.ToolStripMenuOnTop.Name = "ToolStripMenuOnTop"
        Me.ToolStripMenuOnTop.Size = New System.Drawing.Size(57, 20)
        Me.ToolStripMenuOnTop.Text = "On Top"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(75, 20)
        Me.ToolStripMenuItem1.Text = "Reinitialize"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(52, 20)
        Me.ToolStripMenuItem2.Text = "About"
        '
        'LblMode
        '
        Me.LblMode.AutoSize = True
        Me.LblMode.BackColor = System.Drawing.Color.Transparent
        Me.LblMode.ForeColor = System.Drawing.Color.White
        Me.LblMode.Location = New System.Drawing.Point(271, 74)
        Me.LblMode.Name = "LblMode"
        Me.LblMode.Size = New System.Drawing.Size(34, 13)
        Me.LblMode.TabIndex = 140
        Me.LblMode.Text = "Mode"
        '
        'lblPeakAvgTune
        '
        Me.lblPeakAvgTune.AutoSize = True
        Me.lblPeakAvgTune.BackColor = System.Drawing.Color.Transparent
        Me.lblPeakAvgTune.ForeColor = System.Drawing.Color.White
        Me.lblPeakAvgTune.Location = New System.Drawing.Point(243, 28)
        Me.lblPeakAvgTune.Name = "lblPeakAvgTune"
        Me.lblPeakAvgTune.Size = New System.Drawing.Size(86, 13)
        Me.lblPeakAvgTune.TabIndex = 142
        Me.lblPeakAvgTune.Text = "Peak/Avg/Tune"
        '
        'lblCOM
        '
        Me.lblCOM.AutoSize = True
        Me.lblCOM.BackColor = System.Drawing.Color.Transparent
        Me.lblCOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCOM.ForeColor = System.Drawing.Color.Red
        Me.lblCOM.Location = New System.Drawing.Point(5, 151)
        Me.lblCOM.Name = "lblCOM"
        Me.lblCOM.Size = New System.Drawing.Size(66, 20)
        Me.lblCOM.TabIndex = 145
        Me.lblCOM.Text = "COM Port"
        Me.lblCOM.UseCompatibleTextRendering = True
        '
        'lblUDP
        '
        Me.lblUDP.AutoSize = True
        Me.lblUDP.BackColor = System.Drawing.Color.Transparent
        Me.lblUDP.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUDP.ForeColor = System.Drawing.Color.Red
        Me.lblUDP.Location = New System.Drawing.Point(5, 171)
        Me.lblUDP.Name = "lblUDP"
        Me.lblUDP.Size = New System.Drawing.Size(60, 20)
        Me.lblUDP.TabIndex = 146
        Me.lblUDP.Text = "UDP Out"
        Me.lblUDP.UseCompatibleTextRendering = True
        '
        'TimerUDPSendLED
        '
        Me.TimerUDPSendLED.Interval = 150
        '
        'lblCOMPort
        '
        Me.lblCOMPort.AutoSize = True
        Me.lblCOMPort.BackColor = System.Drawing.Color.Transparent
        Me.lblCOMPort.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCOMPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCOMPort.ForeColor = System.Drawing.Color.Red
        Me.lblCOMPort.Location = New System.Drawing.Point(153, 151)
        Me.lblCOMPort.Name = "lblCOMPort"
        Me.lblCOMPort.Size = New System.Drawing.Size(19, 20)
        Me.lblCOMPort.TabIndex = 149
        Me.lblCOMPort.Text = "---"
        Me.lblCOMPort.UseCompatibleTextRendering = True
        '
        'lblUDPinfo
        '
        Me.lblUDPinfo.AutoSize = True
        Me.lblUDPinfo.BackColor = System.Drawing.Color.Transparent
        Me.lblUDPinfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUDPinfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUDPinfo.ForeColor = System.Drawing.Color.Red
        Me.lblUDPinfo.Location = New System.Drawing.Point(153, 171)
        Me.lblUDPinfo.Name = "lblUDPinfo"
        Me.lblUDPinfo.Size = New System.Drawing.Size(19, 20)
        Me.lblUDPinfo.TabIndex = 150
        Me.lblUDPinfo.Text = "---"
        Me.lblUDPinfo.UseCompatibleTextRendering = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(214, 222)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(619, 150)
        Me.RichTextBox1.TabIndex = 151
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(385, 92)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 152
        Me.Button1.Text = "stop timer"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(466, 92)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 153
        Me.Button2.Text = "start timer"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'pbPeakAvgTune
        '
        Me.pbPeakAvgTune.BackgroundImage = CType(resources.GetObject("pbPeakAvgTune.BackgroundImage"), System.Drawing.Image)
        Me.pbPeakAvgTune.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbPeakAvgTune.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPeakAvgTune.Location = New System.Drawing.Point(271, 37)
        Me.pbPeakAvgTune.Name = "pbPeakAvgTune"
        Me.pbPeakAvgTune.Size = New System.Drawing.Size(30, 36)
        Me.pbPeakAvgTune.TabIndex = 141
        Me.pbPeakAvgTune.TabStop = False
        '
        'pbMode
        '
        Me.pbMode.BackgroundImage = CType(resources.GetObject("pbMode.BackgroundImage"), System.Drawing.Image)
        Me.pbMode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbMode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbMode.Location = New System.Drawing.Point(271, 82)
        Me.pbMode.Name = "pbMode"
        Me.pbMode.Size = New System.Drawing.Size(30, 36)
        Me.pbMode.TabIndex = 139
        Me.pbMode.TabStop = False
        '
        'tray
        '
        Me.tray.BalloonTipText = "right click for menu"
        Me.tray.Icon = CType(resources.GetObject("tray.Icon"), System.Drawing.Icon)
        Me.tray.Text = "LP100A-UDP-Bridge"
        Me.tray.Visible = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Aqua
        Me.Label8.Location = New System.Drawing.Point(5, 101)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 20)
        Me.Label8.TabIndex = 154
        Me.Label8.Text = "Z"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.UseCompatibleTextRendering = True
        '
        'lblZ
        '
        Me.lblZ.AutoSize = True
        Me.lblZ.BackColor = System.Drawing.Color.Transparent
        Me.lblZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZ.ForeColor = System.Drawing.Color.Aqua
        Me.lblZ.Location = New System.Drawing.Point(26, 101)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(17, 19)
        Me.lblZ.TabIndex = 155
        Me.lblZ.Text = "---"
        Me.lblZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblZ.UseCompatibleTextRendering = True
        '
        'TimerSerialWatchDog
        '
        Me.TimerSerialWatchDog.Interval = 2000
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Aqua
        Me.Label9.Location = New System.Drawing.Point(189, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 20)
        Me.Label9.TabIndex = 156
        Me.Label9.Text = "W"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.UseCompatibleTextRendering = True
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Aqua
        Me.Label10.Location = New System.Drawing.Point(189, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 20)
        Me.Label10.TabIndex = 157
        Me.Label10.Text = "W"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.UseCompatibleTextRendering = True
        '
        'TimerDemoData
        '
        '
        'pbDemoTX
        '
        Me.pbDemoTX.BackgroundImage = CType(resources.GetObject("pbDemoTX.BackgroundImage"), System.Drawing.Image)
        Me.pbDemoTX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbDemoTX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbDemoTX.Location = New System.Drawing.Point(230, 82)
        Me.pbDemoTX.Name = "pbDemoTX"
        Me.pbDemoTX.Size = New System.Drawing.Size(30, 36)
        Me.pbDemoTX.TabIndex = 158
        Me.pbDemoTX.TabStop = False
        Me.pbDemoTX.Visible = False
        '
        'lblDemoTX
        '
        Me.lblDemoTX.AutoSize = True
        Me.lblDemoTX.BackColor = System.Drawing.Color.Transparent
        Me.lblDemoTX.ForeColor = System.Drawing.Color.White
        Me.lblDemoTX.Location = New System.Drawing.Point(215, 74)
        Me.lblDemoTX.Name = "lblDemoTX"
        Me.lblDemoTX.Size = New System.Drawing.Size(56, 13)
        Me.lblDemoTX.TabIndex = 159
        Me.lblDemoTX.Text = "DEMO-TX"
        Me.lblDemoTX.Visible = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Aqua
        Me.Label11.Location = New System.Drawing.Point(70, 101)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 20)
        Me.Label11.TabIndex = 160
        Me.Label11.Text = "Ph"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.UseCompatibleTextRendering = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Aqua
        Me.Label12.Location = New System.Drawing.Point(147, 101)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 20)
        Me.Label12.TabIndex = 161
        Me.Label12.Text = "dBm"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.UseCompatibleTextRendering = True
        '
        'lblPhase
        '
        Me.lblPhase.AutoSize = True
        Me.lblPhase.BackColor = System.Drawing.Color.Transparent
        Me.lblPhase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhase.ForeColor = System.Drawing.Color.Aqua
        Me.lblPhase.Location = New System.Drawing.Point(94, 101)
        Me.lblPhase.Name = "lblPhase"
        Me.lblPhase.Size = New System.Drawing.Size(17, 19)
        Me.lblPhase.TabIndex = 162
        Me.lblPhase.Text = "---"
        Me.lblPhase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPhase.UseCompatibleTextRendering = True
        '
        'lbldbm
        '
        Me.lbldbm.AutoSize = True
        Me.lbldbm.BackColor = System.Drawing.Color.Transparent
        Me.lbldbm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldbm.ForeColor = System.Drawing.Color.Aqua
        Me.lbldbm.Location = New System.Drawing.Point(177, 101)
        Me.lbldbm.Name = "lbldbm"
        Me.lbldbm.Size = New System.Drawing.Size(17, 19)
        Me.lbldbm.TabIndex = 163
        Me.lbldbm.Text = "---"
        Me.lbldbm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldbm.UseCompatibleTextRendering = True
        '
        'LblPower
        '
        Me.LblPower.BackColor = System.Drawing.Color.Transparent
        Me.LblPower.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPower.ForeColor = System.Drawing.Color.Aqua
        Me.LblPower.Location = New System.Drawing.Point(74, 36)
        Me.LblPower.Name = "LblPower"
        Me.LblPower.Size = New System.Drawing.Size(105, 20)
        Me.LblPower.TabIndex = 8
        Me.LblPower.Text = "---"
        Me.LblPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPower.UseCompatibleTextRendering = True
        '
        'lblref
        '
        Me.lblref.BackColor = System.Drawing.Color.Transparent
        Me.lblref.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblref.ForeColor = System.Drawing.Color.Aqua
        Me.lblref.Location = New System.Drawing.Point(74, 58)
        Me.lblref.Name = "lblref"
        Me.lblref.Size = New System.Drawing.Size(105, 20)
        Me.lblref.TabIndex = 13
        Me.lblref.Text = "---"
        Me.lblref.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblref.UseCompatibleTextRendering = True
        '
        'pnSpacerFWD
        '
        Me.pnSpacerFWD.BackColor = System.Drawing.Color.Teal
        Me.pnSpacerFWD.Location = New System.Drawing.Point(56, 53)
        Me.pnSpacerFWD.Name = "pnSpacerFWD"
        Me.pnSpacerFWD.Size = New System.Drawing.Size(100, 2)
        Me.pnSpacerFWD.TabIndex = 164
        '
        'pnSpacerREF
        '
        Me.pnSpacerREF.BackColor = System.Drawing.Color.LightSeaGreen
        Me.pnSpacerREF.Location = New System.Drawing.Point(56, 74)
        Me.pnSpacerREF.Name = "pnSpacerREF"
        Me.pnSpacerREF.Size = New System.Drawing.Size(100, 2)
        Me.pnSpacerREF.TabIndex = 165
        '
        'pnSpacerSWR
        '
        Me.pnSpacerSWR.BackColor = System.Drawing.Color.LightSeaGreen
        Me.pnSpacerSWR.Location = New System.Drawing.Point(56, 96)
        Me.pnSpacerSWR.Name = "pnSpacerSWR"
        Me.pnSpacerSWR.Size = New System.Drawing.Size(100, 2)
        Me.pnSpacerSWR.TabIndex = 166
        '
        'pbAlarm
        '
        Me.pbAlarm.BackgroundImage = CType(resources.GetObject("pbAlarm.BackgroundImage"), System.Drawing.Image)
        Me.pbAlarm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbAlarm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAlarm.Location = New System.Drawing.Point(271, 126)
        Me.pbAlarm.Name = "pbAlarm"
        Me.pbAlarm.Size = New System.Drawing.Size(30, 36)
        Me.pbAlarm.TabIndex = 167
        Me.pbAlarm.TabStop = False
        '
        'LblSWRAlarm
        '
        Me.LblSWRAlarm.BackColor = System.Drawing.Color.Transparent
        Me.LblSWRAlarm.ForeColor = System.Drawing.Color.White
        Me.LblSWRAlarm.Location = New System.Drawing.Point(261, 118)
        Me.LblSWRAlarm.Name = "LblSWRAlarm"
        Me.LblSWRAlarm.Size = New System.Drawing.Size(60, 13)
        Me.LblSWRAlarm.TabIndex = 168
        Me.LblSWRAlarm.Text = "Alarm"
        '
        'TimerAlarmChange
        '
        Me.TimerAlarmChange.Interval = 250
        '
        'lblNoticeProcessRunning
        '
        Me.lblNoticeProcessRunning.BackColor = System.Drawing.Color.Maroon
        Me.lblNoticeProcessRunning.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoticeProcessRunning.ForeColor = System.Drawing.Color.White
        Me.lblNoticeProcessRunning.Location = New System.Drawing.Point(7, 7)
        Me.lblNoticeProcessRunning.Name = "lblNoticeProcessRunning"
        Me.lblNoticeProcessRunning.Size = New System.Drawing.Size(100, 30)
        Me.lblNoticeProcessRunning.TabIndex = 169
        Me.lblNoticeProcessRunning.Text = "Label1"
        Me.lblNoticeProcessRunning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlNotice
        '
        Me.pnlNotice.BackColor = System.Drawing.Color.White
        Me.pnlNotice.Controls.Add(Me.Button4)
        Me.pnlNotice.Controls.Add(Me.Label1)
        Me.pnlNotice.Controls.Add(Me.Button3)
        Me.pnlNotice.Controls.Add(Me.lblNoticeProcessRunning)
        Me.pnlNotice.Location = New System.Drawing.Point(230, 167)
        Me.pnlNotice.Name = "pnlNotice"
        Me.pnlNotice.Size = New System.Drawing.Size(371, 205)
        Me.pnlNotice.TabIndex = 170
        Me.pnlNotice.Visible = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Turquoise
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(209, 120)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(114, 35)
        Me.Button4.TabIndex = 172
        Me.Button4.Text = "Close"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Cyan
        Me.Label1.Location = New System.Drawing.Point(8, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(291, 54)
        Me.Label1.TabIndex = 171
        Me.Label1.Text = "A serial port can only be used once, so you" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will get no serial connection with this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "program instance to the same port."
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Turquoise
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(12, 120)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(185, 35)
        Me.Button3.TabIndex = 170
        Me.Button3.Text = "OK, got it (continue)"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'pnLevelBackground
        '
        Me.pnLevelBackground.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnLevelBackground.Controls.Add(Me.pnLevel)
        Me.pnLevelBackground.Location = New System.Drawing.Point(9, 28)
        Me.pnLevelBackground.Name = "pnLevelBackground"
        Me.pnLevelBackground.Size = New System.Drawing.Size(195, 5)
        Me.pnLevelBackground.TabIndex = 171
        '
        'pnLevel
        '
        Me.pnLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(135, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.pnLevel.BackgroundImage = CType(resources.GetObject("pnLevel.BackgroundImage"), System.Drawing.Image)
        Me.pnLevel.Location = New System.Drawing.Point(-3, 0)
        Me.pnLevel.Name = "pnLevel"
        Me.pnLevel.Size = New System.Drawing.Size(195, 5)
        Me.pnLevel.TabIndex = 135
        '
        'lblBargraphScale
        '
        Me.lblBargraphScale.AutoSize = True
        Me.lblBargraphScale.BackColor = System.Drawing.Color.Transparent
        Me.lblBargraphScale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBargraphScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBargraphScale.ForeColor = System.Drawing.Color.Aqua
        Me.lblBargraphScale.Location = New System.Drawing.Point(186, 24)
        Me.lblBargraphScale.Name = "lblBargraphScale"
        Me.lblBargraphScale.Size = New System.Drawing.Size(39, 13)
        Me.lblBargraphScale.TabIndex = 172
        Me.lblBargraphScale.Text = "Label5"
        '
        'lblPeak
        '
        Me.lblPeak.AutoSize = True
        Me.lblPeak.BackColor = System.Drawing.Color.Transparent
        Me.lblPeak.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPeak.ForeColor = System.Drawing.Color.DarkTurquoise
        Me.lblPeak.Location = New System.Drawing.Point(219, 58)
        Me.lblPeak.Name = "lblPeak"
        Me.lblPeak.Size = New System.Drawing.Size(16, 13)
        Me.lblPeak.TabIndex = 173
        Me.lblPeak.Text = "---"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label5.ForeColor = System.Drawing.Color.DarkTurquoise
        Me.Label5.Location = New System.Drawing.Point(217, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 174
        Me.Label5.Text = "Peak"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Aqua
        Me.Label6.Location = New System.Drawing.Point(5, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 20)
        Me.Label6.TabIndex = 175
        Me.Label6.Text = "R"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.UseCompatibleTextRendering = True
        '
        'lblR
        '
        Me.lblR.AutoSize = True
        Me.lblR.BackColor = System.Drawing.Color.Transparent
        Me.lblR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR.ForeColor = System.Drawing.Color.Aqua
        Me.lblR.Location = New System.Drawing.Point(26, 125)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(17, 19)
        Me.lblR.TabIndex = 176
        Me.lblR.Text = "---"
        Me.lblR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblR.UseCompatibleTextRendering = True
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Aqua
        Me.Label13.Location = New System.Drawing.Point(70, 125)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 20)
        Me.Label13.TabIndex = 177
        Me.Label13.Text = "X"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.UseCompatibleTextRendering = True
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.BackColor = System.Drawing.Color.Transparent
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.ForeColor = System.Drawing.Color.Aqua
        Me.lblX.Location = New System.Drawing.Point(94, 125)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(17, 19)
        Me.lblX.TabIndex = 178
        Me.lblX.Text = "---"
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblX.UseCompatibleTextRendering = True
        '
        'TimerCPUUsage
        '
        Me.TimerCPUUsage.Interval = 1000
        '
        'pbDonate
        '
        Me.pbDonate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDonate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbDonate.Image = CType(resources.GetObject("pbDonate.Image"), System.Drawing.Image)
        Me.pbDonate.Location = New System.Drawing.Point(152, 124)
        Me.pbDonate.Name = "pbDonate"
        Me.pbDonate.Size = New System.Drawing.Size(103, 22)
        Me.pbDonate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbDonate.TabIndex = 179
        Me.pbDonate.TabStop = False
        '
        'LblCallsign
        '
        Me.LblCallsign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblCallsign.BackColor = System.Drawing.Color.Transparent
        Me.LblCallsign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCallsign.ForeColor = System.Drawing.Color.Teal
        Me.LblCallsign.Location = New System.Drawing.Point(147, 123)
        Me.LblCallsign.Name = "LblCallsign"
        Me.LblCallsign.Size = New System.Drawing.Size(113, 19)
        Me.LblCallsign.TabIndex = 180
        Me.LblCallsign.Text = "Label1"
        Me.LblCallsign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCallsign.UseCompatibleTextRendering = True
        Me.LblCallsign.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(333, 190)
        Me.Controls.Add(Me.LblCallsign)
        Me.Controls.Add(Me.pbDonate)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblR)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblPeak)
        Me.Controls.Add(Me.lblBargraphScale)
        Me.Controls.Add(Me.pnLevelBackground)
        Me.Controls.Add(Me.pnlNotice)
        Me.Controls.Add(Me.LblSWRAlarm)
        Me.Controls.Add(Me.pbAlarm)
        Me.Controls.Add(Me.pnSpacerSWR)
        Me.Controls.Add(Me.pnSpacerREF)
        Me.Controls.Add(Me.pnSpacerFWD)
        Me.Controls.Add(Me.lbldbm)
        Me.Controls.Add(Me.lblPhase)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblDemoTX)
        Me.Controls.Add(Me.pbDemoTX)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblZ)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.lblUDPinfo)
        Me.Controls.Add(Me.lblCOMPort)
        Me.Controls.Add(Me.lblUDP)
        Me.Controls.Add(Me.lblCOM)
        Me.Controls.Add(Me.lblPeakAvgTune)
        Me.Controls.Add(Me.pbPeakAvgTune)
        Me.Controls.Add(Me.LblMode)
        Me.Controls.Add(Me.pbMode)
        Me.Controls.Add(Me.lblSWR)
        Me.Controls.Add(Me.lblref)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblPower)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(349, 229)
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.Text = "Form1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pbPeakAvgTune, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDemoTX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAlarm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNotice.ResumeLayout(False)
        Me.pnlNotice.PerformLayout()
        Me.pnLevelBackground.ResumeLayout(False)
        CType(Me.pbDonate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents sendTimer As Timer
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblSWR As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolStripMenuSetup As ToolStripMenuItem
    Friend WithEvents pbMode As PictureBox
    Friend WithEvents LblMode As Label
    Friend WithEvents pbPeakAvgTune As PictureBox
    Friend WithEvents lblPeakAvgTune As Label
    Friend WithEvents ToolStripMenuOnTop As ToolStripMenuItem
    Friend WithEvents lblCOM As Label
    Friend WithEvents lblUDP As Label
    Friend WithEvents TimerUDPSendLED As Timer
    Friend WithEvents lblCOMPort As Label
    Friend WithEvents lblUDPinfo As Label
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents tray As NotifyIcon
    Friend WithEvents Label8 As Label
    Friend WithEvents lblZ As Label
    Friend WithEvents TimerSerialWatchDog As Timer
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TimerDemoData As Timer
    Friend WithEvents pbDemoTX As PictureBox
    Friend WithEvents lblDemoTX As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblPhase As Label
    Friend WithEvents lbldbm As Label
    Friend WithEvents LblPower As Label
    Friend WithEvents lblref As Label
    Friend WithEvents pnSpacerFWD As Panel
    Friend WithEvents pnSpacerREF As Panel
    Friend WithEvents pnSpacerSWR As Panel
    Friend WithEvents pbAlarm As PictureBox
    Friend WithEvents LblSWRAlarm As Label
    Friend WithEvents TimerAlarmChange As Timer
    Friend WithEvents lblNoticeProcessRunning As Label
    Friend WithEvents pnlNotice As Panel
    Friend WithEvents Button3 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents pnLevelBackground As Panel
    Friend WithEvents pnLevel As Panel
    Friend WithEvents lblBargraphScale As Label
    Friend WithEvents lblPeak As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblR As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents lblX As Label
    Friend WithEvents TimerCPUUsage As Timer
    Friend WithEvents pbDonate As PictureBox
    Friend WithEvents LblCallsign As Label
End Class
