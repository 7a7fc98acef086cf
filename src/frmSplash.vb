Public Class frmSplash

    ''' <summary>
    ''' Shows the splash with the program's name, version, description and copyright. A modeless
    ''' splash returns at once and stays until its caller closes it; a modal one blocks and closes
    ''' itself after Seconds.
    ''' </summary>
    Friend Sub Display(ByVal Title As String, ByVal Version As String, ByVal Description As String, _
                       ByVal Copyright As String, ByVal Seconds As Integer, ByVal Modal As Boolean, _
                       ByVal AlwaysOnTop As Boolean)
        lblTitle.Text = Title
        lblVersion.Text = Version
        lblDescription.Text = Description
        lblCopyright.Text = Copyright
        Me.TopMost = AlwaysOnTop

        If Modal Then
            tmrSplash.Interval = 1000 * Seconds
            tmrSplash.Enabled = True
            Me.ShowDialog()
        Else
            Me.Show()
            Me.Refresh()
        End If
    End Sub

    Private Sub tmrSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSplash.Tick
        tmrSplash.Enabled = False
        Me.Close()
    End Sub

End Class
