<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFrequencyScan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFrequencyScan))
        Me.btnRcvr = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.udScanDelay = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.udScanSpeed = New System.Windows.Forms.NumericUpDown
        Me.btnStartStop = New System.Windows.Forms.Button
        Me.pbSignalLevel = New System.Windows.Forms.ProgressBar
        Me.tbThreshold = New System.Windows.Forms.TrackBar
        Me.txtLowLimit = New System.Windows.Forms.TextBox
        Me.txtHighLimit = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.udStepSize = New System.Windows.Forms.NumericUpDown
        Me.tmrScan = New System.Windows.Forms.Timer(Me.components)
        CType(Me.udScanDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udScanSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udStepSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRcvr
        '
        Me.btnRcvr.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnRcvr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRcvr.Location = New System.Drawing.Point(644, 10)
        Me.btnRcvr.Name = "btnRcvr"
        Me.btnRcvr.Size = New System.Drawing.Size(44, 34)
        Me.btnRcvr.TabIndex = 19
        Me.btnRcvr.Text = "RX1"
        Me.btnRcvr.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(587, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Delay"
        '
        'udScanDelay
        '
        Me.udScanDelay.DecimalPlaces = 1
        Me.udScanDelay.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udScanDelay.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udScanDelay.Location = New System.Drawing.Point(590, 23)
        Me.udScanDelay.Maximum = New Decimal(New Integer() {100, 0, 0, 65536})
        Me.udScanDelay.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udScanDelay.Name = "udScanDelay"
        Me.udScanDelay.Size = New System.Drawing.Size(47, 22)
        Me.udScanDelay.TabIndex = 17
        Me.udScanDelay.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(230, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Low Limit (MHz) "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(530, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Speed"
        '
        'udScanSpeed
        '
        Me.udScanSpeed.DecimalPlaces = 2
        Me.udScanSpeed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udScanSpeed.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.udScanSpeed.Location = New System.Drawing.Point(533, 23)
        Me.udScanSpeed.Maximum = New Decimal(New Integer() {100, 0, 0, 65536})
        Me.udScanSpeed.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.udScanSpeed.Name = "udScanSpeed"
        Me.udScanSpeed.Size = New System.Drawing.Size(47, 22)
        Me.udScanSpeed.TabIndex = 13
        Me.udScanSpeed.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'btnStartStop
        '
        Me.btnStartStop.BackColor = System.Drawing.Color.PaleGreen
        Me.btnStartStop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartStop.Location = New System.Drawing.Point(12, 10)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(44, 36)
        Me.btnStartStop.TabIndex = 12
        Me.btnStartStop.Text = "Start"
        Me.btnStartStop.UseVisualStyleBackColor = False
        '
        'pbSignalLevel
        '
        Me.pbSignalLevel.Location = New System.Drawing.Point(62, 36)
        Me.pbSignalLevel.Maximum = 260
        Me.pbSignalLevel.Name = "pbSignalLevel"
        Me.pbSignalLevel.Size = New System.Drawing.Size(159, 10)
        Me.pbSignalLevel.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbSignalLevel.TabIndex = 11
        '
        'tbThreshold
        '
        Me.tbThreshold.Location = New System.Drawing.Point(53, 10)
        Me.tbThreshold.Maximum = 260
        Me.tbThreshold.Name = "tbThreshold"
        Me.tbThreshold.Size = New System.Drawing.Size(174, 45)
        Me.tbThreshold.TabIndex = 10
        Me.tbThreshold.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'txtLowLimit
        '
        Me.txtLowLimit.Location = New System.Drawing.Point(233, 24)
        Me.txtLowLimit.Name = "txtLowLimit"
        Me.txtLowLimit.Size = New System.Drawing.Size(95, 20)
        Me.txtLowLimit.TabIndex = 20
        '
        'txtHighLimit
        '
        Me.txtHighLimit.Location = New System.Drawing.Point(338, 24)
        Me.txtHighLimit.Name = "txtHighLimit"
        Me.txtHighLimit.Size = New System.Drawing.Size(95, 20)
        Me.txtHighLimit.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(335, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "High Limit (MHz) "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(440, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Tune Step (kHz)"
        '
        'udStepSize
        '
        Me.udStepSize.DecimalPlaces = 2
        Me.udStepSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udStepSize.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.udStepSize.Location = New System.Drawing.Point(443, 23)
        Me.udStepSize.Maximum = New Decimal(New Integer() {100, 0, 0, 65536})
        Me.udStepSize.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.udStepSize.Name = "udStepSize"
        Me.udStepSize.Size = New System.Drawing.Size(80, 22)
        Me.udStepSize.TabIndex = 23
        Me.udStepSize.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'tmrScan
        '
        '
        'frmFrequencyScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(700, 58)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.udStepSize)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtHighLimit)
        Me.Controls.Add(Me.txtLowLimit)
        Me.Controls.Add(Me.btnRcvr)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.udScanDelay)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.udScanSpeed)
        Me.Controls.Add(Me.btnStartStop)
        Me.Controls.Add(Me.pbSignalLevel)
        Me.Controls.Add(Me.tbThreshold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFrequencyScan"
        Me.ShowInTaskbar = False
        Me.Text = "SDRMemory -- Frequency Scan"
        CType(Me.udScanDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udScanSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udStepSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRcvr As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents udScanDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents udScanSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnStartStop As System.Windows.Forms.Button
    Friend WithEvents pbSignalLevel As System.Windows.Forms.ProgressBar
    Friend WithEvents tbThreshold As System.Windows.Forms.TrackBar
    Friend WithEvents txtLowLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtHighLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents udStepSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents tmrScan As System.Windows.Forms.Timer
End Class
