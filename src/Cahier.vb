' Loads a four-level tree of domain, sub-domain, objective and expected item from the Observable
' table into TreeView1 when the form loads, and opens other dialogs from it. On load, init clears
' the tree and reads the connection source, provider and password from the fixed settings file,
' and ChargeArbreBase then opens the database with those three values. The tree is built in one
' pass over rows sorted by the four columns, with running counters that stand for how many
' children the branch being filled already holds. Selecting a level-3 node stores its full path in
' the public Arbre field and opens SaisieObservable modally, while Button2 toggles expand and
' collapse through iEtat.
Imports System.Data.OleDb
Public Class Cahier
    Private TX As New textes
    Private SGBD As New BD 'constructeur
    Private INI As New FichierIni
    Private LG As New Lg

    'Fichier log
    Private fFicIni As String = "C:\Casoar\Casoar.ini"
    ''' <summary>
    ''' Fixed absolute paths: init reads the connection settings from fFicIni, and fFicLog receives
    ''' the traces written by init, ChargeArbreBase and the error handlers.
    ''' </summary>
    Private fFicUtil As String = "C:\Casoar\user.txt"
    Private fFicLog As String = "C:\Casoar\log.txt"

    '----FICHIER INI

    Private FicBD As String = Nothing

    Private ProviderBD As String = Nothing
    Private PassWordBD As String = Nothing
    Private TimerBD As String = Nothing 'valeur du TimerBD en mn
    Private RepBD As String = Nothing

    '***Parameters****
    Private source As String = Nothing
    Private provider As String = Nothing
    Private MotDePasse As String = Nothing
    Private RepImage As String = Nothing
    ''' <summary>
    ''' Public so code outside this form can read the path chosen in the tree; it is reset to
    ''' Nothing on every selection.
    ''' </summary>
    Public Arbre As String = Nothing

    ''' <summary>
    ''' Expand state for Button2: 0 means the next click expands everything, 1 means it collapses;
    ''' init resets it to 0 together with the button label.
    ''' </summary>
    Private iEtat As Integer = 0

    ''' <summary>
    ''' Must run before ChargeArbreBase, because source, provider and MotDePasse stay Nothing until
    ''' these reads fill them; clearing the nodes first keeps the key lookups from matching nodes
    ''' left by an earlier load.
    ''' </summary>
    Private Sub init()
        'Subroutine initialisation données

        LG.EcrireLog(fFicLog, "init-Cahier")

        '***Remise en état treeview

        TreeView1.Nodes.Clear()
        Button2.Text = "Tout développer"
        iEtat = 0
        '***Lecture des données du fichier de paramétrage
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")

        RepImage = INI.ChargeOption(fFicIni, "[COM]", "RepertoireImage")


    End Sub

    Private Sub Cahier_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Order matters: the settings read by init are the ones ChargeArbreBase connects with.
        init()

        ChargeArbreBase()

    End Sub

    ''' <summary>
    ''' A row whose domain is absent adds a whole new branch of four nodes; otherwise the code
    ''' descends level by level by key and adds only the first level whose key is missing,
    ''' completing it down to the expected-item leaf. Keys and texts are both the column values, so
    ''' rows with the same four values yield a single leaf.
    ''' </summary>
    Private Sub ChargeArbreBase()
        Dim cn As OleDbConnection = Nothing
        Dim cmd As New OleDbCommand
        Dim rs As OleDbDataReader
        Dim indexDomaine As Integer
        Dim indexSousDomaine As Integer
        Dim indexObjectif As Integer
        Dim indexAttendu As Integer
        Dim indexObservable As Integer

        Dim y As Integer
        Dim i As Integer
        Dim z As Integer
        Dim j As Integer
        Dim x As Integer
        Dim k As Integer

        Dim SQL As String = Nothing
        Dim NomBase As String = Nothing

        Dim Domaine As String = Nothing
        Dim SousDomaine As String = Nothing
        Dim Objectif As String = Nothing
        Dim Attendu As String = Nothing


        ' indexDomaine counts the domains added so far; the other three count children of the
        ' branch being filled and restart at 1, because a new parent is always created with one
        ' child chain already under Item(0).
        indexDomaine = 0
        indexSousDomaine = 0
        indexObjectif = 0
        indexAttendu = 0
        indexObservable = 0

        Try

            LG.EcrireLog(fFicLog, "Cahier - ChargeArbreBase")

            Me.Cursor = Cursors.WaitCursor

            ' A failure here jumps to the Catch block, which resets the cursor and shows the
            ' message.
            cn = SGBD.OuvreBase(source, provider, MotDePasse)

            SGBD.Connection(cn)

            '***string de requete passée à la procédure (access, WHERE if)

            SQL = "SELECT * " & _
                  "FROM Observable ORDER BY Domaine, SousDomaine, Objectif, Attendu"


            With cmd

                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = SQL

                'Nothing ou "" provoquent une erreur: il ne faut pas mettre ça.

                rs = .ExecuteReader()
            End With
            ' An empty table leaves the tree empty; the cursor is reset and the connection
            ' released here because the normal exit steps further down are skipped.
            If rs.HasRows = False Then
                LG.EcrireLog(fFicLog, "Cahier - ChargeArbreBase, pas de d'Attendu trouvé")
                Me.Cursor = Cursors.Default
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            Do While rs.Read()
                LG.EcrireLog(fFicLog, "Debut de While iIndexDomaine=" & indexDomaine.ToString & " iIndexSousDomaine" & indexSousDomaine.ToString & " ID=" & rs("ID_observable"))
                If Not TreeView1.Nodes.ContainsKey(rs("Domaine")) Then
                    LG.EcrireLog(fFicLog, " Nouveau domaine, on ajoute: " & rs("Domaine"))
                    ' Nodes.Add appends, so the new domain sits at position indexDomaine before
                    ' the counter is bumped: with D1 already loaded, indexDomaine is 1, D2 lands
                    ' at Item(1), and its first sub-domain, objective and expected item are each
                    ' created at Item(0) below it.
                    TreeView1.Nodes.Add(rs("Domaine"), rs("Domaine"))
                    TreeView1.Nodes.Item(indexDomaine).Nodes.Add(rs("SousDomaine"), rs("SousDomaine"))
                    TreeView1.Nodes.Item(indexDomaine).Nodes.Item(0).Nodes.Add(rs("Objectif"), rs("Objectif"))
                    TreeView1.Nodes.Item(indexDomaine).Nodes.Item(0).Nodes.Item(0).Nodes.Add(rs("Attendu"), rs("Attendu"))
                    indexDomaine = indexDomaine + 1
                    ' Reset to 1 because the new domain already holds one sub-domain, one
                    ' objective and one expected item.
                    indexSousDomaine = 1
                    indexObjectif = 1
                    indexAttendu = 1

                    LG.EcrireLog(fFicLog, "Domaine iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString + "iIndexAttendu=" + indexAttendu.ToString + " iIndex=" + i.ToString + " JIndex=" + j.ToString + " kindex=" + k.ToString)
                Else
                    'A partir du deuxieme enregistrement, on lance un while pour vérifier domaine par domaine.
                    LG.EcrireLog(fFicLog, "Else Domaine Connu")
                    ' The body never uses y, so each pass repeats the same lookup; after the first
                    ' pass the ContainsKey tests find the nodes just added, and the later passes
                    ' only log.
                    For y = 1 To indexDomaine

                        LG.EcrireLog(fFicLog, "i=" + y.ToString + " iIndexDomaine=" + indexDomaine.ToString)

                        ' ContainsKey has just found this key, so IndexOfKey returns a valid
                        ' position.
                        i = TreeView1.Nodes.IndexOfKey(rs("Domaine"))
                        LG.EcrireLog(fFicLog, "on cherche " & rs("Domaine") & " en comparant " & TreeView1.Nodes.Item(i).Text)

                        If rs("Domaine") = TreeView1.Nodes.Item(i).Text Then
                            'Domaine trouvé alors 
                            LG.EcrireLog(fFicLog, "Domaine connu trouvé")
                            ' Example with rows (D1,S1,O1,A1), (D1,S1,O1,A2), (D1,S2,O1,A1): the
                            ' second row finds D1, S1 and O1 and adds A2 under O1; the third
                            ' reaches this branch, adds S2 at Item(1) because indexSousDomaine is
                            ' 1, then O1 and A1 under it, leaving indexSousDomaine at 2.
                            If Not TreeView1.Nodes.Item(i).Nodes.ContainsKey(rs("SousDomaine")) Then
                                LG.EcrireLog(fFicLog, "Nouveau Sous-Domaine trouvé :" & rs("SousDomaine"))
                                TreeView1.Nodes.Item(i).Nodes.Add(rs("SousDomaine"), rs("SousDomaine"))
                                ' Item(indexSousDomaine) reaches the sub-domain just added, since
                                ' indexSousDomaine equals this domain's earlier child count: the rows
                                ' come ordered, so each domain's rows follow one another and the
                                ' counter is reset when a new domain is created.
                                TreeView1.Nodes.Item(i).Nodes.Item(indexSousDomaine).Nodes.Add(rs("Objectif"), rs("Objectif"))
                                TreeView1.Nodes.Item(i).Nodes.Item(indexSousDomaine).Nodes.Item(0).Nodes.Add(rs("Attendu"), rs("Attendu"))
                                indexSousDomaine = indexSousDomaine + 1
                                indexObjectif = 1
                                indexAttendu = 1
                                LG.EcrireLog(fFicLog, "SousDomaine iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString + "iIndexAttendu=" + indexAttendu.ToString + " iIndex=" + i.ToString + " JIndex" + j.ToString + " kindex=" + k.ToString)
                            Else
                                LG.EcrireLog(fFicLog, "Sous-Domaine connu")
                                LG.EcrireLog(fFicLog, "Else SousDomaine iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString + "iIndexAttendu=" + indexAttendu.ToString + " iIndex=" + i.ToString + " JIndex" + j.ToString + " kindex=" + k.ToString)

                                ' Same pattern one level down: z is not used, j is found by key,
                                ' and extra passes find everything already present.
                                For z = 1 To indexSousDomaine

                                    LG.EcrireLog(fFicLog, "j=" + z.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString)

                                    j = TreeView1.Nodes.Item(i).Nodes.IndexOfKey(rs("SousDomaine"))
                                    LG.EcrireLog(fFicLog, "on cherche " & rs("SousDomaine") & " en comparant " & TreeView1.Nodes.Item(i).Nodes.Item(j).Text)

                                    If rs("SousDomaine") = TreeView1.Nodes.Item(i).Nodes.Item(j).Text Then
                                        'SousDomaine trouvé alors 
                                        LG.EcrireLog(fFicLog, "Sous-Domaine connu trouvé")
                                        ' A missing objective is added together with its first
                                        ' expected item, so no new objective is left without a
                                        ' leaf.
                                        If Not TreeView1.Nodes.Item(i).Nodes.Item(j).Nodes.ContainsKey(rs("Objectif")) Then
                                            LG.EcrireLog(fFicLog, "Nouvel objectif trouvé :" & rs("Objectif"))
                                            TreeView1.Nodes.Item(i).Nodes.Item(j).Nodes.Add(rs("Objectif"), rs("Objectif"))
                                            ' Like indexSousDomaine, indexObjectif equals the
                                            ' sub-domain's earlier child count, since the rows come
                                            ' ordered and the counter is reset on each new domain
                                            ' or sub-domain.
                                            TreeView1.Nodes.Item(i).Nodes.Item(j).Nodes.Item(indexObjectif).Nodes.Add(rs("Attendu"), rs("Attendu"))
                                            indexObjectif = indexObjectif + 1
                                            indexAttendu = 1
                                            LG.EcrireLog(fFicLog, "Objectif iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString + "iIndexAttendu=" + indexAttendu.ToString + " iIndex=" + i.ToString + " JIndex" + j.ToString + " kindex=" + k.ToString)
                                        Else
                                            LG.EcrireLog(fFicLog, "Objectif connu")
                                            LG.EcrireLog(fFicLog, "else Objectif iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString + "iIndexAttendu=" + indexAttendu.ToString + " iIndex=" + i.ToString + " JIndex" + j.ToString + " kindex=" + k.ToString)
                                            ' Third repetition of the pattern; k locates the
                                            ' objective by key inside sub-domain j.
                                            For x = 1 To indexObjectif
                                                LG.EcrireLog(fFicLog, "j=" + x.ToString + " iIndexObjectif=" + indexObjectif.ToString)

                                                k = TreeView1.Nodes.Item(i).Nodes.Item(j).Nodes.IndexOfKey(rs("Objectif"))
                                                If rs("Objectif") = TreeView1.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Text Then
                                                    LG.EcrireLog(fFicLog, "Objectif connu trouvé")
                                                    ' A leaf already present under this key is left
                                                    ' alone, so duplicate rows add nothing to the tree.
                                                    If Not TreeView1.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.ContainsKey(rs("Attendu")) Then
                                                        LG.EcrireLog(fFicLog, "Nouvel attendu trouvé :" & rs("Attendu"))
                                                        TreeView1.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Add(rs("Attendu"), rs("Attendu"))
                                                        indexAttendu = indexAttendu + 1
                                                        LG.EcrireLog(fFicLog, "Attendu iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString + "iIndexAttendu=" + indexAttendu.ToString + " iIndex=" + i.ToString + " JIndex" + j.ToString + " kindex=" + k.ToString)
                                                    Else
                                                        LG.EcrireLog(fFicLog, "Attendu connu")
                                                        LG.EcrireLog(fFicLog, "Else Attendu iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString + "iIndexAttendu=" + indexAttendu.ToString + " iIndex=" + i.ToString + " JIndex" + j.ToString + " kindex=" + k.ToString)
                                                    End If
                                                End If

                                            Next x
                                        End If

                                    End If

                                Next z
                            End If

                        End If
                    Next y
                End If

            Loop
            rs.Close()

            ' After a completed For, each loop variable holds its upper bound plus one, so the
            ' values logged as i, j and k are counters from the last row processed, not tree
            ' positions; with a single domain loaded, y ends at 2.
            LG.EcrireLog(fFicLog, "Cahier - ChargeArbreBase,OK i=" + y.ToString + " j=" + z.ToString + " k=" + x.ToString + " iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString)

            SGBD.Deconnexion(cn)

            SQL = Nothing

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Any error, such as a database failure or a null column that cannot become a node
            ' key, stops loading; nodes already added stay in the tree.
            Me.Cursor = Cursors.Default
            SGBD.Deconnexion(cn)
            MessageBox.Show(ex.Message, "Cahier", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, ex.Message + "Cahier - ChargeArbreBase,Erreur i=" + y.ToString + " j=" + z.ToString + " k=" + x.ToString + " iIndexDomaine=" + indexDomaine.ToString + " iIndexSousDomaine=" + indexSousDomaine.ToString + " iIndexObjectif=" + indexObjectif.ToString)

        End Try

    End Sub


    ''' <summary>
    ''' Returns the position of the first element equal to ID, or 0 when none matches or an error
    ''' occurs, so 0 is also what a match on the first element gives. Each comparison converts the
    ''' string element to a number, so a non-numeric element raises an exception that ends in the
    ''' Catch.
    ''' </summary>
    Private Function trouveIndex(ByVal tTab() As String, ByVal ID As Long) As Integer
        Dim i As Integer = 0

        Try

            For i = 0 To tTab.Count - 1
                ' Every element examined opens a message box, and a match opens another, so one
                ' call can show several dialogs.
                MessageBox.Show(tTab(i), i.ToString, MessageBoxButtons.OK)
                If tTab(i) = ID Then
                    MessageBox.Show(i.ToString, ID.ToString, MessageBoxButtons.OK)
                    Return i
                End If

            Next i
            Return 0

        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message + "Cahier - trouveIndex, retourne 0")
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Only level 3 nodes open the entry dialog (domain 0, sub-domain 1, objective 2, expected item
    ''' 3); Arbre is cleared first, so selecting any other level leaves it Nothing.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        'Subroutine qui traite de l'evenement select du treeview
        'Alimente Dès observables fenetre saisie observable avec la variable arbre
        '(12 oct 2014)

        Try

            Arbre = Nothing

            If e.Node.Level = 3 Then
                'selectionne le chemin depuis la racine jusqu'au node
                Arbre = e.Node.FullPath.ToString
                ' ShowDialog blocks until the dialog closes, so Arbre keeps this path while the
                ' dialog is open.
                SaisieObservable.ShowDialog()
            End If

        Catch ex As Exception

            LG.EcrireLog(fFicLog, ex.Message + "Cahier - Erreur treeview select")

        End Try
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' The tree is loaded only in Cahier_Load, so any database change made in this dialog shows
        ' only the next time this form loads.
        ConstructionCahier.ShowDialog()

    End Sub


    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' The label names the action the next click will perform, so it is swapped together with
        ' iEtat on each click.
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
