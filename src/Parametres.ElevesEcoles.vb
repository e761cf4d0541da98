' Manages pupils and schools on the settings form through OleDb queries against the Eleve, Ecole
' and CarnetSuivi tables. The school, class and group combo boxes drive ChargeEleve, which lists
' pupil names in ListBox2. Picking a name calls ChargeUnEleve, which fills the edit fields and
' stores the pupil's id in Label29. A non-empty Label29 is what makes Button6 update rather than
' insert, and it is the id Button5 deletes by, so a pupil must be loaded before those buttons act
' on an existing record. ChargeEcole fills both school lists, and choosing a school in ComboBox3
' runs ChargeParamEcole, which shows its address and stores its id in Label31.
Imports System.Data.OleDb
Imports System.Management
Partial Public Class Parametres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the pupil list for the class in ComboBox2, the group in ComboBox1 and the school
    ''' named in ComboBox4. It first clears the edit fields, Label29 and the Label30 marker, so
    ''' after every reload the next save through Button6 inserts a new pupil.
    ''' </summary>
    Private Sub ChargeEleve()
        Dim cmd As New OleDbCommand
        Dim cn As OleDbConnection
        Dim dr As OleDbDataReader
        Dim requete As String = Nothing
        Dim reponse As String = Nothing
        Dim classe As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeEleve")
            ' Apostrophes are doubled so that text such as l'A becomes l''A and stays inside the
            ' quoted SQL literal; every query in this file builds its strings the same way.
            classe = Replace(ComboBox2.Text, "'", "''")
            TextBox4.Text = Nothing
            TextBox3.Text = Nothing
            ListBox2.Items.Clear()
            DateTimePicker1.Value = Now.Today
            Label29.Text = Nothing
            Label30.Visible = False

            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            ' LIKE is given no wildcards, so it acts as an exact match unless the typed text
            ' itself holds wildcard characters. The school is turned into its ID_Ecole by a
            ' subquery on E_Nom, so the ComboBox4 text must match a school name exactly.
            requete = "SELECT * FROM Eleve where Classe like '" & classe & "' AND Groupe like '" & Replace(ComboBox1.Text, "'", "''") & "' AND Ecole=(select ID_Ecole from Ecole where E_Nom='" & Replace(ComboBox4.Text, "'", "''") & "');"
            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                dr = .ExecuteReader
            End With
            ' The jump skips the read loop but still reaches the code that closes the reader and
            ' the connection.
            If dr.HasRows = False Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeEleve, pas de données")
                GoTo suiv
            End If
            ' Rows with a null Classe or Groupe are skipped, and a NomPrenom already in the list
            ' is not added again, so two pupils with the same full name appear only once.
            While dr.Read
                If Not IsDBNull(dr("Classe")) Then
                    If Not IsDBNull(dr("Groupe")) Then
                        If Not ListBox2.Items.Contains(dr("NomPrenom")) Then
                            ListBox2.Items.Add(dr("NomPrenom"))
                        End If
                    End If
                End If
            End While
suiv:
            dr.Close()
            SGBD.Deconnexion(cn)
            requete = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChargeEleve, pas de données")
        End Try
    End Sub
    ''' <summary>
    ''' The selected item is the NomPrenom string, and comparing it to Nothing also treats an empty
    ''' string as no selection, so a cleared list loads nothing.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Dim eleve As String = Nothing
        Try
            eleve = ListBox2.SelectedItem
            If Not eleve = Nothing Then
                ChargeUnEleve(eleve)
            End If

        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - Clic dans la listebox Eleve")
        End Try
    End Sub
    ''' <summary>
    ''' Loads one pupil whose NomPrenom matches NP within the current class and group; unlike
    ''' ChargeEleve it does not filter on the school.
    ''' </summary>
    Private Sub ChargeUnEleve(ByVal NP As String)
        Dim cmd As New OleDbCommand
        Dim cn As OleDbConnection = Nothing
        Dim dr As OleDbDataReader
        Dim requete As String = Nothing
        Dim reponse As String = Nothing
        Dim classe As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeUnEleve")
            classe = Replace(ComboBox2.Text, "'", "''")
            TextBox4.Text = Nothing
            TextBox3.Text = Nothing
            DateTimePicker1.Value = Now.Today

            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            requete = "SELECT * FROM Eleve where Classe like '" & classe & "' AND Groupe like '" & Replace(ComboBox1.Text, "'", "''") & "' AND NomPrenom like'" & Replace(NP, "'", "''") & "';"
            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                dr = .ExecuteReader
            End With
            If dr.HasRows = False Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeUnEleve, pas de données")
                GoTo suiv
            End If
            ' If several rows match, each one overwrites the fields, so the last row read is the
            ' one shown.
            While dr.Read
                If Not IsDBNull(dr("Classe")) Then
                    If Not IsDBNull(dr("Groupe")) Then
                        If Not IsDBNull(dr("NomPrenom")) Then
                            TextBox4.Text = dr("Nom")
                            TextBox3.Text = dr("Prenom")
                            ' A null DDN leaves the date shown as it was.
                            If Not IsDBNull(dr("DDN")) Then DateTimePicker1.Value = CDate(dr("DDN"))

                            ' Any Sexe other than "F" selects RadioButton2, which mirrors Button6
                            ' writing "M" whenever RadioButton1 is unchecked.
                            If dr("Sexe") = "F" Then
                                RadioButton1.Checked = True
                                RadioButton2.Checked = False
                            Else
                                RadioButton2.Checked = True
                                RadioButton1.Checked = False
                            End If
                            ' Label29 now holds the key that Button6 uses to choose UPDATE and
                            ' that Button5 deletes by; Label30 is shown while it is set.
                            Label29.Text = dr("ID_Eleve")
                            Label30.Visible = True
                        End If
                    End If
                End If
            End While
suiv:
            dr.Close()
            SGBD.Deconnexion(cn)
            requete = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChargeUnEleve, pas de données")
            ' Unlike ChargeEleve, this catch also releases the connection.
            SGBD.Deconnexion(cn)
        End Try
    End Sub
    ''' <summary>
    ''' Both picking and typing a group reload the list, so each keystroke in ComboBox1 runs a
    ''' query.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ChargeEleve()
    End Sub

    Private Sub ComboBox1_textChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged
        ChargeEleve()
    End Sub

    ''' <summary>
    ''' Clearing works in two steps: when a surname is filled, only the pupil fields are cleared; a
    ''' second click clears class and group. Clearing ComboBox1 fires its TextChanged handler, which
    ''' reloads the list. Both paths drop the stored id, so the next save inserts a new pupil.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' effacer
        Try
            LG.EcrireLog(fFicLog, "Parametres - Effacement")
            If Not TextBox4.Text = Nothing Then
                TextBox4.Text = Nothing
                TextBox3.Text = Nothing
                DateTimePicker1.Value = Now.Today

            Else
                ComboBox1.Text = Nothing
                ComboBox2.Text = Nothing
            End If
            Label29.Text = Nothing
            Label30.Visible = False
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - bouton effacer, pas de données")
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'bouton fermer
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves the pupil on screen. The checks run in order and stop at the first missing value with
    ''' a message, so nothing is written until school, class, group, surname, first name and sex are
    ''' all set.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'bouton ajouter Eleve
        Dim cmd As New OleDbCommand
        Dim cn As OleDbConnection
        Dim requete As String = Nothing
        Dim numero As Integer = 0
        Dim reponse As String = Nothing
        Dim existe As Integer = 0
        Dim classe As String = Nothing
        Dim Groupe As String = Nothing
        Dim nom As String = Nothing
        Dim prenom As String = Nothing
        Dim ID As Long = 0
        Dim ecole As String = Nothing
        Dim sexe As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Parametres - Ajouter Un Eleve")
            If ComboBox4.Text = Nothing Then
                MessageBox.Show("Saisissez un nom d'école", "AjouterEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            ' The school must be one of the names ChargeEcole loaded into ComboBox4; free text
            ' that matches none of them is refused.
            If Not ComboBox4.Items.Contains(ComboBox4.Text) Then
                MessageBox.Show("Le nom de l'école n'existe pas", "AjouterEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If ComboBox2.Text = Nothing Then
                MessageBox.Show("Saisissez un nom de classe", "AjouterEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If ComboBox1.Text = Nothing Then
                MessageBox.Show("Saisissez un nom de groupe", "AjouterEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If TextBox4.Text = Nothing Then
                MessageBox.Show("Saisissez un Nom d'élève", "AjouterEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If TextBox3.Text = Nothing Then
                MessageBox.Show("Saisissez un Prénom d'élève", "AjouterEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                MessageBox.Show("Choisissez le sexe de l'élève", "AjouterEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            classe = Replace(ComboBox2.Text, "'", "''")
            Groupe = Replace(ComboBox1.Text, "'", "''")
            nom = Replace(TextBox4.Text, "'", "''")
            prenom = Replace(TextBox3.Text, "'", "''")

            ' RadioButton1 stands for "F", and the check above ensures one of the two buttons is
            ' on.
            If RadioButton1.Checked = True Then
                sexe = "F"
            Else
                sexe = "M"
            End If
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            ' A non-empty Label29 means a pupil was loaded by ChargeUnEleve. The text is converted
            ' to Long implicitly, so a non-numeric value throws and ends up in the catch below.
            If Not Label29.Text = Nothing Then
                ID = Label29.Text
                existe = 1
            End If
            ' The school column takes IDEcole rather than the ComboBox4 text. NomPrenom is built
            ' as surname, space, first name, so Dupont and Jean give "Dupont Jean", the string
            ' that ChargeEleve lists and ChargeUnEleve matches. The date goes in through the
            ' default string form of DateTimePicker1.Value, so its format follows the current
            ' culture.
            If existe = 0 Then
                'insertion
                requete = "INSERT INTO Eleve (Ecole,Classe, Groupe, Nom, Prenom, DDN, Sexe,NomPrenom) VALUES(" & IDEcole & ",'" & classe & "','" & Groupe & "','" & nom & "','" & prenom & "','" & DateTimePicker1.Value & "','" & sexe & "','" & nom & " " & prenom & "');"

            Else
                'modification
                numero = 0
                ' The update rewrites every column of the row with the current screen values,
                ' keyed on the id taken from Label29.
                requete = "UPDATE Eleve set Ecole=" & IDEcole & ", Classe='" & classe & "', Groupe='" & Groupe & "',Nom='" & nom & "', Prenom='" & prenom & "', DDN='" & DateTimePicker1.Value & "', Sexe='" & sexe & "', NomPrenom='" & nom & " " & prenom & "' Where Id_Eleve=" & ID & ";"
            End If

            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                .ExecuteNonQuery()
            End With

            ' After a successful write, the name boxes are cleared and ChargeEleve reloads the
            ' list. ChargeEleve also clears Label29, so a second click right away inserts rather
            ' than updates again.
            numero = 1
            SGBD.Deconnexion(cn)
            requete = Nothing
            TextBox4.Text = Nothing
            TextBox3.Text = Nothing
            ChargeEleve()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Ajouter Eleve", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - Ajouter Eleve")
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the loaded pupil after two confirmations, the second warning that the follow-up
    ''' notebook rows go too. Either Cancel stops before any database work.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'bouton supprimer Eleve

        Dim cmd As New OleDbCommand
        Dim cn As OleDbConnection = Nothing
        Dim requete As String = Nothing
        Dim reponse As String = Nothing
        Dim existe As Integer = 0
        Dim classe As String = Nothing
        Dim Groupe As String = Nothing
        Dim nom As String = Nothing
        Dim prenom As String = Nothing
        Dim sexe As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Parametres - SupprimerEleve")
            If MessageBox.Show("Attention, êtes-vous certain de vouloir supprimer cet élève ?", "Attention",
                               MessageBoxButtons.OKCancel) <> DialogResult.OK Then
                LG.EcrireLog(fFicLog, "Abandon de SupprimerEleve")
                Return
            End If
            If MessageBox.Show("Attention, cela va supprimer les données dans le cahier de suivi !", "Attention",
                               MessageBoxButtons.OKCancel) <> DialogResult.OK Then
                LG.EcrireLog(fFicLog, "Abandon de SupprimerEleve")
                Return
            End If

            If ComboBox2.Text = Nothing Then
                MessageBox.Show("Saisissez un nom de classe", "SupprimerEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If ComboBox1.Text = Nothing Then
                MessageBox.Show("Saisissez un nom de groupe", "SupprimerEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If TextBox4.Text = Nothing Then
                MessageBox.Show("Saisissez un Nom d'élève", "SupprimerEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If TextBox3.Text = Nothing Then
                MessageBox.Show("Saisissez un Prénom", "SupprimerEleve", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            classe = Replace(ComboBox2.Text, "'", "''")
            Groupe = Replace(ComboBox1.Text, "'", "''")
            nom = Replace(TextBox4.Text, "'", "''")
            prenom = Replace(TextBox3.Text, "'", "''")
            If RadioButton1.Checked = True Then
                sexe = "F"
            Else
                sexe = "M"
            End If
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            ' The id comes from Label29, so with no pupil loaded Integer.Parse throws and the
            ' catch shows the message without deleting anything.
            requete = "DELETE from Eleve WHERE ID_Eleve=" & Integer.Parse(Label29.Text) & ";"

            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                .ExecuteNonQuery()
            End With
            ' The pupil's CarnetSuivi rows are removed second, on the same open connection and
            ' with the same id.
            requete = "DELETE from CarnetSuivi WHERE ID_Eleve=" & Integer.Parse(Label29.Text) & ";"

            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                .ExecuteNonQuery()
            End With
            SGBD.Deconnexion(cn)
            requete = Nothing

            TextBox4.Text = Nothing
            TextBox3.Text = Nothing
            ' Reloading the list also clears Label29 and the remaining fields.
            ChargeEleve()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supprimer Eleve", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - Supprimer Eleve")
            SGBD.Deconnexion(cn)
        End Try
    End Sub
    ''' <summary>
    ''' Tells whether CarnetSuivi holds any row for a pupil. An id of 0 returns False without
    ''' touching the database; otherwise the rows are counted for the id held in Label29.
    ''' </summary>
    Private Function VerifEleveExiste(ByVal id As Long) As Boolean
        Dim cmd As New OleDbCommand
        Dim cn As OleDbConnection
        Dim requete As String = Nothing
        Dim reponse As String = Nothing
        Dim retour As Integer
        Try
            If id = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - Pas de ID rentré - VerifEleveExiste")
                Return False
            End If
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            requete = "SELECT COUNT(*) from CarnetSuivi where ID_Eleve=" & Integer.Parse(Label29.Text) & ";"
            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                ' ExecuteScalar returns an Object holding the COUNT, which is converted implicitly
                ' to Integer.
                retour = .ExecuteScalar
            End With
            SGBD.Deconnexion(cn)
            If retour = 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            ' After a logged exception the function ends without a Return, so it gives the Boolean
            ' default, False.
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - VerifEleveExiste")
        End Try
    End Function
    '=====================================================================================================================
    '===========================================gestion de l'école========================================================
    '=====================================================================================================================
    Private Sub ChargeEcole()
        ' Rebuilds both school lists from the Ecole table and clears the address fields and the
        ' stored school id.
        Dim cmd As New OleDbCommand
        Dim cn As OleDbConnection
        Dim dr As OleDbDataReader
        Dim requete As String = Nothing
        Dim reponse As String = Nothing
        Dim classe As String = Nothing
        Try
            ' Both combos and Label31 are emptied first, so a school removed from the table does
            ' not linger in either list and no stale id stays.
            ComboBox3.Items.Clear()
            ComboBox3.Text = Nothing
            ComboBox4.Items.Clear()
            ComboBox4.Text = Nothing
            TextBox5.Text = Nothing
            TextBox6.Text = Nothing
            TextBox7.Text = Nothing
            TextBox8.Text = Nothing
            TextBox9.Text = Nothing
            Label31.Text = Nothing
            Label32.Visible = False
            LG.EcrireLog(fFicLog, "Parametres - ChargeEcole")

            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            requete = "SELECT * FROM Ecole;"

            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                dr = .ExecuteReader
            End With
            If dr.HasRows = False Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeEcole, pas de données")
                GoTo suiv
            End If
            ' Null names are skipped and each name is added once to each list. ComboBox3 picks the
            ' school whose details are shown, and ComboBox4 is the school that pupil saves are
            ' checked against.
            While dr.Read
                If Not IsDBNull(dr("E_Nom")) Then
                    If Not ComboBox3.Items.Contains(dr("E_Nom")) Then
                        ComboBox3.Items.Add(dr("E_Nom"))
                    End If
                    If Not ComboBox4.Items.Contains(dr("E_Nom")) Then
                        ComboBox4.Items.Add(dr("E_Nom"))
                    End If
                End If
            End While
suiv:
            dr.Close()
            SGBD.Deconnexion(cn)
            requete = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChargeEcole, pas de données")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the address of the school named in ComboBox3, stores its id in Label31, then checks
    ''' whether any pupil refers to that school.
    ''' </summary>
    Private Sub ChargeParamEcole()
        Dim cmd As New OleDbCommand
        Dim cn As OleDbConnection = Nothing
        Dim dr As OleDbDataReader
        Dim requete As String = Nothing
        Dim reponse As String = Nothing
        Dim classe As String = Nothing
        Try
            TextBox5.Text = Nothing
            TextBox6.Text = Nothing
            TextBox7.Text = Nothing
            TextBox8.Text = Nothing
            TextBox9.Text = Nothing
            LG.EcrireLog(fFicLog, "Parametres - ChargeParamEcole")

            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            requete = "SELECT * FROM Ecole WHERE E_NOM like '" & Replace(ComboBox3.Text, "'", "''") & "';"

            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                dr = .ExecuteReader
            End With
            If dr.HasRows = False Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeEcole, pas de données")
                GoTo suiv
            End If
            ' A null column leaves its box empty, since all five were cleared above; if several
            ' schools match, the last one read fills the fields.
            While dr.Read
                If Not IsDBNull(dr("E_Adresse1")) Then
                    TextBox5.Text = dr("E_Adresse1")
                End If
                If Not IsDBNull(dr("E_Adresse2")) Then
                    TextBox6.Text = dr("E_Adresse2")
                End If
                If Not IsDBNull(dr("E_Adresse3")) Then
                    TextBox7.Text = dr("E_Adresse3")
                End If
                If Not IsDBNull(dr("E_CP")) Then
                    TextBox8.Text = dr("E_CP")
                End If
                If Not IsDBNull(dr("E_Ville")) Then
                    TextBox9.Text = dr("E_Ville")
                End If
                Label31.Text = dr("ID_Ecole")
                Label32.Visible = True
            End While
suiv:
            dr.Close()
            ' The first reader is closed before the connection is reused, because an OleDb
            ' connection serves one open reader at a time. If no school matched, Label31 may be
            ' empty, so Integer.Parse throws and the catch logs it.
            requete = "select * from Eleve where Ecole=" & Integer.Parse(Label31.Text) & ";"
            With cmd
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = requete
                dr = .ExecuteReader
            End With
            ' Button12 is shown only when no Eleve row points at this school.
            If dr.HasRows = False Then
                Button12.Visible = True
            Else
                Button12.Visible = False
            End If
            SGBD.Deconnexion(cn)
            requete = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChargeParamEcole, pas de données")
            SGBD.Deconnexion(cn)
        End Try
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        'bouton fermer
        Me.Close()
    End Sub

    ''' <summary>
    ''' An empty school name skips the load, so the previous address stays on screen.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If Not ComboBox3.Text = Nothing Then
            ChargeParamEcole()
        End If
    End Sub


End Class
