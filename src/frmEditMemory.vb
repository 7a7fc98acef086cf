''' <summary>
''' A dialog for adding or editing one row of the Memory table in the shared dsMemory data set,
''' chosen by EditRec, which must be set before the form loads: -1 adds a row, any other value is a
''' row Index. On load it fills the combo boxes from shared lists, then shows either the stored row
''' through DisplayMemory or the radio's current state read by CAT commands in DisplayRadioState.
''' The mode and filter buttons, the squelch toggle and the offset box keep SelectedMode,
''' SelectedFilter and SelectedOffset in step with what is shown. SaveMemory writes those values
''' back into the row and saves the data set to MemoryDatabase. Delete removes the row and clears
''' Favorites references to it, and closing stores the window position and saves the setup data.
''' </summary>
Public Class frmEditMemory
    ''' <summary>
    ''' Starts at 255, which matches none of the filter buttons 0 to 11 in DisplayFilter, so no
    ''' filter shows as selected until one is loaded or clicked.
    ''' </summary>
    Dim SelectedFilter As Byte = 255
    ''' <summary>
    ''' Signed offset in MHz; DisplayOffset sets it and the shift button negates it.
    ''' </summary>
    Dim SelectedOffset As Double = 0

    Private Sub frmEditMemory_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Load applies this position the next time the form opens; the setup data set is then
        ' saved to SetupDataFile.
        EditMemoryWindowPosition = Me.Location
        Dim ErrMsg As String = ""
        If Not SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) Then
            MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
        End If
    End Sub

    Private Sub frmEditMemory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim ErrMsg As String = ""
            ' Only an existing record (EditRec 0 or more) can be deleted; a new memory has no row
            ' yet.
            btnDelete.Visible = EditRec >= 0

            'load combo boxes --------
            '   CATEGORY
            If GetCategoryList(dsMemory, CategoryList, ErrMsg) Then
                cboCategory.Items.Clear()
                cboCategory.Items.Add("<not selected>")
                ' Starts at 1, so the first CategoryList entry is never added; index 0 holds the
                ' "<not selected>" placeholder instead, which SaveMemory refuses to save.
                For I As Integer = 1 To CategoryList.Length - 1
                    cboCategory.Items.Add(CategoryList(I))
                Next
            End If
            '   CTCSS
            cboCTCSS.Items.Clear()
            ' No blank entry is added here. DisplayRadioState uses the radio's tone number
            ' directly as the SelectedIndex, so this list's order must match the radio's tone
            ' numbering.
            For I As Integer = 0 To CTCSSlist.Length - 1
                cboCTCSS.Items.Add(CTCSSlist(I).Tone)
            Next
            '   TX PROFILE
            cboProfile.Items.Clear()
            ' The blank first entry shifts every profile up by one, which is why DisplayRadioState
            ' selects index Loc + 1.
            cboProfile.Items.Add("")
            For I As Integer = 0 To ProfileList.Length - 1
                cboProfile.Items.Add(ProfileList(I))
            Next
            '   DEVIATION
            cboDeviation.Items.Clear()
            ' Blank first entry, selected for non-FM modes so no deviation is shown.
            cboDeviation.Items.Add("")
            For I As Integer = 0 To DeviationList.Length - 1
                cboDeviation.Items.Add(DeviationList(I).Deviation)
            Next
            '   OFFSET
            cboOffset.Items.Clear()
            ' "Simplex" is the text DisplayOffset shows for a zero offset.
            cboOffset.Items.Add("Simplex")
            For I As Integer = 0 To OffsetList.Length - 1
                cboOffset.Items.Add(OffsetList(I).Offset)
            Next

            'display values page screen values
            If EditRec = -1 Then    'ADD NEW memory
                DisplayRadioState()
                Me.Text = "SDRMemory -- Add New Memory"
            Else                    'EDIT existing memory
                DisplayMemory(EditRec)
                Me.Text = "SDRMemory -- Edit Memory"
            End If

            ' The saved position is applied last, after all controls are filled.
            Me.Location = EditMemoryWindowPosition

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim ErrMsg As String = ""

            ' Repeats the condition that controls the button's visibility, so a new memory never
            ' reaches the delete code.
            If EditRec >= 0 Then
                If MsgBox("Are you certain that you want to delete this memory channel?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "CONFIRM DELETE") = MsgBoxResult.Yes Then
                    'get the record to be searched
                    Dim rows() As DataRow

                    'delete Memory record
                    rows = dsMemory.Tables("Memory").Select("Index=" & EditRec)
                    ' If no row has this Index, rows(0) throws and the Catch reports it.
                    rows(0).Delete()

                    'delete references to memory in Favorites
                    rows = dsMemory.Tables("Favorites").Select("Memory=" & EditRec)
                    ' Every Favorites row that refers to this memory is changed. The slot
                    ' stays, with its memory set to -1 and its label blanked.
                    For Each row As DataRow In rows
                        row("Memory") = -1
                        row("Label") = ""
                    Next

                    'save the data
                    dsMemory.AcceptChanges()
                    ' AcceptChanges just above removes the deleted row from the table and commits
                    ' the Favorites edits, so the data set being saved holds neither the row nor
                    ' references to it.
                    If Not SaveXMLdata(MemoryDatabase, dsMemory, ErrMsg) Then
                        Throw New ApplicationException(ErrMsg)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error deleting memory." & vbCrLf & vbCrLf & "ERROR:  " & ex.Message, MsgBoxStyle.Exclamation, "DELETE ERROR!")
        End Try
        ' The form closes in every case: after a delete, after a declined confirmation and after
        ' an error.
        Me.Close()
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter00.Click, btnFilter01.Click, btnFilter02.Click, btnFilter03.Click, btnFilter04.Click, btnFilter05.Click, btnFilter06.Click, btnFilter07.Click, btnFilter08.Click, btnFilter09.Click, btnFilter10.Click, btnFilter11.Click
        ' The filter number comes from the button name, e.g. "btnFilter07" gives "07" and Val
        ' gives 7; this relies on every filter button being named btnFilter plus two digits.
        SelectedFilter = Val(Replace(sender.name, "btnFilter", ""))
        DisplayFilter(SelectedFilter)
    End Sub

    Private Sub btnMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAM.Click, btnCWL.Click, btnCWU.Click, btnDIGL.Click, btnDIGU.Click, btnDRM.Click, btnDSB.Click, btnFM.Click, btnLSB.Click, btnSAM.Click, btnSPEC.Click, btnUSB.Click
        ' The mode text is the button name after "btn", e.g. "btnDIGU" gives "DIGU", so the names
        ' must match the Mode strings in ModeList. Setting SelectedMode also switches the FM panel
        ' and the squelch range.
        SelectedMode = Replace(sender.name, "btn", "")
        ' SelectedFilter is not reset here; the same filter index stays selected while the button
        ' labels change to the new mode's names.
        DisplayMode(SelectedMode)
        Refresh()
        DisplayFilterNames(SelectedMode)
        Refresh()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim ErrMsg As String = ""

        ' SaveMemory decides between adding and editing from EditRec. The form closes only on
        ' success, so after an error the user's input is still there to correct.
        If SaveMemory(EditRec, ErrMsg) Then
            Me.Close()
        Else
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "MEMORY SAVE ERROR!")
        End If
    End Sub

    Private Sub btnShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShift.Click
        ' Negating flips the repeater shift direction; a zero offset stays zero.
        SelectedOffset = -1 * SelectedOffset
        DisplayOffset(SelectedOffset)
    End Sub

    Private Sub btnSquelch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquelch.Click
        ' The button text is the squelch state itself; SaveMemory stores True only when the text
        ' is "On".
        If btnSquelch.Text = "Off" Then
            btnSquelch.Text = "On"
            btnSquelch.BackColor = Color.LightCyan
        Else
            btnSquelch.Text = "Off"
            btnSquelch.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub cboOffset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOffset.SelectedIndexChanged
        ' The offset worked out from the chosen text is shown again in DisplayOffset's format,
        ' which also stores it in SelectedOffset.
        SelectedOffset = CalculateOffset(cboOffset.Text)
        DisplayOffset(SelectedOffset)
    End Sub

    ''' <summary>
    ''' Maps a filter index 0 to 11 onto its button; any other index matches no Case and changes
    ''' nothing.
    ''' </summary>
    Private WriteOnly Property FilterButtonColor(ByVal f As Byte) As Color
        Set(ByVal value As Color)
            Select Case f
                Case 0
                    btnFilter00.BackColor = value
                Case 1
                    btnFilter01.BackColor = value
                Case 2
                    btnFilter02.BackColor = value
                Case 3
                    btnFilter03.BackColor = value
                Case 4
                    btnFilter04.BackColor = value
                Case 5
                    btnFilter05.BackColor = value
                Case 6
                    btnFilter06.BackColor = value
                Case 7
                    btnFilter07.BackColor = value
                Case 8
                    btnFilter08.BackColor = value
                Case 9
                    btnFilter09.BackColor = value
                Case 10
                    btnFilter10.BackColor = value
                Case 11
                    btnFilter11.BackColor = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Maps a position in ModeList onto its mode button; DisplayMode passes the ModeList position,
    ''' so this Case order must follow ModeList's order.
    ''' </summary>
    Private WriteOnly Property ModeButtonColor(ByVal m As Byte) As Color
        Set(ByVal value As Color)
            Select Case m
                Case 0
                    btnLSB.BackColor = value
                Case 1
                    btnUSB.BackColor = value
                Case 2
                    btnDSB.BackColor = value
                Case 3
                    btnCWL.BackColor = value
                Case 4
                    btnCWU.BackColor = value
                Case 5
                    btnFM.BackColor = value
                Case 6
                    btnAM.BackColor = value
                Case 7
                    btnDIGU.BackColor = value
                Case 8
                    btnSPEC.BackColor = value
                Case 9
                    btnDIGL.BackColor = value
                Case 10
                    btnSAM.BackColor = value
                Case 11
                    btnDRM.BackColor = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Looks up the mode number with ModeNr and colours the same button the Byte overload would.
    ''' </summary>
    Private WriteOnly Property ModeButtonColor(ByVal strMode As String) As Color
        Set(ByVal value As Color)
            Dim bytModeNr As Byte = ModeNr(strMode)
            ModeButtonColor(bytModeNr) = value
        End Set
    End Property

    Private Property propSelectedMode() As String = ""
    ''' <summary>
    ''' The setter also fits the form to the mode: FM shows the FM panel and allows squelch levels 0
    ''' to 100, and other modes allow -160 to 0. A NumericUpDown throws when Value is outside
    ''' Minimum to Maximum, so the mode must be set before the squelch level is.
    ''' </summary>
    Private Property SelectedMode() As String
        Get
            Return propSelectedMode
        End Get
        Set(ByVal value As String)
            propSelectedMode = value

            If value = "FM" Then
                pnlFM.Visible = True
                udSQlevel.Minimum = 0
                udSQlevel.Maximum = 100
            Else
                pnlFM.Visible = False
                udSQlevel.Minimum = -160
                udSQlevel.Maximum = 0
            End If
        End Set
    End Property


    ''' <summary>
    ''' Fills the controls from the Memory row whose Index is RecNr. It returns False with ErrMsg
    ''' set when no row matches or a field fails to convert; controls filled before the failure keep
    ''' their new values.
    ''' </summary>
    Private Function DisplayMemory(ByVal RecNr As Integer, Optional ByRef ErrMsg As String = "") As Boolean
        Try
            'get the record to be searched
            Dim rows() As DataRow
            rows = dsMemory.Tables("Memory").Select("Index = " & RecNr)

            If rows.Length > 0 Then     'Record exists!
                cboCategory.SelectedItem = rows(0)("Category")
                txtDescription.Text = rows(0)("Description")
                ' Frequencies are stored in MHz and shown with six decimals, i.e. to the hertz.
                txtRXfreq.Text = Format(rows(0)("RX_Frequency"), "0.000000")
                cboVFO.SelectedItem = rows(0)("VFO")

                ' Set before Squelch_Level so the squelch control already has this mode's range.
                SelectedMode = rows(0)("Mode")
                DisplayMode(SelectedMode)
                DisplayFilterNames(SelectedMode)

                ' The stored filter is an index 0 to 11 into the filter buttons.
                SelectedFilter = rows(0)("RX_Filter")
                DisplayFilter(SelectedFilter)

                chkScanLockout.Checked = rows(0)("ScanLockout")

                cboProfile.SelectedItem = rows(0)("TX_Profile")

                If rows(0)("Squelch_Status") Then
                    btnSquelch.Text = "On"
                    btnSquelch.BackColor = Color.LightCyan
                Else
                    btnSquelch.Text = "Off"
                    btnSquelch.BackColor = Color.LightGray
                End If
                ' The stored level was saved under the same mode's range, so it fits the range set
                ' above.
                udSQlevel.Value = rows(0)("Squelch_Level")

                If SelectedMode = "FM" Then
                    Dim OS As Double = rows(0)("Offset")
                    DisplayOffset(OS)
                    cboDeviation.SelectedItem = rows(0)("Deviation")
                    If IsDBNull(rows(0)("CTCSS")) Then
                        cboCTCSS.SelectedItem = "<none>"
                    Else
                        Dim TONE As String = rows(0)("CTCSS")
                        If TONE = "" Then
                            cboCTCSS.SelectedItem = "<none>"
                        Else
                            cboCTCSS.SelectedItem = TONE
                        End If
                    End If
                Else
                    ' Non-FM modes show Simplex and the first deviation and CTCSS entries,
                    ' whatever the row holds.
                    DisplayOffset(0)
                    cboDeviation.SelectedIndex = 0
                    cboCTCSS.SelectedIndex = 0
                End If
            Else
                'Record does not exist!
                Throw New ApplicationException("Memory record #" & RecNr & " not found.")
            End If

            'return success
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' -1 means add a new memory; any other value is the Index of the Memory row to edit.
    ''' </summary>
    Public Property EditRec() As Integer

    ''' <summary>
    ''' Fills the controls from the radio through CAT commands. Each reply echoes its command name,
    ''' which is stripped before parsing. Any failure, such as an unparsable reply, stops at that
    ''' step and returns False with ErrMsg set; controls filled before it keep their values.
    ''' </summary>
    Private Function DisplayRadioState(Optional ByRef ErrMsg As String = "") As Boolean
        Try
            Dim MD As Byte
            Dim Loc As Integer
            Dim FRQ As Double
            Dim strMode, strFilter, strFreq, strSquelch, strProfile As String

            'display category from memory screen (or blank if "all categories")
            If ActiveCategory Like "--*All*Categories*--" Then
                cboCategory.SelectedIndex = 0
            Else
                cboCategory.Text = ActiveCategory
            End If

            'display a blank description
            txtDescription.Text = ""

            'get receive frequency (in mhz)
            strFreq = CATcommand("ZZFA;", True, 500)
            strFreq = Replace(strFreq, "ZZFA", "")
            ' The radio reports hertz, e.g. "ZZFA00014200000" gives "00014200000", and 14200000 /
            ' 1000000 = 14.2, shown as "14.200000".
            FRQ = Double.Parse(strFreq) / 1000000
            txtRXfreq.Text = Format(FRQ, "0.000000")    'display in mhz

            'set VFO to "A"
            cboVFO.SelectedItem = "A"

            'get mode and adjust mode & filter names accordingly
            strMode = CATcommand("ZZMD;", True, 500)
            strMode = Replace(strMode, "ZZMD", "")
            ' Val returns 0 for text that does not start with a number, so an unreadable reply
            ' picks mode code 0.
            MD = Val(strMode)
            SelectedMode = "" 'set to unknown
            ' The mode code is used as a position in ModeList; a code beyond the list leaves
            ' SelectedMode empty, and no mode button is highlighted.
            For I As Byte = 0 To ModeList.Length - 1
                If I = MD Then
                    SelectedMode = ModeList(I).Mode
                    Exit For
                End If
            Next
            DisplayMode(SelectedMode)
            DisplayFilterNames(SelectedMode)

            'get and display the filter selected
            strFilter = CATcommand("ZZFI;", True, 500)
            strFilter = Replace(strFilter, "ZZFI", "")
            ' The radio's filter index selects the button directly; values outside 0 to 11
            ' highlight none.
            SelectedFilter = Val(strFilter)
            DisplayFilter(SelectedFilter)

            'hard coded scan lockout unchecked
            chkScanLockout.Checked = False

            'get TX profile selected
            strProfile = CATcommand("ZZTP;", True, 500)
            strProfile = Replace(strProfile, "ZZTP", "")
            Loc = Val(strProfile)
            ' Profile 0 on the radio is combo index 1, because index 0 is the blank entry, e.g.
            ' profile 2 selects index 3.
            cboProfile.SelectedIndex = Loc + 1

            strSquelch = CATcommand("ZZSO;", True, 500)
            ' Any reply other than these two leaves the squelch button unchanged.
            Select Case strSquelch
                Case "ZZSO0"
                    btnSquelch.Text = "Off"
                    btnSquelch.BackColor = Color.LightGray
                Case "ZZSO1"
                    btnSquelch.Text = "On"
                    btnSquelch.BackColor = Color.LightCyan
            End Select
            ' The level is read here and applied at the end, with the sign set by the mode.
            strSquelch = CATcommand("ZZSQ;", True, 500)
            strSquelch = Replace(strSquelch, "ZZSQ", "")

            If SelectedMode = "FM" Then
                'get offset
                Dim strOffset As String = CATcommand("ZZOT;", True, 500)
                strOffset = Replace(strOffset, "ZZOT", "")
                ' Hertz to MHz, e.g. 600000 gives 0.6, shown as "600 kHz"; a polarity reply of
                ' "ZZOS2" makes it -0.6.
                Dim dblOffset As Double = Double.Parse(strOffset) / 1000000
                Dim strPolarity As String = CATcommand("ZZOS", True, 500)
                If strPolarity = "ZZOS2" Then dblOffset = -1 * dblOffset
                DisplayOffset(dblOffset)

                'get deviation
                Dim strDeviation As String = CATcommand("ZZFD;", True, 500)
                ' Only these two replies set a deviation; any other reply leaves the current
                ' selection.
                Select Case strDeviation
                    Case "ZZFD0" : cboDeviation.SelectedItem = "2.5 kHz"
                    Case "ZZFD1" : cboDeviation.SelectedItem = "5.0 kHz"
                End Select

                'get CTCSS
                Dim strEnabled As String = CATcommand("ZZTA;", True, 500)
                Select Case strEnabled
                    Case "ZZTA0"
                        cboCTCSS.SelectedIndex = 0
                    Case "ZZTA1"
                        Dim strValue As String = CATcommand("ZZTB;", True, 500)
                        strValue = Replace(strValue, "ZZTB", "")
                        ' The string converts implicitly to an Integer, and non-numeric text
                        ' throws into the Catch.
                        Dim intValue As Integer = strValue
                        cboCTCSS.SelectedIndex = intValue
                End Select

                ' FM squelch uses the 0 to 100 range as read.
                udSQlevel.Value = CInt(strSquelch)
            Else
                DisplayOffset(0)
                cboDeviation.SelectedIndex = 0
                cboCTCSS.SelectedIndex = 0
                ' Outside FM the radio's value is negated to fit the -160 to 0 range, e.g. "080"
                ' gives -80.
                udSQlevel.Value = -CInt(strSquelch)
            End If

            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks the required fields, copies every control into a new or existing Memory row, adds a
    ''' new row to the table, commits and saves. On failure it returns False with ErrMsg starting
    ''' with a common heading.
    ''' </summary>
    Private Function SaveMemory(ByVal RecNr As Integer, Optional ByRef ErrMsg As String = "") As Boolean
        Dim rows() As DataRow = Nothing
        Try
            ' Both the placeholder and an empty category are refused before any row is touched.
            If cboCategory.Text = "<not selected>" Or cboCategory.Text = "" Then Throw New ApplicationException("You must select a category before you can save a memory channel.")
            If txtRXfreq.Text = "" Then Throw New ApplicationException("You must enter a receive frequency before you can save a memory channel.")

            If EditRec < 0 Then     'ADD new record
                ' A one-element array lets new and existing rows share the rows(0) code below.
                ReDim rows(0)
                rows(0) = dsMemory.Tables("Memory").NewRow
            Else                    'EDIT existing
                'get the record to be updated
                rows = dsMemory.Tables("Memory").Select("Index=" & EditRec)
                ' The fields change as one edit, which the Catch undoes if any of them fails.
                rows(0).BeginEdit()
            End If

            ' For an edit, if no row has this Index, rows(0) throws before any field is written.
            rows(0)("Category") = cboCategory.Text
            rows(0)("Description") = txtDescription.Text
            ' A non-numeric frequency throws here, and the message is returned through ErrMsg. An
            ' edited row keeps its old values.
            rows(0)("RX_Frequency") = Double.Parse(txtRXfreq.Text)
            rows(0)("VFO") = cboVFO.Text
            rows(0)("Mode") = SelectedMode
            rows(0)("RX_Filter") = SelectedFilter
            rows(0)("ScanLockout") = chkScanLockout.Checked
            ' Stored as a Boolean taken from the button's text.
            rows(0)("Squelch_Status") = (btnSquelch.Text = "On")
            ' Stored signed, in the range the current mode allows.
            rows(0)("Squelch_Level") = udSQlevel.Value
            rows(0)("TX_Profile") = cboProfile.Text

            Dim dblOffset As Double = 0
            ' Parses the offset text back into MHz, e.g. "600 kHz" matches "*kHz", leaves "600 "
            ' and gives 0.6. "-600 kHz" gives -0.6, "5.0 MHz" gives 5.0, and a bare number is
            ' taken as MHz.
            If SelectedMode = "FM" Then
                If cboOffset.Text = "" Then
                    dblOffset = 0
                ElseIf cboOffset.Text = "Simplex" Then
                    dblOffset = 0
                ElseIf cboOffset.Text Like "*kHz" Then
                    dblOffset = Double.Parse(Replace(cboOffset.Text, "kHz", "")) / 1000
                ElseIf cboOffset.Text Like "*MHz" Then
                    dblOffset = Double.Parse(Replace(cboOffset.Text, "MHz", ""))
                Else
                    dblOffset = Double.Parse(cboOffset.Text)
                End If
                rows(0)("Offset") = dblOffset
                rows(0)("CTCSS") = cboCTCSS.Text
                rows(0)("Deviation") = cboDeviation.Text
            Else
                rows(0)("Offset") = 0.0
                rows(0)("CTCSS") = "<none>"
                rows(0)("Deviation") = ""
            End If

            ' A new row joins the table only after all its fields are set, so a parse error before
            ' this point leaves the table unchanged.
            If EditRec < 0 Then dsMemory.Tables("Memory").Rows.Add(rows(0))

            'save the data
            dsMemory.Tables("Memory").AcceptChanges()
            ' A save error comes back in ErrMsg and is rethrown, so the Catch adds the common
            ' heading.
            If Not SaveXMLdata(MemoryDatabase, dsMemory, ErrMsg) Then
                Throw New ApplicationException(ErrMsg)
            End If

            'return success
            Return True
        Catch ex As Exception
            ' BeginEdit was called only for an existing row, so only then is CancelEdit called.
            If EditRec >= 0 AndAlso rows IsNot Nothing AndAlso rows.Length > 0 Then rows(0).CancelEdit()
            ErrMsg = "Error saving memory channel!" & vbCrLf & vbCrLf & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Highlights the one filter button whose index equals fltr and greys the rest; 255 or any
    ''' other value above 11 greys all twelve.
    ''' </summary>
    Private Sub DisplayFilter(ByVal fltr As Integer)
        For I As Byte = 0 To 11
            If I = fltr Then
                FilterButtonColor(I) = Color.LightCyan
            Else
                FilterButtonColor(I) = Color.LightGray
            End If
        Next
    End Sub

    Private Sub DisplayFilterNames(ByVal strMode As String)
        'label main CAT filter buttons according to selected mode
        Dim FilterName() As String = Nothing
        ' FilterName must hold at least twelve entries, because each one labels a button below and
        ' a missing index throws.
        GetFilterNames(strMode, FilterName)
        btnFilter00.Text = FilterName(0)
        btnFilter01.Text = FilterName(1)
        btnFilter02.Text = FilterName(2)
        btnFilter03.Text = FilterName(3)
        btnFilter04.Text = FilterName(4)
        btnFilter05.Text = FilterName(5)
        btnFilter06.Text = FilterName(6)
        btnFilter07.Text = FilterName(7)
        btnFilter08.Text = FilterName(8)
        btnFilter09.Text = FilterName(9)
        btnFilter10.Text = FilterName(10)
        btnFilter11.Text = FilterName(11)
    End Sub

    Private Sub DisplayMode(ByVal strMode As String)
        For I As Byte = 0 To ModeList.Length - 1
            If strMode = ModeList(I).Mode Then
                ModeButtonColor(I) = Color.LightCyan
            Else
                ModeButtonColor(I) = Color.LightGray
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as the String overload, but matches on the numeric mode Code rather than the Mode text.
    ''' </summary>
    Private Sub DisplayMode(ByVal m As Byte)
        For I As Byte = 0 To ModeList.Length - 1
            If m = ModeList(I).Code Then
                ModeButtonColor(I) = Color.LightCyan
            Else
                ModeButtonColor(I) = Color.LightGray
            End If
        Next
    End Sub

    Private Sub DisplayOffset(ByVal dF As Double)
        ' The sign is kept in the text, so the shift button round-trips. For example, 0.6 gives
        ' "600 kHz", -0.6 gives "-600 kHz" and 5 gives "5.0 MHz". Zero always shows "Simplex", so
        ' flipping it changes nothing. The offset shown is the one the shift button flips.
        SelectedOffset = dF
        Select Case Math.Abs(dF)
            Case Is = 0 : cboOffset.Text = "Simplex"
            ' Rounded to whole kilohertz, e.g. 0.12345 shows "123 kHz", which SaveMemory reads
            ' back as 0.123.
            Case Is < 1 : cboOffset.Text = Format(1000 * dF, "0") & " kHz"
            ' From 1 MHz upward one decimal is kept, e.g. 1.6 shows "1.6 MHz".
            Case Else : cboOffset.Text = Format(dF, "0.0") & " MHz"
        End Select
    End Sub

End Class
