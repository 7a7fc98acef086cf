''' <summary>
''' The main window, favorites and scan windows, and editing memories, with the PowerSDR stand-in
''' behind the CAT port.
''' </summary>
Public Class WindowTests
    Implements IClassFixture(Of StandIn), IDisposable

    Private ReadOnly Radio As StandIn

    ''' <summary>
    ''' Each test gets its own data folder and memory file, then the port is opened again on the
    ''' shared link.
    ''' </summary>
    Public Sub New(ByVal Radio As StandIn)
        Me.Radio = Radio
        UseNewDataFolder()
        Radio.OpenPort()
    End Sub

    ''' <summary>
    ''' Windows a test left open are disposed so the next test's default form instances start fresh.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DisposeWindows()
    End Sub

    ''' <summary>The main window as the program makes it, its memory grid bound as at start.</summary>
    Private Function MainWindow() As frmSDRMemory
        ' This is a new instance, not the default form, and it is never shown; the two private
        ' calls build the category strip and bind the grid as the program does at start.
        Dim Main As New frmSDRMemory
        CallPrivate(Main, "SetupCategoryToolStrip", "")
        CallPrivate(Main, "DisplayMemories")
        Return Main
    End Function

    ''' <summary>The frequency the stand-in was last told to tune VFO A to, after From in its log.</summary>
    Private Function LastTuned(ByVal From As Integer) As String
        ' Only log text after From counts, so older tuning is ignored; for example "<-
        ' ZZFA00014200000;" yields 00014200000.
        Dim Sets As Text.RegularExpressions.MatchCollection =
            Text.RegularExpressions.Regex.Matches(Radio.Log.Substring(From), "<- ZZFA(\d{11});")
        ' The last match wins because a scan tunes many times; no match gives an empty string.
        Return If(Sets.Count = 0, "", Sets(Sets.Count - 1).Groups(1).Value)
    End Function

    <Fact>
    Public Sub J4_CategoryButtonShowsOnlyItsMemoriesByFrequency()
        ' VHF is added before HF, yet the buttons come out as ALL, HF, VHF.
        AddMemory("VHF", "2m", 146.52)
        AddMemory("HF", "20m", 14.2)
        AddMemory("HF", "40m", 7.1)
        Dim Main As frmSDRMemory = MainWindow()
        Dim Buttons As New List(Of String)
        For Each Item As ToolStripItem In Main.tsCategories.Items
            If TypeOf Item Is ToolStripButton Then Buttons.Add(Item.Text)
        Next
        Assert.Equal({"ALL", "HF", "VHF"}, Buttons)

        ' tsbtn1 is the first category button, HF. Its rows come sorted by frequency, so 7.1 MHz
        ' (40m) comes before 14.2 MHz (20m).
        Main.tsCategories.Items("tsbtn1").PerformClick()
        Assert.Equal("HF", ActiveCategory)
        Assert.Equal({"40m", "20m"}, Enumerable.Select(bsMemory.Cast(Of DataRowView), Function(r) CStr(r("Description"))).ToArray)
        Assert.Equal(Color.LightBlue, Main.tsCategories.Items("tsbtn1").BackColor)

        ' tsbtn0, ALL, shows all three rows again, the lowest frequency first.
        Main.tsCategories.Items("tsbtn0").PerformClick()
        Assert.Equal(3, bsMemory.Count)
        Assert.Equal(7.1, CType(bsMemory(0), DataRowView)("RX_Frequency"))
    End Sub

    <Fact>
    Public Sub J5_LeftClickOnARowTunesTheRadio()
        AddMemory("HF", "40m", 7.1)
        AddMemory("HF", "20m", 14.2)
        Dim Main As frmSDRMemory = MainWindow()
        ' Log length before the click, so LastTuned sees only what the click sent.
        Dim From As Integer = Radio.Log.Length
        ' Row 1 of the frequency-sorted grid is 14.2 MHz, so a left click there must tune VFO A to
        ' 00014200000.
        CallPrivate(Main, "gridMemories_CellMouseClick", Main.gridMemories,
                    New DataGridViewCellMouseEventArgs(1, 1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.Equal("00014200000", LastTuned(From))
    End Sub

    <Fact>
    Public Sub J6_RowTooltipShowsTheMemoryAndItsFilterName()
        ' AddMemory stores RX_Filter 3, and the tooltip turns it into the radio's FM filter name.
        AddMemory("Repeaters", "W1AW", 146.94, "FM", -0.6, "100.0", "5.0 kHz")
        Dim Tip As String = CStr(CallPrivate(MainWindow(), "GetToolTipText", 0))
        For Each Line As String In {"Category:  Repeaters", "Description:  W1AW", "RX Frequency:  146.940000 MHz  (VFO A)",
                                    "Mode:  FM", "RX Filter:  8.0k ", "Squelch:  Off", "TX Profile:  ", "Offset:  -0.600 MHz",
                                    "CTCSS:  100.0", "Deviation:  5.0 kHz"}
            ' vbCrLf is part of the match, so each line must be whole, not just a prefix.
            Assert.Contains(Line & vbCrLf, Tip)
        Next
    End Sub

    <Fact>
    Public Sub J3_ClickOnTheRadioBoxConnectsToTheChosenRadio()
        ' the chosen radio's own memory file, with its CAT port
        dsMemory.Tables("COMport").Rows(0)("PortName") = StandIn.PORT
        ' The F5K memory is saved to its own file. dsMemory is then emptied and the program is set
        ' to the F3K, so the row can only come back if connecting loads that file again.
        AddMemory("HF", "F5K memory", 14.2)
        Assert.True(SaveMemoryData(MemoryDatabase, dsMemory))
        dsMemory = New dsSDRMemory
        bsMemory = New BindingSource(dsMemory, "Memory")
        RadioID = "F3K_2345-6789"
        RadioSerialNumber = "2345-6789"
        Dim Errors As New Text.StringBuilder
        ' The guard answers every message box and keeps its title, so an empty Errors means none
        ' appeared; Using stops the guard afterwards.
        Using Guard As Timer = AnswerMessageBox(DialogResult.OK, Errors, Every:=True)
            RadioBoxConnectsToTheChosenRadio()
        End Using
        Assert.Equal("", Errors.ToString)
    End Sub

    Private Sub RadioBoxConnectsToTheChosenRadio()
        Dim Main As frmSDRMemory = MainWindow()
        Dim Box As ToolStripTextBox = CType(Main.tsCategories.Items("tstxtRadio"), ToolStripTextBox)

        ' Clicking the box shows frmSelectRadio modally and blocks; the timer, queued before the
        ' click, fires inside that dialog's loop. Entry 1 is the F5K.
        Later(700, Sub()
                       Forms.frmSelectRadio.lstRadios.SelectedIndex = 1
                       Forms.frmSelectRadio.btnOkay.PerformClick()
                   End Sub)
        CallPrivate(Box.TextBox, "OnClick", EventArgs.Empty)
        Assert.Equal("F5K_1234-5678", RadioID)
        Assert.True(comCAT.IsOpen)
        Assert.EndsWith(" -- COM5 -- PowerSDR v2.1.6", Main.Text)
        Assert.Same(bsMemory, Main.gridMemories.DataSource)
        Assert.Equal("F5K memory", CType(bsMemory(0), DataRowView)("Description"))

        ' Cancel keeps the radio
        Box = CType(Main.tsCategories.Items("tstxtRadio"), ToolStripTextBox)
        Later(700, Sub()
                       Forms.frmSelectRadio.lstRadios.SelectedIndex = 0
                       Forms.frmSelectRadio.btnCancel.PerformClick()
                   End Sub)
        CallPrivate(Box.TextBox, "OnClick", EventArgs.Empty)
        Assert.Equal("F5K_1234-5678", RadioID)
    End Sub

    <Fact>
    Public Sub J8_EditChangesAMemoryAndDeleteFreesItsFavorite()
        Dim Index As Integer = AddMemory("Repeaters", "old", 146.94, "FM", -0.6)
        ' The memory is saved to favorite button 0 so that deleting it later must free that
        ' button.
        dsMemory.Tables("Memory").Rows(0)("Squelch_Level") = 40     ' an FM squelch level
        Dim Favorite As DataRow = dsMemory.Tables("Favorites").Select("Button = 0")(0)
        Favorite("Memory") = Index
        Favorite("Label") = "20m"
        Dim Edit As frmEditMemory = Forms.frmEditMemory
        ' An Index, unlike -1, opens the form on that existing memory, so the description it shows
        ' must be the old one.
        Edit.EditRec = Index
        Dim Shown As String = ""
        ShowDialogAndDo(Edit, Sub()
                                  Shown = Edit.txtDescription.Text
                                  Edit.txtDescription.Text = "new"
                                  Edit.btnShift.PerformClick()
                                  Edit.btnSave.PerformClick()
                              End Sub)
        Assert.Equal("old", Shown)
        Assert.Equal("new", dsMemory.Tables("Memory").Rows(0)("Description"))
        ' the shift button flips the stored offset
        Assert.Equal(0.6, dsMemory.Tables("Memory").Rows(0)("Offset"))

        ' a failed save, then Cancel, leaves the memory as it was
        Dim Caption As New Text.StringBuilder
        Forms.frmEditMemory.EditRec = Index
        ShowDialogAndDo(Forms.frmEditMemory, Sub()
                                                 Forms.frmEditMemory.txtDescription.Text = "APRS typo"
                                                 ' The letter O in place of zeros makes the frequency
                                                 ' unreadable, so the save is refused.
                                                 Forms.frmEditMemory.txtRXfreq.Text = "144.8OO"
                                                 AnswerMessageBox(DialogResult.OK, Caption)
                                                 Forms.frmEditMemory.btnSave.PerformClick()
                                                 Forms.frmEditMemory.btnCancel.PerformClick()
                                             End Sub)
        Assert.Equal("MEMORY SAVE ERROR!", Caption.ToString)
        Assert.Equal("new", dsMemory.Tables("Memory").Rows(0)("Description"))

        ' delete from a right click on the grid's last row; the grid goes on with the other row
        AddMemory("HF", "40m", 7.1)
        ' Row 0 is now 7.1 MHz and row 1 is the edited 146.94 MHz memory, so the right click below
        ' deletes the memory the favorite points to.
        Dim Main As frmSDRMemory = MainWindow()
        Assert.NotEqual(IntPtr.Zero, Main.Handle)       ' the handle the shown window has
        Dim Grid As DataGridView = Main.gridMemories
        ' The click goes 5 pixels inside the displayed cell, in grid coordinates.
        Dim Cell As Rectangle = Grid.GetCellDisplayRectangle(1, 1, False)
        Caption.Clear()
        ' A right click shows frmEditMemory modally, so the answer and the Delete click are queued
        ' beforehand; Pump lets the delete finish.
        Later(700, Sub()
                       AnswerMessageBox(DialogResult.Yes, Caption)
                       Forms.frmEditMemory.btnDelete.PerformClick()
                   End Sub)
        CallPrivate(Grid, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, Cell.X + 5, Cell.Y + 5, 0))
        Pump(1500)
        Assert.Equal("CONFIRM DELETE", Caption.ToString)
        Assert.Equal(1, Grid.Rows.Count)
        Dim ds As dsSDRMemory = Nothing
        ' The file on disk holds only 40m, and the favorite's Memory is reset to -1.
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        Assert.Equal("40m", ds.Tables("Memory").Rows(0)("Description"))
        Assert.Equal(-1, ds.Tables("Favorites").Select("Button = 0")(0)("Memory"))
    End Sub

    <Fact>
    Public Sub J9_FavoriteButtonTakesAMemoryAndTunesTheRadio()
        Dim Index As Integer = AddMemory("HF", "20m", 14.2)
        ' 100 buttons in rows of 20 make 0 and 99 the first and the last button.
        NumberOfFavoritesButtons = 100
        FavoritesButtonsPerRow = 20
        Dim Errors As New Text.StringBuilder
        ' Same guard as in J3: any message box is answered and counted as an error.
        Using Guard As Timer = AnswerMessageBox(DialogResult.OK, Errors, Every:=True)
            FavoriteButtonsTakeAMemoryAndTuneTheRadio(Index)
        End Using
        Assert.Equal("", Errors.ToString)
    End Sub

    Private Sub FavoriteButtonsTakeAMemoryAndTuneTheRadio(ByVal Index As Integer)
        Dim Favorites As frmFavorites = Forms.frmFavorites
        Favorites.Show()
        ' Pump lets the favorites window lay out its buttons before they are clicked.
        Pump(500)
        ' -2 cannot be an Index or the -1 of a free button, so a dialog that never ran fails the
        ' check.
        Dim Chosen As Integer = -2
        For Each Button As Integer In {0, 99}
            ' A right mouse-up opens dlgSetupFavorite modally; the queued timer picks memory entry
            ' 1, labels it and confirms. Buttons are found by their number as control name.
            Later(700, Sub()
                           Forms.dlgSetupFavorite.cboMemory.SelectedIndex = 1
                           Chosen = Forms.dlgSetupFavorite.MemoryNumber
                           Forms.dlgSetupFavorite.txtLabel.Text = "20m"
                           Forms.dlgSetupFavorite.btnOkay.PerformClick()
                       End Sub)
            CallPrivate(Favorites.Controls(CStr(Button)), "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            Assert.Equal("20m", Favorites.Controls(CStr(Button)).Text)
        Next
        Assert.Equal(Index, Chosen)
        Dim ds As dsSDRMemory = Nothing
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        Assert.Equal(Index, ds.Tables("Favorites").Select("Button = 0")(0)("Memory"))
        Assert.Equal("20m", ds.Tables("Favorites").Select("Button = 99")(0)("Label"))

        ' VFO A is first moved to 7.0 MHz, so the tuning to 14.2 that follows is new in the log.
        CATcommand("ZZFA00007000000;")
        Dim From As Integer = Radio.Log.Length
        CallPrivate(Favorites.Controls("0"), "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal("00014200000", LastTuned(From))
    End Sub

    <Fact>
    Public Sub J10_MemoryScanStepsThroughTheCategoryAndHoldsOnASignal()
        AddMemory("HF", "40m", 7.1)
        ' The locked-out 20m memory and the VHF one must both be skipped while the category is HF.
        AddMemory("HF", "20m locked out", 14.2, ScanLockout:=True)
        AddMemory("VHF", "2m", 146.52)
        Assert.True(GetCategoryList(dsMemory, CategoryList))
        MemoryScanCategory = "HF"
        MemoryScanThreshold = 100
        ' At 0.1 s for speed and delay the scan moves fast enough for the 1.5 s pump.
        MemoryScanSpeed = 0.1D
        MemoryScanDelay = 0.1D
        MemoryScanReceiver = "RX1"
        Dim Scan As frmMemoryScan = Forms.frmMemoryScan
        Scan.Show()
        Assert.Equal(0.1D, Scan.udScanDelay.Value)
        Dim From As Integer = Radio.Log.Length
        Scan.btnStartStop.PerformClick()
        Pump(1500)
        Dim HF As String = Radio.Log.Substring(From)
        Assert.Contains("<- ZZFA00007100000;", HF)
        Assert.DoesNotContain("<- ZZFA00014200000;", HF)
        Assert.DoesNotContain("<- ZZFA00146520000;", HF)

        ' Stop while a signal holds the scan: the radio is no longer polled
        Scan.cboScanCategory.SelectedItem = "--- All Categories ---"
        Dim Held As String = "", Stopped As Integer
        ' At 2.5 s the held frequency is read and the scan is stopped. At 3.5 s the threshold goes
        ' to its maximum, so a scan still running would move on and show in the log. Pump(4000)
        ' runs both timers.
        Later(2500, Sub()
                        Held = LastTuned(From)
                        Scan.btnStartStop.PerformClick()
                        Pump(300)
                        Stopped = Radio.Log.Length
                    End Sub)
        Later(3500, Sub() Scan.tbThreshold.Value = Scan.tbThreshold.Maximum)
        Pump(4000)
        Assert.Equal("00146520000", Held)
        Assert.DoesNotContain("<- ZZSM0;", Radio.Log.Substring(Stopped))
        ClosingWhileHeldLeavesTheTimerOff(Scan, Scan.tbThreshold, Scan.btnStartStop, Scan.tmrScan)
    End Sub

    Private Sub ClosingWhileHeldLeavesTheTimerOff(ByVal Scan As Form, ByVal Threshold As TrackBar, ByVal StartStop As Button, ByVal ScanTimer As Timer)
        ' The threshold goes to zero and the scan is started again; closing the form 1.5 s later
        ' must dispose it and leave its scan timer off.
        Threshold.Value = 0
        StartStop.PerformClick()
        Later(1500, Sub() Scan.Close())
        Pump(2500)
        Assert.True(Scan.IsDisposed)
        Assert.False(ScanTimer.Enabled)
    End Sub

    <Fact>
    Public Sub J11_FrequencyScanChecksItsLimitsAndHoldsOnASignal()
        FrequencyScanStepSize = 1
        FrequencyScanSpeed = 0.1D
        FrequencyScanDelay = 0.1D
        FrequencyScanThreshold = 100
        FrequencyScanReceiver = "RX1"
        Dim Scan As frmFrequencyScan = Forms.frmFrequencyScan
        Scan.Show()
        Assert.Equal(1D, Scan.udStepSize.Value)
        ' A low limit above the high limit marks both boxes pink and disables Start until Pump
        ' lets validation run.
        Scan.txtLowLimit.Text = "14.21"
        Scan.txtHighLimit.Text = "14.19"
        Pump(500)
        Assert.Equal(Color.Pink, Scan.txtLowLimit.BackColor)
        Assert.Equal(Color.Pink, Scan.txtHighLimit.BackColor)
        Assert.False(Scan.btnStartStop.Enabled)

        Scan.txtLowLimit.Text = "14.19"
        Scan.txtHighLimit.Text = "14.21"
        Pump(500)
        Assert.Equal(Color.White, Scan.txtLowLimit.BackColor)
        Assert.True(Scan.btnStartStop.Enabled)
        ' The later timers are queued before Start so that they fire while the scan runs.
        Dim From As Integer = Radio.Log.Length
        Dim Held As String = "", Stopped As Integer
        Later(3000, Sub()
                        Held = LastTuned(From)
                        Scan.btnStartStop.PerformClick()
                        Pump(300)
                        Stopped = Radio.Log.Length
                    End Sub)
        Later(4000, Sub() Scan.tbThreshold.Value = Scan.tbThreshold.Maximum)
        Scan.btnStartStop.PerformClick()
        Pump(4500)
        ' The held frequency must lie within 3 kHz of 14.2 MHz; for example, "00014200000" gives
        ' 14,200,000.
        Assert.InRange(CLng(Held), 14197000L, 14203000L)
        ' The scan starts at the low limit, 14.19 MHz.
        Assert.Contains("<- ZZFA00014190000;", Radio.Log.Substring(From))
        ' Stop ends the hold on the signal
        Assert.DoesNotContain("<- ZZSM0;", Radio.Log.Substring(Stopped))
        ClosingWhileHeldLeavesTheTimerOff(Scan, Scan.tbThreshold, Scan.btnStartStop, Scan.tmrScan)
    End Sub

    <Fact>
    Public Sub J12_MinimizeFollowsTheSetupOptions()
        ' Only the favorites window is set to follow the main window's minimize at first, so the
        ' scan window stays normal until the option is turned on and the button is clicked again.
        MinimizeFavoritesWindow = True
        MinimizeScanWindow = False
        Forms.frmFavorites.Show()
        Forms.frmMemoryScan.Show()
        Dim Main As frmSDRMemory = MainWindow()
        Main.tsbtnMinimize.PerformClick()
        Assert.Equal(FormWindowState.Minimized, Forms.frmFavorites.WindowState)
        Assert.Equal(FormWindowState.Normal, Forms.frmMemoryScan.WindowState)
        MinimizeScanWindow = True
        Main.tsbtnMinimize.PerformClick()
        Assert.Equal(FormWindowState.Minimized, Forms.frmMemoryScan.WindowState)
    End Sub

End Class
