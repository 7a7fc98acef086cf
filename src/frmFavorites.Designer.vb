<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFavorites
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFavorites))
        Me.btnTemplate0 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnTemplate0
        '
        Me.btnTemplate0.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTemplate0.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTemplate0.Location = New System.Drawing.Point(62, 11)
        Me.btnTemplate0.Margin = New System.Windows.Forms.Padding(1)
        Me.btnTemplate0.Name = "btnTemplate0"
        Me.btnTemplate0.Size = New System.Drawing.Size(50, 22)
        Me.btnTemplate0.TabIndex = 0
        Me.btnTemplate0.Text = "XXXXXX"
        Me.btnTemplate0.UseVisualStyleBackColor = False
        Me.btnTemplate0.Visible = False
        '
        'frmFavorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(180, 43)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnTemplate0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFavorites"
        Me.ShowInTaskbar = False
        Me.Text = "Favorites"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnTemplate0 As System.Windows.Forms.Button

End Class
