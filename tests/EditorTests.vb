''' <summary>
''' Drives FormEdit and its Creatures dialog by raising mouse, click, scroll and focus events, then
''' checks the module-level editor and game state. Each test runs inside TestUi.Run. Prompts are
''' answered in order from the replies queued by TestUi.Answer, and the messages shown are checked
''' through TestUi.Messages. Tests start their levelset through NewLevelset, which sets the size and
''' skips the New dialog. The helpers aim at the grids ModuleEdit draws: view cells from (8, 32) and
''' palette tiles from (691, 370), both 32 pixels a cell.
''' </summary>
Public Class EditorTests
    ''' <summary>
    ''' Presses the mouse on the palette tile at Index, layer 0 then layer 1, 8 a row from (691, 370).
    ''' </summary>
    Private Shared Sub PickTile(ByVal Index As Integer)
        ' Adding 16 hits the tile's centre: index 9 is column 1, row 1 of the palette, so the
        ' press lands at (739, 418).
        TestUi.Raise(Forms.FormEdit, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 691 + (Index Mod 8) * 32 + 16, 370 + (Index \ 8) * 32 + 16, 0))
        TestUi.Raise(Forms.FormEdit, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' Presses the mouse on a cell of the 20 by 20 view, 32 px a cell from (8, 32).
    ''' </summary>
    Private Shared Sub ClickView(ByVal Row As Integer, ByVal Col As Integer, Optional ByVal Release As Boolean = True)
        ' Row 2, column 3 gives (8 + 96 + 16, 32 + 64 + 16) = (120, 112). These are view cells,
        ' which differ from grid cells once the view is scrolled.
        TestUi.Raise(Forms.FormEdit, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 8 + Col * 32 + 16, 32 + Row * 32 + 16, 0))
        ' With Release False the button stays down, so a following OnMouseMove can paint more
        ' cells before the test sends the release itself.
        If Release Then TestUi.Raise(Forms.FormEdit, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Shared Sub NewLevelset(ByVal Side As Integer)
        ' The size must be set first, since EditNewLevelset sizes its arrays from
        ' EditLevelsetSize; a side of 20 gives 400 tiles.
        EditLevelsetSize = Side * Side
        EditNewLevelset()
    End Sub

    ' File > New... asks the side again outside 20 to 100, then makes a one-level levelset.
    <Fact>
    Public Sub NewAsksAgainOutsideTheRangeThenMakesOneLevel()
        TestUi.Run(Sub()
                       ' Replies in prompt order: 101 is refused, OK dismisses the warning, and 25
                       ' is accepted.
                       TestUi.Answer(TestUi.Reply("OK", "101"), TestUi.Reply("OK"), TestUi.Reply("OK", "25"))
                       Forms.FormEdit.NewToolStripMenuItem.PerformClick()
                       Assert.Equal({"Enter a number between 20 and 100."}, TestUi.Messages)
                       ' 625 is 25 squared: the levelset stores tiles per level, not the side.
                       Assert.Equal(625, EditLevelsetSize)
                       Assert.Equal(1, EditLevelsetCountLevel)
                       ' The title is "Level" & Str(1), and Str puts a leading space before a
                       ' positive number, hence "Level 1".
                       Assert.Equal({"Level 1"}, Forms.FormEdit.ListBoxLevels.Items.Cast(Of String)())
                       Assert.Equal("(none)", EditLevelHint(0))
                       Assert.Equal("25x25", Forms.FormEdit.ToolStripStatusLabelDimensions.Text)
                       Assert.Equal(1, EditCurLevel)
                       Assert.Null(EditCurLevelset)
                   End Sub)
    End Sub

    ' Tiles drawn with the palette and the mouse, over a view scrolled to the far
    ' edge, are saved in the format the game loads and reopen unchanged.
    <Fact>
    Public Sub DrawnLevelsetLoadsInTheGameAndReopensUnchanged()
        TestUi.Run(Sub()
                       NewLevelset(30)
                       PickTile(1)
                       ' Press on view cell (2, 3) and keep the button down.
                       ClickView(2, 3, False)
                       ' Moving to column 4 while the button is held paints cell (2, 4) as well,
                       ' which the game check below confirms.
                       TestUi.Raise(Forms.FormEdit, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 8 + 4 * 32 + 16, 32 + 2 * 32 + 16, 0))
                       TestUi.Raise(Forms.FormEdit, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                       ' An offset of TilesCountLayer0 + 1 skips the layer-0 palette entries, so
                       ' this picks layer-1 tile 1, which the game later reads back at (0, 0).
                       PickTile(TilesCountLayer0 + 1 + 1)
                       ClickView(0, 0)
                       PickTile(TilesCountLayer0 + 1 + 6)
                       ClickView(4, 4)
                       ' Placing layer-1 tile 6 also gives the cell start direction 1.
                       Assert.Equal(1, EditCurMovable(4, 4))

                       ' The bars reach the far edge: a side of 30 scrolls 10 cells each way. Mono raises
                       ' each move twice, the second as EndScroll, with no old value; the centre follows
                       ' the bar's value.
                       Dim Bar As VScrollBar = Forms.FormEdit.VScrollBarMain
                       ' EditShowLevelset sets Maximum to side - 20 + LargeChange - 1, so the
                       ' furthest reachable value is 30 - 20 = 10.
                       Assert.Equal(10, Bar.Maximum - Bar.LargeChange + 1)
                       For Each Kind In {ScrollEventType.SmallIncrement, ScrollEventType.EndScroll}
                           ' Vertical value 10 moves the centre row from 9 to 19, and horizontal
                           ' value 1 moves the centre column to 10; the repeated EndScroll must
                           ' leave both where the values put them.
                           TestUi.Raise(Bar, "OnScroll", New ScrollEventArgs(Kind, 10, ScrollOrientation.VerticalScroll))
                           TestUi.Raise(Forms.FormEdit.HScrollBarMain, "OnScroll", New ScrollEventArgs(Kind, 1, ScrollOrientation.HorizontalScroll))
                       Next
                       Assert.Equal((19, 10), (EditCenterRow, EditCenterCol))
                       ' Thumb tracking to 10 moves the centre column to 19, so both axes are at
                       ' the far edge.
                       TestUi.Raise(Forms.FormEdit.HScrollBarMain, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbTrack, 10, ScrollOrientation.HorizontalScroll))
                       PickTile(1)
                       ' With the centre at (19, 19) the view's top-left is (10, 10), so view cell
                       ' (19, 19) is grid cell 10 + 19 = 29 on each axis.
                       ClickView(19, 19)
                       Assert.Equal(1, EditCurLevelData(0, 29, 29))

                       ' The title and limits are set in the arrays directly; the hint stays
                       ' "(none)".
                       EditLevelTitle(0) = "Walls"
                       EditLevelTimeLimit(0) = 300
                       EditLevelMoveLimit(0) = 7
                       ' A fresh name on each run keeps runs from reading each other's file.
                       Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "remazed-edit-" & Guid.NewGuid().ToString("N") & ".set")
                       Assert.Equal(0, EditSaveLevelset(Path))
                       Assert.True(EditLevelsetSaved)
                       Assert.Equal(Path, EditCurLevelset)

                       ' Loading through the game's own reader shows the written format matches
                       ' it; the cells checked next are those of the game's current level.
                       Assert.Equal(0, GameLoadLevelset(Path))
                       For Each Cell In {(0, 2, 3), (0, 2, 4), (0, 29, 29)}
                           Assert.Equal(1, GameCurLevelData(Cell.Item1, Cell.Item2, Cell.Item3))
                       Next
                       Assert.Equal(1, GameCurLevelData(1, 0, 0))
                       Assert.Equal(6, GameCurLevelData(1, 4, 4))
                       Assert.Equal("Walls", GameLevelTitle(0))
                       Assert.Equal(300, GameLevelTimeLimit(0))
                       ' The game indexes start directions by tile in row order: row 4, column 4
                       ' of a 30-wide level is 4 * 30 + 4 = 124.
                       Assert.Equal(1, GameLevelMovable(4 * 30 + 4, 0))

                       ' A 20-wide levelset replaces the state first, so the checks below pass
                       ' only if the open reads everything back.
                       NewLevelset(20)
                       Assert.Equal(0, EditOpenLevelset(Path))
                       ' 900 is 30 squared, taken from the file rather than kept from the 20-wide
                       ' levelset.
                       Assert.Equal(900, EditLevelsetSize)
                       Assert.Equal("Walls", EditLevelTitle(0))
                       Assert.Equal("(none)", EditLevelHint(0))
                       Assert.Equal(300, EditLevelTimeLimit(0))
                       Assert.Equal(7, EditLevelMoveLimit(0))
                       Assert.Equal(1, EditCurLevelData(0, 29, 29))
                       Assert.Equal(6, EditCurLevelData(1, 4, 4))
                       Assert.Equal(1, EditCurMovable(4, 4))
                       ' Opening resets the view to its top-left, centre row 9, although the save
                       ' happened with the view scrolled to row 19.
                       Assert.Equal(9, EditCenterRow)
                   End Sub)
    End Sub

    ' Opening a levelset: a missing file gives 1; a wrong signature or a short file gives 2.
    <Fact>
    Public Sub OpenRejectsMissingWrongAndShortFiles()
        TestUi.Run(Sub()
                       ' TestLevel.Write gives the path of a valid levelset, so each failure below
                       ' comes from one change.
                       Dim Path As String = TestLevel.Write(New TestLevel())
                       ' Reading a file that does not exist fails before any parsing, which gives
                       ' 1.
                       Assert.Equal(1, EditOpenLevelset(Path & ".missing"))
                       Dim Data As Byte() = IO.File.ReadAllBytes(Path)
                       ' Dropping the last three bytes makes a read run past the end, and the
                       ' parse failure gives 2.
                       IO.File.WriteAllBytes(Path, Data.Take(Data.Length - 3).ToArray())
                       Assert.Equal(2, EditOpenLevelset(Path))
                       ' Data still holds the full, untruncated content, so this file differs from
                       ' the valid one only in the last of the seven signature bytes.
                       Data(6) = 0
                       IO.File.WriteAllBytes(Path, Data)
                       Assert.Equal(2, EditOpenLevelset(Path))
                   End Sub)
    End Sub

    ' Add, Up, Down and Remove keep each level's cells with its title; Remove refuses the
    ' only level, Up the first and Down the last; a double-click switches level.
    <Fact>
    Public Sub LevelsListMovesLevelsWithTheirCells()
        TestUi.Run(Sub()
                       Dim List As ListBox = Forms.FormEdit.ListBoxLevels
                       NewLevelset(20)
                       PickTile(1)
                       ' Level 1 gets tile 1 at (0, 0). Each Add then makes the new level current,
                       ' so (1, 1) lands in level 2 and (2, 2) in level 3.
                       ClickView(0, 0)
                       TestUi.Raise(Forms.FormEdit.ButtonAdd, "OnClick", EventArgs.Empty)
                       ClickView(1, 1)
                       TestUi.Raise(Forms.FormEdit.ButtonAdd, "OnClick", EventArgs.Empty)
                       ClickView(2, 2)
                       Assert.Equal(3, EditCurLevel)

                       List.SelectedIndex = 2
                       Assert.Equal("Level 3", Forms.FormEdit.TextBoxTitle.Text)
                       TestUi.Raise(Forms.FormEdit.ButtonUp, "OnClick", EventArgs.Empty)
                       ' Up swaps the selected level with the one above it, in the list, in the
                       ' title array and in the cells, and the selection follows the level.
                       Assert.Equal({"Level 1", "Level 3", "Level 2"}, List.Items.Cast(Of String)())
                       Assert.Equal(1, List.SelectedIndex)
                       Assert.Equal({"Level 1", "Level 3", "Level 2"}, EditLevelTitle)
                       ' The tile index is row * 20 + col, so 42 is cell (2, 2), now in level
                       ' index 1, and 21 is cell (1, 1), now in level index 2.
                       Assert.Equal(1, EditLevelData(2 * 20 + 2, 0, 1))
                       Assert.Equal(1, EditLevelData(1 * 20 + 1, 0, 2))

                       TestUi.Raise(Forms.FormEdit.ButtonDown, "OnClick", EventArgs.Empty)
                       Assert.Equal({"Level 1", "Level 2", "Level 3"}, List.Items.Cast(Of String)())
                       Assert.Equal(2, List.SelectedIndex)
                       Assert.Equal(1, EditLevelData(2 * 20 + 2, 0, 2))

                       ' Down on the last level is refused with a message, which this OK
                       ' dismisses; Up on the first level below is refused the same way.
                       TestUi.Answer(TestUi.Reply("OK"))
                       TestUi.Raise(Forms.FormEdit.ButtonDown, "OnClick", EventArgs.Empty)
                       List.SelectedIndex = 0
                       TestUi.Answer(TestUi.Reply("OK"))
                       TestUi.Raise(Forms.FormEdit.ButtonUp, "OnClick", EventArgs.Empty)

                       List.SelectedIndex = 1
                       ' The double-click makes list index 1 current, which is level number 2 and
                       ' holds cell (1, 1) after the moves above.
                       TestUi.Raise(List, "OnDoubleClick", EventArgs.Empty)
                       Assert.Equal(2, EditCurLevel)
                       Assert.Equal(1, EditCurLevelData(0, 1, 1))

                       List.SelectedIndex = 0
                       ' Remove asks first, and Yes confirms.
                       TestUi.Answer(TestUi.Reply("Yes"))
                       TestUi.Raise(Forms.FormEdit.ButtonRemove, "OnClick", EventArgs.Empty)
                       ' Titles are not renumbered: the remaining levels keep "Level 2" and "Level
                       ' 3".
                       Assert.Equal({"Level 2", "Level 3"}, List.Items.Cast(Of String)())
                       Assert.Equal({"Level 2", "Level 3"}, EditLevelTitle)
                       Assert.Equal(1, EditLevelData(1 * 20 + 1, 0, 0))
                       ' The current level becomes level 1, the former level 2, so its (1, 1) tile
                       ' is in the working copy.
                       Assert.Equal(1, EditCurLevel)
                       Assert.Equal(1, EditCurLevelData(0, 1, 1))
                       Assert.False(EditLevelsetSaved)

                       List.SelectedIndex = 1
                       TestUi.Answer(TestUi.Reply("Yes"))
                       TestUi.Raise(Forms.FormEdit.ButtonRemove, "OnClick", EventArgs.Empty)
                       List.SelectedIndex = 0
                       TestUi.Answer(TestUi.Reply("OK"))
                       ' Removing the only level is refused. The three refusals counted below are
                       ' this one and the earlier Down and Up.
                       TestUi.Raise(Forms.FormEdit.ButtonRemove, "OnClick", EventArgs.Empty)
                       Assert.Equal({"Level 2"}, EditLevelTitle)
                       Assert.Equal(3, TestUi.Messages.Where(Function(m) m.StartsWith("Remazed cannot")).Count())
                   End Sub)
    End Sub

    ' The Title, Hint, Time and Moves boxes change the selected level when they lose focus.
    <Fact>
    Public Sub BoxesChangeTheSelectedLevel()
        TestUi.Run(Sub()
                       NewLevelset(20)
                       TestUi.Raise(Forms.FormEdit.ButtonAdd, "OnClick", EventArgs.Empty)
                       Forms.FormEdit.ListBoxLevels.SelectedIndex = 1
                       Forms.FormEdit.TextBoxTitle.Text = "Renamed"
                       Forms.FormEdit.TextBoxHint.Text = "Push"
                       Forms.FormEdit.NumericUpDownTime.Value = 45
                       Forms.FormEdit.NumericUpDownMoves.Value = 9
                       For Each Box As Control In {Forms.FormEdit.TextBoxTitle, Forms.FormEdit.TextBoxHint, Forms.FormEdit.NumericUpDownTime, Forms.FormEdit.NumericUpDownMoves}
                           ' Raising OnLostFocus on each box is what commits its value to the
                           ' level.
                           TestUi.Raise(Box, "OnLostFocus", EventArgs.Empty)
                       Next
                       Assert.Equal({"Level 1", "Renamed"}, EditLevelTitle)
                       Assert.Equal("Push", EditLevelHint(1))
                       Assert.Equal(45, EditLevelTimeLimit(1))
                       Assert.Equal(9, EditLevelMoveLimit(1))
                       ' Level 1 keeps a time limit of 0, so only the selected level changed.
                       Assert.Equal(0, EditLevelTimeLimit(0))
                   End Sub)
    End Sub

    ' The Creatures dialog lists the level's creatures; a double-click asks until the
    ' direction is U, D, L or R; OK keeps it and Cancel drops it.
    <Fact>
    Public Sub CreaturesDialogSetsStartDirections()
        TestUi.Run(Sub()
                       Dim Dialog As FormEditLevelCreatures = Forms.FormEditLevelCreatures
                       NewLevelset(20)
                       ' Palette offset TilesCountLayer0 + 1 + 7 picks layer-1 tile 7, which the
                       ' dialog then lists as a creature.
                       PickTile(TilesCountLayer0 + 1 + 7)
                       ClickView(3, 4)
                       TestUi.Raise(Forms.FormEdit.ButtonCreatures, "OnClick", EventArgs.Empty)
                       ' Each entry reads row,column; direction. The new creature starts with
                       ' direction 1, shown as R.
                       Assert.Equal({"3,4; R"}, Dialog.ListBoxCreatures.Items.Cast(Of String)())
                       Dialog.ListBoxCreatures.SelectedIndex = 0
                       ' Replies in order: X is refused, OK dismisses the warning, and D is
                       ' accepted.
                       TestUi.Answer(TestUi.Reply("OK", "X"), TestUi.Reply("OK"), TestUi.Reply("OK", "D"))
                       TestUi.Raise(Dialog.ListBoxCreatures, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                       Assert.Equal({"Enter a valid starting direction."}, TestUi.Messages)
                       ' Cancel drops the D, which only reached the dialog's copy, so
                       ' EditCurMovable still holds 1.
                       TestUi.Raise(Dialog.ButtonCancel, "OnClick", EventArgs.Empty)
                       Assert.Equal(1, EditCurMovable(3, 4))

                       TestUi.Raise(Forms.FormEdit.ButtonCreatures, "OnClick", EventArgs.Empty)
                       Dialog.ListBoxCreatures.SelectedIndex = 0
                       TestUi.Answer(TestUi.Reply("OK", "U"))
                       TestUi.Raise(Dialog.ListBoxCreatures, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                       ' Marking the levelset saved first lets the check below show that OK is
                       ' what marks it unsaved.
                       EditLevelsetSaved = True
                       TestUi.Raise(Dialog.ButtonOK, "OnClick", EventArgs.Empty)
                       ' U is stored as 3.
                       Assert.Equal(3, EditCurMovable(3, 4))
                       Assert.False(EditLevelsetSaved)
                       Assert.False(Dialog.Visible)
                   End Sub)
    End Sub

    ' Playtest > Current Level saves the levelset and opens the game on the editor's level.
    <Fact>
    Public Sub PlaytestSavesAndOpensTheGameOnTheCurrentLevel()
        TestUi.Run(Sub()
                       NewLevelset(20)
                       TestUi.Raise(Forms.FormEdit.ButtonAdd, "OnClick", EventArgs.Empty)
                       PickTile(TilesCountLayer0 + 1 + 2)
                       ClickView(7, 8)
                       ' The levelset is given a file path beforehand, and the test then checks
                       ' that the playtest's save wrote that file.
                       EditCurLevelset = IO.Path.Combine(IO.Path.GetTempPath(), "remazed-play-" & Guid.NewGuid().ToString("N") & ".set")
                       Forms.FormEdit.Show()
                       Forms.FormEdit.CurrentLevelToolStripMenuItem.PerformClick()
                       Try
                           Assert.True(EditLevelsetSaved)
                           Assert.True(IO.File.Exists(EditCurLevelset))
                           Assert.Equal(EditCurLevelset, GameCurLevelset)
                           ' The game opens on level 2, the level the editor had current after
                           ' Add, and finds layer-1 tile 2 at (7, 8).
                           Assert.Equal(2, GameCurLevel)
                           Assert.Equal(2, GameCurLevelData(1, 7, 8))
                           Assert.True(Forms.FormGame.Visible)
                           Assert.False(Forms.FormEdit.Visible)
                       Finally
                           ' The finally block runs even when an assertion fails, so both forms
                           ' are hidden and GamePause is called before the next test.
                           Forms.FormGame.Hide()
                           Forms.FormEdit.Hide()
                           GamePause(True, False)
                       End Try
                   End Sub)
    End Sub

    ' Closing the editor with unsaved changes asks to save; Cancel, or a save that fails,
    ' keeps it open.
    <Fact>
    Public Sub ClosingAsksToSaveAndCancelKeepsTheEditor()
        TestUi.Run(Sub()
                       NewLevelset(20)
                       Dim Closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
                       ' Both prompts get Cancel: one from closing the form directly, one from the
                       ' Exit menu item.
                       TestUi.Answer(TestUi.Reply("Cancel"), TestUi.Reply("Cancel"))
                       TestUi.Raise(Forms.FormEdit, "OnFormClosing", Closing)
                       Forms.FormEdit.ExitToolStripMenuItem.PerformClick()
                       ' Cancel on the closing event keeps the editor open, and the levelset stays
                       ' unsaved.
                       Assert.True(Closing.Cancel)
                       Assert.Equal({"Would you like to save the current levelset?", "Would you like to save the current levelset?"}, TestUi.Messages)
                       Assert.False(EditLevelsetSaved)

                       ' The path sits in a folder that does not exist, so the save's write fails.
                       EditCurLevelset = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "missing.set")
                       Closing = New FormClosingEventArgs(CloseReason.UserClosing, False)
                       ' Yes chooses to save, and OK dismisses the error message the failed save
                       ' shows.
                       TestUi.Answer(TestUi.Reply("Yes"), TestUi.Reply("OK"))
                       TestUi.Raise(Forms.FormEdit, "OnFormClosing", Closing)
                       Assert.True(Closing.Cancel)
                       Assert.Equal("Remazed cannot save the levelset.", TestUi.Messages.Last())
                   End Sub)
    End Sub
End Class
