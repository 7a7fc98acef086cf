''' <summary>
''' Lets the user pick the radio to work with. On load it lists RadioList's radios by display name
''' and preselects the one matching RadioID. OK copies the chosen entry's model and serial into
''' RadioModel, RadioSerialNumber and RadioID, while Cancel leaves them as they are. Closing either
''' way stores the window's position and saves the setup file.
''' </summary>
Public Class frmSelectRadio

    Private Sub frmSelectRadio_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SelectRadioWindowPosition = Me.Location
        Dim ErrMsg As String = ""
        If Not SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) Then
            MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
        End If
    End Sub

    ''' <summary>
    ''' Lists the radios of master.xml in RadioList order, with the current radio selected.
    ''' </summary>
    Private Sub frmSelectRadio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstRadios.Items.Clear()
        For i As Integer = 0 To RadioList.Length - 1
            Dim ID As String = GetRadioID(RadioList(i).ModelNr, RadioList(i).SerialNr)
            lstRadios.Items.Add(RadioName(ID))
            ' The list index equals the RadioList index, which btnOkay_Click relies on; an ID that
            ' matches no radio leaves nothing selected.
            If ID = RadioID Then lstRadios.SelectedIndex = i
        Next
        Me.Location = SelectRadioWindowPosition
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkay.Click
        ' With no radio selected the dialog stays open.
        If lstRadios.SelectedIndex < 0 Then Exit Sub
        RadioModel = RadioList(lstRadios.SelectedIndex).ModelNr
        RadioSerialNumber = RadioList(lstRadios.SelectedIndex).SerialNr
        RadioID = GetRadioID(RadioModel, RadioSerialNumber)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
