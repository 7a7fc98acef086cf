''' <summary>
''' A help window whose only code closes it when Okay is clicked.
''' </summary>
Public Class frmHelp

    Private Sub btnOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkay.Click
        Me.Close()
    End Sub

End Class
