''' <summary>
''' The dialogs that need no radio: donation screen, splash, radio list, About, Help, Setup, and the
''' import and transfer of memories.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test starts in a fresh data folder.
    ''' </summary>
    Public Sub New()
        UseNewDataFolder()
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test, so DisposeWindows runs even when the test fails.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DisposeWindows()
    End Sub

    <Fact>
    Public Sub J2_DontDisplayAgainIsStoredAndSkipsTheScreen()
        ' The key starts at True; frmDonate's FormClosing replaces it with False only when the box
        ' is checked.
        SetRegistryKeyValue(DonationKeyName, DonationKeyValue, CStr(True))
        Dim CheckBoxShown As Boolean
        Dim Donate As frmDonate = Forms.frmDonate
        ' The screen appears during the DisplayDonationScreen call, so the clicks are queued with
        ' Later beforehand and run half a second in.
        Later(500, Sub()
                       CheckBoxShown = Donate.chkDontDisplay.Visible
                       Donate.chkDontDisplay.Checked = True
                       ' Continue closes the form, and the checked box makes FormClosing store
                       ' False.
                       Donate.btnContinue.PerformClick()
                   End Sub)
        DisplayDonationScreen(True, True)
        Assert.True(CheckBoxShown)
        Dim Value As String = ""
        Assert.True(GetRegistryKeyValue(DonationKeyName, DonationKeyValue, Value))
        Assert.Equal("False", Value)

        ' the next start skips it: a screen shown would be closed here and counted
        Dim Shown As Boolean = False
        ' A screen that appears anyway is caught after 1.5 s and closed, so the test records it
        ' instead of hanging.
        Later(1500, Sub()
                        If IsOpenForm("frmDonate") Then Shown = True : Forms.frmDonate.Close()
                    End Sub)
        DisplayDonationScreen(True, True)
        ' Keeps messages flowing past the 1.5 s check.
        Pump(2000)
        Assert.False(Shown)
    End Sub

    <Fact>
    Public Sub J2_DonateGoesToTheDonationPage()
        Dim Caption As New Text.StringBuilder
        ShowDialogAndDo(Forms.frmDonate, Sub()
                                             ' Armed before the click, so the message box
                                             ' GoToDonationPage raises is answered with OK and its
                                             ' caption captured.
                                             AnswerMessageBox(DialogResult.OK, Caption)
                                             Forms.frmDonate.btnDonate.PerformClick()
                                         End Sub)
        ' Process.Start of a web address fails under Mono, and GoToDonationPage says so
        Assert.Equal("BROWSER ERROR!", Caption.ToString)
    End Sub

    <Fact>
    Public Sub Splash_ShowsWithoutBlockingOrClosesItselfWhenModal()
        Dim Splash As frmSplash = Forms.frmSplash
        ' Modeless: Display returns at once with the form visible and TopMost as asked, and the
        ' test has to close it itself.
        Splash.Display("SDRMemory", "Version 1.0.0", "Memory channels", "Copyright 2026", 3, False, True)
        Assert.True(Splash.Visible)
        Assert.True(Splash.TopMost)
        Assert.Equal("Version 1.0.0", Splash.lblVersion.Text)
        Splash.Close()

        Dim Watch As Stopwatch = Stopwatch.StartNew()
        ' Modal: Display blocks until the timer, set to 1000 × 1 = 1000 ms, closes the form; the
        ' 900 ms lower bound allows for timer coarseness.
        Forms.frmSplash.Display("SDRMemory", "Version 1.0.0", "Memory channels", "Copyright 2026", 1, True, False)
        Assert.InRange(Watch.ElapsedMilliseconds, 900, 10000)
    End Sub

    <Fact>
    Public Sub J3_RadioListOkConnectsToTheChosenRadioCancelKeepsIt()
        ' RadioID names the first listed radio, so loading preselects index 0.
        RadioID = "F3K_2345-6789"
        Dim Dialog As frmSelectRadio = Forms.frmSelectRadio
        Dim Names As New List(Of String)
        ShowDialogAndDo(Dialog, Sub()
                                    For Each Item As Object In Dialog.lstRadios.Items
                                        Names.Add(CStr(Item))
                                    Next
                                    Assert.Equal(0, Dialog.lstRadios.SelectedIndex)
                                    ' Index 1 and OK copy that RadioList entry's model and serial
                                    ' into RadioModel, RadioSerialNumber and RadioID.
                                    Dialog.lstRadios.SelectedIndex = 1
                                    Dialog.btnOkay.PerformClick()
                                End Sub)
        Assert.Equal({"FLEX-3000, S/N 2345-6789", "FLEX-5000, S/N 1234-5678"}, Names)
        Assert.Equal(DialogResult.OK, Dialog.DialogResult)
        Assert.Equal("F5K_1234-5678", RadioID)
        Assert.Equal("F5K", RadioModel)
        Assert.Equal("1234-5678", RadioSerialNumber)
        ' FormClosing stored the dialog's position on its way out.
        Assert.Equal(Dialog.Location, SelectRadioWindowPosition)

        ShowDialogAndDo(Forms.frmSelectRadio, Sub()
                                                  ' Another radio is selected before Cancel, and
                                                  ' RadioID must still name the one chosen before.
                                                  Forms.frmSelectRadio.lstRadios.SelectedIndex = 0
                                                  Forms.frmSelectRadio.btnCancel.PerformClick()
                                              End Sub)
        Assert.Equal(DialogResult.Cancel, Forms.frmSelectRadio.DialogResult)
        Assert.Equal("F5K_1234-5678", RadioID)

        ' the start loop's Setup before any radio is chosen: OK leads back to the list
        dsMemory = Nothing
        ' With dsMemory cleared, OK must still close Setup with OK.
        ShowDialogAndDo(Forms.dlgSetup, Sub() Forms.dlgSetup.btnOkay.PerformClick())
        Assert.Equal(DialogResult.OK, Forms.dlgSetup.DialogResult)
    End Sub

    <Fact>
    Public Sub J17_AboutShowsTheProgramAndAuthorAndDonates()
        ' Each value is set so its label can be found below; MyName and MyVersion are used as they
        ' are.
        MyReleaseDate = "December 16, 2026"
        MyCopyright = "Copyright © 2026 FENVEVIK"
        MyDescription = "Memory channels"
        MyAuthor = "Sam Sample, N0CALL"
        MyAddress = {"Post Office Box 100", "Sampletown"}
        MyPhone = "(555) 010-0100"
        MyWeb = "http://radio-author.example"
        Dim About As frmAboutWithDonations = Forms.frmAboutWithDonations
        Dim Texts As String = "", Caption As New Text.StringBuilder
        ShowDialogAndDo(About, Sub()
                                   ' Each direct child control's text is collected with a line
                                   ' feed after it, so an expected value must end some control's
                                   ' text.
                                   For Each c As Control In About.Controls
                                       Texts &= c.Text & vbLf
                                   Next
                                   AnswerMessageBox(DialogResult.OK, Caption)
                                   About.btnDonate.PerformClick()
                               End Sub)
        ' The address lines arrive as one text joined with CrLf, the way the Load handler joins
        ' them.
        For Each Expected As String In {"SDRMemory", "Version 1.0.0", "December 16, 2026", MyCopyright, MyDescription,
                                        MyAuthor, "Post Office Box 100" & vbCrLf & "Sampletown", MyPhone, MyWeb}
            Assert.Contains(Expected & vbLf, Texts)
        Next
        Assert.Equal("BROWSER ERROR!", Caption.ToString)
    End Sub

    <Fact>
    Public Sub J18_HelpTellsHowToUseTheMainWindow()
        Dim Text As String = ""
        ' The help text is read while the dialog is up; each heading or phrase must occur in it.
        ShowDialogAndDo(Forms.frmHelp, Sub() Text = Forms.frmHelp.txtHelp.Text)
        For Each Part As String In {"Left click a memory", "Right click a memory", "FAVORITES", "MEMORY SCAN", "FREQUENCY SCAN", "SETUP"}
            Assert.Contains(Part, Text)
        Next
    End Sub

    <Fact>
    Public Sub J13_SetupSavesThePortAndOptionsAndWarnsOfABigLayout()
        Dim Setup As dlgSetup = Forms.dlgSetup
        Dim Warned As Boolean, Warning As String = "", WarnedAtStart As Boolean
        ShowDialogAndDo(Setup, Sub()
                                   ' The warning starts hidden, shows once 100 buttons at one per
                                   ' row would be too tall, and hides again at 30 buttons, six per
                                   ' row.
                                   WarnedAtStart = Setup.pnlWarning.Visible
                                   Setup.cboCOMport.Text = "COM7"
                                   Setup.cboBaudRate.Text = "19200"
                                   Setup.chkCloseWithPowerSDR.Checked = True
                                   Setup.udButtonsPerRow.Value = 1
                                   Setup.udNrButtons.Value = 100
                                   Warned = Setup.pnlWarning.Visible
                                   Warning = Setup.lblWarningText.Text
                                   Setup.udNrButtons.Value = 30
                                   Setup.udButtonsPerRow.Value = 6
                                   ' OK writes the port settings into the radio's memory file and
                                   ' the options into the setup file; both are read back after
                                   ' reloading.
                                   Setup.btnOkay.PerformClick()
                               End Sub)
        Assert.False(WarnedAtStart)
        Assert.True(Warned)
        Assert.Contains("too tall", Warning)
        Assert.False(Setup.pnlWarning.Visible)

        Dim ds As dsSDRMemory = Nothing
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        Assert.Equal("COM7", ds.Tables("COMport").Rows(0)("PortName"))
        Assert.Equal("19200", ds.Tables("COMport").Rows(0)("BaudRate"))
        Assert.True(LoadXMLdata(SetupDataFile, dsSetup))
        Assert.True(CloseWithPowerSDR)
        Assert.Equal(30, NumberOfFavoritesButtons)
        Assert.Equal(6, FavoritesButtonsPerRow)
    End Sub

    <Fact>
    Public Sub J15_ImportAddsPowerSDRGroupsToTheRadioFileOnce()
        Dim Database As New DataSet("PowerSDR")
        With Database.Tables.Add("MemoryRecord").Columns
            ' All columns are string columns, so every value below is text the import has to
            ' convert.
            For Each Name As String In {"Group", "Name", "RXFreq", "DSPMode", "RPTROffset", "CTCSSOn", "CTCSSFreq", "Deviation", "RXFilter"}
                .Add(Name)
            Next
        End With
        With Database.Tables("MemoryRecord").Rows
            .Add("Repeaters", "W1AW", "146.94", "FM", "-0.6", "True", "100", "5000", "F3")
            .Add("Repeaters", "Local", "147.3", "FM", "0.6", "False", "88.5", "2500", "VAR1")
            .Add("HF", "20m", "14.2", "USB", "0", "False", "0", "5000", "F5")
        End With
        Dim SourceFile As String = MyDataPath & "database_F5K_1234-5678.xml"
        Database.WriteXml(SourceFile, XmlWriteMode.WriteSchema)

        Dim Transfer As frmTransferMemory = Forms.frmTransferMemory
        Dim Groups As New List(Of String)
        ShowDialogAndDo(Transfer, Sub()
                                      OpenSourceAndDestination(Transfer, SourceFile, Groups)
                                      ' The same group is imported twice, and the file must still
                                      ' end with two memories, not four.
                                      For Import As Integer = 1 To 2
                                          ' Index 1 of the sorted group list is Repeaters, so the
                                          ' HF row is never imported.
                                          Transfer.lstSelect.SetSelected(1, True)
                                          ' Pump lets the form handle the selection before the
                                          ' click.
                                          Pump(500)
                                          Transfer.btnTransferMemories.PerformClick()
                                      Next
                                      ' another path typed without Enter is not written with this file's data
                                      Transfer.txtDestination.Text = MyDataPath & "other.xml"
                                      Transfer.lstSelect.SetSelected(1, True)
                                      Pump(500)
                                      Transfer.btnTransferMemories.PerformClick()
                                  End Sub)
        Assert.Equal({"HF", "Repeaters"}, Groups)
        Assert.False(IO.File.Exists(MyDataPath & "other.xml"))

        Dim ds As dsSDRMemory = Nothing
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        Dim Rows() As DataRow = ds.Tables("Memory").Select("", "RX_Frequency ASC")
        Assert.Equal(2, Rows.Length)
        ' Imported memories land in the group's name plus (PowerSDR), on VFO A.
        Assert.All(Rows, Sub(r) Assert.Equal("Repeaters (PowerSDR)", r("Category")))
        Assert.Equal({"W1AW", "146.94", "FM", "2", "-0.6", "100.0", "5.0 kHz", "A"},
                     {Rows(0)("Description"), CStr(Rows(0)("RX_Frequency")), Rows(0)("Mode"), CStr(Rows(0)("RX_Filter")),
                      CStr(Rows(0)("Offset")), Rows(0)("CTCSS"), Rows(0)("Deviation"), Rows(0)("VFO")})
        Assert.Equal({"10", "<none>", "2.5 kHz"}, {CStr(Rows(1)("RX_Filter")), Rows(1)("CTCSS"), Rows(1)("Deviation")})
    End Sub

    <Fact>
    Public Sub J16_TransferCopiesCategoriesBetweenRadiosOnce()
        ' The source radio's file gets HF 20m, HF 40m and VHF 2m; the current radio already holds
        ' HF 20m and Other x, numbered 0 and 1.
        Dim SourceFile As String = MyDataPath & "SDRMemory_F3K_2345-6789.xml"
        Dim Source As dsSDRMemory = Nothing
        Assert.True(CreateMemoryDataFile(SourceFile))
        Assert.True(LoadMemoryData(SourceFile, Source))
        AddMemory("HF", "20m", 14.2, ds:=Source)
        AddMemory("HF", "40m", 7.1, ds:=Source)
        AddMemory("VHF", "2m", 146.52, ds:=Source)
        Assert.True(SaveMemoryData(SourceFile, Source))
        AddMemory("HF", "20m", 14.2)
        AddMemory("Other", "x", 1.9)
        Assert.True(SaveMemoryData(MemoryDatabase, dsMemory))

        Dim Transfer As frmTransferMemory = Forms.frmTransferMemory
        Dim Categories As New List(Of String)
        Dim Errors As New Text.StringBuilder
        ' in a culture that writes a decimal comma
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' With a comma decimal separator, a frequency turned into text and read back by culture
        ' could change; no error box and exact frequencies are expected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ' Guard answers every message box with OK and records its caption in Errors until it
            ' is disposed.
            Using Guard As Timer = AnswerMessageBox(DialogResult.OK, Errors, Every:=True)
                TransferCategories(Transfer, SourceFile, Categories)
            End Using
        Finally
            ' Restored in Finally so a failure here cannot leave later tests in German culture.
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Assert.Equal("", Errors.ToString)
        Assert.Equal({"HF", "VHF"}, Categories)
        Dim ds As dsSDRMemory = Nothing
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        ' Only HF was selected: 40m is copied and numbered 2 after the existing 0 and 1, while
        ' 20m, already present, is not copied again, giving three rows.
        Dim HF() As DataRow = ds.Tables("Memory").Select("Category = 'HF'", "RX_Frequency ASC")
        Assert.Equal({"40m", "20m"}, Array.ConvertAll(HF, Function(r) CStr(r("Description"))))
        Assert.Equal(0, ds.Tables("Memory").Select("Category = 'VHF'").Length)
        Assert.Equal(3, ds.Tables("Memory").Rows.Count)
        Assert.Equal(2, HF(0)("Index"))
    End Sub

    ''' <summary>Types the source file and then the radio's memory file, each with Enter; Listed gets what the source offers.</summary>
    Private Sub OpenSourceAndDestination(ByVal Transfer As frmTransferMemory, ByVal SourceFile As String, ByVal Listed As List(Of String))
        Transfer.txtSource.Text = SourceFile
        ' The KeyPress handlers are private, so CallPrivate raises them directly with Enter,
        ' character 13, as typing Enter would.
        CallPrivate(Transfer, "txtSource_KeyPress", Transfer.txtSource, New KeyPressEventArgs(ChrW(13)))
        For Each Item As Object In Transfer.lstSelect.Items
            Listed.Add(CStr(Item))
        Next
        Transfer.txtDestination.Text = MemoryDatabase
        CallPrivate(Transfer, "txtDestination_KeyPress", Transfer.txtDestination, New KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Sub TransferCategories(ByVal Transfer As frmTransferMemory, ByVal SourceFile As String, ByVal Categories As List(Of String))
        ShowDialogAndDo(Transfer, Sub()
                                      ' btnTransfer puts the form into copying between radio files
                                      ' before the paths are entered; with one radio it stays in
                                      ' import mode, as Transfer_NeedsTwoRadios shows.
                                      Transfer.btnTransfer.PerformClick()
                                      OpenSourceAndDestination(Transfer, SourceFile, Categories)
                                      Transfer.lstSelect.SetSelected(0, True)
                                      Pump(500)
                                      Transfer.btnTransferMemories.PerformClick()
                                  End Sub)
    End Sub

    <Fact>
    Public Sub Transfer_NeedsTwoRadios()
        ' Only the second radio is left, so there is no other radio to copy from and btnTransfer
        ' keeps the form in Import Memories mode.
        RadioList = {RadioList(1)}
        Dim Mode As String = ""
        ShowDialogAndDo(Forms.frmTransferMemory, Sub()
                                                     Forms.frmTransferMemory.btnTransfer.PerformClick()
                                                     Mode = Forms.frmTransferMemory.btnTransferMemories.Text
                                                 End Sub)
        Assert.Equal("Import Memories", Mode)
    End Sub

End Class
