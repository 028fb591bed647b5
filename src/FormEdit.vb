''' <summary>
''' Handles the level editor window: it turns mouse presses into tile picks and tile writes on the
''' current level, moves a 20 by 20 cell view over the square grid, and drives the new, open, save,
''' add, remove, reorder and play actions for the levelset. The handlers share module-level state:
''' the current level's grid (EditCurLevelData, EditCurMovable), per-level arrays indexed by level
''' in their last dimension, the view center and the EditLevelsetSaved flag. Before switching or
''' restructuring levels they call EditSaveCurLevel to store the grid being edited. They then call
''' EditReloadScreen(False, n) with a 1-based level number, while EditReloadScreen(True, 0) is used
''' for redraws.
''' </summary>
Public Class FormEdit
#Region "FormMain"
    ''' <summary>
    ''' Runs on any close of the window. On No the flow falls through to End, which ends the whole
    ''' application rather than only this form. On Cancel, or on a Yes whose save left the set
    ''' unsaved, e.Cancel keeps the form open.
    ''' </summary>
    Private Sub FormEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If EditLevelsetSaved = False Then
            Select Case MsgBox("Would you like to save the current levelset?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Save Levelset")
                Case MsgBoxResult.Yes
                    ' Comparing a String with Nothing in VB is also true for an empty string, so a
                    ' blank or unset path goes to the Save dialog instead.
                    If Not EditCurLevelset = Nothing Then
                        ' EditSaveLevelset reports failure as 1, and only that value shows the
                        ' error box.
                        If EditSaveLevelset(EditCurLevelset) = 1 Then
                            MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                        End If
                    Else
                        If SaveFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
                            If EditSaveLevelset(SaveFileDialogMain.FileName) = 1 Then
                                MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                            End If
                        End If
                    End If
                    ' A cancelled or failed save keeps the editor open on the levelset.
                    If EditLevelsetSaved = False Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
        End
    End Sub
#End Region

#Region "FormEdit"
    ''' <summary>
    ''' Handles two screen regions of 32-pixel cells: the tile palette on the right and the map view
    ''' on the left. A press anywhere sets the drag flag, so MouseMove keeps painting while the
    ''' button is held over the map.
    ''' </summary>
    Private Sub FormEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        'Tile selection code
        Dim intTempTileCounter As Integer = 0
        EditDrag = True
        ' The palette is 256 by 256 pixels with 8 cells a row, and index = column + 8 × row. For
        ' example, a press at (760, 440) gives Int(69/32) = 2 and Int(70/32) = 2, so index 18.
        ' Layer 0 tiles come first: with 10 layer-0 images, index 18 selects layer-1 tile 8 if
        ' that many exist. Presses on empty palette cells change nothing.
        If e.X > 691 And e.X < 947 And e.Y > 370 And e.Y < 626 Then
            intTempTileCounter = Int((e.X - 691) / 32) + 8 * Int((e.Y - 370) / 32)
            Select Case intTempTileCounter
                Case Is < ImageListLayer0.Images.Count()
                    If ImageListLayer0.Images.Count() > intTempTileCounter Then
                        EditSelTile = intTempTileCounter
                        EditSelTileLayer = 0
                        EditReloadScreen(True, 0)
                    End If
                Case Else
                    If ImageListLayer1.Images.Count() > intTempTileCounter - ImageListLayer0.Images.Count() Then
                        EditSelTile = intTempTileCounter - ImageListLayer0.Images.Count()
                        EditSelTileLayer = 1
                        EditReloadScreen(True, 0)
                    End If
            End Select
        End If

        'Tile placing
        If e.X > 8 And e.X < 647 And e.Y > 32 And e.Y < 671 Then
            ' The map area is 638 pixels square and holds 20 by 20 cells, with screen cell 0
            ' mapping to EditCenterRow - 9 (or EditCenterCol - 9). With the center at (9, 9), a
            ' press at (100, 100) gives Int(68/32) = 2 and Int(92/32) = 2, so cell (2, 2). Layer-1
            ' values above 5 have an entry in EditCurMovable. That entry is reset here, before the
            ' write that may replace the value, whichever layer is being painted.
            If EditCurLevelData(1, Int((e.Y - 32) / 32) + EditCenterRow - 9, Int((e.X - 8) / 32) + EditCenterCol - 9) > 5 Then
                EditCurMovable(Int((e.Y - 32) / 32) + EditCenterRow - 9, Int((e.X - 8) / 32) + EditCenterCol - 9) = 0
            End If
            ' The level grid is indexed by layer, then row, then column, while EditCurMovable
            ' takes row, then column.
            EditCurLevelData(EditSelTileLayer, Int((e.Y - 32) / 32) + EditCenterRow - 9, Int((e.X - 8) / 32) + EditCenterCol - 9) = EditSelTile
            EditReloadScreen(True, 0)
            EditLevelsetSaved = False
            ' A newly placed layer-1 tile above 5 gets movable value 1, which the creature list
            ' shows as R.
            If EditSelTile > 5 And EditSelTileLayer = 1 Then
                EditCurMovable(Int((e.Y - 32) / 32) + EditCenterRow - 9, Int((e.X - 8) / 32) + EditCenterCol - 9) = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats MouseDown's placement for each move while the drag flag is set. Any move outside the
    ''' map area clears the flag, so painting does not resume on returning to the map until the next
    ''' press.
    ''' </summary>
    Private Sub FormEdit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'Tile placing
        If EditDrag = True And e.X > 8 And e.X < 647 And e.Y > 32 And e.Y < 671 Then
            If EditCurLevelData(1, Int((e.Y - 32) / 32) + EditCenterRow - 9, Int((e.X - 8) / 32) + EditCenterCol - 9) > 5 Then
                EditCurMovable(Int((e.Y - 32) / 32) + EditCenterRow - 9, Int((e.X - 8) / 32) + EditCenterCol - 9) = 0
            End If
            EditCurLevelData(EditSelTileLayer, Int((e.Y - 32) / 32) + EditCenterRow - 9, Int((e.X - 8) / 32) + EditCenterCol - 9) = EditSelTile
            EditReloadScreen(True, 0)
            EditLevelsetSaved = False
            If EditSelTile > 5 And EditSelTileLayer = 1 Then
                EditCurMovable(Int((e.Y - 32) / 32) + EditCenterRow - 9, Int((e.X - 8) / 32) + EditCenterCol - 9) = 1
            End If
        Else
            EditDrag = False
        End If
    End Sub

    ''' <summary>
    ''' Releasing the button ends painting.
    ''' </summary>
    Private Sub FormEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        EditDrag = False
    End Sub

    ''' <summary>
    ''' Redraws the whole editor view on every paint request.
    ''' </summary>
    Private Sub FormEdit_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        EditReloadScreen(True, 0)
    End Sub
#End Region

#Region "VScrollBarMain"
    ''' <summary>
    ''' The thumb value plus 9 becomes the view's center row. Only centers from 9 to side - 11 are
    ''' accepted, because the view shows rows center - 9 to center + 10. For a 20-wide grid only 9
    ''' passes (rows 0 to 19); for a 100-wide grid, 9 to 89 pass. Values out of range leave the
    ''' center unchanged.
    ''' </summary>
    Private Sub VScrollBarMain_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarMain.Scroll
        Dim intTemp As Integer = 0
        intTemp = e.NewValue + 9
        If intTemp > 8 And intTemp < Math.Sqrt(EditLevelsetSize) - 10 Then
            EditCenterRow = intTemp
            EditReloadScreen(True, 0)
        End If
    End Sub
#End Region

#Region "HScrollBarMain"
    ''' <summary>
    ''' Same rule as the vertical bar, applied to the center column.
    ''' </summary>
    Private Sub HScrollBarMain_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBarMain.Scroll
        Dim intTemp As Integer = 0
        intTemp = e.NewValue + 9
        If intTemp > 8 And intTemp < Math.Sqrt(EditLevelsetSize) - 10 Then
            EditCenterCol = intTemp
            EditReloadScreen(True, 0)
        End If
    End Sub
#End Region

#Region "FileToolStripMenu"
    ''' <summary>
    ''' Asks for the grid side until it gets a number from 20 to 100 or an empty answer. A side of
    ''' 30 is stored as 900 cells, and the scroll and creature handlers recover the side with
    ''' Math.Sqrt.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        Dim intTemp As Integer = 0
        Dim strTemp As String = ""
        Do
            Try
                ' An empty answer is Cancel; any other that is not a number asks again.
                strTemp = InputBox("Enter the height/width of the levelset (a number between 20 and 100).", "Enter Dimensions")
                If strTemp = "" Then
                    Exit Do
                End If
                ' The implicit String-to-Integer conversion throws for text that is not a number,
                ' and the Catch turns that into the prompt again. The Try also encloses
                ' EditNewLevelset, so an exception from it shows the same range message.
                intTemp = strTemp
                If intTemp > 100 Or intTemp < 20 Then
                    MsgBox("Enter a number between 20 and 100.")
                    Continue Do
                Else
                    EditLevelsetSize = intTemp ^ 2
                    EditNewLevelset()
                End If
            Catch
                MsgBox("Enter a number between 20 and 100.")
                Continue Do
            End Try
            ' Reached only after EditNewLevelset has run, because both error paths skip it with
            ' Continue Do.
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Returns 1 and 2 from EditOpenLevelset each get their own message; any other value shows
    ''' none.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        If OpenFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
            Select Case EditOpenLevelset(OpenFileDialogMain.FileName)
                Case 1
                    MsgBox("Remazed cannot open the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                Case 2
                    MsgBox("Remazed cannot read the levelset.", MsgBoxStyle.Critical, "Levelset Error")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Saves to the levelset's current path, or asks for one when it is blank.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If Not EditCurLevelset = Nothing Then
            If EditSaveLevelset(EditCurLevelset) = 1 Then
                MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
            End If
        Else
            If SaveFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
                If EditSaveLevelset(SaveFileDialogMain.FileName) = 1 Then
                    MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always asks for a file name, even when the set already has a path.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If SaveFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
            If EditSaveLevelset(SaveFileDialogMain.FileName) = 1 Then
                MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same save prompt as closing the form. Here a Cancel or an unfinished save simply
    ''' returns; otherwise End stops the application.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        If EditLevelsetSaved = False Then
            Select Case MsgBox("Would you like to save the current levelset?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Save Levelset")
                Case MsgBoxResult.Yes
                    If Not EditCurLevelset = Nothing Then
                        If EditSaveLevelset(EditCurLevelset) = 1 Then
                            MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                        End If
                    Else
                        If SaveFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
                            If EditSaveLevelset(SaveFileDialogMain.FileName) = 1 Then
                                MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                            End If
                        End If
                    End If
                    ' A cancelled or failed save keeps the editor open on the levelset.
                    If EditLevelsetSaved = False Then
                        Exit Sub
                    End If
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If
        End
    End Sub
#End Region

#Region "ListBoxLevels"
    ''' <summary>
    ''' Stores the level being edited into the level arrays before loading another. SelectedIndex is
    ''' 0-based while EditReloadScreen takes a 1-based level number, hence the + 1.
    ''' </summary>
    Private Sub ListBoxLevels_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxLevels.DoubleClick
        EditSaveCurLevel()
        EditReloadScreen(False, ListBoxLevels.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Fills the detail fields from the selected level. The empty Catch swallows errors such as
    ''' index -1 when the selection is cleared, or a stored limit outside a NumericUpDown's Minimum
    ''' and Maximum. Fields set before the failing line keep their new values, and the rest keep
    ''' their old ones.
    ''' </summary>
    Private Sub ListBoxLevels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxLevels.SelectedIndexChanged
        Try
            TextBoxTitle.Text = EditLevelTitle(ListBoxLevels.SelectedIndex)
            TextBoxHint.Text = EditLevelHint(ListBoxLevels.SelectedIndex)
            NumericUpDownTime.Value = EditLevelTimeLimit(ListBoxLevels.SelectedIndex)
            NumericUpDownMoves.Value = EditLevelMoveLimit(ListBoxLevels.SelectedIndex)
        Catch
        End Try
    End Sub
#End Region

#Region "ButtonAdd"
    ''' <summary>
    ''' Appends an empty level and makes it current. ReDim Preserve can resize only the last
    ''' dimension of an array, which is why the level index comes last in each per-level array.
    ''' Going from 3 levels to 4, the last upper bound of every array becomes 3 and the title is
    ''' "Level 4", since Str puts a leading space before positive numbers.
    ''' </summary>
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        EditSaveCurLevel()
        EditLevelsetCountLevel += 1
        EditCurLevel = EditLevelsetCountLevel
        ReDim Preserve EditLevelData(EditLevelsetSize - 1, 1, EditLevelsetCountLevel - 1)
        ReDim Preserve EditLevelTitle(EditLevelsetCountLevel - 1)
        ReDim Preserve EditLevelHint(EditLevelsetCountLevel - 1)
        ReDim Preserve EditLevelTimeLimit(EditLevelsetCountLevel - 1)
        ReDim Preserve EditLevelMoveLimit(EditLevelsetCountLevel - 1)
        ReDim Preserve EditLevelMovable(EditLevelsetSize - 1, EditLevelsetCountLevel - 1)
        EditLevelTitle(EditCurLevel - 1) = "Level" & Str(EditCurLevel)
        EditLevelHint(EditCurLevel - 1) = "(none)"
        EditLevelTimeLimit(EditCurLevel - 1) = 0
        EditLevelMoveLimit(EditCurLevel - 1) = 0
        EditReloadScreen(False, EditCurLevel)
        ListBoxLevels.Items.Add(EditLevelTitle(EditCurLevel - 1))
        EditLevelsetSaved = False
    End Sub
#End Region

#Region "ButtonRemove"
    ''' <summary>
    ''' Removes the selected level by shifting later ones down one slot and then truncating. With 4
    ''' levels and index 1 removed, slots 2 and 3 are copied into 1 and 2, the count drops to 3, and
    ''' ReDim Preserve drops the duplicate in slot 3. Removing the last level skips the loop. A set
    ''' with one level is refused, and after a removal the editor shows level 1.
    ''' </summary>
    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        Dim intCounterLevels As Integer = 0
        Dim intCounterX As Integer = 0
        Dim intCounterY As Integer = 0

        If Not ListBoxLevels.SelectedIndex = -1 Then
            If ListBoxLevels.Items.Count() = 1 Then
                MsgBox("Remazed cannot remove this level because it is the only level in this levelset.", MsgBoxStyle.Critical, "Removal Error")
            Else
                If MsgBox("Are you sure you want to remove this level?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "Removal Confirmation") = MsgBoxResult.Yes Then
                    ' Saving first puts the edited grid into the arrays, so the shift carries the
                    ' latest edits.
                    EditSaveCurLevel()
                    For intCounterLevels = ListBoxLevels.SelectedIndex + 1 To EditLevelsetCountLevel - 1
                        For intCounterX = 0 To EditLevelsetSize - 1
                            For intCounterY = 0 To 1
                                EditLevelData(intCounterX, intCounterY, intCounterLevels - 1) = EditLevelData(intCounterX, intCounterY, intCounterLevels)
                            Next
                            EditLevelMovable(intCounterX, intCounterLevels - 1) = EditLevelMovable(intCounterX, intCounterLevels)
                        Next
                        EditLevelTitle(intCounterLevels - 1) = EditLevelTitle(intCounterLevels)
                        EditLevelHint(intCounterLevels - 1) = EditLevelHint(intCounterLevels)
                        EditLevelTimeLimit(intCounterLevels - 1) = EditLevelTimeLimit(intCounterLevels)
                        EditLevelMoveLimit(intCounterLevels - 1) = EditLevelMoveLimit(intCounterLevels)
                    Next
                    EditLevelsetCountLevel -= 1
                    ReDim Preserve EditLevelData(EditLevelsetSize - 1, 1, EditLevelsetCountLevel - 1)
                    ReDim Preserve EditLevelTitle(EditLevelsetCountLevel - 1)
                    ReDim Preserve EditLevelHint(EditLevelsetCountLevel - 1)
                    ReDim Preserve EditLevelTimeLimit(EditLevelsetCountLevel - 1)
                    ReDim Preserve EditLevelMoveLimit(EditLevelsetCountLevel - 1)
                    ReDim Preserve EditLevelMovable(EditLevelsetSize - 1, EditLevelsetCountLevel - 1)
                    EditReloadScreen(False, 1)
                    ' The list item is removed last, after the arrays already match the new count.
                    ListBoxLevels.Items.RemoveAt(ListBoxLevels.SelectedIndex)
                    EditLevelsetSaved = False
                End If
            End If
        End If
    End Sub
#End Region

#Region "ButtonUp"
    ''' <summary>
    ''' Swaps the selected level with the one above it. The grid swap uses the editor's
    ''' current-level buffer as temporary space, while the metadata is swapped through local
    ''' variables. Nothing happens when there is no selection (-1).
    ''' </summary>
    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click
        Dim strTempTitle As String = ""
        Dim strTempHint As String = ""
        Dim intTempTime As Integer = 0
        Dim intTempMove As Integer = 0
        Dim intCounterX As Integer = 0
        Dim intCounterY As Integer = 0

        If ListBoxLevels.SelectedIndex = 0 Then
            MsgBox("Remazed cannot move this level up because it is the first level in this levelset.", MsgBoxStyle.Critical, "Movement Error")
        ElseIf ListBoxLevels.SelectedIndex > 0 Then
            EditSaveCurLevel()
            ' Loading the selected level must come before the loop, because the loop overwrites
            ' its slot with the level above.
            EditReloadScreen(False, ListBoxLevels.SelectedIndex + 1)
            For intCounterX = 0 To EditLevelsetSize - 1
                For intCounterY = 0 To 1
                    EditLevelData(intCounterX, intCounterY, ListBoxLevels.SelectedIndex) = EditLevelData(intCounterX, intCounterY, ListBoxLevels.SelectedIndex - 1)
                Next
                EditLevelMovable(intCounterX, ListBoxLevels.SelectedIndex) = EditLevelMovable(intCounterX, ListBoxLevels.SelectedIndex - 1)
            Next
            strTempTitle = ""
            strTempHint = ""
            intTempTime = 0
            intTempMove = 0
            strTempTitle = EditLevelTitle(ListBoxLevels.SelectedIndex)
            strTempHint = EditLevelHint(ListBoxLevels.SelectedIndex)
            intTempTime = EditLevelTimeLimit(ListBoxLevels.SelectedIndex)
            intTempMove = EditLevelMoveLimit(ListBoxLevels.SelectedIndex)
            EditLevelTitle(ListBoxLevels.SelectedIndex) = EditLevelTitle(ListBoxLevels.SelectedIndex - 1)
            EditLevelHint(ListBoxLevels.SelectedIndex) = EditLevelHint(ListBoxLevels.SelectedIndex - 1)
            EditLevelTimeLimit(ListBoxLevels.SelectedIndex) = EditLevelTimeLimit(ListBoxLevels.SelectedIndex - 1)
            EditLevelMoveLimit(ListBoxLevels.SelectedIndex) = EditLevelMoveLimit(ListBoxLevels.SelectedIndex - 1)
            EditLevelTitle(ListBoxLevels.SelectedIndex - 1) = strTempTitle
            EditLevelHint(ListBoxLevels.SelectedIndex - 1) = strTempHint
            EditLevelTimeLimit(ListBoxLevels.SelectedIndex - 1) = intTempTime
            EditLevelMoveLimit(ListBoxLevels.SelectedIndex - 1) = intTempMove
            ' Expects EditCurLevel to hold the number just loaded. Lowering it by one makes
            ' EditSaveCurLevel write the buffered grid into the slot above, which finishes the
            ' swap. For index 2, the loop copied slot 1 into slot 2, and this save puts the former
            ' slot-2 grid into slot 1.
            EditCurLevel -= 1
            EditSaveCurLevel()
            ListBoxLevels.Items(ListBoxLevels.SelectedIndex) = EditLevelTitle(ListBoxLevels.SelectedIndex)
            ListBoxLevels.Items(ListBoxLevels.SelectedIndex - 1) = EditLevelTitle(ListBoxLevels.SelectedIndex - 1)
            ' Moving the selection raises SelectedIndexChanged, which reloads the detail fields
            ' for the moved level.
            ListBoxLevels.SelectedIndex -= 1
            EditLevelsetSaved = False
        End If
    End Sub
#End Region

#Region "ButtonDown"
    ''' <summary>
    ''' Mirror of ButtonUp: it swaps with the level below and raises EditCurLevel instead. With an
    ''' empty list, SelectedIndex -1 equals Count - 1, so the last-level message appears.
    ''' </summary>
    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        Dim strTempTitle As String = ""
        Dim strTempHint As String = ""
        Dim intTempTime As Integer = 0
        Dim intTempMove As Integer = 0
        Dim intCounterX As Integer = 0
        Dim intCounterY As Integer = 0

        If ListBoxLevels.SelectedIndex = ListBoxLevels.Items.Count() - 1 Then
            MsgBox("Remazed cannot move this level down because it is the last level in this levelset.", MsgBoxStyle.Critical, "Movement Error")
        ElseIf Not ListBoxLevels.SelectedIndex = -1 Then
            EditSaveCurLevel()
            EditReloadScreen(False, ListBoxLevels.SelectedIndex + 1)
            For intCounterX = 0 To EditLevelsetSize - 1
                For intCounterY = 0 To 1
                    EditLevelData(intCounterX, intCounterY, ListBoxLevels.SelectedIndex) = EditLevelData(intCounterX, intCounterY, ListBoxLevels.SelectedIndex + 1)
                Next
                EditLevelMovable(intCounterX, ListBoxLevels.SelectedIndex) = EditLevelMovable(intCounterX, ListBoxLevels.SelectedIndex + 1)
            Next
            strTempTitle = ""
            strTempHint = ""
            intTempTime = 0
            intTempMove = 0
            strTempTitle = EditLevelTitle(ListBoxLevels.SelectedIndex)
            strTempHint = EditLevelHint(ListBoxLevels.SelectedIndex)
            intTempTime = EditLevelTimeLimit(ListBoxLevels.SelectedIndex)
            intTempMove = EditLevelMoveLimit(ListBoxLevels.SelectedIndex)
            EditLevelTitle(ListBoxLevels.SelectedIndex) = EditLevelTitle(ListBoxLevels.SelectedIndex + 1)
            EditLevelHint(ListBoxLevels.SelectedIndex) = EditLevelHint(ListBoxLevels.SelectedIndex + 1)
            EditLevelTimeLimit(ListBoxLevels.SelectedIndex) = EditLevelTimeLimit(ListBoxLevels.SelectedIndex + 1)
            EditLevelMoveLimit(ListBoxLevels.SelectedIndex) = EditLevelMoveLimit(ListBoxLevels.SelectedIndex + 1)
            EditLevelTitle(ListBoxLevels.SelectedIndex + 1) = strTempTitle
            EditLevelHint(ListBoxLevels.SelectedIndex + 1) = strTempHint
            EditLevelTimeLimit(ListBoxLevels.SelectedIndex + 1) = intTempTime
            EditLevelMoveLimit(ListBoxLevels.SelectedIndex + 1) = intTempMove
            EditCurLevel += 1
            EditSaveCurLevel()
            ListBoxLevels.Items(ListBoxLevels.SelectedIndex) = EditLevelTitle(ListBoxLevels.SelectedIndex)
            ListBoxLevels.Items(ListBoxLevels.SelectedIndex + 1) = EditLevelTitle(ListBoxLevels.SelectedIndex + 1)
            ListBoxLevels.SelectedIndex += 1
            EditLevelsetSaved = False
        End If
    End Sub
#End Region

#Region "TextBoxTitle"
    ''' <summary>
    ''' Writes the title into the selected level's array entry when focus leaves the box; the list
    ''' box item text is not changed here.
    ''' </summary>
    Private Sub TextBoxTitle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTitle.LostFocus
        If Not ListBoxLevels.SelectedIndex = -1 Then
            EditLevelTitle(ListBoxLevels.SelectedIndex) = TextBoxTitle.Text
        End If
    End Sub
#End Region

#Region "TextBoxHint"
    ''' <summary>
    ''' Same pattern, for the hint.
    ''' </summary>
    Private Sub TextBoxHint_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHint.LostFocus
        If Not ListBoxLevels.SelectedIndex = -1 Then
            EditLevelHint(ListBoxLevels.SelectedIndex) = TextBoxHint.Text
        End If
    End Sub
#End Region

#Region "NumericUpDownTime"
    ''' <summary>
    ''' Same pattern, for the time limit; the control's Minimum and Maximum bound what can be
    ''' stored.
    ''' </summary>
    Private Sub NumericUpDownTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownTime.LostFocus
        If Not ListBoxLevels.SelectedIndex = -1 Then
            EditLevelTimeLimit(ListBoxLevels.SelectedIndex) = NumericUpDownTime.Value
        End If
    End Sub
#End Region

#Region "NumericUpDownMoves"
    ''' <summary>
    ''' Same pattern, for the move limit.
    ''' </summary>
    Private Sub NumericUpDownMoves_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownMoves.LostFocus
        If Not ListBoxLevels.SelectedIndex = -1 Then
            EditLevelMoveLimit(ListBoxLevels.SelectedIndex) = NumericUpDownMoves.Value
        End If
    End Sub
#End Region

#Region "TilesetsToolStripMenuItem"
    ''' <summary>
    ''' Opens the tileset window modally.
    ''' </summary>
    Private Sub TilesetsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TilesetsToolStripMenuItem.Click
        FormTilesets.ShowDialog()
    End Sub
#End Region

#Region "AboutToolStripMenuItem"
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        FormAbout.ShowDialog()
    End Sub
#End Region

#Region "CurrentLevelToolStripMenuItem"
    ''' <summary>
    ''' Saves unsaved changes, then loads the levelset into the game by its path and opens it at the
    ''' level being edited. The editor is hidden rather than closed, so its state stays in memory.
    ''' </summary>
    Private Sub CurrentLevelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentLevelToolStripMenuItem.Click
        If EditLevelsetSaved = False Then
            If Not EditCurLevelset = Nothing Then
                If EditSaveLevelset(EditCurLevelset) = 1 Then
                    MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                End If
            Else
                If SaveFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
                    EditSaveLevelset(SaveFileDialogMain.FileName)
                End If
            End If
        End If
        ' 0 means success, and 1 and 2 are the same open and read failures that the Open menu
        ' reports.
        Select Case GameLoadLevelset(EditCurLevelset)
            Case 0
                GameReloadScreen(False, EditCurLevel)
                FormGame.Show()
                Me.Hide()
            Case 1
                MsgBox("Remazed cannot open the levelset.", MsgBoxStyle.Critical, "Levelset Error")
            Case 2
                MsgBox("Remazed cannot read the levelset.", MsgBoxStyle.Critical, "Levelset Error")
        End Select
    End Sub
#End Region

#Region "LevelsetToolStripMenuItem"
    ''' <summary>
    ''' Same as the current-level test, except that no level is chosen for the game here.
    ''' </summary>
    Private Sub LevelsetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelsetToolStripMenuItem.Click
        If EditLevelsetSaved = False Then
            If Not EditCurLevelset = Nothing Then
                If EditSaveLevelset(EditCurLevelset) = 1 Then
                    MsgBox("Remazed cannot save the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                End If
            Else
                If SaveFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
                    EditSaveLevelset(SaveFileDialogMain.FileName)
                End If
            End If
        End If
        Select Case GameLoadLevelset(EditCurLevelset)
            Case 0
                FormGame.Show()
                Me.Hide()
            Case 1
                MsgBox("Remazed cannot open the levelset.", MsgBoxStyle.Critical, "Levelset Error")
            Case 2
                MsgBox("Remazed cannot read the levelset.", MsgBoxStyle.Critical, "Levelset Error")
        End Select
    End Sub
#End Region

#Region "ButtonCreatures"
    ''' <summary>
    ''' Lists every nonzero entry of the current level's movable grid as "row,col; letter", mapping
    ''' 1 to R, 2 to L, 3 to U and 4 to D. Other nonzero values get an empty letter. For example, a
    ''' value of 1 at row 4, column 7 appears as "4,7; R". The grid is first copied into
    ''' EditTempMovable, giving the creatures window its own copy, and that window opens without
    ''' blocking the editor.
    ''' </summary>
    Private Sub ButtonCreatures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCreatures.Click
        Dim intCounterX As Integer = 0
        Dim intCounterY As Integer = 0
        Dim strTemp As String = ""

        FormEditLevelCreatures.ListBoxCreatures.Items.Clear()
        ' Int(Math.Sqrt(EditLevelsetSize) - 1) is the last row or column index, for example 19 for
        ' 400 cells.
        For intCounterY = 0 To Int(Math.Sqrt(EditLevelsetSize) - 1)
            For intCounterX = 0 To Int(Math.Sqrt(EditLevelsetSize) - 1)
                EditTempMovable(intCounterY, intCounterX) = EditCurMovable(intCounterY, intCounterX)
                If Not EditTempMovable(intCounterY, intCounterX) = 0 Then
                    strTemp = ""
                    Select Case EditTempMovable(intCounterY, intCounterX)
                        Case 2
                            strTemp = "L"
                        Case 1
                            strTemp = "R"
                        Case 3
                            strTemp = "U"
                        Case 4
                            strTemp = "D"
                    End Select
                    FormEditLevelCreatures.ListBoxCreatures.Items.Add(intCounterY & "," & intCounterX & "; " & strTemp)
                End If
            Next
        Next
        FormEditLevelCreatures.Show()
    End Sub
#End Region
End Class
