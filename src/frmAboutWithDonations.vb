''' <summary>
''' Fills the About box from the program-wide My values when it loads, joining the address lines
''' with CrLf into one label; Donate hands off to GoToDonationPage and Okay closes the form.
''' </summary>
Public Class frmAboutWithDonations

    Private Sub frmAboutWithDonations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & MyName
        lblName.Text = MyName
        lblVersion.Text = "Version " & MyVersion
        lblReleaseDate.Text = "Released " & MyReleaseDate
        lblCopyright.Text = MyCopyright
        lblDescription.Text = MyDescription
        lblAuthor.Text = MyAuthor
        lblAddress.Text = Join(MyAddress, vbCrLf)
        lblPhone.Text = MyPhone
        lblWeb.Text = MyWeb
    End Sub

    Private Sub btnDonate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDonate.Click
        GoToDonationPage()
    End Sub

    Private Sub btnOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkay.Click
        Me.Close()
    End Sub

End Class
