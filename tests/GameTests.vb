''' <summary>
''' Drives the game window through simulated key presses, timer ticks, menu clicks and queued dialog
''' replies, then checks the game's shared globals, labels and the registry. Most tests first write
''' a fresh levelset with TestLevel and load it through Load, so play starts on level 1 with the
''' player at row 5, column 5 on an otherwise empty level. Replies to message boxes and dialogs are
''' queued with TestUi.Answer before the action that shows them. The message texts shown are checked
''' afterwards through TestUi.Messages.
''' </summary>
Public Class GameTests
    Private Shared Function Load(ByVal ParamArray Levels As TestLevel()) As String
        ' TestLevel.Write puts the levels in a new temp file, and a return of 0 means it loaded.
        ' The path is returned so that callers can key registry scores by its file name, reload it
        ' or delete it.
        Dim Path As String = TestLevel.Write(Levels)
        Assert.Equal(0, GameLoadLevelset(Path))
        Return Path
    End Function

    ''' <summary>
    ''' A tap: the key goes down and up, and TimerMoveAlt's next tick ends the move.
    ''' </summary>
    Private Shared Sub Press(ByVal Key As Keys)
        ' The step happens on key down: the first test sees the player moved after a key down
        ' alone, before any key up.
        TestUi.Raise(Forms.FormGame, "OnKeyDown", New KeyEventArgs(Key))
        TestUi.Raise(Forms.FormGame, "OnKeyUp", New KeyEventArgs(Key))
        ' After the key up this tick repeats nothing, as the first test's release check shows, so
        ' a tap moves exactly one cell.
        TestUi.Raise(Forms.FormGame.TimerMoveAlt, "OnTick", EventArgs.Empty)
    End Sub

    Private Shared Sub Tick(ByVal Count As Integer)
        For Turn = 1 To Count
            ' Each raise is one main-timer turn. The clock test shows ten turns per unit of level
            ' time, and the creature test shows two turns per creature step.
            TestUi.Raise(Forms.FormGame.TimerMoveMain, "OnTick", EventArgs.Empty)
        Next
    End Sub

    Private Shared Sub AssertPlayerAt(ByVal Row As Integer, ByVal Col As Integer)
        ' Comparing tuples reports row and column together when the assert fails.
        Assert.Equal((Row, Col), (GameCurRow, GameCurCol))
    End Sub

    ' An arrow key steps the player; a held key's repeats are dropped and TimerMoveAlt
    ' repeats the step until the key is released.
    <Fact>
    Public Sub ArrowKeysMoveThePlayerAndAHeldKeyRepeats()
        TestUi.Run(Sub()
                       Load(New TestLevel())
                       Press(Keys.Right)
                       AssertPlayerAt(5, 6)
                       ' The player's layer-1 tile moves with him and changes from the starting 1
                       ' to 4 after a step right, leaving 0 behind.
                       Assert.Equal(4, GameCurLevelData(1, 5, 6))
                       Assert.Equal(0, GameCurLevelData(1, 5, 5))

                       ' Two key downs without a key up act as the keyboard's auto-repeat; only
                       ' the first one steps, from 5,6 to 6,6.
                       TestUi.Raise(Forms.FormGame, "OnKeyDown", New KeyEventArgs(Keys.Down))
                       TestUi.Raise(Forms.FormGame, "OnKeyDown", New KeyEventArgs(Keys.Down))
                       AssertPlayerAt(6, 6)
                       ' While Down is still held, a TimerMoveAlt tick repeats the step to 7,6.
                       TestUi.Raise(Forms.FormGame.TimerMoveAlt, "OnTick", EventArgs.Empty)
                       AssertPlayerAt(7, 6)
                       TestUi.Raise(Forms.FormGame, "OnKeyUp", New KeyEventArgs(Keys.Down))
                       ' After the release the same tick leaves the player at 7,6.
                       TestUi.Raise(Forms.FormGame.TimerMoveAlt, "OnTick", EventArgs.Empty)
                       AssertPlayerAt(7, 6)
                       Press(Keys.Left)
                       AssertPlayerAt(7, 5)
                   End Sub)
    End Sub

    ' A wall refuses the step; a crate moves onto floor, fills a hole, and is refused by a wall or
    ' another crate; a crate on a corner tile that refuses the player stays one crate.
    <Fact>
    Public Sub WallsRefuseAndCratesArePushed()
        TestUi.Run(Sub()
                       Dim Level As New TestLevel()
                       ' Wall at 5,6 right of the player; crate at 4,5 above him and a hole at 2,5
                       ' two cells beyond it.
                       Level.Put(0, 5, 6, 1).Put(1, 4, 5, 5).Put(0, 2, 5, 6)
                       ' Crate at 3,4 backed by a wall at 3,3, and crate at 3,6 backed by another
                       ' at 3,7; the two pushes up bring the player to 3,5 between them.
                       Level.Put(1, 3, 4, 5).Put(0, 3, 3, 1).Put(1, 3, 6, 5).Put(1, 3, 7, 5)
                       ' The crate at 5,4 sits on tile 10, so the push left must fail without also
                       ' copying the crate onto 5,3.
                       Level.Put(1, 5, 4, 5).Put(0, 5, 4, 10)
                       Load(Level)
                       Press(Keys.Right)
                       AssertPlayerAt(5, 5)
                       Press(Keys.Left)
                       AssertPlayerAt(5, 5)
                       Assert.Equal((5, 0), (GameCurLevelData(1, 5, 4), GameCurLevelData(1, 5, 3)))
                       ' Pushes the crate from 4,5 to 3,5 while the player takes 4,5.
                       Press(Keys.Up)
                       AssertPlayerAt(4, 5)
                       Assert.Equal(5, GameCurLevelData(1, 3, 5))
                       ' The second push sends the crate into the hole at 2,5; both layers there
                       ' end at 0, so the crate and the hole vanish together.
                       Press(Keys.Up)
                       AssertPlayerAt(3, 5)
                       Assert.Equal(0, GameCurLevelData(0, 2, 5))
                       Assert.Equal(0, GameCurLevelData(1, 2, 5))
                       ' Left and right each push a crate into a wall or another crate and are
                       ' refused, so the player and both crates stay put.
                       Press(Keys.Left)
                       Press(Keys.Right)
                       AssertPlayerAt(3, 5)
                       Assert.Equal(5, GameCurLevelData(1, 3, 4))
                       Assert.Equal(5, GameCurLevelData(1, 3, 6))
                   End Sub)
    End Sub

    ' An item opens its door, and no item refuses it; count tiles add and take, and refuse when the
    ' count is short.
    <Fact>
    Public Sub ItemsOpenDoorsAndCountTilesAddAndTake()
        TestUi.Run(Sub()
                       Dim Level As New TestLevel()
                       ' Door 19 at 5,6 and item 23 at 6,5, then tiles 32, 35 and 34 along row 5
                       ' at columns 7, 8 and 9.
                       Level.Put(0, 5, 6, 19).Put(0, 6, 5, 23).Put(0, 5, 7, 32).Put(0, 5, 8, 35).Put(0, 5, 9, 34)
                       Load(Level)
                       Press(Keys.Right)
                       AssertPlayerAt(5, 5)
                       ' Stepping down onto the item puts one in GameObjects(0).
                       Press(Keys.Down)
                       Assert.Equal(1, GameObjects(0))
                       Press(Keys.Up)
                       ' With the item the door opens: the item count drops back to 0 and the door
                       ' tile is cleared.
                       Press(Keys.Right)
                       AssertPlayerAt(5, 6)
                       Assert.Equal(0, GameObjects(0))
                       Assert.Equal(0, GameCurLevelData(0, 5, 6))
                       ' Tile 32 adds 10 to the count, shown in LabelCount.
                       Press(Keys.Right)
                       Assert.Equal("10", Forms.FormGame.LabelCount.Text)
                       ' Tile 35 takes the 10 back, leaving 0.
                       Press(Keys.Right)
                       Assert.Equal(0, GameCount)
                       ' Tile 34 needs a count the player no longer has, so the move is refused
                       ' and the tile stays.
                       Press(Keys.Right)
                       AssertPlayerAt(5, 8)
                       Assert.Equal(34, GameCurLevelData(0, 5, 9))
                   End Sub)
    End Sub

    ' The move limit counts down, and the last move restarts the level with its message, even
    ' onto the exit.
    <Fact>
    Public Sub MoveLimitCountsDownThenRestarts()
        TestUi.Run(Sub()
                       ' Two moves allowed, with the exit two cells right at 5,7.
                       Load(New TestLevel With {.Moves = 2}.Put(0, 5, 7, 3))
                       Press(Keys.Right)
                       ' One move used: the label shows 2 - 1 = 1.
                       Assert.Equal("1", Forms.FormGame.LabelMove.Text)
                       TestUi.Answer(TestUi.Reply("OK"))
                       ' This move lands on the exit but uses the last move, so the restart wins:
                       ' the player goes back to 5,5 and the move count back to 2.
                       Press(Keys.Right)
                       Assert.Equal({"Oops! Out of moves!"}, TestUi.Messages)
                       AssertPlayerAt(5, 5)
                       Assert.Equal(2, GameCurMove)
                   End Sub)
    End Sub

    ' The clock drops once every ten ticks, and at zero the level restarts.
    <Fact>
    Public Sub ClockDropsEveryTenTicksAndRestartsAtZero()
        TestUi.Run(Sub()
                       ' Two units of time, each lasting ten main ticks.
                       Load(New TestLevel With {.Time = 2})
                       Press(Keys.Right)
                       ' After 9 ticks the label still shows 2; the tenth tick brings it to 1.
                       Tick(9)
                       Assert.Equal("2", Forms.FormGame.LabelTime.Text)
                       Tick(1)
                       Assert.Equal("1", Forms.FormGame.LabelTime.Text)
                       TestUi.Answer(TestUi.Reply("OK"))
                       ' Ten more ticks reach 0, which shows the message and restarts the level
                       ' with the label back at 2.
                       Tick(10)
                       Assert.Equal({"Oops! Out of time!"}, TestUi.Messages)
                       AssertPlayerAt(5, 5)
                       Assert.Equal("2", Forms.FormGame.LabelTime.Text)
                   End Sub)
    End Sub

    ' A force tile's step and a shift tile's step are carried out by TimerMoveMain's tick; with
    ' the item that switches force tiles off, a refused move on one forces nothing.
    <Fact>
    Public Sub ForceAndShiftTilesCarryThePlayerOnTheTick()
        TestUi.Run(Sub()
                       ' Force tile 7 at 5,6 and shift tile 13 at 5,7 to the right; below, item 27
                       ' at 6,5, force tile 7 at 7,5 and a wall at 8,5.
                       Load(New TestLevel().Put(0, 5, 6, 7).Put(0, 5, 7, 13).Put(0, 6, 5, 27).Put(0, 7, 5, 7).Put(0, 8, 5, 1))
                       Press(Keys.Right)
                       AssertPlayerAt(5, 6)
                       ' One tick carries the player from 5,6 over 5,7 to 5,8, after which both
                       ' directions are back at 0.
                       Tick(1)
                       AssertPlayerAt(5, 8)
                       Assert.Equal((0, 0), (GameForceDir, GameShiftDir))

                       ' Reloads level 1 so the second half starts again from 5,5.
                       GameReloadScreen(False, 1)
                       ' The first Down picks up the item at 6,5 and the second reaches the force
                       ' tile at 7,5. The third meets the wall at 8,5 and is refused, and with the
                       ' item no force direction is left set.
                       Press(Keys.Down)
                       Press(Keys.Down)
                       Press(Keys.Down)
                       AssertPlayerAt(7, 5)
                       Assert.Equal(0, GameForceDir)
                   End Sub)
    End Sub

    ' Creatures start moving left and, when blocked, turn by their kind: 6 reverses, 7 turns right,
    ' 8 turns left. A crate pushed onto tile 7 slides one step.
    <Fact>
    Public Sub CreaturesTurnByTheirKindAndPushedCratesSlide()
        TestUi.Run(Sub()
                       Dim Level As New TestLevel()
                       For Each Row In {10, 12, 14}
                           ' Rows 10, 12 and 14 get creature kinds 6, 7 and 8 at column 10, since
                           ' (Row - 10) \ 2 is 0, 1 and 2, each with a wall at column 8.
                           Level.Put(1, Row, 10, 6 + (Row - 10) \ 2).Put(0, Row, 8, 1)
                       Next
                       ' Crate at 5,6 with tile 7 beyond it at 5,7.
                       Level.Put(1, 5, 6, 5).Put(0, 5, 7, 7)
                       Load(Level)
                       Press(Keys.Right)
                       ' The pushed crate now carries direction 4, the same value the player's
                       ' tile takes after stepping right.
                       Assert.Equal(4, GameCurMovable(5, 7))
                       ' Two ticks make one step: each creature moves left from column 10 to 9,
                       ' and the crate slides to 5,8 and stops with direction 0.
                       Tick(2)
                       Assert.Equal({6, 7, 8}, {GameCurLevelData(1, 10, 9), GameCurLevelData(1, 12, 9), GameCurLevelData(1, 14, 9)})
                       Assert.Equal(5, GameCurLevelData(1, 5, 8))
                       Assert.Equal(0, GameCurMovable(5, 8))
                       Tick(2)
                       ' Blocked by the walls at column 8, the creatures turn to 4, 2 and 1 while
                       ' staying in their cells.
                       Assert.Equal({4, 2, 1}, {GameCurMovable(10, 9), GameCurMovable(12, 9), GameCurMovable(14, 9)})
                       Tick(2)
                       ' The next step shows what those values do here: 4 goes right to 10,10, 2
                       ' goes up to 11,9 and 1 goes down to 15,9.
                       Assert.Equal({6, 7, 8}, {GameCurLevelData(1, 10, 10), GameCurLevelData(1, 11, 9), GameCurLevelData(1, 15, 9)})
                   End Sub)
    End Sub

    ' A hole, magma, water or a creature restarts the level from its stored data, each with
    ' its message.
    <Fact>
    Public Sub HazardsRestartTheLevelWithTheirMessage()
        TestUi.Run(Sub()
                       ' Hole 6 to the right, magma 17 above, water 18 below, and creature 6 on
                       ' layer 1 to the left.
                       Load(New TestLevel().Put(0, 5, 6, 6).Put(0, 4, 5, 17).Put(0, 6, 5, 18).Put(1, 5, 4, 6))
                       ' One reply per message box, in the order of the presses.
                       TestUi.Answer(TestUi.Reply("OK"), TestUi.Reply("OK"), TestUi.Reply("OK"), TestUi.Reply("OK"))
                       For Each Key In {Keys.Right, Keys.Up, Keys.Down, Keys.Left}
                           Press(Key)
                           ' Each hazard restarts the level, so every press begins again from 5,5.
                           AssertPlayerAt(5, 5)
                       Next
                       Assert.Equal({"Oops! Don't step into holes!", "Oops! Don't step into the magma!", "Oops! Don't step into the water!", "Oops! Don't step onto creatures!"}, TestUi.Messages)
                       ' After the restarts the creature is still at 5,4 over plain floor, as the
                       ' level's stored data has it.
                       Assert.Equal(0, GameCurLevelData(0, 5, 4))
                       Assert.Equal(6, GameCurLevelData(1, 5, 4))
                   End Sub)
    End Sub

    ' A hazard's message takes the key's release; the pause of a dialog that takes the focus then
    ' drops the press, and the next arrow key moves the player. A move that ends in Level
    ' Completed leaves the repeat timer stopped, so the tap after Next Level is one step.
    <Fact>
    Public Sub ArrowKeysMoveAfterAHazardAndADialog()
        TestUi.Run(Sub()
                       Load(New TestLevel().Put(0, 5, 6, 18))
                       TestUi.Answer(TestUi.Reply("OK"))
                       ' A key down with no key up: the water's message box takes the release.
                       TestUi.Raise(Forms.FormGame, "OnKeyDown", New KeyEventArgs(Keys.Right))
                       TestUi.Raise(Forms.FormGame, "OnLostFocus", EventArgs.Empty)
                       TestUi.Raise(Forms.FormGame, "OnGotFocus", EventArgs.Empty)
                       ' After the focus pause, a tap Down moves the player one cell to 6,5 even
                       ' though Right never got its key up.
                       Press(Keys.Down)
                       AssertPlayerAt(6, 5)

                       ' Level 1 has the exit right beside the player, and level 2 is empty.
                       Dim Path As String = Load(New TestLevel().Put(0, 5, 6, 3), New TestLevel())
                       Try
                           TestUi.Answer(TestUi.Reply("Next Level"))
                           ' Only a key down: the completed dialog answers Next Level, and
                           ' TimerMoveAlt must not be left running for the key that was never
                           ' released.
                           TestUi.Raise(Forms.FormGame, "OnKeyDown", New KeyEventArgs(Keys.Right))
                           Assert.Equal(2, GameCurLevel)
                           Assert.False(Forms.FormGame.TimerMoveAlt.Enabled)
                       Finally
                           ' Scores live under this key, named after the levelset's file; passing
                           ' False keeps a missing key from throwing.
                           Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\minedex\Remazed\Scores\" & IO.Path.GetFileName(Path), False)
                       End Try
                   End Sub)
    End Sub

    ' The exit scores level * 10 + (time + moves left) * 5, keeps the best score by levelset
    ' file and level title, and offers Next Level, or Exit on the last level, and Load Levelset...;
    ' both buttons leave the game window enabled.
    <Fact>
    Public Sub ExitScoresKeepsTheBestAndOffersTheNextLevel()
        TestUi.Run(Sub()
                       ' Level 1 allows 40 time and 12 moves; both levels have the exit at 5,6,
                       ' one step right.
                       Dim Path As String = Load(New TestLevel With {.Time = 40, .Moves = 12}.Put(0, 5, 6, 3), New TestLevel With {.Title = "Second"}.Put(0, 5, 6, 3))
                       Dim Shown As New List(Of String)
                       ' Records each Level Completed dialog's score and first button, then picks
                       ' Next Level. On the last level it instead queues the open-file reply
                       ' before choosing Load Levelset..., so the file dialog that button opens
                       ' finds its answer waiting.
                       Dim Completed As Action(Of Form) = Sub(Dialog)
                                                               Dim Box As FormGameLevelCompleted = Dialog
                                                               Shown.Add(Box.LabelScore.Text & " " & Box.ButtonNextLevel.Text)
                                                               If Box.ButtonNextLevel.Text = "Exit" Then
                                                                   TestUi.Answer(Sub(Open)
                                                                                     ' The editable combo box is the file name field of
                                                                                     ' the open dialog; typing the full path there loads
                                                                                     ' the same levelset again.
                                                                                     Open.Controls.OfType(Of ComboBox)().First(Function(Entry) Entry.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
                                                                                     TestUi.Reply("Open")(Open)
                                                                                 End Sub)
                                                                   TestUi.Reply("Load Levelset...")(Box)
                                                               Else
                                                                   TestUi.Reply("Next Level")(Box)
                                                               End If
                                                           End Sub
                       Dim Key As String = "HKEY_CURRENT_USER\Software\minedex\Remazed\Scores\" & IO.Path.GetFileName(Path)
                       Try
                           ' Points the open dialog at the temp folder where the levelset was
                           ' written.
                           Forms.FormGame.OpenFileDialogMain.InitialDirectory = IO.Path.GetDirectoryName(Path)
                           Forms.FormGame.Show()
                           TestUi.Answer(Completed, Completed, Completed)
                           ' Score: 1 * 10 + (40 + 11) * 5 = 265, as one of 12 moves is used and
                           ' no tick has run.
                           Press(Keys.Right)
                           Assert.True(Forms.FormGame.Enabled)
                           Assert.Equal(2, GameCurLevel)
                           ' The best score is stored under level 1's title, First.
                           Assert.Equal(265, Remazed.My.Computer.Registry.GetValue(Key, "First", Nothing))

                           ' Back to level 1: three moves leave 9, so 10 + (40 + 9) * 5 = 255,
                           ' lower than 265, and the stored value stays.
                           GameReloadScreen(False, 1)
                           Press(Keys.Down)
                           Press(Keys.Up)
                           Press(Keys.Right)
                           Assert.Equal(265, Remazed.My.Computer.Registry.GetValue(Key, "First", Nothing))

                           ' Level 2 has no limits and is the last level: 2 * 10 + 0 = 20, with
                           ' Exit in place of Next Level; Load Levelset... then reopens the file
                           ' on level 1.
                           Press(Keys.Right)
                           Assert.True(Forms.FormGame.Enabled)
                           TestUi.Answer(Completed)
                           ' Completing level 1 again scores 265.
                           Press(Keys.Right)
                           Assert.Equal({"265 Next Level", "255 Next Level", "20 Exit", "265 Next Level"}, Shown)
                       Finally
                           Forms.FormGame.Hide()
                           ' Strips the hive name, since DeleteSubKeyTree takes a path relative to
                           ' CurrentUser.
                           Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(Key.Substring("HKEY_CURRENT_USER\".Length), False)
                       End Try
                   End Sub)
    End Sub

    ' Game > Scores... says when there are none, else lists the levelsets and, for the one
    ' selected, each level's score.
    <Fact>
    Public Sub ScoresListLevelsetsThenTheirLevels()
        TestUi.Run(Sub()
                       ' Clears every levelset's scores so the first click finds none.
                       Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\minedex\Remazed\Scores", False)
                       TestUi.Answer(TestUi.Reply("OK"))
                       Forms.FormGame.ScoresToolStripMenuItem.PerformClick()
                       Assert.Equal({"There are no scores to display."}, TestUi.Messages)

                       ' With no time or move limit, completing this level scores 1 * 10 = 10.
                       Dim Name As String = IO.Path.GetFileName(Load(New TestLevel().Put(0, 5, 6, 3)))
                       Dim Listed As New List(Of String)
                       ' The first reply closes the Level Completed dialog without a button; the
                       ' second reads the Scores dialog.
                       TestUi.Answer(Sub(Dialog) Dialog.Close(),
                                     Sub(Dialog)
                                         Dim Scores As FormScores = Dialog
                                         Listed.AddRange(Scores.ListBoxLevelsets.Items.Cast(Of String)())
                                         ' Selecting a levelset fills the level and score lists
                                         ' for it.
                                         Scores.ListBoxLevelsets.SelectedItem = Name
                                         Listed.Add(Scores.ListBoxLevels.Items(0) & "=" & Scores.ListBoxScores.Items(0))
                                         TestUi.Reply("Close")(Scores)
                                     End Sub)
                       Press(Keys.Right)
                       Forms.FormGame.Show()
                       Forms.FormGame.ScoresToolStripMenuItem.PerformClick()
                       Assert.Equal({Name, "First=10"}, Listed)
                       Assert.True(Forms.FormGame.Enabled)
                       Forms.FormGame.Hide()
                   End Sub)
    End Sub

    ' A saved session loads back its level, cells, time, moves, directions, items
    ' and count, from another level; a missing file gives 1 and a wrong signature 2.
    <Fact>
    Public Sub SavedSessionLoadsBack()
        TestUi.Run(Sub()
                       ' Level 1 has time 50, moves 20, a creature at 10,10, item 23 at 5,6 and
                       ' count tile 32 at 6,6; level 2 has its own creature at 12,12.
                       Load(New TestLevel With {.Time = 50, .Moves = 20}.Put(1, 10, 10, 6).Put(0, 5, 6, 23).Put(0, 6, 6, 32), New TestLevel().Put(1, 12, 12, 6))
                       Press(Keys.Right)
                       Press(Keys.Down)
                       ' Two moves pick up the item and add 10 to the count; ten ticks take one
                       ' unit of time and move the creature five cells left, to 10,5.
                       Tick(10)
                       ' Writing an empty levelset yields a fresh temp name, and its .ses variant
                       ' becomes the session path.
                       Dim Path As String = IO.Path.ChangeExtension(TestLevel.Write(New TestLevel()), ".ses")
                       Assert.Equal(0, GameSaveSession(Path))

                       ' Switches to level 2 so that loading the session must bring level 1 back
                       ' itself.
                       GameReloadScreen(False, 2)
                       AssertPlayerAt(5, 5)
                       Assert.Equal(0, GameLoadSession(Path))
                       Assert.Equal(1, GameCurLevel)
                       AssertPlayerAt(6, 6)
                       ' 50 - 1 time and 20 - 2 moves.
                       Assert.Equal((49, 18), (GameCurTime, GameCurMove))
                       Assert.Equal((1, 10), (GameObjects(0), GameCount))
                       Assert.Equal(6, GameCurLevelData(1, 10, 5))
                       Assert.Equal(0, GameCurLevelData(1, 10, 10))
                       Assert.Equal(3, GameCurMovable(10, 5))
                       ' Nothing from level 2's creature at 12,12 remains after the load.
                       Assert.Equal(0, GameCurMovable(12, 12))

                       Assert.Equal(1, GameLoadSession(Path & ".missing"))
                       Dim Data As Byte() = IO.File.ReadAllBytes(Path)
                       ' Zeroing the first byte breaks the signature, giving 2.
                       Data(0) = 0
                       IO.File.WriteAllBytes(Path, Data)
                       Assert.Equal(2, GameLoadSession(Path))
                   End Sub)
    End Sub

    ' Restart, Previous, Next and Go To change the level; Go To asks again on a bad number.
    <Fact>
    Public Sub LevelMenuRestartsAndChangesLevel()
        TestUi.Run(Sub()
                       ' Three empty levels, so Previous and Next are bounded by 1 and 3.
                       Load(New TestLevel(), New TestLevel(), New TestLevel())
                       Press(Keys.Right)
                       Forms.FormGame.RestartToolStripMenuItem.PerformClick()
                       AssertPlayerAt(5, 5)
                       Assert.False(Forms.FormGame.PreviousToolStripMenuItem.Enabled)
                       Forms.FormGame.NextToolStripMenuItem.PerformClick()
                       Forms.FormGame.NextToolStripMenuItem.PerformClick()
                       Assert.Equal(3, GameCurLevel)
                       Assert.False(Forms.FormGame.NextToolStripMenuItem.Enabled)
                       Forms.FormGame.PreviousToolStripMenuItem.PerformClick()
                       Assert.Equal(2, GameCurLevel)

                       ' Replies in order: 4 is past the last level and "one" is not a number,
                       ' each followed by an OK on its message, and then 1 is accepted.
                       TestUi.Answer(TestUi.Reply("OK", "4"), TestUi.Reply("OK"), TestUi.Reply("OK", "one"), TestUi.Reply("OK"), TestUi.Reply("OK", "1"))
                       Forms.FormGame.GoToToolStripMenuItem.PerformClick()
                       Assert.Equal({"Enter a valid level number.", "Enter a valid level number."}, TestUi.Messages)
                       Assert.Equal(1, GameCurLevel)
                   End Sub)
    End Sub

    ' Pause stops TimerMoveMain, and a user pause survives losing and regaining focus.
    <Fact>
    Public Sub PauseStopsTheTimerAndSurvivesFocusChanges()
        TestUi.Run(Sub()
                       Load(New TestLevel())
                       ' Gaining focus starts TimerMoveMain.
                       TestUi.Raise(Forms.FormGame, "OnGotFocus", EventArgs.Empty)
                       Assert.True(Forms.FormGame.TimerMoveMain.Enabled)
                       Forms.FormGame.PauseToolStripMenuItem.PerformClick()
                       Assert.False(Forms.FormGame.TimerMoveMain.Enabled)
                       ' A user pause keeps the timer stopped through a focus loss and gain.
                       TestUi.Raise(Forms.FormGame, "OnLostFocus", EventArgs.Empty)
                       TestUi.Raise(Forms.FormGame, "OnGotFocus", EventArgs.Empty)
                       Assert.False(Forms.FormGame.TimerMoveMain.Enabled)
                       Forms.FormGame.PauseToolStripMenuItem.PerformClick()
                       Assert.True(Forms.FormGame.TimerMoveMain.Enabled)
                       ' Unpaused, losing focus still stops the timer, but GamePaused stays False,
                       ' so this stop is not a user pause.
                       TestUi.Raise(Forms.FormGame, "OnLostFocus", EventArgs.Empty)
                       Assert.False(Forms.FormGame.TimerMoveMain.Enabled)
                       Assert.False(GamePaused)
                   End Sub)
    End Sub

    ' Help > About... shows the box, whose License file lies beside the program; License and
    ' Website each show their own message when nothing here can open them.
    <Fact>
    Public Sub AboutShowsTheBoxAndItsMessages()
        TestUi.Run(Sub()
                       Dim License As String = IO.File.ReadAllText(Remazed.My.Application.Info.DirectoryPath & "/LICENSE.TXT")
                       Assert.Contains(Forms.FormAbout.LabelCopyright.Text, License)
                       ' License and Website each end in a message answered with OK, and Close
                       ' then shuts the box.
                       TestUi.Answer(TestUi.Reply("License"), TestUi.Reply("OK"), TestUi.Reply("Website"), TestUi.Reply("OK"), TestUi.Reply("Close"))
                       Forms.FormGame.Show()
                       Forms.FormGame.AboutToolStripMenuItem.PerformClick()
                       Assert.Equal({"Remazed cannot load the license file.", "Remazed cannot load the website."}, TestUi.Messages)
                       Assert.False(Forms.FormAbout.Visible)
                       Assert.True(Forms.FormGame.Enabled)
                       Forms.FormGame.Hide()
                   End Sub)
    End Sub

    ' Edit > Current Level opens the editor on the game's levelset and level, leaving the
    ' game's state alone; a levelset that is gone gives the open message.
    <Fact>
    Public Sub EditMenuOpensTheEditorOnTheCurrentLevel()
        TestUi.Run(Sub()
                       Dim Path As String = Load(New TestLevel(), New TestLevel().Put(0, 3, 3, 1))
                       ' Level 2 holds the wall at 3,3, so the editor's data can be told from
                       ' level 1's.
                       GameReloadScreen(False, 2)
                       Try
                           Forms.FormGame.CurrentLevelToolStripMenuItem.PerformClick()
                           Assert.True(Forms.FormEdit.Visible)
                           Assert.Equal(2, EditCurLevel)
                           Assert.Equal(1, EditCurLevelData(0, 3, 3))
                           Assert.Equal(Path, EditCurLevelset)
                           ' The game is still on level 2 of 2.
                           Assert.Equal((2, 2), (GameCurLevel, GameLevelsetCountLevel))
                       Finally
                           Forms.FormEdit.Hide()
                       End Try
                       ' With the file deleted, the Levelset menu item cannot open it.
                       IO.File.Delete(Path)
                       TestUi.Answer(TestUi.Reply("OK"))
                       Forms.FormGame.LevelsetToolStripMenuItem.PerformClick()
                       Assert.Equal({"Remazed cannot open the levelset."}, TestUi.Messages)
                   End Sub)
    End Sub
End Class
