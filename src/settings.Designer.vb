<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class settings
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(settings))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbCOMPort = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbUDPPort = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cbMinimize = New System.Windows.Forms.CheckBox()
        Me.cbDisableUDP = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbDemoPower = New System.Windows.Forms.TextBox()
        Me.numDemoSWR = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbDemoMOD = New System.Windows.Forms.ComboBox()
        Me.cbUDPIP = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbScalePower = New System.Windows.Forms.TextBox()
        Me.cbDebug = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbAutoscale = New System.Windows.Forms.CheckBox()
        Me.cbResetSWRAfterTX = New System.Windows.Forms.CheckBox()
        Me.cbPortSpeed = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.numDemoSWR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "COM-Port"
        '
        'cbCOMPort
        '
        Me.cbCOMPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCOMPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbCOMPort.FormattingEnabled = True
        Me.cbCOMPort.Location = New System.Drawing.Point(114, 4)
        Me.cbCOMPort.Name = "cbCOMPort"
        Me.cbCOMPort.Size = New System.Drawing.Size(100, 21)
        Me.cbCOMPort.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "UDP IP-Address"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "UDP-Port"
        '
        'tbUDPPort
        '
        Me.tbUDPPort.Location = New System.Drawing.Point(114, 49)
        Me.tbUDPPort.Name = "tbUDPPort"
        Me.tbUDPPort.Size = New System.Drawing.Size(100, 20)
        Me.tbUDPPort.TabIndex = 5
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Black
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Aquamarine
        Me.Button1.Location = New System.Drawing.Point(246, 221)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(132, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "save and close"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cbMinimize
        '
        Me.cbMinimize.AutoSize = True
        Me.cbMinimize.Location = New System.Drawing.Point(6, 94)
        Me.cbMinimize.Name = "cbMinimize"
        Me.cbMinimize.Size = New System.Drawing.Size(112, 17)
        Me.cbMinimize.TabIndex = 7
        Me.cbMinimize.Text = "minimize after start"
        Me.cbMinimize.UseVisualStyleBackColor = True
        '
        'cbDisableUDP
        '
        Me.cbDisableUDP.AutoSize = True
        Me.cbDisableUDP.Location = New System.Drawing.Point(6, 74)
        Me.cbDisableUDP.Name = "cbDisableUDP"
        Me.cbDisableUDP.Size = New System.Drawing.Size(120, 17)
        Me.cbDisableUDP.TabIndex = 9
        Me.cbDisableUDP.Text = "disable UDP-Output"
        Me.cbDisableUDP.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Demo: Fwd PWR"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Demo: SWR"
        '
        'tbDemoPower
        '
        Me.tbDemoPower.Location = New System.Drawing.Point(140, 139)
        Me.tbDemoPower.Name = "tbDemoPower"
        Me.tbDemoPower.Size = New System.Drawing.Size(59, 20)
        Me.tbDemoPower.TabIndex = 12
        Me.tbDemoPower.Text = "100"
        '
        'numDemoSWR
        '
        Me.numDemoSWR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numDemoSWR.DecimalPlaces = 2
        Me.numDemoSWR.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numDemoSWR.Location = New System.Drawing.Point(140, 164)
        Me.numDemoSWR.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numDemoSWR.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDemoSWR.Name = "numDemoSWR"
        Me.numDemoSWR.Size = New System.Drawing.Size(59, 20)
        Me.numDemoSWR.TabIndex = 13
        Me.numDemoSWR.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 193)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Demo: MOD"
        '
        'cbDemoMOD
        '
        Me.cbDemoMOD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDemoMOD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbDemoMOD.FormattingEnabled = True
        Me.cbDemoMOD.Items.AddRange(New Object() {"SSB", "Carrier"})
        Me.cbDemoMOD.Location = New System.Drawing.Point(140, 191)
        Me.cbDemoMOD.Name = "cbDemoMOD"
        Me.cbDemoMOD.Size = New System.Drawing.Size(100, 21)
        Me.cbDemoMOD.TabIndex = 15
        '
        'cbUDPIP
        '
        Me.cbUDPIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbUDPIP.FormattingEnabled = True
        Me.cbUDPIP.Location = New System.Drawing.Point(114, 27)
        Me.cbUDPIP.Name = "cbUDPIP"
        Me.cbUDPIP.Size = New System.Drawing.Size(100, 21)
        Me.cbUDPIP.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 118)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Scale for bargraph"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(201, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Watt"
        '
        'tbScalePower
        '
        Me.tbScalePower.Location = New System.Drawing.Point(140, 113)
        Me.tbScalePower.Name = "tbScalePower"
        Me.tbScalePower.Size = New System.Drawing.Size(59, 20)
        Me.tbScalePower.TabIndex = 20
        Me.tbScalePower.Text = "100"
        '
        'cbDebug
        '
        Me.cbDebug.AutoSize = True
        Me.cbDebug.BackColor = System.Drawing.Color.Transparent
        Me.cbDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDebug.ForeColor = System.Drawing.Color.Black
        Me.cbDebug.Location = New System.Drawing.Point(139, 74)
        Me.cbDebug.Name = "cbDebug"
        Me.cbDebug.Size = New System.Drawing.Size(106, 17)
        Me.cbDebug.TabIndex = 21
        Me.cbDebug.Text = "create debug log"
        Me.cbDebug.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(140, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(221, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "%appdata%\documents\LP100A-UDP-Bridge"
        '
        'cbAutoscale
        '
        Me.cbAutoscale.AutoSize = True
        Me.cbAutoscale.Location = New System.Drawing.Point(251, 116)
        Me.cbAutoscale.Name = "cbAutoscale"
        Me.cbAutoscale.Size = New System.Drawing.Size(75, 17)
        Me.cbAutoscale.TabIndex = 23
        Me.cbAutoscale.Text = "auto scale"
        Me.cbAutoscale.UseVisualStyleBackColor = True
        '
        'cbResetSWRAfterTX
        '
        Me.cbResetSWRAfterTX.AutoSize = True
        Me.cbResetSWRAfterTX.Location = New System.Drawing.Point(251, 164)
        Me.cbResetSWRAfterTX.Name = "cbResetSWRAfterTX"
        Me.cbResetSWRAfterTX.Size = New System.Drawing.Size(119, 17)
        Me.cbResetSWRAfterTX.TabIndex = 24
        Me.cbResetSWRAfterTX.Text = "reset SWR after TX"
        Me.cbResetSWRAfterTX.UseVisualStyleBackColor = True
        '
        'cbPortSpeed
        '
        Me.cbPortSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPortSpeed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbPortSpeed.FormattingEnabled = True
        Me.cbPortSpeed.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200"})
        Me.cbPortSpeed.Location = New System.Drawing.Point(226, 4)
        Me.cbPortSpeed.Name = "cbPortSpeed"
        Me.cbPortSpeed.Size = New System.Drawing.Size(100, 21)
        Me.cbPortSpeed.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(332, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "bits/s"
        '
        'settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Turquoise
        Me.ClientSize = New System.Drawing.Size(381, 248)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cbPortSpeed)
        Me.Controls.Add(Me.cbResetSWRAfterTX)
        Me.Controls.Add(Me.cbAutoscale)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbDebug)
        Me.Controls.Add(Me.tbScalePower)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cbUDPIP)
        Me.Controls.Add(Me.cbDemoMOD)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.numDemoSWR)
        Me.Controls.Add(Me.tbDemoPower)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbDisableUDP)
        Me.Controls.Add(Me.cbMinimize)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tbUDPPort)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbCOMPort)
        Me.Controls.Add(Me.Label1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(397, 287)
        Me.MinimumSize = New System.Drawing.Size(397, 287)
        Me.Name = "settings"
        Me.Text = "settings"
        CType(Me.numDemoSWR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents cbCOMPort As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents tbUDPPort As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents cbMinimize As CheckBox
    Friend WithEvents cbDisableUDP As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents tbDemoPower As TextBox
    Friend WithEvents numDemoSWR As NumericUpDown
    Friend WithEvents Label7 As Label
    Friend WithEvents cbDemoMOD As ComboBox
    Friend WithEvents cbUDPIP As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents tbScalePower As TextBox
    Friend WithEvents cbDebug As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cbAutoscale As CheckBox
    Friend WithEvents cbResetSWRAfterTX As CheckBox
    Friend WithEvents cbPortSpeed As ComboBox
    Friend WithEvents Label10 As Label
End Class
