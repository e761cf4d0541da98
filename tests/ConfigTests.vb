Imports Casoar

Public Class ConfigTests
    Inherits Banc

    <Fact>
    Public Sub EnregistrerEcritLesSectionsBaseEtComQuiRevinnentALaReouverture()
        Ecran(Sub()
                  Dim c As New Config()
                  c.Show()
                  Assert.Equal("Microsoft.ACE.OLEDB.12.0", c.ComboBox80.Text)
                  Assert.Equal("C:\Casoar\Images", c.TextBox2.Text)
                  c.TextBox7.Text = "secret"
                  c.TextBox1.Text = "C:\Casoar\Cahiers"
                  c.NumericUpDown1.Value = 30
                  Appelle(c, "Button2_Click")
                  Dim relue As New Config()
                  relue.Show()
                  Assert.Equal("secret", relue.TextBox7.Text)
                  Assert.Equal("C:\Casoar\Cahiers", relue.TextBox1.Text)
                  Assert.Equal(30D, relue.NumericUpDown1.Value)
                  relue.Close()
              End Sub)
        Assert.Equal({"[BASE]", "FichierBase=C:\Casoar\Casoar.accdb", "Provider=Microsoft.ACE.OLEDB.12.0", "MotDePasse=secret", "Timer=30",
                      "[COM]", "Repertoire=C:\Casoar\Cahiers", "RepertoireImage=C:\Casoar\Images"}, File.ReadAllLines("C:/Casoar/Casoar.ini"))
        Dim journal As String = File.ReadAllText("C:/Casoar/log.txt")
        Assert.Contains("Config - Mot de passe modifié", journal)
        Assert.Contains("Config - Repertoire Repertoire C:\Casoar\Cahiers", journal)
        Assert.DoesNotContain("Fichier de base de données", journal)
        Assert.DoesNotContain("secret", journal)
    End Sub

    <Fact>
    Public Sub EnregistrerRefuseUnFichierOuUnProviderVide()
        Dim avant As String = File.ReadAllText("C:/Casoar/Casoar.ini")
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim c As New Config()
                      c.Show()
                      c.TextBox8.Text = ""
                      Appelle(c, "Button2_Click")
                      c.TextBox8.Text = "C:\Casoar\Casoar.accdb"
                      c.ComboBox80.Text = ""
                      Appelle(c, "Button2_Click")
                      Assert.Equal({"merci de choisir un fichier de base", "merci de choisir un provider de base de donnée"}, d.Messages)
                      c.Close()
                  End Using
              End Sub)
        Assert.Equal(avant, File.ReadAllText("C:/Casoar/Casoar.ini"))
    End Sub
End Class
