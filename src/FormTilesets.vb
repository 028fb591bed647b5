''' <summary>
''' Tileset chooser: each time it is shown, it lists the folders under Tilesets beside the program
''' and selects CurTileset. Selecting stages a name in TempCurTileset. OK commits that name to
''' CurTileset only after LoadTileset accepts it, and Cancel closes without loading anything.
''' </summary>
Public Class FormTilesets
    Private Sub FormTilesets_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' Each time the dialog opens, the folders under Tilesets/ are listed again.
        If Visible Then
            ListBoxTilesets.Items.Clear()
            For Each strTileset As String In My.Computer.FileSystem.GetDirectories(My.Application.Info.DirectoryPath & "/Tilesets")
                ListBoxTilesets.Items.Add(My.Computer.FileSystem.GetName(strTileset))
            Next
            ListBoxTilesets.SelectedItem = CurTileset
        End If
    End Sub

    Private Sub ListBoxTilesets_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxTilesets.SelectedIndexChanged
        ' With no selection, as after the list is cleared, the staged name is left alone.
        If Not ListBoxTilesets.SelectedIndex = -1 Then
            TempCurTileset = ListBoxTilesets.SelectedItem
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        If LoadTileset(TempCurTileset) = True Then
            CurTileset = TempCurTileset
            Close()
            ' The open form repaints with the new images.
            FormGame.Invalidate()
            FormEdit.Invalidate()
        Else
            MsgBox("Remazed cannot load the tileset.", MsgBoxStyle.Critical, "Tileset Error")
            ' After a refused load, CurTileset is loaded again so the images match the name
            ' CurTileset still holds; the dialog stays open.
            LoadTileset(CurTileset)
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub
End Class
