Option Compare Text
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Threading

Module modDonationScreen

    'Absolute paths to the donation web page 
    'and other data.
    Public ReadOnly Property DonationPageURL As String
        Get
            Return "http://donations.example/sample/donate.htm"
        End Get
    End Property

    Public ReadOnly Property DonationPageTitle As String
        Get
            ' Used as a Like pattern, where * matches any characters. Option Compare Text makes
            ' the match case-insensitive.
            Return "*Sample*Radio*Tools*Donation*Page*"
        End Get
    End Property

    Public ReadOnly Property DonationKeyName As String
        Get
            ' The key sits under HKEY_CURRENT_USER, so the setting is kept per user and per
            ' MyName.
            Return "HKEY_CURRENT_USER\Software\Sample Vendor\" & _
                   MyName
        End Get
    End Property

    Public ReadOnly Property DonationKeyValue As String
        Get
            Return "DisplayDonationScreen"
        End Get
    End Property

    Public DisplayDonationCheckBox As Boolean = True
    Public DonationsEnabled As Boolean = True

    Public Sub DisplayDonationScreen(Optional ByVal CheckRegistry As Boolean = True, _
                                     Optional ByVal DisplayCheckBox As Boolean = True)
        Dim Display As Boolean
        Dim strValue As String

        Try

            If DonationsEnabled Then

                strValue = ""
                DisplayDonationCheckBox = DisplayCheckBox

                If CheckRegistry Then

                    ' A missing value reads as "True", so the screen shows until the stored value
                    ' says otherwise.
                    GetRegistryKeyValue(DonationKeyName, DonationKeyValue, _
                                        strValue, CStr(True), "")

                    Display = IsTrue(strValue)

                Else

                    Display = True

                End If

                If Display Then

                    'ShowDialog instead of Show.  Moves it to 
                    'the front and makes it accessible even if 
                    'it's already open.  Show recalls W10 
                    '12/13/2015
                    frmDonate.ShowDialog()

                End If

            End If

        Catch e As Exception

            ' Any error here ends the program.
            LogException(e, True)

            AbortProgram = True

            ExitProgram(False)

        End Try

    End Sub

    ''' <summary>
    ''' Blocks the calling thread until no process has a window title matching DonationPageTitle.
    ''' </summary>
    Public Sub GoToDonationPage()
        Dim P As Process
        Dim Processes() As Process
        Dim pFound As Boolean

        Try

            P = Process.Start(DonationPageURL)

            ' Gives the browser time to show the page title. If no title matches by then, the loop
            ' ends after one pass.
            Thread.Sleep(5000)

            pFound = False

            'NOTE:  Remember that you must click the OK button on 
            'the PayPal page when you reach it to trigger closure 
            'of the browser and resumption of the donation scren 
            'checks!

            Do

                ' Passes run back to back with no pause between them.
                Processes = Process.GetProcesses()

                pFound = False

                For Each P In Processes

                    If P.MainWindowTitle Like DonationPageTitle Then

                        pFound = True

                        Exit For

                    End If

                Next P

            Loop While pFound

        Catch e As Exception

            ' The error is shown but not logged, and the caller carries on.
            MsgBox("An error occurred while trying to open " & _
                   "the Sample Radio Tools Donation Page." & vbCrLf & vbCrLf & e.Message, _
                   MsgBoxStyle.Critical, "BROWSER ERROR!")

        End Try

    End Sub

End Module
