''' <summary>
''' Checks tileset loading and the start window: LoadTileset fills the image lists of both the game
''' and editor forms, and the Tilesets dialog reached from either form switches the shared
''' CurTileset. The second test builds tileset folders beside the program by copying Default. Its
''' Finally block returns to Default and removes them, so later tests see the default images.
''' </summary>
Public Class StartAndTilesetTests
    ' Behind the expiry check, the start's tileset fills both forms' image lists, and its
    ' buttons open the game or the editor.
    <Fact>
    Public Sub StartLoadsTheTilesetAndOpensTheGameOrTheEditor()
        TestUi.Run(Sub()
                       Assert.True(LoadTileset(CurTileset))
                       ' Each image list holds one more image than the layer's tile count.
                       Assert.Equal(TilesCountLayer0 + 1, Forms.FormEdit.ImageListLayer0.Images.Count)
                       Assert.Equal(TilesCountLayer1 + 1, Forms.FormGame.ImageListLayer1.Images.Count)
                       Try
                           ' Play and then Edit show both forms and leave the start window hidden.
                           TestUi.Raise(Forms.FormStart.ButtonPlay, "OnClick", EventArgs.Empty)
                           Assert.True(Forms.FormGame.Visible)
                           TestUi.Raise(Forms.FormStart.ButtonEdit, "OnClick", EventArgs.Empty)
                           Assert.True(Forms.FormEdit.Visible)
                           Assert.False(Forms.FormStart.Visible)
                       Finally
                           Forms.FormGame.Hide()
                           Forms.FormEdit.Hide()
                           GamePause(True, False)
                       End Try
                   End Sub)
    End Sub

    ' Options > Tilesets... loads the chosen folder; one that can't be read leaves the
    ' tileset in use, loaded again.
    <Fact>
    Public Sub TilesetsDialogLoadsTheChosenTilesetOrKeepsTheOneInUse()
        TestUi.Run(Sub()
                       ' Tilesets are folders of numbered .png files under Tilesets; the checks
                       ' below show that subfolder 0 feeds the layer-0 image lists.
                       Dim Folder As String = Remazed.My.Application.Info.DirectoryPath & "/Tilesets/"
                       For Each Name In {"Second", "Broken"}
                           For Each File In IO.Directory.GetFiles(Folder & "Default", "*.png", IO.SearchOption.AllDirectories)
                               Dim Copy As String = Folder & Name & File.Substring((Folder & "Default").Length)
                               IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Copy))
                               IO.File.Copy(File, Copy, True)
                           Next
                       Next
                       ' A 32 by 32 image with one red pixel at 3,3 replaces Second's first
                       ' layer-0 tile, so it can be told from Default's.
                       Using Red As New Drawing.Bitmap(32, 32)
                           Red.SetPixel(3, 3, Drawing.Color.Red)
                           Red.Save(Folder & "Second/0/0.png", Drawing.Imaging.ImageFormat.Png)
                       End Using
                       ' Removing one layer-1 file makes Broken fail to load.
                       IO.File.Delete(Folder & "Broken/1/10.png")
                       ' Builds a reply that selects the named tileset in the dialog and presses
                       ' OK.
                       Dim Choose = Function(Name As String) New Action(Of Form)(Sub(Dialog)
                                                                                     CType(Dialog, FormTilesets).ListBoxTilesets.SelectedItem = Name
                                                                                     TestUi.Reply("OK")(Dialog)
                                                                                 End Sub)
                       Try
                           Forms.FormGame.Show()
                           TestUi.Answer(Choose("Second"))
                           Forms.FormGame.TilesetsToolStripMenuItem.PerformClick()
                           Assert.Equal("Second", CurTileset)
                           Assert.True(Forms.FormGame.Enabled)
                           Assert.Equal(Drawing.Color.Red.ToArgb(), CType(Forms.FormGame.ImageListLayer0.Images(0), Drawing.Bitmap).GetPixel(3, 3).ToArgb())
                           Assert.Equal(Drawing.Color.Red.ToArgb(), CType(Forms.FormEdit.ImageListLayer0.Images(0), Drawing.Bitmap).GetPixel(3, 3).ToArgb())

                           Forms.FormEdit.Show()
                           ' Choosing Broken shows the message, answered with OK, and Cancel
                           ' answers the Tilesets dialog that follows.
                           TestUi.Answer(Choose("Broken"), TestUi.Reply("OK"), TestUi.Reply("Cancel"))
                           Forms.FormEdit.TilesetsToolStripMenuItem.PerformClick()
                           Assert.Equal({"Remazed cannot load the tileset."}, TestUi.Messages)
                           Assert.True(Forms.FormEdit.Enabled)
                           Assert.Equal("Second", CurTileset)
                           ' The full layer-1 list and the red pixel both show that Second was
                           ' loaded again after the failure.
                           Assert.Equal(TilesCountLayer1 + 1, Forms.FormGame.ImageListLayer1.Images.Count)
                           Assert.Equal(Drawing.Color.Red.ToArgb(), CType(Forms.FormGame.ImageListLayer0.Images(0), Drawing.Bitmap).GetPixel(3, 3).ToArgb())
                       Finally
                           Forms.FormGame.Hide()
                           Forms.FormEdit.Hide()
                           ' Returns to Default before the folders are deleted, so later tests
                           ' start from the default tileset.
                           CurTileset = "Default"
                           LoadTileset(CurTileset)
                           IO.Directory.Delete(Folder & "Second", True)
                           IO.Directory.Delete(Folder & "Broken", True)
                       End Try
                   End Sub)
    End Sub
End Class
