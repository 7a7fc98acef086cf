Option Strict On

Public Class dlgSetupFavorite

    Dim MemNr() As Integer

    ''' <summary>
    ''' Runs on every activation, so the list and the selection are rebuilt, and stored values
    ''' replace any unsaved edits. Any error sets Abort with ErrorMessage for the caller.
    ''' </summary>
    Private Sub dlgSetupFavorite_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Try
            Dim ErrMsg As String = ""
            Dim udtMem As strucMemory = Nothing

            ' Retrieve all stored memories, sorted by category
            '  and frequency.
            Dim drFavSelect() As DataRow = _
                dsMemory.Tables("Memory").Select("", _
                                                 "Category, RX_Frequency ASC")
            Dim NrOfMemories As Integer = drFavSelect.Length
            If (NrOfMemories = 0) Then
                Throw New ApplicationException("No memories stored.")
            End If
            ReDim MemNr(NrOfMemories)
            Dim Cat(NrOfMemories - 1) As String
            Dim Freq(NrOfMemories - 1) As Double
            Dim Descr(NrOfMemories - 1) As String
            Dim MaxLength As Integer = 0
            Dim i As Integer
            Dim FreqStr As String

            MemNr(0) = -1
            cboMemory.Items.Clear()
            cboMemory.Items.Add("<none>")
            For i = 0 To NrOfMemories - 1
                MemNr(i + 1) = CInt(drFavSelect(i)("Index"))
                Cat(i) = CStr(drFavSelect(i)("Category"))
                MaxLength = Math.Max(MaxLength, Cat(i).Length)
                Freq(i) = CDbl(drFavSelect(i)("RX_Frequency"))
                Descr(i) = CStr(drFavSelect(i)("Description"))
            Next
            ' Categories are padded to the longest one so the columns line up in the fixed-width
            ' Courier New font.
            For i = 0 To NrOfMemories - 1
                ' Padding with MaxLength spaces and then cutting back to MaxLength fixes every
                ' category at the same width; with MaxLength 4, "HF" becomes "HF  ".
                Cat(i) = Strings.Left(Cat(i) _
                                      & Space(MaxLength), _
                                      MaxLength)
                ' The leading spaces keep frequencies right-aligned, e.g. 7.1 gives "  7.100000
                ' MHz" and 14.2 gives " 14.200000 MHz".
                Select Case Freq(i)
                    Case Is < 10.0#
                        FreqStr = Format(Freq(i), "  0.000000") _
                                  & " MHz"
                    Case 10.0# To 99.999999
                        FreqStr = Format(Freq(i), " 00.000000") _
                                    & " MHz"
                    Case Else
                        ' Three integer digits fill the width the other formats pad to, so 145.5
                        ' gives "145.500000 MHz".
                        FreqStr = Format(Freq(i), "000.000000") _
                                    & " MHz"
                End Select
                cboMemory.Items.Add(Cat(i) & " -- " & FreqStr _
                                    & " -- " & Descr(i))
            Next
            ' ButtonNumber must be set by the caller before the dialog is shown, because it
            ' chooses which Favorites row is edited here and saved in btnOkay_Click.
            Dim drSelect() As DataRow = _
                dsMemory.Tables("Favorites").Select("Button = " _
                                                    & CStr(ButtonNumber))
            ' If no Favorites row exists for this button, this throws and the dialog aborts.
            Dim MemoryNr As Integer = CInt(drSelect(0)("Memory"))
            If (MemoryNr = -1) Then
                cboMemory.SelectedIndex = 0
                txtLabel.Text = ""
                Exit Sub
            Else
                ' The memory info is only used to check that the memory still exists.
                If (GetMemoryInfo(MemoryNr, udtMem, ErrMsg)) Then
                    cboMemory.SelectedIndex = _
                        Math.Max(0, Array.IndexOf(MemNr, MemoryNr))
                    txtLabel.Text = CStr(drSelect(0)("Label"))
                Else
                    cboMemory.SelectedIndex = 0
                    txtLabel.Text = ""
                    Throw New ApplicationException(ErrMsg)
                End If
            End If

        Catch ex As Exception
            ' The caller learns of any failure only through ErrorMessage together with the Abort
            ' result.
            ErrorMessage = ex.Message
            Me.DialogResult = Windows.Forms.DialogResult.Abort

        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) _
                                Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) _
                               Handles btnClear.Click

        ' Only the controls are reset here; nothing is written until OK, and this selection change
        ' also sets MemoryNumber to -1 through SelectedIndexChanged.
        cboMemory.SelectedIndex = 0
        txtLabel.Text = ""

    End Sub

    Private Sub btnOkay_Click(sender As Object, e As EventArgs) _
                              Handles btnOkay.Click

        Try
            Dim ErrMsg As String = ""
            Dim drFav() As DataRow = _
                dsMemory.Tables("Favorites").Select("Button = " _
                                                    & CStr(ButtonNumber))
            drFav(0)("Memory") = MemNr(cboMemory.SelectedIndex)
            drFav(0)("Label") = txtLabel.Text
            dsMemory.AcceptChanges()
            ' On a failed save, ErrMsg carries the reason, which becomes ErrorMessage and an Abort
            ' result.
            If (Not SaveMemoryData(MemoryDatabase, dsMemory, _
                                   ErrMsg)) Then
                Throw New ApplicationException(ErrMsg)
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ErrorMessage = ex.Message
            Me.DialogResult = Windows.Forms.DialogResult.Abort

        End Try

    End Sub

    Private Sub cboMemory_SelectedIndexChanged(sender As Object, e As EventArgs) _
                                               Handles cboMemory.SelectedIndexChanged

        ' MemoryNumber follows the selection for the caller; the greater-than-zero test also
        ' covers SelectedIndex -1, which can occur while the list is cleared and refilled, so
        ' MemNr is never indexed with -1.
        MemoryNumber = If(cboMemory.SelectedIndex > 0, MemNr(cboMemory.SelectedIndex), -1)

    End Sub

    Private Sub txtLabel_TextChanged(sender As Object, e As EventArgs) Handles txtLabel.TextChanged
        ' ButtonLabel follows every text edit, including the resets done on activation and by
        ' Clear.
        ButtonLabel = txtLabel.Text
    End Sub

    Friend Property ButtonNumber As Integer
    Private propErrorMessage As String = ""
    ''' <summary>
    ''' ErrorMessage can only be set inside the dialog, and the caller reads it after an Abort
    ''' result.
    ''' </summary>
    Friend Property ErrorMessage As String
        Get
            Return propErrorMessage
        End Get
        Private Set(value As String)
            propErrorMessage = value
        End Set
    End Property
    Friend Property MemoryNumber As Integer
    Friend Property ButtonLabel As String

End Class
