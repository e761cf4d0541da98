Imports Casoar
Imports Formes = Casoar.My.MyProject

Public Class CahierTests
    Inherits Banc

    Private Shared Function Arbre(noeuds As TreeNodeCollection) As String
        Return String.Join(",", noeuds.Cast(Of TreeNode)().Select(Function(n) n.Text & If(n.Nodes.Count > 0, "(" & Arbre(n.Nodes) & ")", "")))
    End Function

    <Fact>
    Public Sub LArbreMontreChaqueNiveauUneFoisEtUnAttenduOuvreLaSaisie()
        Donnees.Classe()
        Dim ouvert As String = Nothing
        Ecran(Sub()
                  Using d As New Dialogues()
                      d.AuDialogue = Sub(f) ouvert = f.Name & "|" & Formes.Forms.Cahier.Arbre
                      Dim c As Cahier = Formes.Forms.Cahier
                      c.Show()
                      Assert.Equal("Lecture(Sons(Identifier(Reconnaître,Nommer)),Mots(Lire(Déchiffrer))),Nombres(Calcul(Ajouter(Additionner)))", Arbre(c.TreeView1.Nodes))
                      Appelle(c, "Button2_Click")
                      Assert.True(c.TreeView1.Nodes(0).Nodes(0).Nodes(0).IsExpanded)
                      Assert.Equal("Tout concentrer", c.Button2.Text)
                      Appelle(c, "Button2_Click")
                      Assert.False(c.TreeView1.Nodes(0).IsExpanded)
                      c.TreeView1.SelectedNode = c.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(1)
                      Assert.Equal("Lecture\Sons\Identifier\Nommer", c.Arbre)
                      c.Close()
                  End Using
              End Sub)
        Assert.Equal("SaisieObservable|Lecture\Sons\Identifier\Nommer", ouvert)
    End Sub
End Class
