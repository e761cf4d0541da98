Imports Casoar
Imports Formes = Casoar.My.MyProject

Public Class SaisieObservableTests
    Inherits Banc

    ''' <summary>
    ''' Sets the skill path on the default Cahier form, with "\" between domain, subdomain, skill
    ''' and sub-skill. It then opens the default SaisieObservable with the first school and class
    ''' chosen, so the observables offered are those under that path.
    ''' </summary>
    Friend Shared Function Saisie() As SaisieObservable
        Formes.Forms.Cahier.Arbre = "Lecture\Sons\Identifier\Reconnaître"
        Dim s As SaisieObservable = Formes.Forms.SaisieObservable
        s.Show()
        s.ComboBox4.SelectedIndex = 0
        s.ComboBox1.SelectedIndex = 0
        Return s
    End Function

    <Fact>
    Public Sub LesElevesCochesSontEnregistresAuCarnetEtRevinnentAvecLObservable()
        Donnees.Classe()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim s = Saisie()
                      ' Groups A and B come first, and "Tous" comes last.
                      Assert.Equal({"A", "B", "Tous"}, s.ComboBox2.Items.Cast(Of String)())
                      s.ComboBox2.SelectedIndex = 0
                      ' Group A lists five pupils, and the rows written below give them IDs 1 to 5
                      ' in this order.
                      Assert.Equal({"Martin Léa", "Durand Hugo", "Petit Zoé", "Roux Léo", "Blanc Inès"}, s.CheckedListBox1.Items.Cast(Of String)())
                      Assert.Equal({"Le son a", "Le son i"}, s.ComboBox3.Items.Cast(Of String)())
                      s.ComboBox3.SelectedIndex = 1
                      ' Label9 shows the appearance text of the chosen observable, "lit i" for "Le
                      ' son i".
                      Assert.Equal("lit i", s.Label9.Text)
                      s.CheckedListBox1.SetItemChecked(0, True)
                      s.CheckedListBox1.SetItemChecked(3, True)
                      ' Saving writes one row per listed pupil for observable 2, dated today, with
                      ' Valide true only for the checked pupils 1 and 4.
                      Appelle(s, "Button2_Click")
                      Assert.Equal({"Enregistrement effectué"}, d.Messages)
                      Dim jour As Date = Date.Today
                      Assert.Equal({"1|True", "2|False", "3|False", "4|True", "5|False"},
                                   Lignes("SELECT ID_Eleve, Valide, DateSaisie FROM CarnetSuivi WHERE ID_Observable=2 ORDER BY ID_Eleve").Select(Function(l)
                                                                                                                                                   Assert.Equal(jour, l(2))
                                                                                                                                                   Return l(0) & "|" & l(1)
                                                                                                                                               End Function))
                      ' Switching observables reloads the checks from the notebook: none for "Le
                      ' son a", and pupils 1 and 4 again for "Le son i".
                      s.ComboBox3.SelectedIndex = 0
                      Assert.Empty(s.CheckedListBox1.CheckedItems)
                      s.ComboBox3.SelectedIndex = 1
                      Assert.Equal({"Martin Léa", "Roux Léo"}, s.CheckedListBox1.CheckedItems.Cast(Of String)())
                      s.CheckedListBox1.SetItemChecked(0, False)
                      ' A second save updates the five rows instead of adding new ones, so the
                      ' count stays 5 and pupil 1 turns to False.
                      Appelle(s, "Button2_Click")
                      Assert.Equal(5L, Valeur("SELECT COUNT(*) FROM CarnetSuivi"))
                      Assert.Equal(False, Valeur("SELECT Valide FROM CarnetSuivi WHERE ID_Eleve=1"))
                      s.Close()
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub EnregistrerSansClasseGroupeOuObservableEstRefuse()
        Donnees.Classe()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Formes.Forms.Cahier.Arbre = "Lecture\Sons\Identifier\Reconnaître"
                      Dim s As SaisieObservable = Formes.Forms.SaisieObservable
                      s.Show()
                      s.ComboBox4.SelectedIndex = 0
                      ' Each save is tried with one more choice made. The refusals follow the
                      ' order class, group, observable, and nothing is written.
                      Appelle(s, "Button2_Click")
                      s.ComboBox1.SelectedIndex = 0
                      Appelle(s, "Button2_Click")
                      s.ComboBox2.SelectedIndex = 1
                      Appelle(s, "Button2_Click")
                      Assert.Equal({"Choisissez une classe pour que puisse faire mon travail svp !", "Choisissez un groupe pour que puisse avancer svp !",
                                    "Sans observable, je ne peux rien faire !"}, d.Messages)
                      Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM CarnetSuivi"))
                      s.Close()
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub LaSelectionMemoriseeEstRappelee()
        Donnees.Classe()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim s = Saisie()
                      s.ComboBox2.SelectedIndex = 1
                      ' Button5 writes the school, class and group to mem.txt, separated by "|".
                      Appelle(s, "Button5_Click")
                      Assert.Equal({"Les Tilleuls|CP|B"}, File.ReadAllLines("C:/Casoar/mem.txt"))
                      ' Button3 clears the choices. Button6 then reads mem.txt back and refills
                      ' the pupil list for group B, which holds only Faure Jade.
                      Appelle(s, "Button3_Click")
                      Assert.Equal("", s.ComboBox4.Text)
                      Appelle(s, "Button6_Click")
                      Assert.Equal({"Les Tilleuls", "CP", "B"}, {s.ComboBox4.Text, s.ComboBox1.Text, s.ComboBox2.Text})
                      Assert.Equal({"Faure Jade"}, s.CheckedListBox1.Items.Cast(Of String)())
                      s.ComboBox1.SelectedIndex = -1
                      ' Memorising with no class is refused, and mem.txt keeps the earlier
                      ' selection, which the next recall restores.
                      Appelle(s, "Button5_Click")
                      Assert.Equal({"la sélection est en mémoire", "Il manque la classe"}, d.Messages)
                      Assert.Equal({"Les Tilleuls|CP|B"}, File.ReadAllLines("C:/Casoar/mem.txt"))
                      Appelle(s, "Button6_Click")
                      Assert.Equal({"Les Tilleuls", "CP", "B"}, {s.ComboBox4.Text, s.ComboBox1.Text, s.ComboBox2.Text})
                      s.Close()
                  End Using
              End Sub)
    End Sub
End Class
