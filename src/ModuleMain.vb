' Loads a named tileset's tile images from disk into both the game form's and the editor form's
' layer image lists, and holds the shared tile counts and tileset names.
Imports System.Windows.Forms
Imports System.Drawing

Module ModuleMain
    Public Const ID As String = "72-65-6D-61-7A-65-64" 'remazed
    Public Const VerID As Integer = 4
    Public Const VerStr As String = "0.2-beta"
    Public Function LoadTileset(ByVal Tileset As String) As Boolean
        ' Clearing all four lists first makes each image's index match its tile number, so
        ' reloading replaces the tiles instead of appending to them.
        FormGame.ImageListLayer0.Images.Clear()
        FormEdit.ImageListLayer0.Images.Clear()
        FormGame.ImageListLayer1.Images.Clear()
        FormEdit.ImageListLayer1.Images.Clear()
        Dim i As Integer = 0
        Try
            ' The loop bound is inclusive, so layer 0 reads 0.png through 38.png, which is 39
            ' images.
            For i = 0 To TilesCountLayer0
                FormGame.ImageListLayer0.Images.Add(Image.FromFile(My.Application.Info.DirectoryPath & "/Tilesets/" & Tileset & "/0/" & i & ".png"))
                FormEdit.ImageListLayer0.Images.Add(Image.FromFile(My.Application.Info.DirectoryPath & "/Tilesets/" & Tileset & "/0/" & i & ".png"))
            Next
            For i = 0 To TilesCountLayer1
                FormGame.ImageListLayer1.Images.Add(Image.FromFile(My.Application.Info.DirectoryPath & "/Tilesets/" & Tileset & "/1/" & i & ".png"))
                FormEdit.ImageListLayer1.Images.Add(Image.FromFile(My.Application.Info.DirectoryPath & "/Tilesets/" & Tileset & "/1/" & i & ".png"))
            Next
            Return True
        Catch
            Return False
        End Try
    End Function
    Public Const TilesCountLayer0 As Integer = 38
    ''' <summary>
    ''' This is also a highest index, so layer 1 loads 11 images.
    ''' </summary>
    Public Const TilesCountLayer1 As Integer = 10
    Public Const TilesCountObjects As Integer = 7
    Public CurTileset As String = "Default"
    Public TempCurTileset As String = "Default"
    Public Const ExpDate As Date = #6/30/2007#
End Module
