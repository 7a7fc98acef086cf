' Module state (the data sets, the CAT port, the default form instances) is shared, so the tests
' run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a new data folder as the program lays it out, memories added as the edit
''' form adds them, a way to act on a dialog while it is shown, and the answer to a message box.
''' </summary>
Friend Module TestSupport

    Friend ReadOnly RepoRoot As String = IO.Path.GetFullPath(IO.Path.Combine( _
        IO.Path.GetDirectoryName(GetType(TestSupport).Assembly.Location), "..", "..", ".."))

    Friend Function NewTempFolder() As String
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "sdrmemory-" & Guid.NewGuid.ToString("N")) & "/"
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' A data folder holding the data file, a new setup file and a new memory file for the radio
    ''' F5K 1234-5678, all loaded as the program loads them at start.
    ''' </summary>
    Friend Sub UseNewDataFolder()
        MyName = "SDRMemory"
        MyVersion = "1.0.0"
        MyDataPath = NewTempFolder()
        IO.File.Copy(RepoRoot & "/src/SDRMemory_PSDR.xml", MyDataPath & "SDRMemory_PSDR.xml")
        SetupDataFile = MyDataPath & "SDRMemory_Setup.xml"
        Assert.True(CreateSetupDataFile(SetupDataFile))
        Assert.True(LoadXMLdata(SetupDataFile, dsSetup))
        Assert.True(LoadPSDRData())
        RadioModel = "F5K"
        RadioSerialNumber = "1234-5678"
        RadioID = GetRadioID(RadioModel, RadioSerialNumber)
        MemoryDatabase = MyDataPath & "SDRMemory_" & RadioID & ".xml"
        Assert.True(CreateMemoryDataFile(MemoryDatabase))
        Assert.True(LoadMemoryData(MemoryDatabase, dsMemory))
        bsMemory = New BindingSource(dsMemory, "Memory")
        ProfileList = {"Default", "Default DX", "AM", "Digi", "FM"}
        HasRX2 = False
        RadioList = {New strucRadio With {.ModelNr = "F3K", .SerialNr = "2345-6789"},
                     New strucRadio With {.ModelNr = "F5K", .SerialNr = "1234-5678"}}
    End Sub

    ''' <summary>Adds a memory row the way frmEditMemory.SaveMemory fills one; returns its Index.</summary>
    Friend Function AddMemory(ByVal Category As String, ByVal Description As String, ByVal MHz As Double,
                              Optional ByVal Mode As String = "USB", Optional ByVal Offset As Double = 0,
                              Optional ByVal CTCSS As String = "<none>", Optional ByVal Deviation As String = "",
                              Optional ByVal ScanLockout As Boolean = False, Optional ByVal ds As dsSDRMemory = Nothing) As Integer
        If ds Is Nothing Then ds = dsMemory
        Dim dr As DataRow = ds.Tables("Memory").NewRow
        dr("Category") = Category
        dr("Description") = Description
        dr("RX_Frequency") = MHz
        dr("VFO") = "A"
        dr("Mode") = Mode
        dr("RX_Filter") = 3
        dr("Squelch_Status") = False
        dr("Squelch_Level") = -40
        dr("TX_Profile") = ""
        dr("Offset") = Offset
        dr("CTCSS") = CTCSS
        dr("Deviation") = Deviation
        dr("ScanLockout") = ScanLockout
        ds.Tables("Memory").Rows.Add(dr)
        ds.AcceptChanges()
        Return CInt(dr("Index"))
    End Function

    ''' <summary>Runs Action on this thread after Milliseconds, from inside a dialog's message loop.</summary>
    Friend Sub Later(ByVal Milliseconds As Integer, ByVal Action As Action)
        Dim t As New Timer With {.Interval = Milliseconds}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               t.Dispose()
                               Action()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Shows Form as a dialog, runs Action once it is up, then closes it if still open.</summary>
    Friend Sub ShowDialogAndDo(ByVal Form As Form, ByVal Action As Action)
        Dim Failure As Exception = Nothing
        Later(300, Sub()
                       Try
                           Action()
                       Catch ex As Exception
                           Failure = ex
                       Finally
                           If Form.Visible Then Form.Close()
                       End Try
                   End Sub)
        Form.ShowDialog()
        If Failure IsNot Nothing Then Throw New Exception("In " & Form.Name & ": " & Failure.Message, Failure)
    End Sub

    ''' <summary>Disposes every window a test left open, so that the next test starts without it.</summary>
    Friend Sub DisposeWindows()
        For Each Window As Form In Enumerable.ToList(Application.OpenForms.Cast(Of Form))
            Window.Dispose()
        Next
    End Sub

    ''' <summary>Lets the message loop run for Milliseconds.</summary>
    Friend Sub Pump(ByVal Milliseconds As Integer)
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        While Watch.ElapsedMilliseconds < Milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Answers the next message box with Result once it shows, or every one until the returned
    ''' timer is disposed; Caption then holds their titles.
    ''' </summary>
    Friend Function AnswerMessageBox(ByVal Result As DialogResult, ByVal Caption As Text.StringBuilder,
                                     Optional ByVal Every As Boolean = False) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType.Name = "MessageBoxForm" Then
                                       If Not Every Then t.Stop()
                                       Caption.Append(f.Text)
                                       ' a message box left with an owner fails in Mono's finalizer at the end of the run
                                       f.Owner = Nothing
                                       f.DialogResult = Result
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Calls a private member of the program, as its event handlers do.</summary>
    Friend Function CallPrivate(ByVal Target As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return Target.GetType.GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, Args)
    End Function

End Module

''' <summary>
''' The PowerSDR stand-in behind a null-modem link, as start.sh runs it: socat makes the
''' pseudo-terminal COM5 in Folder, which becomes the current folder, and joins it to the stand-in.
''' Log collects every command the stand-in received.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Friend Const PORT As String = "COM5"
    Friend ReadOnly Folder As String = NewTempFolder()
    Private ReadOnly Link As Process
    Private ReadOnly LogText As New Text.StringBuilder

    Public Sub New()
        Me.New("2.1.6.0")
    End Sub

    ''' <summary>A stand-in for PowerSDR of this version.</summary>
    Friend Sub New(ByVal Version As String)
        Dim Info As New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & Folder & PORT & " EXEC:""" &
            RepoRoot & "/build/PowerSDR " & RepoRoot & "/stubs/PowerSDR/bin/Debug/PowerSDR.exe""") With {
            .UseShellExecute = False, .RedirectStandardError = True}
        Info.EnvironmentVariables("PSDR_RADIOS") = "F5K:1234-5678,F3K:2345-6789,DEMO:"
        Info.EnvironmentVariables("PSDR_SIGNALS") = "14.2:150,146.52:200"
        Info.EnvironmentVariables("PSDR_VERSION") = Version
        Info.EnvironmentVariables.Remove("LD_PRELOAD")
        Link = Process.Start(Info)
        AddHandler Link.ErrorDataReceived, Sub(s, e)
                                               SyncLock LogText
                                                   LogText.AppendLine(e.Data)
                                               End SyncLock
                                           End Sub
        Link.BeginErrorReadLine()
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        While Not (IO.File.Exists(Folder & PORT) AndAlso Log.Contains("PowerSDR stand-in"))
            If Watch.ElapsedMilliseconds > 20000 Then Throw New TimeoutException("The PowerSDR stand-in did not start.")
            Threading.Thread.Sleep(50)
        End While
        Environment.CurrentDirectory = Folder
    End Sub

    Friend ReadOnly Property Log As String
        Get
            SyncLock LogText
                Return LogText.ToString
            End SyncLock
        End Get
    End Property

    ''' <summary>Opens the program's CAT port on the link, as ConnectToRadio does.</summary>
    Friend Sub OpenPort()
        Dim ErrMsg As String = ""
        Assert.True(OpenCOMport(PORT, "9600", "None", "8", "2", ErrMsg), ErrMsg)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If comCAT.IsOpen Then comCAT.Close()
        If Not Link.HasExited Then Link.Kill()
        Link.WaitForExit()
    End Sub

End Class

''' <summary>The program's default form instances, the ones its own code shows.</summary>
Friend Module ProgramForms
    Friend ReadOnly Property Forms As SDRMemory.My.MyProject.MyForms
        Get
            Return SDRMemory.My.MyProject.Forms
        End Get
    End Property
End Module
