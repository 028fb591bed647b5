''' <summary>
''' Writes a two-level file with TestLevel, loads it through GameLoadLevelset and checks the loaded
''' globals and labels against what was written. Then it tries a missing path and a damaged file.
''' </summary>
Public Class LevelsetLoadTests
    ' Game > Load Levelset... shows level 1, or gives code 1 or 2 for its messages.
    <Fact>
    Public Sub GameLoadLevelsetShowsLevelOneOrGivesItsErrorCode()
        TestUi.Run(Sub()
                       Dim First As New TestLevel With {.Time = 90, .Moves = 12}
                       First.Put(0, 2, 3, 1)
                       Dim Second As New TestLevel With {.Title = "Second"}
                       Dim Path As String = TestLevel.Write(First, Second)

                       Assert.Equal(0, GameLoadLevelset(Path))
                       Assert.Equal(1, GameCurLevel)
                       Assert.Equal(2, GameLevelsetCountLevel)
                       Assert.Equal(1, GameCurLevelData(0, 2, 3))
                       ' The player's tile that TestLevel places at 5,5.
                       Assert.Equal(1, GameCurLevelData(1, 5, 5))
                       Assert.Equal("Second", GameLevelTitle(1))
                       Assert.Equal("1", Forms.FormGame.LabelLevel.Text)
                       Assert.Equal("90", Forms.FormGame.LabelTime.Text)
                       Assert.Equal("12", Forms.FormGame.LabelMove.Text)

                       Assert.Equal(1, GameLoadLevelset(Path & ".missing"))
                       Dim Data As Byte() = IO.File.ReadAllBytes(Path)
                       ' Turns the leading lower-case r of the written signature into R.
                       Data(0) = AscW("R"c)
                       IO.File.WriteAllBytes(Path, Data)
                       Assert.Equal(2, GameLoadLevelset(Path))
                   End Sub)
    End Sub
End Class
