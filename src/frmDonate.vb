Public Class frmDonate

    ''' <summary>
    ''' A checked "don't display" box stores False under the donation key, which
    ''' DisplayDonationScreen reads at the next start.
    ''' </summary>
    Private Sub frmDonate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If chkDontDisplay.Checked Then
            SetRegistryKeyValue(DonationKeyName, DonationKeyValue, CStr(False))
        End If
    End Sub

    Private Sub frmDonate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkDontDisplay.Visible = DisplayDonationCheckBox
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        Me.Close()
    End Sub

    Private Sub btnDonate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDonate.Click
        GoToDonationPage()
    End Sub

End Class
