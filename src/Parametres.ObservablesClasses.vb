' Part of the Parametres form that drives two cascading selections read through OleDb: observables
' narrowed by domain, optional subdomain, objective and expected outcome, and classes and groups
' narrowed by school. Each loader opens its own connection, runs a query with positional ?
' parameters, fills one list with distinct non-null values, then closes the reader and connection.
' Before querying, each loader clears the fields below its level, so a change higher up never
' leaves stale choices. Selection and click handlers call the loaders in order, and
' ChoixObservable finally reads the chosen record into the image path, appearance text, picture
' and ID label. Loader failures are caught and logged, so the form stays usable with whatever
' lists were already filled.
Imports System.Data.OleDb
Imports System.Management
Imports System.Windows.Forms.Form

Partial Public Class Parametres
    Inherits System.Windows.Forms.Form

    Dim TX As New textes
    ''' <summary>
    ''' Holds the ID_Ecole of the school named in ComboBox4, as set by TrouveEcole; TrouveEcole
    ''' never resets it, so when no school matches it keeps its previous value.
    ''' </summary>
    Dim IDEcole As Long

    ''' <summary>
    ''' Its filter is set again on every Button3 click rather than once here.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Fills ComboBox7 with the distinct subdomains of the domain in ComboBox6, after clearing
    ''' every field below the domain level (subdomain, objective, expected outcome, titles, image,
    ''' appearance and ID label) so nothing from an earlier domain remains.
    ''' </summary>
    Private Sub ChargeSousdomaine()
        Dim cn As OleDbConnection
        Dim cmd As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim Select_Chaine As String = Nothing
        Dim sql As String = Nothing
        Dim Domaine As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeSousdomaine")
            Domaine = ComboBox6.Text
            TextBox1.Text = Nothing
            ListBox1.Items.Clear()
            Label28.Text = Nothing
            Label27.Visible = False
            ComboBox7.Text = Nothing
            ComboBox7.Items.Clear()
            ComboBox8.Text = Nothing
            ComboBox8.Items.Clear()
            ComboBox9.Text = Nothing
            ComboBox9.Items.Clear()
            TextBox2.Text = Nothing
            TextBox15.Text = Nothing
            PictureBox1.Image = Nothing
            ' A new connection is opened for this load and released at Fin, so no connection is
            ' shared between loaders.
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            ' OleDb binds ? placeholders by position, not by the @ names given to AddWithValue;
            ' the value holds no added wildcard, so like matches the domain text as written unless
            ' that text itself contains wildcard characters.
            sql = "SELECT SousDomaine FROM Observable where Domaine like ?;"
            With cmd
                .Connection = cn
                .CommandType = System.Data.CommandType.Text
                .CommandText = sql
                .Parameters.AddWithValue("@Domaine", Domaine)
                dr = .ExecuteReader()
            End With
            ' HasRows is a Boolean and False compares equal to 0, so this runs when nothing
            ' matched; jumping to Fin still closes the reader and the connection.
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - Charge Sous Domaine, pas de données")
                GoTo Fin
            End If
            While dr.Read()
                If Not IsDBNull(dr("SousDomaine")) Then
                    ' A subdomain repeats once per observable row, so Contains keeps one entry;
                    ' three rows with the same subdomain give a single item.
                    If Not ComboBox7.Items.Contains(dr("SousDomaine")) Then
                        ComboBox7.Items.Add(dr("SousDomaine"))
                    End If
                End If
            End While
Fin:
            dr.Close()
            SGBD.Deconnexion(cn)
            sql = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - Charge Sous Domaine, pas de données")
        End Try
    End Sub

    ''' <summary>
    ''' Fills ComboBox8 with the objectives of the chosen domain and subdomain, clearing the
    ''' objective, expected-outcome, title and detail fields first but leaving the domain and
    ''' subdomain lists untouched.
    ''' </summary>
    Private Sub ChargeObjectif()
        Dim cn As OleDbConnection
        Dim cmd As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim Select_Chaine As String = Nothing
        Dim sql As String = Nothing
        Dim Domaine As String = Nothing
        Dim SousDomaine As String = Nothing


        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeObjectifs")
            TextBox1.Text = Nothing
            ListBox1.Items.Clear()
            Label28.Text = Nothing
            Label27.Visible = False
            ComboBox8.Text = Nothing
            ComboBox8.Items.Clear()
            ComboBox9.Text = Nothing
            ComboBox9.Items.Clear()
            TextBox2.Text = Nothing
            TextBox15.Text = Nothing
            PictureBox1.Image = Nothing
            Domaine = ComboBox6.Text
            ' VB treats Nothing as an empty string in this comparison, so an empty ComboBox7
            ' counts as no subdomain and SousDomaine stays Nothing.
            If ComboBox7.Text <> Nothing Then SousDomaine = ComboBox7.Text
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            ' With no subdomain chosen, only rows whose SousDomaine is NULL match, so observables
            ' filed directly under a domain are reached by leaving the subdomain blank.
            If ComboBox7.Text <> Nothing Then
                sql = "SELECT Objectif from Observable where Domaine like ? AND SousDomaine like ?;"
            Else
                sql = "SELECT Objectif from Observable where Domaine like ? AND SousDomaine is NULL;"
            End If
            With cmd
                .Connection = cn
                .CommandType = System.Data.CommandType.Text
                .CommandText = sql
                .Parameters.AddWithValue("@Domaine", Domaine)
                ' The subdomain value is added only when its placeholder is in the query, keeping
                ' the counts equal: two values for the like form, one for the IS NULL form.
                If ComboBox7.Text <> Nothing Then .Parameters.AddWithValue("@SousDomaine", SousDomaine)
                dr = .ExecuteReader()
            End With

            ' With no objective found the method disconnects and leaves early, and the objective
            ' list stays empty.
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeObjectifs, pas de d'objectif trouvé")
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            While dr.Read()
                If Not IsDBNull(dr("Objectif")) Then
                    If Not ComboBox8.Items.Contains(dr("Objectif")) Then
                        ComboBox8.Items.Add(dr("Objectif"))
                    End If
                End If
            End While
            dr.Close()
            SGBD.Deconnexion(cn)
            sql = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChargeObjectif, pas de données")
        End Try
    End Sub

    ''' <summary>
    ''' Picking a subdomain rebuilds the objective list for it.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        ChargeObjectif()
    End Sub

    ''' <summary>
    ''' Each click on the box reloads the objectives and clears the choices below it.
    ''' </summary>
    Private Sub ComboBox7_MouseClick(sender As Object, e As EventArgs) Handles ComboBox7.MouseClick
        ChargeObjectif()
    End Sub
    ''' <summary>
    ''' Fills ComboBox9 with the expected outcomes matching domain, subdomain and objective,
    ''' clearing only the outcome list and the fields that depend on it.
    ''' </summary>
    Private Sub ChargeAttendu()
        Dim cn As OleDbConnection
        Dim cmd As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim Select_Chaine As String = Nothing
        Dim sql As String = Nothing
        Dim Domaine As String = Nothing
        Dim SousDomaine As String = Nothing
        Dim Objectif As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeAttendu")
            TextBox1.Text = Nothing
            ListBox1.Items.Clear()
            Label28.Text = Nothing
            Label27.Visible = False
            ComboBox9.Text = Nothing
            ComboBox9.Items.Clear()
            TextBox2.Text = Nothing
            TextBox15.Text = Nothing
            PictureBox1.Image = Nothing
            ' An empty subdomain is replaced with the domain text before the query is built, so
            ' the tests below see text and the like form is used; for domain X with no subdomain
            ' the search is SousDomaine like X. The text stays in ComboBox7, so later loads filter
            ' on it too.
            If ComboBox7.Text = Nothing Then ComboBox7.Text = ComboBox6.Text
            Domaine = ComboBox6.Text
            If ComboBox7.Text <> Nothing Then SousDomaine = ComboBox7.Text
            Objectif = ComboBox8.Text
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            If ComboBox7.Text <> Nothing Then
                sql = "SELECT Attendu from Observable where Domaine like ? AND SousDomaine like ? AND Objectif like ?;"
            Else
                sql = "SELECT Attendu from Observable where Domaine like ? AND SousDomaine is NULL AND Objectif like ?;"
            End If
            With cmd
                .Connection = cn
                .CommandType = System.Data.CommandType.Text
                .CommandText = sql
                .Parameters.AddWithValue("@Domaine", Domaine)
                ' Three values fill three placeholders in the like form, two in the IS NULL form;
                ' Objectif must come after Domaine and any SousDomaine because binding is by
                ' position.
                If ComboBox7.Text <> Nothing Then .Parameters.AddWithValue("@SousDomaine", SousDomaine)
                .Parameters.AddWithValue("@Objectif", Objectif)
                dr = .ExecuteReader()
            End With
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeAttendu, pas de d'Attendu trouvé")
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            While dr.Read()
                If Not IsDBNull(dr("Attendu")) Then
                    If Not ComboBox9.Items.Contains(dr("Attendu")) Then
                        ComboBox9.Items.Add(dr("Attendu"))
                    End If
                End If

            End While
            dr.Close()
            SGBD.Deconnexion(cn)
            sql = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChargeAttendu, pas de données")
        End Try
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        ChargeAttendu()
    End Sub

    Private Sub ComboBox8_MouseClick(sender As Object, e As EventArgs) Handles ComboBox8.MouseClick
        ChargeAttendu()
    End Sub
    ''' <summary>
    ''' Choosing an expected outcome lists the observable titles under it.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        ChargeObservable()
    End Sub

    Private Sub ComboBox9_MouseClick(sender As Object, e As EventArgs) Handles ComboBox9.MouseClick
        ChargeObservable()
    End Sub
    ''' <summary>
    ''' Lists in ListBox1 the distinct titles of observables matching all four selections, sorted by
    ''' the query's ORDER BY Titre, and clears the detail fields so no earlier observable's image or
    ''' ID stays on screen.
    ''' </summary>
    Private Sub ChargeObservable()
        Dim cn As OleDbConnection
        Dim cmd As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim Select_Chaine As String = Nothing
        Dim sql As String = Nothing
        Dim Domaine As String = Nothing
        Dim SousDomaine As String = Nothing
        Dim Objectif As String = Nothing
        Dim Attendu As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeObservable")
            TextBox1.Text = Nothing
            ListBox1.Items.Clear()
            Label28.Text = Nothing
            Label27.Visible = False
            TextBox2.Text = Nothing
            TextBox15.Text = Nothing
            PictureBox1.Image = Nothing
            Domaine = ComboBox6.Text
            If ComboBox7.Text <> Nothing Then SousDomaine = ComboBox7.Text
            Objectif = ComboBox8.Text
            Attendu = ComboBox9.Text
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            ' Four placeholders with a subdomain, three without; the values added below follow the
            ' order of the ? in whichever string is chosen.
            If ComboBox7.Text <> Nothing Then
                sql = "SELECT * from Observable where Domaine like ? AND SousDomaine like ? AND Objectif like ? AND Attendu like ? ORDER BY Titre;"
            Else
                sql = "SELECT * from Observable where Domaine like ? AND SousDomaine is NULL AND Objectif like ? AND Attendu like ? ORDER BY Titre;"
            End If
            With cmd
                .Connection = cn
                .CommandType = System.Data.CommandType.Text
                .CommandText = sql
                .Parameters.AddWithValue("@Domaine", Domaine)
                If ComboBox7.Text <> Nothing Then .Parameters.AddWithValue("@SousDomaine", SousDomaine)
                .Parameters.AddWithValue("@Objectif", Objectif)
                .Parameters.AddWithValue("@Attendu", Attendu)
                dr = .ExecuteReader()
            End With
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeObservable, pas de d'Attendu trouvé")
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            While dr.Read()
                If Not IsDBNull(dr("Titre")) Then
                    ' Two observables sharing a title under the same selections appear once.
                    If Not ListBox1.Items.Contains(dr("Titre")) Then
                        ListBox1.Items.Add(dr("Titre"))
                    End If
                End If

            End While
            dr.Close()
            SGBD.Deconnexion(cn)
            sql = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres- ChargeObservable, erreur")
        End Try
    End Sub
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the user pick an image; the path goes into TextBox2 first, which fires
    ''' TextBox2_TextChanged and disposes the picture shown so far, and only then is the new file
    ''' loaded into PictureBox1.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            LG.EcrireLog(fFicLog, "Parametres - Parcourir Image")
            With OpenFileDialog1
                ' Only jpg, tiff and bmp files are offered.
                .Filter = "Image|*.jpg; *.tiff; *.bmp"
            End With
            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                TextBox2.Text = OpenFileDialog1.FileName
                ' Image.FromFile keeps the file open while the image is alive; disposing it
                ' through TextBox2_TextChanged releases that file.
                PictureBox1.Image = System.Drawing.Image.FromFile(TextBox2.Text)
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Parametres - Parcourir Image- " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the image at nom in the RepImage folder under the name ID followed by EX; ID 42 with
    ''' EX .jpg gives RepImage\42.jpg. With Resize set the work goes to TX.resizeImage together with
    ''' PictureBox1; otherwise the file is copied as it is.
    ''' </summary>
    Private Sub EnregistreImage(nom As String, ID As String, EX As String, Resize As Boolean)
        Try
            ' An empty folder setting falls back to a fixed folder, and the fallback is written
            ' back to RepImage, so later calls reuse it.
            If RepImage = Nothing Then RepImage = "C:\Casoar\Images"
            ' An empty path means no image was chosen, so nothing is saved.
            If nom = Nothing Then Exit Sub
            If Resize = True Then
                TX.resizeImage(nom, PictureBox1, RepImage & "\" & ID & EX)
            Else
                ' File.Copy without an overwrite flag throws when the target name exists; the
                ' Catch logs it and the stored file is left as it was.
                System.IO.File.Copy(nom, RepImage & "\" & ID & EX)
            End If
            Exit Sub
        Catch exc As Exception
            LG.EcrireLog(fFicLog, "Parametres - Enregistre Image- " & exc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the details of the observable whose title is in TextBox1 under the current selections:
    ''' image path, appearance text, the picture when its file exists, and the record ID in Label28
    ''' with Label27 shown.
    ''' </summary>
    Private Sub ChoixObservable()
        Dim cn As OleDbConnection = Nothing
        Dim cmd As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim Select_Chaine As String = Nothing
        Dim sql As String = Nothing
        Dim Domaine As String = Nothing
        Dim SousDomaine As String = Nothing
        Dim Objectif As String = Nothing
        Dim Attendu As String = Nothing
        Dim Titre As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Parametres - ChoixObservable")
            TextBox2.Text = Nothing
            PictureBox1.Image = Nothing


            ' Domain, objective and expected outcome are required; the subdomain is optional and
            ' is handled by the IS NULL form of the query.
            If ComboBox6.Text = Nothing Then
                MessageBox.Show("Choisissez un Domaine svp", "ChoixObservable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If ComboBox8.Text = Nothing Then
                MessageBox.Show("Choisissez un objectif svp", "ChoixObservable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If ComboBox9.Text = Nothing Then
                MessageBox.Show("Choisissez un objectif svp", "ChoixObservable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Domaine = ComboBox6.Text
            If ComboBox7.Text <> Nothing Then SousDomaine = ComboBox7.Text
            Objectif = ComboBox8.Text
            Attendu = ComboBox9.Text
            ' The title filter comes from TextBox1, so that box must already hold the chosen
            ' title; an empty title matches only rows whose Titre is empty.
            Titre = TextBox1.Text
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)

            If ComboBox7.Text <> Nothing Then
                sql = "SELECT * from Observable where Domaine like ? AND SousDomaine like ? AND Objectif like ? AND Attendu like ? and Titre like ?;"
            Else
                sql = "SELECT * from Observable where Domaine like ? AND SousDomaine is NULL AND Objectif like ? AND Attendu like ? and Titre like ?;"
            End If
            With cmd
                .Connection = cn
                .CommandType = System.Data.CommandType.Text
                .CommandText = sql
                .Parameters.AddWithValue("@Domaine", Domaine)
                If ComboBox7.Text <> Nothing Then .Parameters.AddWithValue("@SousDomaine", SousDomaine)
                .Parameters.AddWithValue("@Objectif", Objectif)
                .Parameters.AddWithValue("@Attendu", Attendu)
                .Parameters.AddWithValue("@Titre", Titre)
                dr = .ExecuteReader()
            End With
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - ChoixObservable, pas de d'observable trouvé")
                SGBD.Deconnexion(cn)
                Exit Sub
            End If
            ' When several rows match, each one overwrites the fields, so the last row read is the
            ' one displayed.
            While dr.Read()
                ' Setting TextBox2 fires TextBox2_TextChanged, which disposes any picture still
                ' shown before a new one is loaded.
                If Not IsDBNull(dr("ImageObs")) Then TextBox2.Text = dr("ImageObs")
                If Not IsDBNull(dr("Apparence")) Then TextBox15.Text = dr("Apparence")
                ' The picture is loaded only when the stored path exists on this machine, so a
                ' missing file leaves the box empty instead of raising.
                If TextBox2.Text <> Nothing AndAlso IO.File.Exists(TextBox2.Text) Then PictureBox1.Image = System.Drawing.Image.FromFile(TextBox2.Text)
                ' Label28 and Label27 form a pair across this form: every reset clears Label28 and
                ' hides Label27, and they are only set here, together.
                Label28.Text = dr("ID_Observable")
                Label27.Visible = True
            End While

            dr.Close()
            SGBD.Deconnexion(cn)
            sql = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChoixObservable, Erreur")
            ' cn starts as Nothing, so it has a value here even when the failure happened before
            ' OuvreBase.
            SGBD.Deconnexion(cn)
        End Try
    End Sub

    ''' <summary>
    ''' Clears in two steps: while a title is present only that observable's details are cleared and
    ''' the selections remain; a second click, with the title empty, resets every list and selection
    ''' of the observable search.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If TextBox1.Text <> Nothing Then
            TextBox1.Text = Nothing
            TextBox2.Text = Nothing
            TextBox15.Text = Nothing
            Label28.Text = Nothing
            Label27.Visible = False
            Label27.Visible = False
            PictureBox1.Image = Nothing
            Exit Sub
        End If
        TextBox1.Text = Nothing
        ListBox1.Items.Clear()
        Label28.Text = Nothing
        Label27.Visible = False
        ComboBox6.Text = Nothing
        ComboBox7.Text = Nothing
        ComboBox7.Items.Clear()
        ComboBox8.Text = Nothing
        ComboBox8.Items.Clear()
        ComboBox9.Text = Nothing
        ComboBox9.Items.Clear()
        TextBox2.Text = Nothing
        TextBox15.Text = Nothing
        PictureBox1.Image = Nothing
    End Sub

    ''' <summary>
    ''' Disposes the shown picture whenever the image path changes, releasing its file; when no
    ''' picture is shown Image is Nothing, the call throws, and the Catch only logs it.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Try
            PictureBox1.Image.Dispose()
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - TextBox2_TextChanged, Erreur")
        End Try
    End Sub

    ''' <summary>
    ''' Changing the school reloads its classes, clears the Label29 and Label30 pair, and looks up
    ''' the school's ID into IDEcole.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ChargeClasses()
        Label29.Text = Nothing
        Label30.Visible = False
        TrouveEcole()
    End Sub
    ''' <summary>
    ''' Sets IDEcole from the ECOLE row whose E_Nom matches ComboBox4; with several matches the last
    ''' row read wins.
    ''' </summary>
    Private Sub TrouveEcole()

        Dim cn As OleDbConnection
        Dim cmd As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim Select_Chaine As String = Nothing
        Dim sql As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Parametres - TrouveEcole")

            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            sql = "SELECT ID_Ecole from ECOLE where E_Nom like ?;"
            With cmd
                .Connection = cn
                .CommandType = System.Data.CommandType.Text
                .CommandText = sql
                .Parameters.AddWithValue("@E_Nom", ComboBox4.Text)
                dr = .ExecuteReader()
            End With
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - TrouveEcole, pas de données")

                GoTo Fin
            End If
            While dr.Read()
                If Not IsDBNull(dr("ID_Ecole")) Then
                    IDEcole = dr("ID_Ecole")
                End If
            End While
Fin:
            dr.Close()
            SGBD.Deconnexion(cn)
            sql = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - TrouveEcole, Erreur")
        End Try
    End Sub

    ''' <summary>
    ''' Fills ComboBox2 with the distinct classes of pupils in the chosen school, clearing the
    ''' class, group and pupil fields first.
    ''' </summary>
    Private Sub ChargeClasses()
        Dim cn As OleDbConnection
        Dim cmd As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim Select_Chaine As String = Nothing
        Dim sql As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeClasses")
            TextBox4.Text = Nothing
            TextBox3.Text = Nothing
            ListBox2.Items.Clear()
            ComboBox2.Text = Nothing
            ComboBox2.Items.Clear()
            ComboBox1.Text = Nothing
            ComboBox1.Items.Clear()
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            ' The subquery turns the school name into its ID_Ecole, so classes are taken from
            ' pupils whose Ecole field holds that ID.
            sql = "SELECT Classe from Eleve where Ecole=(select ID_Ecole from Ecole where E_Nom=?);"
            With cmd
                .Connection = cn
                .CommandType = System.Data.CommandType.Text
                .CommandText = sql
                .Parameters.AddWithValue("@E_Nom", ComboBox4.Text)
                dr = .ExecuteReader()
            End With
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeClasses, pas de données")
                GoTo Fin
            End If
            While dr.Read()
                If Not IsDBNull(dr("Classe")) Then
                    ' Each pupil row carries its class, so Contains keeps one entry per class
                    ' however many pupils share it.
                    If Not ComboBox2.Items.Contains(dr("Classe")) Then
                        ComboBox2.Items.Add(dr("Classe"))
                    End If
                End If
            End While
Fin:
            dr.Close()
            SGBD.Deconnexion(cn)
            sql = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChargeClasses, pas de données")
        End Try
    End Sub

    ''' <summary>
    ''' Fills ComboBox1 with the distinct groups of the chosen class in the chosen school, clearing
    ''' the pupil fields and setting DateTimePicker1 back to today.
    ''' </summary>
    Private Sub ChargeGroupe()
        Dim cn As OleDbConnection
        Dim cmd As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim Select_Chaine As String = Nothing
        Dim sql As String = Nothing
        Dim Classe As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Parametres - ChargeGroupe")
            Classe = ComboBox2.Text
            TextBox4.Text = Nothing
            TextBox3.Text = Nothing
            ListBox2.Items.Clear()
            DateTimePicker1.Value = Date.Today
            ComboBox1.Text = Nothing
            ComboBox1.Items.Clear()
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)
            Select_Chaine = "SELECT Groupe FROM Eleve where Classe like ? AND Ecole=(select ID_Ecole from Ecole where E_Nom=?);"
            With cmd
                .Connection = cn
                .CommandType = System.Data.CommandType.Text
                .CommandText = Select_Chaine
                ' Classe is bound first and E_Nom second, in the order of the two ? in
                ' Select_Chaine.
                .Parameters.AddWithValue("@Classe", Classe)
                .Parameters.AddWithValue("@E_Nom", ComboBox4.Text)
                dr = .ExecuteReader()
            End With
            If dr.HasRows = 0 Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeGroupe, pas de données")
                GoTo Fin
            End If
            While dr.Read()
                If Not IsDBNull(dr("Groupe")) Then
                    If Not ComboBox1.Items.Contains(dr("Groupe")) Then
                        ComboBox1.Items.Add(dr("Groupe"))
                    End If
                End If
            End While
Fin:
            dr.Close()
            SGBD.Deconnexion(cn)
            Select_Chaine = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " Parametres - ChargeGroupe, pas de données")
        End Try
    End Sub

    ''' <summary>
    ''' Picking a class reloads its groups; a pick can also fire ComboBox2_textChanged, which runs
    ''' the same load again with the same result.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ChargeGroupe()
        Label29.Text = Nothing
        Label30.Visible = False
    End Sub

    ''' <summary>
    ''' Typing in ComboBox2 reloads the groups on each change, querying with the partial class text;
    ''' ChargeGroupe only reads ComboBox2, so it does not fire this handler again.
    ''' </summary>
    Private Sub ComboBox2_textChanged(sender As Object, e As EventArgs) Handles ComboBox2.TextChanged
        ChargeGroupe()
        Label29.Text = Nothing
        Label30.Visible = False
    End Sub

End Class
