''' <summary>
''' Lets the user set a starting direction for each creature listed as "row,col;…" entries.
''' Double-clicking an entry parses its row and column and stores a direction code in the scratch
''' grid EditTempMovable. OK copies that grid into EditCurMovable and marks the level set unsaved.
''' Cancel only hides the form, so EditCurMovable keeps its values.
''' </summary>
Public Class FormEditLevelCreatures

    Private Sub ListBoxCreatures_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBoxCreatures.MouseDoubleClick
        Dim LChar As String
        Dim LNumber As String
        Dim LNumber2 As String
        Dim LCount As Integer
        Dim LCount2 As Integer
        Dim LDirection As Integer
        Dim LRow As Integer
        Dim LCol As Integer
        Dim LBox As String
        If ListBoxCreatures.Items.Count = 0 OrElse ListBoxCreatures.SelectedItem Is Nothing Then
            Exit Sub
        End If

        LNumber = ""
        LNumber2 = ""
        LCount = 0
        LChar = ""
        LRow = 0
        LCol = 0
        LCount2 = 0
        LDirection = 0

        ' Collects characters up to the first comma; LCount stops on the comma, so the column scan
        ' starts just after it. For "3,7;…" this gives row 3 and column 7.
        For LCount = 1 To Len(ListBoxCreatures.SelectedItem)
            LChar = Mid(ListBoxCreatures.SelectedItem, LCount, 1)
            If LChar = "," Then Exit For
            LNumber = LNumber & LChar
        Next
        LRow = CInt(LNumber)

        For LCount2 = LCount + 1 To Len(ListBoxCreatures.SelectedItem)
            LChar = Mid(ListBoxCreatures.SelectedItem, LCount2, 1)
            If LChar = ";" Then Exit For
            LNumber2 = LNumber2 & LChar
        Next
        LCol = CInt(LNumber2)

Box:
        LBox = InputBox("Enter the starting direction for the creature (U, D, L, R).", "Creature Direction", "", -1, -1)
        ' A blank answer selects no branch, so LDirection stays 0 and 0 is written to the cell.
        If LBox = "" Then
        ElseIf LBox = "L" Then
            LDirection = 2
        ElseIf LBox = "R" Then
            LDirection = 1
        ElseIf LBox = "U" Then
            LDirection = 3
        ElseIf LBox = "D" Then
            LDirection = 4
        Else
            MsgBox("Enter a valid starting direction.", MsgBoxStyle.Critical, "Invalid Direction")
            ' Any other text, including lowercase letters, shows an error and asks again until a
            ' listed letter or a blank is entered.
            GoTo Box
        End If

        EditTempMovable(LRow, LCol) = LDirection
    End Sub

    Private Sub ListBoxCreatures_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxCreatures.SelectedIndexChanged

    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Dim CountX As Integer
        Dim CountY As Integer

        CountX = 0
        CountY = 0

        ' The grid is treated as square with side √EditLevelsetSize, so a size of 100 copies
        ' indices 0 to 9 on each axis.
        For CountX = 0 To Int(Math.Sqrt(EditLevelsetSize) - 1)
            For CountY = 0 To Int(Math.Sqrt(EditLevelsetSize) - 1)
                EditCurMovable(CountX, CountY) = EditTempMovable(CountX, CountY)
            Next
        Next

        EditLevelsetSaved = False

        Me.Hide()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Hide()
    End Sub
End Class
