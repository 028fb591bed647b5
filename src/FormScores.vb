' Shows the current user's saved scores for a chosen levelset. The scores are read from that
' levelset's registry subkey into two row-aligned lists.
Imports Microsoft.Win32

Public Class FormScores
    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub ListBoxLevelsets_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxLevelsets.SelectedIndexChanged
        ListBoxLevels.Items.Clear()
        ListBoxScores.Items.Clear()

        Dim regScores As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\minedex\Remazed\Scores\" & ListBoxLevelsets.Items.Item(ListBoxLevelsets.SelectedIndex), True)
        Dim strScores() As String = regScores.GetValueNames
        Dim intScores As Integer = 0
        ' Each value name and its stored value are added at the same index, so level and score
        ' stay paired row by row.
        For intScores = 0 To strScores.Length - 1
            ListBoxLevels.Items.Add(strScores(intScores))
            ListBoxScores.Items.Add(regScores.GetValue(strScores(intScores)))
        Next
        regScores.Close()
    End Sub
End Class
