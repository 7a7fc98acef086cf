''' <summary>
''' The memory file of one radio: its memory channels, the favorites buttons and the CAT port
''' settings. Index numbers new memories itself; the other columns are set by the code that adds
''' the row.
''' </summary>
Partial Public Class dsSDRMemory
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsSDRMemory"

        With Tables.Add("Memory").Columns
            .Add("Index", GetType(Integer)).AutoIncrement = True
            .Add("Category", GetType(String))
            .Add("Description", GetType(String))
            .Add("RX_Frequency", GetType(Double))
            .Add("VFO", GetType(String))
            .Add("Mode", GetType(String))
            .Add("RX_Filter", GetType(Byte))
            .Add("Squelch_Status", GetType(Boolean))
            .Add("Squelch_Level", GetType(Integer))
            .Add("TX_Profile", GetType(String))
            .Add("Offset", GetType(Double))
            .Add("CTCSS", GetType(String))
            .Add("Deviation", GetType(String))
            .Add("ScanLockout", GetType(Boolean))
        End With

        With Tables.Add("Favorites").Columns
            .Add("Button", GetType(Integer))
            .Add("Memory", GetType(Integer))
            .Add("Label", GetType(String))
        End With

        With Tables.Add("COMport").Columns
            .Add("PortName", GetType(String))
            .Add("BaudRate", GetType(String))
            .Add("Parity", GetType(String))
            .Add("DataBits", GetType(String))
            .Add("StopBits", GetType(String))
        End With
    End Sub

End Class
