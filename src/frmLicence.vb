''' <summary>
''' Shows the licence text from the program's resources when loaded, and closes on its button.
''' </summary>
Public Class frmLicence

    Private Sub frmLicence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtLicence.Text = My.Resources.Licence
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
