''' <summary>
''' Shows and edits the serial port settings for the CAT link and the window and favorites
''' preferences held in shared variables. On load it fills the combo boxes from the system's port
''' names and the current comCAT settings, falling back to fixed defaults when a property read
''' throws, and copies the shared settings into the controls. OK writes the port settings as the
''' single row of dsMemory's "COMport" table, saves that to MemoryDatabase, copies the controls back
''' into the shared settings and saves dsSetup. Changing either up-down re-checks the favorites
''' window size against the screen and shows a warning panel when it will not fit.
''' </summary>
Public Class dlgSetup

    ''' <summary>
    ''' FormClosing runs for OK, Cancel and the window's close box alike, so dsSetup is saved on
    ''' every close; only OK changes the shared preference variables first. The location is stored
    ''' before the save so it is included in whatever that save writes.
    ''' </summary>
    Private Sub dlgSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SetupWindowPosition = Location
        Dim ErrMsg As String = ""
        If SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) = False Then
            MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
        End If
    End Sub

    Private Sub dlgSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' build com port list
        Dim ArraySize As Integer = My.Computer.Ports.SerialPortNames.Count
        ' With no ports, ArraySize is 0 and this declares SortedArray(-1), an empty array, so both
        ' loops do nothing and the list stays empty.
        Dim SortedArray(ArraySize - 1) As Integer
        Dim i As Integer = 0
        For Each com As String In My.Computer.Ports.SerialPortNames
            ' Val reads the leading digits left after removing "COM", so "COM10" becomes 10;
            ' sorting these as numbers puts COM2 before COM10, where a string sort would not.
            SortedArray(i) = CInt(Val(Replace(com, "COM", "")))
            i = i + 1
        Next
        Array.Sort(SortedArray)
        cboCOMport.Items.Clear()
        For i = 0 To SortedArray.Length - 1
            cboCOMport.Items.Add("COM" & SortedArray(i))
        Next
        Try
            ' The Try guards the property read; a port name not matching COM* leaves the combo box
            ' blank.
            If comCAT.PortName Like "COM*" Then
                cboCOMport.Text = comCAT.PortName
            End If
        Catch ex As Exception
            ' don't do anything
        End Try

        ' build list of baud rates
        cboBaudRate.Items.Clear()
        cboBaudRate.Items.Add("110")
        cboBaudRate.Items.Add("300")
        cboBaudRate.Items.Add("600")
        cboBaudRate.Items.Add("1200")
        cboBaudRate.Items.Add("2400")
        cboBaudRate.Items.Add("4800")
        cboBaudRate.Items.Add("9600")
        cboBaudRate.Items.Add("14400")
        cboBaudRate.Items.Add("19200")
        cboBaudRate.Items.Add("28800")
        cboBaudRate.Items.Add("38400")
        cboBaudRate.Items.Add("56000")
        cboBaudRate.Items.Add("57600")
        cboBaudRate.Items.Add("115200")
        Try
            ' A rate that is not in the list is still shown as typed text; 9600 is used only when
            ' reading the property throws.
            cboBaudRate.Text = CStr(comCAT.BaudRate)
        Catch ex As Exception
            cboBaudRate.Text = "9600"
        End Try

        ' build list of parities
        cboParity.Items.Clear()
        cboParity.Items.Add("None")
        cboParity.Items.Add("Odd")
        cboParity.Items.Add("Even")
        cboParity.Items.Add("Mark")
        cboParity.Items.Add("Space")
        Try
            ' Enum ToString gives names such as "None" or "Even", which match the list items
            ' exactly.
            cboParity.Text = comCAT.Parity.ToString
        Catch ex As Exception
            cboParity.Text = "None"
        End Try

        ' build list of databits
        cboDataBits.Items.Clear()
        cboDataBits.Items.Add("7")
        cboDataBits.Items.Add("8")
        Try
            cboDataBits.Text = comCAT.DataBits.ToString
        Catch ex As Exception
            cboDataBits.Text = "8"
        End Try

        ' build list of stopbits
        cboStopBits.Items.Clear()
        cboStopBits.Items.Add("1")
        cboStopBits.Items.Add("1.5")
        cboStopBits.Items.Add("2")
        Try
            ' Case Else covers StopBits.None and any other value, and shows "2" for them.
            Select Case comCAT.StopBits
                Case System.IO.Ports.StopBits.One
                    cboStopBits.Text = "1"
                Case System.IO.Ports.StopBits.OnePointFive
                    cboStopBits.Text = "1.5"
                Case System.IO.Ports.StopBits.Two
                    cboStopBits.Text = "2"
                Case Else
                    cboStopBits.Text = "2"
            End Select
        Catch ex As Exception
            cboStopBits.Text = "2"
        End Try

        chkMinimizeOnSelect.Checked = MinimizeOnSelect
        chkMinimizeOnStartup.Checked = MinimizeOnStartup
        chkMinimizeFavoritesWindow.Checked = MinimizeFavoritesWindow
        chkMinimizeScanWindow.Checked = MinimizeScanWindow
        chkCloseWithPowerSDR.Checked = CloseWithPowerSDR
        chkMainOnTop.Checked = MainWindowAlwaysOnTop
        chkFavoritesOnTop.Checked = FavoritesWindowAlwaysOnTop
        chkMemoryScanOnTop.Checked = MemoryScanWindowAlwaysOnTop
        chkFrequencyScanOnTop.Checked = FrequencyScanWindowAlwaysOnTop
        ' Setting Value throws if it lies outside the control's Minimum and Maximum; a change here
        ' raises ValueChanged, so the size warning reflects the loaded values.
        udNrButtons.Value = NumberOfFavoritesButtons
        udButtonsPerRow.Value = FavoritesButtonsPerRow

        Location = SetupWindowPosition

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkay.Click
        ' save com port information and other setup data
        ' Before a radio is chosen at start there is no memory file to hold the port yet.
        If dsMemory IsNot Nothing Then
            ' Clearing first keeps exactly one port row; BaudRate is stored as a number through
            ' Val while the other fields stay as the combo text.
            dsMemory.Tables("COMport").Clear()
            Dim dr As DataRow = dsMemory.Tables("COMport").NewRow()
            dr.Item("PortName") = cboCOMport.Text
            dr.Item("BaudRate") = Val(cboBaudRate.Text)
            dr.Item("Parity") = cboParity.Text
            dr.Item("DataBits") = cboDataBits.Text
            dr.Item("StopBits") = cboStopBits.Text
            dsMemory.Tables("COMport").Rows.Add(dr)
            ' The schema is written with the data so the column types survive when the file is
            ' read back.
            dsMemory.WriteXml(MemoryDatabase, XmlWriteMode.WriteSchema)
        End If

        MinimizeOnSelect = chkMinimizeOnSelect.Checked
        MinimizeOnStartup = chkMinimizeOnStartup.Checked
        MinimizeFavoritesWindow = chkMinimizeFavoritesWindow.Checked
        MinimizeScanWindow = chkMinimizeScanWindow.Checked
        CloseWithPowerSDR = chkCloseWithPowerSDR.Checked
        MainWindowAlwaysOnTop = chkMainOnTop.Checked
        FavoritesWindowAlwaysOnTop = chkFavoritesOnTop.Checked
        FrequencyScanWindowAlwaysOnTop = chkFrequencyScanOnTop.Checked
        MemoryScanWindowAlwaysOnTop = chkMemoryScanOnTop.Checked
        FavoritesButtonsPerRow = udButtonsPerRow.Value
        NumberOfFavoritesButtons = udNrButtons.Value
        Dim ErrMsg As String = ""
        ' This saves after the shared variables are updated; FormClosing then saves again when
        ' Close runs.
        If SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) = False Then
            MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnTestCAT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestCAT.Click
        frmTestCAT.ShowDialog()
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        ' After the transfer dialog closes, the memory dataset and its binding source are rebuilt
        ' from MemoryDatabase, so anything written to that file is picked up and bound to the
        ' "Memory" table.
        frmTransferMemory.ShowDialog()
        dsMemory = Nothing
        bsMemory = Nothing
        dsMemory = New dsSDRMemory
        dsMemory.ReadXml(MemoryDatabase, XmlReadMode.Auto)
        bsMemory = New BindingSource(dsMemory, "Memory")
    End Sub

    Private Sub ud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udNrButtons.ValueChanged, udButtonsPerRow.ValueChanged
        Dim sMsg As String = ""
        ' On success sMsg stays empty, which also clears the label while the panel is hidden.
        pnlWarning.Visible = Not (IsValidFavoritesWindowSize(udNrButtons.Value, udButtonsPerRow.Value, sMsg))
        lblWarningText.Text = sMsg
    End Sub

    ''' <summary>
    ''' Each failure is thrown and caught here so its message reaches the caller through ErrMsg.
    ''' Width is checked before height, so only one message is returned; for example, a calculated
    ''' width of 2000 on a 1920-pixel working area gives the too-wide message even if the height
    ''' also fails.
    ''' </summary>
    Private Function IsValidFavoritesWindowSize(ByVal NrBtns As Integer, ByVal BtnsPerRow As Integer, Optional ByRef ErrMsg As String = "") As Boolean
        Try
            Dim x As Integer, y As Integer
            If CalculateFavoritesWindowSize(NrBtns, BtnsPerRow, x, y, ErrMsg) = False Then Throw New ApplicationException("Error calculating favorites window size" & vbCrLf & ErrMsg)
            If x > My.Computer.Screen.WorkingArea.Width Then
                Throw New ApplicationException("Favorites window will be too wide for your screen." & vbCrLf & vbCrLf & "Decrease ""Buttons per Row"".")
            End If
            If y > My.Computer.Screen.WorkingArea.Height Then
                Throw New ApplicationException("Favorites window will be too tall for your screen." & vbCrLf & "Increase ""Buttons per Row""" & vbCrLf & " or decrease ""Number of Buttons"".")
            End If
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

End Class
