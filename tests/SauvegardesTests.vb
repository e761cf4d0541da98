Imports Casoar

''' <summary>
''' Each test drives a Sauvegardes form inside Ecran and a Dialogues scope, calls its button
''' handlers by name through Appelle, then checks the messages gathered in d.Messages and the files
''' left on disk.
''' </summary>
Public Class SauvegardesTests
    Inherits Banc

    <Fact>
    Public Sub SauverCopieLeDossierEtRestaurerRemetUneSauvegardeValide()
        ' An empty folder named Casoar, with no database in it, is what makes the second restore
        ' attempt fail with the missing-database message.
        Directory.CreateDirectory("C:/Vide/Casoar")
        Dim choisi As String = Path.GetFullPath("C:/Sauvegarde")
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim s As New Sauvegardes()
                      s.Show()
                      s.TextBox1.Text = choisi
                      Appelle(s, "Button2_Click")
                      Assert.True(File.Exists("C:/Sauvegarde/Casoar/Casoar.accdb"))
                      Assert.True(File.Exists("C:/Sauvegarde/Casoar/Casoar.ini"))
                      Assert.True(Directory.Exists("C:/Sauvegarde/Casoar/Images"))
                      Execute("INSERT INTO Ecole (E_Nom) VALUES ('Après la sauvegarde')")

                      ' The attempts run in a fixed order that must match the expected messages:
                      ' the chosen folder is refused because its name is not Casoar, the empty
                      ' Casoar folder is refused for lacking a database, and only choisi &
                      ' "/Casoar" is restored.
                      For Each dossier In {choisi, "C:\Vide\Casoar", choisi & "/Casoar"}
                          s.TextBox1.Text = dossier
                          Appelle(s, "Button4_Click")
                      Next
                      Assert.Equal({"Copie terminée !", "Le repertoire ne se nomme pas Casoar, ce n'est probablement pas un dossier de sauvegarde original",
                                    "Le répertoire ne contient pas de base de donnée Casoar", "La sauvegarde est restaurée"}, d.Messages)
                      s.Close()
                  End Using
              End Sub)
        ' A count of zero shows the row inserted after the backup is gone, so the restore brought
        ' back the database copied before that insert.
        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM Ecole"))
        ' The restore first keeps the current installation in a folder named Casoar_ followed by
        ' today's date as ddMMyyyy.
        Assert.True(File.Exists("C:/Casoar_" & Date.Today.ToString("ddMMyyyy") & "/Casoar.accdb"))
        Assert.False(Directory.Exists("C:/Sauvegarde/Casoar"))
    End Sub

    <Fact>
    Public Sub EnregistrerProgrammeLaSauvegardeAutomatiquePuisLaRetire()
        ' Ouvreur.Installe lets Ouvreur.Ouvert report later which file the form asked to open.
        Ouvreur.Installe()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim s As New Sauvegardes()
                      s.Show()
                      ' Each Button3_Click adds one more required setting, so the first three
                      ' calls each stop with one message and the fourth saves; this order matches
                      ' the expected message list.
                      s.CheckBox1.Checked = True
                      Appelle(s, "Button3_Click")
                      s.TextBox1.Text = "C:\Sauvegarde"
                      Appelle(s, "Button3_Click")
                      s.ComboBox1.Text = "Une fois par jour"
                      Appelle(s, "Button3_Click")
                      s.ComboBox2.Text = "20:30"
                      Appelle(s, "Button3_Click")
                      Assert.Equal({"J'aimerai connaitre le répertoir de sauvegarde svp !", "J'ai besoin de connaitre la périodicité pour les sauvegardes automatiques",
                                    "Pourriez-vous m'indiquer à quelle heure je dois prévoir les sauvegardes automatiques ?",
                                    "Fichier bat créer", "Sauvegarde automatique enregistrée"}, d.Messages)
                      ' In the xcopy command, /D copies only files newer than those already in the
                      ' backup's Casoar folder.
                      Assert.Equal("xcopy ""C:\Casoar\*""  ""C:\Sauvegarde\Casoar"" /E/I/D/K/Y", File.ReadAllLines("C:/Casoar/Casoar.bat")(0))
                      Assert.Equal("SCHTASKS /Create /SC DAILY /ST 20:30 /TN Casaor /TR C:\Casoar\Casoar.bat /F", File.ReadAllLines("C:/Casoar/TPCasoar.bat")(0))
                      Assert.Equal("C:\Casoar\TPCasoar.bat", Ouvreur.Ouvert())
                      ' A second form shows the settings again, proving they were saved rather
                      ' than held only in the first form.
                      Dim relue As New Sauvegardes()
                      relue.Show()
                      Assert.Equal({"C:\Sauvegarde", "Une fois par jour", "20:30", "True"}, {relue.TextBox1.Text, relue.ComboBox1.Text, relue.ComboBox2.Text, relue.CheckBox1.Checked.ToString()})
                      relue.Close()

                      ' Unchecking and saving again deletes Casoar.bat, writes a script that
                      ' removes the scheduled task, and marks Sauve.ini with Active=FALSE.
                      s.CheckBox1.Checked = False
                      Appelle(s, "Button3_Click")
                      s.Close()
                  End Using
              End Sub)
        Assert.False(File.Exists("C:/Casoar/Casoar.bat"))
        Assert.Equal("SCHTASKS /Delete /TN Casaor /F", File.ReadAllLines("C:/Casoar/TP_SupCasoar.bat")(0))
        Assert.Contains("Active=FALSE", File.ReadAllLines("C:/Casoar/Sauve.ini"))
    End Sub
End Class
