' STAND-IN for PowerSDR, the radio console, with one radio behind it. It is not PowerSDR: it only
' lets SDRMemory's own code run here. It writes the files of PowerSDR's that SDRMemory reads
' (master.xml and the radio's database) and answers SDRMemory's CAT commands, read from standard
' input and answered on standard output, from a radio state that the set commands change.
' Every command received is logged on standard error. It ends when its input ends.
'
' Settings, from the environment (defaults in brackets):
'   PSDR_MODEL    the radio it reports: S1K, F1.5K, F3K, F5K or the FLEX-nnnn names (F5K)
'   PSDR_SERIAL   its serial number (1234-5678)
'   PSDR_RADIOS   the radios master.xml lists, model:serial separated by commas (the radio reported)
'   PSDR_VERSION  PowerSDR's version (2.1.6.0)
'   PSDR_OPTIONS  installed options: ATU, RX2 and VU digits, as ZZIO answers them (110)
'   PSDR_SIGNALS  signals on the air for the S-meter, MHz:level separated by commas (14.2:150)
Module PowerSDR

    ''' <summary>Radio state by command: a set command stores its value, a query answers it.</summary>
    Private ReadOnly State As New Dictionary(Of String, String) From {
        {"ZZFA", "00014200000"}, {"ZZFB", "00007100000"}, {"ZZMD", "01"}, {"ZZME", "01"},
        {"ZZFI", "03"}, {"ZZFJ", "03"}, {"ZZTP", "00"}, {"ZZSO", "0"}, {"ZZSQ", "040"},
        {"ZZOS", "0"}, {"ZZOT", "000000000"}, {"ZZFD", "1"}, {"ZZTA", "0"}, {"ZZTB", "00"},
        {"ZZRS", "0"}, {"ZZEM", "0"}}

    ''' <summary>Answered but never set: version, model, serial and options.</summary>
    Private ReadOnly Fixed As New Dictionary(Of String, String)

    Private ReadOnly Signals As New List(Of KeyValuePair(Of Double, Integer))

    Private Const NOISE_LEVEL As Integer = 20
    Private Const SIGNAL_WIDTH_HZ As Double = 3000

    Sub Main()
        Dim Settings As New Dictionary(Of String, String) From {
            {"model", "F5K"}, {"serial", "1234-5678"}, {"radios", ""}, {"version", "2.1.6.0"},
            {"options", "110"}, {"signals", "14.2:150"}}
        For Each Name As String In New List(Of String)(Settings.Keys)
            Dim Value As String = Environment.GetEnvironmentVariable("PSDR_" & UCase(Name))
            If Not String.IsNullOrEmpty(Value) Then Settings(Name) = Value
        Next
        If Settings("radios") = "" Then Settings("radios") = Settings("model") & ":" & Settings("serial")

        Dim RadioType As String = TypeOfModel(Settings("model"))
        Fixed("ZZVN") = Settings("version")
        Fixed("ZZFM") = CStr(Array.IndexOf(New String() {"S1K", "F5K", "F3K", "F1.5K"}, RadioType))
        Fixed("ZZSN") = Settings("serial")
        Fixed("ZZIO") = Settings("options")
        For Each pair As String In Split(Settings("signals"), ",")
            Dim parts() As String = Split(pair, ":")
            If parts.Length = 2 Then Signals.Add(New KeyValuePair(Of Double, Integer)(Val(parts(0)), CInt(Val(parts(1)))))
        Next

        WriteFiles(Settings("radios"), Settings("version"), RadioType, Settings("serial"))
        Console.Error.WriteLine("PowerSDR stand-in: " & RadioType & " " & Settings("serial") & ", v" & Settings("version"))

        Dim Input As IO.Stream = Console.OpenStandardInput()
        Dim Output As IO.Stream = Console.OpenStandardOutput()
        Dim Command As New Text.StringBuilder
        Do
            Dim b As Integer = Input.ReadByte()
            If b < 0 Then Exit Do
            If b = Asc(";") Then
                Dim Reply As String = Answer(Command.ToString.Trim)
                Console.Error.WriteLine("<- " & Command.ToString.Trim & ";" & If(Reply = "", "", "   -> " & Reply))
                If Reply <> "" Then
                    Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(Reply)
                    Output.Write(bytes, 0, bytes.Length)
                    Output.Flush()
                End If
                Command.Clear()
            ElseIf b >= 32 Then
                Command.Append(Chr(b))
            End If
        Loop
    End Sub

    ''' <summary>The reply to one command (without its ";"), or "" for a set command.</summary>
    Friend Function Answer(ByVal Cmd As String) As String
        Dim Name As String = UCase(Left(Cmd, 4))
        Dim Value As String = Mid(Cmd, 5)
        If Fixed.ContainsKey(Name) AndAlso Value = "" Then Return Name & Fixed(Name) & ";"
        If State.ContainsKey(Name) Then
            If Value = "" Then Return Name & State(Name) & ";"
            State(Name) = Value
            Return ""
        End If
        Select Case Name
            Case "ZZMN"
                Return Name & Value & FilterNames(CInt(Val(Value))) & ";"
            Case "ZZSM"
                Dim Hz As Double = Val(State(If(Value = "1", "ZZFB", "ZZFA")))
                Return Name & Value & Format(SMeter(Hz), "000") & ";"
        End Select
        Return "?;"
    End Function

    ''' <summary>The level of a listed signal within SIGNAL_WIDTH_HZ of the frequency, else noise.</summary>
    Private Function SMeter(ByVal Hz As Double) As Integer
        For Each s As KeyValuePair(Of Double, Integer) In Signals
            If Math.Abs(s.Key * 1000000 - Hz) <= SIGNAL_WIDTH_HZ Then Return s.Value
        Next
        Return NOISE_LEVEL
    End Function

    ''' <summary>Twelve fields of 15 characters, the filter's name in the first 5.</summary>
    Private Function FilterNames(ByVal ModeNr As Integer) As String
        Dim Names As String
        Select Case ModeNr
            Case 3, 4 : Names = "1.0k 800 750 600 500 400 250 100 50 25"            'CWL, CWU
            Case 2, 5, 6, 10 : Names = "16k 12k 10k 8.0k 6.6k 5.2k 4.0k 3.1k 2.9k 2.4k"   'DSB, FM, AM, SAM
            Case Else : Names = "5.0k 4.4k 3.8k 3.3k 2.9k 2.7k 2.4k 2.1k 1.8k 1.0k"
        End Select
        Dim Fields As New Text.StringBuilder
        For Each n As String In Split(Names & " Var1 Var2", " ")
            Fields.Append(n.PadRight(15))
        Next
        Return Fields.ToString
    End Function

    Private Function TypeOfModel(ByVal Model As String) As String
        Select Case UCase(Replace(Model, "-", ""))
            Case "S1K", "SDR1K", "SDR1000" : Return "S1K"
            Case "F1.5K", "FLEX1500" : Return "F1.5K"
            Case "F3K", "FLEX3000" : Return "F3K"
            Case Else : Return "F5K"
        End Select
    End Function

    ''' <summary>
    ''' master.xml with every listed radio, and the reporting radio's database with a few TX
    ''' profiles when it does not exist yet.
    ''' </summary>
    Private Sub WriteFiles(ByVal Radios As String, ByVal Version As String, ByVal RadioType As String, ByVal Serial As String)
        Dim Folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "FlexRadio Systems")
        IO.Directory.CreateDirectory(Folder)

        Dim Master As New DataSet("Master")
        With Master.Tables.Add("Radios")
            .Columns.Add("Model")
            .Columns.Add("Serial")
            For Each Radio As String In Split(Radios, ",")
                Dim parts() As String = Split(Radio, ":")
                .Rows.Add(parts(0), If(parts.Length > 1, parts(1), ""))
            Next
        End With
        Master.WriteXml(IO.Path.Combine(Folder, "master.xml"), XmlWriteMode.WriteSchema)

        Dim DbFolder As String = IO.Path.Combine(Folder, "PowerSDR v" & Left(Version, InStrRev(Version, ".") - 1))
        Dim DbFile As String = IO.Path.Combine(DbFolder, "database_" & RadioType & "_" & Serial & ".xml")
        If IO.File.Exists(DbFile) Then Exit Sub
        IO.Directory.CreateDirectory(DbFolder)
        Dim Database As New DataSet("PowerSDR")
        With Database.Tables.Add("TXProfile")
            .Columns.Add("Name")
            For Each Profile As String In {"Default", "Default DX", "AM", "Digi", "FM"}
                .Rows.Add(Profile)
            Next
        End With
        Database.WriteXml(DbFile, XmlWriteMode.WriteSchema)
    End Sub

End Module
