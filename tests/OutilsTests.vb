Imports Casoar

''' <summary>The four tools, opened directly: Outils keeps their buttons disabled in trial.</summary>
Public Class OutilsTests
    Inherits Banc

    ''' <summary>
    ''' Every test here starts from the seeded class. Tests that need more rows insert them on top.
    ''' </summary>
    Public Sub New()
        Donnees.Classe()
    End Sub

    ''' <summary>
    ''' Joins each row's fields with "|" and the rows with ",". For example, two one-field rows 1
    ''' and 8 give "1,8", and one row with fields a and b gives "a|b".
    ''' </summary>
    Private Shared Function Colonne(sql As String) As String
        Return String.Join(",", Lignes(sql).Select(Function(l) String.Join("|", l)))
    End Function

    <Fact>
    Public Sub EnEssaiLesOutilsRestentDesactives()
        Ecran(Sub()
                  Dim o As New Outils()
                  o.Show()
                  ' Opened directly under a trial licence, none of the four tool buttons may be
                  ' enabled.
                  Assert.False(o.Button1.Enabled Or o.Button2.Enabled Or o.Button3.Enabled Or o.Button4.Enabled)
                  o.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub SupprimerEnleveGroupeEleveClasseEtEcoleAvecLeursCarnetsEtAteliers()
        ' A second school gets pupil 8 in CE1 group C, and three workshops are added: 1 for CP A,
        ' 2 for CP B and 3 for the second school. Notebook rows are added for pupils 1, 2, 7 and
        ' 8, and pupils 1, 7 and 8 get one pass each, on workshops 1, 2 and 3.
        Execute("INSERT INTO Ecole (E_Nom) VALUES ('Les Lilas');
            INSERT INTO Eleve (Ecole, Classe, Groupe, Nom, Prenom, Sexe, NomPrenom) VALUES (2, 'CE1', 'C', 'Simon', 'Paul', 'M', 'Simon Paul');
            INSERT INTO Atelier (Nom_A, ID_Observable, ID_Ecole, Classe, Groupe) VALUES ('Sons A', 1, 1, 'CP', 'A'), ('Sons B', 1, 1, 'CP', 'B'), ('Lilas', 1, 2, 'CE1', 'C');
            INSERT INTO CarnetSuivi (DateSaisie, Valide, ID_Observable, ID_Eleve) VALUES ('2026-01-05 00:00:00', 1, 1, 1), ('2026-01-05 00:00:00', 1, 1, 2), ('2026-01-05 00:00:00', 1, 1, 7), ('2026-01-05 00:00:00', 1, 1, 8);
            INSERT INTO CarnetAtelier (ID_Atelier, DatePassage, ID_Eleve, Reussi, Commentaire) VALUES (1, '2026-01-05 00:00:00', 1, 1, ''), (2, '2026-01-05 00:00:00', 7, 1, ''), (3, '2026-01-05 00:00:00', 8, 1, '');")
        Ecran(Sub()
                  ' Every confirmation is answered Yes, so each deletion goes through.
                  Using d As New Dialogues() With {.Reponse = DialogResult.Yes}
                      Dim s As New Supression()
                      s.Show()
                      ' The class list spans both schools, CP first and then CE1.
                      Assert.Equal({"CP", "CE1"}, s.ComboBox1.Items.Cast(Of String)())
                      s.ComboBox3.Text = "B"
                      ' Deleting group B removes only pupil 7, along with its notebook row, its
                      ' pass and workshop 2 ("Sons B"). Groups A and C keep all their rows.
                      Appelle(s, "Button3_Click")
                      ' Colonne separates rows with ","; turning those into "|" just reads the
                      ' remaining IDs 1 to 6 and 8 as one string.
                      Assert.Equal("1|2|3|4|5|6|8", Colonne("SELECT ID_Eleve FROM Eleve").Replace(",", "|"))
                      Assert.Equal("1,2,8", Colonne("SELECT ID_Eleve FROM CarnetSuivi"))
                      Assert.Equal("1,8", Colonne("SELECT ID_Eleve FROM CarnetAtelier"))
                      Assert.Equal("Sons A,Lilas", Colonne("SELECT Nom_A FROM Atelier"))
                      ' The group list is rebuilt without B.
                      Assert.Equal({"A", "C"}, s.ComboBox3.Items.Cast(Of String)())

                      s.ComboBox2.Text = "Martin Léa"
                      ' Deleting a pupil by name takes its notebook and workshop rows with it.
                      ' After Martin Léa (pupil 1), only pupils 2 and 8 remain in CarnetSuivi and
                      ' only 8 in CarnetAtelier.
                      Appelle(s, "Button2_Click")
                      Assert.Equal("2,8", Colonne("SELECT ID_Eleve FROM CarnetSuivi"))
                      Assert.Equal("8", Colonne("SELECT ID_Eleve FROM CarnetAtelier"))
                      Assert.DoesNotContain("Martin Léa", s.ComboBox2.Items.Cast(Of String)())

                      s.ComboBox1.Text = "CP"
                      ' Deleting class CP removes every CP pupil and the CP workshop "Sons A",
                      ' leaving only pupil 8 and the CE1 workshop "Lilas".
                      Appelle(s, "Button1_Click")
                      Assert.Equal("8", Colonne("SELECT ID_Eleve FROM Eleve"))
                      Assert.Equal("8", Colonne("SELECT ID_Eleve FROM CarnetSuivi"))
                      Assert.Equal("Lilas", Colonne("SELECT Nom_A FROM Atelier"))
                      Assert.Equal({"CE1"}, s.ComboBox1.Items.Cast(Of String)())

                      s.ComboBox4.Text = "Les Lilas"
                      ' Deleting the second school clears its last pupil, notebook rows, passes
                      ' and workshop, so the four tables sum to zero while the first school stays.
                      Appelle(s, "Button4_Click")
                      Assert.Equal("Les Tilleuls", Colonne("SELECT E_Nom FROM Ecole"))
                      Assert.Equal(0L, Valeur("SELECT (SELECT COUNT(*) FROM Eleve) + (SELECT COUNT(*) FROM CarnetSuivi) + (SELECT COUNT(*) FROM CarnetAtelier) + (SELECT COUNT(*) FROM Atelier)"))
                      Assert.Equal({"Les Tilleuls"}, s.ComboBox4.Items.Cast(Of String)())
                      ' Eight messages in all across the four confirmed deletions.
                      Assert.Equal(8, d.Messages.Count)
                      ' In a LIKE pattern "_" matches any single character, so "CM1_2" could also
                      ' match "CM1-2". Deleting CM1_2 must leave Blanc Eva, who is in CM1-2,
                      ' untouched.
                      Execute("INSERT INTO Eleve (Ecole, Classe, Groupe, Nom, Prenom, Sexe, NomPrenom) VALUES (1, 'CM1_2', 'A', 'Petit', 'Luc', 'M', 'Petit Luc'), (1, 'CM1-2', 'A', 'Blanc', 'Eva', 'F', 'Blanc Eva');")
                      s.ComboBox1.Text = "CM1_2"
                      Appelle(s, "Button1_Click")
                      Assert.Equal("Blanc Eva", Colonne("SELECT NomPrenom FROM Eleve"))
                      s.Close()
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub LesStatistiquesComptentEtClassent()
        ' Pupil 8 joins CE1 with sex 'X'. The name "Atelier sons" is used by two workshop rows
        ' (observables 1 and 2) and "Jeu" by one. The notebook gives observable 1 to pupils 1 and
        ' 2, and observables 2 and 5 to pupil 1. Pupil 1 passes all three workshops.
        Execute("INSERT INTO Eleve (Ecole, Classe, Groupe, Nom, Prenom, Sexe, NomPrenom) VALUES (1, 'CE1', 'C', 'Simon', 'Cam', 'X', 'Simon Cam');
            INSERT INTO Atelier (Nom_A, ID_Observable, ID_Ecole, Classe, Groupe) VALUES ('Atelier sons', 1, 1, 'CP', 'A'), ('Atelier sons', 2, 1, 'CP', 'A'), ('Jeu', 5, 1, 'CP', 'A');
            INSERT INTO CarnetSuivi (DateSaisie, Valide, ID_Observable, ID_Eleve) VALUES ('2026-01-05 00:00:00', 1, 1, 1), ('2026-01-05 00:00:00', 1, 1, 2), ('2026-01-05 00:00:00', 1, 2, 1), ('2026-01-05 00:00:00', 1, 5, 1);
            INSERT INTO CarnetAtelier (ID_Atelier, DatePassage, ID_Eleve, Reussi, Commentaire) VALUES (1, '2026-01-05 00:00:00', 1, 1, ''), (2, '2026-01-05 00:00:00', 1, 1, ''), (3, '2026-01-05 00:00:00', 1, 1, '');")
        Ecran(Sub()
                  Dim s As New Stat()
                  s.Show()
                  Assert.Equal({"1", "8", "2", "3", "4", "5", "4", "2"},
                               {s.Label2.Text, s.Label4.Text, s.Label6.Text, s.Label7.Text, s.Label9.Text, s.Label11.Text, s.Label16.Text, s.Label14.Text})
                  ' The ranked lists read "count = name" with the highest count first. In ListBox2
                  ' the two "Atelier sons" rows add up to 2, while "Jeu" gets 1.
                  Assert.Equal({"2 = Lecture - Sons - Identifier - Reconnaître", "1 = Nombres - Calcul - Ajouter - Additionner"}, s.ListBox1.Items.Cast(Of String)())
                  Assert.Equal({"2 = Atelier sons", "1 = Jeu"}, s.ListBox2.Items.Cast(Of String)())
                  Assert.Equal({"2 = Lecture - Sons - Identifier - Reconnaître", "1 = Nombres - Calcul - Ajouter - Additionner"}, s.ListBox3.Items.Cast(Of String)())
                  s.Close()
                  ' No notebook entry nor workshop pass yet, and a key without "=" in the ini file.
                  Execute("DELETE FROM CarnetSuivi; DELETE FROM CarnetAtelier;")
                  ' A line "MotDePasse" without "=" is inserted right after the [BASE] header, and
                  ' the window must still open with this ini file.
                  File.WriteAllText("C:/Casoar/Casoar.ini", File.ReadAllText("C:/Casoar/Casoar.ini").Replace("[BASE]", "[BASE]" & vbLf & "MotDePasse"))
                  s = New Stat()
                  s.Show()
                  ' With no notebook or workshop row left, Label2 and Label14 still show 1 and 2,
                  ' and ListBox3 still has its two lines. Only ListBox1 and ListBox2 become empty.
                  Assert.Equal({"1", "2"}, {s.Label2.Text, s.Label14.Text})
                  Assert.Empty(s.ListBox1.Items)
                  Assert.Empty(s.ListBox2.Items)
                  Assert.Equal(2, s.ListBox3.Items.Count)
                  s.Close()
              End Sub)
    End Sub

    ''' <summary>Adds the condition "champ comparateur valeur" with Tracabilite's own button.</summary>
    Private Shared Sub Condition(t As Tracabilite, nom As String, comparateur As String, valeur As Object)
        ' The field and comparator are typed into their combos. A Date goes to the date picker and
        ' any other value goes as text to ComboBox5, before the add button records the condition.
        t.ComboBox3.Text = nom
        t.ComboBox4.Text = comparateur
        If TypeOf valeur Is Date Then t.DateTimePicker1.Value = CDate(valeur) Else t.ComboBox5.Text = CStr(valeur)
        Appelle(t, "Button3_Click")
    End Sub

    <Fact>
    Public Sub ExtraireEcritLesLignesQuiRepondentAuxConditions()
        Ouvreur.Installe()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim t As New Tracabilite()
                      t.Show()
                      ' Columns NomPrenom and Sexe are added one at a time with Button1, which
                      ' fixes their order in the SELECT and in the CSV header.
                      t.ComboBox1.Text = "Eleve"
                      For Each nom In {"NomPrenom", "Sexe"}
                          t.ComboBox2.Text = nom
                          Appelle(t, "Button1_Click")
                      Next
                      ' As the expected query shows, Button11 opens a parenthesis, Button12 closes
                      ' it, Button13 joins conditions with AND and Button14 with OR.
                      Appelle(t, "Button11_Click")
                      ' "égale à" on a text field gives LIKE 'B' with no wildcard, while
                      ' "contient" below wraps the value in % signs.
                      Condition(t, "Groupe", "égale à", "B")
                      Appelle(t, "Button12_Click")
                      Appelle(t, "Button14_Click")
                      Appelle(t, "Button11_Click")
                      ' A date is written between # signs in month/day/year order, so 1 May 2019
                      ' becomes #5/1/2019#.
                      Condition(t, "DDN", "supérieur à", New Date(2019, 5, 1))
                      Appelle(t, "Button13_Click")
                      Condition(t, "NomPrenom", "contient", "o")
                      Appelle(t, "Button13_Click")
                      Condition(t, "ID_Eleve", "inférieur à", "6")
                      Appelle(t, "Button12_Click")
                      ' ComboBox6 picks the ORDER BY column. Button5 then puts the SQL in
                      ' TextBox1, writes sql.csv and opens it.
                      t.ComboBox6.Text = "NomPrenom"
                      Appelle(t, "Button5_Click")
                      Assert.Equal("SELECT NomPrenom,Sexe FROM Eleve WHERE ((Groupe LIKE 'B') OR (DDN>#5/1/2019# AND NomPrenom LIKE '%o%' AND ID_Eleve<6)) ORDER BY NomPrenom;", t.TextBox1.Text)
                      Assert.Empty(d.Messages)
                      t.Close()
                  End Using
              End Sub)
        ' The header line comes first, and every field is followed by ";". The rows are the pupils
        ' in group B, plus those born after 1 May 2019 with an "o" in the name and an ID below 6,
        ' sorted by name.
        Assert.Equal({"NomPrenom;Sexe;", "Durand Hugo;M;", "Faure Jade;F;", "Roux Léo;M;"}, File.ReadAllLines("C:/Casoar/sql.csv"))
        Assert.Equal("C:\Casoar\sql.csv", Ouvreur.Ouvert())
    End Sub

    <Fact>
    Public Sub ExtraireTrouveUneDateEgale()
        Ouvreur.Installe()
        Ecran(Sub()
                  ' The French culture writes dates day first. The single expected row checks that
                  ' equality on a date still finds the pupil born on 2 May 2019 under this
                  ' culture.
                  Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("fr-FR")
                  Dim t As New Tracabilite()
                  t.Show()
                  t.ComboBox1.Text = "Eleve"
                  t.ComboBox2.Text = "NomPrenom"
                  Appelle(t, "Button1_Click")
                  Condition(t, "DDN", "égale à", New Date(2019, 5, 2))
                  Appelle(t, "Button5_Click")
                  t.Close()
              End Sub)
        Assert.Equal({"NomPrenom;", "Durand Hugo;"}, File.ReadAllLines("C:/Casoar/sql.csv"))
    End Sub

    <Fact>
    Public Sub ExtraireRefuseUneValeurVideEtUnComparateurQueLeTypeNePrendPas()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim t As New Tracabilite()
                      t.Show()
                      t.ComboBox1.Text = "Eleve"
                      ' Five conditions are refused in a row: an empty text, "supérieur à" on a
                      ' text field, "contient" on an integer, an empty integer, and "contient" on
                      ' a date. Each gives its own message.
                      Condition(t, "NomPrenom", "contient", "")
                      Condition(t, "NomPrenom", "supérieur à", "M")
                      Condition(t, "ID_Eleve", "contient", "1")
                      Condition(t, "ID_Eleve", "supérieur à", "")
                      Condition(t, "DDN", "contient", New Date(2019, 6, 15))
                      Assert.Equal({"La valeur à rechercher est vide !",
                                    "Le champ est de type chaine, le comparateur 'supérieur à' ne peux pas être utilisé",
                                    "Le champ est de type Entier, le comparateur 'Contient' ne peux pas être utilisé",
                                    "La valeur à rechercher est vide !",
                                    "Le champ est de type Date, le comparateur 'Contient' ne peux pas être utilisé"}, d.Messages)
                      ' ListBox2 stays empty, so none of the five conditions was kept.
                      Assert.Empty(t.ListBox2.Items)
                      t.Close()
                  End Using
              End Sub)
    End Sub
End Class
