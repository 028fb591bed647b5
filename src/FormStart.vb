''' <summary>
''' Start screen: loading it ends the program past the expiry date and loads CurTileset; its buttons
''' show the game or the editor form and hide this one.
''' </summary>
Public Class FormStart
    Private Sub FormStart_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The beta stops running after ExpDate.
        If Today > ExpDate Then
            MsgBox("This beta version of Remazed has expired.", MsgBoxStyle.Critical, "Beta Expired")
            End
        End If
        ' A failed load only warns; the start screen still opens.
        If LoadTileset(CurTileset) = False Then
            MsgBox("Remazed cannot load the tileset.", MsgBoxStyle.Critical, "Tileset Error")
        End If
    End Sub

    Private Sub ButtonPlay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPlay.Click
        FormGame.Show()
        Hide()
    End Sub

    Private Sub ButtonEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonEdit.Click
        FormEdit.Show()
        Hide()
    End Sub
End Class
