Module modSDRMemory

    Friend Const BUTTON_WIDTH As Integer = 50
    Friend Const BUTTON_HEIGHT As Integer = 22

    Friend comCAT As New IO.Ports.SerialPort

    'Setup Data (see frmSetup)
    Friend dsSetup As DataSet                   'data set for setup
    Friend SetupDataFile As String              'filename for saving setup data
    Friend RadioID As String = ""               'ID number of the current radio (see GetRadioID())

    'Memory Data (see frmEditMemory)
    Friend dsMemory As dsSDRMemory              'data set for current radio
    Friend bsMemory As BindingSource
    ''' <summary>
    ''' 100 entries, one per row of the Favorites table.
    ''' </summary>
    Friend Favorites(99) As strucMemory

    'Radio Info (see GetRadioInfo())
    Friend PowerSDRversion As String            'version of PowerSDR being used
    Friend RadioType As String                  'radio type (F5K, F3K, etc)
    Friend RadioModel As String                 'radio model (FLEX-5000, FLEX-3000, etc)
    Friend RadioSerialNumber As String          'radio serial number
    Friend HasATU As Boolean                    'true if radio has ATU
    Friend HasRX2 As Boolean                    'true if radio has RX2
    Friend HasVU As Boolean                     'true if radio has VU
    Friend PowerSDRdatabase As String           'PowerSDR database file
    Friend MemoryDatabase As String             'database file for memories
    Friend CategoryList() As String             'list of memory categories in database

    'TX Profiles, CTCSS, Modes, Deviations & offsets
    Friend ProfileList() As String              'list of TX profiles defined in current database file
    Friend RadioList() As strucRadio            'list of F1.5K, F3K, & F5K radios in master.xml file
    Friend CTCSSlist() As strucCTCSS            'list of available CTCSS tones
    Friend ModeList() As strucMode              'list of valid modes
    Friend DeviationList() As strucDeviation    'list of frequency deviations for FM
    Friend OffsetList() As strucOffset          'list of offsets in MHz

    'RX2 status
    '   Get returns True only if the radio has RX2 and RX2 is currently turned on.
    '   Set turns RX2 on or off.
    Friend Property RX2on() As Boolean
        Get
            ' AndAlso skips the CAT query when the radio has no RX2. The reply is compared without
            ' ";" because CATcommand strips it.
            Return HasRX2 AndAlso CATcommand("ZZRS;", True) = "ZZRS1"
        End Get
        Set(ByVal value As Boolean)
            If value Then
                CATcommand("ZZRS1;")
            Else
                CATcommand("ZZRS0;")
            End If
        End Set
    End Property

    'Application Settings
    'For each of these settings, Set does not validate the values as being within the setting's
    '  allowable ranges - THE PROGRAM CALLING THE SET CASE MUST CHECK THAT THE SETTING'S VALUE
    '  BEING SAVED IS WITHIN THE ALLOWABLE RANGE.

    'Get Setup Data Parameter
    '   This function reads a parameter from the setup data table in the setup data dataset.
    '   It returns a string containing the parameter value.
    '   It can be called by other functions using SetupDataParameter("parameter").
    '   If a non-null value for strDefault is passed, this becomes the default parameter value
    '     if no other value is found in the setup data parameter table.
    '
    Private Property SetupDataParameter(ByVal strParameter As String, _
                                        Optional ByVal strDefault As String = Nothing) As String
        Get
            Dim ErrMsg As String = ""
            Dim strSetupData As String = ""
            If GetDataSetValue(dsSetup, "Setup", "ParameterName", strParameter, _
                               "ParameterValue", strSetupData, strDefault, ErrMsg) Then
                Return strSetupData
            End If
            MsgBox("Error getting '" & strParameter & "' value!" & vbCrLf & vbCrLf & ErrMsg, _
                   MsgBoxStyle.Exclamation, "ERROR SETTING SETUP PARAMETER!")
            ' This text is returned after the message box. Boolean, Decimal, Double and Point
            ' properties cannot convert it and raise an exception, while Val-based Integer
            ' properties read it as 0.
            Return "***ERROR***"
        End Get
        Set(ByVal value As String)
            Dim ErrMsg As String = ""
            If Not SetDataSetValue(dsSetup, "Setup", "ParameterName", strParameter, _
                                   "ParameterValue", value, ErrMsg) Then
                MsgBox("Error setting '" & strParameter & "' value!" & vbCrLf & vbCrLf & ErrMsg, _
                       MsgBoxStyle.Exclamation, "ERROR SETTING SETUP PARAMETER!")
            End If
        End Set
    End Property

    'All of the following properties are similar to SetupDataParameter, except that
    '  the type of value returned is specific to the particular setup data parameter.
    Friend Property ActiveCategory As String
        Get
            Return SetupDataParameter("ActiveCategory", "")
        End Get
        Set(ByVal value As String)
            SetupDataParameter("ActiveCategory") = value
        End Set
    End Property

    Friend Property CloseWithPowerSDR As Boolean
        Get
            ' Boolean properties rely on implicit conversion of the text "True" or "False", and
            ' their setters store the value as that same text.
            Return SetupDataParameter("CloseWithPowerSDR", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("CloseWithPowerSDR") = value
        End Set
    End Property

    Friend Property FavoritesButtonsPerRow() As Integer
        Get
            ' This default applies only when the parameter row is absent. A new setup file stores
            ' 5.
            Return Val(SetupDataParameter("FavoritesButtonsPerRow", "20"))
        End Get
        Set(ByVal value As Integer)
            SetupDataParameter("FavoritesButtonsPerRow") = value
        End Set
    End Property

    Friend Property DisplayFavorites() As Boolean
        Get
            Return SetupDataParameter("DisplayFavorites", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("DisplayFavorites") = value
        End Set
    End Property

    Friend Property EditMemoryWindowPosition() As Point
        Get
            Return StringToPoint(SetupDataParameter("EditMemryWindowPosition", "0,0"))
        End Get
        Set(ByVal value As Point)
            SetupDataParameter("EditMemryWindowPosition") = value.ToString
        End Set
    End Property

    Friend Property FavoritesWindowAlwaysOnTop As Boolean
        Get
            Return SetupDataParameter("FavoritesWindowAlwaysOnTop", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("FavoritesWindowAlwaysOnTop") = value
        End Set
    End Property

    Friend Property FavoritesWindowPosition As Point
        Get
            Return StringToPoint(SetupDataParameter("FavoritesWindowPosition", "0,0"))
        End Get
        Set(ByVal value As Point)
            SetupDataParameter("FavoritesWindowPosition") = value.ToString
        End Set
    End Property

    Friend Property FrequencyScanDelay() As Decimal
        Get
            Return SetupDataParameter("FrequencyScanDelay", "1")
        End Get
        Set(ByVal value As Decimal)
            SetupDataParameter("FrequencyScanDelay") = value
        End Set
    End Property

    Friend Property FrequencyScanHighLimit() As Double
        Get
            Return Double.Parse(SetupDataParameter("FrequencyScanHighLimit", "1"))
        End Get
        Set(ByVal value As Double)
            SetupDataParameter("FrequencyScanHighLimit") = value
        End Set
    End Property

    Friend Property FrequencyScanLowLimit() As Double
        Get
            Return Double.Parse(SetupDataParameter("FrequencyScanLowLimit", "1"))
        End Get
        Set(ByVal value As Double)
            SetupDataParameter("FrequencyScanLowLimit") = value
        End Set
    End Property

    Friend Property FrequencyScanReceiver() As String
        Get
            Return SetupDataParameter("FrequencyScanReceiver", "")
        End Get
        Set(ByVal value As String)
            SetupDataParameter("FrequencyScanReceiver") = value
        End Set
    End Property

    Friend Property FrequencyScanSpeed() As Decimal
        Get
            Return SetupDataParameter("FrequencyScanSpeed", "1")
        End Get
        Set(ByVal value As Decimal)
            SetupDataParameter("FrequencyScanSpeed") = value
        End Set
    End Property

    Friend Property FrequencyScanStepSize() As Decimal
        Get
            Return SetupDataParameter("FrequencyScanStepSize", "1")
        End Get
        Set(ByVal value As Decimal)
            SetupDataParameter("FrequencyScanStepSize") = value
        End Set
    End Property

    Friend Property FrequencyScanThreshold() As Integer
        Get
            Return Val(SetupDataParameter("FrequencyScanThreshold", "0"))
        End Get
        Set(ByVal value As Integer)
            SetupDataParameter("FrequencyScanThreshold") = value
        End Set
    End Property

    Friend Property FrequencyScanWindowAlwaysOnTop() As Boolean
        Get
            Return SetupDataParameter("FrequencyScanWindowAlwaysOnTop", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("FrequencyScanWindowAlwaysOnTop") = value
        End Set
    End Property

    Friend Property FrequencyScanWindowPosition() As Point
        Get
            Return StringToPoint(SetupDataParameter("FrequencyScanWindowPosition", "0,0"))
        End Get
        Set(ByVal value As Point)
            SetupDataParameter("FrequencyScanWindowPosition") = value.ToString
        End Set
    End Property

    Friend Property MainWindowAlwaysOnTop As Boolean
        Get
            Return SetupDataParameter("MainWindowAlwaysOnTop", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("MainWindowAlwaysOnTop") = value
        End Set
    End Property

    Friend Property MainWindowBounds As Rectangle
        Get
            Return StringToRectangle(SetupDataParameter("MainWindowBounds", "0,0"))
        End Get
        Set(ByVal value As Rectangle)
            ' Windows reports a minimized window at far negative coordinates. Storing those would
            ' restore the window off screen, so the previously saved bounds are kept.
            If IsMinimized(value) Then
                'if minimized do nothing
            Else
                Dim r As Rectangle = SystemInformation.VirtualScreen
                ' Keeps the window within the virtual screen size. On a 1920-wide screen, a
                ' 720-wide window at X = 1500 (right edge 2220) moves to X = 1200. The left and
                ' top edges are clamped to 0 afterwards, so a window wider than the screen starts
                ' at 0.
                If value.Right > r.Width Then
                    value.X = r.Width - value.Width
                End If
                If value.X < 0 Then value.X = 0
                If value.Bottom > r.Height Then
                    value.Y = r.Height - value.Height
                End If
                If value.Y < 0 Then value.Y = 0
                SetupDataParameter("MainWindowBounds") = value.ToString
            End If
        End Set
    End Property

    Friend Property MemoryScanCategory() As String
        Get
            Return SetupDataParameter("MemoryScanCategory", "")
        End Get
        Set(ByVal value As String)
            SetupDataParameter("MemoryScanCategory") = value
        End Set
    End Property

    Friend Property MemoryScanDelay() As Decimal
        Get
            Return SetupDataParameter("MemoryScanDelay", "1")
        End Get
        Set(ByVal value As Decimal)
            SetupDataParameter("MemoryScanDelay") = value
        End Set
    End Property

    Friend Property MemoryScanReceiver() As String
        Get
            Return SetupDataParameter("MemoryScanReceiver", "")
        End Get
        Set(ByVal value As String)
            SetupDataParameter("MemoryScanReceiver") = value
        End Set
    End Property

    Friend Property MemoryScanSpeed() As Decimal
        Get
            Return SetupDataParameter("MemoryScanSpeed", "1")
        End Get
        Set(ByVal value As Decimal)
            SetupDataParameter("MemoryScanSpeed") = value
        End Set
    End Property

    Friend Property MemoryScanThreshold() As Integer
        Get
            Return Val(SetupDataParameter("MemoryScanThreshold", "0"))
        End Get
        Set(ByVal value As Integer)
            SetupDataParameter("MemoryScanThreshold") = value
        End Set
    End Property

    Friend Property MemoryScanWindowAlwaysOnTop() As Boolean
        Get
            Return SetupDataParameter("MemoryScanWindowAlwaysOnTop", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("MemoryScanWindowAlwaysOnTop") = value
        End Set
    End Property

    Friend Property MemoryScanWindowPosition() As Point
        Get
            Return StringToPoint(SetupDataParameter("MemoryScanWindowPosition", "0,0"))
        End Get
        Set(ByVal value As Point)
            SetupDataParameter("MemoryScanWindowPosition") = value.ToString
        End Set
    End Property

    Friend Property MinimizeFavoritesWindow() As Boolean
        Get
            Return SetupDataParameter("MinimizeFavoritesWindow", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("MinimizeFavoritesWindow") = value
        End Set
    End Property

    Friend Property MinimizeOnSelect() As Boolean
        Get
            Return SetupDataParameter("MinimizeOnSelect", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("MinimizeOnSelect") = value
        End Set
    End Property

    Friend Property MinimizeOnStartup() As Boolean
        Get
            Return SetupDataParameter("MinimizeOnStartup", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("MinimizeOnStartup") = value
        End Set
    End Property

    Friend Property MinimizeScanWindow() As Boolean
        Get
            Return SetupDataParameter("MinimizeScanWindow", "False")
        End Get
        Set(ByVal value As Boolean)
            SetupDataParameter("MinimizeScanWindow") = value
        End Set
    End Property

    Friend Property NumberOfFavoritesButtons() As Integer
        Get
            Return Val(SetupDataParameter("NumberOfFavoritesButtons", "20"))
        End Get
        Set(ByVal value As Integer)
            SetupDataParameter("NumberOfFavoritesButtons") = value
        End Set
    End Property

    Friend Property SelectRadioWindowPosition() As Point
        Get
            Return StringToPoint(SetupDataParameter("SelectRadioWindowPosition", "0,0"))
        End Get
        Set(ByVal value As Point)
            SetupDataParameter("SelectRadioWindowPosition") = value.ToString
        End Set
    End Property

    Friend Property SetupWindowPosition() As Point
        Get
            Return StringToPoint(SetupDataParameter("SetupWindowPosition", "0,0"))
        End Get
        Set(ByVal value As Point)
            SetupDataParameter("SetupWindowPosition") = value.ToString
        End Set
    End Property

    Friend Property TransferMemoriesWindowPosition() As Point
        Get
            Return StringToPoint(SetupDataParameter("TransferMemoriesWindowPosition", "0,0"))
        End Get
        Set(ByVal value As Point)
            SetupDataParameter("TransferMemoriesWindowPosition") = value.ToString
        End Set
    End Property

    Friend Function CalculateFavoritesWindowSize(ByVal NrBtns As Integer, ByVal BtnsPerRow As Integer, _
                                                 ByRef X As Integer, ByRef Y As Integer, _
                                                 Optional ByRef ErrMsg As String = "") As Boolean
        Try
            ' 20 buttons at 5 per row gives 4 rows, with X = 5 * 50 + 4 = 254 and Y = 4 * 22 + 4 =
            ' 92. 7 buttons gives 2 rows and the same width. A BtnsPerRow of 0 raises a division
            ' error, which is returned as False.
            Dim NrRows As Integer = NrBtns \ BtnsPerRow
            If NrBtns Mod BtnsPerRow > 0 Then NrRows += 1
            X = Math.Min(NrBtns, BtnsPerRow) * BUTTON_WIDTH + 4
            Y = NrRows * BUTTON_HEIGHT + 4
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    Friend Function CalculateOffset(ByVal strOffset As String) As Double
        'This function converts an offset listed in kHz or MHz into the offset in MHz
        '  (There are exactly 1000 kHz in 1 MHz)
        '  (If passed a value on which the calculation can't be performed, returns 0.0)
        Try
            Dim OffVal As Double = 0.0

            'Convert offset to MHz
            If strOffset Like "*kHz" Then
                ' "600 kHz" gives 0.6 and "5 MHz" gives 5. Val reads only the leading number, so
                ' text with no number gives 0.
                OffVal = Val(Replace(strOffset, "kHz", "")) / 1000.0
            ElseIf strOffset Like "*MHz" Then
                OffVal = Val(Replace(strOffset, "MHz", ""))
            Else
                ' Text with neither unit is taken as already in MHz.
                OffVal = Val(strOffset)
            End If

            'Return converted value
            Return OffVal
        Catch ex As Exception
            Return 0.0
        End Try
    End Function

    ''' <summary>
    ''' Sends one CAT string and reads at most one reply. Pending input is discarded first, so a
    ''' late reply to an earlier command cannot be taken as the answer to this one. Every call sets
    ''' ReadTimeout, replacing the 1000 ms set when the port was opened. With ResponseExpected
    ''' False, a timeout gives "", so fire-and-forget commands need not test for "&lt;timeout&gt;".
    ''' </summary>
    Friend Function CATcommand(ByVal strCMD As String, Optional ByVal ResponseExpected As Boolean = False, _
                               Optional ByVal Timeout As Integer = 500) As String
        'This function sends a CAT command to PowerSDR and returns any data passed back in
        '  response to the command.
        '   The return value will be "<timeout>" if there is no response within the time
        '     specified by the Timeout parameter (default is 500 ms).
        '   If ResponseExpected is False, a return value of "<timeout>" will be converted
        '     into an empty string.
        Dim strResponse As String = ""

        'Make certain that there is no data pending in CAT port input buffer
        If comCAT.BytesToRead > 0 Then comCAT.DiscardInBuffer()

        'If strCMD does not end with ";", add it
        If Right(strCMD, 1) <> ";" Then strCMD = strCMD & ";"

        'Send the command
        comCAT.ReadTimeout = Timeout
        comCAT.Write(strCMD)

        'Wait for a response
        Try
            ' ReadLine stops at the ";" set as NewLine in OpenCOMport, so a reply comes back
            ' without its terminator, e.g. "ZZRS1" rather than "ZZRS1;". Callers compare against
            ' these stripped forms.
            strResponse = comCAT.ReadLine()
            ' Only the first four characters of the command are checked. For a string holding
            ' several commands, only the first reply is read and matched, and any later replies
            ' stay in the input buffer until the next call discards them. A mismatched reply is
            ' returned as text beginning "CAT Command Error:", which fails the "ZZxx*" checks that
            ' callers make.
            If Not strResponse Like Left(strCMD, 4) & "*" Then Throw New ApplicationException("Wrong response (" & strResponse & ")")
        Catch ex As TimeoutException
            If ResponseExpected Then
                strResponse = "<timeout>"
            Else
                strResponse = ""
            End If
        Catch Ex As ApplicationException
            strResponse = "CAT Command Error:  " & Ex.Message
        End Try
        Return strResponse
    End Function

    Friend Function CheckCATbuffer() As String
        'Reads any data in the CAT buffer and returns it as a string.

        'Wait 500 ms for any incoming data
        TimeDelay(0.5, True)

        'Read the input buffer and return any data which may have been pending
        Dim strData As String = ""
        ' Keeps reading while data keeps arriving within each half-second wait. The call takes at
        ' least 0.5 s and returns only after a quiet 0.5 s.
        While comCAT.BytesToRead > 0
            strData &= comCAT.ReadExisting()
            TimeDelay(0.5, True)
        End While
        Return strData
    End Function

    Friend Function CreateMemoryDataFile(ByVal FileName As String, Optional ByRef ErrMsg As String = "") As Boolean
        Try
            Dim ds As New dsSDRMemory
            Dim dr As DataRow

            'Set COM port info (if passed null or non-existant values)
            ds.Tables("COMport").Clear()
            dr = ds.Tables("COMport").NewRow
            dr.Item("PortName") = ""
            dr.Item("BaudRate") = "9600"
            dr.Item("Parity") = "N"
            dr.Item("DataBits") = "8"
            dr.Item("StopBits") = "2"
            ds.Tables("COMport").Rows.Add(dr)
            ds.AcceptChanges()

            'Set Favorites data
            ds.Tables("Favorites").Clear()
            ' Buttons 0 to 99 match the 100 slots of Favorites (0 to 99). Memory -1 marks an
            ' empty button, the same marker ValidateFavorites uses.
            For i = 0 To 99
                dr = ds.Tables("Favorites").NewRow
                dr.Item("Button") = i
                dr.Item("Memory") = -1
                dr.Item("Label") = ""
                ds.Tables("Favorites").Rows.Add(dr)
            Next

            'If needed, create the MemoryData directory under the user's My Documents directory
            If Not My.Computer.FileSystem.DirectoryExists(MyDataPath) Then
                My.Computer.FileSystem.CreateDirectory(MyDataPath)
            End If

            'Save the data in a new XML memory file
            Return SaveXMLdata(FileName, ds, ErrMsg)
        Catch Ex As Exception
            ErrMsg = Ex.Message
            Return False
        End Try
    End Function

    Friend Function CreateSetupDataFile(ByVal strFileName As String, Optional ByRef ErrMsg As String = "") As Boolean
        'This function sets the default values in the setup dataset and then writes that dataset
        '  into an XML file.
        '
        'This function should be called at the end of any update that changes the setup data
        '  dataset structure.
        '
        Try
            Dim dc As DataColumn
            ' Decimal defaults are written with the current culture's separator ("0,5" where a
            ' comma is used). The Decimal and Double properties convert with the current culture,
            ' so a file created under one culture may not read back under another. Integer
            ' defaults have no separator, which suits the Val calls that read them.
            Dim strDec As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            'Define the setup data table
            Dim dt As New DataTable("Setup")
            dc = New DataColumn("ParameterName", Type.GetType("System.String"))
            dt.Columns.Add(dc)
            dc = New DataColumn("ParameterValue", Type.GetType("System.String"))
            dt.Columns.Add(dc)

            'Set up the setup data parameters & default values
            '  (Note that this list MUST be maintained in alphabetical order)
            '
            dt.Rows.Add("ActiveCategory", "")
            dt.Rows.Add("CloseWithPowerSDR", False.ToString)
            dt.Rows.Add("DisplayFavorites", False.ToString)
            dt.Rows.Add("EditMemryWindowPosition", "0,0")
            dt.Rows.Add("FavoritesButtonsPerRow", "5")
            dt.Rows.Add("FavoritesWindowPosition", "0,0")
            dt.Rows.Add("FavoritesWindowAlwaysOnTop", False.ToString)
            dt.Rows.Add("FrequencyScanDelay", "0" & strDec & "5")
            dt.Rows.Add("FrequencyScanHighLimit", "0" & strDec & "0")
            dt.Rows.Add("FrequencyScanLowLimit", "0" & strDec & "0")
            dt.Rows.Add("FrequencyScanReceiver", "RX1")
            dt.Rows.Add("FrequencyScanSpeed", "0" & strDec & "5")
            dt.Rows.Add("FrequencyScanStepSize", "1" & strDec & "0")
            dt.Rows.Add("FrequencyScanThreshold", "0")
            dt.Rows.Add("FrequencyScanWindowAlwaysOnTop", False.ToString)
            dt.Rows.Add("FrequencyScanWindowPosition", "0,0")
            dt.Rows.Add("MainWindowAlwaysOnTop", False.ToString)
            dt.Rows.Add("MainWindowBounds", "0,0,720,170")
            dt.Rows.Add("MemoryScanCategory", "")
            dt.Rows.Add("MemoryScanDelay", "0" & strDec & "5")
            dt.Rows.Add("MemoryScanReceiver", "RX1")
            dt.Rows.Add("MemoryScanSpeed", "0" & strDec & "5")
            dt.Rows.Add("MemoryScanThreshold", "0")
            dt.Rows.Add("MemoryScanWindowAlwaysOnTop", False.ToString)
            dt.Rows.Add("MemoryScanWindowPosition", "0,0")
            dt.Rows.Add("MinimizeFavoritesWindow", False.ToString)
            dt.Rows.Add("MinimizeOnSelect", False.ToString)
            dt.Rows.Add("MinimizeOnStartup", False.ToString)
            dt.Rows.Add("MinimizeScanWindow", False.ToString)
            dt.Rows.Add("NumberOfFavoritesButtons", "20")
            dt.Rows.Add("SelectRadioWindowPosition", "0,0")
            dt.Rows.Add("SetupWindowPosition", "0,0")
            dt.Rows.Add("TransferMemoriesWindowPosition", "0,0")

            'Save the default data set as an XML file
            Dim ds As New DataSet
            ds.DataSetName = "SDRMemory_Setup_Data"
            ds.Tables.Add(dt)
            ds.AcceptChanges()

            'If needed, create the MemoryData directory under the user's My Documents directory
            If Not My.Computer.FileSystem.DirectoryExists(MyDataPath) Then
                My.Computer.FileSystem.CreateDirectory(MyDataPath)
            End If

            'Save the data in a new XML setup file
            Return SaveXMLdata(strFileName, ds, ErrMsg)
        Catch ex As Exception
            ErrMsg = "FUNCTION:  CreateSetupFile -- " & ex.Message & vbCrLf
            Return False
        End Try
    End Function

    Friend Function GetCategoryList(ByRef ds As dsSDRMemory, ByRef CatList() As String, _
                                    Optional ByRef ErrMsg As String = "") As Boolean
        'This function gets the complete list of categories in the memory dataset and returns
        '  them sorted in alphabetical order in the list.
        Try
            ' Sorting by Category puts equal names next to each other, so comparing each name with
            ' the last one kept removes duplicates. An empty memory table returns only the "---
            ' All Categories ---" entry at index 0. A null Category raises an exception and
            ' returns False, with CatList partly built.
            Dim drs() As DataRow = ds.Tables("Memory").Select("", "Category ASC")
            ReDim CatList(0)
            CatList(0) = "--- All Categories ---"
            Dim Category As String
            Dim Nr As Integer = 0
            If drs.Length > 0 Then
                For i = 0 To drs.Length - 1
                    Category = drs(i).Item("Category")
                    If Category <> CatList(Nr) Then
                        Nr += 1
                        ReDim Preserve CatList(Nr)
                        CatList(Nr) = Category
                    End If
                Next
            End If
            Return True
        Catch Ex As Exception
            ErrMsg = Ex.Message
            Return False
        End Try
    End Function

    Friend Function GetFilterNames(ByVal Mode As String, ByRef FilterNames() As String, _
                                   Optional ByRef ErrMsg As String = "") As Boolean
        'This function returns the names of the supported RX filters used by the current radio
        '  model for the specified mode.
        '   A null array is returned if the function fails for any reason.
        Try
            'Make sure that the FilterNames array is defined correctly
            ReDim FilterNames(11)

            ' ModeNr gives 255 for a mode not in ModeList, which yields twelve blank names.
            ' Otherwise the number sent is the mode's Code, found by its position in ModeList.
            If ModeNr(Mode) < 255 Then
                'Get the filter names for the specified mode
                Dim strResponse As String = CATcommand("ZZMN" & Format(ModeList(ModeNr(Mode)).Code, "00") & ";", True)
                ' The first six characters are "ZZMN" and the two-digit mode number. What remains
                ' must be exactly 12 fields of 15 characters (180), and the first 5 characters of
                ' each field are the filter name. Filter 3 therefore starts at character 46.
                strResponse = Mid(strResponse, 7)

                If strResponse.Length = 180 Then
                    'Proper response received - create the list of filter names
                    For i As Byte = 0 To 11
                        FilterNames(i) = Mid(strResponse, 15 * i + 1, 5)
                    Next
                Else
                    'Improper response - create a list of "dummy" filter names
                    For i As Byte = 0 To 9
                        FilterNames(i) = "#" & i + 1
                    Next
                    FilterNames(10) = "VAR1"
                    FilterNames(11) = "VAR2"
                End If
            Else
                'Invalid mode so create a list of blank filter names
                For i As Byte = 0 To 11
                    FilterNames(i) = ""
                Next
            End If
            Return True
        Catch Ex As Exception
            FilterNames = Nothing
            ErrMsg = Ex.Message
            Return False
        End Try
    End Function

    Friend Function GetFilterNames(ByRef FilterNames(,) As String, _
                                   Optional ByRef ErrMsg As String = "") As Boolean
        'This function returns the names of the supported RX filters used by the current radio
        '  model for the all valid SDRMemory modes.
        '   A null array is returned if the function fails for any reason.
        Try
            Dim strTemp As String = Nothing

            'Make sure that the FilterNames array is defined correctly
            ReDim FilterNames(ModeList.Length - 1, 11)

            'Get the filter names for the specified mode
            For m As Byte = 0 To ModeList.Length - 1
                ' Here each mode's Code is sent, and row m of the result follows the order of
                ' ModeList.
                strTemp = CATcommand("ZZMN" & Format(ModeList(m).Code, "00") & ";", True)
                strTemp = Mid(strTemp, 7)

                If strTemp.Length = 180 Then
                    'Proper response received - create the list of filter names
                    For i As Byte = 0 To 11
                        FilterNames(m, i) = Mid(strTemp, 15 * i + 1, 5)
                    Next
                Else
                    'Improper response - create a list of "dummy" filter names
                    For i As Byte = 0 To 9
                        FilterNames(m, i) = "#" & i + 1
                    Next
                    FilterNames(m, 10) = "VAR1"
                    FilterNames(m, 11) = "VAR2"
                End If
            Next
            Return True
        Catch Ex As Exception
            FilterNames = Nothing
            ErrMsg = Ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The reply is expected as "ZZIO" followed by one digit per option: character 5 is the ATU, 6
    ''' is RX2 and 7 is VU, with "1" meaning present. "ZZIO101" gives ATU and VU without RX2. A
    ''' reply shorter than 7 characters reads the missing options as absent.
    ''' </summary>
    Friend Function GetInstalledOptions(ByRef boolATU As Boolean, ByRef boolRX2 As Boolean, ByRef boolVU As Boolean, _
                                        Optional ByRef ErrMsg As String = "") As Boolean
        'This function returns the list of options installed in the radio.
        '  These options do NOT include the S1K, F1.5K, F3K, F5K or F5KC, all of which
        '  are determined after PowerSDR is launched.
        '
        'boolATU is True if the radio has an ATU installed (or if a FLEX-3000 is selected)
        'boolRX2 is True if the radio has an RX2 installed
        'boolVU is True if the radio has voltage/current controls enabled
        '
        'NOTE:  The CAT "ZZIO" command is only supported in PowerSDR v2.1.6 or later.
        '       Earlier versions do not support this command, and a <timeout> message is
        '       generated in this case.
        '
        Try
            'Send the Get Installed Options CAT command to PowerSDR
            Dim strResponse As String = CATcommand("ZZIO;", True)

            'Check that there was a response
            If strResponse = "<timeout>" Then Throw New ApplicationException("Error getting installed options from radio:  PowerSDR did not respond!")

            'Check for proper syntax in response
            If Not strResponse Like "ZZIO*" Then Throw New ApplicationException( _
                "Error getting installed options from radio:  " & strResponse)

            'Parse out the various options
            boolATU = Mid(strResponse, 5, 1) = "1"
            boolRX2 = Mid(strResponse, 6, 1) = "1"
            boolVU = Mid(strResponse, 7, 1) = "1"
            Return True
        Catch Ex As Exception
            ErrMsg = Ex.Message
            Return False
        End Try
    End Function

    Friend Function GetMemoryInfo(ByVal Index As Integer, ByRef MemInfo As strucMemory, _
                                  Optional ByRef ErrMsg As String = "") As Boolean
        Try
            ' If several memories share an Index, the first row found is used. On failure MemInfo
            ' is reset to its default.
            Dim drs As DataRow() = dsMemory.Tables("Memory").Select("Index = " & Index)
            If drs.Length = 0 Then Throw New ApplicationException("No memory exists with index = " & Index & ".")
            Return GetMemoryInfo(drs(0), MemInfo, ErrMsg)
        Catch ex As Exception
            ErrMsg = ex.Message
            MemInfo = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' If a column cannot be read (a null, for example), this returns False with the fields before
    ''' it already set.
    ''' </summary>
    Friend Function GetMemoryInfo(ByVal dr As DataRow, ByRef MemInfo As strucMemory, _
                                  Optional ByRef ErrMsg As String = "") As Boolean
        'This function obtains the Index-specified (or DataRow-specified) memory info
        '  return it in the MemInfo structure.
        Try
            'Set all of the structure values to those in the memory data row specified
            MemInfo.Index = dr.Item("Index")
            MemInfo.Category = dr.Item("Category")
            MemInfo.Description = dr.Item("Description")
            MemInfo.RXfreq = dr.Item("RX_Frequency")
            MemInfo.VFO = dr.Item("VFO")
            MemInfo.Mode = dr.Item("Mode")
            MemInfo.Filter = dr.Item("RX_Filter")
            MemInfo.SQstatus = dr.Item("Squelch_Status")
            MemInfo.SQlevel = dr.Item("Squelch_Level")
            MemInfo.TXprofile = dr.Item("TX_Profile")
            MemInfo.Offset = dr.Item("Offset")
            MemInfo.CTCSS = dr.Item("CTCSS")
            MemInfo.Deviation = dr.Item("Deviation")
            MemInfo.ScanLockout = dr.Item("ScanLockout")
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    Friend Function GetProfileList(ByVal DatabaseFile As String, Optional ByRef ErrMsg As String = "") As Boolean
        'This function reads the PowerSDR database file and returns
        '  an array containing the names of the profiles defined
        '  in the database.
        Try
            If Not My.Computer.FileSystem.FileExists(DatabaseFile) Then Throw New ApplicationException( _
                "PowerSDR database file not found.")

            'Load the database into a dataset
            Dim ds As DataSet = Nothing
            If Not LoadXMLdata(DatabaseFile, ds, Nothing, ErrMsg) Then Throw New ApplicationException(ErrMsg)

            'Duplicate the list of profiles into the profile list array
            Dim drs() As DataRow = ds.Tables("TXProfile").Select
            Dim n As Integer = drs.Length
            ' An empty TXProfile table gives a zero-length list. Any failure sets ProfileList to
            ' Nothing.
            ReDim ProfileList(n - 1)
            For i As Integer = 0 To n - 1
                ProfileList(i) = drs(i).Item("Name")
            Next
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            ProfileList = Nothing
            Return False
        End Try
    End Function

    Friend Function GetRadioID(ByVal strModel As String, ByVal strSerNr As String) As String
        'This function returns a property string ID which is used to maintain a separate
        '  memory database for each type of radio used with SDRMemory.
        Select Case strModel
            Case "S1K", "SDR1K", "SDR1000", "SDR-1000" : Return "S1K_" & strSerNr
            Case "F1.5K", "FLEX1500", "FLEX-1500" : Return "F1.5K_" & strSerNr
            Case "F3K", "FLEX3000", "FLEX-3000" : Return "F3K_" & strSerNr
            Case "F5K", "FLEX5000", "FLEX-5000" : Return "F5K_" & strSerNr
            ' The A and C variants share the F5K prefix, so they share one memory database per
            ' serial number. Any other model gives "Demo" with no serial.
            Case "F5KA", "FLEX5000A", "FLEX-5000A" : Return "F5K_" & strSerNr
            Case "F5KC", "FLEX5000C", "FLEX-5000C" : Return "F5K_" & strSerNr
        End Select
        Return "Demo"
    End Function

    Friend Function GetRadioInfo(Optional ByRef ErrMsg As String = "") As Boolean
        'This function gets the version of PowerSDR currently running and gets the
        '  radio type and serial number from PowerSDR.
        Try
            Dim intPos As Integer

            'Get PowerSDR version
            PowerSDRversion = CATcommand("ZZVN;", True)
            If PowerSDRversion = "<timeout>" Then Throw New ApplicationException( _
                "PowerSDR did not respond!")
            PowerSDRversion = Replace(PowerSDRversion, "ZZVN", "")
            ' Only zeros at the very start are removed. Inner parts such as "01" are left for
            ' VersionValue, where Val reads them as 1.
            Do While Left(PowerSDRversion, 1) = "0"
                PowerSDRversion = Mid(PowerSDRversion, 2)
            Loop
            intPos = InStrRev(PowerSDRversion, ".")
            PowerSDRversion = Left(PowerSDRversion, intPos - 1)
            PowerSDRversion = "v" & PowerSDRversion

            'Turn off "Emulate FLEX-3000" if PowerSDR v2.1.5 or later
            If VersionValue(PowerSDRversion) >= VersionValue("v2.1.5") Then
                CATcommand("ZZEM1;")
            End If

            'Get the type of radio in use
            RadioType = CATcommand("ZZFM;", True)
            If RadioType = "<timeout>" Then Throw New ApplicationException( _
                "Error getting radio model number:  PowerSDR did not respond!")
            If Not RadioType Like "ZZFM*" Then Throw New ApplicationException( _
                "Error getting radio model number:  " & RadioType)
            Select Case RadioType
                ' Replies other than ZZFM0 to ZZFM3 are treated as Demo, which skips the serial
                ' query below.
                Case "ZZFM0"
                    RadioType = "S1K"
                    RadioModel = "SDR-1000"
                Case "ZZFM1"
                    RadioType = "F5K"
                    RadioModel = "FLEX-5000"
                Case "ZZFM2"
                    RadioType = "F3K"
                    RadioModel = "FLEX-3000"
                Case "ZZFM3"
                    RadioType = "F1.5K"
                    RadioModel = "FLEX-1500"
                Case Else
                    RadioType = "Demo"
                    RadioModel = "Demo"
            End Select

            'Get the radio serial number
            Dim SerialNr As String = ""

            If RadioType = "Demo" Then
                'DEMO data has no serial number
                SerialNr = ""

            ElseIf RadioType = "S1K" Then
                'S1K serial number is not readable using CATcommand
                SerialNr = RadioSerialNumber

            Else
                'Get serial number of F1.5K, F3K and F5K radios
                SerialNr = CATcommand("ZZSN;", True)
                If SerialNr = "<timeout>" Then Throw New ApplicationException( _
                    "Error getting radio serial number:  PowerSDR did not respond!")
                If Not SerialNr Like "ZZSN*" Then Throw New ApplicationException( _
                    "Error getting radio serial number:  " & SerialNr)
                SerialNr = Replace(SerialNr, "ZZSN", "")
            End If

            'Check that serial number returned matches the serial number of the radio selected
            If SerialNr <> RadioSerialNumber Then
                If MsgBox("Radio serial number does not match the radio selected!" & vbCrLf & vbCrLf & _
                          "Do you wish to proceed anyway?", _
                          MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
                          "SERIAL NUMBER DOES NOT MATCH!") = MsgBoxResult.No Then
                    Throw New ApplicationException("Radio serial number does not match the radio selected!")
                Else
                    ' Answering Yes adopts the serial PowerSDR reports. The database file name
                    ' built below uses RadioSerialNumber, so it then names the connected radio's
                    ' file. A Demo radio has SerialNr "", so the question is asked whenever a
                    ' serial was selected.
                    RadioSerialNumber = SerialNr
                End If
            End If

            'Create the name of the PowerSDR database file from version, radio type and serial number
            PowerSDRdatabase = (AppData() & "\FlexRadio Systems\" _
                             & "PowerSDR " & PowerSDRversion & "\" _
                             & "database_" & RadioType & "_" & RadioSerialNumber & ".xml")

            'Get the installed options (HasATU, HasRX2 and HasVU)
            If VersionValue(PowerSDRversion) >= VersionValue("v2.1.6") Then
                'v2.1.6 or later
                If Not GetInstalledOptions(HasATU, HasRX2, HasVU, ErrMsg) Then Throw New ApplicationException(ErrMsg)
            Else
                'Earlier version
                HasATU = RadioModel Like "FLEX-3000"
                HasRX2 = False
                HasVU = False
            End If
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    Friend Function GetRadioList(Optional ByRef ErrMsg As String = "") As Boolean
        'This function gets the list of all F1.5K, F3K, and F5K radios for which
        '  a database has been saved by PowerSDR.
        '
        'NOTE:  This list does not include any S/1K.
        '
        Dim ds As DataSet = Nothing

        Try
            'Verify that the master.xml file exists
            Dim MasterFile As String = AppData() & "\FlexRadio Systems\" & "master.xml"
            If Not My.Computer.FileSystem.FileExists(MasterFile) Then Throw New ApplicationException( _
                "The master.xml file created by PowerSDR cannot be found." & vbCrLf & _
                "This can happen if PowerSDR has never been run on this computer." & vbCrLf & vbCrLf & _
                "Make certain that PowerSDR is running before you try to run SDRMemory.")

            'Load the XML data into a dataset
            If Not LoadXMLdata(MasterFile, ds, Nothing, ErrMsg) Then Throw New ApplicationException(ErrMsg)

            'Get the list of radios from the Radios table in the dataset,
            '  but exclude the DEMO data
            Dim strFilter As String = "Model <> 'DEMO'"
            Dim strSort As String = "Model ASC, Serial ASC"
            Dim drs() As DataRow = ds.Tables("Radios").Select(strFilter, strSort)

            'Process the list of radios
            Dim n As Integer = drs.Length
            ' DEMO rows are excluded, and radios are sorted by model and then serial. No matching
            ' rows gives a zero-length list.
            ReDim RadioList(n - 1)
            For i As Integer = 0 To n - 1
                RadioList(i).ModelNr = drs(i).Item("Model")
                RadioList(i).SerialNr = drs(i).Item("Serial")
            Next

            'Dispose of the dataset
            ds = Nothing
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            ds = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A window counts as minimized if either X or Y is below -10000.
    ''' </summary>
    Friend Function IsMinimized(ByVal rect As Rectangle) As Boolean
        'This function tests a rectangle which defines the size & position of a window.
        'It returns True if the rectangle contains a minimized declaration, indicating
        '  that the window should remain minimized when loaded.
        '
        Return rect.X < -10000 Or rect.Y < -10000
    End Function

    Friend Function IsValidModel(ByVal strModel As String) As Boolean
        Select Case strModel
            Case "S1K", "SDR1K", "SDR1000", "SDR-1000" : Return True
            Case "F1.5K", "FLEX1500", "FLEX-1500" : Return True
            Case "F3K", "FLEX3000", "FLEX-3000" : Return True
            Case "F5K", "FLEX5000", "FLEX-5000" : Return True
            Case "F5KA", "FLEX5000A", "FLEX-5000A" : Return True
            Case "F5KC", "FLEX5000C", "FLEX-5000C" : Return True
            Case Else : Return False
        End Select
    End Function

    Friend Function IsValidSerNr(ByVal strSerNr As String) As Boolean
        ' Accepts four digits, a hyphen and four digits, e.g. "1234-5678".
        Return strSerNr Like "####-####"
    End Function

    Friend Function LoadMemoryData(ByVal FileName As String, ByRef ds As dsSDRMemory, _
                                   Optional ByRef ErrMsg As String = "") As Boolean
        'This function reads the XML data from "FileName" and loads it into a the
        '  dataset "ds" , which MUST be of type dsSDRMemory.
        'If the function succeeds, it returns True.  If it fails, if returns False and
        '  the ErrMsg parameter (if it was passed to LoadMemoryData) has a value other
        '  than "".
        Try
            Dim dr As DataRow

            'Check that the file name passed actually exists
            If Not My.Computer.FileSystem.FileExists(FileName) Then _
                Throw New ApplicationException("XML data file """ & FileName & """ not found!")

            'Create a clean memory data dataset and load it with the data from the file
            ds = Nothing
            ' ds is replaced before ReadXml, so if reading fails the caller is left with the new,
            ' partly filled dataset rather than the one passed in.
            ds = New dsSDRMemory
            ds.ReadXml(FileName, XmlReadMode.Auto)

            'Ensure that ds contains a current version of the Favorites table
            If ds.Tables("Favorites").Rows.Count <> 100 Then
                'The favorites table does not contain 100 rows of data, so
                '  regenerate the favorites data table
                '
                'NOTE:  Since downloading of the memory data to the radio is no longer
                '  supported, widening the Favorites table from 20 to 100 rows was no
                '  longer an issue, and Favorites can now support up to 100 memories.
                ds.Tables("Favorites").Clear()
                ' Any row count other than 100 rebuilds the table, so an older 20-row file loses
                ' all its favourite assignments. The rebuilt table exists only in memory until the
                ' dataset is saved.
                For i As Integer = 0 To 99
                    dr = ds.Tables("Favorites").NewRow
                    dr.Item("Button") = i
                    dr.Item("Memory") = -1
                    dr.Item("Label") = ""
                    ds.Tables("Favorites").Rows.Add(dr)
                Next
            End If
            Return True
        Catch Ex As Exception
            ErrMsg = Ex.Message
            Return False
        End Try
    End Function

    Friend Function LoadPSDRData(Optional ByRef ErrMsg As String = "") As Boolean
        'This function loads the CTCSS, Mode, Deviation and Offset data
        '  from PowerSDR database file into arrays which are used by SDRMemory.
        '
        '   CTCSSlist()             a list of CTCSS tones and the associated CAT command
        '   ModeList()              a list of modes and the codes and CAT commands used by PowerSDR
        '   DeviationList()         the deviations used by PowerSDR in FM modes and CAT commands
        '   OffsetList()            transceiver offsets and labels shown in the Edit Memory dialog box
        '
        'NOTE:  This definition of this data is different from PowerSDR's data in that
        '  all of this data is now combined into a single XML file.
        '
        Dim ds As DataSet = Nothing
        Dim drs() As DataRow = Nothing
        Dim intLen As Integer
        ' The function name holds the result, so both the success and failure paths reach the
        ' clean-up below. On failure, lists built before the failing table keep their new contents
        ' and later ones keep their old contents. An empty table gives a zero-length array.
        LoadPSDRData = False

        Try
            'Load the data table into the Locator dataset
            Dim SDRMfile As String = MyDataPath & MyName & "_PSDR.xml"
            If Not LoadXMLdata(SDRMfile, ds, Nothing, ErrMsg) Then _
                Throw New ApplicationException(ErrMsg)

            'Create the CTCSS list
            drs = ds.Tables("CTCSS").Select
            intLen = drs.Length
            ReDim CTCSSlist(intLen - 1)
            For i As Integer = 0 To intLen - 1
                CTCSSlist(i).Tone = drs(i).Item("Tone")
                CTCSSlist(i).Command = drs(i).Item("Command")
            Next

            'Create the Modes list
            drs = ds.Tables("Modes").Select
            intLen = drs.Length
            ' Row order of the Modes table becomes the ModeList order, which ModeNr returns as the
            ' mode number.
            ReDim ModeList(intLen - 1)
            For i As Integer = 0 To intLen - 1
                ModeList(i).Code = drs(i).Item("Code")
                ModeList(i).Mode = drs(i).Item("Mode")
                ModeList(i).RX1_Command = drs(i).Item("RX1_Command")
                ModeList(i).RX2_Command = drs(i).Item("RX2_Command")
            Next

            'Create the Deviation list
            drs = ds.Tables("Deviation").Select
            intLen = drs.Length
            ReDim DeviationList(intLen - 1)
            For i As Integer = 0 To intLen - 1
                DeviationList(i).Deviation = drs(i).Item("Deviation")
                DeviationList(i).Command = drs(i).Item("Command")
            Next

            'Create the Offset list
            drs = ds.Tables("Offsets").Select
            intLen = drs.Length
            ReDim OffsetList(intLen - 1)
            For i As Integer = 0 To intLen - 1
                OffsetList(i).Offset = drs(i).Item("Offset")
                OffsetList(i).MHz = drs(i).Item("MHz")
            Next

            'Return the results of this process
            LoadPSDRData = True
        Catch ex As Exception
            ErrMsg = ex.Message
            LoadPSDRData = False
        End Try
        ds = Nothing
        drs = Nothing
        Return LoadPSDRData
    End Function

    Friend Function ModeNr(ByVal strMode As String) As Byte
        Try
            ' Returns the position in ModeList, not the mode's Code. An uninitialised ModeList
            ' raises an exception, which is caught, so 255 means "no such mode" in every case.
            For i As Byte = 0 To ModeList.Length - 1
                If strMode = ModeList(i).Mode Then Return i
            Next
            Return 255
        Catch ex As Exception
            Return 255
        End Try
    End Function

    ''' <summary>
    ''' Any open port is closed first so the new settings take effect. A non-numeric baud rate or a
    ''' failed Open returns False with the reason in ErrMsg and leaves the port closed.
    ''' </summary>
    Friend Function OpenCOMport(ByVal strPortName As String, _
                                Optional ByVal strBaudRate As String = "9600", _
                                Optional ByVal strParity As String = "None", _
                                Optional ByVal strDataBits As String = "8", _
                                Optional ByVal strStopBits As String = "2", _
                                Optional ByRef ErrMsg As String = "") As Boolean
        'This function opens the specified COM port using the passed parameters.

        Try
            'Close the port if it is already open
            If comCAT.IsOpen Then comCAT.Close()

            'Open PowerSDR's CAT port
            comCAT.PortName = strPortName
            comCAT.BaudRate = CType(strBaudRate, Integer)
            Select Case strParity
                Case "None" : comCAT.Parity = IO.Ports.Parity.None
                Case "Odd" : comCAT.Parity = IO.Ports.Parity.Odd
                Case "Even" : comCAT.Parity = IO.Ports.Parity.Even
                Case "Mark" : comCAT.Parity = IO.Ports.Parity.Mark
                Case "Space" : comCAT.Parity = IO.Ports.Parity.Space
                Case Else : comCAT.Parity = IO.Ports.Parity.None
            End Select
            comCAT.DataBits = Val(strDataBits)
            Select Case strStopBits
                Case "1" : comCAT.StopBits = IO.Ports.StopBits.One
                Case "1.5" : comCAT.StopBits = IO.Ports.StopBits.OnePointFive
                Case "2" : comCAT.StopBits = IO.Ports.StopBits.Two
                Case Else : comCAT.StopBits = IO.Ports.StopBits.Two
            End Select
            ' Using ";" as NewLine makes ReadLine in CATcommand return one reply per CAT
            ' terminator. An unknown parity falls back to None and unknown stop bits to Two, so
            ' the "N" stored by CreateMemoryDataFile opens with no parity.
            comCAT.NewLine = ";"
            comCAT.ReadTimeout = 1000
            comCAT.Open()

            'If we get to this point, everything is ready to go
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    Friend Function PowerSDRisRunning() As Boolean
        'This function returns True if PowerSDR is currently running
        Try
            Dim p() As Process = Process.GetProcessesByName("PowerSDR")
            ' GetProcessesByName returns an empty array when no such process runs, and p(0) then
            ' raises an exception that is caught as False. True therefore means at least one
            ' process named PowerSDR exists.
            Return Not IsNothing(p(0))
        Catch Ex As Exception
            Return False
        End Try
    End Function

    Friend Function RadioName(ByVal ID As String) As String
        'This function returns the full name of the radio (including model & serial number)
        '  based on the radio ID.
        If ID Like "F5K_*" Then
            ' "F3K_1234-5678" gives "FLEX-3000, S/N 1234-5678". S1K and Demo IDs are returned
            ' unchanged.
            Return Replace(ID, "F5K_", "FLEX-5000, S/N ")
        ElseIf ID Like "F3K_*" Then
            Return Replace(ID, "F3K_", "FLEX-3000, S/N ")
        ElseIf ID Like "F1.5K_*" Then
            Return Replace(ID, "F1.5K_", "FLEX-1500, S/N ")
        Else
            Return ID
        End If
    End Function

    ''' <summary>
    ''' Any existing file is deleted before writing, so a failed write leaves no file under this
    ''' name. WriteSchema stores the column definitions with the data.
    ''' </summary>
    Friend Function SaveMemoryData(ByVal FileName As String, ByRef ds As dsSDRMemory, _
                                   Optional ByRef ErrMsg As String = "") As Boolean
        'This function writes the data set "ds" into an XML file called "FileName".
        'If the function succeeds, it returns True.  If it fails, if returns False and
        '  the ErrMsg parameter (if it was passed to SaveMemoryData) has a value other
        '  than "".
        Try
            'If FileName already exists, delete it
            If My.Computer.FileSystem.FileExists(FileName) Then My.Computer.FileSystem.DeleteFile(FileName)

            'Save the current state of the contents of the data set
            ds.WriteXml(FileName, XmlWriteMode.WriteSchema)

            'If we get here the file was saved successfully
            Return True
        Catch ex As Exception
            ErrMsg = "Error saving destination data to XML file """ & FileName & ":  " & ex.Message
            Return False
        End Try
    End Function

    Friend Function SetCTCSS(ByVal NewCTCSS As String, ByRef strCmd As String, _
                             Optional ByRef ErrMsg As String = "") As Boolean
        'This function sets the strCMD string to the CAT command which is required to
        '  set the desired CTCSS in PowerSDR.
        '
        'If it fails, it returns False and an error message in ErrMsg.
        '
        Try
            ' An empty tone is accepted and sends no tone command, leaving PowerSDR's tone setting
            ' as it is.
            If NewCTCSS = "" Then
                strCmd = ""
                Return True
            End If
            For i As Integer = 0 To CTCSSlist.Length - 1
                If NewCTCSS = CTCSSlist(i).Tone Then
                    strCmd = CTCSSlist(i).Command
                    Return True
                End If
            Next
            ErrMsg = "Invalid CTCSS -- " & NewCTCSS
            strCmd = ""
            Return False
        Catch Ex As Exception
            ErrMsg = "Error setting CTCSS -- " & Ex.Message
            strCmd = ""
            Return False
        End Try
    End Function

    Friend Function SetFrequency(ByVal VFO As String, ByVal Mode As String, ByVal RXfreq As Double, _
                                 ByVal Offset As Double, ByRef strCmd As String, _
                                 Optional ByRef ErrMsg As String = "") As Boolean
        'This function sets the strCMD string to the CAT command which is required to
        '  set the desired frequency and offset in PowerSDR.
        '
        'If it fails, it returns False and an error message in ErrMsg.
        '
        Try
            'Get the RX frequency & create the CAT command
            If VFO = "B" Then
                ' RXfreq is in MHz, and the command carries whole Hz in 11 digits: 14.2 MHz gives
                ' "ZZFA00014200000;". Format rounds, so the small Double error in 14.2 * 1000000
                ' does not turn into 14199999.
                strCmd = "ZZFB" & Format(1000000 * RXfreq, "00000000000") & ";"
            Else
                strCmd = "ZZFA" & Format(1000000 * RXfreq, "00000000000") & ";"
            End If

            'Set the offset (if the mode is FM)
            If Mode = "FM" AndAlso Not Double.IsNaN(Offset) Then
                ' A NaN offset skips this block and sends no offset command. Non-FM modes never
                ' send offset commands.
                Select Case Offset
                    ' The offset is sent as a direction (ZZOS2 for negative, ZZOS1 for positive,
                    ' ZZOS0 for zero) plus its size in Hz in 9 digits. For example, -0.6 MHz gives
                    ' "ZZOS2;ZZOT000600000;".
                    Case Is < 0.0 : strCmd &= "ZZOS2;ZZOT" & Format(Math.Abs(Offset * 1000000), "000000000") & ";"
                    Case 0.0 : strCmd &= "ZZOS0;"
                    Case Is > 0.0 : strCmd &= "ZZOS1;ZZOT" & Format(Math.Abs(Offset * 1000000), "000000000") & ";"
                End Select
            End If
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            strCmd = ""
            Return False
        End Try
    End Function

    Friend Function SetMode(ByVal VFO As String, ByVal NewMode As String, ByVal NewDeviation As String, _
                            ByRef strCmd As String, Optional ByRef ErrMsg As String = "") As Boolean
        'This function sets the strCMD string to the CAT command which is required to
        '  set the desired mode and deviation in PowerSDR.
        '
        'If it fails, it returns False and an error message in ErrMsg.
        '
        'This function also uses the CATcommand() function if it is necessary to get
        '  information form the radio.
        '
        Try
            For i As Byte = 0 To ModeList.Length - 1
                If NewMode = ModeList(i).Mode Then
                    ' And does not short-circuit, so RX2on is evaluated even when VFO is not "B".
                    ' Whenever HasRX2 is True, each call therefore sends a ZZRS query to the
                    ' radio.
                    If VFO = "B" And RX2on Then
                        strCmd = ModeList(i).RX2_Command
                    Else
                        strCmd = ModeList(i).RX1_Command
                    End If
                    If NewMode = "FM" Then
                        Select Case NewDeviation
                            Case "2.5 kHz" : strCmd &= "ZZFD0;"
                            Case "5.0 kHz" : strCmd &= "ZZFD1;"
                        End Select
                    End If
                    Return True
                End If
            Next
            ErrMsg = "Invalid mode -- " & NewMode
            strCmd = ""
            Return False
        Catch Ex As Exception
            ErrMsg = "Error setting mode -- " & Ex.Message
            strCmd = ""
            Return False
        End Try
    End Function

    Friend Function SetRXFilter(ByVal VFO As String, ByVal Filter As Byte, _
                                ByRef strCmd As String, Optional ByRef ErrMsg As String = "") As Boolean
        'This function sets the strCMD string to the CAT command which is required to
        '  set the desired RX filter in PowerSDR.
        '
        'If it fails, it returns False and an error message in ErrMsg.
        '
        Try
            If Filter < 0 Then Return True
            ' RX2 accepts filters 0 to 6 and 10 to 11, and RX1 accepts 0 to 11, e.g. filter 3 on
            ' RX1 gives "ZZFI03;". 255 leaves the filter unchanged and sends nothing. As in
            ' SetMode, RX2on is queried whatever VFO is.
            If VFO = "B" And RX2on Then
                'Set the RX2 filter if VFO = "B" and RX2 is turned on
                Select Case Filter
                    Case 0 To 6, 10 To 11
                        'Filters 0 thru 6 are FIXED width
                        'Filters 10 and 11 are the VARIABLE width
                        strCmd = "ZZFJ" & Format(Filter, "00") & ";"
                        Return True
                    Case 255
                        'Don't change filter
                        strCmd = ""
                        Return True
                    Case Else
                        ErrMsg = "Invalid filter value -- " & Format(Filter, "00")
                        strCmd = ""
                        Return False
                End Select
            Else
                'Set the RX1 filter
                Select Case Filter
                    Case 0 To 11
                        'Filters 0 thru 9 are FIXED width
                        'Filters 10 and 11 are the VARIABLE width
                        strCmd = "ZZFI" & Format(Filter, "00") & ";"
                        Return True
                    Case 255
                        'Don't change filter
                        strCmd = ""
                        Return True
                    Case Else
                        ErrMsg = "Invalid filter value -- " & Format(Filter, "00")
                        strCmd = ""
                        Return False
                End Select
            End If
        Catch Ex As Exception
            ErrMsg = "Error setting RX filter -- " & Ex.Message
            strCmd = ""
            Return False
        End Try
    End Function

    Friend Function SetSquelch(ByVal VFO As String, ByVal SQstatus As Boolean, ByVal SQlevel As Integer, _
                               ByRef strCmd As String, Optional ByRef ErrMsg As String = "") As Boolean
        'This function sets the strCMD string to the CAT command which is required to
        '  set the desired squelch status and level (for the specified VFO) in PowerSDR.
        '
        'If it fails, it returns False and an error message in ErrMsg.
        '
        Try
            ' When VFO is "B" and RX2 is on, strCmd is left as passed in (empty from
            ' SelectMemory), so no squelch command goes out. Otherwise the level is sent as its
            ' absolute value in three digits, so -40 gives "ZZSQ040;".
            If VFO = "B" And RX2on Then
                'Don't set squelch if VFO = "B" and RX2 is turned on
            ElseIf SQstatus Then
                'Set squelch for the specified VFO
                strCmd = "ZZSO1;ZZSQ" & Format(Math.Abs(SQlevel), "000") & ";"
            Else
                strCmd = "ZZSO0;"
            End If
            Return True
        Catch ex As Exception
            ErrMsg = "Error setting squelch -- " & ex.Message
            strCmd = ""
            Return False
        End Try
    End Function

    Friend Function SetTXprofile(ByVal Profile As String, ByRef strCmd As String, _
                                 Optional ByRef ErrMsg As String = "") As Boolean
        'This function sets the strCMD string to the CAT command which is required to
        '  set the desired transmitter profile in PowerSDR.
        '
        'If this function is called with Profile = "", it will not modify the current
        '  profile and returns True.
        '
        'If the function fails for any reason, it returns False and sets an error
        '  message in the ErrMsg parameter.
        '
        Try
            ' An empty profile returns True without touching strCmd.
            If Profile = "" Then Return True
            If GetProfileList(PowerSDRdatabase, ErrMsg) Then
                For i As Integer = 0 To ProfileList.Length - 1
                    If Profile = ProfileList(i) Then
                        ' The profile number sent is the row position in the TXProfile table of
                        ' the PowerSDR database, so the fourth row gives "ZZTP03;". The list is
                        ' reloaded from the file on every call, so it reflects the file as it
                        ' stands at that moment.
                        strCmd = "ZZTP" & Format(i, "00") & ";"
                        Return True
                    End If
                Next
            End If
            ErrMsg = "TX Profile '" & Profile & "' not found in current list of profiles!"
            strCmd = ""
            Return False
        Catch Ex As Exception
            ErrMsg = "Error setting TX Profile -- " & Ex.Message
            strCmd = ""
            Return False
        End Try
    End Function

    Friend Function SelectMemory(ByVal MemoryInfo As strucMemory, Optional ByRef ErrMsg As String = "") As Boolean
        'This command sets PowerSDR to a specific memory
        Try
            'Select the new memory location
            Dim strModeCMD As String = ""
            If Not SetMode(MemoryInfo.VFO, MemoryInfo.Mode, MemoryInfo.Deviation, strModeCMD, ErrMsg) _
                Then Throw New ApplicationException(ErrMsg)
            Dim strFreqCMD As String = ""
            If Not SetFrequency(MemoryInfo.VFO, MemoryInfo.Mode, MemoryInfo.RXfreq, MemoryInfo.Offset, strFreqCMD, ErrMsg) _
                Then Throw New ApplicationException(ErrMsg)
            Dim strTXprofileCMD As String = ""
            ' The result is not checked. A TX profile that cannot be found leaves its command
            ' empty and the memory is still selected, and ErrMsg may still hold that profile
            ' message when the function returns True.
            SetTXprofile(MemoryInfo.TXprofile, strTXprofileCMD, ErrMsg)
            Dim strCTCSScmd As String = ""
            If Not SetCTCSS(MemoryInfo.CTCSS, strCTCSScmd, ErrMsg) _
                Then Throw New ApplicationException(ErrMsg)
            Dim strSQcmd As String = ""
            If Not SetSquelch(MemoryInfo.VFO, MemoryInfo.SQstatus, MemoryInfo.SQlevel, strSQcmd, ErrMsg) _
                Then Throw New ApplicationException(ErrMsg)
            Dim strFilterCMD As String = ""
            If Not SetRXFilter(MemoryInfo.VFO, MemoryInfo.Filter, strFilterCMD, ErrMsg) _
                Then Throw New ApplicationException(ErrMsg)
            ' All commands are built and checked before anything is sent, so a failure in mode,
            ' frequency, CTCSS, squelch or filter sends nothing to the radio. They then go out
            ' together as one write in this order. No reply is asked for, since only the first
            ' reply would be read.
            CATcommand(strModeCMD & strFreqCMD & strTXprofileCMD & strCTCSScmd & strSQcmd & strFilterCMD)
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    Friend Function StringToPoint(ByVal strPoint As String) As Point
        'This function takes a string in the form "X,Y" and returns
        '  the Point whose X & Y values are specified.
        Dim s As String = ""
        ' Keeps only digits and commas, so the "{X=120,Y=45}" form written by Point.ToString
        ' reduces to "120,45". Text without a comma leaves one field, and strPt(1) then raises an
        ' exception that this function does not catch.
        For i = 1 To strPoint.Length
            If IsNumeric(Mid(strPoint, i, 1)) Or Mid(strPoint, i, 1) = "," Then
                s &= Mid(strPoint, i, 1)
            End If
        Next
        Dim strPt() As String = Split(s, ",")
        Return New Point(Val(strPt(0)), Val(strPt(1)))
    End Function

    Friend Function StringToRectangle(ByVal strRect As String) As Rectangle
        'This function takes a string in the form "X,Y,W,H" and returns the
        '  rectangle X,Y,W,H values specified.
        Dim s As String = ""
        ' Rectangle.ToString's "{X=0,Y=0,Width=720,Height=170}" reduces to "0,0,720,170". Fewer
        ' than four numbers raises an exception that is not caught here.
        For i = 1 To strRect.Length
            If IsNumeric(Mid(strRect, i, 1)) Or Mid(strRect, i, 1) = "," Then
                s &= Mid(strRect, i, 1)
            End If
        Next
        Dim strRct() As String = Split(s, ",")
        Return New Rectangle(Val(strRct(0)), Val(strRct(1)), Val(strRct(2)), Val(strRct(3)))
    End Function

    Friend Function ValidateFavorites(Optional ByRef ErrMsg As String = "") As Boolean
        'This function checks all memory references in the Favorites data table and
        '  eliminates any assignments that no longer exist in the Memory data table.
        '
        'It should be called when memories have been added/deleted/changed.
        '
        Try
            Dim drsFavs() As DataRow
            Dim drsMems() As DataRow = Nothing

            'Get the Favorites data table
            drsFavs = dsMemory.Tables("Favorites").Select

            'Check if Favorites table is empty or does not exist
            If drsFavs.Length = 0 Then Throw New ApplicationException("Favorites table not found or is empty!")

            'Go through each defined favorite and eliminate any memories which no longer exist
            Dim Memory As Integer
            For i As Integer = 0 To drsFavs.Length - 1
                'Get the memory index and check if it still exists in the memory dataset
                Memory = drsFavs(i).Item("Memory")
                If Memory = -1 Then
                    'Undefined memory entry
                    drsFavs(i).Item("Memory") = -1
                    drsFavs(i).Item("Label") = ""
                Else
                    'Defined memory entry
                    drsMems = dsMemory.Tables("Memory").Select("Index=" & Memory)
                    ' Memory -1 marks an empty button. Any other value whose Index no longer
                    ' exists in the Memory table is reset to -1 with a blank label.
                    If drsMems.Length = 0 Then
                        'Memory no longer exists so clean up this favorites button
                        drsFavs(i).Item("Memory") = -1
                        drsFavs(i).Item("Label") = ""
                    End If
                End If
            Next

            'Save the changes in the memory data set to disk and
            '   return the results of the function
            dsMemory.Tables("Favorites").AcceptChanges()
            ' The whole memory dataset is written to MemoryDatabase, not only the Favorites table.
            If Not SaveXMLdata(MemoryDatabase, dsMemory, ErrMsg) Then Throw New ApplicationException(ErrMsg)
            Return True
        Catch Ex As Exception
            ErrMsg = Ex.Message
            Return False
        End Try
    End Function

    Friend Function VersionValue(ByRef strVersion As String) As Double
        'This function converts a version number which is in the form v7.8.9 into a unique numerical value.
        '
        'Examples:  v7             7
        '           v7.8           7.08
        '           v7.8.9         7.0809
        '           v7.8.9.3       7.080903
        '
        '           v8.19          8.19
        '           v8.19.21       8.1921
        '           v8.19.21.13    8.19211300
        '
        'This function is case sensitive - the strVersion value "v7" will produce a value of 7,
        '  while "V7" (capital V) would generate a value of 0.  Lower case "v" must be used.

        'Remove the "v" from the version number
        Dim strSave As String = Replace(strVersion, "v", "")

        'Parse version number into individual values separated by "."
        Dim strV() As String = Split(strSave, ".")

        'Calculate and return a unique numerical value for the version number
        Dim dblValue As Double = 0
        For i As Integer = 0 To strV.Length - 1
            ' Each part is scaled down by a further factor of 100, so comparisons stay ordered
            ' only while every part after the first is below 100. For example, v2.1.5 gives 2 +
            ' 0.01 + 0.0005 = 2.0105, and v2.1.6 gives 2.0106.
            dblValue += Val(strV(i)) / 100 ^ i
        Next
        Return dblValue
    End Function

    Friend Sub ParseCommandLineArguments(ByRef strModel As String, ByRef strSerNr As String, ByRef strID As String)
        'This function accepts the command line arguments passed to SDRMemory
        '  by the version of PowerSDR which was launched by PowerSDR.exe.
        '
        'The arguments specify the model of radio with which PowerSDR is compatible
        '  and also the serial number of the radio.
        '
        'If not invoked correctly (i.e., no command line arguments are passed)
        '  the string variables strModel, strSerNr and strID will be returned as
        '  empty strings, and the application will terminate.
        '
        strModel = ""
        strSerNr = ""
        strID = ""
        For Each c As String In My.Application.CommandLineArgs
            If IsValidModel(c) Then
                strModel = c
            ElseIf IsValidSerNr(c) Then
                strSerNr = c
            End If
            ' Arguments may come in any order. Once both a model and a serial have been seen, the
            ' ID is rebuilt after each argument, so the last valid model and serial win.
            ' Unrecognised arguments are ignored.
            If strModel.Length > 0 And strSerNr.Length > 0 Then
                strID = GetRadioID(strModel, strSerNr)
            End If
        Next
    End Sub


#Region " Global Structures & Enumerations "


    Friend Enum enumScanType As Byte    'types of scans
        ScanOff = 0
        MemoryScan = 1
        FrequencyScan = 2
    End Enum


    Friend Structure strucCOMport          'COM port info
        Friend PortNr As String
        Friend Baud As String
        Friend Parity As String
        Friend DataBits As String
        Friend StopBits As String
    End Structure

    Friend Structure strucMemory          'elements of a typical memory
        Friend Index As Integer             'index, from 0 to 999
        Friend Category As String           'category name
        Friend Description As String        'memory description label
        Friend RXfreq As Double             'RX frequency (in MHz)
        Friend VFO As String                'A or B
        Friend Mode As String               'LSB, USB, DIGL, DIGU, AM, SAM, FM, CW, DSB, IQ, SPEC, DRM
        ''' <summary>
        ''' 255 leaves the radio's filter unchanged (see SetRXFilter).
        ''' </summary>
        Friend Filter As Byte               'filter setting (RX filter, not notch filter)
        Friend SQstatus As Boolean          'squelch on = "1", off = "0"
        Friend SQlevel As Integer           'squelch level
        Friend TXprofile As String          'transmitter profile
        ''' <summary>
        ''' NaN means no offset command is sent (see SetFrequency).
        ''' </summary>
        Friend Offset As Double             'transmit offset (in MHz)
        Friend CTCSS As String              'CTCSS frequency
        Friend Deviation As String          'Deviation (only for FM mode)
        Friend ScanLockout As Boolean       'ScanLockout status
    End Structure

    Friend Structure strucCTCSS           'CTCSS tones and command
        Friend Tone As String
        Friend Command As String
    End Structure

    Friend Structure strucDeviation       'list of deviation CAT commands
        Friend Deviation As String
        Friend Command As String
    End Structure

    Friend Structure strucMode            'list of available modes
        Friend Mode As String
        Friend Code As Byte
        Friend RX1_Command As String
        Friend RX2_Command As String
    End Structure

    Friend Structure strucOffset          'list of transceive frequency offsets
        Friend Offset As String
        Friend MHz As Double
    End Structure

    Friend Structure strucRadio           'F1.5K, F3K and F5K radios for which saved databases exist
        Friend ModelNr As String
        Friend SerialNr As String
    End Structure


#End Region


End Module
