<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSetup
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOkay = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlWarning = New System.Windows.Forms.Panel
        Me.lblWarningText = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.udNrButtons = New System.Windows.Forms.NumericUpDown
        Me.udButtonsPerRow = New System.Windows.Forms.NumericUpDown
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.chkMinimizeOnStartup = New System.Windows.Forms.CheckBox
        Me.chkMinimizeScanWindow = New System.Windows.Forms.CheckBox
        Me.chkMinimizeFavoritesWindow = New System.Windows.Forms.CheckBox
        Me.chkFavoritesOnTop = New System.Windows.Forms.CheckBox
        Me.chkMinimizeOnSelect = New System.Windows.Forms.CheckBox
        Me.chkMemoryScanOnTop = New System.Windows.Forms.CheckBox
        Me.chkMainOnTop = New System.Windows.Forms.CheckBox
        Me.chkFrequencyScanOnTop = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.grpCATport = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnTestCAT = New System.Windows.Forms.Button
        Me.cboDataBits = New System.Windows.Forms.ComboBox
        Me.cboStopBits = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboParity = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboBaudRate = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboCOMport = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnTransfer = New System.Windows.Forms.Button
        Me.chkCloseWithPowerSDR = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlWarning.SuspendLayout()
        CType(Me.udNrButtons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udButtonsPerRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptions.SuspendLayout()
        Me.grpCATport.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOkay, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(512, 560)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnOkay
        '
        Me.btnOkay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOkay.BackColor = System.Drawing.Color.Silver
        Me.btnOkay.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOkay.Location = New System.Drawing.Point(3, 4)
        Me.btnOkay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(67, 28)
        Me.btnOkay.TabIndex = 0
        Me.btnOkay.Text = "OK"
        Me.btnOkay.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.BackColor = System.Drawing.Color.Silver
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(76, 4)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 28)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlWarning)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.udNrButtons)
        Me.GroupBox1.Controls.Add(Me.udButtonsPerRow)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 408)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(640, 140)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Favorites Buttons "
        '
        'pnlWarning
        '
        Me.pnlWarning.BackColor = System.Drawing.Color.Yellow
        Me.pnlWarning.Controls.Add(Me.lblWarningText)
        Me.pnlWarning.Controls.Add(Me.lblWarning)
        Me.pnlWarning.Location = New System.Drawing.Point(232, 26)
        Me.pnlWarning.Name = "pnlWarning"
        Me.pnlWarning.Size = New System.Drawing.Size(390, 96)
        Me.pnlWarning.TabIndex = 19
        '
        'lblWarningText
        '
        Me.lblWarningText.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarningText.Location = New System.Drawing.Point(7, 29)
        Me.lblWarningText.Name = "lblWarningText"
        Me.lblWarningText.Size = New System.Drawing.Size(377, 62)
        Me.lblWarningText.TabIndex = 19
        Me.lblWarningText.Text = "These values will result in the favorites window being too tall for your screen.  Increase ""Buttons per Row"" or decrease ""Number of Buttons""."
        Me.lblWarningText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(3, 5)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(381, 21)
        Me.lblWarning.TabIndex = 18
        Me.lblWarning.Text = "WARNING!"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(42, 77)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 18)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Buttons per Row"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(28, 38)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 18)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Number of Buttons"
        '
        'udNrButtons
        '
        Me.udNrButtons.Location = New System.Drawing.Point(171, 36)
        Me.udNrButtons.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udNrButtons.Name = "udNrButtons"
        Me.udNrButtons.Size = New System.Drawing.Size(49, 26)
        Me.udNrButtons.TabIndex = 1
        Me.udNrButtons.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'udButtonsPerRow
        '
        Me.udButtonsPerRow.Location = New System.Drawing.Point(171, 75)
        Me.udButtonsPerRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udButtonsPerRow.Name = "udButtonsPerRow"
        Me.udButtonsPerRow.Size = New System.Drawing.Size(49, 26)
        Me.udButtonsPerRow.TabIndex = 0
        Me.udButtonsPerRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.chkCloseWithPowerSDR)
        Me.grpOptions.Controls.Add(Me.chkMinimizeOnStartup)
        Me.grpOptions.Controls.Add(Me.chkMinimizeScanWindow)
        Me.grpOptions.Controls.Add(Me.chkMinimizeFavoritesWindow)
        Me.grpOptions.Controls.Add(Me.chkFavoritesOnTop)
        Me.grpOptions.Controls.Add(Me.chkMinimizeOnSelect)
        Me.grpOptions.Controls.Add(Me.chkMemoryScanOnTop)
        Me.grpOptions.Controls.Add(Me.chkMainOnTop)
        Me.grpOptions.Controls.Add(Me.chkFrequencyScanOnTop)
        Me.grpOptions.Controls.Add(Me.Label8)
        Me.grpOptions.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOptions.Location = New System.Drawing.Point(12, 128)
        Me.grpOptions.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.grpOptions.Size = New System.Drawing.Size(641, 272)
        Me.grpOptions.TabIndex = 33
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'chkMinimizeOnStartup
        '
        Me.chkMinimizeOnStartup.AutoSize = True
        Me.chkMinimizeOnStartup.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMinimizeOnStartup.Location = New System.Drawing.Point(30, 57)
        Me.chkMinimizeOnStartup.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkMinimizeOnStartup.Name = "chkMinimizeOnStartup"
        Me.chkMinimizeOnStartup.Size = New System.Drawing.Size(262, 22)
        Me.chkMinimizeOnStartup.TabIndex = 31
        Me.chkMinimizeOnStartup.Text = "Minimize Main Window on Startup"
        Me.chkMinimizeOnStartup.UseVisualStyleBackColor = True
        '
        'chkMinimizeScanWindow
        '
        Me.chkMinimizeScanWindow.AutoSize = True
        Me.chkMinimizeScanWindow.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMinimizeScanWindow.Location = New System.Drawing.Point(31, 115)
        Me.chkMinimizeScanWindow.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkMinimizeScanWindow.Name = "chkMinimizeScanWindow"
        Me.chkMinimizeScanWindow.Size = New System.Drawing.Size(373, 22)
        Me.chkMinimizeScanWindow.TabIndex = 29
        Me.chkMinimizeScanWindow.Text = "Minimizing Main Window Minimizes Scan Window"
        Me.chkMinimizeScanWindow.UseVisualStyleBackColor = True
        '
        'chkMinimizeFavoritesWindow
        '
        Me.chkMinimizeFavoritesWindow.AutoSize = True
        Me.chkMinimizeFavoritesWindow.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMinimizeFavoritesWindow.Location = New System.Drawing.Point(31, 86)
        Me.chkMinimizeFavoritesWindow.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkMinimizeFavoritesWindow.Name = "chkMinimizeFavoritesWindow"
        Me.chkMinimizeFavoritesWindow.Size = New System.Drawing.Size(402, 22)
        Me.chkMinimizeFavoritesWindow.TabIndex = 28
        Me.chkMinimizeFavoritesWindow.Text = "Minimizing Main Window Minimizes Favorites Window"
        Me.chkMinimizeFavoritesWindow.UseVisualStyleBackColor = True
        '
        'chkFavoritesOnTop
        '
        Me.chkFavoritesOnTop.AutoSize = True
        Me.chkFavoritesOnTop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFavoritesOnTop.Location = New System.Drawing.Point(31, 231)
        Me.chkFavoritesOnTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkFavoritesOnTop.Name = "chkFavoritesOnTop"
        Me.chkFavoritesOnTop.Size = New System.Drawing.Size(257, 22)
        Me.chkFavoritesOnTop.TabIndex = 26
        Me.chkFavoritesOnTop.Text = "Favorites Window Always On Top"
        Me.chkFavoritesOnTop.UseVisualStyleBackColor = True
        '
        'chkMinimizeOnSelect
        '
        Me.chkMinimizeOnSelect.AutoSize = True
        Me.chkMinimizeOnSelect.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMinimizeOnSelect.Location = New System.Drawing.Point(30, 28)
        Me.chkMinimizeOnSelect.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkMinimizeOnSelect.Name = "chkMinimizeOnSelect"
        Me.chkMinimizeOnSelect.Size = New System.Drawing.Size(256, 22)
        Me.chkMinimizeOnSelect.TabIndex = 22
        Me.chkMinimizeOnSelect.Text = "Minimize Main Window on Select"
        Me.chkMinimizeOnSelect.UseVisualStyleBackColor = True
        '
        'chkMemoryScanOnTop
        '
        Me.chkMemoryScanOnTop.AutoSize = True
        Me.chkMemoryScanOnTop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMemoryScanOnTop.Location = New System.Drawing.Point(313, 202)
        Me.chkMemoryScanOnTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkMemoryScanOnTop.Name = "chkMemoryScanOnTop"
        Me.chkMemoryScanOnTop.Size = New System.Drawing.Size(288, 22)
        Me.chkMemoryScanOnTop.TabIndex = 25
        Me.chkMemoryScanOnTop.Text = "Memory Scan Window Always On Top"
        Me.chkMemoryScanOnTop.UseVisualStyleBackColor = True
        '
        'chkMainOnTop
        '
        Me.chkMainOnTop.AutoSize = True
        Me.chkMainOnTop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMainOnTop.Location = New System.Drawing.Point(31, 202)
        Me.chkMainOnTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkMainOnTop.Name = "chkMainOnTop"
        Me.chkMainOnTop.Size = New System.Drawing.Size(226, 22)
        Me.chkMainOnTop.TabIndex = 23
        Me.chkMainOnTop.Text = "Main Window Always On Top"
        Me.chkMainOnTop.UseVisualStyleBackColor = True
        '
        'chkFrequencyScanOnTop
        '
        Me.chkFrequencyScanOnTop.AutoSize = True
        Me.chkFrequencyScanOnTop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFrequencyScanOnTop.Location = New System.Drawing.Point(313, 231)
        Me.chkFrequencyScanOnTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkFrequencyScanOnTop.Name = "chkFrequencyScanOnTop"
        Me.chkFrequencyScanOnTop.Size = New System.Drawing.Size(305, 22)
        Me.chkFrequencyScanOnTop.TabIndex = 24
        Me.chkFrequencyScanOnTop.Text = "Frequency Scan Window Always On Top"
        Me.chkFrequencyScanOnTop.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(28, 167)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(611, 18)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "___________________________________________________________________"
        '
        'grpCATport
        '
        Me.grpCATport.Controls.Add(Me.Label5)
        Me.grpCATport.Controls.Add(Me.btnTestCAT)
        Me.grpCATport.Controls.Add(Me.cboDataBits)
        Me.grpCATport.Controls.Add(Me.cboStopBits)
        Me.grpCATport.Controls.Add(Me.Label4)
        Me.grpCATport.Controls.Add(Me.cboParity)
        Me.grpCATport.Controls.Add(Me.Label3)
        Me.grpCATport.Controls.Add(Me.cboBaudRate)
        Me.grpCATport.Controls.Add(Me.Label2)
        Me.grpCATport.Controls.Add(Me.cboCOMport)
        Me.grpCATport.Controls.Add(Me.Label1)
        Me.grpCATport.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCATport.Location = New System.Drawing.Point(13, 16)
        Me.grpCATport.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpCATport.Name = "grpCATport"
        Me.grpCATport.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpCATport.Size = New System.Drawing.Size(641, 103)
        Me.grpCATport.TabIndex = 32
        Me.grpCATport.TabStop = False
        Me.grpCATport.Text = "Setup CAT Serial Port"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(129, 33)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 18)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Baud Rate"
        '
        'btnTestCAT
        '
        Me.btnTestCAT.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTestCAT.Location = New System.Drawing.Point(524, 56)
        Me.btnTestCAT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnTestCAT.Name = "btnTestCAT"
        Me.btnTestCAT.Size = New System.Drawing.Size(92, 26)
        Me.btnTestCAT.TabIndex = 29
        Me.btnTestCAT.Text = "Test CAT"
        Me.btnTestCAT.UseVisualStyleBackColor = True
        '
        'cboDataBits
        '
        Me.cboDataBits.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDataBits.FormattingEnabled = True
        Me.cboDataBits.Location = New System.Drawing.Point(337, 56)
        Me.cboDataBits.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboDataBits.Name = "cboDataBits"
        Me.cboDataBits.Size = New System.Drawing.Size(70, 26)
        Me.cboDataBits.TabIndex = 13
        '
        'cboStopBits
        '
        Me.cboStopBits.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStopBits.FormattingEnabled = True
        Me.cboStopBits.Location = New System.Drawing.Point(431, 56)
        Me.cboStopBits.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboStopBits.Name = "cboStopBits"
        Me.cboStopBits.Size = New System.Drawing.Size(69, 26)
        Me.cboStopBits.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(241, 33)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 18)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Parity"
        '
        'cboParity
        '
        Me.cboParity.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Location = New System.Drawing.Point(244, 56)
        Me.cboParity.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(69, 26)
        Me.cboParity.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(334, 33)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 18)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Data Bits"
        '
        'cboBaudRate
        '
        Me.cboBaudRate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBaudRate.FormattingEnabled = True
        Me.cboBaudRate.Location = New System.Drawing.Point(132, 56)
        Me.cboBaudRate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(88, 26)
        Me.cboBaudRate.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(428, 33)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 18)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Stop Bits"
        '
        'cboCOMport
        '
        Me.cboCOMport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCOMport.FormattingEnabled = True
        Me.cboCOMport.Location = New System.Drawing.Point(29, 56)
        Me.cboCOMport.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboCOMport.Name = "cboCOMport"
        Me.cboCOMport.Size = New System.Drawing.Size(79, 26)
        Me.cboCOMport.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 33)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 18)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Serial Port"
        '
        'btnTransfer
        '
        Me.btnTransfer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTransfer.BackColor = System.Drawing.Color.Silver
        Me.btnTransfer.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransfer.Location = New System.Drawing.Point(13, 567)
        Me.btnTransfer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(321, 30)
        Me.btnTransfer.TabIndex = 35
        Me.btnTransfer.Text = "Import/Transfer Memories"
        Me.btnTransfer.UseVisualStyleBackColor = False
        '
        'chkCloseWithPowerSDR
        '
        Me.chkCloseWithPowerSDR.AutoSize = True
        Me.chkCloseWithPowerSDR.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCloseWithPowerSDR.Location = New System.Drawing.Point(31, 144)
        Me.chkCloseWithPowerSDR.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkCloseWithPowerSDR.Name = "chkCloseWithPowerSDR"
        Me.chkCloseWithPowerSDR.Size = New System.Drawing.Size(248, 22)
        Me.chkCloseWithPowerSDR.TabIndex = 32
        Me.chkCloseWithPowerSDR.Text = "Close When PowerSDR Closes"
        Me.chkCloseWithPowerSDR.UseVisualStyleBackColor = True
        '
        'dlgSetup
        '
        Me.AcceptButton = Me.btnOkay
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.BurlyWood
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(670, 610)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.grpCATport)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup SDRMemory"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlWarning.ResumeLayout(False)
        CType(Me.udNrButtons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udButtonsPerRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.grpCATport.ResumeLayout(False)
        Me.grpCATport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkMinimizeOnSelect As System.Windows.Forms.CheckBox
    Friend WithEvents chkMemoryScanOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents chkMainOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents chkFrequencyScanOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents grpCATport As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnTestCAT As System.Windows.Forms.Button
    Friend WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCOMport As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents chkFavoritesOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents udNrButtons As System.Windows.Forms.NumericUpDown
    Friend WithEvents udButtonsPerRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMinimizeScanWindow As System.Windows.Forms.CheckBox
    Friend WithEvents chkMinimizeFavoritesWindow As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlWarning As System.Windows.Forms.Panel
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblWarningText As System.Windows.Forms.Label
    Friend WithEvents chkMinimizeOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents chkCloseWithPowerSDR As System.Windows.Forms.CheckBox
End Class
