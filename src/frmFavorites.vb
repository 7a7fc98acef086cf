Public Class frmFavorites
    Friend WithEvents btnTemplate As Button = New Button
    Dim intMemNr(99) As Integer
    Dim strLabel(99) As String
    Dim MemInfo(99) As strucMemory
    Dim IsStartUp As Boolean = True

    ''' <summary>
    ''' This runs every time the form is activated, so the favorites are validated and reloaded each
    ''' time. Any failure closes the form.
    ''' </summary>
    Private Sub frmFavorites_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Dim ErrMsg As String = ""

            ' validate favorites
            If Not ValidateFavorites(ErrMsg) Then Throw New ApplicationException(ErrMsg)

            ' setup buttons
            If Not SetupButtons(ErrMsg) Then Throw New ApplicationException(ErrMsg)

            ' set desired location and always on top property
            Me.Location = FavoritesWindowPosition
            Me.TopMost = FavoritesWindowAlwaysOnTop

        Catch ex As Exception
            MsgBox("Error loading favorites!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "FAVORITES ERROR!")
            Me.Close()
        End Try
    End Sub

    Private Sub frmFavorites_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ErrMsg As String = ""

        ' remember position
        FavoritesWindowPosition = Me.Location

        ' save setup data
        If Not SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) Then MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
    End Sub

    Friend Sub frmFavorites_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' While this flag is set, the Move handler does not save. Setting Location below raises
        ' Move, which would otherwise write the setup file during load.
        IsStartUp = True

        ' The template settings are copied here before FormatDisplay calls Controls.Clear, which
        ' removes btnTemplate0 from the form. btnTemplate is never added to the form, so it keeps
        ' these values for later rebuilds.
        btnTemplate.Size = btnTemplate0.Size
        btnTemplate.Text = ""
        btnTemplate.Font = btnTemplate0.Font
        btnTemplate.Margin = btnTemplate0.Margin

        ' format display based on number of favorites and buttons per row
        FormatDisplay()

        ' set desired location and always on top property
        Me.Location = FavoritesWindowPosition
        Me.TopMost = FavoritesWindowAlwaysOnTop

        IsStartUp = False
    End Sub

    Private Sub frmFavorites_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If Not IsStartUp Then
            Dim ErrMsg As String = ""

            ' remember position
            FavoritesWindowPosition = Me.Location

            ' save setup data
            If Not SaveXMLdata(SetupDataFile, dsSetup, ErrMsg) Then MsgBox("Error saving setup data!" & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Critical, "SETUP FILE ERROR!")
        End If
    End Sub

    Private Sub btnFavoritesMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim intMemoryNumber As Integer
        Dim MemoryError As String = ""

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' get the memory number
                intMemoryNumber = CInt(Val(sender.name))

                ' recall the memory
                SelectMemory(MemInfo(intMemoryNumber), MemoryError)

            Case Windows.Forms.MouseButtons.Right
                ' show setup favorite dialog
                dlgSetupFavorite.ButtonNumber = CInt(Val(sender.name))
                dlgSetupFavorite.ShowDialog()

                Select Case dlgSetupFavorite.DialogResult

                    ' The buttons are rebuilt so the new assignment and label show at once.
                    Case Windows.Forms.DialogResult.OK
                        ' reconfigure favorites
                        FormatDisplay()
                        SetupButtons()

                    Case Windows.Forms.DialogResult.Cancel
                        ' setup favorite dialog cancelled - do nothing

                    Case Windows.Forms.DialogResult.Abort
                        ' rudimentary error handling ;)
                        MsgBox("Error saving favorites data!" & vbCrLf & vbCrLf & dlgSetupFavorite.ErrorMessage, MsgBoxStyle.Exclamation, "FAVORITES ERROR!")

                End Select

                ' Closing the default dialog instance after ShowDialog prepares it for the next
                ' right-click.
                dlgSetupFavorite.Close()

        End Select
    End Sub

    Private Function SetupButtons(Optional ByRef ErrMsg As String = "") As Boolean
        Dim rowPassed() As DataRow

        Try
            ' get favorites memory info
            For i As Integer = 0 To 99
                rowPassed = dsMemory.Tables("Favorites").Select("Button = " & CStr(i))

                ' check to see whether this button is associated with a memory
                If rowPassed.Length = 1 Then
                    ' get the memory number and label
                    intMemNr(i) = CInt(rowPassed(0).Item("Memory"))
                    strLabel(i) = CStr(rowPassed(0).Item("Label"))

                    ' -1 marks a button with no memory.
                    If intMemNr(i) = -1 Then
                        ' memory not specified for this button
                        intMemNr(i) = -1
                        strLabel(i) = ""
                        MemInfo(i) = Nothing
                    Else
                        ' get the info for this memory
                        If Not GetMemoryInfo(intMemNr(i), MemInfo(i), ErrMsg) Then
                            intMemNr(i) = -1
                            strLabel(i) = ""
                            MemInfo(i) = Nothing
                        Else
                            intMemNr(i) = CInt(rowPassed(0).Item("Memory"))
                            strLabel(i) = CStr(rowPassed(0).Item("Label"))
                        End If
                    End If
                Else
                    ' no memory associated with this button
                    intMemNr(i) = -1
                    strLabel(i) = ""
                    MemInfo(i) = Nothing

                End If
            Next

            ' return success
            Return True

        Catch ex As Exception
            ' return error
            ErrMsg = ex.Message
            Return False

        End Try
    End Function

    Friend Sub FormatDisplay()
        Dim tempButtons() As Button
        Dim tempButtonRow As Integer
        Dim rowPassed() As DataRow
        Dim intRows, tempButtonCol, tempButtonX, tempButtonY As Integer
        Dim ErrMsg As String = ""

        ' make sure favorites and buttons per row setting is valid
        ValidateFavorites(ErrMsg)

        ' clear and dispose the old controls so that formatting again starts from a clean slate
        Dim OldControls() As Control = Me.Controls.Cast(Of Control).ToArray
        Me.Controls.Clear()
        For Each OldControl As Control In OldControls
            OldControl.Dispose()
        Next

        ' get number of rows
        intRows = modSDRMemory.NumberOfFavoritesButtons \ modSDRMemory.FavoritesButtonsPerRow
        If (modSDRMemory.NumberOfFavoritesButtons Mod modSDRMemory.FavoritesButtonsPerRow) > 0 Then intRows += 1

        ' create buttons
        ReDim tempButtons(NumberOfFavoritesButtons - 1)
        For i As Integer = 0 To NumberOfFavoritesButtons - 1
            ' get favorites memory info
            rowPassed = dsMemory.Tables("Favorites").Select("Button = " & CStr(i))

            ' check to see whether this button is associated with a memory
            If rowPassed.Length = 1 Then
                ' get the memory number and label
                intMemNr(i) = CInt(rowPassed(0).Item("Memory"))
                strLabel(i) = CStr(rowPassed(0).Item("Label"))
            Else
                ' no memory associated with this button
                intMemNr(i) = -1
                ' The label is one-based: i = 0 gives "Mem 1". The button still shows no text,
                ' because intMemNr is -1.
                strLabel(i) = "Mem " & Trim(CStr(i + 1))

            End If

            ' compute button row/col
            tempButtonRow = i \ modSDRMemory.FavoritesButtonsPerRow
            tempButtonCol = i Mod modSDRMemory.FavoritesButtonsPerRow
            ' The grid step matches the 50 x 22 template size. For example, with 3 buttons per
            ' row, i = 7 gives row 2, column 1, so X = 52 and Y = 46.
            tempButtonX = (tempButtonCol * BUTTON_WIDTH) + 2
            tempButtonY = (tempButtonRow * BUTTON_HEIGHT) + 2

            ' dimension button area
            tempButtons(i) = New Button
            tempButtons(i).Size = btnTemplate.Size
            tempButtons(i).Margin = btnTemplate.Margin
            tempButtons(i).Font = btnTemplate.Font
            tempButtons(i).Location = New Point(tempButtonX, tempButtonY)
            ' The name holds only the button index, because btnFavoritesMouseUp reads it back with
            ' Val to find the memory and the button number. Any other text in the name would break
            ' that lookup.
            tempButtons(i).Name = CStr(i)

            ' assign button caption & color
            If intMemNr(i) = -1 Then
                tempButtons(i).BackColor = Color.DarkGray
                tempButtons(i).Text = ""
            Else
                tempButtons(i).BackColor = Color.WhiteSmoke
                tempButtons(i).Text = strLabel(i)
            End If

            ' buttons mouse up handler
            AddHandler tempButtons(i).MouseUp, AddressOf Me.btnFavoritesMouseUp

        Next

        ' get window size to accomodate the buttons
        ErrMsg = ""
        ' After this call, tempButtonX and tempButtonY are reused as the client width and height.
        CalculateFavoritesWindowSize(modSDRMemory.NumberOfFavoritesButtons, modSDRMemory.FavoritesButtonsPerRow, tempButtonX, tempButtonY, ErrMsg)

        ' resize form to accommodate the favorites
        Me.ClientSize = New System.Drawing.Size(tempButtonX, tempButtonY)

        ' add buttons
        Me.Controls.AddRange(tempButtons)

        ' set form title
        Select Case Math.Min(modSDRMemory.NumberOfFavoritesButtons, modSDRMemory.FavoritesButtonsPerRow)
            ' The title depends on the row width, so narrow panels get a short title or none.
            Case 1
                Me.Text = ""
            Case 2, 3, 4, 5
                Me.Text = "Favorites"
            Case Else
                Me.Text = "SDRMemory by N0CALL (" & "v" & MyVersion & ") -- Favorites"
        End Select

    End Sub

End Class
