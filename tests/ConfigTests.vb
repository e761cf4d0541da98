Imports Casoar

Public Class ConfigTests
    Inherits Banc

    <Fact>
    Public Sub EnregistrerEcritLesSectionsBaseEtComQuiRevinnentALaReouverture()
        Ecran(Sub()
                  Dim c As New Config()
                  c.Show()
                  ' These come from the Casoar.ini that Banc copies in.
                  Assert.Equal("Microsoft.ACE.OLEDB.12.0", c.ComboBox80.Text)
                  Assert.Equal("C:\Casoar\Images", c.TextBox2.Text)
                  c.TextBox7.Text = "secret"
                  c.TextBox1.Text = "C:\Casoar\Cahiers"
                  c.NumericUpDown1.Value = 30
                  Appelle(c, "Button2_Click")
                  ' A new instance, not the first form, so the checks read values loaded again
                  ' rather than the first form's controls.
                  Dim relue As New Config()
                  relue.Show()
                  Assert.Equal("secret", relue.TextBox7.Text)
                  Assert.Equal("C:\Casoar\Cahiers", relue.TextBox1.Text)
                  ' NumericUpDown.Value is a Decimal, hence 30D.
                  Assert.Equal(30D, relue.NumericUpDown1.Value)
                  relue.TextBox2.Text = "C:\Casoar\Photos"
                  Appelle(relue, "Button2_Click")
              End Sub)
        ' Compared line for line, so the two section headers, key order and the Timer key taken
        ' from NumericUpDown1 all matter.
        Assert.Equal({"[BASE]", "FichierBase=C:\Casoar\Casoar.accdb", "Provider=Microsoft.ACE.OLEDB.12.0", "MotDePasse=secret", "Timer=30",
                      "[COM]", "Repertoire=C:\Casoar\Cahiers", "RepertoireImage=C:\Casoar\Photos"}, File.ReadAllLines("C:/Casoar/Casoar.ini"))
        Dim journal As String = File.ReadAllText("C:/Casoar/log.txt")
        ' Each change is logged once over both saves: the second save, whose form still held
        ' 'secret' and the Cahiers folder, did not log them again.
        For Each trace In {"Config - Mot de passe modifié", "Config - Repertoire Repertoire C:\Casoar\Cahiers", "Config - Repertoire Image C:\Casoar\Photos"}
            Assert.Single(File.ReadAllLines("C:/Casoar/log.txt").Where(Function(l) l.Contains(trace)))
        Next
        ' Values left as read, the image folder on the first save and the database file on both,
        ' produce no line, and the password's text is never written.
        Assert.DoesNotContain("Config - Repertoire Image C:\Casoar\Images", journal)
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
                      ' An empty database file is refused first.
                      Appelle(c, "Button2_Click")
                      c.TextBox8.Text = "C:\Casoar\Casoar.accdb"
                      c.ComboBox80.Text = ""
                      ' With the file restored, a blank provider gives the second message.
                      Appelle(c, "Button2_Click")
                      Assert.Equal({"merci de choisir un fichier de base", "merci de choisir un provider de base de donnée"}, d.Messages)
                      c.Close()
                  End Using
              End Sub)
        ' Neither refusal touched the INI.
        Assert.Equal(avant, File.ReadAllText("C:/Casoar/Casoar.ini"))
    End Sub
End Class
