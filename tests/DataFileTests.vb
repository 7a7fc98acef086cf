''' <summary>
''' The setup file, the memory file and the rules the jobs read them with.
''' </summary>
Public Class DataFileTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts in a fresh data folder; the
    ''' tests count on it, for example AddMemory giving the first memory Index 0.
    ''' </summary>
    Public Sub New()
        UseNewDataFolder()
    End Sub

    <Fact>
    Public Sub SetupFile_PropertiesReadBackWhatTheyStore()
        ActiveCategory = "Repeaters"
        CloseWithPowerSDR = True
        FavoritesButtonsPerRow = 7
        FrequencyScanLowLimit = 14.1
        SelectRadioWindowPosition = New Point(120, 45)
        ' A round trip through SetupDataFile: the asserts below pass only if each property reads
        ' back what was saved and then reloaded.
        Assert.True(SaveXMLdata(SetupDataFile, dsSetup))
        Assert.True(LoadXMLdata(SetupDataFile, dsSetup))

        Assert.Equal("Repeaters", ActiveCategory)
        Assert.True(CloseWithPowerSDR)
        Assert.Equal(7, FavoritesButtonsPerRow)
        Assert.Equal(14.1, FrequencyScanLowLimit)
        Assert.Equal(New Point(120, 45), SelectRadioWindowPosition)
        ' the select-radio window has its own row, the one CreateSetupDataFile makes
        Dim Value As String = ""
        ' The position is kept as Point.ToString text, {X=120,Y=45}, and setting it must not
        ' create a MainWindowPosition row.
        Assert.True(GetDataSetValue(dsSetup, "Setup", "ParameterName", "SelectRadioWindowPosition", "ParameterValue", Value))
        Assert.Equal(New Point(120, 45).ToString, Value)
        Assert.Equal(0, dsSetup.Tables("Setup").Select("ParameterName = 'MainWindowPosition'").Length)
    End Sub

    <Fact>
    Public Sub MainWindowBounds_KeepsTheWindowOnScreenAndIgnoresMinimized()
        ' With a screen width W, a 720-wide window at x = W-100 would stick 620 pixels out on the
        ' right, so it is expected at x = W-720, and y = -5 is raised to 0.
        Dim Screen As Rectangle = SystemInformation.VirtualScreen
        MainWindowBounds = New Rectangle(Screen.Width - 100, -5, 720, 170)
        Assert.Equal(New Rectangle(Screen.Width - 720, 0, 720, 170), MainWindowBounds)
        ' -32000,-32000 is where Windows places a minimized window; storing it is expected to
        ' leave the previous bounds unchanged.
        MainWindowBounds = New Rectangle(-32000, -32000, 160, 28)
        Assert.Equal(New Rectangle(Screen.Width - 720, 0, 720, 170), MainWindowBounds)
    End Sub

    <Fact>
    Public Sub MemoryFile_RoundTripNumbersNewMemories()
        ' Index is AutoIncrement in dsSDRMemory, so the first two memories get 0 and 1, and the
        ' reloaded data set continues with 2 instead of restarting.
        Assert.Equal(0, AddMemory("HF", "20m calling", 14.2))
        Assert.Equal(1, AddMemory("HF", "40m", 7.1))
        Assert.True(SaveMemoryData(MemoryDatabase, dsMemory))

        Dim ds As dsSDRMemory = Nothing
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        Assert.Equal(2, ds.Tables("Memory").Rows.Count)
        Assert.Equal(14.2, ds.Tables("Memory").Rows(0)("RX_Frequency"))
        Assert.Equal(2, AddMemory("VHF", "2m", 146.52, ds:=ds))
        Assert.Equal("9600", ds.Tables("COMport").Rows(0)("BaudRate"))
    End Sub

    <Fact>
    Public Sub MemoryFile_HasFavoritesButtonsZeroTo99()
        Dim Buttons = Function(Data As DataSet) Data.Tables("Favorites").Select("", "Button ASC")
        Dim drs() As DataRow = Buttons(dsMemory)
        Assert.Equal(100, drs.Length)
        Assert.Equal(0, drs(0)("Button"))
        Assert.Equal(99, drs(99)("Button"))

        ' an older file with 20 buttons is rebuilt with the same numbers
        For i As Integer = 99 To 20 Step -1
            ' Deleting from 99 down to 20 keeps the lower row indexes valid while rows are being
            ' removed.
            dsMemory.Tables("Favorites").Rows(i).Delete()
        Next
        dsMemory.AcceptChanges()
        Assert.True(SaveMemoryData(MemoryDatabase, dsMemory))
        Dim ds As dsSDRMemory = Nothing
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        drs = Buttons(ds)
        Assert.Equal(100, drs.Length)
        Assert.Equal(0, drs(0)("Button"))
        Assert.Equal(99, drs(99)("Button"))
    End Sub

    <Fact>
    Public Sub LoadMemoryData_MissingFileFails()
        Dim ErrMsg As String = ""
        Assert.False(LoadMemoryData(MyDataPath & "none.xml", New dsSDRMemory, ErrMsg))
        Assert.Contains("not found", ErrMsg)
    End Sub

    <Fact>
    Public Sub GetAndSetDataSetValue_DefaultsAndErrors()
        Dim Value As String = "", ErrMsg As String = ""
        ' Without a default, a missing key fails with 'Record not found!'; with one it succeeds
        ' and returns the default, even when the table is missing, which otherwise fails with an
        ' 'Error getting value' message.
        Assert.False(GetDataSetValue(dsSetup, "Setup", "ParameterName", "NoSuchParameter", "ParameterValue", Value, Nothing, ErrMsg))
        Assert.Equal("Record not found!", ErrMsg)
        Assert.True(GetDataSetValue(dsSetup, "Setup", "ParameterName", "NoSuchParameter", "ParameterValue", Value, "dflt"))
        Assert.Equal("dflt", Value)
        Assert.True(GetDataSetValue(dsSetup, "NoTable", "ParameterName", "x", "ParameterValue", Value, "dflt"))
        Assert.Equal("dflt", Value)
        Assert.False(GetDataSetValue(dsSetup, "NoTable", "ParameterName", "x", "ParameterValue", Value, Nothing, ErrMsg))
        Assert.StartsWith("Error getting value", ErrMsg)

        ' a new key adds a row, a quoted key stays one literal, an existing key is updated in place
        Dim Rows As Integer = dsSetup.Tables("Setup").Rows.Count
        ' An apostrophe would end a quoted literal in a DataTable.Select filter; the key is
        ' expected to match as written, the second call updating the row the first one added.
        Assert.True(SetDataSetValue(dsSetup, "Setup", "ParameterName", "Joe's", "ParameterValue", "1"))
        Assert.True(SetDataSetValue(dsSetup, "Setup", "ParameterName", "Joe's", "ParameterValue", "2"))
        Assert.Equal(Rows + 1, dsSetup.Tables("Setup").Rows.Count)
        Assert.True(GetDataSetValue(dsSetup, "Setup", "ParameterName", "Joe's", "ParameterValue", Value))
        Assert.Equal("2", Value)
        Assert.False(SetDataSetValue(dsSetup, "NoTable", "ParameterName", "x", "ParameterValue", "1", ErrMsg))
    End Sub

    <Fact>
    Public Sub StringToPointAndRectangle_ReadTheirToStringForms()
        ' Both Point.ToString's {X=..,Y=..} form and a bare x,y are read; too few numbers throw
        ' instead of yielding an empty point or rectangle.
        Assert.Equal(New Point(120, 45), StringToPoint("{X=120,Y=45}"))
        Assert.Equal(New Point(3, 4), StringToPoint("3,4"))
        Assert.Equal(New Rectangle(1, 2, 720, 170), StringToRectangle(New Rectangle(1, 2, 720, 170).ToString))
        Assert.ThrowsAny(Of Exception)(Function() StringToPoint("12"))
        Assert.ThrowsAny(Of Exception)(Function() StringToRectangle("0,0"))
    End Sub

    <Fact>
    Public Sub CalculateOffset_KilohertzMegahertzAndBareNumbers()
        ' The unit sets the scale: 600 kHz is 0.6 MHz, MHz values and bare numbers stay as they
        ' are, and text without a number gives 0; the 9 is the number of decimal places compared.
        Assert.Equal(0.6, CalculateOffset("600 kHz"), 9)
        Assert.Equal(5.0, CalculateOffset("5.0 MHz"), 9)
        Assert.Equal(1.6, CalculateOffset("1.6"), 9)
        Assert.Equal(0.0, CalculateOffset("Simplex"))
    End Sub

    <Fact>
    Public Sub VersionValue_OrdersVersions()
        ' Parts after the first count two decimal places each: v2.1.6 is 2 + 0.01 + 0.0006 =
        ' 2.0106, so v2.10.0 (2.10) outranks v2.9.9 (2.0909); V7, with no dots, is expected to
        ' give 0.
        Assert.Equal(2.0106, VersionValue("v2.1.6"), 9)
        Assert.True(VersionValue("v2.1.6") > VersionValue("v2.1.5"))
        Assert.True(VersionValue("v2.10.0") > VersionValue("v2.9.9"))
        Assert.Equal(0.0, VersionValue("V7"))
    End Sub

    <Fact>
    Public Sub RadioNamesModelsAndSerials()
        ' Long and short model names are both accepted and map to the short type in the ID,
        ' FLEX-5000A to F5K and FLEX1500 to F1.5K; DEMO gives the bare ID Demo, and RadioName
        ' spells out F3K but returns the S1K ID unchanged.
        Assert.True(IsValidModel("FLEX-5000"))
        Assert.True(IsValidModel("F1.5K"))
        Assert.False(IsValidModel("FLEX-6000"))
        Assert.True(IsValidSerNr("1234-5678"))
        Assert.False(IsValidSerNr("12345678"))
        Assert.Equal("F5K_1234-5678", GetRadioID("FLEX-5000A", "1234-5678"))
        Assert.Equal("F1.5K_1", GetRadioID("FLEX1500", "1"))
        Assert.Equal("Demo", GetRadioID("DEMO", "1"))
        Assert.Equal("FLEX-3000, S/N 2345-6789", RadioName("F3K_2345-6789"))
        Assert.Equal("S1K_1", RadioName("S1K_1"))
    End Sub

    <Fact>
    Public Sub GetCategoryList_AllFirstThenEachCategoryOnceSorted()
        Dim List() As String = Nothing
        ' Even an empty file lists the all-categories entry first; after it each category appears
        ' once, sorted, although VHF was added first and twice.
        Assert.True(GetCategoryList(dsMemory, List))
        Assert.Equal({"--- All Categories ---"}, List)
        AddMemory("VHF", "2m", 146.52)
        AddMemory("HF", "20m", 14.2)
        AddMemory("VHF", "2m b", 145.5)
        Assert.True(GetCategoryList(dsMemory, List))
        Assert.Equal({"--- All Categories ---", "HF", "VHF"}, List)
    End Sub

    <Fact>
    Public Sub ValidateFavorites_FreesButtonsOfDeletedMemoriesAndSaves()
        Dim Kept As Integer = AddMemory("HF", "20m", 14.2)
        Dim Gone As Integer = AddMemory("HF", "40m", 7.1)
        Dim Favs() As DataRow = dsMemory.Tables("Favorites").Select("", "Button ASC")
        Favs(0)("Memory") = Kept : Favs(0)("Label") = "20m"
        Favs(1)("Memory") = Gone : Favs(1)("Label") = "40m"
        dsMemory.Tables("Memory").Select("Index = " & Gone)(0).Delete()
        dsMemory.AcceptChanges()

        ' ValidateFavorites is expected to reset a button whose memory is gone to Memory -1 with
        ' an empty label, keep buttons whose memory exists, and save the memory file, as the
        ' reload shows.
        Assert.True(ValidateFavorites())
        Assert.Equal("20m", Favs(0)("Label"))
        Assert.Equal(-1, Favs(1)("Memory"))
        Assert.Equal("", Favs(1)("Label"))
        Dim ds As dsSDRMemory = Nothing
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        Assert.Equal(-1, ds.Tables("Favorites").Select("Button = 1")(0)("Memory"))

        dsMemory.Tables("Favorites").Clear()
        Dim ErrMsg As String = ""
        ' A Favorites table with no rows is an error rather than nothing to check.
        Assert.False(ValidateFavorites(ErrMsg))
        Assert.Contains("empty", ErrMsg)
    End Sub

    <Fact>
    Public Sub CalculateFavoritesWindowSize_RowsOfButtons()
        Dim X, Y As Integer
        ' Seven buttons at five per row need two rows: width 5 button widths + 4, height 2 button
        ' heights + 4; zero buttons per row returns False.
        Assert.True(CalculateFavoritesWindowSize(7, 5, X, Y))
        Assert.Equal(5 * BUTTON_WIDTH + 4, X)
        Assert.Equal(2 * BUTTON_HEIGHT + 4, Y)
        Assert.False(CalculateFavoritesWindowSize(7, 0, X, Y))
    End Sub

    <Fact>
    Public Sub LoadPSDRData_ModesTonesDeviationsAndOffsets()
        ' FM is mode 5, so its commands are ZZMD05 and ZZME05, and a mode not listed gives 255;
        ' CTCSS entry 0 turns tones off, entry 9 turns them on with tone 09.
        Assert.Equal(12, ModeList.Length)
        Assert.Equal("FM", ModeList(5).Mode)
        Assert.Equal("ZZMD05;", ModeList(5).RX1_Command)
        Assert.Equal("ZZME05;", ModeList(5).RX2_Command)
        Assert.Equal(5, ModeNr("FM"))
        Assert.Equal(255, ModeNr("WFM"))
        Assert.Equal("<none>", CTCSSlist(0).Tone)
        Assert.Equal("ZZTA0;", CTCSSlist(0).Command)
        Assert.Equal("ZZTA1;ZZTB09;", CTCSSlist(9).Command)
        Assert.Equal({"2.5 kHz", "5.0 kHz"}, Array.ConvertAll(DeviationList, Function(d) d.Deviation))
        Assert.Contains(OffsetList, Function(o) o.Offset = "600 kHz" AndAlso o.MHz = 0.6)

        ' These lists come from SDRMemory_PSDR.xml, so loading fails once that file is gone.
        IO.File.Delete(MyDataPath & "SDRMemory_PSDR.xml")
        Assert.False(LoadPSDRData())
    End Sub

End Class
