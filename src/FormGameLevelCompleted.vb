''' <summary>
''' A dialog shown between levels. Its main button either advances to the next level or ends the
''' program, depending on its caption. A second button loads a levelset file chosen through the game
''' form's open-file dialog. Advancing also updates the game form's Previous and Next menu items.
''' </summary>
Public Class FormGameLevelCompleted
    Private Sub ButtonNextLevel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonNextLevel.Click
        ' The action depends on the caption text, so it must match one of these strings exactly;
        ' any other caption does nothing.
        Select Case ButtonNextLevel.Text
            Case "Next Level"
                GameReloadScreen(False, GameCurLevel + 1)
                FormGame.PreviousToolStripMenuItem.Enabled = True
                If GameCurLevel = GameLevelsetCountLevel Then FormGame.NextToolStripMenuItem.Enabled = False
                Close()
            Case "Exit"
                End
        End Select
    End Sub

    Private Sub ButtonLoadLevelset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonLoadLevelset.Click
        ' Only an OK result tries a load; cancelling leaves this dialog open.
        Select Case FormGame.OpenFileDialogMain.ShowDialog()
            Case DialogResult.OK
                ' Codes 1 and 2 keep the dialog open; any other result closes it.
                Select Case GameLoadLevelset(FormGame.OpenFileDialogMain.FileName)
                    Case 1
                        MsgBox("Remazed cannot open the levelset.", vbCritical, "Levelset Error")
                    Case 2
                        MsgBox("Remazed cannot read the levelset.", vbCritical, "Levelset Error")
                    Case Else
                        Close()
                End Select
        End Select
    End Sub
End Class
