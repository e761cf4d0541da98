' Manages the form where observables are entered, edited and deleted in an OLE DB database. Each
' observable carries a domain, sub-domain, objective, expected outcome, title, appearance and an
' optional picture file. On load, init clears the controls and reads the database source,
' provider, password and image folder from the settings file, and the loaders then fill the lists.
' Label28 carries the Id of the observable being edited: when it is set, saving updates that row,
' and deleting removes it together with its follow-up rows. Each database step opens its own
' connection through SGBD and closes it before the next helper runs.
Imports System.Drawing.Imaging
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class Parametres
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' ComboBox6, 7, 8 and 9 hold the Domaine, SousDomaine, objectif and Attendu columns of
    ''' Observable. TextBox1 holds Titre, TextBox2 the ImageObs path and TextBox15 Apparence, as the
    ''' INSERT and UPDATE in Button1_Click show.
    ''' </summary>
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Label28 holds the Id_Observable of the record being edited. Empty text means a new record
    ''' for Button1_Click, and Button2_Click parses it as the Id to delete.
    ''' </summary>
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label

    Private SGBD As New BD
    Private INI As New FichierIni
    Private LG As New Lg

    ''' <summary>
    ''' Both paths are fixed. init reads the connection settings from the first, and every log line
    ''' in this form goes to the second.
    ''' </summary>
    Private fFicIni As String = "C:\Casoar\Casoar.ini"
    Private fFicLog As String = "C:\Casoar\log.txt"

    ''' <summary>
    ''' Filled by init from the [BASE] and [COM] sections and used to open every connection in this
    ''' form. They stay Nothing until init has run.
    ''' </summary>
    Private source As String
    Private provider As String
    Private MotDePasse As String
    Private RepImage As String

    Private Sub Parametres_Load(Sender As Object, e As EventArgs) Handles MyBase.Load
        ' init must come first: it reads source, provider, MotDePasse and RepImage, which the
        ' loaders below need to open the database.
        init()
        ChargeToolTip()
        ChargeEcole()
        ChargeDomaine()
        ChargeDocument()
    End Sub

    Private Sub ChargeToolTip()
        'Création d'un conteneur pour les infos-bulles
        Dim kadre As New ToolTip()
        ' One ToolTip serves twelve buttons, four for each of the three kinds of action: save,
        ' delete for good, and clear the inputs only.
        kadre.SetToolTip(Button13, "Enregistre les paramètres saisis")
        kadre.SetToolTip(Button18, "Enregistre les paramètres saisis")
        kadre.SetToolTip(Button6, "Enregistre les paramètres saisis")
        kadre.SetToolTip(Button1, "Enregistre les paramètres saisis")
        kadre.SetToolTip(Button12, "Supprime définitivement toutes les données saisies")
        kadre.SetToolTip(Button17, "Supprime définitivement toutes les données saisies")
        kadre.SetToolTip(Button5, "Supprime définitivement toutes les données saisies")
        kadre.SetToolTip(Button2, "Supprime définitivement toutes les données saisies")
        kadre.SetToolTip(Button9, "Efface les informations saisies sans supprimer les données enregistrées")
        kadre.SetToolTip(Button15, "Efface les informations saisies sans supprimer les données enregistrées")
        kadre.SetToolTip(Button7, "Efface les informations saisies sans supprimer les données enregistrées")
        kadre.SetToolTip(Button8, "Efface les informations saisies sans supprimer les données enregistrées")
    End Sub

    Private Sub init()

        LG.EcrireLog(fFicLog, "Parametres - init")

        'observable
        TextBox1.Text = Nothing
        ListBox1.Items.Clear()
        ' Resets every input of both groups, so the form starts with no list items, no picture and
        ' no current Id in Label28 or Label31.
        Label28.Text = Nothing
        Label27.Visible = False
        ComboBox6.Text = Nothing
        ComboBox6.Items.Clear()
        ComboBox7.Text = Nothing
        ComboBox7.Items.Clear()
        ComboBox8.Text = Nothing
        ComboBox8.Items.Clear()
        ComboBox9.Text = Nothing
        ComboBox9.Items.Clear()
        TextBox2.Text = Nothing
        PictureBox1.Image = Nothing
        'Document
        Label28.Text = Nothing
        Label27.Visible = False
        ComboBox2.Text = Nothing
        ComboBox2.Items.Clear()
        ComboBox1.Text = Nothing
        ComboBox1.Items.Clear()
        TextBox4.Text = Nothing
        TextBox3.Text = Nothing
        DateTimePicker1.Value = Date.Today
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        ListBox2.Items.Clear()
        Label29.Text = Nothing
        Label30.Visible = False
        ComboBox3.Text = Nothing
        ComboBox3.Items.Clear()
        ComboBox4.Text = Nothing
        ComboBox4.Items.Clear()
        TextBox5.Text = Nothing
        TextBox6.Text = Nothing
        TextBox7.Text = Nothing
        TextBox8.Text = Nothing
        TextBox9.Text = Nothing
        'Observable
        Label31.Text = Nothing
        Label32.Visible = False

        Button12.Visible = True

        ' These reads happen after the controls are cleared and before any loader runs, so every
        ' later connection uses the values found here.
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
        RepImage = INI.ChargeOption(fFicIni, "[COM]", "RepertoireImage")
    End Sub

    ''' <summary>
    ''' Fills ComboBox6 with each distinct non-null Domaine found in Observable, after clearing the
    ''' observable inputs and lists. Any failure, including an unreachable database, is only logged,
    ''' so the form still opens with an empty list.
    ''' </summary>
    Private Sub ChargeDomaine()

        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim sql As String = Nothing
        Dim chaine As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeDomaine")

            'observable

            TextBox1.Text = Nothing
            ListBox1.Items.Clear()
            Label28.Text = Nothing
            Label27.Visible = False
            ComboBox6.Text = Nothing
            ComboBox6.Items.Clear()
            ComboBox7.Text = Nothing
            ComboBox7.Items.Clear()
            ComboBox8.Text = Nothing
            ComboBox8.Items.Clear()
            ComboBox9.Text = Nothing
            ComboBox9.Items.Clear()
            TextBox2.Text = Nothing
            PictureBox1.Image = Nothing
            Dim connexion As OleDbConnection = SGBD.OuvreBase(source, provider, MotDePasse)

            SGBD.Connection(connexion)

            'Remplissage de la liste
            ListBox1.Items.Clear()
            Label28.Text = Nothing
            Label27.Visible = False
            sql = "SELECT Domaine from Observable;"
            With cmd
                .Connection = connexion
                .CommandType = CommandType.Text
                .CommandText = sql
                dr = .ExecuteReader()
            End With

            ' HasRows is Boolean, so comparing it with 0 is True exactly when the query returned
            ' no rows, and then only a log line is written.
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "ChargeDomaine, pas de données")
            Else
                While dr.Read
                    If Not IsDBNull(dr("Domaine")) Then
                        ' Items.Contains skips values already listed, so rows Math, Math, Null,
                        ' Langage give the two entries Math and Langage, in reader order.
                        If Not ComboBox6.Items.Contains(dr("Domaine")) Then
                            ComboBox6.Items.Add(dr("Domaine"))
                        End If

                    End If
                End While
            End If

            ' The reader is closed before Deconnexion, so the connection has no open reader when
            ' it is released.
            dr.Close()
            SGBD.Deconnexion(connexion)
            sql = Nothing

        Catch erreur As Exception
            LG.EcrireLog(fFicLog, erreur.Message + " Parametres- ChargeDomaine, pas de données")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the chosen title into TextBox1, clears the appearance and image path, and hands over
    ''' to ChoixObservable.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(Sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

        Dim chaine As String = Nothing

        Try

            chaine = ListBox1.SelectedItem

            ' In VB, comparing a String with Nothing also matches an empty string, so a cleared
            ' selection or a blank item is ignored.
            If Not chaine = Nothing Then
                TextBox1.Text = chaine
                TextBox15.Text = Nothing
                TextBox2.Text = Nothing
                ChoixObservable()
            End If

        Catch erreur As Exception
            LG.EcrireLog(fFicLog, erreur.Message + " Parametres - Clic dans la listebox Domaine")
        End Try

    End Sub

    ''' <summary>
    ''' Saves the observable shown in the inputs. It inserts a new row when Label28 is empty, and
    ''' otherwise updates the row whose Id is in Label28. Then it stores the picture through
    ''' AjouteImage and reloads the list.
    ''' </summary>
    Private Sub Button1_Click(Sender As Object, e As EventArgs) Handles Button1.Click

        Dim connexion As OleDbConnection = Nothing
        Dim cmd As New OleDbCommand
        Dim fait As Long
        Dim nbre As Integer
        Dim sql As String = Nothing
        Dim occ As Integer = 0
        Dim sql2 As String = Nothing
        Dim sql3 As String = Nothing
        Dim sql4 As String = Nothing
        Dim sql5 As String = Nothing
        Dim sql6 As String = Nothing
        Dim sql7 As String = Nothing
        Dim chaine As String = Nothing
        Dim sql8 As String = Nothing
        Dim sql9 As String = Nothing
        ' Five fields are required and checked before any connection opens: title, appearance,
        ' domain, objective and expected outcome. ComboBox7, the sub-domain, is the only optional
        ' one.
        fait = 0
        nbre = 0
        chaine = Nothing

        Try
            'test présence titre
            If TextBox1.Text = Nothing Then
                MessageBox.Show("Il me faut quant même le nom de l'observable pour continuer !", "Ajouter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'Test présence apparence
            If TextBox15.Text = Nothing Then
                MessageBox.Show("Il me manque l'apparence pour cet observable !", "Ajouter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'test présence domaine
            If ComboBox6.Text = Nothing Then
                MessageBox.Show("Comment faire sans le domaine de compétence ?", "Ajouter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'test présence objectif
            If ComboBox8.Text = Nothing Then
                MessageBox.Show("Mais, où est passé le nom d'objectif", "Ajouter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'test présence attendu
            If ComboBox9.Text = Nothing Then
                MessageBox.Show("Je ne trouve pas le nom d'attendu", "Ajouter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            ' Each value has its single quotes doubled so it can sit inside a SQL literal, for
            ' example l'eau becomes l''eau.
            sql2 = Replace(ComboBox6.Text, "'", "''")
            ' An empty sub-domain leaves sql3 as Nothing, which concatenates as an empty string,
            ' so the row stores SousDomaine as ''. AjouteImage relies on that when it searches.
            If Not ComboBox7.Text = Nothing Then
                sql3 = Replace(ComboBox7.Text, "'", "''")
            End If
            sql4 = Replace(ComboBox8.Text, "'", "''")
            sql5 = Replace(ComboBox9.Text, "'", "''")
            sql6 = Replace(TextBox1.Text, "'", "''")
            sql7 = Replace(TextBox2.Text, "'", "''")
            sql9 = Replace(TextBox15.Text, "'", "''")

            connexion = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(connexion)
            ' Label28 text is converted to Long here. Non-numeric text throws, and the Catch below
            ' reports it and closes the connection.
            If Not Label28.Text = Nothing Then
                fait = Label28.Text
                occ = 1
            End If

            'on ajoute
            If occ = 0 Then

                ' The INSERT gives back no Id, which is why AjouteImage later finds the new row
                ' again by its field values.
                sql = "INSERT INTO Observable (Domaine, SousDomaine, objectif, Attendu, Titre, ImageObs, Apparence) VALUES('" + sql2 + "','" + sql3 + "','" + sql4 + "','" + sql5 + "','" + sql6 + "','" + sql7 + "','" + sql9 + "');"
            Else
                'on modifie
                nbre = 0
                sql = "UPDATE Observable set Domaine='" + sql2 + "', SousDomaine='" + sql3 + "',objectif='" + sql4 + "', Attendu='" + sql5 + "', Titre='" + sql6 + "', ImageObs='" + sql7 + "', Apparence='" + sql9 + "' Where Id_Observable=" & fait & ";"
            End If

            With cmd
                .Connection = connexion
                .CommandType = CommandType.Text
                .CommandText = sql
                .ExecuteNonQuery()
            End With

            nbre = 1
            ' The connection is closed before AjouteImage, which opens its own.
            SGBD.Deconnexion(connexion)
            sql = Nothing
            '*** ajout de l'image
            If Not TextBox2.Text = Nothing Then
                ' The picture is handled only after the row exists, because AjouteImage needs the
                ' row's Id to name the copied file.
                AjouteImage()
            End If

            TextBox1.Text = Nothing
            TextBox2.Text = Nothing
            TextBox15.Text = Nothing
            PictureBox1.Image = Nothing

            ' The inputs are cleared before ChargeObservable so the refreshed list starts with no
            ' picture or title left from this save.
            ChargeObservable()

        Catch erreur As Exception
            MessageBox.Show(erreur.Message, "Ajouter Observable", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, erreur.Message + " Parametres- Ajouter Observable")
            SGBD.Deconnexion(connexion)
        End Try

    End Sub

    ''' <summary>
    ''' Finds the Observable row matching the current inputs, copies the chosen picture into
    ''' RepImage under the name Id plus extension, and stores that new path in ImageObs. Errors are
    ''' shown and logged, and nothing is rethrown.
    ''' </summary>
    Private Sub AjouteImage()

        Dim sql As String = Nothing
        Dim connexion As OleDbConnection
        Dim dr As OleDbDataReader
        Dim cmd As New OleDbCommand
        Dim chaine As String = Nothing
        Dim n As Long
        Dim ch As String = Nothing
        Dim sql2 As String = Nothing
        Dim sql3 As String = Nothing
        Dim sql4 As String = Nothing
        Dim sql5 As String = Nothing
        Dim sql6 As String = Nothing
        Dim sql7 As String = Nothing


        n = 0
        ch = Nothing

        Try
            LG.EcrireLog(fFicLog, "Parametres - AjouteImage")


            ' Apparence is not part of the search, so two rows that differ only by appearance both
            ' match.
            sql2 = Replace(ComboBox6.Text, "'", "''")
            If Not ComboBox7.Text = Nothing Then
                sql3 = Replace(ComboBox7.Text, "'", "''")
            End If
            sql4 = Replace(ComboBox8.Text, "'", "''")
            sql5 = Replace(ComboBox9.Text, "'", "''")
            sql6 = Replace(TextBox1.Text, "'", "''")
            sql7 = Replace(TextBox2.Text, "'", "''")

            connexion = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(connexion)

            ' on recherche si chaine<>""
            If Not ComboBox7.Text = Nothing Then
                ' No wildcards are added, so the LIKE tests behave as plain comparisons for
                ' ordinary text.
                chaine = "SELECT * from observable WHERE Domaine like '" + sql2 + "' AND SousDomaine like '" + sql3 + "' and objectif like '" + sql4 + "' and Attendu like '" + sql5 + "' and Titre like '" + sql6 + "';"
            Else
                ' With no sub-domain, the search matches the '' that Button1_Click stores in that
                ' case.
                chaine = "SELECT * from observable WHERE Domaine like '" + sql2 + "' AND SousDomaine = '' and objectif like '" + sql4 + "' and Attendu like '" + sql5 + "' and Titre like '" + sql6 + "';"
            End If
            With cmd
                .Connection = connexion
                .CommandType = CommandType.Text
                .CommandText = chaine
                dr = .ExecuteReader()
            End With

            ' When no row matches, nothing is copied or updated and the connection is closed here.
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - AjouteImage, pas de d'observable trouvé")
                SGBD.Deconnexion(connexion)
                Return
            Else
                While dr.Read
                    If Not IsDBNull(dr("ID_Observable")) Then
                        n = dr("ID_Observable")
                        ' For an observable with Id 42 and TextBox2 holding a path ending in
                        ' chat.jpg, ch is .jpg and the target file is RepImage\42.jpg.
                        ch = System.IO.Path.GetExtension(TextBox2.Text)

                        ' When the picture is already RepImage\<ID><extension>, nothing is
                        ' deleted or copied and TextBox2 keeps that path.
                        If TextBox2.Text = RepImage & "\" & n & ch Then Continue While
                        ' Any earlier picture with the same target name is removed first, so the
                        ' new copy replaces it.
                        If System.IO.File.Exists(RepImage & "\" & n & ch) Then
                            System.IO.File.Delete(RepImage & "\" & n & ch)
                        End If
                        ' The False argument matches the resize=False logged just after.
                        EnregistreImage(TextBox2.Text, n.ToString, ch, False)
                        LG.EcrireLog(fFicLog, "Parametres - EnregistreImageDocument - " & n & " - " & ch & " - resize=False")
                        ' TextBox2 now points at the copy in RepImage, and that is the path
                        ' written to ImageObs below.
                        TextBox2.Text = RepImage & "\" & n & ch
                    End If
                End While
            End If
            dr.Close()

            ' on enregistre dans la basee image
            sql7 = Replace(TextBox2.Text, "'", "''")
            ' n ends as the Id of the last matching row read, and that is the row this UPDATE
            ' targets.
            chaine = "UPDATE observable set ImageObs='" + sql7 + "' WHERE ID_Observable=" & n & ";"
            With cmd
                .Connection = connexion
                .CommandType = CommandType.Text
                .CommandText = chaine
                .ExecuteNonQuery()
            End With

            SGBD.Deconnexion(connexion)
            chaine = Nothing

        Catch erreur As Exception
            MessageBox.Show(erreur.Message, "Erreur AjoutImage", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, erreur.Message + " Parametres - AjouteImage, pas de données")
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the observable whose Id is in Label28, then its follow-up rows in CarnetSuivi, then
    ''' its picture file, and reloads the list.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim connexion As OleDbConnection = Nothing
        Dim cmd As New OleDbCommand
        Dim occ As Integer
        Dim sql As String = Nothing
        Dim chaine As String = Nothing
        occ = 0
        Dim sql2 As String = Nothing
        Dim sql3 As String = Nothing
        Dim sql4 As String = Nothing
        Dim sql5 As String = Nothing
        Dim fich As String = Nothing
        Dim sql6 As String = Nothing

        Try

            LG.EcrireLog(fFicLog, "Parametres - Supprimer")

            ' Two confirmations are asked before anything else. Cancelling either one logs the
            ' choice and leaves the data untouched.
            If MessageBox.Show("Attention, êtes-vous certain de vouloir supprimer cet observable ?", "Attention", MessageBoxButtons.OKCancel) <> Windows.Forms.DialogResult.OK Then
                LG.EcrireLog(fFicLog, "Abandon de Supprimer")
                Return
            End If

            If MessageBox.Show("Attention, cela va supprimer les données dans le cahier de suivi !", "Attention", MessageBoxButtons.OKCancel) <> Windows.Forms.DialogResult.OK Then
                LG.EcrireLog(fFicLog, "Abandon de Supprimer")
                Return
            End If

            'test présence titre
            If TextBox1.Text = Nothing Then
                ' These checks run after the confirmations, so a blank field stops the deletion
                ' only once the user has agreed.
                MessageBox.Show("Saisissez un nom d'observable", "supprimer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'test présence domaine
            If ComboBox6.Text = Nothing Then
                MessageBox.Show("Saisissez un nom de domaine de compétence", "supprimer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'test présence objectif
            If ComboBox8.Text = Nothing Then
                MessageBox.Show("Saisissez un nom d'objectif", "supprimer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'test présence attendu
            If ComboBox9.Text = Nothing Then
                MessageBox.Show("Saisissez un nom d'attendu", "supprimer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            sql2 = Replace(ComboBox6.Text, "'", "''")
            If Not ComboBox7.Text = Nothing Then
                sql3 = Replace(ComboBox7.Text, "'", "''")
            End If
            sql4 = Replace(ComboBox8.Text, "'", "''")
            sql5 = Replace(ComboBox9.Text, "'", "''")
            sql6 = Replace(TextBox1.Text, "'", "''")
            connexion = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(connexion)

            ' on fait la suppression de l'observable
            sql = "DELETE FROM observable WHERE ID_Observable=" & Integer.Parse(Label28.Text) & ";"
            ' Integer.Parse throws on an empty or non-numeric Label28. The outer Catch then
            ' reports the error and closes the connection before any row is removed.
            With cmd
                .Connection = connexion
                .CommandType = CommandType.Text
                .CommandText = sql
                .ExecuteNonQuery()
            End With

            ' on fait la suppression du cahier de suivi
            sql = "DELETE from CarnetSuivi WHERE ID_Observable=" & Integer.Parse(Label28.Text) & ";"
            ' The follow-up rows are removed with the same Id, after the observable row itself.
            With cmd
                .Connection = connexion
                .CommandType = CommandType.Text
                .CommandText = sql
                .ExecuteNonQuery()
            End With


            SGBD.Deconnexion(connexion)
            sql = Nothing

            'suppression de l'image
            Try
                ' The picture step has its own Try, so a file that cannot be deleted is only
                ' logged, and the title is still cleared and the list still reloaded.
                If Not TextBox2.Text = Nothing Then
                    LG.EcrireLog(fFicLog, " - Suppression de " + TextBox2.Text)
                    PictureBox1.Image = Nothing
                    LG.EcrireLog(fFicLog, " - Image supprimée du picturebox")

                    ' The PictureBox is emptied and a collection is forced before Kill, so any no
                    ' longer referenced Image object gets the chance to let go of the file first.
                    GC.Collect()
                    ' This success message is shown only when the observable had a picture path.
                    MessageBox.Show("Observable supprimé correctement", "", MessageBoxButtons.OK)
                    LG.EcrireLog(fFicLog, "libération du  fait")

                    ' Kill receives the path with its backslashes turned into forward slashes.
                    Kill(TextBox2.Text.Replace("\", "/"))
                    MessageBox.Show("Image de l'observable supprimée correctement", "", MessageBoxButtons.OK)
                    LG.EcrireLog(fFicLog, "Fichier supprimé")

                    TextBox2.Text = Nothing
                    LG.EcrireLog(fFicLog, "Textbox2 effacé")
                End If

            Catch erreur As Exception
                LG.EcrireLog(fFicLog, erreur.Message + " Parametres- Supprimer image")
            End Try

            TextBox1.Text = Nothing

            ' The list is reloaded whether or not the picture step succeeded.
            ChargeObservable()

        Catch erreur As Exception
            MessageBox.Show(erreur.Message, "Supprimer Observable", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, erreur.Message + " Parametres - Supprimer Observable")
            SGBD.Deconnexion(connexion)
        End Try

    End Sub

    ''' <summary>
    ''' Choosing a domain reloads the sub-domain list for it.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ChargeSousdomaine()
    End Sub


    ''' <summary>
    ''' A mouse click reloads the sub-domains as well, so they are refreshed even when the selected
    ''' domain does not change.
    ''' </summary>
    Private Sub ComboBox6_MouseClick(sender As Object, e As EventArgs) Handles ComboBox6.MouseClick
        ChargeSousdomaine()
    End Sub


End Class
