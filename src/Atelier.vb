' Shows a form whose tree view lists every row of the Observable table as a four-level hierarchy:
' domain, sub-domain, objective and expected item. On load, init clears the tree and reads the
' database file, provider and password from the ini file. ChargeArbreBase then opens an OleDb
' connection through BD, reads the rows and adds any missing node at each level. Selecting a
' fourth-level node stores its full path in Arbre and opens CreationAtelier as a modal dialog. One
' button toggles expanding and collapsing the whole tree, and the other closes the form.
Imports System.Data.OleDb
Public Class Atelier
    Inherits System.Windows.Forms.Form

    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim LG As New Lg
    ''' <summary>
    ''' The ini and log paths are fixed: the ini file supplies the database settings, and each step
    ''' and error is appended to the log file.
    ''' </summary>
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"
    Dim fFicUtil As String = "C:\Casoar\user.txt"
    Dim fFicLog As String = "C:\Casoar\log.txt"
    Dim FicBD As String = Nothing
    Dim ProviderBD As String = Nothing
    Dim PassWordBD As String = Nothing
    Dim TimerBD As String = Nothing
    Dim RepBD As String = Nothing
    Dim source As String = Nothing                  'nom BD
    Dim provider As String = Nothing                'SGBD utilisé
    Dim MotDePasse As String = Nothing             'MDP BD
    Dim RepImage As String = Nothing                'Répertoire des images
    Public Arbre As String = Nothing
    ''' <summary>
    ''' Tracks the toggle button's state: 0 means the tree is collapsed and the label offers to
    ''' expand it, and 1 means the reverse.
    ''' </summary>
    Dim iEtat As Integer = 0

    ''' <summary>
    ''' Must run before ChargeArbreBase, because the connection is built from the source, provider
    ''' and MotDePasse fields read here. It also puts the tree and the toggle button back in their
    ''' collapsed state.
    ''' </summary>
    Private Sub init()
        LG.EcrireLog(fFicLog, "init-Cahier")
        TreeView1.Nodes.Clear()
        Button2.Text = "Tout développer"
        TreeView1.CollapseAll()
        iEtat = 0

        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
        RepImage = INI.ChargeOption(fFicIni, "[COM]", "RepertoireImage")
    End Sub

    Private Sub Atelier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        init()
        ChargeArbreBase()
    End Sub

    ''' <summary>
    ''' Nodes are keyed by their own text, so each level is looked up through ContainsKey and
    ''' IndexOfKey on the parent's collection rather than by position, except where a node has just
    ''' been added.
    ''' </summary>
    Private Sub ChargeArbreBase()		'charge les domaines, sous-domaines et objectifs dans le treeview
        Dim cBase As OleDbConnection = Nothing
        Dim cCommande As New OleDb.OleDbCommand
        Dim lecteur As OleDb.OleDbDataReader
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim m As Integer
        Dim n As Integer
        Dim Sql As String = Nothing
        Dim SqlDomaine As String = Nothing
        Dim SqlSousDomaine As String = Nothing
        Dim sqlObjectif As String = Nothing
        Dim SqlAttendu As String = Nothing
        Dim IndexDomaine As String = Nothing
        Dim iIndexDomaine As Integer = 0
        Dim iIndexSousDomaine As Integer = 0
        Dim iIndexObjectif As Integer = 0
        Dim iIndexAttendu As Integer = 0
        Dim iIndexDomaineSuivant As Integer = 0

        Try
            LG.EcrireLog(fFicLog, "Atelier - ChargeArbreBase")

            Cursor = Cursors.WaitCursor

            cBase = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cBase)
            ' The ORDER BY places rows that share a domain, sub-domain and objective next to each
            ' other, so the children of each node are added in sorted order.
            Sql = "SELECT * FROM Observable ORDER BY Domaine, SousDomaine, Objectif, Attendu"

            With cCommande
                .Connection = cBase
                .CommandType = CommandType.Text
                .CommandText = Sql
                lecteur = .ExecuteReader()
            End With

            ' With no rows the tree stays empty, as init left it, and the connection is closed
            ' before leaving.
            If Not lecteur.HasRows Then
                LG.EcrireLog(fFicLog, "Atelier - ChargeArbreBase, pas de d'Attendu trouvé")
                lecteur.Close()
                SGBD.Deconnexion(cBase)
                Cursor = Cursors.Default
                Exit Sub
            Else
                Do While lecteur.Read()
                    LG.EcrireLog(fFicLog, "Debut de While iIndexDomaine=" & iIndexDomaine & " iIndexSousDomaine" & iIndexSousDomaine & " ID=" & lecteur("ID_observable"))
                    'Debut Domaine : on verifie si le Domaine est déjà dans le treeview, si oui, pas d'ajout
                    If TreeView1.Nodes.ContainsKey(lecteur("Domaine")) Then
                        'Debut Sous-Domaine
                        For i = 1 To iIndexDomaine

                            LG.EcrireLog(fFicLog, "i=" & i & " iIndexDomaine=" & iIndexDomaine)
                            ' k is looked up by key on every pass, so each pass of the loop over
                            ' iIndexDomaine works on the same domain node. The ContainsKey test
                            ' below runs again on each pass, so a row's sub-domain is added at
                            ' most once.
                            k = TreeView1.Nodes.IndexOfKey(lecteur("Domaine"))
                            LG.EcrireLog(fFicLog, "on cherche " & lecteur("Domaine") & " en comparant " & TreeView1.Nodes.Item(k).Text)

                            If lecteur("Domaine") = TreeView1.Nodes.Item(k).Text Then
                                LG.EcrireLog(fFicLog, "Domaine connu trouvé")
                                If Not TreeView1.Nodes(k).Nodes.ContainsKey(lecteur("SousDomaine")) Then
                                    LG.EcrireLog(fFicLog, "Nouveau Sous-Domaine trouvé :" & lecteur("SousDomaine"))
                                    'i=1/iIndexDomaine=2 : ajoute en 1, donc fin 2 >> new IndexSousDomaine + 1
                                    'i=1/iIndexDomaine=1 : ajoute en 0, donc fin 1 >> new IndexSousDomaine + 1
                                    TreeView1.Nodes.Item(k).Nodes.Add(lecteur("SousDomaine"), lecteur("SousDomaine"))

                                    ' A new sub-domain gets the row's objective, and that
                                    ' objective gets the row's expected item. Nodes(0) on the next
                                    ' line is that objective, because it is the sub-domain's only
                                    ' child, so every branch created reaches level 3.
                                    TreeView1.Nodes.Item(k).Nodes.Item(CStr(lecteur("SousDomaine"))).Nodes.Add(lecteur("Objectif"), lecteur("Objectif"))

                                    TreeView1.Nodes.Item(k).Nodes.Item(CStr(lecteur("SousDomaine"))).Nodes(0).Nodes.Add(lecteur("Attendu"), lecteur("Attendu"))

                                    ' Raising iIndexSousDomaine widens the loop that scans
                                    ' sub-domains, and iIndexObjectif and iIndexAttendu restart at
                                    ' 1 for the new branch.
                                    iIndexSousDomaine = iIndexSousDomaine + 1
                                    iIndexObjectif = 1
                                    iIndexAttendu = 1
                                Else
                                    LG.EcrireLog(fFicLog, "Sous-Domaine connu")
                                    'Debut Objectif
                                    For j = 1 To iIndexSousDomaine
                                        LG.EcrireLog(fFicLog, "j=" & j & " iIndexSousDomaine=" & iIndexSousDomaine)
                                        ' l is found by key, like k, so each pass of this loop
                                        ' again targets the same sub-domain.
                                        l = TreeView1.Nodes.Item(k).Nodes.IndexOfKey(lecteur("SousDomaine"))

                                        LG.EcrireLog(fFicLog, "on cherche " & lecteur("SousDomaine") & " en comparant " & TreeView1.Nodes.Item(k).Nodes.Item(l).Text)

                                        If lecteur("SousDomaine") = TreeView1.Nodes.Item(k).Nodes.Item(l).Text Then
                                            LG.EcrireLog(fFicLog, "Sous-Domaine connu trouvé")
                                            'Debut Attendu

                                            If Not TreeView1.Nodes.Item(k).Nodes.Item(l).Nodes.ContainsKey(lecteur("Objectif")) Then
                                                LG.EcrireLog(fFicLog, "Nouvel objectif trouvé :" & lecteur("Objectif"))
                                                'j=1/iIndexSousDomaine=2 : ajoute en 1, donc fin 2 >> new iIndexObjectif + 1
                                                'j=1/iIndexSousDomaine=1 : ajoute en 0, donc fin 1 >> new iIndexObjectif + 1
                                                TreeView1.Nodes.Item(k).Nodes.Item(l).Nodes.Add(lecteur("Objectif"), lecteur("Objectif"))

                                                TreeView1.Nodes.Item(k).Nodes.Item(l).Nodes.Item(CStr(lecteur("Objectif"))).Nodes.Add(lecteur("Attendu"), lecteur("Attendu"))

                                                iIndexObjectif = iIndexObjectif + 1
                                                iIndexAttendu = 1
                                            Else
                                                LG.EcrireLog(fFicLog, "Objectif connu")
                                                For m = 1 To iIndexObjectif
                                                    LG.EcrireLog(fFicLog, "j=" & m & " iIndexObjectif=" & iIndexObjectif)
                                                    ' The same pattern applies one level down. n is the
                                                    ' objective's index by key, and the expected item is
                                                    ' added only if that objective has no child with the
                                                    ' same key, so a duplicate row leaves the tree
                                                    ' unchanged.
                                                    n = TreeView1.Nodes.Item(k).Nodes.Item(l).Nodes.IndexOfKey(lecteur("Objectif"))
                                                    If lecteur("Objectif") = TreeView1.Nodes.Item(k).Nodes.Item(l).Nodes.Item(n).Text Then
                                                        LG.EcrireLog(fFicLog, "Objectif connu trouvé")
                                                        If Not TreeView1.Nodes.Item(k).Nodes.Item(l).Nodes.Item(n).Nodes.ContainsKey(lecteur("Attendu")) Then
                                                            LG.EcrireLog(fFicLog, "Nouvel attendu trouvé :" & lecteur("Attendu"))
                                                            TreeView1.Nodes.Item(k).Nodes.Item(l).Nodes.Item(n).Nodes.Add(lecteur("Attendu"), lecteur("Attendu"))
                                                            iIndexAttendu = iIndexAttendu + 1
                                                        Else
                                                            LG.EcrireLog(fFicLog, "Attendu connu")
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    Else
                        LG.EcrireLog(fFicLog, " Nouveau domaine, on ajoute: " & lecteur("Domaine"))
                        TreeView1.Nodes.Add(lecteur("Domaine"), lecteur("Domaine"))
                        ' iIndexDomaine counts the root nodes added so far, so it equals the index
                        ' of the node just added. On the first row it is 0, the domain lands at
                        ' index 0, and the counter then becomes 1 for the next new domain.
                        TreeView1.Nodes.Item(iIndexDomaine).Nodes.Add(lecteur("SousDomaine"), lecteur("SousDomaine"))
                        TreeView1.Nodes.Item(iIndexDomaine).Nodes.Item(0).Nodes.Add(lecteur("Objectif"), lecteur("Objectif"))
                        TreeView1.Nodes.Item(iIndexDomaine).Nodes.Item(0).Nodes(0).Nodes.Add(lecteur("Attendu"), lecteur("Attendu"))
                        iIndexDomaine = iIndexDomaine + 1
                        ' The other counters are reset to 1 because the new domain holds exactly
                        ' one sub-domain, one objective and one expected item.
                        iIndexSousDomaine = 1
                        iIndexObjectif = 1
                        iIndexAttendu = 1
                    End If
                Loop
            End If
            lecteur.Close()
            SGBD.Deconnexion(cBase)

            Sql = Nothing

            Cursor = Cursors.Default
        Catch ex As Exception
            ' After a failure the tree keeps whatever rows were added before it. The cursor is
            ' restored and the connection is closed, with cBase still Nothing if OuvreBase itself
            ' failed.
            Cursor = Cursors.Default
            LG.EcrireLog(fFicLog, ex.Message & "Atelier - ChargeArbreBase, pas de d'Attendu trouvé")
            SGBD.Deconnexion(cBase)
            MessageBox.Show(ex.Message, "Atelier", MessageBoxButtons.OK)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the index of the first element equal to ID, comparing each string element with the
    ''' number. It returns 0 when element 0 matches, and also when nothing matches or when tTab is
    ''' Nothing and the loop throws.
    ''' </summary>
    Private Function trouveIndex(ByVal tTab As String(), ByVal ID As Long) As Integer
        Dim i As Integer = 0

        Try
            For i = 0 To tTab.Count - 1
                If tTab(i) = ID Then
                    Return (i)
                End If
            Next
            Return (0)
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & "Atelier - trouveIndex, retourne 0")
            Return (0)
        End Try
    End Function

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            Arbre = Nothing

            ' Level 3 is the deepest level ChargeArbreBase builds, the expected items. Arbre is
            ' reset first, so selecting a domain, sub-domain or objective leaves it Nothing and
            ' opens no dialog.
            If e.Node.Level = 3 Then
                ' FullPath joins the four node texts, from domain down to the selected item, with
                ' the tree view's PathSeparator.
                Arbre = e.Node.FullPath.ToString
                CreationAtelier.ShowDialog()
            End If
        Catch ex As Exception
            ' Errors, including any raised while the dialog runs, are only written to the log.
            LG.EcrireLog(fFicLog, ex.Message & "Atelier - Erreur treeview select")
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' iEtat keeps the label in step with the tree, so the button always offers the opposite of
        ' the current state.
        If iEtat = 0 Then
            Button2.Text = "Tout concentrer"
            TreeView1.ExpandAll()
            iEtat = 1
        Else
            Button2.Text = "Tout développer"
            TreeView1.CollapseAll()
            iEtat = 0
        End If
    End Sub
End Class
