' Scans a receiver across a frequency range through CAT commands and stays on any frequency whose
' signal level rises above the threshold slider. Load restores the saved settings into the
' controls and starts tmrScan. FormClosing copies the controls back into the settings and writes
' them with SaveXMLdata. Each tick stops the timer, recolors the limit boxes, tunes one frequency
' through ScanFrequency, holds there while the level beats the threshold, steps forward and then
' restarts the timer. Rcvr and ScanActive keep the shared settings and the button looks in step.
Option Explicit On

Public Class frmFrequencyScan

    ''' <summary>
    ''' Backing field for ScanActive; writing it directly skips the button repaint done by the
    ''' setter.
    ''' </summary>
    Private propScanActive As Boolean = False

    ''' <summary>
    ''' Taken from the saved low limit when the form instance is created; each tick sets it back to
    ''' the low limit once it is outside the limits.
    ''' </summary>
    Private f As Double = FrequencyScanLowLimit ' loop variable for scanning

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' FORM EVENT PROCEDURES
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub frmFrequencyScan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        propScanActive = False ' ends a scan held on a signal
        FrequencyScanWindowPosition = Me.Location
        FrequencyScanReceiver = Rcvr
        FrequencyScanThreshold = tbThreshold.Value
        FrequencyScanDelay = udScanDelay.Value
        FrequencyScanSpeed = udScanSpeed.Value
        ' A limit box that does not read as a number is saved as 0, which LimitsOK later rejects.
        If IsNumeric(txtLowLimit.Text) Then
            FrequencyScanLowLimit = Double.Parse(txtLowLimit.Text)
        Else
            FrequencyScanLowLimit = 0
        End If
        If IsNumeric(txtHighLimit.Text) Then
            FrequencyScanHighLimit = Double.Parse(txtHighLimit.Text)
        Else
            FrequencyScanHighLimit = 0
        End If
        FrequencyScanStepSize = udStepSize.Value
        Dim ErrMsg As String = ""
        ' On a save failure the message is shown, but the close still goes ahead because e.Cancel
        ' is never set.
        If Not SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) Then
            MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
            Exit Sub
        End If
    End Sub

    Private Sub frmFrequencyScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = FrequencyScanWindowPosition
        Me.TopMost = FrequencyScanWindowAlwaysOnTop
        Me.Text = "SDRMemory by FENVEVIK (v" & MyVersion & ") -- Frequency Scan"
        ' LimitsOK reads the limit boxes, which are not filled yet here, so the button look set
        ' now is redone by the ScanActive assignment on each tick.
        ScanActive = False
        txtLowLimit.Text = Format(FrequencyScanLowLimit, "0.000###")
        txtHighLimit.Text = Format(FrequencyScanHighLimit, "0.000###")
        tbThreshold.Value = FrequencyScanThreshold
        udScanDelay.Value = FrequencyScanDelay
        udScanSpeed.Value = FrequencyScanSpeed
        udStepSize.Value = FrequencyScanStepSize
        btnRcvr.Enabled = HasRX2
        Rcvr = FrequencyScanReceiver  ' initializes control fonts, color, frequency display
        ' Speed is in seconds, so a value of 0.5 gives a 500 ms interval; udScanSpeed_ValueChanged
        ' applies the same rule.
        tmrScan.Interval = CInt(1000 * FrequencyScanSpeed)
        tmrScan.Enabled = True
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' CONTROL EVENT PROCEDURES
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnRcvr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRcvr.Click
        ' The timer is held off so that no tick tunes the radio while the receiver is being
        ' switched.
        tmrScan.Enabled = False
        If Rcvr = "RX2" Then
            Rcvr = "RX1"
        Else
            If RX2on Then
                Rcvr = "RX2"
            Else
                ' When RX2on is false, ZZRS1; is sent before RX2 is selected.
                CATcommand("ZZRS1;", False, 1000)
                Rcvr = "RX2"
            End If
        End If
        tmrScan.Enabled = True
    End Sub

    Private Sub btnStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartStop.Click
        ScanActive = Not ScanActive
    End Sub

    Private Sub tmrScan_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrScan.Tick
        Dim low As Boolean
        Dim high As Boolean
        ' The timer stays off for the whole tick, so a long hold on a signal cannot be entered
        ' again by further ticks.
        tmrScan.Enabled = False
        btnStartStop.Enabled = LimitsOK
        ' Stops scanning and falls back to RX1 when RX2 is chosen but is no longer on.
        If HasRX2 And Rcvr = "RX2" Then
            If Not RX2on Then
                ScanActive = False
                Rcvr = "RX1"
            End If
        End If
        ' AndAlso keeps Double.Parse from running on text that IsNumeric rejects.
        low = IsNumeric(txtLowLimit.Text) AndAlso Double.Parse(txtLowLimit.Text) > 0
        high = IsNumeric(txtHighLimit.Text) AndAlso Double.Parse(txtHighLimit.Text) > 0
        ' A box turns pink when it is not a positive number, or when low exceeds high; the order
        ' test runs only when both boxes are valid.
        If Not low Then
            txtLowLimit.BackColor = Color.Pink
        Else
            If high AndAlso Double.Parse(txtLowLimit.Text) > Double.Parse(txtHighLimit.Text) Then
                txtLowLimit.BackColor = Color.Pink
            Else
                txtLowLimit.BackColor = Color.White
            End If
        End If
        If Not high Then
            txtHighLimit.BackColor = Color.Pink
        Else
            If low AndAlso Double.Parse(txtLowLimit.Text) > Double.Parse(txtHighLimit.Text) Then
                txtHighLimit.BackColor = Color.Pink
            Else
                txtHighLimit.BackColor = Color.White
            End If
        End If
        ' Assigning the flag again cancels a scan whose limits went bad and refreshes the
        ' Start/Stop button.
        ScanActive = ScanActive And LimitsOK
        ' f is reset to the low limit once it leaves the range, and the step is divided by 1000
        ' before it is added. With low 7.0, high 7.01 and step 5, the ticks tune 7.000, 7.005 and
        ' 7.010, then start over at 7.000. The hold loop reads the level again after every
        ' TimeDelay.
        If ScanActive AndAlso low AndAlso high Then
            ' calculate new frequency
            If f > Double.Parse(txtHighLimit.Text) Or f < Double.Parse(txtLowLimit.Text) Then
                f = Double.Parse(txtLowLimit.Text)
            End If
            ' do scan delay while the scan is on
            While ScanActive AndAlso tbThreshold.Value < ScanFrequency(f)
                ' do the time delay
                TimeDelay(udScanDelay.Value, True)
            End While
            ' update frequency
            f = f + udStepSize.Value / 1000
        End If
        ' A window closed during the hold keeps its timer off.
        tmrScan.Enabled = Not IsDisposed
    End Sub

    ''' <summary>
    ''' Only digits, the decimal point and backspace get through, but a second point can still be
    ''' typed, and that text then fails IsNumeric in the tick.
    ''' </summary>
    Private Sub txtLimit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLowLimit.KeyPress, txtHighLimit.KeyPress
        Select Case Asc(e.KeyChar)
            Case Asc("0") To Asc("9")
            Case Asc(".")
            Case Asc(vbBack)
            Case Else
                e.Handled = True ' don't let anything else through
        End Select
    End Sub

    Private Sub udScanSpeed_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udScanSpeed.ValueChanged
        tmrScan.Interval = CInt(1000 * udScanSpeed.Value)
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' PROPERTIES
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private ReadOnly Property LimitsOK() As Boolean
        Get
            ' Val reads only the leading number of the text, so this can disagree with the
            ' IsNumeric checks in the tick. The stored step size must also be positive, and low
            ' must be strictly below high.
            Return (Val(txtLowLimit.Text) > 0 And Val(txtHighLimit.Text) > 0 And _
                  FrequencyScanStepSize > 0 And Val(txtLowLimit.Text) < Val(txtHighLimit.Text))
        End Get
    End Property

    ''' <summary>
    ''' Backed by the shared FrequencyScanReceiver setting. The setter also relabels and recolors
    ''' btnRcvr and keeps the old color for any value other than RX1 or RX2.
    ''' </summary>
    Private Property Rcvr() As String
        Get
            Return FrequencyScanReceiver
        End Get
        Set(ByVal value As String)
            FrequencyScanReceiver = value
            btnRcvr.Text = value
            Select Case value
                Case "RX1"
                    btnRcvr.BackColor = Color.LightBlue
                Case "RX2"
                    btnRcvr.BackColor = Color.NavajoWhite
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The button is red and blank whenever the limits fail, whatever the value. Otherwise it is
    ''' green "Stop" while scanning and pink "Start" when idle.
    ''' </summary>
    Public Property ScanActive() As Boolean
        Get
            Return propScanActive
        End Get
        Set(ByVal value As Boolean)
            propScanActive = value
            If Not LimitsOK Then
                btnStartStop.BackColor = Color.Red
                btnStartStop.Text = ""
            Else
                If value Then
                    btnStartStop.BackColor = Color.PaleGreen
                    btnStartStop.Text = "Stop"
                Else
                    btnStartStop.BackColor = Color.Pink
                    btnStartStop.Text = "Start"
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes the frequency to ZZFA for RX1 or to ZZFB for RX2, multiplied by 1,000,000 and
    ''' zero-padded to 11 digits, then sends the matching ZZSM query and parses the reply.
    ''' </summary>
    Private Function ScanFrequency(ByVal RXfreq As Double) As Integer
        Try
            Dim level As Double
            Dim rply As String = ""
            If Rcvr = "RX1" Then
                CATcommand("ZZSM0;ZZFA" & Format(RXfreq * 1000000, "00000000000") & ";", False, 100)
                rply = CATcommand("ZZSM0;", True, 500)
            Else
                CATcommand("ZZSM1;ZZFB" & Format(RXfreq * 1000000, "00000000000") & ";", False, 100)
                rply = CATcommand("ZZSM1;", True, 500)
            End If
            ' The number begins after the five-character echo, so the reply ZZSM0123; gives 123,
            ' with Val stopping at the semicolon.
            level = Val(Mid$(rply, 6))
            pbSignalLevel.Value = CInt(level)
            Return CInt(level)
        Catch ex As Exception
            ' Any failure returns -1, including a level outside the progress bar's range, and this
            ' ends the hold for every threshold of -1 or more.
            Return -1
        End Try
    End Function

End Class
