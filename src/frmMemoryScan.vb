Public Class frmMemoryScan
    Dim propScanActive As Boolean = False
    Private drScan() As DataRow
    ''' <summary>
    ''' Index into drScan. Each tick advances it before scanning, so with 3 rows it runs 1, 2, 0,
    ''' and with 1 row it stays 0.
    ''' </summary>
    Private MemoryNr As Integer = 0
    ''' <summary>
    ''' True until Load ends, so the designer's values do not overwrite the saved settings.
    ''' </summary>
    Private IsFormLoad As Boolean = True

    Private Sub frmMemoryScan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ErrMsg As String

        ' ----------------------------------------------------
        ' --- Called by the system when Memory Scan is closed
        ' ----------------------------------------------------

        ' --- End a scan held on a signal
        propScanActive = False

        ' --- Save window location
        MemoryScanWindowPosition = Me.Location

        ' --- Save current scan settings
        MemoryScanCategory = cboScanCategory.Text
        MemoryScanReceiver = Rcvr
        MemoryScanThreshold = tbThreshold.Value
        MemoryScanDelay = udScanDelay.Value
        MemoryScanSpeed = udScanSpeed.Value

        ' --- Save the setup data 
        ErrMsg = ""
        ' On a save failure the message is shown, but the form still closes.
        If SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) = False Then
            MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
        End If

    End Sub

    Private Sub frmMemoryScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' --------------------------------------------------------
        ' --- Called by the system when Memory Scan is first shown
        ' --------------------------------------------------------

        ' --- Set the flag so selected index change event does not try and do anything
        IsFormLoad = True

        ' --- Set the window to the previously used location and z-order
        Me.Location = MemoryScanWindowPosition
        Me.TopMost = MemoryScanWindowAlwaysOnTop

        ' --- Set the version number on the titlebar
        Me.Text = "SDRMemory by FENVEVIK (v" & MyVersion & ") -- Memory Scan"

        ' --- Makre sure scanning is deactivated
        Me.ScanActive = False

        ' --- Populate the category list
        PopulateScanCategories()

        ' --- Retrieve the previous category scanned
        cboScanCategory.SelectedItem = MemoryScanCategory

        ' --- Get the list of stations to scan
        Call GetMemoriesToScan()

        ' --- Get the scan threshold value
        tbThreshold.Value = MemoryScanThreshold

        ' --- Get the scan delay value
        udScanDelay.Value = MemoryScanDelay

        ' --- Get the scan speed value
        udScanSpeed.Value = MemoryScanSpeed

        ' --- Disable the rcvr button if there is no rcvr 2
        btnRcvr.Enabled = HasRX2

        ' --- Set which receiver we will scan
        Rcvr = MemoryScanReceiver

        ' --- Reset flag now form load is nearly complete
        IsFormLoad = False

        ' --- Start the timer
        tmrScan.Interval = 1000 * MemoryScanSpeed
        ' The speed is in seconds. For example, 0.5 gives 500 ms, and the control's range of 0.1
        ' to 10.0 gives 100 to 10000 ms.
        tmrScan.Enabled = True

    End Sub

    ''' <summary>
    ''' The timer is held off so no tick scans while the receiver is being changed.
    ''' </summary>
    Private Sub btnRcvr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRcvr.Click
        ' -----------------------------------------
        ' --- Switch receivers when button clicked
        ' -----------------------------------------

        ' --- Disable the timer
        tmrScan.Enabled = False

        ' --- Switch receivers
        If Rcvr = "RX2" Then
            Rcvr = "RX1"
        ElseIf RX2on Then
            Rcvr = "RX2"
        Else
            ' If RX2on is still False at the next tick, the tick switches back to RX1 and stops
            ' scanning.
            CATcommand("ZZRS1;", False, 1000)
            Rcvr = "RX2"
        End If

        ' --- Enable the timer
        tmrScan.Enabled = True

    End Sub

    Private Sub btnStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartStop.Click
        ' ---------------------------------------------------
        ' --- Toggles the state when start/stop button clicked
        ' ---------------------------------------------------

        Me.ScanActive = Not ScanActive

    End Sub

    ''' <summary>
    ''' The memory list is reloaded even during load. Only the saving of the category is skipped
    ''' then.
    ''' </summary>
    Private Sub cboScanCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboScanCategory.SelectedIndexChanged
        Dim ErrMsg As String

        ' --------------------------------------------------
        ' --- Called by the system when scan category changes
        ' --------------------------------------------------

        ' --- Dont execute if form is loading
        If IsFormLoad = False Then
            ' --- Save the selected value
            MemoryScanCategory = cboScanCategory.Text
        End If

        ' --- Get the list of stations to scan
        ErrMsg = ""
        If GetMemoriesToScan(ErrMsg) = False Then
            MsgBox("An error occurred while getting the list of memories to scan!" & vbCrLf & vbCrLf & _
                    "ERROR:  " & ErrMsg, MsgBoxStyle.Exclamation, "ERROR GETTING MEMORIES TO SCAN!")
        End If

    End Sub

    ''' <summary>
    ''' Scroll fires only on user input, so setting Value in Load does not save anything here.
    ''' </summary>
    Private Sub tbThreshold_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbThreshold.Scroll
        ' --------------------------------------------------
        ' --- Called by the system when scan threshold slider changes
        ' --------------------------------------------------

        ' --- Dont execute if form is loading
        If IsFormLoad = False Then
            ' --- Save the squelch threshold level
            MemoryScanThreshold = tbThreshold.Value
        End If

    End Sub

    ''' <summary>
    ''' The timer is off for the whole tick, so no second tick can start while this one holds a
    ''' channel. The hold loop retunes and re-reads the meter on every pass. It leaves when the scan
    ''' is stopped, on a reading at or below the threshold, or on -1 from any failure, since the
    ''' slider never goes below 0.
    ''' </summary>
    Private Sub tmrScan_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrScan.Tick

        ' -----------------------------------------------------------
        ' --- Scans receive signal levels for all stations
        ' -----------------------------------------------------------

        ' --- Disable the timer
        tmrScan.Enabled = False

        ' --- Disable scanning of receiver 2 if it is currently inactive
        If HasRX2 = True And Rcvr = "RX2" Then
            ' The scan is stopped while Rcvr is still RX2. The transmitter setup sent on that stop
            ' therefore skips CTCSS and the TX profile.
            If RX2on = False Then
                ScanActive = False
                Rcvr = "RX1"
            End If
        End If

        ' --- Only do if something to scan
        If IsNothing(drScan) = False Then

            ' --- Only if the scan is active and at least one station in the list
            If ScanActive And drScan.Length > 0 Then

                ' --- Increment the memory pointer
                MemoryNr = (MemoryNr + 1) Mod drScan.Length

                ' --- Stay on the memory while the signal is above the threshold and the scan is on
                Do While ScanActive AndAlso tbThreshold.Value < ScanMemory(MemoryNr)
                    ' --- Sleep between scans
                    TimeDelay(MemoryScanDelay, True)
                Loop

            End If

        End If

        ' --- Enable the timer, unless the window was closed during the tick
        tmrScan.Enabled = Not IsDisposed

    End Sub

    Private Sub udScanDelay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udScanDelay.ValueChanged
        ' -----------------------------------------
        ' --- Called when scan delay changed by user
        ' -----------------------------------------

        ' --- Dont execute if form is loading
        If IsFormLoad = False Then
            ' --- Save the new delay setting
            MemoryScanDelay = udScanDelay.Value

        End If

    End Sub

    ''' <summary>
    ''' Same conversion as in Load. The minimum of 0.1 keeps the interval at 100 ms or more.
    ''' </summary>
    Private Sub udScanSpeed_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udScanSpeed.ValueChanged
        ' -------------------------------------------------
        ' --- Called when auto scan speed updown gets changed
        ' -------------------------------------------------

        ' --- Set the scan rate
        tmrScan.Interval = 1000 * udScanSpeed.Value

    End Sub

    Private Property Rcvr() As String
        Get
            Return MemoryScanReceiver
        End Get
        Set(ByVal value As String)
            ' ------------------------------------
            ' --- Sets the receiver were storing to
            ' ------------------------------------
            MemoryScanReceiver = value
            ' Values other than RX1 or RX2 keep the previous button colour.
            btnRcvr.Text = value
            Select Case value
                Case "RX1"
                    btnRcvr.BackColor = Color.LightBlue
                Case "RX2"
                    btnRcvr.BackColor = Color.NavajoWhite
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Setting False also sends transmitter commands to the radio.
    ''' </summary>
    Public Property ScanActive() As Boolean
        Get
            Return (propScanActive)
        End Get
        Set(ByVal value As Boolean)
            ' -----------------------------------------------------
            ' --- Sets and Gets the Active Scan state
            ' -----------------------------------------------------

            ' --- Set the state
            propScanActive = value

            ' --- Set the flag
            If propScanActive = True Then
                ' --- Set the button
                btnStartStop.BackColor = Color.PaleGreen
                btnStartStop.Text = "Stop"

            Else
                ' --- Set the button
                btnStartStop.BackColor = Color.Pink
                ' Every stop, including the one in Load and in CategoriesChanged, sends the
                ' transmitter setup for MemoryNr. If drScan is Nothing or MemoryNr is past its
                ' end, SetupTransmitter catches the error and returns False.
                btnStartStop.Text = "Start"

                ' --- Setup the transmitter to be ready for when operator selects a station
                SetupTransmitter(MemoryNr)

            End If

        End Set
    End Property

    ''' <summary>
    ''' Load calls this without ErrMsg, so errors there are dropped silently.
    ''' </summary>
    Private Function GetMemoriesToScan(Optional ByRef ErrMsg As String = "") As Boolean
        Dim sqlCMD As String

        Try
            ' -------------------------------------
            ' --- Retrieve the list of stations to be scanned
            ' -------------------------------------

            ' --- Handle no category first
            If MemoryScanCategory = "" Then
                ' Leaving drScan as Nothing makes each tick skip scanning.
                Erase drScan
                GetMemoriesToScan = True
                Exit Function
            End If

            ' --- Setup SQL command
            sqlCMD = ""

            ' --- If all categories is selected, we will disregard the category
            If MemoryScanCategory Like "--*All*Categories*--" Then
                ' The wildcards match any spacing or text around the words, e.g. "-- All
                ' Categories --".
                sqlCMD = "ScanLockout = False"
            Else
                ' Single quotes are doubled for the DataTable filter syntax. For example, Ham's
                ' becomes Category = 'Ham''s'.
                sqlCMD = "Category = '" & Replace(MemoryScanCategory, "'", "''") & "' AND " & "ScanLockout = False"
            End If


            ' --- Select all matching records and sort in ascending order of receive frequency
            drScan = dsMemory.Tables("Memory").Select(sqlCMD, "RX_Frequency ASC")

            ' --- Done
            GetMemoriesToScan = True

        Catch ex As Exception
            ' --- Set error message
            ErrMsg = ex.Message
            ' --- Error
            GetMemoriesToScan = False
        End Try

    End Function

    ''' <summary>
    ''' Tunes the chosen receiver to row RowNr, reads its meter and returns the level, or -1 on any
    ''' exception. Readings outside the progress bar's range of 0 to 260 make the bar assignment
    ''' throw, so those also return -1.
    ''' </summary>
    Private Function ScanMemory(ByVal RowNr As Integer) As Integer
        Dim MeterCmd As String
        Dim RcvrCmd As String
        Dim CTCSScmd As String
        Dim FilterCmd As String
        Dim ModeCMD As String
        Dim FreqCMD As String
        Dim SquelchCmd As String
        Dim ErrMsg As String
        Dim FreqMHz As Double
        Dim FreqOffset As Double
        Dim Mode As String
        Dim CTCSS As String
        Dim CmdRsp As String
        Dim RcvrNr As String
        Dim SQstat As Boolean
        Dim SQlevel As Integer
        Dim TXprofile As String
        Dim FilterNr As Byte
        Dim ModeDeviation As String
        Dim SignalLevel As Double

        Try
            ' -------------------------------------------------------
            ' --- Scans a signal level and returns it as an integer value
            ' --- Returns -1 on an error
            ' -------------------------------------------------------

            ' --- Init vars
            ErrMsg = ""

            ' --- Get the freq, mode and offset
            FreqMHz = CDbl(drScan(RowNr).Item("RX_Frequency"))
            Mode = drScan(RowNr).Item("Mode")
            FreqOffset = CDbl(drScan(RowNr).Item("Offset"))
            CTCSS = drScan(RowNr).Item("CTCSS")
            SQstat = drScan(RowNr).Item("Squelch_Status")
            SQlevel = drScan(RowNr).Item("Squelch_Level")
            TXprofile = drScan(RowNr).Item("TX_Profile")
            FilterNr = drScan(RowNr).Item("RX_Filter")
            ModeDeviation = drScan(RowNr).Item("Deviation")

            ' --- Init vars
            ModeCMD = ""
            FreqCMD = ""
            CTCSScmd = ""
            RcvrCmd = ""
            SquelchCmd = ""
            FilterCmd = ""
            MeterCmd = ""

            ' --- Now, setup the commands
            If Rcvr = "RX1" Then

                ' --- Command to get receiver 1 S-Meter
                MeterCmd = "ZZSM0;"

                ' --- Set mode and frequency on receiver 1
                RcvrNr = "A"
                If SetMode(RcvrNr, Mode, ModeDeviation, ModeCMD, ErrMsg) = False Then Throw New ApplicationException(ErrMsg)
                If SetFrequency(RcvrNr, Mode, FreqMHz, FreqOffset, FreqCMD, ErrMsg) = False Then Throw New ApplicationException(ErrMsg)

                ' --- Set squelch on receiver 1
                If SetSquelch(RcvrNr, SQstat, SQlevel, SquelchCmd, ErrMsg) = False Then Throw New ApplicationException(ErrMsg)

            Else

                ' --- Command to get receiver 2 S-Meter
                MeterCmd = "ZZSM1;"

                ' --- Set mode and frequency on receiver 2
                RcvrNr = "B"
                ' Receiver 2 gets deviation 0, a NaN offset and no squelch command.
                If SetMode(RcvrNr, Mode, 0, ModeCMD, ErrMsg) = False Then Throw New ApplicationException(ErrMsg)
                If SetFrequency(RcvrNr, Mode, FreqMHz, Double.NaN, FreqCMD, ErrMsg) = False Then Throw New ApplicationException(ErrMsg)

            End If

            ' --- Set filter on both receivers
            SetRXFilter(RcvrNr, FilterNr, FilterCmd, ErrMsg)

            ' --- Transmit command without CAT error check
            CATcommand(ModeCMD & FreqCMD & CTCSScmd & RcvrCmd & SquelchCmd & FilterCmd, False, 100)

            ' --- Get the signal level with CAT error checking enabled
            CmdRsp = CATcommand(MeterCmd, True, 500)

            ' --- Extract the signal level value
            SignalLevel = Val(Mid(CmdRsp, 6))

            ' --- Set the signal level
            pbSignalLevel.Value = SignalLevel

            ' --- Done
            ScanMemory = SignalLevel

        Catch ex As Exception
            ' --- Error
            ScanMemory = -1
        End Try

    End Function

    Private Function SetupTransmitter(ByVal RowNr As Integer) As Boolean
        Dim ErrMsg As String
        Dim TXprofile As String
        Dim CTCSS As String
        Dim CTCSScmd As String
        Dim Cmd As String

        Try
            ' --- Setup vars
            ErrMsg = ""

            ' --- Get other relevant values
            CTCSS = drScan(RowNr).Item("CTCSS")
            ' Only RX1 gets CTCSS and the TX profile. On RX2 an empty command string is sent.
            TXprofile = drScan(RowNr).Item("TX_Profile")

            ' --- Try and set the CTCSS if we are a duplex station
            Cmd = ""
            CTCSScmd = ""

            ' --- Set the TX profile and CTCSS if on RX1
            If Rcvr = "RX1" Then

                ' --- Set the CTCSS 
                If SetCTCSS(CTCSS, CTCSScmd, ErrMsg) = False Then Throw New ApplicationException(ErrMsg)

                ' --- Set the TX profile 
                If SetTXprofile(TXprofile, Cmd, ErrMsg) = False Then Throw New ApplicationException(ErrMsg)

            End If


            ' --- Send the command
            CATcommand(CTCSScmd & Cmd, False, 100)

            ' --- DOne
            SetupTransmitter = True

        Catch ex As Exception
            ' --- ERROR
            SetupTransmitter = False
        End Try

    End Function

    Private Sub PopulateScanCategories()
        Dim i As Integer

        ' --------------------------------------
        ' --- Load select category
        ' --------------------------------------

        ' --- Clear and start over
        cboScanCategory.Items.Clear()

        ' --- Get each category
        For i = 0 To CategoryList.Length - 1
            cboScanCategory.Items.Add(CategoryList(i))
        Next i

    End Sub

    Public Sub CategoriesChanged()
        ' -----------------------------------------------------
        ' --- Called by the Call Category Dialog when it has been closed
        ' --- and the OK button clicked.  This forces the Memory Scan
        ' --- form to reload the scan category list
        ' -----------------------------------------------------

        ' --- Disable the scan if active
        Me.ScanActive = False

        ' --- No category selected
        PopulateScanCategories()
        ' drScan is not reloaded here. It keeps the old list until a category is selected again.
        MemoryScanCategory = ""
    End Sub

End Class
