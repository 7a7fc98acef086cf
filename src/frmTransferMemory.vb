Option Compare Text

''' <summary>
''' Copies memory records into a radio memory file, either importing groups from a PowerSDR database
''' or transferring categories from another radio file, as TransferMode selects. Opening a source
''' loads dsImport or dsTransfer and lists its group or category names in lstSelect; the destination
''' is loaded into dsDestination. The timer enables the transfer button only when a source dataset,
''' the destination and a list selection all exist. The button runs ImportMemories or
''' TransferMemories, which add each selected entry's missing rows to dsDestination and save the
''' file once at the end. The file-name fields follow the text boxes through their TextChanged
''' handlers.
''' </summary>
Friend Class frmTransferMemory
    Inherits System.Windows.Forms.Form

    '--- Source database
    Private dsTransfer As dsSDRMemory = Nothing
    ''' <summary>
    ''' Untyped dataset loaded by LoadXMLdata in Import mode; ImportGroup reads its MemoryRecord
    ''' table.
    ''' </summary>
    Private dsImport As DataSet = Nothing
    ''' <summary>
    ''' Kept equal to txtSource.Text by txtSource_TextChanged, so it changes whenever the text box
    ''' does.
    ''' </summary>
    Private strSourceFile As String = ""
    ''' <summary>
    ''' Element 0 holds a header entry (for groups, "--- All Groups ---"); only elements from index
    ''' 1 on are shown in lstSelect, so list positions are one less than array positions.
    ''' </summary>
    Private SourceSelectList() As String

    '--- Destination database
    Private dsDestination As dsSDRMemory = Nothing
    ''' <summary>
    ''' Kept equal to txtDestination.Text; any change to it also drops dsDestination, so the
    ''' destination must be opened again before a transfer.
    ''' </summary>
    Private strDestinationFile As String = ""

    '************************************************************
    '*** Form Event Procedures
    '************************************************************
    Private Sub frmTransferMemory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The window position is stored into the setup data first so that the setup file written
        ' next already contains it.
        Dim ErrMsg As String

        '--- Save the current screen position
        TransferMemoriesWindowPosition = Me.Location

        '--- Save the setup data
        ErrMsg = ""
        ' A failed save is only reported; the form still closes.
        If Not SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) Then
            MsgBox("Error saving setup data!" _
                 & vbCrLf & vbCrLf _
                 & ErrMsg, _
                MsgBoxStyle.Critical, "SETUP FILE ERROR!")
        End If

    End Sub
    ''' <summary>
    ''' Assigning TransferMode goes through the property setter, which also colors the mode buttons
    ''' and sets the captions.
    ''' </summary>
    Private Sub frmTransferMemory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '--- Set screen position
        Me.Location = TransferMemoriesWindowPosition

        '--- Set the transfer mode
        TransferMode = "Import"

        '--- Reset text boxes
        txtSource.Text = ""
        ' Clearing the text boxes raises their TextChanged handlers only if the text actually
        ' changes, and those handlers clear the file-name fields (and, for the destination,
        ' dsDestination).
        txtDestination.Text = ""

        '--- Set form default values
        lstSelect.Items.Clear()

    End Sub


    '************************************************************
    '*** General Sub Procedures
    '************************************************************
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        '--- Close the form
        Me.Close()
    End Sub
    Private Sub btnDestination_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDestination.Click
        SelectDestinationDatabase()
    End Sub
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click

        Dim itm As Integer

        ' Selecting every item is enough for the timer to enable the transfer button once a source
        ' and destination are open.
        For itm = 0 To lstSelect.Items.Count - 1
            lstSelect.SetSelected(itm, True)
        Next

    End Sub
    Private Sub btnSource_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSource.Click
        SelectSourceDatabase()
    End Sub
    Private Sub btnTransferMemories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferMemories.Click

        ' The current cursor is kept so it can be put back after the wait cursor.
        Dim MyCursor As System.Windows.Forms.Cursor, ErrMsg As String

        '--- Change the cursor
        MyCursor = Me.Cursor
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ErrMsg = ""

        '--- Perform the memory transfer
        Select Case TransferMode
            ' Under Option Compare Text this Select Case matches the mode text without regard to
            ' case.
            Case "Import"
                ' On failure, entries processed before the error are already deselected and their
                ' rows are in dsDestination in memory, but the file has not been saved; a retry
                ' skips rows already present.
                If Not ImportMemories(ErrMsg) Then
                    MsgBox("Error importing PowerSDR memories!" _
                         & vbCrLf & vbCrLf _
                         & "Source File:  " & strSourceFile _
                         & vbCrLf _
                         & "Destination File:  " & strDestinationFile _
                         & vbCrLf & vbCrLf _
                         & "ERROR:  " & ErrMsg, _
                        MsgBoxStyle.Exclamation, "MEMORY IMPORT ERROR!")
                End If

            Case "Transfer"
                If Not TransferMemories(ErrMsg) Then
                    MsgBox("Error transferring memories between radios!" _
                         & vbCrLf & vbCrLf _
                         & "Source File:  " & strSourceFile _
                         & vbCrLf _
                         & "Destination File:  " & strDestinationFile _
                         & vbCrLf & vbCrLf _
                         & "ERROR:  " & ErrMsg, _
                        MsgBoxStyle.Exclamation, "MEMORY TRANSFER ERROR!")
                End If
        End Select

        ' Both transfer functions catch their own exceptions and return False, so control always
        ' reaches this restore.
        Me.Cursor = MyCursor

    End Sub
    ''' <summary>
    ''' Polls the form state instead of updating the button from each event that could change it.
    ''' </summary>
    Private Sub tmrTransfer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTransfer.Tick

        Dim blnSourceOpen As Boolean
        Dim blnImportOpen As Boolean
        Dim blnDestinationOpen As Boolean
        Dim blnItemSelected As Boolean

        '--- Determine if source file is open
        blnSourceOpen = Not IsNothing(dsTransfer)
        ' Either source dataset counts as open, whatever the current mode.
        blnImportOpen = Not IsNothing(dsImport)

        '--- Determine if destination file is open
        blnDestinationOpen = (Not IsNothing(dsDestination))

        '--- Determine if an item is selected
        blnItemSelected = (lstSelect.SelectedIndices.Count > 0)

        '--- Enable/disable the transfer button
        btnTransferMemories.Enabled = (blnSourceOpen Or blnImportOpen) And blnDestinationOpen And blnItemSelected

    End Sub
    ''' <summary>
    ''' Shared by both mode buttons; Mid from character 4 strips the three-letter prefix, so
    ''' "btnTransfer" gives "Transfer" and "btnImport" gives "Import".
    ''' </summary>
    Private Sub btnTransferType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransfer.Click, btnImport.Click
        Dim OldMode As String = TransferMode
        TransferMode = Mid(sender.name, 4)
        ' OldMode is compared with the value the setter actually kept, which stays "Import" when
        ' RadioList has fewer than two entries, so the list is only cleared on a real mode change.
        If TransferMode <> OldMode Then lstSelect.Items.Clear()     ' the list of the other mode's source
    End Sub
    Private Sub txtDestination_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDestination.KeyPress

        Dim ErrMsg As String

        '--- Check for ENTER key pressed
        If eventArgs.KeyChar = vbCr Then

            '--- Open the destination database
            ErrMsg = ""
            ' An empty file name is ignored rather than reported.
            If strDestinationFile <> "" Then
                ' OpenDestinationDatabase shows its own message box on failure, so the user sees
                ' that one and then this one.
                If Not OpenDestinationDatabase(strDestinationFile, ErrMsg) Then
                    MsgBox("Method txtDestination_KeyPress:  Error opening destination database:  " & strDestinationFile _
                          & vbCrLf & vbCrLf _
                          & ErrMsg, _
                        MsgBoxStyle.Exclamation, "Sub txtDestination_KeyPress")
                End If
            End If

        End If

    End Sub
    Private Sub txtDestination_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestination.TextChanged

        '--- Set the destination file name; the data of another file is closed until this one opens
        strDestinationFile = txtDestination.Text
        ' Any edit makes the previously loaded destination invalid; the timer then disables the
        ' transfer button until Enter or the dialog reopens a file.
        dsDestination = Nothing

        '--- Update the tooltip
        ToolTip1.SetToolTip(txtDestination, strDestinationFile)

    End Sub
    ''' <summary>
    ''' Pressing Enter opens whatever path has been typed into the source box.
    ''' </summary>
    Private Sub txtSource_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSource.KeyPress

        Dim ErrMsg As String

        '--- Check for ENTER key pressed
        If eventArgs.KeyChar = vbCr Then

            '--- Open the source database
            ErrMsg = ""
            ' Unlike the destination box, editing this text keeps the loaded source dataset and
            ' its list until a new source is opened.
            If strSourceFile <> "" Then
                If Not OpenSourceDatabase(strSourceFile, ErrMsg) Then
                    MsgBox("Error opening source database:  " & strSourceFile _
                          & vbCrLf & vbCrLf _
                          & ErrMsg, _
                        MsgBoxStyle.Exclamation, "Sub txtSource_KeyPress")
                End If
            End If

        End If

    End Sub
    Private Sub txtSource_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSource.TextChanged

        '--- Set the source file name
        strSourceFile = txtSource.Text

        '--- Update the tooltip
        ToolTip1.SetToolTip(txtSource, strSourceFile)

    End Sub
    ''' <summary>
    ''' Backing store for TransferMode; read it through the property so the captions stay in step.
    ''' </summary>
    Private Property propTransferMode() As String
    ''' <summary>
    ''' Holds "Import" or "Transfer" and updates the mode buttons and captions on every assignment.
    ''' </summary>
    Private Property TransferMode() As String
        Get
            Return propTransferMode
        End Get
        Set(ByVal Value As String)
            ' With fewer than two RadioList entries, any requested value is replaced by "Import",
            ' so Transfer mode cannot be entered.
            If RadioList.Length < 2 Then
                propTransferMode = "Import"
            Else
                propTransferMode = Value
            End If
            ' A value matching neither case is stored but leaves the colors and captions as they
            ' were.
            Select Case propTransferMode
                Case "Transfer"
                    btnTransfer.BackColor = System.Drawing.Color.PaleGreen
                    btnImport.BackColor = System.Drawing.Color.Pink
                    grpSource.Text = "Select Radio File to Copy Memories From"
                    grpDestination.Text = "Select Radio File to Copy Memories Into"
                    btnSelectAll.Text = "Select All Categories"
                    btnTransferMemories.Text = "Transfer Memories"

                Case "Import"
                    btnTransfer.BackColor = System.Drawing.Color.Pink
                    btnImport.BackColor = System.Drawing.Color.PaleGreen
                    grpSource.Text = "Select PowerSDR Database to Import Memories From"
                    grpDestination.Text = "Select Radio File to Import Memories Into"
                    btnSelectAll.Text = "Select All Groups"
                    btnTransferMemories.Text = "Import Memories"
            End Select
        End Set
    End Property
    Private Function CTCSSname(ByVal strCTCSSfreq As Object) As String

        Dim i As Integer

        For i = 0 To CTCSSlist.Length - 1
            If CTCSSlist(i).Tone Like "*" & Trim(strCTCSSfreq) & "*" Then
                Return CTCSSlist(i).Tone
            End If
        Next

        Return "<none>"

    End Function

    Private Function DeviationName(ByVal strDeviation As String) As String
        ' Divides the value by 1000 and formats it with one decimal: "5000" gives "5.0 kHz" and
        ' "2500" gives "2.5 kHz"; text that CDbl cannot convert throws, which ImportGroup catches.
        Return Format(CDbl(strDeviation) / 1000, "0.0") & " kHz"
    End Function
    ''' <summary>
    ''' Builds a sorted list of the distinct Group values of MemoryRecord with a header at index 0;
    ''' it returns False with the message set if the table is missing or a Group value cannot be
    ''' read as a string.
    ''' </summary>
    Public Function GetGroupList(ByRef ds As DataSet, ByRef GrpList() As String, Optional ByRef ErrMsg As String = "") As Boolean

        Dim CurrentGroup As String, CurrentIndex As Integer, i As Integer, drData() As DataRow

        Try

            '  read all rows and sort by Group
            drData = ds.Tables("MemoryRecord").Select("", "Group ASC")

            '  build the list, without dupes
            ReDim GrpList(0)
            ' The header entry is also the first value compared against, so the loop needs no
            ' special case for the first row.
            GrpList(0) = "--- All Groups ---"

            CurrentIndex = 0
            If drData.Length > 0 Then
                For i = 0 To drData.Length - 1
                    CurrentGroup = drData(i).Item("Group")
                    ' After sorting, equal groups are adjacent, so comparing with the last added
                    ' entry is enough to skip duplicates: groups B, A, B sort to A, B, B and give
                    ' the list header, A, B.
                    If CurrentGroup <> GrpList(CurrentIndex) Then
                        CurrentIndex = CurrentIndex + 1
                        ReDim Preserve GrpList(CurrentIndex)
                        GrpList(CurrentIndex) = CurrentGroup
                    End If
                Next i
            End If

            ' A table with no rows still succeeds, leaving only the header, so lstSelect ends up
            ' empty.
            Return True

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Adds each record of one PowerSDR group to the destination Memory table under the category
    ''' "&lt;group&gt; (PowerSDR)". A record is skipped if a row with the same category, description
    ''' and frequency already exists, so the import can be repeated without creating duplicates.
    ''' </summary>
    Private Function ImportGroup(ByVal strGroup As String, ByRef dsSource As DataSet, ByRef dsDestination As dsSDRMemory, Optional ByRef ErrMsg As String = "") As Boolean

        Dim drSource() As DataRow, drDest() As DataRow
        Dim Category As String, CTCSSon As Boolean, Freq As Double, Offset As Double
        Dim Desc As String, Deviation As String, Mode As String, Filter As String, ctcssfreq As String
        Dim SelectString As String, i As Integer

        Try

            '--- Source file uses [Category]-(Group)
            '    Destination file uses [Category] only
            '    So translate the group name to a standard category
            Category = strGroup & " (PowerSDR)"

            '--- Select the source records
            drSource = dsSource.Tables("MemoryRecord").Select("Group='" & Replace(strGroup, "'", "''") & "'")
            ' Embedded quotes in the group name were doubled for the DataTable filter; a group
            ' with no records is an error that stops the caller's loop.
            If drSource.Length = 0 Then
                Throw New System.ApplicationException("No memories in group """ & strGroup & """ in PowerSDR database.")
            End If

            '--- Process each record in the source
            For i = 0 To drSource.Length - 1

                '--- Get the memory data
                Desc = drSource(i).Item("Name")
                ' Double.Parse uses the current culture's number format for RXFreq and RPTROffset.
                Freq = Double.Parse(drSource(i).Item("RXFreq"))
                Mode = drSource(i).Item("DSPMode")
                Offset = Double.Parse(drSource(i).Item("RPTROffset"))
                CTCSSon = IsTrue(drSource(i).Item("CTCSSOn"))
                ctcssfreq = drSource(i).Item("CTCSSFreq")
                Deviation = drSource(i).Item("Deviation")
                Filter = drSource(i).Item("RXFilter")

                '--- Select this memory (Str writes the frequency with a point in every culture)
                SelectString = "Category='" & Replace(Category, "'", "''") & "' AND " _
                             & "Description='" & Replace(Desc, "'", "''") & "' AND " _
                             & "RX_Frequency=" & Str(Freq)
                ' Example: category "40m (PowerSDR)", description "Net" and frequency 7.2 give
                ' Category='40m (PowerSDR)' AND Description='Net' AND RX_Frequency= 7.2, with Str
                ' adding the leading space; the frequency must match exactly.
                drDest = dsDestination.Tables("Memory").Select(SelectString)

                '--- If not found, then add it
                If (drDest.Length = 0) Then

                    Dim drNewMemory As DataRow

                    '--- Add the new memory record
                    drNewMemory = dsDestination.Tables("Memory").NewRow
                    drNewMemory.Item("Category") = Category
                    drNewMemory.Item("Description") = Desc
                    drNewMemory.Item("RX_Frequency") = Freq
                    ' Values that the PowerSDR record does not supply are filled with fixed
                    ' defaults: VFO A, squelch off at level 0, no TX profile and no scan lockout.
                    drNewMemory.Item("VFO") = "A"
                    drNewMemory.Item("Mode") = Mode
                    ' Unknown filter names become 255.
                    drNewMemory.Item("RX_Filter") = FilterNr(Filter)
                    drNewMemory.Item("Squelch_Status") = False
                    drNewMemory.Item("Squelch_Level") = 0
                    drNewMemory.Item("TX_Profile") = ""
                    drNewMemory.Item("Offset") = Offset
                    If CTCSSon Then
                        drNewMemory.Item("CTCSS") = CTCSSname(ctcssfreq)
                    Else
                        drNewMemory.Item("CTCSS") = "<none>"
                    End If
                    drNewMemory.Item("Deviation") = DeviationName(Deviation)
                    drNewMemory.Item("ScanLockout") = False
                    dsDestination.Tables("Memory").Rows.Add(drNewMemory)
                    ' Accepting each row right away marks it Unchanged; the next Select already
                    ' sees it, so a record repeated within the same group is added only once.
                    dsDestination.Tables("Memory").AcceptChanges()

                End If


            Next  ' next source item

            Return True

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Handles the selected groups one at a time and writes the destination file only after all of
    ''' them succeed; the first failure stops the loop and skips the save.
    ''' </summary>
    Private Function ImportMemories(Optional ByRef ErrMsg As String = "") As Boolean

        Dim itm As Integer
        Dim strGroup As String

        Try

            '--- Process each selected category
            While lstSelect.SelectedIndices.Count > 0

                '--- Get the first selected category
                itm = lstSelect.SelectedIndices(0)
                ' Always the first selected index: each group is deselected after it succeeds, so
                ' the loop ends when no selection remains, and on failure the failing and later
                ' groups stay selected.
                strGroup = lstSelect.Items(itm)

                '--- Import the group
                If Not ImportGroup(strGroup, dsImport, dsDestination, ErrMsg) Then Throw New System.ApplicationException(ErrMsg)

                '--- Deselect the imported group
                lstSelect.SetSelected(itm, False)

            End While

            '--- Save the destination database
            If Not SaveMemoryData(strDestinationFile, dsDestination, ErrMsg) Then
                ' Saving once at the end means a failure part way through leaves the file
                ' unchanged, although dsDestination keeps the rows added so far.
                Throw New System.ApplicationException(ErrMsg)
            End If

            '---
            Return True

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Checks the name and the file, then loads it into a new dsSDRMemory; the data is read from
    ''' strDestinationFile, which both callers in this form pass as strFile.
    ''' </summary>
    Private Function OpenDestinationDatabase(ByVal strFile As String, Optional ByRef ErrMsg As String = "") As Boolean

        Try

            '--- Check for file name
            If strFile.Length = 0 Then
                ' Clearing the text box also clears strDestinationFile and dsDestination through
                ' TextChanged.
                txtDestination.Text = ""
                Throw New System.ApplicationException("Database file name not specified!")
            End If

            '--- Check for existence of the file
            If Not My.Computer.FileSystem.FileExists(strFile) Then
                txtDestination.Text = ""
                Throw New System.ApplicationException("Database file '" & strFile & "' not found!")
            End If

            '--- Open the destination file
            dsDestination = New dsSDRMemory
            If Not LoadMemoryData(strDestinationFile, dsDestination, ErrMsg) Then Throw New System.ApplicationException(ErrMsg)

            '---
            Return True

        Catch ex As Exception
            ErrMsg = ex.Message
            ' The error is shown here and also returned in ErrMsg, which callers show again.
            MsgBox("Function OpenDestinationDatabase:  " & ErrMsg, _
                MsgBoxStyle.Exclamation, _
                "OPEN DATABASE ERROR!")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Loads the source according to TransferMode and fills lstSelect with its group or category
    ''' names; the existence check and the load use strSourceFile, which every caller passes as
    ''' strFile.
    ''' </summary>
    Private Function OpenSourceDatabase(ByVal strFile As String, Optional ByRef ErrMsg As String = "") As Boolean

        Dim i As Integer

        Try

            '--- Check for file name
            If strFile.Length = 0 Then Throw New System.ApplicationException("Database file name not specified!")

            '--- Check for existence of the file
            If Not My.Computer.FileSystem.FileExists(strSourceFile) Then
                txtSource.Text = ""
                Throw New System.ApplicationException("Database file '" & strFile & "' not found!")
            End If

            '--- Open the source file
            Select Case TransferMode
                ' Transfer mode reads another radio memory file into the typed dsTransfer and
                ' lists its categories.
                Case "Transfer"
                    If Not LoadMemoryData(strSourceFile, dsTransfer, ErrMsg) Then
                        Throw New System.ApplicationException(ErrMsg)
                    End If
                    If Not GetCategoryList(dsTransfer, SourceSelectList, ErrMsg) Then
                        Throw New System.ApplicationException(ErrMsg)
                    End If

                ' Import mode reads the PowerSDR XML into the untyped dsImport and lists its
                ' groups.
                Case "Import"
                    If Not LoadXMLdata(strSourceFile, dsImport, Nothing, ErrMsg) Then
                        Throw New System.ApplicationException(ErrMsg)
                    End If
                    If Not GetGroupList(dsImport, SourceSelectList, ErrMsg) Then
                        Throw New System.ApplicationException(ErrMsg)
                    End If
            End Select

            '--- Display the source list
            lstSelect.Items.Clear()
            ' Starts at 1 to leave out the header entry at index 0.
            For i = 1 To SourceSelectList.Length - 1
                lstSelect.Items.Add(SourceSelectList(i))
            Next

            '---
            Return True

        Catch ex As Exception
            ErrMsg = ex.Message
            MsgBox("Function OpeSourceDatabase:  " & ErrMsg, _
                MsgBoxStyle.Exclamation, _
                "OPEN DATABASE ERROR!")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Maps a PowerSDR filter name to a filter number: "F1" to "F10" give 0 to 9, "VAR1" gives 10,
    ''' "VAR2" gives 11, and anything else gives 255. Under Option Compare Text, "f3" also gives 2.
    ''' </summary>
    Private Function FilterNr(ByVal strRXfilter As String) As Byte

        Select Case strRXfilter

            Case "F1" : Return 0
            Case "F2" : Return 1
            Case "F3" : Return 2
            Case "F4" : Return 3
            Case "F5" : Return 4
            Case "F6" : Return 5
            Case "F7" : Return 6
            Case "F8" : Return 7
            Case "F9" : Return 8
            Case "F10" : Return 9
            Case "VAR1" : Return 10
            Case "VAR2" : Return 11

            Case Else : Return 255

        End Select

    End Function
    ''' <summary>
    ''' Copies each row of one category from the source Memory table into the destination one,
    ''' skipping rows whose category, description and frequency already exist there.
    ''' </summary>
    Private Function TransferCategory(ByVal strCategory As String, ByRef dsSource As dsSDRMemory, ByRef dsDestination As dsSDRMemory, Optional ByRef ErrMsg As String = "") As Boolean

        Dim drSource() As DataRow, drDest() As DataRow
        Dim Freq As Double
        Dim Desc As String, SelectString As String, i As Integer, j As Integer

        Try

            '--- Select the source records
            drSource = dsSource.Tables("Memory").Select("Category='" & Replace(strCategory, "'", "''") & "'")
            If drSource.Length = 0 Then
                Throw New System.ApplicationException("No memories in specified category in source database.")
            End If

            '--- Process each record in the source
            For i = 0 To drSource.Length - 1

                '--- Get the memory data
                Desc = drSource(i).Item("Description")
                Freq = CDbl(drSource(i).Item("RX_Frequency"))

                '--- Select this memory (Str writes the frequency with a point in every culture)
                SelectString = "Category='" & Replace(strCategory, "'", "''") & "' AND " _
                             & "Description='" & Replace(Desc, "'", "''") & "' AND " _
                             & "RX_Frequency=" & Str(Freq)
                ' DataTableCollection finds "memory" by a case-insensitive match when only one
                ' table name differs only in case.
                drDest = dsDestination.Tables("memory").Select(SelectString)

                '--- If not found, then add it
                If (drDest.Length = 0) Then

                    Dim drNew As DataRow

                    '--- Add the new memory record
                    drNew = dsDestination.Tables("Memory").NewRow
                    ' Columns are copied by position, starting at 1, which relies on both tables
                    ' sharing the dsSDRMemory layout; column 0 keeps the new row's own default.
                    For j = 1 To drSource(i).ItemArray.Length - 1
                        drNew.Item(j) = drSource(i).Item(j)
                    Next
                    dsDestination.Tables("memory").Rows.Add(drNew)
                    ' As in ImportGroup, the next Select sees the new row, so a row repeated
                    ' within the same category is copied once.
                    dsDestination.Tables("Memory").AcceptChanges()

                End If

            Next  ' next source item

            Return True

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Same pattern as ImportMemories, using categories and dsTransfer: each selected entry is
    ''' processed and deselected in turn, and the file is saved only if every entry succeeds.
    ''' </summary>
    Private Function TransferMemories(Optional ByRef ErrMsg As String = "") As Boolean

        Dim itm As Integer
        Dim strCategory As String

        Try

            '--- Process each selected category
            While lstSelect.SelectedIndices.Count > 0

                '--- Get the first selected category
                itm = lstSelect.SelectedIndices(0)
                strCategory = lstSelect.Items(itm)

                '--- Transfer the category
                If Not TransferCategory(strCategory, dsTransfer, dsDestination, ErrMsg) Then Throw New System.ApplicationException(ErrMsg)

                '--- Deselect the transferred category
                lstSelect.SetSelected(itm, False)

            End While

            '--- Save the destination database
            If Not SaveMemoryData(strDestinationFile, dsDestination, ErrMsg) Then
                Throw New System.ApplicationException(ErrMsg)
            End If

            '---
            Return True

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try

    End Function
    Private Sub SelectDestinationDatabase()

        Dim ErrMsg As String

        Try

            '--- Open the destination database
            ErrMsg = ""

            '--- Set the initial file properites
            txtDestination.Text = strDestinationFile
            ' The dialog opens on the current destination, if one is set.
            dlgFile.FileName = strDestinationFile

            '--- Display the dialog title and file type
            dlgFile.Title = "Select Destination Database"
            dlgFile.DefaultExt = ".xml"
            dlgFile.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"

            '--- Use the default data directory
            dlgFile.InitialDirectory = MyDataPath

            '--- Set the file control option switches
            dlgFile.Multiselect = False
            ' With CheckFileExists set, the dialog only returns OK for a file that exists.
            dlgFile.CheckFileExists = True
            dlgFile.CheckPathExists = True
            dlgFile.ShowReadOnly = False

            '--- Display the Open dialog and get the selected database file
            If dlgFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Setting the text updates strDestinationFile and drops the old dsDestination
                ' through TextChanged.
                txtDestination.Text = dlgFile.FileName
            Else
                ' Cancelling clears the destination, so an already open destination is dropped
                ' too.
                dlgFile.FileName = ""
                txtDestination.Text = ""
            End If

            '--- Open the destination database
            If strDestinationFile.Length > 0 Then
                ' Under Option Compare Text, paths that differ only in letter case count as the
                ' same file.
                If strSourceFile = strDestinationFile Then
                    MsgBox("The source database and the destination database cannot be the same!", _
                        MsgBoxStyle.Exclamation, "DATABASE SELECTION ERROR!")
                    dlgFile.FileName = ""
                    txtDestination.Text = ""
                Else
                    If Not OpenDestinationDatabase(strDestinationFile, ErrMsg) Then
                        MsgBox("Error opening destination database:  " & strDestinationFile _
                          & vbCrLf & vbCrLf _
                          & ErrMsg, _
                        MsgBoxStyle.Exclamation, "Sub SelectDestinationDatabase")
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("An error occurred while selecting the destination database!" _
                 & vbCrLf & vbCrLf _
                 & "Error:  " & ex.Message, _
                MsgBoxStyle.Exclamation, "Sub SelectDestinationDatabase")
            ' Any error leaves no destination selected.
            strDestinationFile = Nothing
            dlgFile.FileName = Nothing
            txtDestination.Text = Nothing
        End Try

    End Sub
    Private Sub SelectSourceDatabase()

        Dim ErrMsg As String

        Try

            '--- Open the source database
            ErrMsg = ""

            '--- Set the initial file properites
            txtSource.Text = strSourceFile
            ' The old list is cleared before the dialog opens, so a cancelled or failed selection
            ' leaves it empty.
            lstSelect.Items.Clear()
            dlgFile.FileName = strSourceFile

            '--- Display the dialog title and file type
            dlgFile.Title = "Select Source Database"
            dlgFile.DefaultExt = ".xml"
            dlgFile.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"

            '--- Use the default data directory
            Select Case TransferMode
                Case "Transfer" : dlgFile.InitialDirectory = MyDataPath
                ' Import mode starts in the FlexRadio Systems folder under the user's application
                ' data folder; Transfer mode starts in MyDataPath.
                Case "Import" : dlgFile.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\FlexRadio Systems" & "\"
            End Select

            '--- Set the file control option switches
            dlgFile.Multiselect = False
            dlgFile.CheckFileExists = True
            dlgFile.CheckPathExists = True
            dlgFile.ShowReadOnly = False

            '--- Display the Open dialog and get the selected database file
            If dlgFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSource.Text = dlgFile.FileName
            Else
                dlgFile.FileName = ""
                txtSource.Text = ""
            End If

            '--- Open the source database
            If strSourceFile.Length > 0 Then
                ' The same case-insensitive check as for the destination, done from the source
                ' side.
                If strSourceFile = strDestinationFile Then
                    MsgBox("The source database and the destination database cannot be the same!", _
                        MsgBoxStyle.Exclamation, "DATABASE SELECTION ERROR!")
                    dlgFile.FileName = ""
                    txtSource.Text = ""
                Else
                    If Not OpenSourceDatabase(strSourceFile, ErrMsg) Then
                        MsgBox("Error opening source database:  " & strSourceFile _
                          & vbCrLf & vbCrLf _
                          & ErrMsg, _
                        MsgBoxStyle.Exclamation, "SelectSourceDatabase")
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("An error occurred while selecting the source database!" _
                 & vbCrLf & vbCrLf _
                 & "Error:  " & ex.Message, _
                MsgBoxStyle.Exclamation, "SelectSourceDatabase")
            ' Any error clears the source name, the dialog, the text box and the list.
            strSourceFile = Nothing
            dlgFile.FileName = Nothing
            txtSource.Text = Nothing
            lstSelect.Items.Clear()
        End Try

    End Sub

End Class
