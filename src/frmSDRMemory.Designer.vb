<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSDRMemory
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSDRMemory))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.MemoryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gridMemories = New System.Windows.Forms.DataGridView()
        Me.colCategory = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRXfreq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVFO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MemoryBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsSDRMemory = New SDRMemory.dsSDRMemory()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbtnFavorites = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnMemoryScan = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnFrequencyScan = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnAddMemory = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnExit = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnMinimize = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnAbout = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnHelp = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnSetup = New System.Windows.Forms.ToolStripButton()
        Me.tsCategories = New System.Windows.Forms.ToolStrip()
        CType(Me.MemoryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridMemories, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoryBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsSDRMemory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrMain
        '
        '
        'MemoryBindingSource
        '
        Me.MemoryBindingSource.DataMember = "Memory"
        '
        'gridMemories
        '
        Me.gridMemories.AllowUserToAddRows = False
        Me.gridMemories.AllowUserToDeleteRows = False
        Me.gridMemories.AllowUserToResizeColumns = False
        Me.gridMemories.AllowUserToResizeRows = False
        Me.gridMemories.AutoGenerateColumns = False
        Me.gridMemories.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.gridMemories.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridMemories.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCategory, Me.colDescription, Me.colRXfreq, Me.colMode, Me.colVFO})
        Me.gridMemories.DataSource = Me.MemoryBindingSource1
        Me.gridMemories.Location = New System.Drawing.Point(12, 54)
        Me.gridMemories.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gridMemories.MultiSelect = False
        Me.gridMemories.Name = "gridMemories"
        Me.gridMemories.ReadOnly = True
        Me.gridMemories.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridMemories.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridMemories.Size = New System.Drawing.Size(676, 212)
        Me.gridMemories.TabIndex = 5
        '
        'colCategory
        '
        Me.colCategory.DataPropertyName = "Category"
        Me.colCategory.HeaderText = "Category"
        Me.colCategory.Name = "colCategory"
        Me.colCategory.ReadOnly = True
        Me.colCategory.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCategory.Width = 150
        '
        'colDescription
        '
        Me.colDescription.DataPropertyName = "Description"
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        Me.colDescription.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDescription.Width = 200
        '
        'colRXfreq
        '
        Me.colRXfreq.DataPropertyName = "RX_Frequency"
        Me.colRXfreq.HeaderText = "RX Freq (MHz)"
        Me.colRXfreq.Name = "colRXfreq"
        Me.colRXfreq.ReadOnly = True
        Me.colRXfreq.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colRXfreq.Width = 150
        '
        'colMode
        '
        Me.colMode.DataPropertyName = "Mode"
        Me.colMode.HeaderText = "Mode"
        Me.colMode.Name = "colMode"
        Me.colMode.ReadOnly = True
        Me.colMode.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colMode.Width = 60
        '
        'colVFO
        '
        Me.colVFO.DataPropertyName = "VFO"
        Me.colVFO.HeaderText = "VFO"
        Me.colVFO.Name = "colVFO"
        Me.colVFO.ReadOnly = True
        Me.colVFO.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colVFO.Width = 50
        '
        'MemoryBindingSource1
        '
        Me.MemoryBindingSource1.DataMember = "Memory"
        Me.MemoryBindingSource1.DataSource = Me.DsSDRMemory
        '
        'DsSDRMemory
        '
        Me.DsSDRMemory.DataSetName = "dsSDRMemory"
        Me.DsSDRMemory.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'tsMain
        '
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnFavorites, Me.tsbtnMemoryScan, Me.tsbtnFrequencyScan, Me.tsbtnAddMemory, Me.tsbtnExit, Me.tsbtnMinimize, Me.tsbtnAbout, Me.tsbtnHelp, Me.tsbtnSetup})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(699, 25)
        Me.tsMain.TabIndex = 6
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbtnFavorites
        '
        Me.tsbtnFavorites.Image = My.Resources.Resources.F_red
        Me.tsbtnFavorites.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFavorites.Name = "tsbtnFavorites"
        Me.tsbtnFavorites.Size = New System.Drawing.Size(74, 22)
        Me.tsbtnFavorites.Text = "Favorites"
        Me.tsbtnFavorites.ToolTipText = "Open/Close Favorites Window"
        '
        'tsbtnMemoryScan
        '
        Me.tsbtnMemoryScan.Image = My.Resources.Resources.repeat_red
        Me.tsbtnMemoryScan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnMemoryScan.Name = "tsbtnMemoryScan"
        Me.tsbtnMemoryScan.Size = New System.Drawing.Size(100, 22)
        Me.tsbtnMemoryScan.Text = "Memory Scan"
        Me.tsbtnMemoryScan.ToolTipText = "Open/Close Memory Scan Window"
        '
        'tsbtnFrequencyScan
        '
        Me.tsbtnFrequencyScan.Image = My.Resources.Resources.repeat_red
        Me.tsbtnFrequencyScan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFrequencyScan.Name = "tsbtnFrequencyScan"
        Me.tsbtnFrequencyScan.Size = New System.Drawing.Size(110, 22)
        Me.tsbtnFrequencyScan.Text = "Frequency Scan"
        Me.tsbtnFrequencyScan.ToolTipText = "Open/Close Frequency Scan Window"
        '
        'tsbtnAddMemory
        '
        Me.tsbtnAddMemory.Image = My.Resources.Resources.plus_yellow
        Me.tsbtnAddMemory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAddMemory.Name = "tsbtnAddMemory"
        Me.tsbtnAddMemory.Size = New System.Drawing.Size(49, 22)
        Me.tsbtnAddMemory.Text = "Add"
        Me.tsbtnAddMemory.ToolTipText = "Add New Memory"
        '
        'tsbtnExit
        '
        Me.tsbtnExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnExit.Image = My.Resources.Resources.exit_red
        Me.tsbtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnExit.Name = "tsbtnExit"
        Me.tsbtnExit.Size = New System.Drawing.Size(45, 22)
        Me.tsbtnExit.Text = "Exit"
        Me.tsbtnExit.ToolTipText = "Close Program"
        '
        'tsbtnMinimize
        '
        Me.tsbtnMinimize.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnMinimize.Image = My.Resources.Resources.minimize_gray
        Me.tsbtnMinimize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnMinimize.Name = "tsbtnMinimize"
        Me.tsbtnMinimize.Size = New System.Drawing.Size(76, 22)
        Me.tsbtnMinimize.Text = "Minimize"
        Me.tsbtnMinimize.ToolTipText = "Minimize Main Window"
        '
        'tsbtnAbout
        '
        Me.tsbtnAbout.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnAbout.Image = My.Resources.Resources.info_blue
        Me.tsbtnAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAbout.Name = "tsbtnAbout"
        Me.tsbtnAbout.Size = New System.Drawing.Size(60, 22)
        Me.tsbtnAbout.Text = "About"
        Me.tsbtnAbout.ToolTipText = "Display Program Information"
        '
        'tsbtnHelp
        '
        Me.tsbtnHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnHelp.Image = My.Resources.Resources.help_olive
        Me.tsbtnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnHelp.Name = "tsbtnHelp"
        Me.tsbtnHelp.Size = New System.Drawing.Size(52, 22)
        Me.tsbtnHelp.Text = "Help"
        Me.tsbtnHelp.ToolTipText = "Display User Manual"
        '
        'tsbtnSetup
        '
        Me.tsbtnSetup.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnSetup.Image = My.Resources.Resources.tools_orange
        Me.tsbtnSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSetup.Name = "tsbtnSetup"
        Me.tsbtnSetup.Size = New System.Drawing.Size(57, 22)
        Me.tsbtnSetup.Text = "Setup"
        Me.tsbtnSetup.ToolTipText = "Open Setup Window"
        '
        'tsCategories
        '
        Me.tsCategories.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsCategories.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsCategories.Location = New System.Drawing.Point(0, 25)
        Me.tsCategories.Name = "tsCategories"
        Me.tsCategories.Size = New System.Drawing.Size(699, 25)
        Me.tsCategories.TabIndex = 7
        Me.tsCategories.Text = "ToolStrip2"
        '
        'frmSDRMemory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 281)
        Me.ControlBox = False
        Me.Controls.Add(Me.tsCategories)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.gridMemories)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSDRMemory"
        Me.Text = "SDRMemory v1.0.0"
        CType(Me.MemoryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridMemories, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoryBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsSDRMemory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MemoryBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    Friend WithEvents gridMemories As System.Windows.Forms.DataGridView
    Friend WithEvents colCategory As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRXfreq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVFO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MemoryBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents DsSDRMemory As SDRMemory.dsSDRMemory
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsCategories As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtnFavorites As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnMemoryScan As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnFrequencyScan As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnAddMemory As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnMinimize As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnSetup As System.Windows.Forms.ToolStripButton
End Class
