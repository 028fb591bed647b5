' Runs a two-layer tile puzzle on a square grid: GameLoadLevelset parses a levelset file into
' per-level arrays, GameReloadScreen(False, n) copies level n into the live grids GameCurLevelData
' and GameCurMovable, and GameMoveGuy and GameMoveCreatures change those grids one step at a time.
' Those changes are followed by GameReloadScreen(True, 0), which redraws a 9×9 window on FormGame
' and works out GameCurRow and GameCurCol again from the grid. State is shared through module
' fields and FormGame controls, and GamePause stops and starts the form's move timers. Sessions
' are saved and loaded in the levelset's header-block format, and best scores go to the registry.
Imports System.Math
Imports Microsoft.Win32
Module ModuleGame

#Region " Declarations "
    ''' <summary>
    ''' Number of levels in the loaded levelset, read from offset 7. Levels are numbered from 1, so
    ''' this is also the highest valid level number: GameReloadScreen disables the Next menu item
    ''' and GameLevelCompleted relabels its button when GameCurLevel equals it, and every per-level
    ''' array is indexed by level number minus 1.
    ''' </summary>
    Public GameLevelsetCountLevel As Integer = 0
    ''' <summary>
    ''' Cells per layer in every level, read from offset 11; the grid side is its square root, so
    ''' 400 gives a 20×20 grid. GameLoadLevelset accepts only values whose root lies from 20 to 100,
    ''' that is 400 to 10000 cells. Because the side is at least 20, the near-edge and far-edge
    ''' cases of the viewport in GameReloadScreen do not overlap. The session routines size their
    ''' grids from this value too.
    ''' </summary>
    Public GameLevelsetSize As Integer = 0
    ''' <summary>
    ''' Tiles of all levels as (cell, layer, level), where cell is row × side + col in the row-major
    ''' order that GameReloadScreen walks. Layer 0 is the floor tile. In layer 1 the values 1 to 4
    ''' are the player, 5 is a crate, and anything above 5 is treated by GameMoveGuy as a creature.
    ''' </summary>
    Public GameLevelData(,,) As Integer
    ''' <summary>
    ''' Per-level text from headers 1 and 2, one byte per character. The title is also the registry
    ''' value name under which GameLevelCompleted keeps that level's best score, so two levels with
    ''' the same title share one entry.
    ''' </summary>
    Public GameLevelTitle() As String
    Public GameLevelHint() As String
    ''' <summary>
    ''' Per-level limits from headers 3 and 4. Zero means the level has no limit: GameReloadScreen
    ''' then shows dashes instead of a number.
    ''' </summary>
    Public GameLevelTimeLimit() As Integer
    Public GameLevelMoveLimit() As Integer
    ''' <summary>
    ''' Starting direction of each cell as (cell, level), from header 5. These direction codes are
    ''' used throughout the module: 0 none, 1 row + 1 (down on screen), 2 row - 1, 3 col - 1, 4 col
    ''' + 1. Cells that header 5 does not name stay 0.
    ''' </summary>
    Public GameLevelMovable(,) As Integer
    Public GameCurLevelset As String = ""
    Public GameCurLevel As Integer = 0
    ''' <summary>
    ''' Live copy of the current level, indexed (layer, row, col) rather than GameLevelData's (cell,
    ''' layer, level). Moves, pickups and crates edit this array. Restarting the level rebuilds it
    ''' from GameLevelData, and sessions save and restore it.
    ''' </summary>
    Public GameCurLevelData(,,) As Integer
    ''' <summary>
    ''' Live direction of each cell, using the codes of GameLevelMovable. GameMoveCreatures reads it
    ''' to move the layer-1 occupant, and it moves or rewrites the direction along with the
    ''' occupant. GameSaveSession stores only the nonzero cells.
    ''' </summary>
    Public GameCurMovable(,) As Integer
    ''' <summary>
    ''' Offset and direction of a step chosen by tile 16 when GameMoveGuy runs with GameForceMove
    ''' True. GamePause(True, ...) zeroes all three; GameMoveGuy never clears them itself.
    ''' </summary>
    Public GamePressRow As Integer = 0
    Public GamePressCol As Integer = 0
    Public GamePressDir As Integer = 0
    ''' <summary>
    ''' Pending step that a floor tile imposes after a move: row offset, column offset and direction
    ''' code. GameMoveGuy sets it from tiles 7 to 11 and 16 and zeroes it at the end of any call
    ''' that set nothing. Level restarts also zero it.
    ''' </summary>
    Public GameForceRow As Integer = 0
    Public GameForceCol As Integer = 0
    Public GameForceDir As Integer = 0
    ''' <summary>
    ''' Which way tile 16 sends the player next: 1 up, 2 right, 3 down, 4 left. It advances by one,
    ''' wrapping from 4 to 1, each time a tile 16 reacts. Level restarts set it back to 1, and
    ''' sessions do not store it.
    ''' </summary>
    Public GameCurShiftDir As Integer = 1
    ''' <summary>
    ''' Eight item slots, recreated as zeros by ReDim on each level restart. Slots 0 to 3 count
    ''' pickups from tiles 23 to 26 and are spent by tiles 19 to 22. Slots 4 to 7 are set to 1 by
    ''' tiles 27 to 30, and they switch off tiles 7 to 11, 12 to 16, 17 and 18 respectively.
    ''' </summary>
    Public GameObjects() As Integer
    ''' <summary>
    ''' Remaining time and moves for the live level. They start from the level's limits, are
    ''' restored by GameLoadSession, and are turned into score by GameLevelCompleted.
    ''' </summary>
    Public GameCurTime As Integer = 0
    Public GameCurMove As Integer = 0
    ''' <summary>
    ''' The 81 tile values of the 9×9 window last drawn by GameReloadScreen, row by row, one array
    ''' per layer.
    ''' </summary>
    Public GameLoadTilesLayer0(80) As Integer
    Public GameLoadTilesLayer1(80) As Integer
    ''' <summary>
    ''' The player's cell. In this module only GameReloadScreen assigns it, by searching the live
    ''' grid, so after GameMoveGuy writes to the grid a redraw is needed before these values
    ''' describe the new position.
    ''' </summary>
    Public GameCurRow As Integer = 0
    Public GameCurCol As Integer = 0
    ''' <summary>
    ''' Set True only by a pause with the label flag. While it is True, GamePause(False, False)
    ''' returns without restarting the timer, so only GamePause(False, True) ends a visible pause.
    ''' </summary>
    Public GamePaused As Boolean = False
    ''' <summary>
    ''' Counter raised by tiles 31 to 33 and spent by tiles 34 to 36, shown in LabelCount. Level
    ''' restarts reset it to 0, and sessions store it in header 5.
    ''' </summary>
    Public GameCount As Integer = 0
    ''' <summary>
    ''' This module only clears these two, in GamePause(True, ...) and in the Catch of GameMoveGuy.
    ''' </summary>
    Public GameKeyPressed As Boolean = False
    Public GameGuyMoved As Boolean = False
    ''' <summary>
    ''' Reset to 1 on every level restart.
    ''' </summary>
    Public GameTimerTurn As Integer = 1
    Public GameKeyRemoved As Boolean = False
    ''' <summary>
    ''' Shift requested by tiles 12 to 15: row offset, column offset and direction code. GameMoveGuy
    ''' sets it only while slot 5 of GameObjects is not 1. It is zeroed at the end of any
    ''' GameMoveGuy call that did not set it, and on level restarts.
    ''' </summary>
    Public GameShiftRow As Integer = 0
    Public GameShiftCol As Integer = 0
    Public GameShiftDir As Integer = 0
#End Region

    ''' <summary>
    ''' Returns 1 when the file cannot be read. Returns 2 when the signature or size is rejected,
    ''' when any read runs off the end of the data or out of an array, or when showing level 1
    ''' fails. Otherwise it reaches the end and returns 0, with every level in the GameLevel arrays
    ''' and level 1 live.
    ''' </summary>
    Function GameLoadLevelset(ByVal GameLevelsetPath As String) As Integer
        Dim GameLevelsetData As Byte() = Nothing

        Try
            ' The whole file is read at once. Any I/O failure is reported as 1, kept apart from
            ' the 2 used for content problems.
            GameLevelsetData = My.Computer.FileSystem.ReadAllBytes(GameLevelsetPath)
        Catch
            Return 1
        End Try

        Try
            ' BitConverter.ToString formats the first seven bytes as hyphen-separated hex pairs,
            ' and that text must equal ID. The Int32 at offset 11 must have a square root from 20
            ' to 100: 900 (a 30×30 grid) passes and 300 does not. Or evaluates every operand, and
            ' a file shorter than 15 bytes throws here and ends in the Catch with 2.
            If (BitConverter.ToString(GameLevelsetData, 0, 7) <> ID) Or Math.Sqrt(BitConverter.ToInt32(GameLevelsetData, 11)) > 100 Or Math.Sqrt(BitConverter.ToInt32(GameLevelsetData, 11)) < 20 Then
                Return 2
            End If
            GameLevelsetCountLevel = BitConverter.ToInt32(GameLevelsetData, 7)
            GameLevelsetSize = BitConverter.ToInt32(GameLevelsetData, 11)
            ' These ReDims replace the previous levelset's arrays before any level is parsed.
            ReDim GameLevelData(GameLevelsetSize - 1, 1, GameLevelsetCountLevel - 1)
            ReDim GameLevelTitle(GameLevelsetCountLevel - 1)
            ReDim GameLevelHint(GameLevelsetCountLevel - 1)
            ReDim GameLevelTimeLimit(GameLevelsetCountLevel - 1)
            ReDim GameLevelMoveLimit(GameLevelsetCountLevel - 1)
            ReDim GameLevelMovable(GameLevelsetSize - 1, GameLevelsetCountLevel - 1)
            ' Level records start right after the 15-byte file header.
            Dim GameReadBytePos As Integer = 15
            Dim GameLevel As Integer = 0
            Dim GameCounter As Integer = 0
            Dim GameCounterSub As Integer = 0
            Dim GameLevelHeadersCount As Integer = 0
            Dim GameReadByteSize As Integer = 0
            Dim GameReadByteID As Integer = 0
            ' Each level record holds GameLevelsetSize bytes of layer 0, the same number of layer
            ' 1 bytes, an Int32 header count and then that many headers. Each header is an Int32
            ' id, an Int32 length and that many bytes. With 400 cells, the first level's header
            ' count sits at 15 + 800 = 815, and the next record starts right after the last
            ' header.
            For GameLevel = 0 To GameLevelsetCountLevel - 1
                For GameCounter = 0 To GameLevelsetSize - 1
                    GameLevelData(GameCounter, 0, GameLevel) = GameLevelsetData(GameReadBytePos)
                    GameReadBytePos = GameReadBytePos + 1
                Next
                For GameCounter = 0 To GameLevelsetSize - 1
                    GameLevelData(GameCounter, 1, GameLevel) = GameLevelsetData(GameReadBytePos)
                    GameReadBytePos = GameReadBytePos + 1
                Next
                GameLevelHeadersCount = BitConverter.ToInt32(GameLevelsetData, GameReadBytePos)
                GameReadBytePos = GameReadBytePos + 4
                ' Rebuilt for every level, with one row per header id from 0 to the count and a
                ' width that only grows. Headers land in the row of their id, not in their order,
                ' so an id above the count throws and the load returns 2.
                Dim GameLevelHeaders(GameLevelHeadersCount, 0) As Byte
                Dim GameLevelHeadersSize(GameLevelHeadersCount) As Integer
                Dim GameHeaderMaxSize As Integer = 0
                For GameCounter = 1 To GameLevelHeadersCount
                    GameReadByteID = BitConverter.ToInt32(GameLevelsetData, GameReadBytePos)
                    GameReadBytePos = GameReadBytePos + 4
                    GameReadByteSize = BitConverter.ToInt32(GameLevelsetData, GameReadBytePos)
                    GameReadBytePos = GameReadBytePos + 4
                    ' ReDim Preserve may only change the last dimension, which is why the byte
                    ' index comes second. The width grows to the largest header seen so far: sizes
                    ' 10, 4 and 30 give upper bounds of 10 and then 30, and the 4-byte header fits
                    ' in the existing width.
                    If GameReadByteSize > GameHeaderMaxSize Then
                        GameHeaderMaxSize = GameReadByteSize
                        ReDim Preserve GameLevelHeaders(GameLevelHeadersCount, GameReadByteSize)
                    End If
                    For GameCounterSub = 0 To GameReadByteSize - 1
                        GameLevelHeaders(GameReadByteID, GameCounterSub) = GameLevelsetData(GameReadBytePos)
                        GameReadBytePos = GameReadBytePos + 1
                    Next
                    GameLevelHeadersSize(GameReadByteID) = GameReadByteSize
                Next
                ' The sizes of headers 1 to 5 are read unconditionally, so a level needs a header
                ' count of at least 5 or the lookup throws and the load returns 2. A header of
                ' length 0, or one that is never listed, leaves the title or hint as Nothing and a
                ' limit at 0. The title starts as Nothing, which & treats as an empty string, and
                ' gains one Chr per byte.
                For GameCounter = 0 To GameLevelHeadersSize(1) - 1
                    GameLevelTitle(GameLevel) = GameLevelTitle(GameLevel) & Chr(GameLevelHeaders(1, GameCounter))
                Next
                For GameCounter = 0 To GameLevelHeadersSize(2) - 1
                    GameLevelHint(GameLevel) = GameLevelHint(GameLevel) & Chr(GameLevelHeaders(2, GameCounter))
                Next
                ' Header 3 holds up to four bytes, copied into a zeroed buffer, so a shorter
                ' header reads as a smaller value: a single byte of 60 gives a limit of 60 on a
                ' little-endian machine. A header longer than four bytes throws and rejects the
                ' file.
                Dim GameLevelTimeLimitByte(3) As Byte
                For GameCounter = 0 To GameLevelHeadersSize(3) - 1
                    GameLevelTimeLimitByte(GameCounter) = GameLevelHeaders(3, GameCounter)
                Next
                GameLevelTimeLimit(GameLevel) = BitConverter.ToInt32(GameLevelTimeLimitByte, 0)
                ' Header 4, the move limit, is read the same way.
                Dim GameLevelMoveLimitByte(3) As Byte
                For GameCounter = 0 To GameLevelHeadersSize(4) - 1
                    GameLevelMoveLimitByte(GameCounter) = GameLevelHeaders(4, GameCounter)
                Next
                GameLevelMoveLimit(GameLevel) = BitConverter.ToInt32(GameLevelMoveLimitByte, 0)
                ' Header 5 is a list of 8-byte records: an Int32 cell index, then an Int32
                ' direction code. With side 20, cell 45 is row 2, column 5. A cell index outside
                ' the grid throws and rejects the file.
                For GameCounter = 0 To GameLevelHeadersSize(5) - 1 Step 8
                    Dim GameLevelMovableCreature(3) As Byte
                    Dim GameLevelMovableDirection(3) As Byte
                    For GameCounterSub = GameCounter To GameCounter + 3
                        GameLevelMovableCreature(GameCounterSub - GameCounter) = GameLevelHeaders(5, GameCounterSub)
                    Next
                    For GameCounterSub = GameCounter + 4 To GameCounter + 7
                        GameLevelMovableDirection(GameCounterSub - GameCounter - 4) = GameLevelHeaders(5, GameCounterSub)
                    Next
                    GameLevelMovable(BitConverter.ToInt32(GameLevelMovableCreature, 0), GameLevel) = BitConverter.ToInt32(GameLevelMovableDirection, 0)
                Next
            Next
            ' Set only after every level has parsed. GameLevelCompleted uses its file name as the
            ' score key.
            GameCurLevelset = GameLevelsetPath

            ' All three items are enabled here; GameReloadScreen then disables Previous on level 1
            ' and Next on the last level.
            FormGame.PreviousToolStripMenuItem.Enabled = True
            FormGame.NextToolStripMenuItem.Enabled = True
            FormGame.GoToToolStripMenuItem.Enabled = True
            ' Level 1 becomes live, and a failure there counts as a rejected file.
            If GameReloadScreen(False, 1) = 1 Then
                Return 2
            End If
        Catch
            Return 2
        End Try

    End Function

    ''' <summary>
    ''' With GameLevelLoaded False, it starts level GameLevelNumber (counted from 1) from the
    ''' levelset data and resets the limits, items, counter and pending force and shift steps. With
    ''' True, it only redraws the live grid, and GameLevelNumber is ignored. Both modes locate the
    ''' player, draw the window and the item panel, update the menu and resume the timer if the form
    ''' takes focus. Returns 1 if anything throws, otherwise 0.
    ''' </summary>
    Function GameReloadScreen(ByVal GameLevelLoaded As Boolean, ByVal GameLevelNumber As Integer) As Integer
        Try
            If GameLevelLoaded = False Then
                GameCurLevel = GameLevelNumber
                ' ReDim without Preserve gives zeroed arrays of side n =
                ' Int(Sqrt(GameLevelsetSize)), with upper bound n - 1 in each grid dimension.
                ReDim GameCurLevelData(1, Int(Sqrt(GameLevelsetSize) - 1), Int(Sqrt(GameLevelsetSize) - 1))
                ReDim GameCurMovable(Int(Sqrt(GameLevelsetSize) - 1), Int(Sqrt(GameLevelsetSize) - 1))
                ' Steps pending from the previous attempt must not carry into the new one.
                GameForceRow = 0
                GameForceCol = 0
                GameForceDir = 0
                GameShiftRow = 0
                GameShiftCol = 0
                GameShiftDir = 0
                FormGame.LabelLevel.Text = GameCurLevel
                GameCurShiftDir = 1
                GameTimerTurn = 1
                ' The limit arrays are indexed by level number minus 1, so a level number of 0 or
                ' one above GameLevelsetCountLevel throws, and the call returns 1.
                GameCurTime = GameLevelTimeLimit(GameCurLevel - 1)
                GameCurMove = GameLevelMoveLimit(GameCurLevel - 1)
                If Not (GameCurTime = 0) Then
                    FormGame.LabelTime.Text = GameCurTime
                Else
                    FormGame.LabelTime.Text = "-----"
                End If
                If Not (GameCurMove = 0) Then
                    FormGame.LabelMove.Text = GameCurMove
                Else
                    FormGame.LabelMove.Text = "-----"
                End If
                ' Eight fresh zeroed slots, so a restart drops every item collected.
                ReDim GameObjects(7)
                GameCount = 0
                FormGame.LabelCount.Text = GameCount
            End If
            Dim GameDrawLayer As Integer = 0
            Dim GameCounter As Integer = 0
            Dim GameCounterSub As Integer = 0
            Dim GameSelectRow As Integer = 0
            Dim GameSelectCol As Integer = 0
            Dim GameTilePos As Integer = 0
            Dim GamePrintPosY As Integer = 0
            Dim GamePrintPosX As Integer = 0
            Dim GameOffSet As Integer = 0
            Dim GameOffSubSet As Integer = 0
            ' Two passes, layer 0 and then layer 1, each walking the grid row by row. GameTilePos
            ' counts the cell index row × n + col and is reset after each pass, so both layers
            ' read the same cells of GameLevelData.
            For GameDrawLayer = 0 To 1
                For GameCounter = 0 To Int(Sqrt(GameLevelsetSize) - 1)
                    For GameCounterSub = 0 To Int(Sqrt(GameLevelsetSize) - 1)
                        If GameLevelLoaded = False Then
                            GameCurLevelData(GameDrawLayer, GameCounter, GameCounterSub) = GameLevelData(GameTilePos, GameDrawLayer, GameLevelNumber - 1)
                            ' The direction map is copied on both passes with the same values, so
                            ' the second copy overwrites the first.
                            GameCurMovable(GameCounter, GameCounterSub) = GameLevelMovable(GameTilePos, GameLevelNumber - 1)
                            GameTilePos = GameTilePos + 1
                            ' Any layer-1 value above 5 starts with direction 3, whatever header 5
                            ' gave that cell. On the layer-0 pass, layer 1 is still all zeros from
                            ' the ReDim, so this only fires on the layer-1 pass, after that pass
                            ' has copied the cell's direction.
                            If GameCurLevelData(1, GameCounter, GameCounterSub) > 5 Then
                                GameCurMovable(GameCounter, GameCounterSub) = 3
                            End If
                        End If
                        ' The player is the cell whose layer 1 is 1 to 4, or whose floor is 37,
                        ' the marker GameMoveGuy writes when the player steps onto a creature. The
                        ' last match in row-major order wins, both passes repeat the same search,
                        ' and with no match the position stays (0, 0).
                        If GameCurLevelData(1, GameCounter, GameCounterSub) < 5 And GameCurLevelData(1, GameCounter, GameCounterSub) > 0 Then
                            GameSelectRow = GameCounter
                            GameSelectCol = GameCounterSub
                        End If
                        If GameCurLevelData(0, GameCounter, GameCounterSub) = 37 Then
                            GameSelectRow = GameCounter
                            GameSelectCol = GameCounterSub
                        End If
                    Next
                Next
                GameTilePos = 0
            Next

            ' The window normally spans rows GameSelectRow - 4 to GameSelectRow + 4. Near an edge,
            ' the offset shifts it back inside, with top row = GameSelectRow - 4 + GameOffSet.
            ' With n = 20, row 1 gets 3 and the window starts at row 0, row 17 gets -2 and the
            ' window runs from 11 to 19, and rows 4 to 15 need no offset.
            Select Case GameSelectRow
                Case 0
                    GameOffSet = 4
                Case 1
                    GameOffSet = 3
                Case 2
                    GameOffSet = 2
                Case 3
                    GameOffSet = 1
                Case Sqrt(GameLevelsetSize) - 4
                    GameOffSet = -1
                Case Sqrt(GameLevelsetSize) - 3
                    GameOffSet = -2
                Case Sqrt(GameLevelsetSize) - 2
                    GameOffSet = -3
                Case Sqrt(GameLevelsetSize) - 1
                    GameOffSet = -4
            End Select
            ' Columns use the same offsets; column 18 of a 20-wide grid gets -3, giving window
            ' columns 11 to 19.
            Select Case GameSelectCol
                Case 0
                    GameOffSubSet = 4
                Case 1
                    GameOffSubSet = 3
                Case 2
                    GameOffSubSet = 2
                Case 3
                    GameOffSubSet = 1

                Case Sqrt(GameLevelsetSize) - 4
                    GameOffSubSet = -1
                Case Sqrt(GameLevelsetSize) - 3
                    GameOffSubSet = -2
                Case Sqrt(GameLevelsetSize) - 2
                    GameOffSubSet = -3
                Case Sqrt(GameLevelsetSize) - 1
                    GameOffSubSet = -4
            End Select

            ' Draws straight onto the form's window handle. The Graphics object is disposed once
            ' the tiles and the item panel are done.
            Dim objMyGraphics As Graphics = Graphics.FromHwnd(FormGame.Handle)
            GameTilePos = 0

            For GameCounter = 0 To 8
                For GameCounterSub = 0 To 8
                    GameLoadTilesLayer0(GameTilePos) = GameCurLevelData(0, GameSelectRow - 4 + GameCounter + GameOffSet, GameSelectCol - 4 + GameCounterSub + GameOffSubSet)
                    GameLoadTilesLayer1(GameTilePos) = GameCurLevelData(1, GameSelectRow - 4 + GameCounter + GameOffSet, GameSelectCol - 4 + GameCounterSub + GameOffSubSet)
                    ' Each tile value is its own image index. Window cell (r, c) is drawn at x = 8
                    ' + 32c, y = 32 + 32r, so cell (2, 3) lands at (104, 96). A nonzero layer-1
                    ' image is drawn over the floor, and an empty layer 1 leaves the floor
                    ' visible.
                    FormGame.ImageListLayer0.Draw(objMyGraphics, 8 + GameCounterSub * 32, 32 + GameCounter * 32, GameLoadTilesLayer0(GameTilePos))
                    If Not (GameLoadTilesLayer1(GameTilePos) = 0) Then
                        FormGame.ImageListLayer1.Draw(objMyGraphics, 8 + GameCounterSub * 32, 32 + GameCounter * 32, GameLoadTilesLayer1(GameTilePos))
                    End If
                    GameTilePos = GameTilePos + 1
                Next
            Next
            ' The only place the player's position is updated. It follows from the search above,
            ' not from the move that caused it.
            GameCurRow = GameSelectRow
            GameCurCol = GameSelectCol
            GamePrintPosX = 0
            GamePrintPosY = 0
            ' The item panel is two rows of four 32-pixel slots starting at x = 323. The top row,
            ' at y = 235, shows slots 0 to 3 of GameObjects with images 23 to 26, the same numbers
            ' as the tiles that give those items. An empty slot gets image 0.
            For GameCounter = 23 To 26
                GamePrintPosX = ((GameCounter - 23) * 32) + 323
                GamePrintPosY = 235
                If GameObjects(GameCounter - 23) > 0 Then
                    FormGame.ImageListLayer0.Draw(objMyGraphics, GamePrintPosX, GamePrintPosY, GameCounter)
                Else
                    FormGame.ImageListLayer0.Draw(objMyGraphics, GamePrintPosX, GamePrintPosY, 0)
                End If
            Next
            For GameCounter = 27 To 30
                GamePrintPosX = ((GameCounter - 27) * 32) + 323
                GamePrintPosY = 267
                ' GameCounter - 23 maps images 27 to 30 onto slots 4 to 7, so holding slot 5 draws
                ' image 28 at x = 355, y = 267.
                If GameObjects(GameCounter - 23) > 0 Then
                    FormGame.ImageListLayer0.Draw(objMyGraphics, GamePrintPosX, GamePrintPosY, GameCounter)
                Else
                    FormGame.ImageListLayer0.Draw(objMyGraphics, GamePrintPosX, GamePrintPosY, 0)
                End If
            Next
            objMyGraphics.Dispose()
            ' Previous is disabled on level 1 and Next on the last level; otherwise both are
            ' enabled.
            If GameCurLevel = 1 Then
                FormGame.PreviousToolStripMenuItem.Enabled = False
            Else
                FormGame.PreviousToolStripMenuItem.Enabled = True
            End If
            If GameCurLevel = GameLevelsetCountLevel Then
                FormGame.NextToolStripMenuItem.Enabled = False
            Else
                FormGame.NextToolStripMenuItem.Enabled = True
            End If
            ' Control.Focus returns True when the form received focus, and only then is the timer
            ' resumed; GamePause(False, False) still leaves a visible pause in place. A failed
            ' resume makes this call return 1.
            If FormGame.Focus() = True Then
                If GamePause(False, False) = 1 Then
                    Return 1
                End If
            End If
        Catch
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' GamePauseControl True pauses and False resumes. GameLabelControl True makes it the visible
    ''' pause, which shows or hides PictureBoxPaused and sets GamePaused. Both are Objects compared
    ''' with True and False. Returns 1 if anything throws and 0 otherwise, including on the early
    ''' exit.
    ''' </summary>
    Function GamePause(ByVal GamePauseControl As Object, ByVal GameLabelControl As Object) As Integer
        Try
            Select Case GamePauseControl
                Case True
                    If GameLabelControl = True Then
                        FormGame.PictureBoxPaused.Visible = True
                        GamePaused = True
                    End If
                    ' Both move timers stop, and the pending tile-16 step and the key flags are
                    ' cleared, so resuming starts with no input pending.
                    FormGame.TimerMoveMain.Enabled = False
                    FormGame.TimerMoveAlt.Stop()
                    GamePressRow = 0
                    GamePressCol = 0
                    GamePressDir = 0
                    GameKeyPressed = False
                    GameGuyMoved = False
                Case False
                    ' A resume without the label flag while a visible pause is active leaves
                    ' everything stopped. This is the path GameReloadScreen takes after each
                    ' redraw.
                    If GamePaused = True And GameLabelControl = False Then
                        Exit Function
                    End If
                    If GameLabelControl = True Then
                        FormGame.PictureBoxPaused.Visible = False
                        GamePaused = False
                    End If
                    ' Only TimerMoveMain is started again; TimerMoveAlt stays stopped.
                    FormGame.TimerMoveMain.Enabled = True
            End Select
        Catch
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Pauses silently, fills the completion dialog, stores the score if it beats the saved one and
    ''' shows the dialog modally. Returns True after the dialog closes. An exception before that,
    ''' such as in the registry calls, returns False without showing the dialog. The timer is not
    ''' resumed here.
    ''' </summary>
    Function GameLevelCompleted() As Boolean
        Try
            GamePause(True, False)
            FormGameLevelCompleted.LabelLevel.Text = GameCurLevel
            FormGameLevelCompleted.LabelTime.Text = GameCurTime
            FormGameLevelCompleted.LabelMoves.Text = GameCurMove
            Dim GameScore As Integer = 0
            ' Level 3 finished with 40 time and 12 moves left scores 30 + 200 + 60 = 290. A level
            ' without a move limit adds nothing for moves, since GameCurMove stays 0.
            GameScore = GameCurLevel * 10 + GameCurTime * 5 + GameCurMove * 5
            FormGameLevelCompleted.LabelScore.Text = GameScore
            ' On the last level, the next-level button is relabelled Exit; on any other it reads
            ' Next Level again.
            If GameCurLevel = GameLevelsetCountLevel Then
                FormGameLevelCompleted.ButtonNextLevel.Text = "Exit"
            Else
                FormGameLevelCompleted.ButtonNextLevel.Text = "Next Level"
            End If
            ' FileInfo.Name is the file name without its folder, so the score key depends only on
            ' the levelset's file name.
            Dim objGameCurLevelset As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(GameCurLevelset)
            ' Scores live under one subkey per levelset file, with one value per level title. The
            ' new score is written only when it is greater than the value read back.
            If GameScore > My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\minedex\Remazed\Scores\" & objGameCurLevelset.Name, GameLevelTitle(GameCurLevel - 1), Nothing) Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\minedex\Remazed\Scores\" & objGameCurLevelset.Name, GameLevelTitle(GameCurLevel - 1), GameScore)
            End If
            ' ShowDialog blocks until the dialog closes.
            FormGameLevelCompleted.ShowDialog()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Pauses silently, fills FormScores' list with the names of the subkeys under the scores key
    ''' (one per levelset file that GameLevelCompleted has scored), then shows the dialog modally.
    ''' Returns True after it closes and False on any exception.
    ''' </summary>
    Function GameScores() As Boolean
        Try
            GamePause(True, False)
            FormScores.ListBoxLevelsets.Items.Clear()
            ' OpenSubKey returns Nothing when the key does not exist. GetSubKeyNames then throws,
            ' and the call returns False without showing the dialog.
            Dim objScoresKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\minedex\Remazed\Scores", True)
            Dim GameScoresSubKeys() As String = objScoresKey.GetSubKeyNames
            Dim GameCounter As Integer = 0
            For GameCounter = 0 To GameScoresSubKeys.Length - 1
                FormScores.ListBoxLevelsets.Items.Add(GameScoresSubKeys(GameCounter))
            Next
            ' The key is closed before the modal dialog opens.
            objScoresKey.Close()
            FormScores.ShowDialog()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tries one player step by (GameTimerRow, GameTimerCol) with direction code GameTimerDir (1
    ''' row + 1, 2 row - 1, 3 col - 1, 4 col + 1). GameForceMove only decides, on tile 16, whether
    ''' the follow-up goes to the GameForce or the GamePress fields. The occupant ahead is checked
    ''' first, then the floor ahead. The move is then committed or rolled back, the outcome applied,
    ''' and any follow-up steps left in the GameForce, GameShift and GamePress fields. Returns 0 on
    ''' every path.
    ''' </summary>
    Function GameMoveGuy(ByVal GameTimerRow As Integer, ByVal GameTimerCol As Integer, ByVal GameTimerDir As Integer, ByVal GameForceMove As Boolean) As Integer
        Try
            ' GameMove starts True and any check can set it False; later checks still run.
            Dim GameMove As Boolean = True
            Dim GameCreatureAhead As Boolean = False
            Dim GameAction As Integer = 0
            Dim GameForce As Boolean = False
            Dim GameShift As Boolean = False
            ' -1 means no crate was written. Otherwise this holds the floor value of the crate's
            ' target cell, kept with GameCrateMovable for the rollback when the move is refused.
            Dim GameCrateFloor As Integer = -1
            Dim GameCrateMovable As Integer = 0
            ' Layer 1 of the cell ahead is checked first. A crate (5) is pushed into the cell two
            ' ahead, which must have an empty layer 1; the layer 0 tile there decides what happens
            ' to the crate. The crate is written to its new cell here, before the floor of the
            ' cell ahead is checked below; a move that floor refuses puts that cell back.
            Select Case GameCurLevelData(1, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol)
                Case 5
                    Select Case GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2))
                        Case Is > 0
                            GameMove = False
                        Case Else
                            ' The target's floor and direction are saved before any case writes to
                            ' that cell.
                            GameCrateFloor = GameCurLevelData(0, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2))
                            GameCrateMovable = GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2)
                            Select Case GameCurLevelData(0, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2))
                                ' Floors 0 and 5 take the crate as is, and the target's direction
                                ' is left unchanged.
                                Case 0
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameReloadScreen(True, 0)
                                Case 5
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameReloadScreen(True, 0)
                                ' A hole (6) is filled: the floor becomes 0 and no crate is
                                ' written, so the crate is used up.
                                Case 6
                                    GameCurLevelData(0, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 0
                                    GameReloadScreen(True, 0)
                                ' On floor 7 the crate takes the push direction, which
                                ' GameMoveCreatures then carries forward call by call.
                                Case 7
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = GameTimerDir
                                    GameReloadScreen(True, 0)
                                ' Floors 8 to 11 each take a crate from two push directions and
                                ' set its direction, refusing the others. Floor 8 turns a crate
                                ' pushed up (row - 1) to direction 4, and one pushed left to
                                ' direction 1. These are the same turns GameMoveCreatures applies
                                ' to a crate crossing these floors.
                                Case 8
                                    If GameTimerRow = -1 Then
                                        GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                        GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 4
                                        GameReloadScreen(True, 0)
                                    ElseIf GameTimerCol = -1 Then
                                        GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                        GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 1
                                        GameReloadScreen(True, 0)
                                    Else
                                        GameMove = False
                                    End If
                                Case 9
                                    If GameTimerRow = -1 Then
                                        GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                        GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 3
                                        GameReloadScreen(True, 0)
                                    ElseIf GameTimerCol = 1 Then
                                        GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                        GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 1
                                        GameReloadScreen(True, 0)
                                    Else
                                        GameMove = False
                                    End If
                                Case 10
                                    If GameTimerRow = 1 Then
                                        GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                        GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 3
                                        GameReloadScreen(True, 0)
                                    ElseIf GameTimerCol = 1 Then
                                        GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                        GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 2
                                        GameReloadScreen(True, 0)
                                    Else
                                        GameMove = False
                                    End If
                                Case 11
                                    If GameTimerRow = 1 Then
                                        GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                        GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 4
                                        GameReloadScreen(True, 0)
                                    ElseIf GameTimerCol = -1 Then
                                        GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                        GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 2
                                        GameReloadScreen(True, 0)
                                    Else
                                        GameMove = False
                                    End If
                                ' Floors 12 to 15 set a fixed direction whatever the push: 12
                                ' gives 2, 13 gives 4, 14 gives 1 and 15 gives 3.
                                Case 12
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 2
                                    GameReloadScreen(True, 0)
                                Case 13
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 4
                                    GameReloadScreen(True, 0)
                                Case 14
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 1
                                    GameReloadScreen(True, 0)
                                Case 15
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = 3
                                    GameReloadScreen(True, 0)
                                ' Floors 17 and 23 to 33 keep their value, with the crate on top.
                                Case 17
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameReloadScreen(True, 0)
                                ' Water (18) swallows the crate and becomes floor 4, which the
                                ' player can then enter and which turns to 0 when entered.
                                Case 18
                                    GameCurLevelData(0, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 4
                                    GameReloadScreen(True, 0)
                                Case 23 To 33
                                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 5
                                    GameReloadScreen(True, 0)
                                ' Every other floor refuses the crate, including 1 to 4, 16, 19 to
                                ' 22 and 34 upward.
                                Case Else
                                    GameMove = False
                            End Select
                    End Select
                ' A value above 5 ahead is a creature. The step can still go ahead, and then ends
                ' in the creature restart further down.
                Case Is > 5
                    GameCreatureAhead = True
            End Select

            ' The floor ahead is judged even when the crate check has already refused the step.
            ' Its changes therefore take effect either way, such as pickups, counter changes,
            ' tiles 2 and 4, and the tile 16 cycle.
            Select Case GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol)
                Case 0
                Case 1
                    GameMove = False
                ' Floor 2 admits one entry and becomes 1, which refuses every later one.
                Case 2
                    GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 1
                ' Floor 3 sets outcome 1, the completion dialog.
                Case 3
                    GameAction = 1
                ' Floor 4 turns to 0 on entry.
                Case 4
                    GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                Case 5
                Case 6
                    GameAction = 2
                ' Floor 7 repeats the same step as a forced step, unless slot 4 of GameObjects is
                ' 1.
                Case 7
                    If GameObjects(4) <> 1 Then
                        GameForceRow = GameTimerRow
                        GameForceCol = GameTimerCol
                        GameForceDir = GameTimerDir
                        GameForce = True
                    End If
                ' Floors 8 to 11 each admit two directions and turn the player. On 8, moving up
                ' forces a step right (direction 4), moving left forces a step down (direction 1),
                ' and any other direction is refused. While slot 4 of GameObjects is 1, these
                ' floors neither turn nor refuse.
                Case 8
                    If GameObjects(4) <> 1 Then
                        If GameTimerRow = -1 Then
                            GameForceRow = 0
                            GameForceCol = 1
                            GameForceDir = 4
                            GameForce = True
                        ElseIf GameTimerCol = -1 Then
                            GameForceRow = 1
                            GameForceCol = 0
                            GameForceDir = 1
                            GameForce = True
                        Else
                            GameMove = False
                        End If
                    End If
                Case 9
                    If GameObjects(4) <> 1 Then
                        If GameTimerRow = -1 Then
                            GameForceRow = 0
                            GameForceCol = -1
                            GameForceDir = 3
                            GameForce = True
                        ElseIf GameTimerCol = 1 Then
                            GameForceRow = 1
                            GameForceCol = 0
                            GameForceDir = 1
                            GameForce = True
                        Else
                            GameMove = False
                        End If
                    End If
                Case 10
                    If GameObjects(4) <> 1 Then
                        If GameTimerRow = 1 Then
                            GameForceRow = 0
                            GameForceCol = -1
                            GameForceDir = 3
                            GameForce = True
                        ElseIf GameTimerCol = 1 Then
                            GameForceRow = -1
                            GameForceCol = 0
                            GameForceDir = 2
                            GameForce = True
                        Else
                            GameMove = False
                        End If
                    End If
                Case 11
                    If GameObjects(4) <> 1 Then
                        If GameTimerRow = 1 Then
                            GameForceRow = 0
                            GameForceCol = 1
                            GameForceDir = 4
                            GameForce = True
                        ElseIf GameTimerCol = -1 Then
                            GameForceRow = -1
                            GameForceCol = 0
                            GameForceDir = 2
                            GameForce = True
                        Else
                            GameMove = False
                        End If
                    End If
                ' Floors 12 to 15 request a shift up, right, down and left respectively, without
                ' refusing the step. Slot 5 of GameObjects switches them off.
                Case 12
                    If GameObjects(5) <> 1 Then
                        GameShiftRow = -1
                        GameShiftCol = 0
                        GameShiftDir = 2
                        GameShift = True
                    End If
                Case 13
                    If GameObjects(5) <> 1 Then
                        GameShiftRow = 0
                        GameShiftCol = 1
                        GameShiftDir = 4
                        GameShift = True
                    End If
                Case 14
                    If GameObjects(5) <> 1 Then
                        GameShiftRow = 1
                        GameShiftCol = 0
                        GameShiftDir = 1
                        GameShift = True
                    End If
                Case 15
                    If GameObjects(5) <> 1 Then
                        GameShiftRow = 0
                        GameShiftCol = -1
                        GameShiftDir = 3
                        GameShift = True
                    End If
                ' Floor 16 sends the player the way GameCurShiftDir points. A key step gets a
                ' forced step; a forced step gets a GamePress step instead. The cycle then
                ' advances: with GameCurShiftDir at 4, the player is sent left (direction 3), and
                ' the next reaction sends it up.
                Case 16
                    If GameObjects(5) <> 1 Then
                        If GameForceMove = False Then
                            Select Case GameCurShiftDir
                                Case 1
                                    GameForceRow = -1
                                    GameForceCol = 0
                                    GameForceDir = 2
                                Case 2
                                    GameForceRow = 0
                                    GameForceCol = 1
                                    GameForceDir = 4
                                Case 3
                                    GameForceRow = 1
                                    GameForceCol = 0
                                    GameForceDir = 1
                                Case 4
                                    GameForceRow = 0
                                    GameForceCol = -1
                                    GameForceDir = 3
                            End Select
                            GameForce = True
                        Else
                            Select Case GameCurShiftDir
                                Case 1
                                    GamePressRow = -1
                                    GamePressCol = 0
                                    GamePressDir = 2
                                Case 2
                                    GamePressRow = 0
                                    GamePressCol = 1
                                    GamePressDir = 4
                                Case 3
                                    GamePressRow = 1
                                    GamePressCol = 0
                                    GamePressDir = 1
                                Case 4
                                    GamePressRow = 0
                                    GamePressCol = -1
                                    GamePressDir = 3
                            End Select
                        End If
                        If GameCurShiftDir = 4 Then
                            GameCurShiftDir = 1
                        Else
                            GameCurShiftDir = GameCurShiftDir + 1
                        End If
                    End If
                ' Magma (17) and water (18) restart the level through outcomes 3 and 4 unless slot
                ' 6 or slot 7 of GameObjects is 1. With that item held, the tile acts as plain
                ' floor.
                Case 17
                    If GameObjects(6) <> 1 Then
                        GameAction = 3
                    End If
                Case 18
                    If GameObjects(7) <> 1 Then
                        GameAction = 4
                    End If
                ' Floors 19 to 22 each need one item from slot tile - 19. Floor 21 spends one from
                ' slot 2 and clears itself; with that slot at 0, the step is refused.
                Case 19 To 22
                    If GameObjects(GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) - 19) <> 0 Then
                        GameObjects(GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) - 19) = GameObjects(GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) - 19) - 1
                        GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                    Else
                        GameMove = False
                    End If
                ' Floors 23 to 26 add one to slots 0 to 3 and clear themselves, so several of each
                ' can be held.
                Case 23 To 26
                    GameObjects(GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) - 23) = GameObjects(GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) - 23) + 1
                    GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                ' Floors 27 to 30 set slots 4 to 7 to 1 rather than adding, so a second pickup of
                ' the same kind changes nothing.
                Case 27 To 30
                    GameObjects(GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) - 23) = 1
                    GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                ' Floors 31, 32 and 33 add 1, 10 and 100 to GameCount and vanish.
                Case 31
                    GameCount = GameCount + 1
                    FormGame.LabelCount.Text = GameCount
                    GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                Case 32
                    GameCount = GameCount + 10
                    FormGame.LabelCount.Text = GameCount
                    GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                Case 33
                    GameCount = GameCount + 100
                    FormGame.LabelCount.Text = GameCount
                    GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                ' Floors 34, 35 and 36 need GameCount of at least 1, 10 and 100 and subtract that
                ' much. With GameCount at 9, floor 35 refuses the step.
                Case 34
                    If GameCount > 0 Then
                        GameCount = GameCount - 1
                        FormGame.LabelCount.Text = GameCount
                        GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                    Else
                        GameMove = False
                    End If
                Case 35
                    If GameCount > 9 Then
                        GameCount = GameCount - 10
                        FormGame.LabelCount.Text = GameCount
                        GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                    Else
                        GameMove = False
                    End If
                Case 36
                    If GameCount > 99 Then
                        GameCount = GameCount - 100
                        FormGame.LabelCount.Text = GameCount
                        GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 0
                    Else
                        GameMove = False
                    End If
                ' Any other floor value, 37 included, refuses the step.
                Case Else
                    GameMove = False
            End Select

            If GameMove = True Then
                ' The player's old cell is emptied. At the new cell, the player's layer-1 value
                ' becomes the step's direction code, which GameReloadScreen's search for 1 to 4
                ' then finds.
                GameCurLevelData(1, GameCurRow, GameCurCol) = 0
                If GameCreatureAhead = False Then
                    GameCurLevelData(1, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = GameTimerDir
                End If
                ' On a creature's cell, the creature stays in layer 1 and floor 37 marks where the
                ' player is, so the redraw below still finds the position.
                If GameCreatureAhead = True Then
                    GameCurLevelData(0, GameCurRow + GameTimerRow, GameCurCol + GameTimerCol) = 37
                End If
                ' This redraw moves GameCurRow and GameCurCol to the new cell; everything after it
                ' works from there.
                GameReloadScreen(True, 0)
                If GameCreatureAhead = True Then
                    GameAction = 5
                End If
                ' With no move limit, GameCurMove stays 0. The limit is handled before GameAction
                ' below, and that order decides the outcome when the last move lands on an action
                ' tile: the level restarts, and the action is dropped.
                If Not (GameCurMove = 0) Then
                    GameCurMove = GameCurMove - 1
                    FormGame.LabelMove.Text = GameCurMove
                    If GameCurMove = 0 Then
                        MsgBox("Oops! Out of moves!", MsgBoxStyle.Exclamation, "Oops!")
                        GameReloadScreen(False, GameCurLevel)
                        GameAction = 0
                    End If
                End If
            Else
                ' The crate stays where it was, and the cell it was pushed into is as it was.
                If GameCrateFloor <> -1 Then
                    GameCurLevelData(0, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = GameCrateFloor
                    GameCurLevelData(1, GameCurRow + (GameTimerRow * 2), GameCurCol + (GameTimerCol * 2)) = 0
                    GameCurMovable(GameCurRow + GameTimerRow * 2, GameCurCol + GameTimerCol * 2) = GameCrateMovable
                    GameReloadScreen(True, 0)
                End If
                ' A refused move still reacts to the floor the player is standing on, unless the
                ' item that switches that tile off is held, as on entry. Tile 7 bounces the player
                ' back opposite to the attempted direction: a blocked step up (2) becomes a push
                ' down (1).
                Select Case GameCurLevelData(0, GameCurRow, GameCurCol)
                    ' Negating the offsets and swapping codes 1 with 2 and 3 with 4 keeps the
                    ' offset and the code consistent. A blocked step right, (0, 1) with code 4,
                    ' becomes (0, -1) with code 3.
                    Case 7
                        If GameObjects(4) <> 1 Then
                            GameForceRow = GameTimerRow * -1
                            GameForceCol = GameTimerCol * -1
                            Select Case GameTimerDir
                                Case 1
                                    GameForceDir = 2
                                Case 2
                                    GameForceDir = 1
                                Case 3
                                    GameForceDir = 4
                                Case 4
                                    GameForceDir = 3
                            End Select
                            GameForce = True
                        End If
                    ' On floors 8 to 11, a refused step turns the player by the mirror of the
                    ' entry rule. On 8, a blocked step down forces a step right and a blocked step
                    ' right forces a step down; other directions get no follow-up.
                    Case 8
                        If GameObjects(4) <> 1 Then
                            If GameTimerRow = 1 Then
                                GameForceRow = 0
                                GameForceCol = 1
                                GameForceDir = 4
                                GameForce = True
                            ElseIf GameTimerCol = 1 Then
                                GameForceRow = 1
                                GameForceCol = 0
                                GameForceDir = 1
                                GameForce = True
                            End If
                        End If
                    Case 9
                        If GameObjects(4) <> 1 Then
                            If GameTimerRow = 1 Then
                                GameForceRow = 0
                                GameForceCol = -1
                                GameForceDir = 3
                                GameForce = True
                            ElseIf GameTimerCol = -1 Then
                                GameForceRow = 1
                                GameForceCol = 0
                                GameForceDir = 1
                                GameForce = True
                            End If
                        End If
                    Case 10
                        If GameObjects(4) <> 1 Then
                            If GameTimerRow = -1 Then
                                GameForceRow = 0
                                GameForceCol = -1
                                GameForceDir = 3
                                GameForce = True
                            ElseIf GameTimerCol = -1 Then
                                GameForceRow = -1
                                GameForceCol = 0
                                GameForceDir = 2
                                GameForce = True
                            End If
                        End If
                    Case 11
                        If GameObjects(4) <> 1 Then
                            If GameTimerRow = -1 Then
                                GameForceRow = 0
                                GameForceCol = 1
                                GameForceDir = 4
                                GameForce = True
                            ElseIf GameTimerCol = 1 Then
                                GameForceRow = -1
                                GameForceCol = 0
                                GameForceDir = 2
                                GameForce = True
                            End If
                        End If
                    ' Floors 12 to 16 react exactly as on entry, including the advance of the tile
                    ' 16 cycle.
                    Case 12
                        If GameObjects(5) <> 1 Then
                            GameShiftRow = -1
                            GameShiftCol = 0
                            GameShiftDir = 2
                            GameShift = True
                        End If
                    Case 13
                        If GameObjects(5) <> 1 Then
                            GameShiftRow = 0
                            GameShiftCol = 1
                            GameShiftDir = 4
                            GameShift = True
                        End If
                    Case 14
                        If GameObjects(5) <> 1 Then
                            GameShiftRow = 1
                            GameShiftCol = 0
                            GameShiftDir = 1
                            GameShift = True
                        End If
                    Case 15
                        If GameObjects(5) <> 1 Then
                            GameShiftRow = 0
                            GameShiftCol = -1
                            GameShiftDir = 3
                            GameShift = True
                        End If
                    Case 16
                        If GameObjects(5) <> 1 Then
                            If GameForceMove = False Then
                                Select Case GameCurShiftDir
                                    Case 1
                                        GameForceRow = -1
                                        GameForceCol = 0
                                        GameForceDir = 2
                                    Case 2
                                        GameForceRow = 0
                                        GameForceCol = 1
                                        GameForceDir = 4
                                    Case 3
                                        GameForceRow = 1
                                        GameForceCol = 0
                                        GameForceDir = 1
                                    Case 4
                                        GameForceRow = 0
                                        GameForceCol = -1
                                        GameForceDir = 3
                                End Select
                                GameForce = True
                            Else
                                Select Case GameCurShiftDir
                                    Case 1
                                        GamePressRow = -1
                                        GamePressCol = 0
                                        GamePressDir = 2
                                    Case 2
                                        GamePressRow = 0
                                        GamePressCol = 1
                                        GamePressDir = 4
                                    Case 3
                                        GamePressRow = 1
                                        GamePressCol = 0
                                        GamePressDir = 1
                                    Case 4
                                        GamePressRow = 0
                                        GamePressCol = -1
                                        GamePressDir = 3
                                End Select
                            End If
                            If GameCurShiftDir = 4 Then
                                GameCurShiftDir = 1
                            Else
                                GameCurShiftDir = GameCurShiftDir + 1
                            End If
                        End If
                End Select
            End If

            ' Outcomes run whether or not the step went ahead. Outcome 1 opens the completion
            ' dialog. Outcomes 2 to 5 show a message and restart the level with
            ' GameReloadScreen(False, ...), which also clears items, the counter and pending force
            ' and shift steps.
            Select Case GameAction
                Case 1
                    GameLevelCompleted()
                Case 2
                    MsgBox("Oops! Don't step into holes!", MsgBoxStyle.Exclamation, "Oops!")
                    GameReloadScreen(False, GameCurLevel)
                Case 3
                    MsgBox("Oops! Don't step into the magma!", MsgBoxStyle.Exclamation, "Oops!")
                    GameReloadScreen(False, GameCurLevel)
                Case 4
                    MsgBox("Oops! Don't step into the water!", MsgBoxStyle.Exclamation, "Oops!")
                    GameReloadScreen(False, GameCurLevel)
                Case 5
                    MsgBox("Oops! Don't step onto creatures!", MsgBoxStyle.Exclamation, "Oops!")
                    GameReloadScreen(False, GameCurLevel)
            End Select

            ' Pending steps are cleared only when this call set none, so a step set by a tile here
            ' remains after the call returns.
            If GameForce = False Then
                GameForceRow = 0
                GameForceCol = 0
                GameForceDir = 0
            End If
            If GameShift = False Then
                GameShiftRow = 0
                GameShiftCol = 0
                GameShiftDir = 0
            End If
        Catch
            ' An index outside the grid lands here, such as a step or a crate push past the edge.
            ' The alternate timer stops, and the key flags and pending steps are cleared.
            FormGame.TimerMoveAlt.Stop()
            GameKeyPressed = False
            GameGuyMoved = False
            GameForceRow = 0
            GameForceCol = 0
            GameForceDir = 0
            GameShiftRow = 0
            GameShiftCol = 0
            GameShiftDir = 0
        End Try
    End Function

    ''' <summary>
    ''' Advances every cell that has a direction by one step. A crate (5), or a layer-1 value of 6,
    ''' 7 or 8, moves one cell that way or changes direction when blocked. Returns 0, and redraws
    ''' once at the end when any cell had a direction.
    ''' </summary>
    Function GameMoveCreatures() As Integer
        Dim GameCounterRow As Integer = 0
        Dim GameCounterCol As Integer = 0
        Dim GameMoveRow As Integer = 0
        Dim GameMoveCol As Integer = 0
        Dim GameCreatureMoved As Boolean = False
        ' Directions are read from a copy taken before the scan, so directions written during this
        ' call take effect on the next one.
        Dim GameOldLevelMovable(Int(Sqrt(GameLevelsetSize) - 1), Int(Sqrt(GameLevelsetSize) - 1)) As Integer
        For GameCounterRow = 0 To Int(Sqrt(GameLevelsetSize) - 1)
            For GameCounterCol = 0 To Int(Sqrt(GameLevelsetSize) - 1)
                GameOldLevelMovable(GameCounterRow, GameCounterCol) = GameCurMovable(GameCounterRow, GameCounterCol)
            Next
        Next
        For GameCounterRow = 0 To Int(Sqrt(GameLevelsetSize) - 1)
            For GameCounterCol = 0 To Int(Sqrt(GameLevelsetSize) - 1)

                ' Direction codes to offsets: 1 down, 2 up, 3 left, 4 right in screen terms.
                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                    Case 0
                        GameMoveRow = 0
                        GameMoveCol = 0
                    Case 1
                        GameMoveRow = 1
                        GameMoveCol = 0
                    Case 2
                        GameMoveRow = -1
                        GameMoveCol = 0
                    Case 3
                        GameMoveRow = 0
                        GameMoveCol = -1
                    Case 4
                        GameMoveRow = 0
                        GameMoveCol = 1
                End Select

                ' Any nonzero direction counts as movement for the final redraw, even when the
                ' occupant only turns or the cell holds none of 5 to 8.
                If (GameMoveRow <> 0) Or (GameMoveCol <> 0) Then 'CHECK IF MOVEABLE

                    Select Case GameCurLevelData(1, GameCounterRow, GameCounterCol)
                        ' Crates move only into an empty layer 1, and the floor there decides what
                        ' happens, much as when the player pushes them.
                        Case 5 'MOVEABLE CRATES
                            Try
                                Select Case GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol)
                                    Case 0
                                        Select Case GameCurLevelData(0, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol)
                                            ' On floors 0, 5 and 17 the crate moves and its old
                                            ' cell loses its direction, while the target's
                                            ' direction is not touched. A crate arriving on plain
                                            ' floor therefore stops unless that cell already had a
                                            ' direction.
                                            Case 0
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            Case 5
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            ' A hole (6) is filled and becomes 0, and the crate is
                                            ' used up.
                                            Case 6
                                                GameCurLevelData(0, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = 0
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            ' On floor 7 the crate keeps its direction, carried to
                                            ' the new cell.
                                            Case 7
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurMovable(GameCounterRow, GameCounterCol)
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            ' Floors 8 to 11 turn the direction before it is
                                            ' carried: 8 turns 2 to 4 and 3 to 1, 9 turns 2 to 3
                                            ' and 4 to 1, 10 turns 1 to 3 and 4 to 2, and 11 turns
                                            ' 1 to 4 and 3 to 2. Other directions pass unchanged,
                                            ' and a crate moving up onto 8 leaves it moving right.
                                            Case 8
                                                Select Case GameCurMovable(GameCounterRow, GameCounterCol)
                                                    Case 2
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                                    Case 3
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                                End Select
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurMovable(GameCounterRow, GameCounterCol)
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            Case 9
                                                Select Case GameCurMovable(GameCounterRow, GameCounterCol)
                                                    Case 2
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                                    Case 4
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                                End Select
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurMovable(GameCounterRow, GameCounterCol)
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            Case 10
                                                Select Case GameCurMovable(GameCounterRow, GameCounterCol)
                                                    Case 1
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                                    Case 4
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                                End Select
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurMovable(GameCounterRow, GameCounterCol)
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            Case 11
                                                Select Case GameCurMovable(GameCounterRow, GameCounterCol)
                                                    Case 1
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                                    Case 3
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                                End Select
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurMovable(GameCounterRow, GameCounterCol)
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            ' Floors 12 to 15 replace the direction with a fixed
                                            ' one: 2, 4, 1 and 3.
                                            Case 12
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = 2
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            Case 13
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = 4
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            Case 14
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = 1
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            Case 15
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = 3
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            Case 17
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            ' Water (18) takes the crate and becomes floor 4.
                                            Case 18
                                                GameCurLevelData(0, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = 4
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                            ' Any other floor stops the crate in place and
                                            ' reverses it, 1 with 2 and 3 with 4. A crate moving
                                            ' right (4) into wall tile 1 heads left (3) on the
                                            ' next call.
                                            Case Else
                                                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                                    Case 1
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                                    Case 2
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                                    Case 3
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                                    Case 4
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                                End Select
                                        End Select
                                    ' An occupied target reverses the crate the same way.
                                    Case Else
                                        Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                            Case 1
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                            Case 2
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                            Case 3
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                            Case 4
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                        End Select
                                End Select
                            Catch
                                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                    Case 1
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                    Case 2
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                    Case 3
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                    Case 4
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                End Select
                            End Try

                        ' Value 6 moves only onto an empty cell with floor 0, carrying its
                        ' direction. Anything else, including occupied cells and the grid edge,
                        ' reverses it, so it shuttles back and forth. None of the occupants moved
                        ' here ever enters a cell whose layer 1 is taken, the player's included.
                        Case 6
                            Try
                                Select Case GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol)
                                    Case 0
                                        Select Case GameCurLevelData(0, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol)
                                            Case 0
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurMovable(GameCounterRow, GameCounterCol)
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                                Exit Select
                                            Case Else
                                                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                                    Case 1
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                                    Case 2
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                                    Case 3
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                                    Case 4
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                                End Select
                                        End Select
                                    Case Else
                                        Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                            Case 1
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                            Case 2
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                            Case 3
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                            Case 4
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                        End Select
                                End Select
                            Catch
                                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                    Case 1
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                    Case 2
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                    Case 3
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                    Case 4
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                End Select
                            End Try

                        ' Value 7 moves like 6 but turns when blocked: 1 to 3, 2 to 4, 3 to 2 and
                        ' 4 to 1. On screen that is down to left, up to right, left to up and
                        ' right to down, a clockwise turn.
                        Case 7
                            Try
                                Select Case GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol)
                                    Case 0
                                        Select Case GameCurLevelData(0, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol)
                                            Case 0
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurMovable(GameCounterRow, GameCounterCol)
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                                Exit Select
                                            Case Else
                                                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                                    Case 1
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                                    Case 2
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                                    Case 3
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                                    Case 4
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                                End Select
                                        End Select
                                    Case Else
                                        Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                            Case 1
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                            Case 2
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                            Case 3
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                            Case 4
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                        End Select
                                End Select
                            Catch
                                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                    Case 1
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                    Case 2
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                    Case 3
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                    Case 4
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                End Select
                            End Try
                        ' Value 8 turns the other way when blocked: 1 to 4, 2 to 3, 3 to 1 and 4
                        ' to 2. On screen that is down to right, up to left, left to down and
                        ' right to up, an anticlockwise turn.
                        Case 8
                            Try
                                Select Case GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol)
                                    Case 0
                                        Select Case GameCurLevelData(0, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol)
                                            Case 0
                                                GameCurLevelData(1, GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurLevelData(1, GameCounterRow, GameCounterCol)
                                                GameCurLevelData(1, GameCounterRow, GameCounterCol) = 0
                                                GameCurMovable(GameCounterRow + GameMoveRow, GameCounterCol + GameMoveCol) = GameCurMovable(GameCounterRow, GameCounterCol)
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 0
                                                Exit Select
                                            Case Else
                                                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                                    Case 1
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                                    Case 2
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                                    Case 3
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                                    Case 4
                                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                                End Select
                                        End Select
                                    Case Else
                                        Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                            Case 1
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                            Case 2
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                            Case 3
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                            Case 4
                                                GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                        End Select
                                End Select
                            Catch
                                Select Case GameOldLevelMovable(GameCounterRow, GameCounterCol)
                                    Case 1
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 4
                                    Case 2
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 3
                                    Case 3
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 1
                                    Case 4
                                        GameCurMovable(GameCounterRow, GameCounterCol) = 2
                                End Select
                            End Try
                    End Select
                    GameCreatureMoved = True
                End If
            Next
        Next
        ' One redraw covers all the moves of this call.
        If GameCreatureMoved = True Then
            GameReloadScreen(True, 0)
        End If
    End Function

    ''' <summary>
    ''' Restores a saved position, with its level number, items and count. Returns 0 on success, 1 if
    ''' the file cannot be read, and 2 if it is rejected. The grid is read using the current
    ''' GameLevelsetSize and GameCurLevelData, so a levelset with the same size must already be loaded.
    ''' </summary>
    Function GameLoadSession(ByVal GameSessionPath As String) As Integer
        Dim GameSessionData As Byte() = Nothing

        Try
            GameSessionData = My.Computer.FileSystem.ReadAllBytes(GameSessionPath)
        Catch
            Return 1
        End Try

        Try
            ' Only the signature is checked, against ID in the same hex form as for levelsets.
            ' Beyond that, the grid is read with the loaded levelset's size.
            If (BitConverter.ToString(GameSessionData, 0, 7) <> ID) Then
                Return 2
            End If

            ' Offset 7 holds the saved level number, which becomes GameCurLevel.
            Dim GameReadBytePos As Integer = 7
            Dim GameReadByteSize As Integer = 0
            GameReadByteSize = BitConverter.ToInt32(GameSessionData, GameReadBytePos)
            GameReadBytePos = GameReadBytePos + 4
            ' The level number is used as is; the redraw at the end updates the Previous and Next
            ' items from it.
            GameCurLevel = GameReadByteSize
            FormGame.LabelLevel.Text = GameCurLevel

            Dim GameCounter As Integer = 0
            Dim GameCounterSub As Integer = 0
            Dim GameDrawLayer As Integer = 0
            ' One byte per cell, layer 0 and then layer 1, row by row, which is the order
            ' GameSaveSession writes.
            For GameDrawLayer = 0 To 1
                For GameCounter = 0 To Sqrt(GameLevelsetSize) - 1
                    For GameCounterSub = 0 To Sqrt(GameLevelsetSize) - 1
                        GameCurLevelData(GameDrawLayer, GameCounter, GameCounterSub) = GameSessionData(GameReadBytePos)
                        GameReadBytePos = GameReadBytePos + 1
                    Next
                Next
            Next
            ' Same header block format as a levelset. Ids 1 to 3 are read unconditionally, so the
            ' count must be at least 3; ids 4 and 5 are read where the count is 5.
            Dim GameLevelHeadersCount As Integer = 0
            GameLevelHeadersCount = BitConverter.ToInt32(GameSessionData, GameReadBytePos)
            GameReadBytePos = GameReadBytePos + 4
            ' Headers are gathered exactly as in GameLoadLevelset, into rows by id, with a width
            ' that grows to the largest header.
            Dim GameLevelHeaders(GameLevelHeadersCount, 0) As Byte
            Dim GameLevelHeadersSize(GameLevelHeadersCount) As Integer
            Dim GameReadByteID As Integer = 0
            Dim GameHeaderMaxSize As Integer = 0
            For GameCounter = 1 To GameLevelHeadersCount
                GameReadByteID = BitConverter.ToInt32(GameSessionData, GameReadBytePos)
                GameReadBytePos = GameReadBytePos + 4
                GameReadByteSize = BitConverter.ToInt32(GameSessionData, GameReadBytePos)
                GameReadBytePos = GameReadBytePos + 4
                If GameReadByteSize > GameHeaderMaxSize Then
                    GameHeaderMaxSize = GameReadByteSize
                    ReDim Preserve GameLevelHeaders(GameLevelHeadersCount, GameReadByteSize)
                End If
                For GameCounterSub = 0 To GameReadByteSize - 1
                    GameLevelHeaders(GameReadByteID, GameCounterSub) = GameSessionData(GameReadBytePos)
                    GameReadBytePos = GameReadBytePos + 1
                Next
                GameLevelHeadersSize(GameReadByteID) = GameReadByteSize
            Next

            Dim GameCurTimeByte(3) As Byte

            ' Headers 1 and 2 carry the remaining time and moves, up to four bytes each,
            ' zero-padded as for the levelset limits.
            For GameCounter = 0 To GameLevelHeadersSize(1) - 1
                GameCurTimeByte(GameCounter) = GameLevelHeaders(1, GameCounter)
            Next
            GameCurTime = BitConverter.ToInt32(GameCurTimeByte, 0)

            Dim GameCurMoveByte(3) As Byte

            For GameCounter = 0 To GameLevelHeadersSize(2) - 1
                GameCurMoveByte(GameCounter) = GameLevelHeaders(2, GameCounter)
            Next
            GameCurMove = BitConverter.ToInt32(GameCurMoveByte, 0)

            ' Header 3 holds 12-byte records: row, col and direction, each an Int32. Only the
            ' listed cells get a direction; every other cell has none.
            ReDim GameCurMovable(Int(Sqrt(GameLevelsetSize) - 1), Int(Sqrt(GameLevelsetSize) - 1))
            ' Each record's row and column index GameCurMovable directly, so a record outside the
            ' grid throws and the load returns 2.
            For GameCounter = 0 To GameLevelHeadersSize(3) - 1 Step 12
                Dim GameCurMovableRow(3) As Byte
                Dim GameCurMovableCol(3) As Byte
                Dim GameCurMovableDirection(3) As Byte
                For GameCounterSub = GameCounter To GameCounter + 3
                    GameCurMovableRow(GameCounterSub - GameCounter) = GameLevelHeaders(3, GameCounterSub)
                Next
                For GameCounterSub = GameCounter + 4 To GameCounter + 7
                    GameCurMovableCol(GameCounterSub - GameCounter - 4) = GameLevelHeaders(3, GameCounterSub)
                Next
                For GameCounterSub = GameCounter + 8 To GameCounter + 11
                    GameCurMovableDirection(GameCounterSub - GameCounter - 8) = GameLevelHeaders(3, GameCounterSub)
                Next
                GameCurMovable(BitConverter.ToInt32(GameCurMovableRow, 0), BitConverter.ToInt32(GameCurMovableCol, 0)) = BitConverter.ToInt32(GameCurMovableDirection, 0)
            Next

            ' Header 4 holds the eight GameObjects entries and header 5 GameCount, each an Int32.
            ' A session saved without them keeps the current values.
            If GameLevelHeadersCount >= 5 Then
                ' Header 4's 32 bytes and header 5's 4 bytes are joined in one 36-byte buffer and
                ' decoded as nine Int32 values: slots 0 to 7 at offsets 0 to 28, and GameCount at
                ' 32. GameObjects must already exist, which any level start ensures.
                Dim GameObjectsByte(35) As Byte
                For GameCounter = 0 To 31
                    GameObjectsByte(GameCounter) = GameLevelHeaders(4, GameCounter)
                Next
                For GameCounter = 0 To 3
                    GameObjectsByte(32 + GameCounter) = GameLevelHeaders(5, GameCounter)
                Next
                For GameCounter = 0 To 7
                    GameObjects(GameCounter) = BitConverter.ToInt32(GameObjectsByte, GameCounter * 4)
                Next
                GameCount = BitConverter.ToInt32(GameObjectsByte, 32)
                FormGame.LabelCount.Text = GameCount
            End If

            ' Redrawing with GameLevelLoaded True keeps the restored items and counter and finds
            ' the player in the restored grid. A redraw failure counts as rejection, and success
            ' falls through to return 0.
            If GameReloadScreen(True, 0) = 1 Then
                Return 2
            End If
        Catch
            Return 2
        End Try
    End Function

    ''' <summary>
    ''' Writes the live state to GameSessionPath, replacing any existing file, in the layout
    ''' GameLoadSession reads. Returns 1 on any exception, for instance when no level is live and
    ''' GameCurLevel - 1 is -1, and 0 otherwise.
    ''' </summary>
    Function GameSaveSession(ByVal GameSessionPath As String) As Integer
        Try
            Dim GameCounter As Integer = 0
            Dim GameCounterSub As Integer = 0

            Dim GameLevelHeadersSize(1) As Integer
            Dim GameMovableCount As Integer = 0

            ' Len of an Integer gives its size in bytes, 4, whatever its value, so each of these
            ' becomes 4; a limit of 300 and a limit of 0 add the same.
            GameLevelHeadersSize(0) = GameLevelHeadersSize(0) + Len(GameLevelTimeLimit(GameCurLevel - 1))
            GameLevelHeadersSize(1) = GameLevelHeadersSize(1) + Len(GameLevelMoveLimit(GameCurLevel - 1))

            ' Each cell with a direction will become one 12-byte record in header 3.
            For GameCounter = 0 To Sqrt(GameLevelsetSize) - 1
                For GameCounterSub = 0 To Sqrt(GameLevelsetSize) - 1
                    If GameCurMovable(GameCounter, GameCounterSub) <> 0 Then
                        GameMovableCount = GameMovableCount + 1
                    End If
                Next
            Next

            ' An upper bound of 90 + 2S + 8 + 12n gives exactly the number of bytes written: 7
            ' signature, 4 level, 2S cells, 4 header count, 12 each for time and moves, 8 + 12n
            ' for the direction header, 40 for the items header and 12 for the count header. For
            ' S = 400 and n = 3, that is 935 bytes, with top index 934.
            Dim GameSessionData(90 + (2 * GameLevelsetSize) + GameLevelHeadersSize(0) + GameLevelHeadersSize(1) + (GameMovableCount * 12)) As Byte

            ' Seven fixed signature bytes at offsets 0 to 6, the span both loaders compare with
            ' ID.
            GameSessionData(0) = 114
            GameSessionData(1) = 101
            GameSessionData(2) = 109
            GameSessionData(3) = 97
            GameSessionData(4) = 122
            GameSessionData(5) = 101
            GameSessionData(6) = 100

            Dim GamePos As Integer = 7

            ' The level number follows as an Int32 at offset 7.
            Dim GameByteBuffer As Byte() = BitConverter.GetBytes(GameCurLevel)

            GameSessionData(GamePos) = GameByteBuffer(0)
            GameSessionData(GamePos + 1) = GameByteBuffer(1)
            GameSessionData(GamePos + 2) = GameByteBuffer(2)
            GameSessionData(GamePos + 3) = GameByteBuffer(3)
            GamePos = GamePos + 4

            Dim GameDrawLayer As Integer = 0
            ' Both layers, row by row, one byte per cell; each value is converted to Byte on
            ' assignment.
            For GameDrawLayer = 0 To 1
                For GameCounter = 0 To Sqrt(GameLevelsetSize) - 1
                    For GameCounterSub = 0 To Sqrt(GameLevelsetSize) - 1
                        GameSessionData(GamePos) = GameCurLevelData(GameDrawLayer, GameCounter, GameCounterSub)
                        GamePos = GamePos + 1
                    Next
                Next
            Next

            ' Header count 5, then header 1 (id 1, size 4) holding the remaining time.
            GameSessionData(GamePos) = 5
            GameSessionData(GamePos + 1) = 0
            GameSessionData(GamePos + 2) = 0
            GameSessionData(GamePos + 3) = 0
            GamePos = GamePos + 4

            GameSessionData(GamePos) = 1
            GameSessionData(GamePos + 1) = 0
            GameSessionData(GamePos + 2) = 0
            GameSessionData(GamePos + 3) = 0
            GamePos = GamePos + 4

            GameSessionData(GamePos) = 4
            GameSessionData(GamePos + 1) = 0
            GameSessionData(GamePos + 2) = 0
            GameSessionData(GamePos + 3) = 0
            GamePos = GamePos + 4

            GameByteBuffer = BitConverter.GetBytes(GameCurTime)

            GameSessionData(GamePos) = GameByteBuffer(0)
            GameSessionData(GamePos + 1) = GameByteBuffer(1)
            GameSessionData(GamePos + 2) = GameByteBuffer(2)
            GameSessionData(GamePos + 3) = GameByteBuffer(3)
            GamePos = GamePos + 4

            ' Header 2: id 2, size 4, then the remaining moves.
            GameSessionData(GamePos) = 2
            GameSessionData(GamePos + 1) = 0
            GameSessionData(GamePos + 2) = 0
            GameSessionData(GamePos + 3) = 0
            GamePos = GamePos + 4

            GameSessionData(GamePos) = 4
            GameSessionData(GamePos + 1) = 0
            GameSessionData(GamePos + 2) = 0
            GameSessionData(GamePos + 3) = 0
            GamePos = GamePos + 4

            GameByteBuffer = BitConverter.GetBytes(GameCurMove)

            GameSessionData(GamePos) = GameByteBuffer(0)
            GameSessionData(GamePos + 1) = GameByteBuffer(1)
            GameSessionData(GamePos + 2) = GameByteBuffer(2)
            GameSessionData(GamePos + 3) = GameByteBuffer(3)
            GamePos = GamePos + 4

            ' Header 3: id 3 and a size of 12 per cell with a direction, followed by the records
            ' themselves.
            GameSessionData(GamePos) = 3
            GameSessionData(GamePos + 1) = 0
            GameSessionData(GamePos + 2) = 0
            GameSessionData(GamePos + 3) = 0
            GamePos = GamePos + 4

            Dim GameByteBufferSize As Byte() = BitConverter.GetBytes(GameMovableCount * 12)

            GameSessionData(GamePos) = GameByteBufferSize(0)
            GameSessionData(GamePos + 1) = GameByteBufferSize(1)
            GameSessionData(GamePos + 2) = GameByteBufferSize(2)
            GameSessionData(GamePos + 3) = GameByteBufferSize(3)
            GamePos = GamePos + 4

            ' Records go out in row-major order as row, column and direction, each an Int32, which
            ' is how GameLoadSession rebuilds GameCurMovable.
            For GameCounter = 0 To Sqrt(GameLevelsetSize) - 1
                For GameCounterSub = 0 To Sqrt(GameLevelsetSize) - 1
                    If GameCurMovable(GameCounter, GameCounterSub) <> 0 Then

                        GameByteBuffer = BitConverter.GetBytes(GameCounter)

                        GameSessionData(GamePos) = GameByteBuffer(0)
                        GameSessionData(GamePos + 1) = GameByteBuffer(1)
                        GameSessionData(GamePos + 2) = GameByteBuffer(2)
                        GameSessionData(GamePos + 3) = GameByteBuffer(3)
                        GamePos = GamePos + 4

                        GameByteBuffer = BitConverter.GetBytes(GameCounterSub)

                        GameSessionData(GamePos) = GameByteBuffer(0)
                        GameSessionData(GamePos + 1) = GameByteBuffer(1)
                        GameSessionData(GamePos + 2) = GameByteBuffer(2)
                        GameSessionData(GamePos + 3) = GameByteBuffer(3)
                        GamePos = GamePos + 4

                        GameByteBuffer = BitConverter.GetBytes(GameCurMovable(GameCounter, GameCounterSub))

                        GameSessionData(GamePos) = GameByteBuffer(0)
                        GameSessionData(GamePos + 1) = GameByteBuffer(1)
                        GameSessionData(GamePos + 2) = GameByteBuffer(2)
                        GameSessionData(GamePos + 3) = GameByteBuffer(3)
                        GamePos = GamePos + 4

                    End If
                Next
            Next

            ' Header 4: id 4, size 32, the eight GameObjects entries. Header 5: id 5, size 4,
            ' GameCount.
            Dim GameItemsHeader As New List(Of Integer) From {4, 32}
            ' GameObjects has the eight entries its ReDim gave it at level start, so the list
            ' holds 2 + 8 + 3 = 13 Int32 values, 52 bytes.
            GameItemsHeader.AddRange(GameObjects)
            GameItemsHeader.AddRange({5, 4, GameCount})
            For Each GameValue As Integer In GameItemsHeader
                ' CopyTo writes each value's four bytes starting at GamePos.
                BitConverter.GetBytes(GameValue).CopyTo(GameSessionData, GamePos)
                GamePos = GamePos + 4
            Next

            ' False overwrites any existing file rather than appending to it.
            My.Computer.FileSystem.WriteAllBytes(GameSessionPath, GameSessionData, False)
        Catch
            Return 1
        End Try
    End Function
End Module
