''' <summary>
''' All editor state lives in these module-level variables, shared with FormEdit and
''' FormEditLevelCreatures. Levels are held as ModuleGame holds them: tiles row by row, two layers,
''' and a start direction per tile.
''' </summary>
Module ModuleEdit

#Region " Declarations "
    ''' <summary>
    ''' Tiles per level. The grid side is the square root of this.
    ''' </summary>
    Public EditLevelsetSize As Integer = 0
    Public EditLevelsetCountLevel As Integer = 0
    ''' <summary>
    ''' Indexed (tile, layer, level), as GameLevelData.
    ''' </summary>
    Public EditLevelData(,,) As Integer
    Public EditLevelTitle() As String
    Public EditLevelHint() As String
    Public EditLevelTimeLimit() As Integer
    Public EditLevelMoveLimit() As Integer
    ''' <summary>
    ''' Start direction per tile and level, indexed (tile, level).
    ''' </summary>
    Public EditLevelMovable(,) As Integer
    ''' <summary>
    ''' The levelset file; Nothing until one is opened or saved.
    ''' </summary>
    Public EditCurLevelset As String = Nothing
    ''' <summary>
    ''' One-based, so the per-level arrays are indexed with EditCurLevel - 1.
    ''' </summary>
    Public EditCurLevel As Integer = 0
    ''' <summary>
    ''' Indexed (layer, row, col). This is the copy of the current level that the mouse draws on.
    ''' </summary>
    Public EditCurLevelData(,,) As Integer
    Public EditCurMovable(,) As Integer
    ''' <summary>
    ''' The Creatures dialog's copy of EditCurMovable, kept only when it closes with OK.
    ''' </summary>
    Public EditTempMovable(,) As Integer
    ''' <summary>
    ''' The view's top-left cell is (EditCenterRow - 9, EditCenterCol - 9).
    ''' </summary>
    Public EditCenterRow As Integer = 9
    Public EditCenterCol As Integer = 9
    Public EditSelTile As Integer = 0
    Public EditSelTileLayer As Integer = 0
    Public EditDrag As Boolean = False
    ''' <summary>
    ''' True while nothing is unsaved.
    ''' </summary>
    Public EditLevelsetSaved As Boolean = True
#End Region

    ''' <summary>
    ''' Makes a levelset of EditLevelsetSize tiles with one empty level and no file.
    ''' </summary>
    Sub EditNewLevelset()
        EditLevelsetCountLevel = 1
        ReDim EditLevelData(EditLevelsetSize - 1, 1, 0)
        ReDim EditLevelTitle(0)
        ReDim EditLevelHint(0)
        ReDim EditLevelTimeLimit(0)
        ReDim EditLevelMoveLimit(0)
        ReDim EditLevelMovable(EditLevelsetSize - 1, 0)
        EditLevelTitle(0) = "Level" & Str(1)
        EditLevelHint(0) = "(none)"
        EditCurLevelset = Nothing
        EditShowLevelset()
        EditLevelsetSaved = False
    End Sub

    ''' <summary>
    ''' Reads a levelset in the format GameLoadLevelset reads, without touching the game's state.
    ''' Returns 0 on success, 1 if the file cannot be read, and 2 if the content is rejected.
    ''' </summary>
    Function EditOpenLevelset(ByVal EditLevelsetPath As String) As Integer
        Dim EditLevelsetData As Byte() = Nothing

        Try
            EditLevelsetData = My.Computer.FileSystem.ReadAllBytes(EditLevelsetPath)
        Catch
            Return 1
        End Try

        Try
            Dim EditReader As New IO.BinaryReader(New IO.MemoryStream(EditLevelsetData))
            Dim EditMagic As String = BitConverter.ToString(EditReader.ReadBytes(7))
            Dim EditCountLevel As Integer = EditReader.ReadInt32()
            Dim EditSize As Integer = EditReader.ReadInt32()
            If EditMagic <> ID Or Math.Sqrt(EditSize) > 100 Or Math.Sqrt(EditSize) < 20 Then
                Return 2
            End If
            ' Parsed into local arrays, so a rejected file leaves the open levelset as it was.
            Dim EditData(EditSize - 1, 1, EditCountLevel - 1) As Integer
            Dim EditTitle(EditCountLevel - 1) As String
            Dim EditHint(EditCountLevel - 1) As String
            Dim EditTimeLimit(EditCountLevel - 1) As Integer
            Dim EditMoveLimit(EditCountLevel - 1) As Integer
            Dim EditMovable(EditSize - 1, EditCountLevel - 1) As Integer
            Dim EditLevel As Integer = 0
            Dim EditCounter As Integer = 0
            Dim EditLayer As Integer = 0
            For EditLevel = 0 To EditCountLevel - 1
                For EditLayer = 0 To 1
                    ' A short file gives fewer bytes than asked, and the index then throws.
                    Dim EditLayerData As Byte() = EditReader.ReadBytes(EditSize)
                    For EditCounter = 0 To EditSize - 1
                        EditData(EditCounter, EditLayer, EditLevel) = EditLayerData(EditCounter)
                    Next
                Next
                ' Header block: an Int32 count, then for each header an Int32 id, an Int32 size and
                ' that many bytes. Headers 1 to 5 are required, as in GameLoadLevelset.
                Dim EditHeadersCount As Integer = EditReader.ReadInt32()
                Dim EditHeaders(EditHeadersCount)() As Byte
                For EditCounter = 0 To EditHeadersCount
                    EditHeaders(EditCounter) = New Byte() {}
                Next
                For EditCounter = 1 To EditHeadersCount
                    Dim EditHeaderID As Integer = EditReader.ReadInt32()
                    EditHeaders(EditHeaderID) = EditReader.ReadBytes(EditReader.ReadInt32())
                Next
                EditTitle(EditLevel) = ""
                For Each EditByte As Byte In EditHeaders(1)
                    EditTitle(EditLevel) = EditTitle(EditLevel) & Chr(EditByte)
                Next
                EditHint(EditLevel) = ""
                For Each EditByte As Byte In EditHeaders(2)
                    EditHint(EditLevel) = EditHint(EditLevel) & Chr(EditByte)
                Next
                ' Limits are at most 4 bytes, little-endian and zero-padded.
                Dim EditLimitByte(3) As Byte
                EditHeaders(3).CopyTo(EditLimitByte, 0)
                EditTimeLimit(EditLevel) = BitConverter.ToInt32(EditLimitByte, 0)
                ReDim EditLimitByte(3)
                EditHeaders(4).CopyTo(EditLimitByte, 0)
                EditMoveLimit(EditLevel) = BitConverter.ToInt32(EditLimitByte, 0)
                ' Header 5: 8-byte records of an Int32 tile index and an Int32 direction.
                For EditCounter = 0 To EditHeaders(5).Length - 1 Step 8
                    EditMovable(BitConverter.ToInt32(EditHeaders(5), EditCounter), EditLevel) = BitConverter.ToInt32(EditHeaders(5), EditCounter + 4)
                Next
            Next

            EditLevelsetCountLevel = EditCountLevel
            EditLevelsetSize = EditSize
            EditLevelData = EditData
            EditLevelTitle = EditTitle
            EditLevelHint = EditHint
            EditLevelTimeLimit = EditTimeLimit
            EditLevelMoveLimit = EditMoveLimit
            EditLevelMovable = EditMovable
            EditCurLevelset = EditLevelsetPath
            EditShowLevelset()
            EditLevelsetSaved = True
        Catch
            Return 2
        End Try
    End Function

    ''' <summary>
    ''' Lists the level titles and shows level 1 from the view's top-left corner.
    ''' </summary>
    Private Sub EditShowLevelset()
        Dim EditCounter As Integer = 0
        FormEdit.ListBoxLevels.Items.Clear()
        For EditCounter = 0 To EditLevelsetCountLevel - 1
            FormEdit.ListBoxLevels.Items.Add(EditLevelTitle(EditCounter))
        Next
        EditCenterRow = 9
        EditCenterCol = 9
        ' Each scroll bar step moves the view one cell; its values 0 to side - 20 are the centres 9
        ' to side - 11 that FormEdit's Scroll handlers accept.
        FormEdit.VScrollBarMain.Value = 0
        FormEdit.VScrollBarMain.Maximum = Int(Math.Sqrt(EditLevelsetSize)) - 20 + FormEdit.VScrollBarMain.LargeChange - 1
        FormEdit.HScrollBarMain.Value = 0
        FormEdit.HScrollBarMain.Maximum = Int(Math.Sqrt(EditLevelsetSize)) - 20 + FormEdit.HScrollBarMain.LargeChange - 1
        EditReloadScreen(False, 1)
    End Sub

    ''' <summary>
    ''' Takes in the current level's edits, then writes the levelset in the format GameLoadLevelset
    ''' reads. Returns 0 on success, or 1 if building or writing fails.
    ''' </summary>
    Function EditSaveLevelset(ByVal EditLevelsetPath As String) As Integer
        Try
            EditSaveCurLevel()
            Dim EditStream As New IO.MemoryStream
            Dim EditWriter As New IO.BinaryWriter(EditStream)
            Dim EditLevel As Integer = 0
            Dim EditCounter As Integer = 0
            Dim EditLayer As Integer = 0
            ' The signature is ID's seven bytes; the level count and tile count follow as Int32.
            For Each EditHex As String In ID.Split("-"c)
                EditWriter.Write(Convert.ToByte(EditHex, 16))
            Next
            EditWriter.Write(EditLevelsetCountLevel)
            EditWriter.Write(EditLevelsetSize)
            For EditLevel = 0 To EditLevelsetCountLevel - 1
                For EditLayer = 0 To 1
                    For EditCounter = 0 To EditLevelsetSize - 1
                        EditWriter.Write(CByte(EditLevelData(EditCounter, EditLayer, EditLevel)))
                    Next
                Next
                Dim EditRecords As New IO.MemoryStream
                For EditCounter = 0 To EditLevelsetSize - 1
                    If EditLevelMovable(EditCounter, EditLevel) <> 0 Then
                        EditRecords.Write(BitConverter.GetBytes(EditCounter), 0, 4)
                        EditRecords.Write(BitConverter.GetBytes(EditLevelMovable(EditCounter, EditLevel)), 0, 4)
                    End If
                Next
                Dim EditHeaders()() As Byte = {EditStringBytes(EditLevelTitle(EditLevel)), EditStringBytes(EditLevelHint(EditLevel)), BitConverter.GetBytes(EditLevelTimeLimit(EditLevel)), BitConverter.GetBytes(EditLevelMoveLimit(EditLevel)), EditRecords.ToArray()}
                EditWriter.Write(EditHeaders.Length)
                For EditCounter = 0 To EditHeaders.Length - 1
                    EditWriter.Write(EditCounter + 1)
                    EditWriter.Write(EditHeaders(EditCounter).Length)
                    EditWriter.Write(EditHeaders(EditCounter))
                Next
            Next
            My.Computer.FileSystem.WriteAllBytes(EditLevelsetPath, EditStream.ToArray(), False)
            EditCurLevelset = EditLevelsetPath
            EditLevelsetSaved = True
        Catch
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' One byte per character through Asc, the reverse of the Chr that the loaders use.
    ''' </summary>
    Private Function EditStringBytes(ByVal EditText As String) As Byte()
        Dim EditBytes(Len(EditText) - 1) As Byte
        Dim EditCounter As Integer = 0
        For EditCounter = 1 To Len(EditText)
            EditBytes(EditCounter - 1) = Asc(Mid(EditText, EditCounter, 1))
        Next
        Return EditBytes
    End Function

    ''' <summary>
    ''' Copies EditCurLevelData and EditCurMovable back into level EditCurLevel.
    ''' </summary>
    Sub EditSaveCurLevel()
        Dim EditCounter As Integer = 0
        Dim EditCounterSub As Integer = 0
        Dim EditTilePos As Integer = 0
        For EditCounter = 0 To Int(Math.Sqrt(EditLevelsetSize) - 1)
            For EditCounterSub = 0 To Int(Math.Sqrt(EditLevelsetSize) - 1)
                EditLevelData(EditTilePos, 0, EditCurLevel - 1) = EditCurLevelData(0, EditCounter, EditCounterSub)
                EditLevelData(EditTilePos, 1, EditCurLevel - 1) = EditCurLevelData(1, EditCounter, EditCounterSub)
                EditLevelMovable(EditTilePos, EditCurLevel - 1) = EditCurMovable(EditCounter, EditCounterSub)
                EditTilePos = EditTilePos + 1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Draws the 20 by 20 view, the tile palette and the selected tile on FormEdit. With
    ''' EditLevelLoaded False, it first makes level EditLevelNumber (one-based) current. Returns 1
    ''' on failure, otherwise 0.
    ''' </summary>
    Function EditReloadScreen(ByVal EditLevelLoaded As Boolean, ByVal EditLevelNumber As Integer) As Integer
        Try
            Dim EditSide As Integer = Int(Math.Sqrt(EditLevelsetSize))
            Dim EditCounter As Integer = 0
            Dim EditCounterSub As Integer = 0
            Dim EditTilePos As Integer = 0
            If EditLevelLoaded = False Then
                EditCurLevel = EditLevelNumber
                ReDim EditCurLevelData(1, EditSide - 1, EditSide - 1)
                ReDim EditCurMovable(EditSide - 1, EditSide - 1)
                ReDim EditTempMovable(EditSide - 1, EditSide - 1)
                For EditCounter = 0 To EditSide - 1
                    For EditCounterSub = 0 To EditSide - 1
                        EditCurLevelData(0, EditCounter, EditCounterSub) = EditLevelData(EditTilePos, 0, EditLevelNumber - 1)
                        EditCurLevelData(1, EditCounter, EditCounterSub) = EditLevelData(EditTilePos, 1, EditLevelNumber - 1)
                        EditCurMovable(EditCounter, EditCounterSub) = EditLevelMovable(EditTilePos, EditLevelNumber - 1)
                        EditTempMovable(EditCounter, EditCounterSub) = EditCurMovable(EditCounter, EditCounterSub)
                        EditTilePos = EditTilePos + 1
                    Next
                Next
            End If
            FormEdit.ToolStripStatusLabelDimensions.Text = EditSide & "x" & EditSide
            FormEdit.ToolStripStatusLabelLevel.Text = EditCurLevel

            Dim objMyGraphics As Graphics = Graphics.FromHwnd(FormEdit.Handle)
            ' Cells are 32 pixels square, with the top-left of the view at (8, 32).
            For EditCounter = 0 To 19
                For EditCounterSub = 0 To 19
                    FormEdit.ImageListLayer0.Draw(objMyGraphics, 8 + EditCounterSub * 32, 32 + EditCounter * 32, EditCurLevelData(0, EditCenterRow - 9 + EditCounter, EditCenterCol - 9 + EditCounterSub))
                    If Not (EditCurLevelData(1, EditCenterRow - 9 + EditCounter, EditCenterCol - 9 + EditCounterSub) = 0) Then
                        FormEdit.ImageListLayer1.Draw(objMyGraphics, 8 + EditCounterSub * 32, 32 + EditCounter * 32, EditCurLevelData(1, EditCenterRow - 9 + EditCounter, EditCenterCol - 9 + EditCounterSub))
                    End If
                Next
            Next
            ' The palette holds layer 0 then layer 1, 8 tiles a row from (691, 370).
            EditTilePos = 0
            For EditCounter = 0 To FormEdit.ImageListLayer0.Images.Count - 1
                FormEdit.ImageListLayer0.Draw(objMyGraphics, 691 + (EditTilePos Mod 8) * 32, 370 + (EditTilePos \ 8) * 32, EditCounter)
                EditTilePos = EditTilePos + 1
            Next
            For EditCounter = 0 To FormEdit.ImageListLayer1.Images.Count - 1
                FormEdit.ImageListLayer1.Draw(objMyGraphics, 691 + (EditTilePos Mod 8) * 32, 370 + (EditTilePos \ 8) * 32, EditCounter)
                EditTilePos = EditTilePos + 1
            Next
            ' The selected tile stands beside the SELECTED label.
            If EditSelTileLayer = 0 Then
                FormEdit.ImageListLayer0.Draw(objMyGraphics, 863, 630, EditSelTile)
            Else
                FormEdit.ImageListLayer1.Draw(objMyGraphics, 863, 630, EditSelTile)
            End If
            objMyGraphics.Dispose()
        Catch
            Return 1
        End Try
    End Function
End Module
