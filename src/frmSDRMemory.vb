' Main window of the memory manager: it starts up, connects to a radio over a serial CAT port,
' shows that radio's stored memories in a grid filtered by category, and turns scanning and the
' favorites window on and off. Load runs first: it waits for the SDR control program, loads the
' setup XML, picks a radio and calls ConnectToRadio, then starts a 100 ms timer. ConnectToRadio
' loads the per-radio memory XML into dsMemory and bsMemory and opens comCAT; the category strip
' and the grid are then rebuilt from that data. The timer keeps the radio status box, the
' favorites window and the scan windows in step with shared flags that other windows also change.
' ScanType holds the requested scan mode, and DisplayedScanType records what the timer has last
' applied.
Option Explicit On

Public Class frmSDRMemory

#Region "Variables"

    ''' <summary>
    ''' Back colours for category buttons; SelectedCategory gives clrSelected to exactly one button
    ''' and clrNotSelected to the rest.
    ''' </summary>
    Private clrNotSelected As Color = Color.WhiteSmoke
    Private clrSelected As Color = Color.LightBlue

    ''' <summary>
    ''' Scan mode the timer has last passed to DisplayScanType; it differs from ScanType until the
    ''' next tick, and Activated uses it to choose which scan window to restore.
    ''' </summary>
    Private DisplayedScanType As enumScanType = enumScanType.ScanOff

    ''' <summary>
    ''' One button per CategoryList entry, same index; element 0 is always the "ALL" button. Each
    ''' button's name ends in its index, which btnCategory_Click reads back.
    ''' </summary>
    Private tsbtnCategory() As ToolStripButton
    ''' <summary>
    ''' Read-only status box at the left of the category strip, rebuilt by every
    ''' SetupCategoryToolStrip call and updated by the timer.
    ''' </summary>
    Private tstxtRadio As ToolStripTextBox

    ''' <summary>
    ''' Backing store for ScanType.
    ''' </summary>
    Private propScanType As enumScanType = enumScanType.ScanOff

#End Region


    ''' <summary>
    ''' Each time the main window is activated it takes the saved bounds and, depending on the
    ''' options, brings the favorites window or the active scan window back to the normal state.
    ''' </summary>
    Private Sub frmSDRMemory_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        'Position Window
        Me.Bounds = MainWindowBounds

        'Minimize Favorites Window
        If (MinimizeFavoritesWindow AndAlso DisplayFavorites) Then
            frmFavorites.WindowState = FormWindowState.Normal
        End If

        'Minimize Scan Window
        If (MinimizeScanWindow) Then
            ' DisplayedScanType is used rather than ScanType, so only a window the timer has
            ' already shown gets restored.
            Select Case DisplayedScanType
                Case enumScanType.ScanOff
                    'Do Nothing
                Case enumScanType.FrequencyScan
                    frmFrequencyScan.WindowState = FormWindowState.Normal
                Case enumScanType.MemoryScan
                    frmMemoryScan.WindowState = FormWindowState.Normal
                Case Else
                    'Do Nothing
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Close path: the window is set back to Normal first, so minimized or maximized bounds are
    ''' never written to MainWindowBounds. Then the setup data is saved and the program exits.
    ''' </summary>
    Private Sub frmSDRMemory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Set Main Window To Normal
        Me.WindowState = FormWindowState.Normal

        'Save Main Position
        MainWindowBounds = Me.Bounds

        'Save User Data
        Dim ErrMsg As String = ""
        ' A failed save is reported but does not stop the close.
        If Not (SaveXMLdata(SetupDataFile, dsSetup, ErrMsg)) Then
            MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
        End If

        'Exit Program
        If Not (ExitInProgress) Then
            ' When ExitInProgress is already set, this close is taken as part of an exit already
            ' under way, and ExitProgram is not entered again.
            ExitProgram(True)
        End If

    End Sub

    ''' <summary>
    ''' Startup order matters. The setup file must load before SetupCategoryToolStrip and
    ''' LoadPSDRData run, and the radio must be connected before memories are displayed and the
    ''' timer starts. SetupCategoryToolStrip is called here before any memory data exists; its
    ''' result is ignored, but it still builds tstxtRadio, which the timer needs. Any exception
    ''' thrown in this block ends in a fatal message and ExitProgram(False).
    ''' </summary>
    Private Sub frmSDRMemory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Set Variables
            Dim ErrMsg As String = ""       'Passed to functions - on error get message by checking ErrMsg (example:  If Function(ErrMsg) = False Then)

            'Initialize Program Info
            InitializeProgramInfo(3)

            'Display Donation Screen
            DisplayDonationScreen(True, True)

            'Wait For PowerSDR To Start
            While Not (PowerSDRisRunning())
                ' Polls once a second until the SDR control program is found; Cancel ends the
                ' process at once with End, so no save or cleanup runs.
                If MsgBox("PowerSDR is not running!" & vbCrLf & vbCrLf & "Start PowerSDR & let it load completely.  Then press ""Ok""." & vbCrLf & "Press ""Cancel"" to close SDRMemory.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "PowerSDR Not Running!") = MsgBoxResult.Cancel Then
                    End
                End If
                TimeDelay(1, True)        'Delay for 1 second
            End While

            'Display Splash Screen
            frmSplash.Display(MyName, "Version " & MyVersion, MyDescription, MyCopyright, 3, False, True)

            '-----------------------------------------------
            '----- Load Program Setup & PowerSDR Data ------
            '-----------------------------------------------

            'Set Filenames
            SetupDataFile = MyDataPath & MyName & "_Setup.xml"

            'Create Data Directory If It Doesn't Exit
            If (Not (My.Computer.FileSystem.DirectoryExists(MyDataPath))) Then
                My.Computer.FileSystem.CreateDirectory(MyDataPath)
            End If

            'Create Setup Data File If It Doesn't Exist
            If (Not (My.Computer.FileSystem.FileExists(SetupDataFile))) Then
                ' A missing setup file is created before loading, so LoadXMLdata always has a file
                ' to read on first run.
                If Not (CreateSetupDataFile(SetupDataFile, ErrMsg)) Then
                    Throw New ApplicationException("Error creating program setup data file." & vbCrLf & vbCrLf & ErrMsg)
                End If
            End If

            'Load Setup Data
            If Not (LoadXMLdata(SetupDataFile, dsSetup, Nothing, ErrMsg)) Then
                Throw New ApplicationException("Error loading program setup data." & vbCrLf & vbCrLf & ErrMsg)
            End If

            'Setup Category ToolStrip
            SetupCategoryToolStrip()

            'Get Data From PowerSDR Database
            If Not (LoadPSDRData(ErrMsg)) Then
                Throw New ApplicationException("Error loading PowerSDR setup data." & vbCrLf & vbCrLf & ErrMsg)
            End If

            'Set Scan Defaults
            If (MemoryScanDelay = 0) Then
                MemoryScanDelay = 0.5
            End If
            If (MemoryScanSpeed = 0) Then
                MemoryScanSpeed = 0.5
            End If

            '-----------------------------------------------
            '-------- Get List Of Available Radios ---------
            '-----------------------------------------------

            'Get Radio List
            If Not (GetRadioList(ErrMsg)) Then
                Throw New ApplicationException("Error getting list of installed radios." & vbCrLf & vbCrLf & ErrMsg)
            End If

            'Get Radio ID From Command Line
            'NOTE:  If multiple radios are defined in PowerSDR and no radio is specified in the command line then the SELECT A RADIO window is displayed.
            ParseCommandLineArguments(RadioModel, RadioSerialNumber, RadioID)

            '-----------------------------------------------
            '--------- Display Select Radio Window ---------
            '-----------------------------------------------

            'Connect to Radio & Display/Set Screen
            frmSplash.TopMost = False
            ' Loops until a radio ID is chosen and ConnectToRadio succeeds. A command-line ID is
            ' used as given. With no ID, zero radios is an error, exactly one is picked
            ' automatically, and two or more open the selection dialog.
            Dim goodRadioID As Boolean = False
            While Not (goodRadioID)

                'Close Connection To Radio
                If (comCAT.IsOpen()) Then
                    ' Each pass starts with the port closed, so ConnectToRadio always opens it
                    ' fresh with the current settings.
                    comCAT.Close()
                End If

                'Display Select Radio Form
                If (RadioID.Length > 0) Then
                    ' Once RadioID is set (also after a failed connect), later passes skip
                    ' selection and retry the same radio with whatever settings dlgSetup saved.
                    goodRadioID = True
                Else
                    Select Case RadioList.Length
                        Case 0
                            ErrMsg = "No radios defined in PowerSDR."
                            goodRadioID = False
                        Case 1
                            RadioModel = RadioList(0).ModelNr
                            RadioSerialNumber = RadioList(0).SerialNr
                            RadioID = GetRadioID(RadioModel, RadioSerialNumber)
                            goodRadioID = True
                        Case Else
                            frmSelectRadio.ShowDialog()
                            If (RadioID.Length = 0) Then
                                ErrMsg = "Invalid radio ID."
                                goodRadioID = False
                            Else
                                goodRadioID = True
                            End If
                    End Select
                End If

                'Connect To Radio
                If (goodRadioID) Then
                    ' ErrMsg is wrapped in the port message in either case; it is only shown when
                    ' goodRadioID is False.
                    goodRadioID = ConnectToRadio(RadioID, ErrMsg)
                    ErrMsg = "There was an error communicating with the radio via " & comCAT.PortName() & "." & vbCrLf & "Make certain that your radio is powered on and " & vbCrLf & "that PowerSDR is running." & vbCrLf & vbCrLf & "ERROR:  " & ErrMsg
                End If

                'Display Setup Window
                If Not (goodRadioID) Then
                    ' Cancel exits; any other answer opens the setup dialog, and the loop tries
                    ' again.
                    If MsgBox(ErrMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "RADIO COMMUNICATION ERROR!") = MsgBoxResult.Cancel Then
                        ExitProgram(False)
                    End If
                    dlgSetup.ShowDialog()
                End If

            End While

            ' The splash is lowered during the loop, so the dialogs raised in it can sit above it,
            ' and raised again afterwards.
            frmSplash.TopMost = True

            'Set Bounds
            Me.Bounds = MainWindowBounds
            Me.TopMost = MainWindowAlwaysOnTop

            'Display Memories
            Me.OnResize(e)
            ' Raising Resize applies the fixed width and grid height rules to the restored bounds
            ' before the grid is filled.
            DisplayActiveCategory()
            DisplayMemories()

            'Start Timers
            tmrMain.Interval = 100
            ' 100 ms interval: tmrMain_Tick runs about ten times a second.
            tmrMain.Enabled = True

            'Close Splash Form
            frmSplash.Close()

            'Display Favorites
            ScanType = enumScanType.ScanOff
            ' The favorites button colour set here acts as state: the timer compares LightGreen or
            ' Pink with DisplayFavorites to decide whether to open or close the window.
            If (DisplayFavorites) Then
                tsbtnFavorites.BackColor = Color.LightGreen
                tsbtnFavorites.Image = My.Resources.F_green
                frmFavorites.Show()
            Else
                tsbtnFavorites.BackColor = Color.Pink
                tsbtnFavorites.Image = My.Resources.F_red
                frmFavorites.Close()
            End If

            'Minimize Window On Startup
            If (MinimizeOnStartup) Then
                Me.WindowState = FormWindowState.Minimized
            End If

        Catch ex As Exception
            ' Any startup failure, including a thrown ApplicationException, lands here and ends
            ' the program.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "FATAL STARTUP ERROR!")
            ExitProgram(False)
        End Try

    End Sub

    ''' <summary>
    ''' Bounds are stored only after dsSetup has loaded, so moves during startup are not recorded.
    ''' </summary>
    Private Sub frmSDRMemory_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If Not (IsNothing(dsSetup)) Then
            MainWindowBounds = Me.Bounds
        End If
    End Sub

    ''' <summary>
    ''' Only acts on a visible window in the normal state, so minimized or maximized sizes are never
    ''' saved. Width is forced to 720 and height to at least 170.
    ''' </summary>
    Private Sub frmSDRMemory_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If (Me.Visible) And (Me.WindowState = FormWindowState.Normal) Then

            'Set Fixed Width
            Me.Width = 720


            'Adjust Displayed Items
            If (Me.Height < 170) Then Me.Height = 170
            ' The grid takes the height left after 120 pixels for the strips and borders; a
            ' 400-pixel window gives a 280-pixel grid, and the 170 minimum leaves 50.
            gridMemories.Height = Me.Height - 120

            'Save Window Size
            If Not (IsNothing(dsSetup)) Then
                MainWindowBounds = Me.Bounds
            End If

        End If

    End Sub

    ''' <summary>
    ''' Attached at run time to the status text box's Click by SetupCategoryToolStrip. After the
    ''' dialog it always reconnects, to the new radio or, on Cancel, to the previous one.
    ''' </summary>
    Private Sub SelectRadio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ErrMsg As String

        'Select Radio Info
        Dim TempID As String = RadioID              'Temp.
        frmSelectRadio.ShowDialog()

        'Cancel - Restore Settings
        If (frmSelectRadio.DialogResult = Windows.Forms.DialogResult.Cancel) Then
            ' The dialog may have changed RadioID before it was cancelled, so the saved value is
            ' put back before reconnecting.
            RadioID = TempID
        End If

        'Connect to Radio & Display/Set Screen
        ErrMsg = ""

        ' On failure, Cancel exits the program; any other answer opens setup, but no second
        ' connect is tried here.
        If Not (ConnectToRadio(RadioID, ErrMsg)) Then
            If MsgBox("There was an error communicating with the radio via " & comCAT.PortName() & "." & vbCrLf & "Make certain that your radio is powered on and " & vbCrLf & "that PowerSDR is running." & vbCrLf & vbCrLf & "ERROR:  " & ErrMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "RADIO COMMUNICATION ERROR!") = MsgBoxResult.Cancel Then
                ExitProgram(False)
            End If
            dlgSetup.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Bounds and setup data are saved on every grid click. A left click tunes the radio to the
    ''' clicked memory; a right click opens the editor for that row, or for a new memory when the
    ''' header is clicked.
    ''' </summary>
    Private Sub gridMemories_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridMemories.CellMouseClick

        'Set Variables
        Dim ErrMsg As String = ""

        'Save Window Size
        MainWindowBounds = Me.Bounds

        'Save User Data
        Call SaveXMLdata(SetupDataFile, dsSetup, ErrMsg)

        'Handle Command
        Select Case e.Button

            Case MouseButtons.Left

                Try

                    'Select Memory Record
                    Dim memoryRow As DataRow
                    Dim memoryInfo As strucMemory = Nothing
                    ' A header click gives RowIndex -1; the lookup then throws and the empty catch
                    ' ignores the click, as it does with any failure in GetMemoryInfo or
                    ' SelectMemory.
                    memoryRow = bsMemory.Item(e.RowIndex).Row
                    If Not (GetMemoryInfo(memoryRow, memoryInfo, ErrMsg)) Then
                        Throw New ApplicationException(ErrMsg)
                    End If

                    SelectMemory(memoryInfo)

                    'Minimize On Select
                    If (MinimizeOnSelect) Then
                        Me.WindowState = FormWindowState.Minimized
                    End If

                Catch ex As Exception
                    'Do Nothing
                End Try

            ' Handled on the right button only; other buttons fall through the Select and do
            ' nothing beyond the save above.
            Case MouseButtons.Right

                'Select Which Form To Display
                If (e.RowIndex < 0) Then
                    ' EditRec -1 means add; otherwise it carries the row's "Index" column value,
                    ' not the grid row number, so sorting and filtering do not change which record
                    ' is edited.
                    frmEditMemory.EditRec = -1                  'Add A Memory
                Else
                    Dim dv As DataRowView = CType(bsMemory.Item(e.RowIndex), DataRowView)
                    frmEditMemory.EditRec = CInt(dv.Item("Index"))       'Edit A Memory
                End If

                'Call Form
                ' Mono's grid reads the clicked cell again after this event, so the form is shown
                ' once the click is done: a delete there may remove that row.
                BeginInvoke(New MethodInvoker(Sub()
                                                  frmEditMemory.ShowDialog()
                                                  ' The strip is rebuilt after the editor closes, so a
                                                  ' category added or removed there shows up as a
                                                  ' button.
                                                  SetupCategoryToolStrip()
                                              End Sub))

        End Select

    End Sub

    Private Sub gridMemories_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMemories.CellMouseEnter
        ' The range check drops header cells (index -1). The tooltip is rebuilt on each entry, so
        ' edits show at once.
        If e.ColumnIndex >= 0 And e.ColumnIndex < gridMemories.ColumnCount And e.RowIndex >= 0 And e.RowIndex < gridMemories.RowCount Then
            gridMemories.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = GetToolTipText(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Runs every 100 ms. It updates the radio status box and opens or closes the favorites window
    ''' to match DisplayFavorites. It applies any change to ScanType and exits when the SDR control
    ''' program closes, if CloseWithPowerSDR is set.
    ''' </summary>
    Private Sub tmrMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMain.Tick

        'Check Radio Connection
        If (RadioID = "") Then
            tstxtRadio.Text = "Select Radio"
            tstxtRadio.BackColor = Color.LightYellow
        Else
            tstxtRadio.Text = RadioName(RadioID)
            ' Yellow means no radio chosen, green means the CAT port is open, and pink means a
            ' radio is chosen but the port is closed.
            If (comCAT.IsOpen) Then
                tstxtRadio.BackColor = Color.LightGreen
            Else
                tstxtRadio.BackColor = Color.Pink
            End If
        End If

        'Make Certain Favorite Window Is Closed
        If (tsbtnFavorites.BackColor = Color.LightGreen) And Not (DisplayFavorites) Then
            ' The two checks use the button colour as the record of what is shown, so a
            ' DisplayFavorites change made in another window is applied within one tick.
            tsbtnFavorites.BackColor = Color.Pink
            tsbtnFavorites.Image = My.Resources.F_red
            frmFavorites.Close()
        End If

        'Make Certain Favorite Window Is Open
        If (tsbtnFavorites.BackColor = Color.Pink) And (DisplayFavorites) Then
            tsbtnFavorites.BackColor = Color.LightGreen
            tsbtnFavorites.Image = My.Resources.F_green
            frmFavorites.Show()
        End If

        'Check ScanType
        If Not (ScanType = DisplayedScanType) Then
            ' ScanType setters change the buttons at once, but only this call updates
            ' DisplayedScanType; this catches up after any change to ScanType, including one made
            ' elsewhere.
            DisplayScanType(ScanType)
        End If

        'Close With PowerSDR
        If CloseWithPowerSDR And Not (PowerSDRisRunning()) Then
            ' ExitProgram(True) here, as on window close.
            ExitProgram(True)
        End If

    End Sub

    Private Sub tsbtnAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnAbout.Click
        frmAboutWithDonations.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same as a right-click on the grid header: EditRec -1 opens the editor in add mode, then the
    ''' category strip is rebuilt.
    ''' </summary>
    Private Sub tsbtnAddMemory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnAddMemory.Click
        frmEditMemory.EditRec = -1
        frmEditMemory.ShowDialog()
        SetupCategoryToolStrip()
    End Sub

    Private Sub btnCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The button index comes from its name. For "tsbtn3", Replace leaves "3", Val gives 3, and
        ' category 3 becomes active and highlighted before the grid is refiltered.
        SelectedCategory = CInt(Val(Replace(CStr(sender.Name), "tsbtn", "")))
        DisplayMemories()
    End Sub

    Private Sub tsbtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnExit.Click
        ExitProgram(False)
    End Sub

    ''' <summary>
    ''' Flips the shared flag and applies it at once; the colours set here are what the timer later
    ''' compares.
    ''' </summary>
    Private Sub tsbtnFavorites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnFavorites.Click
        DisplayFavorites = Not (DisplayFavorites)
        If (DisplayFavorites) Then
            tsbtnFavorites.BackColor = Color.LightGreen
            tsbtnFavorites.Image = My.Resources.F_green
            frmFavorites.Show()
        Else
            tsbtnFavorites.BackColor = Color.Pink
            tsbtnFavorites.Image = My.Resources.F_red
            frmFavorites.Close()
        End If
    End Sub

    ''' <summary>
    ''' Pressing the button while a frequency scan runs turns scanning off; otherwise it switches to
    ''' a frequency scan, and the setter closes a running memory scan.
    ''' </summary>
    Private Sub tsbtnFrequencyScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnFrequencyScan.Click

        If (ScanType = enumScanType.FrequencyScan) Then
            ScanType = enumScanType.ScanOff
            frmFrequencyScan.Close()
        Else
            ScanType = enumScanType.FrequencyScan
        End If

    End Sub

    Private Sub tsbtnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnHelp.Click
        frmHelp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same toggle for memory scan; the setter closes any frequency scan window.
    ''' </summary>
    Private Sub tsbtnMemoryScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnMemoryScan.Click

        If (ScanType = enumScanType.MemoryScan) Then
            ScanType = enumScanType.ScanOff
            frmMemoryScan.Close()
        Else
            ScanType = enumScanType.MemoryScan
        End If

    End Sub

    ''' <summary>
    ''' Goes through every open form by its Name: the main form is always minimized, the scan and
    ''' favorites windows per their options, and all others are left alone.
    ''' </summary>
    Private Sub tsbtnMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnMinimize.Click

        Dim blnMinimize As Boolean

        For Each frm As Form In Application.OpenForms
            Select Case frm.Name
                Case "frmFrequencyScan" : blnMinimize = MinimizeScanWindow
                Case "frmMemoryScan" : blnMinimize = MinimizeScanWindow
                Case "frmFavorites" : blnMinimize = MinimizeFavoritesWindow
                Case "frmSDRMemory" : blnMinimize = True
                Case Else : blnMinimize = False
            End Select
            If (blnMinimize) Then
                frm.WindowState = FormWindowState.Minimized
            End If
        Next

    End Sub

    ''' <summary>
    ''' Setup may change the port or radio, so the program reconnects afterwards; a failure is
    ''' reported but not retried.
    ''' </summary>
    Private Sub tsbtnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnSetup.Click

        'Select Radio Info
        dlgSetup.ShowDialog()

        'Connect to Radio & Display/Set Screen
        Dim ErrMsg As String = ""
        If Not (ConnectToRadio(RadioID, ErrMsg)) Then
            MsgBox("Error connecting to radio via " & comCAT.PortName() & "." & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Exclamation, "COMMUNICATION ERROR!")
        End If

        'Display/Close Favorites Window
        If (DisplayFavorites) Then
            ' FormatDisplay is called even when the window is already open, so changed setup
            ' values take effect. Only the image is set here; the timer brings the button colour
            ' into line.
            frmFavorites.Show()
            frmFavorites.FormatDisplay()
            tsbtnFavorites.Image = My.Resources.F_green
        Else
            frmFavorites.Close()
            tsbtnFavorites.Image = My.Resources.F_red
        End If

    End Sub


#Region "Subroutines & Functions"

    ''' <summary>
    ''' Setting this updates both scan buttons and opens or closes the scan windows at once. Only
    ''' one of memory scan and frequency scan can be shown, because each case closes the other
    ''' window.
    ''' </summary>
    Friend Property ScanType() As enumScanType
        Get
            Return propScanType
        End Get
        Set(ByVal value As enumScanType)

            'Save Value
            propScanType = value

            'Display/Stop Memory Scan
            Select Case value
                Case enumScanType.ScanOff
                    'Change Memory Scan Button
                    tsbtnMemoryScan.Image = My.Resources.repeat_red
                    tsbtnMemoryScan.BackColor = Color.Pink

                    'Close Scan Window
                    frmMemoryScan.Close()

                    'Change Frequency Scan Button
                    tsbtnFrequencyScan.Image = My.Resources.repeat_red
                    tsbtnFrequencyScan.BackColor = Color.Pink

                    'Close Scan Window
                    frmFrequencyScan.Close()

                Case enumScanType.MemoryScan
                    'Change Memory Scan Button
                    tsbtnMemoryScan.Image = My.Resources.repeat_green
                    tsbtnMemoryScan.BackColor = Color.LightGreen

                    'Display Scan Window
                    frmMemoryScan.Show()

                    'Change Frequency Scan Button
                    tsbtnFrequencyScan.Image = My.Resources.repeat_red
                    tsbtnFrequencyScan.BackColor = Color.Pink

                    'Close Scan Window
                    frmFrequencyScan.Close()

                Case enumScanType.FrequencyScan
                    'Change Memory Scan Button
                    tsbtnMemoryScan.Image = My.Resources.repeat_red
                    tsbtnMemoryScan.BackColor = Color.Pink

                    'Close Scan Window
                    frmMemoryScan.Close()

                    'Change Frequency Scan Button
                    tsbtnFrequencyScan.Image = My.Resources.repeat_green
                    tsbtnFrequencyScan.BackColor = Color.LightGreen

                    'Display Scan Window
                    frmFrequencyScan.Show()

            End Select

        End Set
    End Property

#Region "Public Functions"

    ''' <summary>
    ''' Builds the memory file name as MyDataPath &amp; "SDRMemory_" &amp; RadioID &amp; ".xml", so
    ''' each radio has its own file; for RadioID "7" that is SDRMemory_7.xml. It loads that file
    ''' into a new dsMemory and bsMemory, then opens comCAT from the file's COMport row. After that
    ''' come the radio info, the category strip, the grid, the TX profile list and the form title.
    ''' Any failure is caught and returned as False with ErrMsg set. The RadioID parameter hides the
    ''' field of the same name.
    ''' </summary>
    Private Function ConnectToRadio(ByVal RadioID As String, Optional ByRef ErrMsg As String = "") As Boolean

        Try

            '----- Get & Load Database -----

            'Set Database Filename
            MemoryDatabase = MyDataPath & "SDRMemory_" & RadioID & ".xml"

            'Create Memory Data File If It Doesn't Exist
            If (Not (My.Computer.FileSystem.FileExists(MemoryDatabase))) Then
                If Not (CreateMemoryDataFile(MemoryDatabase, ErrMsg)) Then
                    Throw New ApplicationException("Error creating memory data file." & vbCrLf & vbCrLf & ErrMsg)
                End If
            End If

            'Load Memory Data
            dsMemory = New dsSDRMemory
            ' XmlReadMode.Auto loads whatever tables the file holds into the typed dataset.
            dsMemory.ReadXml(MemoryDatabase, XmlReadMode.Auto)

            'Make Certain Favorites Table is Complete; Add Missing Records 0-99
            bsMemory = New BindingSource(dsMemory, "Memory")
            ' The Favorites table must hold exactly 100 rows. Any other count, even 99 or 101,
            ' clears all of them, including labels and links already saved, and writes buttons
            ' 0–99 as empty.
            If Not (dsMemory.Tables("Favorites").Rows.Count = 100) Then
                dsMemory.Tables("Favorites").Clear()
                For i As Integer = 0 To 99
                    Dim dsRow As DataRow = dsMemory.Tables("Favorites").NewRow
                    dsRow("Button") = i
                    ' Memory -1 marks a favorite button with no memory assigned.
                    dsRow("Memory") = -1
                    dsRow("Label") = ""
                    dsMemory.Tables("Favorites").Rows.Add(dsRow)
                Next
                ' AcceptChanges clears the new rows' Added state before the file is saved.
                dsMemory.AcceptChanges()
                If Not (SaveMemoryData(MemoryDatabase, dsMemory, ErrMsg)) Then
                    Throw New ApplicationException("Error saving memory data file." & vbCrLf & vbCrLf & ErrMsg)
                End If
            End If


            '----- Select Serial Port -----

            'Get Info from Database
            Dim selectedRows As DataRow() = dsMemory.Tables("COMport").Select()

            'Check Database Info
            If Not (selectedRows(0).Item("PortName") Like "COM*") Then
                ' Only the first COMport row is used. A port name not starting with "COM" opens
                ' setup, and Cancel there exits. An empty COMport table makes selectedRows(0)
                ' throw, and the catch returns False.
                dlgSetup.ShowDialog()
                If (dlgSetup.DialogResult = DialogResult.Cancel) Then
                    ExitProgram(False)
                End If
            End If


            '----- Open Serial Port To Radio -----

            comCAT.Close()
            ' The row is read again each pass, so settings saved by dlgSetup are used on the next
            ' open attempt.
            While Not (comCAT.IsOpen)

                'Get Info from Database and Open Serial Port
                selectedRows = dsMemory.Tables("COMport").Select()
                Dim strPortName As String = CStr(selectedRows(0).Item("PortName"))
                Dim strBaudRate As String = CStr(selectedRows(0).Item("BaudRate"))
                Dim strParity As String = CStr(selectedRows(0).Item("Parity"))
                Dim strDataBits As String = CStr(selectedRows(0).Item("DataBits"))
                Dim strStopBits As String = CStr(selectedRows(0).Item("StopBits"))

                'Open Port
                If Not (OpenCOMport(strPortName, strBaudRate, strParity, strDataBits, strStopBits, ErrMsg)) Then
                    ' Answering No, or cancelling the setup dialog, ends the loop by throwing;
                    ' otherwise it retries with the new settings.
                    If MsgBox("Error opening serial port " & strPortName & "." & vbCrLf & vbCrLf & "ERROR:  " & ErrMsg & vbCrLf & vbCrLf & "Do you want to setup a different serial port?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "SERIAL PORT ERROR!") = MsgBoxResult.No Then
                        Throw New ApplicationException("Error opening serial port:  " & ErrMsg)
                    End If
                    dlgSetup.ShowDialog()
                    If (dlgSetup.DialogResult = DialogResult.Cancel) Then
                        Throw New ApplicationException("Error opening serial port:  " & ErrMsg)
                    End If
                End If

            End While


            '----- Set Radio Info -----

            If Not (GetRadioInfo(ErrMsg)) Then
                Throw New ApplicationException("Error getting radio information:  " & ErrMsg)
            End If


            '----- Set Category List -----

            'Get List Of Categories
            If Not (GetCategoryList(dsMemory, CategoryList, ErrMsg)) Then
                ' CategoryList is filled here from the new dsMemory, which SetupCategoryToolStrip
                ' reads again on the next line.
                Throw New ApplicationException("Error getting list of categories from memory data file." & vbCrLf & vbCrLf & ErrMsg)
            End If

            'Setup Category ToolStrip
            Call SetupCategoryToolStrip()

            'Show The Memories Just Loaded
            DisplayMemories()


            '----- Get TX Profile List from PowerSDR Database -----

            If Not (GetProfileList(PowerSDRdatabase, ErrMsg)) Then
                ' A failed profile read only warns; the connection still counts as good.
                MsgBox("Error reading list of TX Profiles from PowerSDR database!" & vbCrLf & vbCrLf & "ERROR:  " & ErrMsg & vbCrLf & vbCrLf & "The TX Profile will not be set when you select a memory channel.", MsgBoxStyle.Exclamation, "TX Profile Error!")
            End If


            '----- Set Form Title -----

            Me.Text = "FENVEVIK Memory Manager v" & MyVersion & " -- " & comCAT.PortName & " -- PowerSDR " & PowerSDRversion

            'Return Good Completion
            ConnectToRadio = True

        Catch ex As Exception
            ErrMsg = ex.Message
            ' The port name is still shown so the user can see which port failed.
            Me.Text = "FENVEVIK Memory Manager v" & MyVersion & " -- " & comCAT.PortName & " (not connected)"
            ConnectToRadio = False
        End Try

    End Function

    ''' <summary>
    ''' Builds a multi-line tooltip for one row of bsMemory's filtered, sorted list, which is the
    ''' order the grid shows. Each line appears only when its column is not DBNull, and any
    ''' exception gives an empty tooltip.
    ''' </summary>
    Private Function GetToolTipText(ByVal RowNR As Integer) As String

        'Set Local Variables
        Dim retVal As String = ""

        Try

            'Build Tooltip Info
            With CType(bsMemory.List(RowNR), DataRowView)

                'Category Info
                If Not (IsDBNull(.Item("Category"))) Then
                    retVal = retVal & "Category:  " & .Item("Category") & vbCrLf
                End If

                'Description Info
                If Not (IsDBNull(.Item("Description"))) Then
                    retVal = retVal & "Description:  " & .Item("Description") & vbCrLf
                End If

                'Frequency Info
                If Not (IsDBNull(.Item("RX_Frequency"))) Then
                    ' Six decimals: 7.1 becomes "7.100000 MHz". The line break comes from the VFO
                    ' part, which follows on the same line.
                    retVal &= "RX Frequency:  " & Format(.Item("RX_Frequency"), "0.000000") & " MHz"
                End If
                If Not (IsDBNull(.Item("VFO"))) Then
                    retVal = retVal & "  (VFO " & .Item("VFO") & ")" & vbCrLf
                End If

                'RX Filter Info
                Dim strMode As String = ""
                Dim bytModeNr As Byte
                If (IsDBNull(.Item("Mode"))) Then
                    ' &HFF marks "no mode", so the filter name is only looked up when a mode is
                    ' present and ModeNr gave a value below 255.
                    bytModeNr = &HFF
                Else
                    strMode = CStr(.Item("Mode"))
                    retVal &= "Mode:  " & strMode & vbCrLf
                    bytModeNr = ModeNr(strMode)
                End If
                If Not (IsDBNull(.Item("RX_Filter"))) Then
                    Dim bytFilter As Byte = CByte(.Item("RX_Filter"))
                    If (bytModeNr < &HFF) And (bytFilter < &HFF) Then
                        Dim strFilterNames() As String = Nothing
                        If (GetFilterNames(strMode, strFilterNames)) Then
                            ' The stored filter byte indexes the mode's name array; an index past
                            ' its end throws, and the whole tooltip becomes "".
                            retVal &= "RX Filter:  " & strFilterNames(bytFilter) & vbCrLf
                        End If
                    End If
                End If

                'Squelch Info
                If (Not (IsDBNull(.Item("Squelch_Status"))) And Not (IsDBNull(.Item("Squelch_Level")))) Then
                    ' Squelch is shown only when both status and level are present.
                    If CBool(.Item("Squelch_Status")) Then
                        retVal &= "Squelch:  On -- Level = " & CStr(.Item("Squelch_Level")) & vbCrLf
                    Else
                        retVal &= "Squelch:  Off" & vbCrLf
                    End If
                End If

                'TX Profile Info
                If Not (IsDBNull(.Item("TX_Profile"))) Then
                    retVal &= "TX Profile:  " & CStr(.Item("TX_Profile")) & vbCrLf
                End If

                'Offset Info
                If Not (IsDBNull(.Item("Offset"))) Then
                    ' Three decimals: an offset of 0.6 shows as "0.600 MHz".
                    retVal &= "Offset:  " & Format(.Item("Offset"), "0.000") & " MHz" & vbCrLf
                End If

                'CTCSS Info
                If Not (IsDBNull(.Item("CTCSS"))) Then
                    retVal = retVal & "CTCSS:  " & .Item("CTCSS") & vbCrLf
                End If

                'Deviation Info
                If Not (IsDBNull(.Item("Deviation"))) Then
                    retVal &= "Deviation:  " & CStr(.Item("Deviation")) & vbCrLf
                End If

            End With


        Catch ex As Exception
            ' Any failure, such as a row index with no list item, gives an empty tooltip rather
            ' than an error.
            Return ""
        End Try

        'Return Value
        Return retVal

    End Function

    ''' <summary>
    ''' Rebuilds the whole strip. The status text box comes first, then a separator, then the "ALL"
    ''' button at index 0, then one button for each further CategoryList entry. Returns False with
    ''' ErrMsg set if the category list cannot be read.
    ''' </summary>
    Private Function SetupCategoryToolStrip(Optional ByRef ErrMsg As String = "") As Boolean

        Try

            'Initialize ToolStrip
            ' Mono goes on painting a removed tool strip text box, so the old one is disposed.
            If tstxtRadio IsNot Nothing Then tstxtRadio.Dispose()
            ' The strip is emptied before rebuilding, so repeated calls after an edit or reconnect
            ' do not stack duplicate buttons.
            tsCategories.Items.Clear()

            'Build Radio TextBox
            tstxtRadio = New ToolStripTextBox
            tstxtRadio.Name = "tstxtRadio"
            tstxtRadio.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            tstxtRadio.Alignment = ToolStripItemAlignment.Left
            tstxtRadio.Size = New Size(164, 22)
            ' Mono sizes a tool strip text box to its text when the strip is laid out.
            tstxtRadio.TextBox.MinimumSize = tstxtRadio.Size
            tstxtRadio.TextBoxTextAlign = HorizontalAlignment.Center
            tstxtRadio.ReadOnly = True
            tstxtRadio.Text = ""
            tstxtRadio.ToolTipText = "Radio connection status."
            tsCategories.Items.Add(tstxtRadio)
            ' The text box's own Click: Mono raises no Click on the tool strip item that hosts it.
            AddHandler tstxtRadio.TextBox.Click, AddressOf SelectRadio_Click

            'Setup Separator
            tsCategories.Items.Add(New ToolStripSeparator)

            'Build Category List
            If Not (GetCategoryList(dsMemory, CategoryList, ErrMsg)) Then
                Throw New ApplicationException("Error getting list of categories from memory data file." & vbCrLf & vbCrLf & ErrMsg)
            End If

            'Add Display All Button
            ReDim tsbtnCategory(CategoryList.Length - 1)
            ' ReDim sizes the array to CategoryList.Length. With an empty list the array is empty,
            ' setting element 0 throws, and the function returns False.
            tsbtnCategory(0) = New ToolStripButton
            tsbtnCategory(0).Name = "tsbtn0"
            tsbtnCategory(0).DisplayStyle = ToolStripItemDisplayStyle.Text
            tsbtnCategory(0).Text = "ALL"
            tsbtnCategory(0).ToolTipText = "-- All Categories --"
            tsCategories.Items.Add(tsbtnCategory(0))
            AddHandler tsbtnCategory(0).Click, AddressOf btnCategory_Click

            'Add Category ToolStripButtons
            For i As Integer = 1 To CategoryList.Length - 1
                tsbtnCategory(i) = New ToolStripButton
                ' The name suffix equals the CategoryList index, which btnCategory_Click parses
                ' back into SelectedCategory.
                tsbtnCategory(i).Name = "tsbtn" & i
                tsbtnCategory(i).DisplayStyle = ToolStripItemDisplayStyle.Text
                ' Button text is cut to 10 characters to keep the strip narrow; the full name is
                ' in the tooltip.
                tsbtnCategory(i).Text = Strings.Left(CategoryList(i), 10)
                tsbtnCategory(i).ToolTipText = CategoryList(i)
                tsCategories.Items.Add(tsbtnCategory(i))
                AddHandler tsbtnCategory(i).Click, AddressOf btnCategory_Click
            Next

            'Display Selected Category
            DisplayActiveCategory()

            'Return True
            Return True

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try

    End Function

#End Region

#Region "Private Subroutines"

    ''' <summary>
    ''' Sets ActiveCategory from CategoryList and highlights the matching button. The value must be
    ''' a valid index into both arrays, which is why the strip is always rebuilt from the same
    ''' CategoryList.
    ''' </summary>
    Private WriteOnly Property SelectedCategory() As Integer
        Set(ByVal value As Integer)

            'Set Selected Category
            ActiveCategory = CategoryList(value)

            'Change Back Colors To Depending on Selected/Not Selected Category
            For i As Integer = 0 To tsbtnCategory.Length - 1
                If (value = i) Then
                    tsbtnCategory(i).BackColor = clrSelected
                Else
                    tsbtnCategory(i).BackColor = clrNotSelected
                End If
            Next

        End Set
    End Property

    ''' <summary>
    ''' Finds ActiveCategory in CategoryList and selects that button. If it is no longer present,
    ''' for example after its last memory was deleted, selection falls back to index 0 and
    ''' ActiveCategory becomes CategoryList(0).
    ''' </summary>
    Private Sub DisplayActiveCategory()

        For i As Integer = 0 To CategoryList.Length - 1
            If (CategoryList(i) = ActiveCategory) Then
                SelectedCategory = i
                Exit Sub
            End If
        Next

        'Nothing Matches Set To First One
        SelectedCategory = 0

    End Sub

    ''' <summary>
    ''' Applies the active category as a filter on bsMemory, sorts by receive frequency and binds
    ''' the grid. ConnectToRadio replaces bsMemory, so the grid is rebound here each time.
    ''' </summary>
    Private Sub DisplayMemories()

        'Set AllowNew
        bsMemory.AllowNew = True

        'Setup Filter
        If (ActiveCategory = "") Then
            bsMemory.Filter = Nothing                          'Display All
        ElseIf (ActiveCategory Like "--*All*Categories*--") Then
            bsMemory.Filter = Nothing                     'Display All
        Else
            ' Single quotes are doubled for the filter expression: O'Brien becomes Category =
            ' 'O''Brien'.
            bsMemory.Filter = "Category = '" & Replace(ActiveCategory, "'", "''") & "'"
        End If

        'Sort List
        bsMemory.Sort = "RX_Frequency ASC"

        'Set DataGridView Display
        gridMemories.DataSource = bsMemory

    End Sub

    ''' <summary>
    ''' Sets the same button images, colours and windows as the ScanType setter, then records the
    ''' mode in DisplayedScanType, which stops the timer from calling this again until ScanType
    ''' changes.
    ''' </summary>
    Private Sub DisplayScanType(ByVal lclScanType As enumScanType)

        'Display/Stop Memory Scan
        Select Case lclScanType
            Case enumScanType.ScanOff
                'Change Memory Scan Button
                tsbtnMemoryScan.Image = My.Resources.repeat_red
                tsbtnMemoryScan.BackColor = Color.Pink

                'Close Scan Window
                frmMemoryScan.Close()


                'Change Frequency Scan Button
                tsbtnFrequencyScan.Image = My.Resources.repeat_red
                tsbtnFrequencyScan.BackColor = Color.Pink

                'Close Scan Window
                frmFrequencyScan.Close()

            Case enumScanType.MemoryScan
                'Change Memory Scan Button
                tsbtnMemoryScan.Image = My.Resources.repeat_green
                tsbtnMemoryScan.BackColor = Color.LightGreen

                'Display Scan Window
                frmMemoryScan.Show()

                'Change Frequency Scan Button
                tsbtnFrequencyScan.Image = My.Resources.repeat_red
                tsbtnFrequencyScan.BackColor = Color.Pink

                'Close Scan Window
                frmFrequencyScan.Close()

            Case enumScanType.FrequencyScan
                'Change Memory Scan Button
                tsbtnMemoryScan.Image = My.Resources.repeat_red
                tsbtnMemoryScan.BackColor = Color.Pink

                'Close Scan Window
                frmMemoryScan.Close()

                'Change Frequency Scan Button
                tsbtnFrequencyScan.Image = My.Resources.repeat_green
                tsbtnFrequencyScan.BackColor = Color.LightGreen

                'Display Scan Window
                frmFrequencyScan.Show()

        End Select

        'Save Current Setting
        DisplayedScanType = lclScanType

    End Sub

#End Region

#End Region


End Class
