Partial Class frmTransferMemory
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents grpSource As System.Windows.Forms.GroupBox
	Public WithEvents txtSource As System.Windows.Forms.TextBox
	Public WithEvents btnSource As System.Windows.Forms.Button
	Friend WithEvents grpDestination As System.Windows.Forms.GroupBox
	Public WithEvents txtDestination As System.Windows.Forms.TextBox
	Public WithEvents btnDestination As System.Windows.Forms.Button
	Public WithEvents lstSelect As System.Windows.Forms.ListBox
	Public WithEvents btnTransferMemories As System.Windows.Forms.Button
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents btnSelectAll As System.Windows.Forms.Button
	Friend WithEvents tmrTransfer As System.Windows.Forms.Timer
	Friend WithEvents btnTransfer As System.Windows.Forms.Button
	Friend WithEvents btnImport As System.Windows.Forms.Button
	Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransferMemory))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog
        Me.grpSource = New System.Windows.Forms.GroupBox
        Me.txtSource = New System.Windows.Forms.TextBox
        Me.btnSource = New System.Windows.Forms.Button
        Me.grpDestination = New System.Windows.Forms.GroupBox
        Me.txtDestination = New System.Windows.Forms.TextBox
        Me.btnDestination = New System.Windows.Forms.Button
        Me.lstSelect = New System.Windows.Forms.ListBox
        Me.btnTransferMemories = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.tmrTransfer = New System.Windows.Forms.Timer(Me.components)
        Me.btnTransfer = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.grpSource.SuspendLayout()
        Me.grpDestination.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        '
        'dlgFile
        '
        Me.dlgFile.FileName = "OpenFileDialog1"
        '
        'grpSource
        '
        Me.grpSource.Controls.Add(Me.txtSource)
        Me.grpSource.Controls.Add(Me.btnSource)
        Me.grpSource.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSource.Location = New System.Drawing.Point(12, 66)
        Me.grpSource.Name = "grpSource"
        Me.grpSource.Size = New System.Drawing.Size(539, 67)
        Me.grpSource.TabIndex = 21
        Me.grpSource.TabStop = False
        Me.grpSource.Text = "Select File to Transfer Memories From"
        '
        'txtSource
        '
        Me.txtSource.AcceptsReturn = True
        Me.txtSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtSource.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSource.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSource.Location = New System.Drawing.Point(18, 30)
        Me.txtSource.MaxLength = 1024
        Me.txtSource.Name = "txtSource"
        Me.txtSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSource.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtSource.Size = New System.Drawing.Size(423, 22)
        Me.txtSource.TabIndex = 9
        Me.txtSource.WordWrap = False
        '
        'btnSource
        '
        Me.btnSource.BackColor = System.Drawing.SystemColors.Control
        Me.btnSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSource.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSource.Location = New System.Drawing.Point(447, 29)
        Me.btnSource.Name = "btnSource"
        Me.btnSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSource.Size = New System.Drawing.Size(73, 25)
        Me.btnSource.TabIndex = 2
        Me.btnSource.Text = "Browse"
        Me.btnSource.UseVisualStyleBackColor = False
        '
        'grpDestination
        '
        Me.grpDestination.Controls.Add(Me.txtDestination)
        Me.grpDestination.Controls.Add(Me.btnDestination)
        Me.grpDestination.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDestination.Location = New System.Drawing.Point(13, 139)
        Me.grpDestination.Name = "grpDestination"
        Me.grpDestination.Size = New System.Drawing.Size(538, 68)
        Me.grpDestination.TabIndex = 22
        Me.grpDestination.TabStop = False
        Me.grpDestination.Text = "Select File to Transfer Memories To"
        '
        'txtDestination
        '
        Me.txtDestination.AcceptsReturn = True
        Me.txtDestination.BackColor = System.Drawing.SystemColors.Window
        Me.txtDestination.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDestination.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDestination.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDestination.Location = New System.Drawing.Point(18, 30)
        Me.txtDestination.MaxLength = 1024
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDestination.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtDestination.Size = New System.Drawing.Size(423, 22)
        Me.txtDestination.TabIndex = 10
        Me.txtDestination.WordWrap = False
        '
        'btnDestination
        '
        Me.btnDestination.BackColor = System.Drawing.SystemColors.Control
        Me.btnDestination.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDestination.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDestination.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDestination.Location = New System.Drawing.Point(446, 30)
        Me.btnDestination.Name = "btnDestination"
        Me.btnDestination.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDestination.Size = New System.Drawing.Size(73, 25)
        Me.btnDestination.TabIndex = 4
        Me.btnDestination.Text = "Browse"
        Me.btnDestination.UseVisualStyleBackColor = False
        '
        'lstSelect
        '
        Me.lstSelect.BackColor = System.Drawing.SystemColors.Window
        Me.lstSelect.ColumnWidth = 135
        Me.lstSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSelect.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSelect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSelect.HorizontalScrollbar = True
        Me.lstSelect.ItemHeight = 18
        Me.lstSelect.Location = New System.Drawing.Point(12, 223)
        Me.lstSelect.MultiColumn = True
        Me.lstSelect.Name = "lstSelect"
        Me.lstSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSelect.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSelect.Size = New System.Drawing.Size(539, 130)
        Me.lstSelect.TabIndex = 17
        '
        'btnTransferMemories
        '
        Me.btnTransferMemories.BackColor = System.Drawing.SystemColors.Control
        Me.btnTransferMemories.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTransferMemories.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransferMemories.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTransferMemories.Location = New System.Drawing.Point(12, 393)
        Me.btnTransferMemories.Name = "btnTransferMemories"
        Me.btnTransferMemories.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnTransferMemories.Size = New System.Drawing.Size(268, 27)
        Me.btnTransferMemories.TabIndex = 18
        Me.btnTransferMemories.Text = "Transfer Memories"
        Me.btnTransferMemories.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(283, 393)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(268, 27)
        Me.btnClose.TabIndex = 20
        Me.btnClose.Text = "Close Window"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelectAll.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectAll.Location = New System.Drawing.Point(12, 359)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSelectAll.Size = New System.Drawing.Size(539, 28)
        Me.btnSelectAll.TabIndex = 19
        Me.btnSelectAll.Text = "Select All Categories"
        Me.btnSelectAll.UseVisualStyleBackColor = False
        '
        'tmrTransfer
        '
        Me.tmrTransfer.Enabled = True
        '
        'btnTransfer
        '
        Me.btnTransfer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnTransfer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTransfer.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransfer.Location = New System.Drawing.Point(283, 12)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(268, 40)
        Me.btnTransfer.TabIndex = 23
        Me.btnTransfer.Text = "Transfer Memories Between Radios"
        Me.btnTransfer.UseVisualStyleBackColor = False
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Location = New System.Drawing.Point(13, 12)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(268, 40)
        Me.btnImport.TabIndex = 24
        Me.btnImport.Text = "Import Memories from PowerSDR"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'frmTransferMemory
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(568, 434)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.grpSource)
        Me.Controls.Add(Me.grpDestination)
        Me.Controls.Add(Me.lstSelect)
        Me.Controls.Add(Me.btnTransferMemories)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 37)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransferMemory"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SDRMemory -- Transfer Memories"
        Me.TopMost = True
        Me.grpSource.ResumeLayout(False)
        Me.grpSource.PerformLayout()
        Me.grpDestination.ResumeLayout(False)
        Me.grpDestination.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
