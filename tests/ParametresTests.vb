Imports System.Drawing
Imports Casoar

Public Class ParametresTests
    Inherits Banc

    ''' <summary>
    ''' Writes a blank 20 by 10 PNG under the given name in the current directory and returns its
    ''' full path, for use as the picture to import.
    ''' </summary>
    Private Shared Function Image(nom As String) As String
        Using b As New Bitmap(20, 10)
            b.Save(nom, Imaging.ImageFormat.Png)
        End Using
        Return Path.GetFullPath(nom)
    End Function

    <Fact>
    Public Sub UnObservableSAjouteAvecSonImageSeModifieEtSeSupprimeAvecSonCarnet()
        ' The same source picture is imported again for the second observable below.
        Dim source As String = Image("photo.png")
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim p As New Parametres()
                      p.Show()
                      ' Domain, subdomain, skill and sub-skill go in ComboBox6 to 9, the title in
                      ' TextBox1, the appearance in TextBox15 and the picture path in TextBox2.
                      p.ComboBox6.Text = "Lecture"
                      p.ComboBox7.Text = "Sons"
                      p.ComboBox8.Text = "Identifier"
                      p.ComboBox9.Text = "Reconnaître"
                      p.TextBox1.Text = "Le son a"
                      p.TextBox15.Text = "lit a"
                      p.TextBox2.Text = source
                      ' Saving copies the picture into C:\Casoar\Images, named after the new
                      ' observable's ID (here 1), and stores that path rather than the source
                      ' path.
                      Appelle(p, "Button1_Click")
                      Assert.Equal({"C:\Casoar\Images\1.png"}, Lignes("SELECT ImageObs FROM Observable WHERE Titre='Le son a' AND Domaine='Lecture'").Select(Function(l) l(0)))
                      Assert.True(File.Exists("C:/Casoar/Images/1.png"))
                      Assert.Equal({"Le son a"}, p.ListBox1.Items.Cast(Of String)())

                      ' Selecting the observable fills the form back in: Label28 shows its ID,
                      ' TextBox2 the stored copy, and the picture box loads it.
                      p.ListBox1.SelectedIndex = 0
                      Assert.Equal("1", p.Label28.Text)
                      Assert.Equal("C:\Casoar\Images\1.png", p.TextBox2.Text)
                      Assert.NotNull(p.PictureBox1.Image)
                      p.TextBox15.Text = "lit le son a"
                      ' Saving with an observable selected updates row 1 in place. The picture
                      ' keeps its name and no message is shown.
                      Appelle(p, "Button1_Click")
                      Assert.Equal("lit le son a", Valeur("SELECT Apparence FROM Observable WHERE ID_Observable=1"))
                      Assert.True(File.Exists("C:/Casoar/Images/1.png"))
                      Assert.Empty(d.Messages)

                      ' A notebook row on observable 1 lets the deletion below show that it takes
                      ' notebook rows along.
                      Execute("INSERT INTO CarnetSuivi (DateSaisie, Valide, ID_Observable, ID_Eleve) VALUES ('2026-01-01 00:00:00', 1, 1, 7)")
                      p.ListBox1.SelectedIndex = 0
                      ' Deleting the observable removes its notebook rows and its copied picture
                      ' as well.
                      Appelle(p, "Button2_Click")
                      Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM Observable"))
                      Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM CarnetSuivi"))
                      Assert.False(File.Exists("C:/Casoar/Images/1.png"))

                      ' With the subdomain cleared the save still goes through. The picture name
                      ' follows the ID the database assigns, which the assert reads back instead
                      ' of assuming a value.
                      p.ComboBox7.Text = ""
                      p.TextBox1.Text = "Le son o"
                      p.TextBox15.Text = "lit o"
                      p.TextBox2.Text = source
                      Appelle(p, "Button1_Click")
                      Assert.Equal("C:\Casoar\Images\" & Valeur("SELECT ID_Observable FROM Observable") & ".png", Valeur("SELECT ImageObs FROM Observable"))
                      p.Close()
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub UneEcoleSAjouteSeModifieEtSeSupprimeTantQuAucunEleveNeLaDesigne()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim p As New Parametres()
                      p.Show()
                      ' This tab holds the school fields: name in ComboBox3, address in TextBox5,
                      ' postcode in TextBox8 and town in TextBox9.
                      p.TabControl1.SelectedTab = p.TabPage2
                      p.ComboBox3.Text = "Les Tilleuls"
                      p.TextBox5.Text = "1 rue des Écoles"
                      p.TextBox8.Text = "75001"
                      p.TextBox9.Text = "Paris"
                      ' The first save adds the school. The second, made with the school selected,
                      ' updates it, and both show "Ecole AJoutée".
                      Appelle(p, "Button13_Click")
                      Assert.Equal({"Les Tilleuls"}, p.ComboBox3.Items.Cast(Of String)())
                      p.ComboBox3.SelectedIndex = 0
                      Assert.Equal("1 rue des Écoles", p.TextBox5.Text)
                      Assert.Equal("Paris", p.TextBox9.Text)
                      ' The delete button is shown only while no pupil points to the school.
                      Assert.True(p.Button12.Visible)
                      p.TextBox9.Text = "Lyon"
                      Appelle(p, "Button13_Click")
                      Assert.Equal("Lyon", Valeur("SELECT E_Ville FROM Ecole"))

                      Execute("INSERT INTO Eleve (Ecole, Classe, Groupe, Nom, Prenom, Sexe, NomPrenom) VALUES (1, 'CP', 'A', 'Martin', 'Léa', 'F', 'Martin Léa')")
                      ' Once a pupil of school 1 is inserted directly, reselecting the school
                      ' hides the delete button.
                      p.ComboBox3.SelectedIndex = 0
                      Assert.False(p.Button12.Visible)
                      Execute("DELETE FROM Eleve")
                      ' Setting index 0 again would raise no selection change, so the index goes
                      ' through -1 first to refresh the button.
                      p.ComboBox3.SelectedIndex = -1
                      p.ComboBox3.SelectedIndex = 0
                      Assert.True(p.Button12.Visible)
                      ' After the confirmation message, the school row is gone.
                      Appelle(p, "Button12_Click")
                      Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM Ecole"))
                      Assert.Equal({"Ecole AJoutée", "Ecole AJoutée", "Attention, êtes-vous certain de vouloir supprimer cette école ?"}, d.Messages)
                      p.Close()
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub UnEleveSAjouteSAfficheSeModifieEtSeSupprimeAvecSonCarnet()
        Execute("INSERT INTO Ecole (E_Nom) VALUES ('Les Tilleuls')")
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim p As New Parametres()
                      p.Show()
                      ' This tab holds the pupil fields: school in ComboBox4, class in ComboBox2,
                      ' group in ComboBox1, last name in TextBox4, first name in TextBox3, plus
                      ' the birth date and the sex buttons.
                      p.TabControl1.SelectedTab = p.TabPage3
                      p.ComboBox4.SelectedIndex = 0
                      p.ComboBox2.Text = "CP"
                      p.ComboBox1.Text = "A"
                      p.TextBox4.Text = "Martin"
                      p.TextBox3.Text = "Léa"
                      p.DateTimePicker1.Value = New Date(2019, 3, 14)
                      p.RadioButton1.Checked = True
                      ' NomPrenom is stored as last name, a space, then first name. RadioButton1
                      ' gives sex "F", and the school is stored as its ID, 1.
                      Appelle(p, "Button6_Click")
                      Dim ligne = Lignes("SELECT Ecole, Classe, Groupe, NomPrenom, DDN, Sexe FROM Eleve").Single()
                      Assert.Equal(New Object() {1L, "CP", "A", "Martin Léa", New Date(2019, 3, 14), "F"}, ligne)
                      Assert.Equal({"Martin Léa"}, p.ListBox2.Items.Cast(Of String)())

                      ' Selecting the pupil reloads its ID into Label29, along with the birth date
                      ' and the sex button.
                      p.ListBox2.SelectedIndex = 0
                      Assert.Equal("1", p.Label29.Text)
                      Assert.Equal(New Date(2019, 3, 14), p.DateTimePicker1.Value)
                      Assert.True(p.RadioButton1.Checked)
                      p.TextBox3.Text = "Lucas"
                      p.RadioButton2.Checked = True
                      ' With the pupil selected, Button6 updates row 1: NomPrenom is rebuilt as
                      ' "Martin Lucas", and RadioButton2 gives "M".
                      Appelle(p, "Button6_Click")
                      Assert.Equal(New Object() {"Martin Lucas", "M"}, Lignes("SELECT NomPrenom, Sexe FROM Eleve WHERE ID_Eleve=1").Single())

                      Execute("INSERT INTO CarnetSuivi (DateSaisie, Valide, ID_Observable, ID_Eleve) VALUES ('2026-01-01 00:00:00', 1, 3, 1)")
                      p.ListBox2.SelectedIndex = 0
                      ' Button5 deletes the selected pupil together with its notebook rows and
                      ' empties the list. Only two messages appear in the whole test.
                      Appelle(p, "Button5_Click")
                      Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM Eleve"))
                      Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM CarnetSuivi"))
                      Assert.Empty(p.ListBox2.Items)
                      Assert.Equal(2, d.Messages.Count)
                      p.Close()
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub UnDocumentSAjouteAvecSonImageSAfficheEtSeSupprime()
        Dim source As String = Image("couverture.png")
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim p As New Parametres()
                      p.Show()
                      ' ComboBox5 holds the document name, TextBox10 and TextBox11 the title and
                      ' first subtitle, and TextBox14 the cover picture.
                      p.ComboBox5.Text = "Cahier CP"
                      p.TextBox10.Text = "Mon cahier"
                      p.TextBox11.Text = "de réussites"
                      p.TextBox14.Text = source
                      ' The cover is copied to Images under the document name, as "Cahier CP.png".
                      Appelle(p, "Button18_Click")
                      Assert.Equal(New Object() {"Mon cahier", "de réussites", "C:\Casoar\Images\Cahier CP.png"}, Lignes("SELECT Titre, SousTitre1, D_Image FROM Document WHERE D_Nom='Cahier CP'").Single())
                      Assert.True(File.Exists("C:/Casoar/Images/Cahier CP.png"))

                      p.ComboBox5.SelectedIndex = 0
                      Assert.Equal("Mon cahier", p.TextBox10.Text)
                      Assert.NotNull(p.PictureBox3.Image)
                      ' Deleting the document removes both the row and its picture, each with its
                      ' own message.
                      Appelle(p, "Button17_Click")
                      Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM Document"))
                      Assert.False(File.Exists("C:/Casoar/Images/Cahier CP.png"))
                      Assert.Equal({"Document enregistré", "Document supprimé correctement", "Image du document supprimée correctement"}, d.Messages)
                      p.Close()
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub UnChampManquantEstSignaleEtRienNEstEcrit()
        Execute("INSERT INTO Ecole (E_Nom) VALUES ('Les Tilleuls')")
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim p As New Parametres()
                      p.Show()
                      p.ComboBox4.SelectedIndex = 0
                      p.ComboBox2.Text = "CP"
                      p.ComboBox1.Text = "A"
                      p.TextBox4.Text = "Martin"
                      p.TextBox3.Text = "Léa"
                      ' Each of the four saves lacks one field: the sex button for the pupil, the
                      ' title for the observable, the name for the school, the name for the
                      ' document. Each shows its message and writes nothing, so only the school
                      ' from setup remains.
                      Appelle(p, "Button6_Click")
                      p.ComboBox6.Text = "Lecture"
                      Appelle(p, "Button1_Click")
                      Appelle(p, "Button13_Click")
                      Appelle(p, "Button18_Click")
                      Assert.Equal({"Choisissez le sexe de l'élève", "Il me faut quant même le nom de l'observable pour continuer !",
                                    "Il faut tout de même choisir une école", "Il faut tout de même choisir un document"}, d.Messages)
                      Assert.Equal(0L, Valeur("SELECT (SELECT COUNT(*) FROM Eleve) + (SELECT COUNT(*) FROM Observable) + (SELECT COUNT(*) FROM Document)"))
                      Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM Ecole"))
                      p.Close()
                  End Using
              End Sub)
    End Sub
End Class
