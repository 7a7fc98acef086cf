''' <summary>
''' CAT jobs through the PowerSDR stand-in on the null-modem link: connecting, tuning to a memory,
''' reading the radio's state, Test CAT, and the rules of the CAT functions.
''' </summary>
Public Class RadioTests
    Implements IClassFixture(Of StandIn), IDisposable

    Private ReadOnly Radio As StandIn

    ''' <summary>
    ''' Each test gets a new data folder and memory file first, then the CAT port is opened on the
    ''' shared link, so rows saved by one test never show up in the next.
    ''' </summary>
    Public Sub New(ByVal Radio As StandIn)
        Me.Radio = Radio
        UseNewDataFolder()
        Radio.OpenPort()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DisposeWindows()
    End Sub

    <Fact>
    Public Sub J1_ConnectGetsVersionModelSerialOptionsAndProfiles()
        Dim ErrMsg As String = ""
        Assert.True(GetRadioInfo(ErrMsg), ErrMsg)
        Assert.Equal("v2.1.6", PowerSDRversion)
        Assert.Equal("F5K", RadioType)
        Assert.Equal("FLEX-5000", RadioModel)
        Assert.True(HasATU)
        Assert.True(HasRX2)
        Assert.False(HasVU)
        Assert.True(GetCategoryList(dsMemory, CategoryList, ErrMsg))
        Assert.True(GetProfileList(PowerSDRdatabase, ErrMsg), ErrMsg)
        Assert.Equal({"Default", "Default DX", "AM", "Digi", "FM"}, ProfileList)
        Assert.Contains("<- ZZEM1;", Radio.Log)

        Assert.True(GetRadioList(ErrMsg), ErrMsg)
        Assert.Equal({"F3K_2345-6789", "F5K_1234-5678"}, Array.ConvertAll(RadioList, Function(r) GetRadioID(r.ModelNr, r.SerialNr)))
    End Sub

    <Fact>
    Public Sub GetRadioInfo_Version215IsNotAskedForOptions()
        ' The constructor makes Older's folder current, so OpenPort, called next, opens Older's
        ' COM5 and not the fixture's; only after that is the fixture's folder made current again,
        ' and the order matters.
        Using Older As New StandIn("2.1.5.0")
            Older.OpenPort()
            Environment.CurrentDirectory = Radio.Folder
            Dim ErrMsg As String = ""
            Assert.True(GetRadioInfo(ErrMsg), ErrMsg)
            Assert.Equal("v2.1.5", PowerSDRversion)
            Assert.False(HasRX2)
            ' Version 2.1.5 is never sent ZZIO, and with no options read HasRX2 stays False.
            Assert.DoesNotContain("<- ZZIO;", Older.Log)
        End Using
    End Sub

    <Fact>
    Public Sub GetRadioInfo_SerialMismatchAsksAndNoRefuses()
        ' A stored serial that differs from the one the radio reports makes GetRadioInfo ask in a
        ' message box, which the timer answers.
        RadioSerialNumber = "9999-9999"
        Dim Caption As New Text.StringBuilder, ErrMsg As String = ""
        AnswerMessageBox(DialogResult.No, Caption)
        Assert.False(GetRadioInfo(ErrMsg))
        Assert.Equal("SERIAL NUMBER DOES NOT MATCH!", Caption.ToString)
        Assert.Contains("does not match", ErrMsg)

        ' Answering Yes accepts the radio and takes over its serial number; Caption is not
        ' cleared, so it is not checked again.
        AnswerMessageBox(DialogResult.Yes, Caption)
        Assert.True(GetRadioInfo(ErrMsg))
        Assert.Equal("1234-5678", RadioSerialNumber)
    End Sub

    <Fact>
    Public Sub J5_SelectMemoryTunesModeFrequencyOffsetToneSquelchAndFilter()
        ' Worked numbers for the checks below: 146.94 MHz becomes 146,940,000 Hz, sent as 11
        ' digits (00146940000); the -0.6 MHz offset gives ZZOS2 plus 600,000 Hz in nine digits;
        ' 2.5 kHz deviation gives ZZFD0; profile FM is entry 4 of ProfileList, so ZZTP04.
        Dim Memory As New strucMemory With {.VFO = "A", .Mode = "FM", .RXfreq = 146.94, .Offset = -0.6,
            .CTCSS = "100.0", .Deviation = "2.5 kHz", .SQstatus = True, .SQlevel = 35, .Filter = 4, .TXprofile = "FM"}
        Dim ErrMsg As String = ""
        Assert.True(GetRadioInfo(ErrMsg), ErrMsg)
        Assert.True(SelectMemory(Memory, ErrMsg), ErrMsg)

        Assert.Equal("ZZMD05", CATcommand("ZZMD;", True))
        Assert.Equal("ZZFA00146940000", CATcommand("ZZFA;", True))
        Assert.Equal("ZZOS2", CATcommand("ZZOS;", True))
        Assert.Equal("ZZOT000600000", CATcommand("ZZOT;", True))
        Assert.Equal("ZZFD0", CATcommand("ZZFD;", True))
        Assert.Equal("ZZTA1", CATcommand("ZZTA;", True))
        Assert.Equal("ZZTB13", CATcommand("ZZTB;", True))
        Assert.Equal("ZZSO1", CATcommand("ZZSO;", True))
        Assert.Equal("ZZSQ035", CATcommand("ZZSQ;", True))
        Assert.Equal("ZZFI04", CATcommand("ZZFI;", True))
        Assert.Equal("ZZTP04", CATcommand("ZZTP;", True))
    End Sub

    <Fact>
    Public Sub SelectMemory_SendsNothingWhenAPartIsInvalid()
        ' VFO A is set to 7.0 MHz first, so an unchanged frequency afterwards proves that nothing
        ' was sent.
        CATcommand("ZZFA00007000000;")
        Dim Memory As New strucMemory With {.VFO = "A", .Mode = "USB", .RXfreq = 14.2, .CTCSS = "", .Filter = 12}
        Dim ErrMsg As String = ""
        ' Filter 12 is invalid, so the whole call fails before the 14.2 MHz frequency goes out.
        Assert.False(SelectMemory(Memory, ErrMsg))
        Assert.Equal("Invalid filter value -- 12", ErrMsg)
        Assert.Equal("ZZFA00007000000", CATcommand("ZZFA;", True))
    End Sub

    <Fact>
    Public Sub CATcommand_ReplyTimeoutAndWrongReply()
        ' A query with no closing semicolon still gets its reply.
        Assert.Equal("ZZFM1", CATcommand("ZZFM", True))
        ' A set command gets no reply: waiting for one ends in "<timeout>" after 300 ms, and not
        ' waiting returns an empty string.
        Assert.Equal("<timeout>", CATcommand("ZZFA00014200000;", True, 300))
        Assert.Equal("", CATcommand("ZZFA00014200000;", False, 300))
        Assert.StartsWith("CAT Command Error:", CATcommand("ZZXX;", True))
    End Sub

    <Fact>
    Public Sub GetFilterNames_FromTheRadioOrNumberedWhenItDoesNotAnswer()
        Dim Names() As String = Nothing
        ' The names the radio gives are padded to five characters, at filter indexes 0 to 11.
        Assert.True(GetFilterNames("FM", Names))
        Assert.Equal("16k  ", Names(0))
        Assert.Equal("Var2 ", Names(11))
        ' WFM still returns True, but every name is empty.
        Assert.True(GetFilterNames("WFM", Names))
        Assert.All(Names, Sub(n) Assert.Equal("", n))
        Dim All(,) As String = Nothing
        ' The two-dimensional form is indexed by mode number, then by filter index.
        Assert.True(GetFilterNames(All))
        Assert.Equal("1.0k ", All(ModeNr("CWU"), 0))

        ' The CAT port is closed so that OpenCOMport can take the silent link instead.
        comCAT.Close()
        ' socat gives a pseudo-terminal whose far end only runs sleep, so the port opens but
        ' nothing ever answers.
        Dim Silent As New Process With {.StartInfo = New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & Radio.Folder & "SILENT EXEC:""sleep 60""") With {.UseShellExecute = False}}
        Silent.Start()
        Try
            ' This waits with no time limit until socat has made the link file.
            While Not IO.File.Exists(Radio.Folder & "SILENT") : Threading.Thread.Sleep(50) : End While
            Assert.True(OpenCOMport(Radio.Folder & "SILENT"))
            ' With no answer, the names fall back to #1 through #10 plus VAR1 and VAR2, and the
            ' call still succeeds.
            Assert.True(GetFilterNames("FM", Names))
            Assert.Equal({"#1", "#2", "#3", "#4", "#5", "#6", "#7", "#8", "#9", "#10", "VAR1", "VAR2"}, Names)
            Dim ErrMsg As String = ""
            Assert.False(GetRadioInfo(ErrMsg))
            Assert.Equal("PowerSDR did not respond!", ErrMsg)
        Finally
            ' The port is closed before socat is killed.
            comCAT.Close()
            Silent.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub SetCommands_RangesOfFilterSquelchFrequencyModeAndTone()
        ' Each Set call replaces Cmd with its commands. With RX2 off, VFO A takes filters up to
        ' 11, 255 gives an empty Cmd and still succeeds, and 12 is refused.
        HasRX2 = False
        Dim Cmd As String = "", ErrMsg As String = ""
        Assert.True(SetRXFilter("A", 11, Cmd)) : Assert.Equal("ZZFI11;", Cmd)
        Assert.True(SetRXFilter("A", 255, Cmd)) : Assert.Equal("", Cmd)
        Assert.False(SetRXFilter("A", 12, Cmd, ErrMsg))
        HasRX2 = True
        CATcommand("ZZRS1;")
        Assert.True(SetRXFilter("B", 10, Cmd)) : Assert.Equal("ZZFJ10;", Cmd)
        Assert.False(SetRXFilter("B", 7, Cmd))
        Assert.True(SetMode("B", "AM", "", Cmd)) : Assert.Equal("ZZME06;", Cmd)
        ' Cmd is cleared so that an empty result shows SetSquelch wrote nothing for VFO B.
        Cmd = ""
        Assert.True(SetSquelch("B", True, 20, Cmd)) : Assert.Equal("", Cmd)
        CATcommand("ZZRS0;")
        Assert.True(SetMode("B", "AM", "", Cmd)) : Assert.Equal("ZZMD06;", Cmd)

        ' A level of -45 is sent without its sign as 045; squelch off sends only ZZSO0.
        Assert.True(SetSquelch("A", True, -45, Cmd)) : Assert.Equal("ZZSO1;ZZSQ045;", Cmd)
        Assert.True(SetSquelch("A", False, -45, Cmd)) : Assert.Equal("ZZSO0;", Cmd)
        ' Offsets are sent only in these FM cases on VFO A: 0 gives ZZOS0, 5 MHz gives ZZOS1 and
        ' 5,000,000 Hz in nine digits, and NaN leaves the offset out.
        Assert.True(SetFrequency("B", "USB", 7.1, 0.6, Cmd)) : Assert.Equal("ZZFB00007100000;", Cmd)
        Assert.True(SetFrequency("A", "FM", 146.52, 0, Cmd)) : Assert.Equal("ZZFA00146520000;ZZOS0;", Cmd)
        Assert.True(SetFrequency("A", "FM", 442.1, 5, Cmd)) : Assert.Equal("ZZFA00442100000;ZZOS1;ZZOT005000000;", Cmd)
        Assert.True(SetFrequency("A", "FM", 146.52, Double.NaN, Cmd)) : Assert.Equal("ZZFA00146520000;", Cmd)
        Assert.True(SetMode("A", "FM", "5.0 kHz", Cmd)) : Assert.Equal("ZZMD05;ZZFD1;", Cmd)
        Assert.False(SetMode("A", "WFM", "", Cmd, ErrMsg)) : Assert.Equal("Invalid mode -- WFM", ErrMsg)
        Assert.True(SetCTCSS("<none>", Cmd)) : Assert.Equal("ZZTA0;", Cmd)
        Assert.False(SetCTCSS("99.9", Cmd))
        Assert.True(GetRadioInfo())
        ' AM is entry 2 of ProfileList, hence ZZTP02.
        Assert.True(SetTXprofile("AM", Cmd)) : Assert.Equal("ZZTP02;", Cmd)
        Assert.False(SetTXprofile("None such", Cmd))
    End Sub

    <Fact>
    Public Sub J14_TestCATSendsATypedCommandAndShowsTheReply()
        ' With comCAT closed, Test CAT must open the port from the setup dialog's fields, and the
        ' port is expected to stay open afterwards.
        comCAT.Close()
        Forms.dlgSetup.cboCOMport.Text = StandIn.PORT
        Forms.dlgSetup.cboBaudRate.Text = "9600"
        Forms.dlgSetup.cboParity.Text = "None"
        Forms.dlgSetup.cboDataBits.Text = "8"
        Forms.dlgSetup.cboStopBits.Text = "1"
        Dim Reply As String = ""
        ' The action runs 300 ms after the form is up, and the form is closed after it; Reply is
        ' read before that.
        ShowDialogAndDo(Forms.frmTestCAT, Sub()
                                        Forms.frmTestCAT.txtCommand.Text = "ZZSN;"
                                        Forms.frmTestCAT.btnSend.PerformClick()
                                        Reply = Forms.frmTestCAT.txtResponse.Text
                                    End Sub)
        Assert.Equal("ZZSN1234-5678", Reply)
        Assert.True(comCAT.IsOpen)
    End Sub

    <Fact>
    Public Sub J7_AddMemoryFillsTheFormFromTheRadioAndSaves()
        CATcommand("ZZMD05;ZZFA00146940000;ZZOS2;ZZOT000600000;ZZFD1;ZZTA1;ZZTB13;ZZSO1;ZZSQ030;ZZFI02;ZZTP04;")
        Dim Caption As New Text.StringBuilder
        ' EditRec -1 makes a new memory, which the asserts show is filled from the radio.
        Forms.frmEditMemory.EditRec = -1
        ShowDialogAndDo(Forms.frmEditMemory, Sub()
                                           ' Read back from the radio: ZZOS2 with ZZOT000600000
                                           ' shows as -600 kHz, ZZFD1 as 5.0 kHz, ZZTP04 as
                                           ' profile FM, and ZZSQ030 as 30.
                                           Assert.Equal("146.940000", Forms.frmEditMemory.txtRXfreq.Text)
                                           Assert.Equal("-600 kHz", Forms.frmEditMemory.cboOffset.Text)
                                           Assert.Equal("100.0", Forms.frmEditMemory.cboCTCSS.Text)
                                           Assert.Equal("5.0 kHz", Forms.frmEditMemory.cboDeviation.Text)
                                           Assert.Equal("FM", Forms.frmEditMemory.cboProfile.Text)
                                           Assert.Equal("On", Forms.frmEditMemory.btnSquelch.Text)
                                           Assert.Equal(30D, Forms.frmEditMemory.udSQlevel.Value)
                                           AnswerMessageBox(DialogResult.OK, Caption)
                                           ' This first save, with no category, is refused through
                                           ' a message box and adds no row; Pump lets queued
                                           ' messages run before the count is checked.
                                           Forms.frmEditMemory.btnSave.PerformClick()
                                           Pump(500)
                                           Assert.Equal(0, dsMemory.Tables("Memory").Rows.Count)
                                           Forms.frmEditMemory.cboCategory.Text = "Repeaters"
                                           Forms.frmEditMemory.btnSave.PerformClick()
                                       End Sub)
        ' Caption holds one title, because the answering timer stops after the first box.
        Assert.Equal("MEMORY SAVE ERROR!", Caption.ToString)
        Dim ds As dsSDRMemory = Nothing
        ' Reloading from disk shows that the second save wrote the file; ZZFI02 is stored as byte
        ' 2.
        Assert.True(LoadMemoryData(MemoryDatabase, ds))
        Dim dr As DataRow = ds.Tables("Memory").Rows(0)
        Assert.Equal("Repeaters", dr("Category"))
        Assert.Equal(146.94, dr("RX_Frequency"))
        Assert.Equal("FM", dr("Mode"))
        Assert.Equal(CByte(2), dr("RX_Filter"))
        Assert.Equal(-0.6, dr("Offset"))
        Assert.Equal("100.0", dr("CTCSS"))
        Assert.Equal(True, dr("Squelch_Status"))
    End Sub

End Class
