<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditMemory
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
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRXfreq = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboOffset = New System.Windows.Forms.ComboBox()
        Me.cboCTCSS = New System.Windows.Forms.ComboBox()
        Me.udSQlevel = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkScanLockout = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnSquelch = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnDSB = New System.Windows.Forms.Button()
        Me.btnDIGU = New System.Windows.Forms.Button()
        Me.btnUSB = New System.Windows.Forms.Button()
        Me.btnDIGL = New System.Windows.Forms.Button()
        Me.btnLSB = New System.Windows.Forms.Button()
        Me.btnDRM = New System.Windows.Forms.Button()
        Me.btnFM = New System.Windows.Forms.Button()
        Me.btnAM = New System.Windows.Forms.Button()
        Me.btnCWU = New System.Windows.Forms.Button()
        Me.btnSAM = New System.Windows.Forms.Button()
        Me.btnCWL = New System.Windows.Forms.Button()
        Me.btnSPEC = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnFilter02 = New System.Windows.Forms.Button()
        Me.btnFilter10 = New System.Windows.Forms.Button()
        Me.btnFilter01 = New System.Windows.Forms.Button()
        Me.btnFilter09 = New System.Windows.Forms.Button()
        Me.btnFilter00 = New System.Windows.Forms.Button()
        Me.btnFilter11 = New System.Windows.Forms.Button()
        Me.btnFilter05 = New System.Windows.Forms.Button()
        Me.btnFilter06 = New System.Windows.Forms.Button()
        Me.btnFilter04 = New System.Windows.Forms.Button()
        Me.btnFilter07 = New System.Windows.Forms.Button()
        Me.btnFilter03 = New System.Windows.Forms.Button()
        Me.btnFilter08 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboVFO = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.pnlFM = New System.Windows.Forms.Panel()
        Me.btnShift = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboDeviation = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboProfile = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.udSQlevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnlFM.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboCategory
        '
        Me.cboCategory.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboCategory.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCategory.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(15, 28)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(433, 26)
        Me.cboCategory.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboCategory, "Select existing category from list or type in new category.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Category"
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(19, 82)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(429, 26)
        Me.txtDescription.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDescription, "Enter description for this memory channel.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Description"
        '
        'txtRXfreq
        '
        Me.txtRXfreq.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRXfreq.Location = New System.Drawing.Point(22, 47)
        Me.txtRXfreq.Name = "txtRXfreq"
        Me.txtRXfreq.Size = New System.Drawing.Size(112, 26)
        Me.txtRXfreq.TabIndex = 4
        Me.txtRXfreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRXfreq, "Enter receive frequency in MHz.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Frequency (MHz)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Repeater Offset (MHz)"
        '
        'cboOffset
        '
        Me.cboOffset.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboOffset.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboOffset.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOffset.FormattingEnabled = True
        Me.cboOffset.Location = New System.Drawing.Point(16, 22)
        Me.cboOffset.Name = "cboOffset"
        Me.cboOffset.Size = New System.Drawing.Size(104, 26)
        Me.cboOffset.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cboOffset, "Select standard offset from list or type in custom offset in MHz.  (Used only if " & _
                "FM mode is selected.)")
        '
        'cboCTCSS
        '
        Me.cboCTCSS.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboCTCSS.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCTCSS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCTCSS.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCTCSS.FormattingEnabled = True
        Me.cboCTCSS.Location = New System.Drawing.Point(217, 22)
        Me.cboCTCSS.Name = "cboCTCSS"
        Me.cboCTCSS.Size = New System.Drawing.Size(92, 26)
        Me.cboCTCSS.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cboCTCSS, "Select CTCSS tone from list.  (Used only if FM mode is selected.)")
        '
        'udSQlevel
        '
        Me.udSQlevel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udSQlevel.Location = New System.Drawing.Point(278, 49)
        Me.udSQlevel.Maximum = New Decimal(New Integer() {160, 0, 0, 0})
        Me.udSQlevel.Minimum = New Decimal(New Integer() {160, 0, 0, -2147483648})
        Me.udSQlevel.Name = "udSQlevel"
        Me.udSQlevel.Size = New System.Drawing.Size(57, 26)
        Me.udSQlevel.TabIndex = 0
        Me.udSQlevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.udSQlevel, "Select squelch level.")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkScanLockout)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.btnSquelch)
        Me.GroupBox3.Controls.Add(Me.udSQlevel)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cboVFO)
        Me.GroupBox3.Controls.Add(Me.txtRXfreq)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(19, 124)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(432, 252)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Receive"
        '
        'chkScanLockout
        '
        Me.chkScanLockout.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScanLockout.Location = New System.Drawing.Point(341, 43)
        Me.chkScanLockout.Name = "chkScanLockout"
        Me.chkScanLockout.Size = New System.Drawing.Size(73, 37)
        Me.chkScanLockout.TabIndex = 31
        Me.chkScanLockout.Text = "Scan Lockout"
        Me.chkScanLockout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScanLockout.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(192, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(143, 16)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Squelch Status && Level"
        '
        'btnSquelch
        '
        Me.btnSquelch.Location = New System.Drawing.Point(195, 47)
        Me.btnSquelch.Name = "btnSquelch"
        Me.btnSquelch.Size = New System.Drawing.Size(77, 30)
        Me.btnSquelch.TabIndex = 28
        Me.btnSquelch.Text = "Off"
        Me.btnSquelch.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnDSB)
        Me.GroupBox2.Controls.Add(Me.btnDIGU)
        Me.GroupBox2.Controls.Add(Me.btnUSB)
        Me.GroupBox2.Controls.Add(Me.btnDIGL)
        Me.GroupBox2.Controls.Add(Me.btnLSB)
        Me.GroupBox2.Controls.Add(Me.btnDRM)
        Me.GroupBox2.Controls.Add(Me.btnFM)
        Me.GroupBox2.Controls.Add(Me.btnAM)
        Me.GroupBox2.Controls.Add(Me.btnCWU)
        Me.GroupBox2.Controls.Add(Me.btnSAM)
        Me.GroupBox2.Controls.Add(Me.btnCWL)
        Me.GroupBox2.Controls.Add(Me.btnSPEC)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(22, 79)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(191, 154)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Mode"
        '
        'btnDSB
        '
        Me.btnDSB.Location = New System.Drawing.Point(123, 21)
        Me.btnDSB.Name = "btnDSB"
        Me.btnDSB.Size = New System.Drawing.Size(54, 30)
        Me.btnDSB.TabIndex = 29
        Me.btnDSB.Text = "DSB"
        Me.btnDSB.UseVisualStyleBackColor = True
        '
        'btnDIGU
        '
        Me.btnDIGU.Location = New System.Drawing.Point(69, 111)
        Me.btnDIGU.Name = "btnDIGU"
        Me.btnDIGU.Size = New System.Drawing.Size(54, 30)
        Me.btnDIGU.TabIndex = 19
        Me.btnDIGU.Text = "DIGU"
        Me.btnDIGU.UseVisualStyleBackColor = True
        '
        'btnUSB
        '
        Me.btnUSB.Location = New System.Drawing.Point(69, 21)
        Me.btnUSB.Name = "btnUSB"
        Me.btnUSB.Size = New System.Drawing.Size(54, 30)
        Me.btnUSB.TabIndex = 28
        Me.btnUSB.Text = "USB"
        Me.btnUSB.UseVisualStyleBackColor = True
        '
        'btnDIGL
        '
        Me.btnDIGL.Location = New System.Drawing.Point(15, 111)
        Me.btnDIGL.Name = "btnDIGL"
        Me.btnDIGL.Size = New System.Drawing.Size(54, 30)
        Me.btnDIGL.TabIndex = 18
        Me.btnDIGL.Text = "DIGL"
        Me.btnDIGL.UseVisualStyleBackColor = True
        '
        'btnLSB
        '
        Me.btnLSB.Location = New System.Drawing.Point(15, 21)
        Me.btnLSB.Name = "btnLSB"
        Me.btnLSB.Size = New System.Drawing.Size(54, 30)
        Me.btnLSB.TabIndex = 27
        Me.btnLSB.Text = "LSB"
        Me.btnLSB.UseVisualStyleBackColor = True
        '
        'btnDRM
        '
        Me.btnDRM.Location = New System.Drawing.Point(123, 111)
        Me.btnDRM.Name = "btnDRM"
        Me.btnDRM.Size = New System.Drawing.Size(54, 30)
        Me.btnDRM.TabIndex = 20
        Me.btnDRM.Text = "DRM"
        Me.btnDRM.UseVisualStyleBackColor = True
        '
        'btnFM
        '
        Me.btnFM.Location = New System.Drawing.Point(123, 51)
        Me.btnFM.Name = "btnFM"
        Me.btnFM.Size = New System.Drawing.Size(54, 30)
        Me.btnFM.TabIndex = 26
        Me.btnFM.Text = "FM"
        Me.btnFM.UseVisualStyleBackColor = True
        '
        'btnAM
        '
        Me.btnAM.Location = New System.Drawing.Point(15, 81)
        Me.btnAM.Name = "btnAM"
        Me.btnAM.Size = New System.Drawing.Size(54, 30)
        Me.btnAM.TabIndex = 21
        Me.btnAM.Text = "AM"
        Me.btnAM.UseVisualStyleBackColor = True
        '
        'btnCWU
        '
        Me.btnCWU.Location = New System.Drawing.Point(69, 51)
        Me.btnCWU.Name = "btnCWU"
        Me.btnCWU.Size = New System.Drawing.Size(54, 30)
        Me.btnCWU.TabIndex = 25
        Me.btnCWU.Text = "CWU"
        Me.btnCWU.UseVisualStyleBackColor = True
        '
        'btnSAM
        '
        Me.btnSAM.Location = New System.Drawing.Point(69, 81)
        Me.btnSAM.Name = "btnSAM"
        Me.btnSAM.Size = New System.Drawing.Size(54, 30)
        Me.btnSAM.TabIndex = 22
        Me.btnSAM.Text = "SAM"
        Me.btnSAM.UseVisualStyleBackColor = True
        '
        'btnCWL
        '
        Me.btnCWL.Location = New System.Drawing.Point(15, 51)
        Me.btnCWL.Name = "btnCWL"
        Me.btnCWL.Size = New System.Drawing.Size(54, 30)
        Me.btnCWL.TabIndex = 24
        Me.btnCWL.Text = "CWL"
        Me.btnCWL.UseVisualStyleBackColor = True
        '
        'btnSPEC
        '
        Me.btnSPEC.Location = New System.Drawing.Point(123, 81)
        Me.btnSPEC.Name = "btnSPEC"
        Me.btnSPEC.Size = New System.Drawing.Size(54, 30)
        Me.btnSPEC.TabIndex = 23
        Me.btnSPEC.Text = "SPEC"
        Me.btnSPEC.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnFilter02)
        Me.GroupBox1.Controls.Add(Me.btnFilter10)
        Me.GroupBox1.Controls.Add(Me.btnFilter01)
        Me.GroupBox1.Controls.Add(Me.btnFilter09)
        Me.GroupBox1.Controls.Add(Me.btnFilter00)
        Me.GroupBox1.Controls.Add(Me.btnFilter11)
        Me.GroupBox1.Controls.Add(Me.btnFilter05)
        Me.GroupBox1.Controls.Add(Me.btnFilter06)
        Me.GroupBox1.Controls.Add(Me.btnFilter04)
        Me.GroupBox1.Controls.Add(Me.btnFilter07)
        Me.GroupBox1.Controls.Add(Me.btnFilter03)
        Me.GroupBox1.Controls.Add(Me.btnFilter08)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(223, 79)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(191, 154)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter"
        '
        'btnFilter02
        '
        Me.btnFilter02.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter02.Location = New System.Drawing.Point(124, 21)
        Me.btnFilter02.Name = "btnFilter02"
        Me.btnFilter02.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter02.TabIndex = 29
        Me.btnFilter02.UseVisualStyleBackColor = True
        '
        'btnFilter10
        '
        Me.btnFilter10.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter10.Location = New System.Drawing.Point(70, 111)
        Me.btnFilter10.Name = "btnFilter10"
        Me.btnFilter10.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter10.TabIndex = 19
        Me.btnFilter10.UseVisualStyleBackColor = True
        '
        'btnFilter01
        '
        Me.btnFilter01.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter01.Location = New System.Drawing.Point(70, 21)
        Me.btnFilter01.Name = "btnFilter01"
        Me.btnFilter01.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter01.TabIndex = 28
        Me.btnFilter01.UseVisualStyleBackColor = True
        '
        'btnFilter09
        '
        Me.btnFilter09.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter09.Location = New System.Drawing.Point(16, 111)
        Me.btnFilter09.Name = "btnFilter09"
        Me.btnFilter09.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter09.TabIndex = 18
        Me.btnFilter09.UseVisualStyleBackColor = True
        '
        'btnFilter00
        '
        Me.btnFilter00.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter00.Location = New System.Drawing.Point(16, 21)
        Me.btnFilter00.Name = "btnFilter00"
        Me.btnFilter00.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter00.TabIndex = 27
        Me.btnFilter00.UseVisualStyleBackColor = True
        '
        'btnFilter11
        '
        Me.btnFilter11.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter11.Location = New System.Drawing.Point(124, 111)
        Me.btnFilter11.Name = "btnFilter11"
        Me.btnFilter11.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter11.TabIndex = 20
        Me.btnFilter11.UseVisualStyleBackColor = True
        '
        'btnFilter05
        '
        Me.btnFilter05.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter05.Location = New System.Drawing.Point(124, 51)
        Me.btnFilter05.Name = "btnFilter05"
        Me.btnFilter05.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter05.TabIndex = 26
        Me.btnFilter05.UseVisualStyleBackColor = True
        '
        'btnFilter06
        '
        Me.btnFilter06.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter06.Location = New System.Drawing.Point(16, 81)
        Me.btnFilter06.Name = "btnFilter06"
        Me.btnFilter06.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter06.TabIndex = 21
        Me.btnFilter06.UseVisualStyleBackColor = True
        '
        'btnFilter04
        '
        Me.btnFilter04.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter04.Location = New System.Drawing.Point(70, 51)
        Me.btnFilter04.Name = "btnFilter04"
        Me.btnFilter04.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter04.TabIndex = 25
        Me.btnFilter04.UseVisualStyleBackColor = True
        '
        'btnFilter07
        '
        Me.btnFilter07.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter07.Location = New System.Drawing.Point(70, 81)
        Me.btnFilter07.Name = "btnFilter07"
        Me.btnFilter07.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter07.TabIndex = 22
        Me.btnFilter07.UseVisualStyleBackColor = True
        '
        'btnFilter03
        '
        Me.btnFilter03.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter03.Location = New System.Drawing.Point(16, 51)
        Me.btnFilter03.Name = "btnFilter03"
        Me.btnFilter03.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter03.TabIndex = 24
        Me.btnFilter03.UseVisualStyleBackColor = True
        '
        'btnFilter08
        '
        Me.btnFilter08.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter08.Location = New System.Drawing.Point(124, 81)
        Me.btnFilter08.Name = "btnFilter08"
        Me.btnFilter08.Size = New System.Drawing.Size(54, 30)
        Me.btnFilter08.TabIndex = 23
        Me.btnFilter08.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(137, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "VFO"
        '
        'cboVFO
        '
        Me.cboVFO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVFO.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVFO.FormattingEnabled = True
        Me.cboVFO.Items.AddRange(New Object() {"A", "B"})
        Me.cboVFO.Location = New System.Drawing.Point(140, 49)
        Me.cboVFO.Name = "cboVFO"
        Me.cboVFO.Size = New System.Drawing.Size(38, 26)
        Me.cboVFO.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cboVFO, "Select VFO A or VFO B.")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.pnlFM)
        Me.GroupBox4.Controls.Add(Me.cboProfile)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(19, 392)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(432, 144)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Transmit"
        '
        'pnlFM
        '
        Me.pnlFM.Controls.Add(Me.btnShift)
        Me.pnlFM.Controls.Add(Me.cboOffset)
        Me.pnlFM.Controls.Add(Me.Label5)
        Me.pnlFM.Controls.Add(Me.Label6)
        Me.pnlFM.Controls.Add(Me.cboDeviation)
        Me.pnlFM.Controls.Add(Me.cboCTCSS)
        Me.pnlFM.Controls.Add(Me.Label11)
        Me.pnlFM.Location = New System.Drawing.Point(6, 77)
        Me.pnlFM.Name = "pnlFM"
        Me.pnlFM.Size = New System.Drawing.Size(420, 58)
        Me.pnlFM.TabIndex = 20
        '
        'btnShift
        '
        Me.btnShift.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShift.Location = New System.Drawing.Point(127, 20)
        Me.btnShift.Name = "btnShift"
        Me.btnShift.Size = New System.Drawing.Size(44, 30)
        Me.btnShift.TabIndex = 19
        Me.btnShift.Text = "+/-"
        Me.btnShift.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(318, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Deviation"
        '
        'cboDeviation
        '
        Me.cboDeviation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboDeviation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDeviation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeviation.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDeviation.FormattingEnabled = True
        Me.cboDeviation.Items.AddRange(New Object() {"2.5 kHz", "5.0 kHz"})
        Me.cboDeviation.Location = New System.Drawing.Point(321, 22)
        Me.cboDeviation.Name = "cboDeviation"
        Me.cboDeviation.Size = New System.Drawing.Size(87, 26)
        Me.cboDeviation.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.cboDeviation, "Select CTCSS tone from list.  (Used only if FM mode is selected.)")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(215, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 16)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "CTCSS"
        '
        'cboProfile
        '
        Me.cboProfile.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboProfile.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProfile.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboProfile.FormattingEnabled = True
        Me.cboProfile.Location = New System.Drawing.Point(20, 45)
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(394, 26)
        Me.cboProfile.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cboProfile, "Select TX profile from list.")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "TX Profile"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(19, 552)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 34)
        Me.btnSave.TabIndex = 17
        Me.btnSave.Text = "Save Changes"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save changes & close form.")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(331, 552)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 34)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Cancel changes & close form.")
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(175, 553)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 34)
        Me.btnDelete.TabIndex = 19
        Me.btnDelete.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete current memory channel & close form.")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'frmEditMemory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(470, 599)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboCategory)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditMemory"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SDRMemory -- Edit Memory"
        Me.TopMost = True
        CType(Me.udSQlevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.pnlFM.ResumeLayout(False)
        Me.pnlFM.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRXfreq As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboOffset As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboCTCSS As System.Windows.Forms.ComboBox
    Friend WithEvents udSQlevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboVFO As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDSB As System.Windows.Forms.Button
    Friend WithEvents btnDIGU As System.Windows.Forms.Button
    Friend WithEvents btnUSB As System.Windows.Forms.Button
    Friend WithEvents btnDIGL As System.Windows.Forms.Button
    Friend WithEvents btnLSB As System.Windows.Forms.Button
    Friend WithEvents btnDRM As System.Windows.Forms.Button
    Friend WithEvents btnFM As System.Windows.Forms.Button
    Friend WithEvents btnAM As System.Windows.Forms.Button
    Friend WithEvents btnCWU As System.Windows.Forms.Button
    Friend WithEvents btnSAM As System.Windows.Forms.Button
    Friend WithEvents btnCWL As System.Windows.Forms.Button
    Friend WithEvents btnSPEC As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFilter02 As System.Windows.Forms.Button
    Friend WithEvents btnFilter10 As System.Windows.Forms.Button
    Friend WithEvents btnFilter01 As System.Windows.Forms.Button
    Friend WithEvents btnFilter09 As System.Windows.Forms.Button
    Friend WithEvents btnFilter00 As System.Windows.Forms.Button
    Friend WithEvents btnFilter11 As System.Windows.Forms.Button
    Friend WithEvents btnFilter05 As System.Windows.Forms.Button
    Friend WithEvents btnFilter06 As System.Windows.Forms.Button
    Friend WithEvents btnFilter04 As System.Windows.Forms.Button
    Friend WithEvents btnFilter07 As System.Windows.Forms.Button
    Friend WithEvents btnFilter03 As System.Windows.Forms.Button
    Friend WithEvents btnFilter08 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboDeviation As System.Windows.Forms.ComboBox
    Friend WithEvents btnSquelch As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlFM As System.Windows.Forms.Panel
    Friend WithEvents btnShift As System.Windows.Forms.Button
    Friend WithEvents chkScanLockout As System.Windows.Forms.CheckBox
End Class
