Public Class FormAbout
    Private Sub ButtonLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLicense.Click
        Try
            ' Opens with the associated program; any failure only shows a message.
            Process.Start(My.Application.Info.DirectoryPath & "\LICENSE.TXT")

        Catch
            MsgBox("Remazed cannot load the license file.", MsgBoxStyle.Critical, "License File Error")
        End Try
    End Sub
    Private Sub ButtonWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWebsite.Click
        Try
            Process.Start("http://games.example/remazed")
        Catch
            MsgBox("Remazed cannot load the website.", MsgBoxStyle.Critical, "Website Error")
        End Try
    End Sub
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' The window has no control box, so this button dismisses it; Close on a form shown with
        ' ShowDialog keeps the instance for showing again.
        Me.Close()
    End Sub
End Class
