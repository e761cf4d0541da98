Imports Casoar
Imports Formes = Casoar.My.MyProject

''' <summary>
''' Each test starts from Banc's fresh database plus Donnees.Classe's school, seven pupils and five
''' observables, so the IDs in the assertions start at 1.
''' </summary>
Public Class AtelierTests
    Inherits Banc

    Public Sub New()
        Donnees.Classe()
    End Sub

    ''' <summary>CreationAtelier on Lecture\Sons\Identifier\Reconnaître, school, CP and group A chosen.</summary>
    Private Shared Function Creation() As CreationAtelier
        ' The outcome reaches CreationAtelier through the default Atelier form, set before Show;
        ' with Donnees.Classe its ComboBox4 then offers that outcome's two observables.
        Formes.Forms.Atelier.Arbre = "Lecture\Sons\Identifier\Reconnaître"
        Dim c As CreationAtelier = Formes.Forms.CreationAtelier
        c.Show()
        ' Index 0 in each list is school 1, class CP and group A, as the rows checked at the end
        ' of CreerEcritLAtelierEtLeListeAvecTous show.
        c.ComboBox1.SelectedIndex = 0
        c.ComboBox2.SelectedIndex = 0
        c.ComboBox3.SelectedIndex = 0
        Return c
    End Function

    Private Shared Sub Cree(c As CreationAtelier, nom As String, observable As Integer)
        c.TextBox1.Text = nom
        c.ComboBox4.SelectedIndex = observable
        ' Appelle passes the form and EventArgs.Empty since the handler takes two parameters;
        ' ComboBox4 index 0 saves ID_Observable 1 and index 1 saves 2.
        Appelle(c, "Button1_Click")
    End Sub

    <Fact>
    Public Sub LArbreDesAteliersOuvreLaCreationSurUnAttendu()
        Donnees.ObservablesEnDesordre()
        Dim ouvert As String = Nothing
        Ecran(Sub()
                  Using d As New Dialogues()
                      ' Runs on the dialog's form while Atelier waits in ShowDialog, so the values
                      ' are read before Dialogues closes it.
                      d.AuDialogue = Sub(f) ouvert = f.Name & "|" & CType(f, CreationAtelier).Label8.Text & "|" & CType(f, CreationAtelier).ComboBox4.Items.Count
                      Dim a As Atelier = Formes.Forms.Atelier
                      a.Show()
                      Assert.Equal("Langage(Ecrit(Copier(Recopier)),Oral(Dire(Raconter),Phonologie(Syllaber))),Lecture(Mots(Lire(Déchiffrer)),Sons(Discriminer(Comparer),Identifier(Nommer,Reconnaître))),Nombres(Calcul(Ajouter(Additionner),Compter(Dénombrer)))", Arbre(a.TreeView1.Nodes))
                      Appelle(a, "Button2_Click")
                      Assert.True(a.TreeView1.Nodes(1).Nodes(0).Nodes(0).IsExpanded)
                      a.TreeView1.SelectedNode = a.TreeView1.Nodes(1).Nodes(1).Nodes(1)
                      ' Selecting the objective Lecture\Sons\Identifier opened nothing: a modal
                      ' form would have blocked this assignment until Dialogues closed it, and
                      ' ouvert would be set by now.
                      Assert.Null(ouvert)
                      ' Identifier's children are Nommer then Reconnaître, so index 1 is the
                      ' outcome holding two observables.
                      a.TreeView1.SelectedNode = a.TreeView1.Nodes(1).Nodes(1).Nodes(1).Nodes(1)
                      a.Close()
                  End Using
              End Sub)
        ' Read after Ecran joins the STA thread; 2 counts 'Le son a' and 'Le son i' and none of
        ' the later observables.
        Assert.Equal("CreationAtelier|Reconnaître|2", ouvert)
    End Sub

    <Fact>
    Public Sub CreerEcritLAtelierEtLeListeAvecTous()
        Ecran(Sub()
                  Dim c = Creation()
                  Assert.Equal({"Le son a", "Le son i"}, c.ComboBox4.Items.Cast(Of String)())
                  Cree(c, "Atelier sons", 0)
                  Cree(c, "Atelier lettres", 1)
                  Assert.Equal({"Atelier lettres", "Atelier sons", "Tous"}, c.ListBox1.Items.Cast(Of String)())
                  ' ListeIdAtelier follows ListBox1, which is sorted by name with 'Tous' last: id
                  ' 2, id 1, '0' for 'Tous', then an empty slot.
                  Assert.Equal({"2", "1", "0", Nothing}, c.ListeIdAtelier)
                  Assert.Equal(7, c.tTabEleve.Length)
                  ' Entries read 'id|Nom Prénom'; Martin Léa is pupil 1 as Donnees.Classe inserts
                  ' her first.
                  Assert.Equal("1|Martin Léa", c.tTabEleve.First(Function(e) e IsNot Nothing AndAlso e.StartsWith("1|")))
                  c.ComboBox3.SelectedIndex = 1
                  ' The second group leaves only 'Tous', both workshops having been saved for
                  ' group A.
                  Assert.Equal({"Tous"}, c.ListBox1.Items.Cast(Of String)())
                  c.Close()
              End Sub)
        Assert.Equal({"Atelier sons|1|1|CP|A", "Atelier lettres|2|1|CP|A"},
                     Lignes("SELECT Nom_A, ID_Observable, ID_Ecole, Classe, Groupe FROM Atelier ORDER BY ID_Atelier").Select(Function(l) String.Join("|", l)))
    End Sub

    <Fact>
    Public Sub UnChampManquantEmpecheLaCreationEtLOuverture()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Formes.Forms.Atelier.Arbre = "Lecture\Sons\Identifier\Reconnaître"
                      Dim c As CreationAtelier = Formes.Forms.CreationAtelier
                      c.Show()
                      ' Each later click fills one more field, so the messages give the order
                      ' Button1_Click checks in: name, observable, school, class, group.
                      Appelle(c, "Button1_Click")
                      c.TextBox1.Text = "Atelier sons"
                      Appelle(c, "Button1_Click")
                      c.ComboBox4.SelectedIndex = 0
                      Appelle(c, "Button1_Click")
                      c.ComboBox1.SelectedIndex = 0
                      Appelle(c, "Button1_Click")
                      c.ComboBox2.SelectedIndex = 0
                      Appelle(c, "Button1_Click")
                      Appelle(c, "Button2_Click")
                      Assert.Equal({"Saisissez un nom d'atelier", "Choisissez un observable", "Choisissez une école", "Choisissez une classe",
                                    "Choisissez un groupe", "Choisissez un atelier"}, d.Messages)
                      c.Close()
                  End Using
              End Sub)
        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM Atelier"))
    End Sub

    <Fact>
    Public Sub LesPassagesSEnregistrentPourUnAtelierPuisPourTous()
        Dim eleves As String = Nothing
        Dim bulle As String = Nothing
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim c = Creation()
                      Cree(c, "Atelier sons", 0)
                      Cree(c, "Atelier lettres", 1)
                      d.AuDialogue = Sub(f)
                                         Dim ca = CType(f, CahierAtelier)
                                         ' Label2 names the workshop; the list holds group A's six
                                         ' pupils by name, without Faure Jade of group B, so item
                                         ' 2 is Martin Léa.
                                         eleves = ca.Label2.Text & ":" & String.Join(",", ca.CheckedListBox1.Items.Cast(Of String)())
                                         ca.CheckedListBox1.SetItemChecked(2, True)
                                         ca.TextBox2.Text = "bien"
                                         Appelle(ca, "Button8_Click")
                                     End Sub
                      c.ListBox1.SelectedIndex = 1
                      Appelle(c, "Button2_Click")
                      ' Only the ticked pupil got a row, marked succeeded with the typed comment.
                      Assert.Equal("Atelier sons:Blanc Inès,Durand Hugo,Martin Léa,Morel Noé,Petit Zoé,Roux Léo", eleves)
                      Assert.Equal({"1|1|True|bien"}, Lignes("SELECT ID_Atelier, ID_Eleve, Reussi, Commentaire FROM CarnetAtelier").Select(Function(l) String.Join("|", l)))

                      d.AuDialogue = Sub(f)
                                         Dim ca = CType(f, CahierAtelier)
                                         ca.CheckedListBox1.SetItemChecked(2, True)
                                         ca.CheckedListBox1.SetItemChecked(1, True)
                                         ca.TextBox2.Text = "tous"
                                         Appelle(ca, "Button8_Click")
                                     End Sub
                      ' Index 2 is 'Tous'; items 1 and 2 are Durand Hugo and Martin Léa.
                      c.ListBox1.SelectedIndex = 2
                      Appelle(c, "Button2_Click")
                      c.Close()
                      Assert.Equal(2, d.Messages.Count)

                      Dim s As SaisieObservable = SaisieObservableTests.Saisie()
                      s.ComboBox2.SelectedIndex = 0
                      s.ComboBox3.SelectedIndex = 0
                      ' A failed pass written straight to SQLite, its date in the same ISO text
                      ' the OleDb layer writes.
                      Execute("INSERT INTO CarnetAtelier (ID_Atelier, DatePassage, ID_Eleve, Reussi, Commentaire) VALUES (1, '2026-01-05 00:00:00', 1, 0, NULL)")
                      bulle = CStr(Appelle(s, "ChargeAtelier", 1, "Martin Léa"))
                      s.Close()
                  End Using
              End Sub)
        ' 'Tous' added pupil 2 on workshop 1 and both pupils on workshop 2, but no second passed
        ' row for pupil 1 on workshop 1; false sorts before true.
        Assert.Equal({"1|1|False", "1|1|True", "1|2|True", "2|1|True", "2|2|True"},
                     Lignes("SELECT ID_Atelier, ID_Eleve, Reussi FROM CarnetAtelier ORDER BY ID_Atelier, ID_Eleve, Reussi").Select(Function(l) String.Join("|", l)))
        ' A Date joined to a string takes the current culture's format; pupil 1's two passes on
        ' workshop 1 appear, the failed one as 'Pas ok' with nothing after it.
        Assert.Equal(Date.Today & "  Atelier sons  OK  bien  " & vbCr & New Date(2026, 1, 5) & "  Atelier sons  Pas ok  " & vbCr, bulle)
    End Sub
End Class
