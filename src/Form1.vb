''' <summary>
''' Main window. On load it shows the licence status from Licence.VerifLicence and purges old
''' rotated logs in C:/Casoar. Its buttons and menu items open other forms modally. The help item
''' logs the click, then opens the help PDF if it exists.
''' </summary>
Public Class Form1


    Dim fFicLog As String = "C:\Casoar\log.txt"
    Dim Journal As New Lg

    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OptionsToolStripMenuItem.Click, OpionsToolStripMenuItem.Click

        Config.ShowDialog()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Parametres.ShowDialog()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Cahier.ShowDialog()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Atelier.ShowDialog()

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'License de Casoar

        If Licence.VerifLicence = True Then
            Label1.Text = "Licence enregistrée"
        Else
            Label1.Text = "Licence d'essai"
        End If

        ' Deletes every file matching log*.txt (log.txt included) last written 5 or more days
        ' before today; any error is swallowed.
        Journal.EpureLog("C:/Casoar", 5)

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Outils.ShowDialog()
    End Sub

    Private Sub LicenceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LicenceToolStripMenuItem.Click
        Licence.ShowDialog()
        ' Checked again after the modal dialog closes, so a licence entered there updates the
        ' label at once.
        If Licence.VerifLicence = True Then
            Label1.Text = "Licence enregistrée"
        Else
            Label1.Text = "Licence d'essai"
        End If

    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' EcrireLog creates log.txt if missing and first copies it to a timestamped file when it
        ' was last written on an earlier day.
        Journal.EcrireLog(fFicLog, "Accueil - Bouton Aide activé")
        Try
            Dim Sfichier As String

            'Initialisation affichage fichier PDF "Aide"
            Sfichier = "C:\Casoar\casoar.pdf"

            If System.IO.File.Exists(Sfichier) = True Then
                System.Diagnostics.Process.Start(Sfichier)
            Else
                MessageBox.Show("Le fichier d'aide est absent", "Attention", MessageBoxButtons.OK)
                Journal.EcrireLog(fFicLog, "Accueil - Bouton Aide , pas de fichier d'aide trouvé")
            End If

        Catch ex As Exception
            ' A failure to launch the PDF is only logged, with no message shown.
            Journal.EcrireLog(fFicLog, "ERREUR - Liste de travail - Bouton Aide " & ex.Message)
        End Try
    End Sub
End Class
