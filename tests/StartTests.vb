''' <summary>
''' The program itself, started as a user starts it with a radio on its command line.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub J1_J19_StartsConnectsAndEndsWhenPowerSDRCloses()
        Using Radio As New StandIn
            ' the data folder the program uses, with the CAT port set and "close with PowerSDR" on
            MyName = "SDRMemory"
            MyDataPath = AppData() & "/FENVEVIK/SDRMemory/"
            IO.Directory.CreateDirectory(MyDataPath)
            IO.File.Copy(RepoRoot & "/src/SDRMemory_PSDR.xml", MyDataPath & "SDRMemory_PSDR.xml", True)
            SetupDataFile = MyDataPath & "SDRMemory_Setup.xml"
            Assert.True(CreateSetupDataFile(SetupDataFile))
            Assert.True(LoadXMLdata(SetupDataFile, dsSetup))
            CloseWithPowerSDR = True
            Assert.True(SaveXMLdata(SetupDataFile, dsSetup))
            MemoryDatabase = MyDataPath & "SDRMemory_F5K_1234-5678.xml"
            Assert.True(CreateMemoryDataFile(MemoryDatabase))
            Assert.True(LoadMemoryData(MemoryDatabase, dsMemory))
            dsMemory.Tables("COMport").Rows(0)("PortName") = StandIn.PORT
            Assert.True(SaveMemoryData(MemoryDatabase, dsMemory))
            SetRegistryKeyValue(DonationKeyName, DonationKeyValue, CStr(False))
            ' Mono writes registry changes to disk a little later: the program must read this one
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Replace(DonationKeyName, "HKEY_CURRENT_USER\", ""), True).Flush()
            Dim Saved As Date = IO.File.GetLastWriteTime(SetupDataFile)

            ' master.xml lists two radios: the one on the command line is connected without asking
            Dim Program As Process = Process.Start(New ProcessStartInfo("mono", """" & RepoRoot & "/src/bin/Debug/SDRMemory.exe"" F5K 1234-5678") With {
                .UseShellExecute = False, .WorkingDirectory = Radio.Folder})
            Try
                Dim Watch As Stopwatch = Stopwatch.StartNew()
                While Not Radio.Log.Contains("<- ZZIO;") AndAlso Watch.ElapsedMilliseconds < 60000 AndAlso Not Program.HasExited
                    Threading.Thread.Sleep(200)
                End While
                Assert.Contains("<- ZZSN;", Radio.Log)
                Threading.Thread.Sleep(3000)
                Assert.False(Program.HasExited)

                Radio.Dispose()
                Assert.True(Program.WaitForExit(20000), "the program did not end with PowerSDR")
                Assert.True(IO.File.GetLastWriteTime(SetupDataFile) > Saved)
            Finally
                If Not Program.HasExited Then Program.Kill()
            End Try
        End Using
    End Sub

End Class
