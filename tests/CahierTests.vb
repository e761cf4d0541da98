Imports Casoar
Imports Formes = Casoar.My.MyProject

Public Class CahierTests
    Inherits Banc

    <Fact>
    Public Sub LArbreMontreChaqueNiveauUneFoisEtUnAttenduOuvreLaSaisie()
        Donnees.Classe()
        Donnees.ObservablesEnDesordre()
        Dim ouvert As String = Nothing
        Ecran(Sub()
                  Using d As New Dialogues()
                      d.AuDialogue = Sub(f) ouvert = f.Name & "|" & Formes.Forms.Cahier.Arbre
                      Dim c As Cahier = Formes.Forms.Cahier
                      c.Show()
                      ' Each level appears once and sorted at every depth, though
                      ' ObservablesEnDesordre inserts mixed rows and Reconnaître holds two
                      ' observables.
                      Assert.Equal("Langage(Ecrit(Copier(Recopier)),Oral(Dire(Raconter),Phonologie(Syllaber))),Lecture(Mots(Lire(Déchiffrer)),Sons(Discriminer(Comparer),Identifier(Nommer,Reconnaître))),Nombres(Calcul(Ajouter(Additionner),Compter(Dénombrer)))", Arbre(c.TreeView1.Nodes))
                      ' Button2 toggles: the first click expands every level and relabels itself
                      ' 'Tout concentrer', the second collapses back to the domains.
                      Appelle(c, "Button2_Click")
                      Assert.True(c.TreeView1.Nodes(0).Nodes(0).Nodes(0).IsExpanded)
                      Assert.Equal("Tout concentrer", c.Button2.Text)
                      Appelle(c, "Button2_Click")
                      Assert.False(c.TreeView1.Nodes(0).IsExpanded)
                      ' Lecture, Sons, Identifier, Nommer; selecting an outcome sets Arbre to its
                      ' backslash path before SaisieObservable opens, as the dialog handler
                      ' records.
                      c.TreeView1.SelectedNode = c.TreeView1.Nodes(1).Nodes(1).Nodes(1).Nodes(0)
                      Assert.Equal("Lecture\Sons\Identifier\Nommer", c.Arbre)
                      c.Close()
                  End Using
              End Sub)
        Assert.Equal("SaisieObservable|Lecture\Sons\Identifier\Nommer", ouvert)
    End Sub
End Class
