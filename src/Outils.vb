''' <summary>
''' Tool menu where four buttons each open one dialog modally (Sauvegardes, Tracabilite, Stat or
''' Supression); at load, all four buttons are enabled together or disabled together, depending on
''' Licence.VerifLicence.
''' </summary>
Public Class Outils

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' ShowDialog blocks until that dialog closes, so this form can't be used in the meantime.
        Sauvegardes.ShowDialog()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Tracabilite.ShowDialog()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Stat.ShowDialog()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Supression.ShowDialog()
    End Sub

    Private Sub Outils_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Déactiver les options dans la verision d'évaluation
        If Licence.VerifLicence() Then
            Button1.Enabled = True
            Button2.Enabled = True
            Button3.Enabled = True
            Button4.Enabled = True
        Else
            Button1.Enabled = False
            Button2.Enabled = False
            Button3.Enabled = False
            Button4.Enabled = False
        End If
    End Sub
End Class
