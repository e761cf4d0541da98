' Lets the user delete a school, a class, a group or a single student, together with the rows that
' depend on them. On load, init reads the database settings and ChargeDonnees fills four combo
' boxes: schools in ComboBox4, students in ComboBox2, classes in ComboBox1 and groups in
' ComboBox3. Each button asks for confirmation, then runs the matching Supprime routine against
' the current combo text. It then calls init and ChargeDonnees again so the lists show what
' remains. Every database routine opens its own connection from the source, provider and
' MotDePasse fields that init fills, so init must run before any of them.
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class Supression

    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim LG As New Lg
    ''' <summary>
    ''' Settings file read by init; the [BASE] section gives the connection values and the [COM]
    ''' section gives the image folder.
    ''' </summary>
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"
    Dim fFicUtil As String = "C:\Casoar\user.txt"
    ''' <summary>
    ''' Log file passed to every EcrireLog call on LG in this form.
    ''' </summary>
    Dim fFicLog As String = "C:\Casoar\log.txt"

    Private FicBD As String = Nothing
    Private ProviderBD As String = Nothing
    Private PassWordBD As String = Nothing
    Private TimerBD As String = Nothing
    Private RepBD As String = Nothing
    ''' <summary>
    ''' source, provider and MotDePasse stay Nothing until init runs; every database routine passes
    ''' them unchanged to SGBD.OuvreBase.
    ''' </summary>
    Dim source As String = Nothing
    Dim provider As String = Nothing
    Dim MotDePasse As String = Nothing
    Dim RepImage As String = Nothing
    Dim sActionSQL As String = Nothing

    ''' <summary>
    ''' init must come first, because ChargeDonnees opens the base with the values that init has
    ''' just read.
    ''' </summary>
    Private Sub Supression_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init()
        ChargeDonnees()
    End Sub

    ''' <summary>
    ''' Clearing the four lists here is what keeps a reload from appending duplicates. The buttons
    ''' rely on this when they call init before ChargeDonnees after a deletion.
    ''' </summary>
    Private Sub init()
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ComboBox3.Items.Clear()
        ComboBox4.Items.Clear()

        ' ChargeOption is given the file, the section name including its brackets, and the key.
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
        RepImage = INI.ChargeOption(fFicIni, "[COM]", "RepertoireImage")
    End Sub

    ''' <summary>
    ''' Runs four queries in sequence on one connection and one reused command, and loads each
    ''' result set into its combo box. The order is schools, students, distinct classes, then
    ''' distinct groups. Each reader is closed before the command runs the next query. Any exception
    ''' is logged and the connection is handed to SGBD.Deconnexion.
    ''' </summary>
    Private Sub ChargeDonnees()
        Dim cn As OleDbConnection = Nothing
        Dim cm As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim sSQL As String = Nothing
        Dim sNomPrenom As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Suppression - ChargeDonnees")
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            sSQL = "SELECT E_Nom FROM Ecole;"
            LG.EcrireLog(fFicLog, "sQL=" & sSQL)
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                dr = .ExecuteReader
            End With
            ' An empty result stops the whole load. If Ecole has rows but Eleve has none,
            ' ComboBox2, ComboBox1 and ComboBox3 stay empty, so the student, class and group
            ' buttons do nothing.
            If dr.HasRows = False Then
                LG.EcrireLog(fFicLog, "Suppression - ChargeDonnees, pas de d'école trouvée")
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            While dr.Read()
                ComboBox4.Items.Add(dr.Item("E_Nom"))
            End While
            ' Shows the first school so Button4 has a target without the user picking one.
            ComboBox4.Text = ComboBox4.Items.Item(0)
            dr.Close()
            sSQL = "SELECT NomPrenom FROM Eleve;"
            LG.EcrireLog(fFicLog, "sQL=" & sSQL)
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                dr = .ExecuteReader
            End With
            If dr.HasRows = False Then
                LG.EcrireLog(fFicLog, "Suppression - ChargeDonnees, pas de d'élève trouvé")
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            While dr.Read()
                ComboBox2.Items.Add(dr.Item("NomPrenom"))
            End While
            ComboBox2.Text = ComboBox2.Items.Item(0)
            dr.Close()
            ' DISTINCT lists each class once. For example, three students in class CE1 give one
            ' CE1 entry rather than three.
            sSQL = "SELECT distinct Classe FROM Eleve;"
            LG.EcrireLog(fFicLog, "sQL=" & sSQL)
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                dr = .ExecuteReader
            End With
            If dr.HasRows = False Then
                LG.EcrireLog(fFicLog, "Suppression - ChargeDonnees, pas de classe trouvée")
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            While dr.Read()
                ComboBox1.Items.Add(dr.Item("Classe"))
            End While
            ComboBox1.Text = ComboBox1.Items.Item(0)
            dr.Close()
            ' Groups are taken from Eleve as well, so a group that no student belongs to is not
            ' offered.
            sSQL = "SELECT distinct Groupe FROM Eleve;"
            LG.EcrireLog(fFicLog, "sQL=" & sSQL)
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                dr = .ExecuteReader
            End With
            If dr.HasRows = False Then
                LG.EcrireLog(fFicLog, "Suppression - ChargeDonnees, pas de groupe trouvé")
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            While dr.Read()
                ComboBox3.Items.Add(dr.Item("Groupe"))
            End While
            ComboBox3.Text = ComboBox3.Items.Item(0)
            dr.Close()
            SGBD.Deconnexion(cn)
            sSQL = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- ChargeDonnees")
            SGBD.Deconnexion(cn)
        End Try

    End Sub

    ''' <summary>
    ''' Executes the given SQL text exactly as passed, with no parameters, on a fresh connection. A
    ''' failure is only logged; no message box is shown, unlike the Supprime routines.
    ''' </summary>
    Private Sub Suppression(ByVal sSQL As String)
        Dim cn As OleDbConnection = Nothing
        Dim cm As New OleDbCommand
        Dim sActionSQL As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Suppression - Supression " & sSQL)
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .ExecuteNonQuery()
            End With

            SGBD.Deconnexion(cn)
            sSQL = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Suppression")
            SGBD.Deconnexion(cn)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the class shown in ComboBox1 after a Yes answer, then rebuilds all four lists.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' In Visual Basic, comparing a string with Nothing by = treats Nothing as an empty
            ' string, so an empty combo text also exits here.
            If ComboBox1.Text = Nothing Then
                Exit Sub
            End If
            If MessageBox.Show("Vous allez supprimer la classe " & ComboBox1.Text & " ainsi que tous les élèves et tous les groupes qu'elle contient, Voulez-vous vraiment faire ça ?", "Attention", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' SupprimeClasse catches its own exceptions, so the lists are still reloaded after
                ' a failed deletion.
                SupprimeClasse()
                init()
                ChargeDonnees()
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Bouton suppression classe")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in dependency order: CarnetSuivi and CarnetAtelier first, then Eleve, then Atelier.
    ''' The two carnet deletes find their students through a subquery on Eleve, so running the Eleve
    ''' delete first would leave those carnet rows unmatched. Rows are matched on Classe alone, so a
    ''' class name shared by several schools is removed from all of them.
    ''' </summary>
    Private Sub SupprimeClasse()
        Dim cn As OleDbConnection = Nothing
        Dim cm As New OleDbCommand
        Dim sSQL As String = Nothing
        Dim sActionSQL As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Suppression - Supression d'une classe")
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)

            ' OleDb binds ? placeholders by position; the "@Classe" name given below is not used
            ' for matching.
            sSQL = "Delete * from CarnetSuivi where ID_Eleve in (select ID_Eleve from Eleve where Classe = ?);"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                ' The command object is reused, so Clear stops the previous statement's parameter
                ' from being sent again alongside the new one.
                .Parameters.Clear()
                .Parameters.AddWithValue("@Classe", ComboBox1.Text)
                .ExecuteNonQuery()
            End With

            sSQL = "Delete * from CarnetAtelier where ID_Eleve in (select ID_Eleve from Eleve where Classe = ?);"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@Classe", ComboBox1.Text)
                .ExecuteNonQuery()
            End With


            ' Student rows are removed only after both carnet tables, whose subqueries still
            ' needed them.
            sSQL = "Delete * from Eleve where Classe = ?;"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@Classe", ComboBox1.Text)
                .ExecuteNonQuery()
            End With

            ' Atelier rows are matched directly on their own Classe column, not through Eleve.
            sSQL = "Delete * from Atelier where Classe = ?;"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@Classe", ComboBox1.Text)
                .ExecuteNonQuery()
            End With

            SGBD.Deconnexion(cn)
            sSQL = Nothing
            ' Reached only when all four statements have run without an exception. Otherwise the
            ' catch shows the error text instead.
            MessageBox.Show("La classe a été supprimée dans toutes les bases, ainsi que les élèves qu'elle contenait", "Fait", MessageBoxButtons.OK)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Suppression Classe")
            SGBD.Deconnexion(cn)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the student shown in ComboBox2 after a Yes answer, then rebuilds the lists.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If ComboBox2.Text = Nothing Then
                Exit Sub
            End If
            If MessageBox.Show("Vous allez supprimer l'élève " & ComboBox2.Text & " dans toutes les bases, Voulez-vous vraiment faire ça ?", "Attention", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                SupprimeEleve()
                init()
                ChargeDonnees()
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Bouton suppression Elève")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as SupprimeClasse but keyed on NomPrenom. Every student whose NomPrenom equals
    ''' the combo text is removed, along with their CarnetSuivi and CarnetAtelier rows. Atelier is
    ''' not touched here.
    ''' </summary>
    Private Sub SupprimeEleve()
        Dim cn As OleDbConnection = Nothing
        Dim cm As New OleDbCommand
        Dim sSQL As String = Nothing
        Dim sActionSQL As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Suppression - Suppression d'un Elève")
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)


            sSQL = "Delete * from CarnetSuivi where ID_Eleve in (select ID_Eleve from Eleve where NomPrenom = ?);"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NomPrenom", ComboBox2.Text)
                .ExecuteNonQuery()
            End With

            sSQL = "Delete * from CarnetAtelier where ID_Eleve in (select ID_Eleve from Eleve where NomPrenom = ?);"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NomPrenom", ComboBox2.Text)
                .ExecuteNonQuery()
            End With


            ' Runs last because both preceding subqueries look up ID_Eleve through these rows.
            sSQL = "Delete * from Eleve where NomPrenom = ?;"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NomPrenom", ComboBox2.Text)
                .ExecuteNonQuery()
            End With

            SGBD.Deconnexion(cn)
            sSQL = Nothing
            MessageBox.Show("L'élève a été supprimé dans toutes les bases", "Fait", MessageBoxButtons.OK)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Suppression Elève")
            SGBD.Deconnexion(cn)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the school shown in ComboBox4 after a Yes answer, then rebuilds the lists.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            If ComboBox4.Text = Nothing Then
                Exit Sub
            End If
            If MessageBox.Show("Vous allez supprimer l'école " & ComboBox4.Text & " dans toutes les bases avec toutes les classes, les groupes et les élèves qu'elle contient, Voulez-vous vraiment faire ça ?", "Attention", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                SupprimeEcole()
                init()
                ChargeDonnees()
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Bouton suppression Elève")
        End Try
    End Sub

    ''' <summary>
    ''' Removes a school and everything linked to it: the two carnet tables, then Eleve, then
    ''' Atelier, and finally the Ecole row itself. Every statement resolves the school name to
    ''' ID_Ecole through Ecole, so that row must be deleted last.
    ''' </summary>
    Private Sub SupprimeEcole()
        Dim cn As OleDbConnection = Nothing
        Dim cm As New OleDbCommand
        Dim sSQL As String = Nothing
        Dim sActionSQL As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Suppression - Suppression d'une Ecole")
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)


            ' Two nested subqueries: the school name gives ID_Ecole values, which give the
            ' students whose Ecole column holds one of them, which give the carnet rows to delete.
            sSQL = "Delete * from CarnetSuivi where ID_Eleve in (select ID_Eleve from Eleve where Ecole in (select ID_Ecole from Ecole where E_Nom = ?));"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@E_Nom", ComboBox4.Text)
                .ExecuteNonQuery()
            End With

            sSQL = "Delete * from CarnetAtelier where ID_Eleve in (select ID_Eleve from Eleve where Ecole in (select ID_Ecole from Ecole where E_Nom = ?));"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@E_Nom", ComboBox4.Text)
                .ExecuteNonQuery()
            End With

            ' Eleve.Ecole is compared with Ecole.ID_Ecole, so students are linked to the school by
            ' id rather than by name.
            sSQL = "Delete * from Eleve where Ecole in (select ID_Ecole from Ecole where E_Nom = ?);"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@E_Nom", ComboBox4.Text)
                .ExecuteNonQuery()
            End With


            ' Atelier links to the school through its own ID_Ecole column.
            sSQL = "Delete * from Atelier where ID_Ecole in (select ID_Ecole from Ecole where E_Nom = ?);"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@E_Nom", ComboBox4.Text)
                .ExecuteNonQuery()
            End With

            ' Deleting this row earlier would make every remaining subquery return nothing.
            sSQL = "Delete * from Ecole where  E_Nom = ?;"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@E_Nom", ComboBox4.Text)
                .ExecuteNonQuery()
            End With

            SGBD.Deconnexion(cn)
            sSQL = Nothing
            MessageBox.Show("L'école a été supprimée dans toutes les bases, ainsi que les élèves qu'elle contenait", "Fait", MessageBoxButtons.OK)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK)
            ' sSQL is set before each statement runs, so the log records which of the five deletes
            ' failed.
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Suppression Ecole - " & sSQL)
            SGBD.Deconnexion(cn)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the group shown in ComboBox3 after a Yes answer, then rebuilds the lists.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            If ComboBox3.Text = Nothing Then
                Exit Sub
            End If
            If MessageBox.Show("Vous allez supprimer le groupe " & ComboBox3.Text & " dans toutes les bases avec  les élèves qu'il contient, Voulez-vous vraiment faire ça ?", "Attention", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                SupprimeGroupe()
                init()
                ChargeDonnees()
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Bouton suppression Elève")
        End Try
    End Sub

    ''' <summary>
    ''' Same four-step order as SupprimeClasse, keyed on Groupe. The carnet rows go first, then
    ''' students, then Atelier rows carrying that group. A group name used in several classes or
    ''' schools is matched everywhere.
    ''' </summary>
    Private Sub SupprimeGroupe()
        Dim cn As OleDbConnection = Nothing
        Dim cm As New OleDbCommand
        Dim sSQL As String = Nothing
        Dim sActionSQL As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Suppression - Suppression d'un groupe")
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            sSQL = "Delete * from CarnetSuivi where ID_Eleve in (select ID_Eleve from Eleve where Groupe = ?);"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@Groupe", ComboBox3.Text)
                .ExecuteNonQuery()
            End With

            sSQL = "Delete * from CarnetAtelier where ID_Eleve in (select ID_Eleve from Eleve where Groupe = ?);"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@Groupe", ComboBox3.Text)
                .ExecuteNonQuery()
            End With

            sSQL = "Delete * from Eleve where Groupe = ?;"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@Groupe", ComboBox3.Text)
                .ExecuteNonQuery()
            End With

            ' Atelier has its own Groupe column, so this step does not depend on the Eleve rows
            ' just deleted.
            sSQL = "Delete * from Atelier where Groupe = ?;"
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = sSQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@Groupe", ComboBox3.Text)
                .ExecuteNonQuery()
            End With

            SGBD.Deconnexion(cn)
            sSQL = Nothing
            MessageBox.Show("Le groupe a été supprimé dans toutes les bases, ainsi que les élèves qu'il contenait", "Fait", MessageBoxButtons.OK)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, ex.Message & " Suppression - Error- Suppression Groupe")
            SGBD.Deconnexion(cn)
        End Try

    End Sub

End Class
