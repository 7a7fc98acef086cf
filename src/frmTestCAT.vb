Public Class frmTestCAT

    ''' <summary>
    ''' Opens the CAT port with the settings the Setup dialog shows, if it is not open yet, then
    ''' sends the command and shows the radio's reply ("&lt;timeout&gt;" when there is none).
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim ErrMsg As String = ""
        If Not comCAT.IsOpen Then
            If Not OpenCOMport(dlgSetup.cboCOMport.Text, dlgSetup.cboBaudRate.Text, dlgSetup.cboParity.Text, _
                               dlgSetup.cboDataBits.Text, dlgSetup.cboStopBits.Text, ErrMsg) Then
                MsgBox("Error opening serial port " & dlgSetup.cboCOMport.Text & "." & vbCrLf & vbCrLf & "ERROR:  " & ErrMsg, _
                       MsgBoxStyle.Exclamation, "SERIAL PORT ERROR!")
                Exit Sub
            End If
        End If
        txtResponse.Text = CATcommand(txtCommand.Text, True)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
