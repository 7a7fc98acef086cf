<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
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
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.btnOkay = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtHelp
        '
        Me.txtHelp.BackColor = System.Drawing.Color.White
        Me.txtHelp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelp.Location = New System.Drawing.Point(12, 12)
        Me.txtHelp.Multiline = True
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHelp.Size = New System.Drawing.Size(560, 400)
        Me.txtHelp.TabIndex = 0
        Me.txtHelp.TabStop = False
        Me.txtHelp.Text = "MAIN WINDOW" & vbCrLf & _
            "The box at the left of the category bar shows the radio in use: green when its CAT port is open, " & _
            "pink when it is not. Click it to choose another radio." & vbCrLf & _
            "ALL shows every memory; a category button shows only the memories of that category. " & _
            "The grid is sorted by frequency, and the category chosen is kept for the next start." & vbCrLf & _
            "Left click a memory to tune the radio to it (mode, frequency, offset, TX profile, CTCSS, squelch and filter). " & _
            "Rest the mouse on a memory to see all of its settings." & vbCrLf & _
            "Right click a memory to edit or delete it. Right click the grid's header, or click Add, " & _
            "to add a memory filled from the radio's current state." & vbCrLf & vbCrLf & _
            "TOOLBAR" & vbCrLf & _
            "Favorites opens or closes the favorites window. Memory Scan and Frequency Scan open or close the scan windows. " & _
            "Minimize minimizes the main window and, as set in Setup, the scan and favorites windows. " & _
            "Setup, About, Help and Exit do what they say." & vbCrLf & vbCrLf & _
            "FAVORITES" & vbCrLf & _
            "Left click a button to tune the radio to its memory. Right click a button to assign it a memory and a label, " & _
            "or Clear to empty it. The number of buttons and buttons per row are set in Setup." & vbCrLf & vbCrLf & _
            "MEMORY SCAN" & vbCrLf & _
            "Choose a category, the threshold, the delay and the speed, and RX1 or RX2, then press Start. " & _
            "The scan steps through the memories that are not locked out and holds on each one " & _
            "while its signal is above the threshold." & vbCrLf & vbCrLf & _
            "FREQUENCY SCAN" & vbCrLf & _
            "Enter the low and high limits in MHz and the step in kHz, then press Start. " & _
            "The scan steps the frequency and holds while a signal is above the threshold. " & _
            "Limits shown in pink are not valid, and Start stays off until they are." & vbCrLf & vbCrLf & _
            "SETUP" & vbCrLf & _
            "Set PowerSDR's CAT port (Test CAT sends a command and shows the reply), the window options " & _
            "and the favorites layout. Import/Transfer Memories imports memories from a PowerSDR database " & _
            "or copies them from one radio's file to another."
        '
        'btnOkay
        '
        Me.btnOkay.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOkay.Location = New System.Drawing.Point(480, 420)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(92, 28)
        Me.btnOkay.TabIndex = 1
        Me.btnOkay.Text = "OK"
        Me.btnOkay.UseVisualStyleBackColor = True
        '
        'frmHelp
        '
        Me.AcceptButton = Me.btnOkay
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.CancelButton = Me.btnOkay
        Me.ClientSize = New System.Drawing.Size(584, 460)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.txtHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.ProgramIcon
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHelp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SDRMemory Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
    Friend WithEvents btnOkay As System.Windows.Forms.Button
End Class
