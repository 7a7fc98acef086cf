<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemoryScan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemoryScan))
        Me.tbThreshold = New System.Windows.Forms.TrackBar
        Me.pbSignalLevel = New System.Windows.Forms.ProgressBar
        Me.btnStartStop = New System.Windows.Forms.Button
        Me.tmrScan = New System.Windows.Forms.Timer(Me.components)
        Me.udScanSpeed = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboScanCategory = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.udScanDelay = New System.Windows.Forms.NumericUpDown
        Me.btnRcvr = New System.Windows.Forms.Button
        CType(Me.tbThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udScanSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udScanDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbThreshold
        '
        Me.tbThreshold.Location = New System.Drawing.Point(53, 10)
        Me.tbThreshold.Maximum = 260
        Me.tbThreshold.Name = "tbThreshold"
        Me.tbThreshold.Size = New System.Drawing.Size(224, 45)
        Me.tbThreshold.TabIndex = 0
        Me.tbThreshold.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'pbSignalLevel
        '
        Me.pbSignalLevel.Location = New System.Drawing.Point(62, 36)
        Me.pbSignalLevel.Maximum = 260
        Me.pbSignalLevel.Name = "pbSignalLevel"
        Me.pbSignalLevel.Size = New System.Drawing.Size(204, 10)
        Me.pbSignalLevel.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbSignalLevel.TabIndex = 1
        '
        'btnStartStop
        '
        Me.btnStartStop.BackColor = System.Drawing.Color.PaleGreen
        Me.btnStartStop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartStop.Location = New System.Drawing.Point(12, 12)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(44, 36)
        Me.btnStartStop.TabIndex = 2
        Me.btnStartStop.Text = "Start"
        Me.btnStartStop.UseVisualStyleBackColor = False
        '
        'tmrScan
        '
        Me.tmrScan.Interval = 500
        '
        'udScanSpeed
        '
        Me.udScanSpeed.DecimalPlaces = 1
        Me.udScanSpeed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udScanSpeed.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udScanSpeed.Location = New System.Drawing.Point(522, 22)
        Me.udScanSpeed.Maximum = New Decimal(New Integer() {100, 0, 0, 65536})
        Me.udScanSpeed.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udScanSpeed.Name = "udScanSpeed"
        Me.udScanSpeed.Size = New System.Drawing.Size(47, 22)
        Me.udScanSpeed.TabIndex = 3
        Me.udScanSpeed.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(519, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Speed"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(283, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Category"
        '
        'cboScanCategory
        '
        Me.cboScanCategory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboScanCategory.FormattingEnabled = True
        Me.cboScanCategory.Location = New System.Drawing.Point(286, 22)
        Me.cboScanCategory.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cboScanCategory.Name = "cboScanCategory"
        Me.cboScanCategory.Size = New System.Drawing.Size(226, 24)
        Me.cboScanCategory.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(583, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Delay"
        '
        'udScanDelay
        '
        Me.udScanDelay.DecimalPlaces = 1
        Me.udScanDelay.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udScanDelay.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udScanDelay.Location = New System.Drawing.Point(586, 22)
        Me.udScanDelay.Maximum = New Decimal(New Integer() {100, 0, 0, 65536})
        Me.udScanDelay.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udScanDelay.Name = "udScanDelay"
        Me.udScanDelay.Size = New System.Drawing.Size(47, 22)
        Me.udScanDelay.TabIndex = 7
        Me.udScanDelay.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'btnRcvr
        '
        Me.btnRcvr.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnRcvr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRcvr.Location = New System.Drawing.Point(644, 10)
        Me.btnRcvr.Name = "btnRcvr"
        Me.btnRcvr.Size = New System.Drawing.Size(44, 34)
        Me.btnRcvr.TabIndex = 9
        Me.btnRcvr.Text = "RX1"
        Me.btnRcvr.UseVisualStyleBackColor = False
        '
        'frmMemoryScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(700, 59)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnRcvr)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.udScanDelay)
        Me.Controls.Add(Me.cboScanCategory)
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
        Me.Name = "frmMemoryScan"
        Me.ShowInTaskbar = False
        Me.Text = "SDRMemory -- Memory Scan"
        CType(Me.tbThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udScanSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udScanDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbThreshold As System.Windows.Forms.TrackBar
    Friend WithEvents pbSignalLevel As System.Windows.Forms.ProgressBar
    Friend WithEvents btnStartStop As System.Windows.Forms.Button
    Friend WithEvents tmrScan As System.Windows.Forms.Timer
    Friend WithEvents udScanSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboScanCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents udScanDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnRcvr As System.Windows.Forms.Button
End Class
