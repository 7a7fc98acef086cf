' Shared helpers for a Windows Forms program: Win32 declarations and constants, public fields that
' hold the program's identity, and helpers for number and time conversion, files, the registry,
' web downloads and timing. InitializeProgramInfo should run early, because it fills MyName,
' MyVersion, MyReleaseDate and MyDataPath, and LogException builds its header and log path from
' them. ExitProgram raises ExitInProgress before it closes any form, so code run while forms close
' can read it. Option Compare Text makes =, Like, Select Case and Strings functions such as
' Replace ignore case unless a call passes CompareMethod.Binary, and GetTimeFromString depends on
' that difference.
Option Compare Text
Imports System.Globalization
Imports System.IO

Module modCommon
#Region "'Win32 API references'"
    ''' <summary>
    ''' Paired below with HWND_TOPMOST, HWND_NOTOPMOST and FLAGS; with FLAGS the call changes only
    ''' the z-order and leaves position and size as they are.
    ''' </summary>
    Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Declare Sub Sleep Lib "Kernel32" (ByVal dwMilliseconds As Integer)
    ''' <summary>
    ''' The alias selects the ANSI entry point, so lpBuffer must be pre-filled to the size given in
    ''' nSize; nSize is ByRef because the API writes back the length it used.
    ''' </summary>
    Declare Function GetNTuserName Lib "advapi32.dll" _
        Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) _
    As Integer
    Declare Function GetFocus Lib "user32.dll" () As Integer
    Declare Function SetFocusAPI Lib "user32.dll" Alias "SetFocus" (ByVal hwnd As Integer) As Integer

    ''' <summary>
    ''' pData is passed ByRef so the shell can fill in the structure for query messages such as
    ''' ABM_GETTASKBARPOS.
    ''' </summary>
    Declare Function SHAppBarMessage Lib "shell32.dll" (ByVal dwMessage As Integer, ByRef pData As APPBARDATA) As Integer

    Declare Function GetForegroundWindow Lib "user32.dll" () As Integer
    Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' GetWindowText copies at most nMaxCount - 1 characters plus a terminating null into lpString,
    ''' so the caller must size the buffer first, as GetActiveWindowTitleText does.
    ''' </summary>
    Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String, ByVal nMaxCount As Integer) As Integer

    ''' <summary>
    ''' Field order and Integer widths give the marshalled layout that SHAppBarMessage reads, so
    ''' fields must not be reordered; cbSize is meant to hold the structure's byte size.
    ''' </summary>
    Public Structure APPBARDATA
        Dim cbSize As Integer
        Dim hwnd As Integer
        Dim uCallbackMessage As Integer
        Dim uEdge As Integer
        Dim rc As RECT
        Dim lParam As Integer
    End Structure
    ''' <summary>
    ''' Left, top, right and bottom edges in that order, as the shell's RECT expects; embedded in
    ''' APPBARDATA.rc.
    ''' </summary>
    Public Structure RECT
        Dim X0 As Integer
        Dim Y0 As Integer
        Dim X1 As Integer
        Dim Y1 As Integer
    End Structure

    ''' <summary>
    ''' Message codes for SHAppBarMessage's dwMessage argument.
    ''' </summary>
    Public Const ABM_NEW As Short = 0
    Public Const ABM_REMOVE As Short = 1
    Public Const ABM_QUERYPOS As Short = 2
    Public Const ABM_SETPOS As Short = 3
    Public Const ABM_GETSTATE As Short = 4
    Public Const ABM_GETTASKBARPOS As Short = 5
    Public Const ABM_ACTIVATE As Short = 6
    Public Const ABM_GETAUTOHIDEBAR As Short = 7
    Public Const ABM_SETAUTOHIDEBAR As Short = 8
    Public Const ABM_WINDOWPOSCHANGED As Short = 9

    ''' <summary>
    ''' State bits returned by ABM_GETSTATE; ABS_BOTH is the two flags combined.
    ''' </summary>
    Public Const ABS_AUTOHIDE As Short = 1
    Public Const ABS_ALWAYSONTOP As Short = 2
    Public Const ABS_BOTH As Short = 3

    Public Const SWP_NOMOVE As Short = 2
    Public Const SWP_NOSIZE As Short = 1
    ''' <summary>
    ''' 2 Or 1 = 3, which tells SetWindowPos to ignore X, Y, cx and cy.
    ''' </summary>
    Public Const FLAGS As Short = SWP_NOMOVE Or SWP_NOSIZE

    ''' <summary>
    ''' Passed as hWndInsertAfter, widened to Integer for the call.
    ''' </summary>
    Public Const HWND_TOPMOST As Short = -1
    Public Const HWND_NOTOPMOST As Short = -2

#End Region
#Region " '<enum> "
    ''' <summary>
    ''' Values run row by row, left to right, from 0 to 8. They do not match the vbWindow* numbering
    ''' below, where the center is 0 rather than 4, so the two sets cannot be swapped.
    ''' </summary>
    Public Enum enumPosition As Byte
        POSITION_TOP_LEFT = 0 ' Top Left
        POSITION_TOP_CENTER = 1 ' Top Center
        POSITION_TOP_RIGHT = 2 ' Top Right
        POSITION_CENTER_LEFT = 3 ' Middle Left
        POSITION_CENTER = 4 ' Center
        POSITION_CENTER_RIGHT = 5 ' Center Right
        POSITION_BOTTOM_LEFT = 6 ' Bottom Left
        POSITION_BOTTOM_CENTER = 7 ' Bottom Center
        POSITION_BOTTOM_RIGHT = 8 ' Bottom Right
    End Enum
#End Region
#Region " '<constant>  Color "
    'Pastel VB colors
    Public Const vbPaleGray As Integer = &HE0E0E0
    ''' <summary>
    ''' VB color integers hold blue in the high byte and red in the low byte, so &amp;HC0C0FF is the
    ''' pale red and &amp;HFFC0C0 the pale blue.
    ''' </summary>
    Public Const vbLightGray As Integer = &HC0C0C0
    Public Const vbDarkGray As Integer = &H808080
    Public Const vbPaleRed As Integer = &HC0C0FF
    Public Const vbLightRed As Integer = &H8080FF
    Public Const vbPaleYellow As Integer = &HC0FFFF
    Public Const vbLightYellow As Integer = &H80FFFF
    Public Const vbPaleGreen As Integer = &HC0FFC0
    Public Const vbLightGreen As Integer = &H80FF80
    Public Const vbPaleCyan As Integer = &HFFFFC0
    Public Const vbLightCyan As Integer = &HFFFF80
    Public Const vbPaleBlue As Integer = &HFFC0C0
    Public Const vbLightBlue As Integer = &HFF8080
    Public Const vbPaleMagenta As Integer = &HFFC0FF
    Public Const vbLightMagenta As Integer = &HFF80FF
#End Region
#Region "Window and mouse constants"
    Public Const vbWindowNormal As Short = 0
    Public Const vbWindowMinimized As Short = 1
    Public Const vbWindowMaximized As Short = 2

    ''' <summary>
    ''' Placement codes relative to the parent window, starting with the center at 0.
    ''' </summary>
    Public Const vbWindowCenter As Short = 0 ' Center of the parent window
    Public Const vbWindowTopLeft As Short = 1 ' Top Left corner of parent window
    Public Const vbWindowTopCenter As Short = 2 ' Centered at top of parent window
    Public Const vbWindowTopRight As Short = 3 ' Top Right corner of parent window
    Public Const vbWindowLeftCenter As Short = 4 ' Center Left of parent window
    Public Const vbWindowRightCenter As Short = 5 ' Center Right of parent window
    Public Const vbWindowBottomLeft As Short = 6 ' Bottom Left corner of parent window
    Public Const vbWindowBottomCenter As Short = 7 ' Centered at bottom of parent window
    Public Const vbWindowBottomRight As Short = 8

    Public Const MOUSE_POINTER_DEFAULT As Short = 0
    Public Const MOUSE_POINTER_ARROW As Short = 1
    Public Const MOUSE_POINTER_CROSSHAIR As Short = 2
    Public Const MOUSE_POINTER_IBEAM As Short = 3
    Public Const MOUSE_POINTER_ICON_POINTER As Short = 4
    Public Const MOUSE_POINTER_SIZE_POINTER As Short = 5
    Public Const MOUSE_POINTER_SIZE_NE_SW As Short = 6
    Public Const MOUSE_POINTER_SIZE_N_S As Short = 7
    Public Const MOUSE_POINTER_SIZE_NW_SE As Short = 8
    Public Const MOUSE_POINTER_SIZE_W_E As Short = 9
    Public Const MOUSE_POINTER_UP_ARROW As Short = 10
    Public Const MOUSE_POINTER_HOURGLASS As Short = 11
    Public Const MOUSE_POINTER_NO_DROP As Short = 12
#End Region
#Region " '------- Local variables --------- "
    ''' <summary>
    ''' Empty until InitializeProgramInfo fills them from assembly attributes and My.Settings.
    ''' </summary>
    Public MyVersion As String = ""
    Public MyFullName As String = ""
    Public MyName As String = ""
    Public MyPath As String = ""
    Public MyDataPath As String = ""
    Public MyReleaseDate As String = ""
    Public MyCopyright As String = ""
    Public MyDescription As String = ""
    Public MyProductName As String = ""
    Public MyTitle As String = ""
    Public MyCompany As String = ""

    ''' <summary>
    ''' Starts as one empty element; InitializeCompanyInformation rebuilds it with one to three
    ''' address lines.
    ''' </summary>
    Public MyAddress() As String = {""}
    Public MyAuthor As String = ""
    Public MyWeb As String = ""
    Public MyPhone As String = ""

    ''' <summary>
    ''' Inside CancelUnload this field is shadowed by a ByRef parameter of the same name, so that
    ''' function reads only what its caller passes.
    ''' </summary>
    Public AbortProgram As Boolean = False
    ''' <summary>
    ''' Set by ExitProgram before it starts closing forms, and never cleared in this module.
    ''' </summary>
    Public ExitInProgress As Boolean = False
#End Region
    Friend ReadOnly Property DecimalSeparator() As String
        Get
            ' "." or "," depending on the user's regional settings; read on each access, so a
            ' culture change takes effect at once.
            Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Get
    End Property
    Public Function AppData() As String
        ' Roaming application-data folder of the current user; InitializeProgramName builds
        ' MyDataPath under the same folder.
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    End Function
    Public Function AppHasFocus() As Boolean
        ' GetFocus returns a handle only when the focused window belongs to the calling thread's
        ' message queue, so zero means focus is in another program's window or in none.
        AppHasFocus = Not (GetFocus() = 0)
    End Function

    ''' <summary>
    ''' Returns True, meaning the unload should be cancelled, only when AbortProgram is True and the
    ''' user answers No; with AbortProgram False no dialog appears and False is returned.
    ''' </summary>
    Public Function CancelUnload(ByRef AbortProgram As Boolean) As Boolean
        CancelUnload = False
        Dim Msg As String = ""

        If Not AbortProgram Then Exit Function

        Msg = "Are you sure you want to exit the program?"
        CancelUnload = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Confirm Exit") = MsgBoxResult.No
    End Function

    Public Function CheckForProcess(ByVal ProcessName As String) As Boolean
        Try
            Dim pArray() As Process

            ' GetProcessesByName returns an empty array when nothing matches, so pArray(0) throws
            ' and the Catch turns that into False; the name is given without the .exe extension.
            pArray = Process.GetProcessesByName(ProcessName)
            Return Not IsNothing(pArray(0))
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function Frac(ByVal X As Single) As Single
        ' Fix truncates toward zero, so the fraction keeps the sign of X: Frac(2.75) = 0.75 and
        ' Frac(-2.75) = -0.75.
        Return X - Fix(X)
    End Function
    Public Function Frac(ByVal X As Double) As Double
        Return X - Fix(X)
    End Function
    ''' <summary>
    ''' Converts a base-N digit string, with N from 2 to 36 and digits 0-9 then A-Z, into a decimal
    ''' digit string. Trace "1F" with N = 16: '1' gives x = 1, then 'F' gives y = 15 and x = 16 * 1
    ''' + 15 = 31, so the result is "31".
    ''' </summary>
    Public Function FromBaseN(ByRef BaseN As String, ByRef N As Short) As String
        Dim BaseNx As String
        Dim Digit As String
        Dim x As Integer
        Dim y As Short
        ' The Integer -1 becomes the string "-1", which is returned when N is out of range or a
        ' digit is too large for the base.
        Dim Temp As String = -1
        Dim IsValid As Boolean = False

        If N < 2 Or N > 36 Then
            Temp = -1
        Else
            BaseNx = BaseN
            x = 0
            IsValid = True

            Do While Len(BaseNx) > 0 And IsValid
                Digit = Left(BaseNx, 1)

                Select Case Digit
                    Case "0" To "9" : y = CShort(Val(Digit))
                    Case "A" To "Z" : y = Asc(Digit) - Asc("A") + 10
                End Select

                If y > N - 1 Then
                    Temp = -1
                    IsValid = False
                Else
                    ' Each new digit shifts the value accumulated so far one place left in base N.
                    x = N * x + y
                    ' Chop the first digit off of the base-N number and
                    ' get the next digit.
                    BaseNx = Mid(BaseNx, 2)
                    ' Refreshed after every digit; if a later digit fails, the result is reset to
                    ' "-1" instead of holding a partial value.
                    Temp = Trim(Str(x))
                End If
            Loop
        End If
        FromBaseN = Temp
    End Function
    Public Function GetActiveWindowTitleText() As String
        Dim hwnd As Integer
        Dim StrLen As Integer
        Dim Buffer As String

        hwnd = GetForegroundWindow()
        ' The extra one leaves room for the terminating null that GetWindowText writes.
        StrLen = GetWindowTextLength(hwnd) + 1

        Buffer = Space(StrLen)

        GetWindowText(hwnd, Buffer, StrLen)

        ' Drops the last buffer position, which held the null.
        Buffer = Left(Buffer, StrLen - 1)
        GetActiveWindowTitleText = Buffer
    End Function
    ''' <summary>
    ''' Downloads DataURL/FileName into FilePath\FileName and returns True; it returns False with
    ''' ErrMsg set only when a WebException is raised.
    ''' </summary>
    Public Function GetFileFromInternet(ByVal DataURL As String, ByVal FileName As String, ByVal FilePath As String,
                                        Optional ByVal Overwrite As Boolean = False,
                                        Optional ByRef ErrMsg As String = "") As Boolean
        Try
            '-- Make sure all the paths are well-formed
            If Right(FilePath, 1) <> "\" Then FilePath &= "\"
            Dim DestFullName As String = FilePath & FileName
            ' Forward slash for the URL and backslash for the local path, so FileName can be
            ' joined to either by plain concatenation.
            If Right(DataURL, 1) <> "/" Then DataURL &= "/"
            Dim SrcFullName As String = DataURL & FileName

            If My.Computer.FileSystem.FileExists(DestFullName) Then
                If Overwrite Then
                    My.Computer.FileSystem.DeleteFile(DestFullName)
                Else
                    ' ApplicationException is not a WebException, so it is not caught below and
                    ' reaches the caller instead of setting ErrMsg; the same holds for a failing
                    ' DeleteFile.
                    Throw New ApplicationException("Destination file already exists.")
                End If
            End If

            ' Lets pending window messages run before the download, which blocks this thread until
            ' it finishes.
            Application.DoEvents()

            Dim client As Net.WebClient = New Net.WebClient()
            client.DownloadFile(SrcFullName, DestFullName)

            Return True
        Catch ex As Net.WebException
            ErrMsg = "Error getting file from the web site." & vbCrLf & vbCrLf & "URL = " & DataURL & FileName & vbCrLf & vbCrLf & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Registry.GetValue returns Nothing when the key itself does not exist and DefaultValue when
    ''' only the value is missing; both cases end with DefaultValue in KeyValue.
    ''' </summary>
    Public Function GetRegistryKeyValue(ByVal KeyName As String, ByVal ValueName As String, ByRef KeyValue As String, Optional ByRef DefaultValue As String = "<not found>", Optional ByRef ErrMsg As String = "") As Boolean
        Try
            KeyValue = My.Computer.Registry.GetValue(KeyName, ValueName, DefaultValue)
            If IsNothing(KeyValue) Then
                KeyValue = DefaultValue
            End If

            ' Only the literal "<not found>" marks a miss, compared without regard to case, so a
            ' caller who passes another DefaultValue gets True with that default when nothing is
            ' stored.
            If KeyValue = "<not found>" Then
                ErrMsg = "Key """ & KeyName & "\" & ValueName & """ not found."
                Return False
            Else
                ErrMsg = ""
                Return True
            End If
        Catch ex As Exception
            KeyValue = ""
            ErrMsg = ex.Message
            Return False
        End Try
    End Function
    Public Function GetRegistryTime(ByRef Section As String, ByRef Key As String, ByRef DefaultValue As String) As Date
        Dim Temp As String

        ' GetSetting reads the VB program-settings area of the current user's registry under the
        ' product name, section and key; the text is trimmed and capitalised before parsing.
        Temp = Trim(UCase(GetSetting(Application.ProductName, Section, Key, DefaultValue)))
        GetRegistryTime = GetTimeFromString(Temp)
    End Function
    Public Function GetTextFromInternet(ByVal DataURL As String, ByVal FileName As String, ByRef FileText As String, Optional ByRef ErrMsg As String = "") As Boolean
        Try
            '-- Make sure DateURL is well-formed
            If Right(DataURL, 1) <> "/" Then DataURL &= "/"
            ' The trailing slash makes the Uri(base, relative) constructor put FileName after the
            ' last path segment; without it FileName would replace that segment.
            Dim SrcUri As Uri = New Uri(DataURL)
            Dim DocumentUri As Uri = New Uri(SrcUri, FileName)
            Dim client As Net.WebClient = New Net.WebClient()

            Dim Document As String = client.DownloadString(DocumentUri)

            '-- Remove any CR-LF and/or LF-CR pairs
            Document = Replace(Document, vbCrLf, Chr(30))
            ' CRLF pairs are turned into one marker first so each ends as a single break, then
            ' lone CR and LF each become the marker; an LF-CR pair therefore yields two breaks.
            ' Any Chr(30) already in the document also ends up as a CR.
            Document = Replace(Document, vbCr, Chr(30))
            Document = Replace(Document, vbLf, Chr(30))
            '-- And return each line feed as just a carriage return
            Document = Replace(Document, Chr(30), vbCr)

            '-- Return the file to the caller
            FileText = Document
            Return True
        Catch ex As Net.WebException
            ErrMsg = "Error getting file from the FENVEVIK web site." & vbCrLf & vbCrLf & "URL = " & DataURL & FileName & vbCrLf & vbCrLf & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Accepts either a date/time string or a duration made of numbers and unit words, and returns
    ''' a Date counted from the OLE Automation base date at midnight.
    ''' </summary>
    Public Function GetTimeFromString(ByVal TimeString As String) As Date
        Dim Temp As String
        Dim i As Short
        Dim n As Short
        Dim TimeParts() As String
        Dim Amount() As String
        Dim Result As Date

        Temp = TimeString
        If IsDate(Temp) Then
            Result = CDate(Temp)
        ElseIf Len(Trim(Temp)) = 0 Then
            ' A blank string or "0" gives the base date itself, so no time has elapsed.
            Result = Date.FromOADate(0)
        ElseIf Temp = "0" Then
            Result = Date.FromOADate(0)
        Else
            '-- Remove any embedded blanks, in capitals
            Temp = UCase(Replace(Temp, " ", ""))
            '-- Replace the various combinations of year, day, hour, etc. with standard timespan substrings
            Temp = Replace(Temp, "YEARS", ",yyyy|")
            ' Longer spellings must be replaced before shorter ones (YEARS, YEAR, YR), and a single
            ' letter only after every word that holds it (Y after DAY, D after SECOND). Otherwise a
            ' single letter would match inside a longer word and leave stray letters behind. Single
            ' letters match capitals only, so they leave the lower-case codes already put in alone.
            Temp = Replace(Temp, "YEAR", ",yyyy|")
            Temp = Replace(Temp, "YR", ",yyyy|")
            ' "m" is DateAdd's month code and "n" its minute code, so MONTH and MON map to months
            ' while a lone capital M further down maps to minutes.
            Temp = Replace(Temp, "MONTHS", ",m|")
            Temp = Replace(Temp, "MONTH", ",m|")
            Temp = Replace(Temp, "MON", ",m|")
            Temp = Replace(Temp, "DAYS", ",d|")
            Temp = Replace(Temp, "DAY", ",d|")
            Temp = Replace(Temp, "Y", ",yyyy|", Compare:=CompareMethod.Binary)
            Temp = Replace(Temp, "HOURS", ",h|")
            Temp = Replace(Temp, "HOUR", ",h|")
            Temp = Replace(Temp, "HRS", ",h|")
            Temp = Replace(Temp, "HR", ",h|")
            Temp = Replace(Temp, "H", ",h|", Compare:=CompareMethod.Binary)
            Temp = Replace(Temp, "MINUTES", ",n|")
            Temp = Replace(Temp, "MINUTE", ",n|")
            Temp = Replace(Temp, "MINS", ",n|")
            Temp = Replace(Temp, "MIN", ",n|")
            Temp = Replace(Temp, "M", ",n|", Compare:=CompareMethod.Binary)
            Temp = Replace(Temp, "SECONDS", ",s|")
            Temp = Replace(Temp, "SECOND", ",s|")
            Temp = Replace(Temp, "D", ",d|", Compare:=CompareMethod.Binary)
            Temp = Replace(Temp, "SECS", ",s|")
            Temp = Replace(Temp, "SEC", ",s|")
            Temp = Replace(Temp, "S", ",s|", Compare:=CompareMethod.Binary)

            '-- chop off any extraneous terminators
            Do While Right(Temp, 1) = "|"
                Temp = Left(Temp, Len(Temp) - 1)
            Loop

            '-- Parse the string into each time amount
            TimeParts = Split(Temp, "|")
            ' Trace "2 hours 30 minutes": blanks removed gives "2HOURS30MINUTES", HOURS becomes
            ' ",h|" and MINUTES becomes ",n|", giving "2,h|30,n|"; the trailing "|" is chopped and
            ' Split yields "2,h" and "30,n".
            n = UBound(TimeParts)
            Result = Date.FromOADate(0)        '-- set result equal to midnight (zero)
            For i = 0 To n
                Amount = Split(TimeParts(i), ",")
                ' Amount(0) is the number and Amount(1) the DateAdd interval; parts add up left to
                ' right, so the trace above adds 2 hours, then 30 minutes, to the base, giving
                ' 02:30.
                Result = DateAdd(Amount(1), Val(Amount(0)), Result)
            Next i
        End If
        Return Result
    End Function
    ''' <summary>
    ''' "&amp;H1F", "1FH" and "01FH" all give 31, while "31" gives 31 as a decimal.
    ''' </summary>
    Public Function HexValue(ByVal ValueStr As String) As Short
        '-- Determine if hexadecimal value.  Accept any of the following formats:
        '--      &HXXXX
        '--      0XXXXH
        '--      XXXXH
        '-- Anything else is treated as a decimal (XXXX) value

        If UCase(Left(ValueStr, 2)) = "&H" Then
            Return CShort(Val(ValueStr))
        ElseIf UCase(Right(ValueStr, 1)) = "H" Then
            ' The trailing H is cut off and "&h" put in front so Val reads the rest as
            ' hexadecimal.
            Return CShort(Val("&h" & Left(ValueStr, Len(ValueStr) - 1)))
        Else
            Return CShort(Val(ValueStr))
        End If
    End Function
    Public Function IsLowerCase(ByRef xChar As String) As Boolean
        Dim Letter As String
        Letter = Left(xChar, 1)
        If Letter >= "a" AndAlso Letter <= "z" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Names are matched with the module's text comparison, so the case of strForm does not matter;
    ''' frm is Object, so Name is resolved at run time.
    ''' </summary>
    Friend Function IsOpenForm(ByVal strForm As String) As Boolean
        For Each frm As Object In Application.OpenForms
            If frm.Name = strForm Then Return True
        Next
        Return False
    End Function
    Public Function IsTrue(ByRef Xstr As String) As Boolean
        ' Only these spellings count, checked after UCase; any other text, including one with
        ' surrounding blanks, returns False.
        Select Case UCase(Xstr)
            Case "T" : Return True
            Case "TRUE" : Return True
            Case "Y" : Return True
            Case "YES" : Return True
            Case "ON" : Return True
            Case "1" : Return True
            Case "-1" : Return True

            Case Else : Return False
        End Select
    End Function
    Public Function IsUpperCase(ByRef xChar As String) As Boolean
        Dim Letter As String
        Letter = Left(xChar, 1)
        If Letter >= "A" AndAlso Letter <= "Z" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads text in the form Point.ToString produces, such as "{X=10,Y=20}", giving (10, 20); when
    ''' either X= or Y= is missing, both coordinates are reset to 0.
    ''' </summary>
    Public Function LocationFromString(ByVal LocationStr As String) As Point
        Dim Temp As Point
        Dim LocationParts() As String
        Dim i As Integer
        Dim XFound As Boolean = False
        Dim YFound As Boolean = False
        Dim xx As String

        xx = LocationStr
        xx = Replace(xx, "{", "")
        xx = Replace(xx, "}", "")
        LocationParts = Split(xx, ",")
        For i = 0 To UBound(LocationParts)
            ' Under Option Compare Text, Like also accepts "x=", and Replace strips the prefix
            ' without regard to case too.
            If LocationParts(i) Like "X=*" Then
                LocationParts(i) = Replace(LocationParts(i), "X=", "")
                Temp.X = CInt(Val(LocationParts(i)))
                XFound = True
            ElseIf LocationParts(i) Like "Y=*" Then
                LocationParts(i) = Replace(LocationParts(i), "Y=", "")
                Temp.Y = CInt(Val(LocationParts(i)))
                YFound = True
            End If
        Next
        If Not (XFound And YFound) Then
            Temp.X = 0
            Temp.Y = 0
        End If
        LocationFromString = Temp
    End Function
    ''' <summary>
    ''' Reads the whole file into FileText; for a missing file it returns False with ErrMsg naming
    ''' the file and leaves FileText untouched.
    ''' </summary>
    Public Function ReadTextFile(ByVal FileName As String, ByRef FileText As String, Optional ByRef ErrMsg As String = "") As Boolean
        Dim sr As StreamReader = Nothing      '-- system reader for opening text file

        Try
            If My.Computer.FileSystem.FileExists(FileName) Then
                sr = New StreamReader(FileName)
                FileText = sr.ReadToEnd()
                sr.Close()
                ErrMsg = ""
                Return True
            Else : ErrMsg = "File not found:  " & FileName
                Return False
            End If

        Catch ex As Exception
            ErrMsg = ex.Message
            ' Closes the reader when the exception came after it was opened, so the file handle is
            ' released.
            If Not IsNothing(sr) Then sr.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' SetValue creates the key when needed and stores KeyValue as a string value; any exception
    ''' becomes ErrMsg and a False result.
    ''' </summary>
    Public Function SetRegistryKeyValue(ByVal KeyName As String, ByVal ValueName As String, ByVal KeyValue As String,
                                        Optional ByRef ErrMsg As String = "") As Boolean
        Try
            My.Computer.Registry.SetValue(KeyName, ValueName, KeyValue)
            Return True
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Converts a non-negative decimal string to base N from 2 to 36, returning "&lt;error&gt;" for
    ''' a bad base or negative input. Trace "31" with N = 16: 31 Mod 16 = 15 gives "F" and i becomes
    ''' 1; 1 Mod 16 = 1 gives "1F"; i becomes 0 and the loop ends. Input 0 produces no digits.
    ''' </summary>
    Public Function ToBaseN(ByRef Base10 As String, ByRef N As Short) As String
        Dim i As Integer
        Dim BaseN As String
        Dim Digit As Short
        Dim c As String

        If N < 2 Or N > 36 Then ToBaseN = "<error>" : Return ToBaseN
        If Val(Base10) < 0 Then Return "<error>"

        BaseN = ""
        ' CInt rounds a fractional input to a whole number before conversion.
        i = CInt(Val(Base10))
        Do While i > 0
            Digit = i Mod N
            '-- Convert the digit to A0 to Z9
            Select Case Digit
                Case 0 To 9
                    c = Chr(Asc("0"c) + Digit)        ' 0 = digit 0, etc
                Case Else
                    c = Chr(Asc("A"c) + Digit - 10)   ' A = digit 10, etc
            End Select
            ' Digits come out least significant first, so each is prepended.
            BaseN = c & BaseN
            i \= N
        Loop
        Return BaseN
    End Function
    ''' <summary>
    ''' Returns True when the URL answers without an exception; otherwise ErrMsg carries the
    ''' exception message.
    ''' </summary>
    Public Function WebSiteIsAvailable(ByVal WebURL As String, Optional ByRef ErrMsg As String = "") As Boolean
        Try
            '-- Try and get a response from the requested web site
            Dim request As Net.WebRequest = Net.WebRequest.Create(WebURL)

            '-- As soon as we head a response from the web site, we know it is available.
            Using response As Net.WebResponse = request.GetResponse()
                ' ContentLength is -1 when the server sends no length, so only an explicit zero
                ' counts as unavailable. A -1 response returns True. The response is closed.
                If response.ContentLength = 0 Then
                    ErrMsg = "Website returned zero bytes."
                    Return False
                Else
                    Return True
                End If
            End Using
        Catch ex As Exception
            '-- If we get an exception, then the web site is unavailable.
            ErrMsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The directory is the text before the last backslash of FileName; with CreateDirectory True,
    ''' a missing directory is created instead of being reported in ErrMsg.
    ''' </summary>
    Public Function WriteTextFile(ByVal FileName As String, ByVal FileText As String, Optional ByVal CreateDirectory As Boolean = False, Optional ByRef ErrMsg As String = "") As Boolean
        Dim sw As StreamWriter = Nothing      '-- system writer for writing text files
        Dim CurDir As String
        Dim Backslash As Integer
        Dim Success As Boolean

        Success = True

        '-- If the target directory does not exist, either create the direcory, if requested, or
        '-- return an error to the caller

        Backslash = InStrRev(FileName, "\")
        CurDir = Left(FileName, Backslash - 1)
        If Not Directory.Exists(CurDir) Then
            If CreateDirectory Then
                Try
                    Directory.CreateDirectory(CurDir)
                Catch ex As Exception
                    ErrMsg = "Error creating directory:  " & ex.Message
                    WriteTextFile = False
                    Success = False
                End Try
            Else
                ErrMsg = "Directory """ & CurDir & """ cannot be found."
                Success = False
            End If
        End If

        '-- If everything is OK, then write the text file to disk.

        If Success Then
            Try
                ' This StreamWriter constructor replaces an existing file rather than appending to
                ' it.
                sw = New StreamWriter(FileName)
                sw.Write(FileText)
                sw.Close()
                ErrMsg = ""
                Success = True
            Catch ex As Exception
                ErrMsg = ex.Message
                If Not IsNothing(sw) Then sw.Close()
                Success = False
            End Try
        End If
        Return Success
    End Function
    ''' <summary>
    ''' Centers on the primary screen's full bounds, taskbar area included, whichever screen the
    ''' form is on; a form larger than the screen is pinned to 0. Example: screen width 1920 and
    ''' form width 801 give 559.5, which the Integer assignment rounds to 560.
    ''' </summary>
    Public Sub CenterForm(ByRef frm As System.Windows.Forms.Form)
        Dim x As Integer
        Dim y As Integer

        x = (Screen.PrimaryScreen.Bounds.Width - frm.Width) / 2
        If x < 0 Then x = 0

        y = (Screen.PrimaryScreen.Bounds.Height - frm.Height) / 2
        If y < 0 Then y = 0

        frm.DesktopLocation = New Point(x, y)
    End Sub
    ''' <summary>
    ''' Closing a form removes it from OpenForms, so index 0 always names the next form to close.
    ''' Settings are saved only after every form has closed, and End then stops the process at once.
    ''' </summary>
    Public Sub ExitProgram(Optional SaveSettings As Boolean = False)
        ExitInProgress = True
        Do While System.Windows.Forms.Application.OpenForms.Count > 0
            System.Windows.Forms.Application.OpenForms(0).Close()
        Loop

        If SaveSettings Then My.Settings.Save()
        End
    End Sub
    ''' <summary>
    ''' LastDotPos is passed on to InitializeProgramVersion and sets how many version parts
    ''' MyVersion keeps.
    ''' </summary>
    Public Sub InitializeProgramInfo(Optional LastDotPos As Integer = 2)
        InitializeProgramCopyright()
        InitializeProgramName()
        InitializeProgramVersion(LastDotPos)
        InitializeCompanyInformation()
    End Sub
    ''' <summary>
    ''' Builds a header from name, version, release date and local time with UTC offset, underlines
    ''' it with dashes of the same length, adds the exception details and appends the block to
    ''' "&lt;MyName&gt; Error Log.txt" in MyDataPath. It relies on InitializeProgramInfo having
    ''' filled those fields.
    ''' </summary>
    Public Sub LogException(ex As Exception, Optional DisplayError As Boolean = True)
        Dim LineLength As Integer
        Dim ErrMsg As String

        '-- Create an Error Log message

        ErrMsg = MyName & " v" & MyVersion & " (" & MyReleaseDate & ") -- " & _
            Format(Now(), "yyyy-MM-dd HH:mm:ss (zzz)")

        LineLength = ErrMsg.Length

        ErrMsg &= vbCrLf & StrDup(LineLength, "-") &
            vbCrLf & "Source:  " & ex.Source &
            vbCrLf & "Method:  " & ex.TargetSite.ToString() &
            vbCrLf & "Type:  " & ex.GetType().ToString() &
            vbCrLf & vbCrLf & "Message:  " & ex.Message &
            vbCrLf & vbCrLf & "StackTrace" & vbCrLf & "----------" & vbCrLf & ex.StackTrace &
            vbCrLf & vbCrLf & StrDup(LineLength, "=") & vbCrLf & vbCrLf & vbCrLf

        If Not My.Computer.FileSystem.DirectoryExists(MyDataPath) Then
            My.Computer.FileSystem.CreateDirectory(MyDataPath)
        End If
        ' The True argument appends, so the log grows by one entry per call, each ending with a
        ' line of equals signs.
        My.Computer.FileSystem.WriteAllText(MyDataPath & MyName & " Error Log.txt", ErrMsg, True)

        If DisplayError Then MsgBox(ErrMsg, MsgBoxStyle.Information, "ERROR")
    End Sub
    ''' <summary>
    ''' Sleep blocks the calling thread, so forms do not repaint during the pause; 1.5 seconds
    ''' becomes 1500 ms.
    ''' </summary>
    Public Sub SuspendProgram(ByRef SleepTime As Double)
        '-- Convert sleep time from seconds to milliseconds, as needed by the Sleep Windows API funtion
        Sleep(CInt(1000 * SleepTime))
    End Sub
    ''' <summary>
    ''' Waits dt seconds by polling a clock value built from today's day number plus Timer's
    ''' fraction of a day; because the day count is part of the value, a wait begun before midnight
    ''' still ends after it. With EventsOK True the loop pumps window messages, with False it spins
    ''' without yielding.
    ''' </summary>
    Public Sub TimeDelay(ByRef dt As Single, Optional ByRef EventsOK As Boolean = True)
        Dim Now1, SystemNow As Double

        Now1 = Today.ToOADate
        SystemNow = DateAndTime.Timer

        '-- If it is past midnight, but before the current Timer time catches
        '-- up to the system clock date, then reset the start date to the previous day.

        If Date.FromOADate(Now1) <> Today Then
            Now1 = Today.ToOADate
            SystemNow = DateAndTime.Timer
        End If
        ' Example: at 10:00:00 Timer is 36000, so with dt = 5 WakeAt is today's day number plus
        ' 36005 / 86400.
        Dim WakeAt As Double = Now1 + (SystemNow + dt) / 86400

        Do While Date.FromOADate(Today.ToOADate + (DateAndTime.Timer / 86400)) < Date.FromOADate(WakeAt)
            If EventsOK Then Application.DoEvents()
        Loop
    End Sub
#Region "----- PROTECTED -----"
    ''' <summary>
    ''' Address1 always fills the first element; Address2 and Address3 are added only when
    ''' non-empty, so MyAddress holds one to three lines and a blank Address2 leaves no gap before
    ''' Address3.
    ''' </summary>
    Private Sub InitializeCompanyInformation()
        MyCompany = My.Application.Info.CompanyName

        MyAuthor = My.Settings.Author
        MyPhone = My.Settings.Phone
        MyWeb = My.Settings.Website

        ReDim MyAddress(0)
        MyAddress(0) = My.Settings.Address1
        If My.Settings.Address2 <> "" Then
            ReDim Preserve MyAddress(UBound(MyAddress) + 1)
            MyAddress(UBound(MyAddress)) = My.Settings.Address2
        End If
        If My.Settings.Address3 <> "" Then
            ReDim Preserve MyAddress(UBound(MyAddress) + 1)
            MyAddress(UBound(MyAddress)) = My.Settings.Address3
        End If
    End Sub
    Private Sub InitializeProgramCopyright()
        Dim FileCopyright As String = ""
        ' The executable's last-write time supplies the fallback year and release date.
        Dim FileTimestamp As Date = FileDateTime(Application.ExecutablePath)
        Dim UpdatePos As Integer
        Dim Temp As String

        FileCopyright = My.Application.Info.Copyright

        If FileCopyright = "" Then
            MyCopyright = "Copyright " & Format(FileTimestamp, "yyyy")
        ElseIf FileCopyright Like "Copyright*####*" Then
            MyCopyright = FileCopyright
        ElseIf FileCopyright Like "####*" Then
            MyCopyright = Left(FileCopyright, 4)
        Else
            MyCopyright = "Copyright " & Format(FileTimestamp, "yyyy")
        End If

        ' A trailing parenthesised part overrides the choice above: the text before "(" becomes
        ' MyCopyright, and the text inside becomes MyReleaseDate in "MMMM dd, yyyy" form if it
        ' parses as a date, else the executable's timestamp is used. Without parentheses
        ' MyReleaseDate is not set here.
        If FileCopyright Like "*(*)" Then
            '-- Format:  {date} ## (YYYY-MM-DD)
            UpdatePos = InStr(FileCopyright, "(")
            MyCopyright = Trim(Left(FileCopyright, UpdatePos - 1))
            Temp = Mid(FileCopyright, UpdatePos + 1)
            ' Removes the closing parenthesis that the Like pattern requires at the end.
            Temp = Left(Temp, Len(Temp) - 1)
            If IsDate(Temp) Then
                MyReleaseDate = Format(CDate(Temp), "MMMM dd, yyyy")
            Else
                MyReleaseDate = Format(FileTimestamp, "MMMM dd, yyyy")
            End If
        End If
    End Sub
    Private Sub InitializeProgramName()
        MyName = My.Application.Info.AssemblyName
        MyFullName = Application.ExecutablePath
        MyPath = My.Application.Info.DirectoryPath & "\"
        ' The trailing backslash lets LogException append a file name directly.
        MyDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" &
            My.Application.Info.Trademark & "\" & MyName & "\"

        MyDescription = My.Application.Info.Description
        MyProductName = My.Application.Info.ProductName
        MyTitle = My.Application.Info.Title
    End Sub
    ''' <summary>
    ''' Keeps the first LastDotPos dot-separated parts of ProductVersion, so with four parts a value
    ''' of 2 keeps the text before the second dot; values outside 1 to 4 leave MyVersion unchanged.
    ''' </summary>
    Private Sub InitializeProgramVersion(Optional ByVal LastDotPos As Integer = 2)
        Dim FirstDotPos, SecondDotPos, ThirdDotPos, FourthDotPos As Integer

        Dim ApplicationVersion As String = Application.ProductVersion

        FirstDotPos = InStr(ApplicationVersion, ".")
        SecondDotPos = InStr(FirstDotPos + 1, ApplicationVersion, ".")

        ThirdDotPos = InStr(SecondDotPos + 1, ApplicationVersion, ".")
        ' Acts as a dot one past the end, so case 4 keeps the whole string.
        FourthDotPos = Len(ApplicationVersion) + 1
        Select Case LastDotPos
            Case 1 : MyVersion = Left(ApplicationVersion, FirstDotPos - 1)
            Case 2 : MyVersion = Left(ApplicationVersion, SecondDotPos - 1)
            Case 3 : MyVersion = Left(ApplicationVersion, ThirdDotPos - 1)
            Case 4 : MyVersion = Left(ApplicationVersion, FourthDotPos - 1)
        End Select
    End Sub

#End Region
End Module
