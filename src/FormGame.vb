''' <summary>
''' Main game window. All game state is read and written through the shared Game* members, and this
''' form only turns keys, timer ticks and menu clicks into calls on them.
''' </summary>
Public Class FormGame

    'Events
    Private Sub FormGame_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'When the form is closing, end the game
        End

    End Sub
    Private Sub FormGame_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        'When the form gets focus, unpause the game
        GamePause(False, False)

    End Sub
    ''' <summary>
    ''' A new direction is taken only when no key is held, the guy has not moved and no force is in
    ''' effect. The repeated KeyDown events of a held key are therefore dropped, and TimerMoveAlt
    ''' repeats the move instead.
    ''' </summary>
    Private Sub FormGame_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'When the user presses a key, state the direction
        'If force movement is not in effect, no key is pressed and the guy has not moved
        If GameKeyPressed = False And GameGuyMoved = False And GameForceRow = 0 And GameForceCol = 0 And GameForceDir = 0 Then

            'Define guy movement direction
            Select Case e.KeyCode

                'Down
                Case Keys.Down

                    'Move down
                    GamePressRow = 1
                    ' Row and column are step deltas. The Dir code (1 down, 2 up, 3 left, 4 right)
                    ' is compared with GameShiftDir below, so both must use the same codes.
                    GamePressCol = 0
                    GamePressDir = 1

                    'Up
                Case Keys.Up

                    'Move up
                    GamePressRow = -1
                    GamePressCol = 0
                    GamePressDir = 2

                    'Left
                Case Keys.Left

                    'Move left
                    GamePressRow = 0
                    GamePressCol = -1
                    GamePressDir = 3

                    'Right
                Case Keys.Right

                    'Move right
                    GamePressRow = 0
                    GamePressCol = 1
                    GamePressDir = 4

                    'Any other key
                Case Else

                    'Ignore the key
                    Exit Sub

            End Select

            'If the pressed method is the shift
            'This fixes a bug where holding the arrow key in the direction of a shift, and pressing arrow key of opposite direction results in glitchy movement
            'This will fix all the other glitches caused by pressing and holding arrow keys
            If GamePressRow = GameShiftRow And GamePressCol = GameShiftCol And GamePressDir = GameShiftDir Then

                'Do not move
                GamePressRow = 0
                GamePressCol = 0
                GamePressDir = 0
                Exit Sub

            End If

            'A key is pressed by the user
            GameKeyPressed = True

            'Determine whether the guy has moved
            'If the game is not forcing movement, then the guy must have moved by key
            If GameShiftRow = 0 And GameShiftCol = 0 And GameShiftDir = 0 Then

                'The guy has moved
                GameGuyMoved = True

            End If

            'A key is not removed
            GameKeyRemoved = False

            'Move the guy
            GameMoveGuy(GamePressRow, GamePressCol, GamePressDir, False)

            'Start the timer for alternate movement, unless the move's dialog paused the game and took the key's release
            If GameKeyPressed = True Then TimerMoveAlt.Start()

            'If the game is forcing movement
        ElseIf GameForceRow <> 0 Or GameForceCol <> 0 Or GameForceDir <> 0 Then

            'Set the movement directions to 0
            GamePressRow = 0
            ' While force is in effect, any pressed state is cleared and the repeat timer is
            ' stopped, so a held key does not keep steering once the force ends.
            GamePressCol = 0
            GamePressDir = 0

            'The guy has not moved
            GameGuyMoved = False

            'A key is not pressed
            GameKeyPressed = False
            GameKeyRemoved = False

            'Stop the timer for alternate movement
            TimerMoveAlt.Stop()

        End If

    End Sub
    ''' <summary>
    ''' Any key release sets this flag, not only arrow keys. The movement stops on the next
    ''' TimerMoveAlt tick, so a quick tap still gives exactly one step.
    ''' </summary>
    Private Sub FormGame_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        'Declare a key is removed
        GameKeyRemoved = True

    End Sub
    ''' <summary>
    ''' Losing focus pauses the game with the second argument False, and regaining focus unpauses it
    ''' the same way. The Pause menu passes True instead.
    ''' </summary>
    Private Sub FormGame_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LostFocus

        'When the form loses focus, pause the game
        GamePause(True, False)

    End Sub
    Private Sub FormGame_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        'When the form is painted or repainted, redraw the game screen
        GameReloadScreen(True, 0)

    End Sub
    ''' <summary>
    ''' One tick is one turn of a ten-turn cycle. Forced and shift movement run on every turn,
    ''' creatures run on even turns only, and the clock drops by one on turn 10. So one unit of
    ''' level time is ten ticks.
    ''' </summary>
    Private Sub TimerMove_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMoveMain.Tick

        'Move sequence: 
        'Turn 1. Ice, Push 
        'Turn 2. Creature, Jump, Fall, Guy 
        'Turn 3. Ice, Push 
        'Turn 4. Creature, Jump, Fall, Guy 
        'Turn 5. Ice, Push 
        'Turn 6. Creature, Jump, Fall, Guy 
        'Turn 7. Ice, Push 
        'Turn 8. Creature, Jump, Fall, Guy 
        'Turn 9. Ice, Push 
        'Turn 10. Creature, Jump, Fall, Guy (Time)
        Select Case GameTimerTurn
            ' Odd turns move only the guy under force or shift, so ice and pushers run twice as
            ' often as creatures.
            Case 1, 3, 5, 7, 9

                'Ice or Push
                'Force movement
                If GameForceRow <> 0 Or GameForceCol <> 0 Or GameForceDir <> 0 Then

                    'Force the guy to move
                    GameMoveGuy(GameForceRow, GameForceCol, GameForceDir, True)

                End If

                'Shifting
                If GameShiftRow <> 0 Or GameShiftCol <> 0 Or GameShiftDir <> 0 Then

                    'Shift the guy
                    GameMoveGuy(GameShiftRow, GameShiftCol, GameShiftDir, True)

                End If

            Case 2, 4, 6, 8

                'Creature, Jump, Fall or Guy
                'Force movement
                If GameForceRow <> 0 Or GameForceCol <> 0 Or GameForceDir <> 0 Then

                    'Force the guy to move
                    GameMoveGuy(GameForceRow, GameForceCol, GameForceDir, True)

                End If

                'Shifting
                If GameShiftRow <> 0 Or GameShiftCol <> 0 Or GameShiftDir <> 0 Then

                    'Shift the guy
                    GameMoveGuy(GameShiftRow, GameShiftCol, GameShiftDir, True)

                End If

                'Move all the creatures
                GameMoveCreatures()
            ' Turn 10 does everything an even turn does, then advances the clock.
            Case 10

                'Force movement
                If GameForceRow <> 0 Or GameForceCol <> 0 Or GameForceDir <> 0 Then

                    'Force the guy to move
                    GameMoveGuy(GameForceRow, GameForceCol, GameForceDir, True)

                End If

                'Shifting
                If GameShiftRow <> 0 Or GameShiftCol <> 0 Or GameShiftDir <> 0 Then

                    'Shift the guy
                    GameMoveGuy(GameShiftRow, GameShiftCol, GameShiftDir, True)

                End If

                'Move all the creatures
                GameMoveCreatures()
                ' A time of 0 is never decremented, so the clock cannot go below zero and the
                ' out-of-time message is shown once when it reaches zero.
                If GameCurTime <> 0 Then

                    'Decrement the timer
                    GameCurTime -= 1

                    'Update the label
                    LabelTime.Text = CStr(GameCurTime)
                    If GameCurTime = 0 Then

                        'The time is over
                        MsgBox("Oops! Out of time!", MsgBoxStyle.Exclamation, "Oops!")

                        'Reload the current level
                        GameReloadScreen(False, GameCurLevel)

                    End If

                End If

        End Select

        'Increment the turn
        If GameTimerTurn = 10 Then

            'Recycle at 10
            GameTimerTurn = 1

        Else

            'Standard increment
            GameTimerTurn += 1

        End If

    End Sub

    'Menu events
    Private Sub LoadLevelsetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadLevelsetToolStripMenuItem.Click

        'Load a new levelset
        Dim LevelsetLoad = OpenFileDialogMain.ShowDialog()
        If LevelsetLoad = Windows.Forms.DialogResult.OK Then

            'The user wants to open a file
            Dim LevelsetFileName As String = OpenFileDialogMain.FileName

            'Load the levelset by the returning condition
            Select Case GameLoadLevelset(LevelsetFileName)
                ' GameLoadLevelset returns 0 on success, 1 when the file cannot be opened and 2
                ' when it cannot be read. Any other value is silently ignored.
                Case 0

                    'No issues, do nothing
                Case 1

                    'The levelset cannot be found, or cannot be created if not existing
                    MsgBox("Remazed cannot open the levelset.", MsgBoxStyle.Critical, "Levelset Error")
                Case 2

                    'The levelset cannot be read
                    MsgBox("Remazed cannot read the levelset.", MsgBoxStyle.Critical, "Levelset Error")
            End Select

        End If

    End Sub
    ''' <summary>
    ''' End stops the process at once, so every open form closes and pending Finally blocks and
    ''' Dispose calls do not run.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        'End the game
        End

    End Sub
    Private Sub PauseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseToolStripMenuItem.Click

        'Pause the game and menu, or unpause the game and menu
        Select Case GamePaused
            Case False

                'Pause the state
                GamePause(True, True)
            Case True

                'Unpause the state
                GamePause(False, True)
        End Select

    End Sub
    Private Sub RestartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartToolStripMenuItem.Click

        'Pause the game
        GamePause(True, False)

        'Reload the level
        GameReloadScreen(False, GameCurLevel)

    End Sub
    Private Sub PreviousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousToolStripMenuItem.Click

        'Pause the game
        GamePause(True, False)

        'Load a previous level
        GameReloadScreen(False, GameCurLevel - 1)
        ' Going back always leaves a later level, so Next is enabled again.
        NextToolStripMenuItem.Enabled = True
        ' Previous is disabled once GameCurLevel is the first level after the reload.
        If GameCurLevel = 1 Then

            'The level is the first
            PreviousToolStripMenuItem.Enabled = False

        End If

    End Sub
    Private Sub NextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextToolStripMenuItem.Click

        'Pause the game
        GamePause(True, False)

        'Load a following level
        GameReloadScreen(False, GameCurLevel + 1)
        PreviousToolStripMenuItem.Enabled = True
        ' Next is disabled once GameCurLevel equals GameLevelsetCountLevel after the reload.
        If GameCurLevel = GameLevelsetCountLevel Then

            'The level is the last
            NextToolStripMenuItem.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Asks until the input is a number from 1 to GameLevelsetCountLevel, or is empty. OrElse keeps
    ''' CDbl from running on non-numeric text. A fractional entry passes the check and CInt rounds
    ''' it, so 2.7 loads level 3. This path does not change the Previous and Next enabled states.
    ''' </summary>
    Private Sub GoToToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToToolStripMenuItem.Click

        'Declarations
        Dim GoToNumber As String = ""

        'Get the level
        Do

            'Input box
            GoToNumber = InputBox("Which level would you like to go to?", "Go To")

            'If the user cancels, stop the sub
            If GoToNumber = "" Then

                'The user has cancelled
                Exit Sub

            End If

            'If the input is not a number or the number is out of bounds
            If Not IsNumeric(GoToNumber) OrElse (CDbl(GoToNumber) < 1 Or CDbl(GoToNumber) > GameLevelsetCountLevel) Then

                'The level number is out of bounds
                MsgBox("Enter a valid level number.", MsgBoxStyle.Exclamation, "Level Number Error")
            Else

                'The level is in bounds
                Exit Do
            End If
        Loop

        'Load the level
        GameReloadScreen(False, CInt(GoToNumber))

    End Sub
    Private Sub TilesetsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TilesetsToolStripMenuItem.Click

        'Open the tilesets form
        FormTilesets.ShowDialog()

    End Sub
    ''' <summary>
    ''' GameScores returns False when there is nothing to show.
    ''' </summary>
    Private Sub ScoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScoresToolStripMenuItem.Click

        'Load the scores if the file exists
        If GameScores() = False Then

            'There is an error loading the scores
            MsgBox("There are no scores to display.", MsgBoxStyle.Exclamation, "Scores Error")

        End If

    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        'Show the about form
        FormAbout.ShowDialog()

    End Sub
    ''' <summary>
    ''' Opens the editor on the current levelset and positions it at GameCurLevel. The game form is
    ''' hidden only when the levelset opened.
    ''' </summary>
    Private Sub CurrentLevelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentLevelToolStripMenuItem.Click

        'Pause the state
        GamePause(True, False)

        'Switch to the editing form
        Select Case EditOpenLevelset(GameCurLevelset)
            Case 0

                'Load the current level
                EditReloadScreen(False, GameCurLevel)

                'Load the form
                FormEdit.Show()
                Me.Hide()
            Case 1

                'Cannot load the levelset
                MsgBox("Remazed cannot open the levelset.", MsgBoxStyle.Critical, "Levelset Error")
            Case 2

                'Cannot read the levelset
                MsgBox("Remazed cannot read the levelset.", MsgBoxStyle.Critical, "Levelset Error")
        End Select

    End Sub
    ''' <summary>
    ''' Same as editing the current level, but the editor keeps whatever level it had.
    ''' </summary>
    Private Sub LevelsetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelsetToolStripMenuItem.Click

        'Pause the state
        GamePause(True, False)

        'Switch to the editing form
        Select Case EditOpenLevelset(GameCurLevelset)
            Case 0

                'Load the form
                FormEdit.Show()
                Me.Hide()
            Case 1

                'Cannot load the levelset
                MsgBox("Remazed cannot open the levelset.", MsgBoxStyle.Critical, "Levelset Error")
            Case 2

                'Cannot read the levelset
                MsgBox("Remazed cannot read the levelset.", MsgBoxStyle.Critical, "Levelset Error")
        End Select

    End Sub
    ''' <summary>
    ''' Repeats the pressed move every TimerMoveAlt interval (200 ms) while the key is held. The
    ''' first step was already made in KeyDown.
    ''' </summary>
    Private Sub TimerMoveAlt_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMoveAlt.Tick

        'If a key is not pressed and a key is not removed, ignore
        If GamePressRow = 0 And GamePressCol = 0 And GamePressDir = 0 And GameKeyRemoved = False Then

            'Exit from the sub
            Exit Sub

        End If

        'The guy has not moved
        GameGuyMoved = False

        'If the key is released
        If GameKeyRemoved = True Then

            'Do not move
            GamePressRow = 0
            ' A release clears all pressed state, so the next KeyDown passes the idle check again.
            GamePressCol = 0
            GamePressDir = 0

            'A key is not pressed
            GameKeyPressed = False
            GameKeyRemoved = False

            'Stop the timer
            TimerMoveAlt.Stop()
            Exit Sub

        End If

        'An arrow key is still pressed, state so again
        GameMoveGuy(GamePressRow, GamePressCol, GamePressDir, False)

    End Sub
    Private Sub LoadSessionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadSessionToolStripMenuItem.Click

        'Load a session
        OpenFileDialogMain.Filter = "Sessions (*.ses)|*.ses"
        ' OpenFileDialogMain is shared with levelset loading, so its filter is switched to
        ' sessions here.
        Dim SessionLoad = OpenFileDialogMain.ShowDialog()
        If SessionLoad = Windows.Forms.DialogResult.OK Then

            'The user wants to open a file
            Dim SessionFileName As String = OpenFileDialogMain.FileName

            'Load the session by the returning condition
            Select Case GameLoadSession(SessionFileName)
                ' GameLoadSession uses the same codes as GameLoadLevelset: 0 success, 1 cannot
                ' open, 2 cannot read.
                Case 0

                    'No issues, do nothing
                Case 1

                    'The session cannot be found, or cannot be created if not existing
                    MsgBox("Remazed cannot open the session.", MsgBoxStyle.Critical, "Session Error")
                Case 2

                    'The session cannot be read
                    MsgBox("Remazed cannot read the session.", MsgBoxStyle.Critical, "Session Error")
            End Select

        End If
        ' The levelset filter is restored whether the dialog was cancelled or the load failed.
        OpenFileDialogMain.Filter = "Levelsets (*.set)|*.set"

    End Sub
    Private Sub SaveSessionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSessionToolStripMenuItem.Click

        'Save a session
        Dim SessionSave = SaveFileDialogMain.ShowDialog
        If SessionSave = Windows.Forms.DialogResult.OK Then

            'The user wants to save a file
            Dim SessionFileName As String = SaveFileDialogMain.FileName

            'Save the session by the returning condition
            If GameSaveSession(SessionFileName) = 1 Then

                'The session cannot be saved
                MsgBox("Remazed cannot save the session.", MsgBoxStyle.Critical, "Session Error")
            End If
        End If

    End Sub

End Class
