' Builds per-student follow-up notebooks from an OLE DB database, after the user picks a school, a
' class, a student or "Tous" and a document model. The database path, provider and password are
' read from the INI file by init. Every loader must run after that, because each one opens its own
' connection with those values and closes it after reading. Choosing a school refills the classes
' and school details; choosing a class refills the students; choosing a document loads its titles
' and image. Button1 validates the selections and calls UnCahier once per chosen student, with the
' header and title flags taken from the two check boxes.
Imports System.Data.OleDb

Public Class ConstructionCahier
    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim Journal As New Lg
    ''' <summary>
    ''' These three paths are fixed. Every log line in the form goes to fFicLog, and init reads all
    ''' connection settings from fFicIni.
    ''' </summary>
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"      ' Chemin acces du fichier InI
    Dim fFicUtil As String = "C:\Casoar\user.txt"       ' Chemin d'accès du fichier User
    Dim fFicLog As String = "C:\Casoar\log.txt"         ' Chemin d'accès du fichier Log

    Dim FicBD As String = Nothing
    Dim ProviderBD As String = Nothing
    Dim PassWordBD As String = Nothing
    Dim TimerBD As String = Nothing
    Dim RepBD As String = Nothing

    ''' <summary>
    ''' source, provider and MotDePasse are filled by init from the [BASE] section. They stay
    ''' Nothing until init has run, so no query method can work before it.
    ''' </summary>
    Dim source As String = Nothing
    Dim provider As String = Nothing
    Dim MotDePasse As String = Nothing
    Dim RepImage As String = Nothing
    ''' <summary>
    ''' Two-state toggle for Button2: 0 means the next click only blanks the selections, 1 means the
    ''' next click does a full reset.
    ''' </summary>
    Dim iEfface As Integer = 0
    ''' <summary>
    ''' Title fields are filled by ChargeParamDoc from the chosen Document row. Both init and
    ''' ChargeParamDoc reset them first, so values from an earlier document never carry over.
    ''' </summary>
    Dim Titre As String = Nothing
    Dim STitre1 As String = Nothing
    Dim Stitre2 As String = Nothing
    Dim STitre3 As String = Nothing
    Dim DImage As String = Nothing
    ''' <summary>
    ''' School details are filled by ChargeParamEcole from the Ecole row matching ComboBox3. CP
    ''' comes from E_CP.
    ''' </summary>
    Dim NomEcole As String = Nothing
    Dim Adresse1 As String = Nothing
    Dim Adresse2 As String = Nothing
    Dim Adresse3 As String = Nothing
    Dim CP As String = Nothing
    Dim Ville As String = Nothing
    ''' <summary>
    ''' IDEleve and EPrenom are set by ChargeUnEleve. Only init resets them, to 0 and Nothing.
    ''' </summary>
    Dim IDEleve As Long = 0
    Dim EPrenom As String = Nothing
    ''' <summary>
    ''' Holds distinct Domaine values built by ChargeDomaineEleve. It is cleared at the start of
    ''' every call.
    ''' </summary>
    Dim tTabDomaine As New ArrayList
    ''' <summary>
    ''' 1 when My.Forms.Licence.VerifLicence returned True, else 0. While it is 0, ChargeEleve stops
    ''' after five student names.
    ''' </summary>
    Dim IlicenceOk As Integer = 0

    ''' <summary>
    ''' Public flags overwritten from CheckBox1 and CheckBox2 on every Button1 click. VerifChamps
    ''' can then force AvecEntete back to False.
    ''' </summary>
    Public AvecEntete As Boolean = True
    Public AvecTitre As Boolean = True

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Bouton quitter
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the selections and cached row values, reloads the connection settings, then rechecks
    ''' the licence. ComboBox3 (school) is left untouched, so a later ChargeClasse still queries the
    ''' current school.
    ''' </summary>
    Private Sub init()
        ' Initialisation du formulaire
        DateTimePicker1.Value = Now.Date.AddMonths(-3)
        DateTimePicker2.Value = Today
        ComboBox1.Text = Nothing
        ComboBox1.Items.Clear()
        ComboBox2.Text = Nothing
        ComboBox2.Items.Clear()
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
        RepImage = INI.ChargeOption(fFicIni, "[COM]", "RepertoireImage")
        RepBD = INI.ChargeOption(fFicIni, "[COM]", "Repertoire")
        Titre = Nothing
        STitre1 = Nothing
        Stitre2 = Nothing
        STitre3 = Nothing
        DImage = Nothing
        NomEcole = Nothing
        Adresse1 = Nothing
        Adresse2 = Nothing
        Adresse3 = Nothing
        CP = Nothing
        Ville = Nothing
        IDEleve = 0
        EPrenom = Nothing
        ' This runs last, so a licence failure cannot stop the settings above from loading.
        RechercheLicence()

    End Sub
    Private Sub RechercheLicence()
        ' Any exception from the licence check is swallowed and IlicenceOk keeps its previous
        ' value. On first load that value is 0, which means the five-student limit applies.
        Try
            If My.Forms.Licence.VerifLicence Then
                IlicenceOk = 1
            Else
                IlicenceOk = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ConstructionCahier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' init must come first because ChargeDoc and ChargeEcole open the base with the source,
        ' provider and password it reads.
        init()
        ChargeToolTip()
        ChargeDoc()
        ChargeEcole()
    End Sub
    Private Sub ChargeToolTip()
        ' Permet de créer les toolTips sur les boutons
        Dim toolbtn As New ToolTip
        toolbtn.SetToolTip(Me.Button1, "Construit le fichier Word final")
        toolbtn.SetToolTip(Me.Button2, "Efface les informations saisies sans supprimer les données enregistrées")
    End Sub
    ''' <summary>
    ''' The first click only blanks the class and student text. A second click re-runs init and
    ''' reloads the classes of the still-selected school, emptying the student list and cached
    ''' values. iEfface alternates between 0 and 1 on each click.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            If iEfface = 0 Then
                ComboBox1.Text = Nothing
                ComboBox2.Text = Nothing
                iEfface = 1
            Else
                init()
                ChargeClasse()
                iEfface = 0
            End If

        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message + " - ConstructionCahier - bouton effacer")
        End Try
    End Sub
    ''' <summary>
    ''' Fills ComboBox3 with distinct non-null E_Nom values from Ecole. It also clears the class and
    ''' student lists, since those depend on the school.
    ''' </summary>
    Private Sub ChargeEcole()
        Dim OleConnect As OleDbConnection = Nothing
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Ssql As String = Nothing
        Dim sNomEcole As String = Nothing
        Dim sAdresse1 As String = Nothing
        Try
            ComboBox3.Items.Clear()
            ComboBox3.Text = Nothing
            ComboBox1.Items.Clear()
            ComboBox1.Text = Nothing
            ComboBox2.Items.Clear()
            ComboBox2.Text = Nothing
            Journal.EcrireLog(fFicLog, "ChargeEcole")
            OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(OleConnect)
            Ssql = "SELECT * FROM Ecole;"
            With OleCmd
                .Connection = OleConnect
                .CommandType = CommandType.Text
                .CommandText = Ssql
                OleReader = .ExecuteReader
            End With
            If Not OleReader.HasRows Then
                Journal.EcrireLog(fFicLog, "ChargeEcole, pas de données")
            Else
                Do While OleReader.Read()
                    If Not IsDBNull(OleReader("E_Nom")) Then
                        ' Items.Contains compares values, not references, so a school name found
                        ' in two rows is listed once.
                        If Not ComboBox3.Items.Contains(OleReader("E_Nom")) Then
                            ComboBox3.Items.Add(OleReader("E_Nom"))
                        End If
                    End If
                Loop
            End If
            OleReader.Close()
            SGBD.Deconnexion(OleConnect)
            Ssql = Nothing
        Catch ex As Exception
            ' The connection is closed here too, so a failed read does not leave it open.
            Journal.EcrireLog(fFicLog, ex.Message + " - ChargeEcole, pas de données")
            SGBD.Deconnexion(OleConnect)
        End Try
    End Sub
    ''' <summary>
    ''' Fills ComboBox1 with the distinct non-null classes of students whose Ecole matches the ID of
    ''' the school named in ComboBox3. The student list is cleared because it depends on the class.
    ''' </summary>
    Private Sub ChargeClasse()
        Dim OleConnect As OleDbConnection
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Ssql As String = Nothing
        Dim Classe As String = Nothing

        Try
            Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeClasses")
            ComboBox2.Text = Nothing
            ComboBox2.Items.Clear()
            ComboBox1.Text = Nothing
            ComboBox1.Items.Clear()
            OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(OleConnect)
            ' OLE DB binds ? markers by position, not by name. The single value bound below is the
            ' school name from ComboBox3.
            Ssql = "SELECT Classe from Eleve Where Ecole=(select ID_Ecole from Ecole where E_Nom=?);"
            With OleCmd
                .Connection = OleConnect
                .CommandType = CommandType.Text
                .CommandText = Ssql
                .Parameters.AddWithValue("@Ecole", Me.ComboBox3.Text)
                OleReader = .ExecuteReader
            End With
            If Not OleReader.HasRows Then
                Journal.EcrireLog(fFicLog, "ChargeClasses, pas de données")
            Else
                Do While OleReader.Read()
                    If Not IsDBNull(OleReader("Classe")) Then
                        If Not ComboBox1.Items.Contains(OleReader("Classe")) Then
                            ComboBox1.Items.Add(OleReader("Classe"))
                        End If
                    End If
                Loop
            End If
            OleReader.Close()
            SGBD.Deconnexion(OleConnect)
            Ssql = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message + " ConstructionCahier - ChargeClasses, pas de données")
        End Try
    End Sub
    ''' <summary>
    ''' Picking a class reloads its students.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ChargeEleve()
    End Sub
    ''' <summary>
    ''' Fills ComboBox2 with "Tous" followed by the distinct NomPrenom values of students in the
    ''' chosen class and school. NomEleve actually holds the class text from ComboBox1.
    ''' </summary>
    Private Sub ChargeEleve()
        Dim OleConnect As OleDbConnection
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Ssql As String = Nothing
        Dim Classe As String = Nothing
        Dim NomEleve As String = Nothing
        Dim iCmpt As Integer = 0
        Try
            Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeEleve")
            ComboBox2.Items.Clear()
            ComboBox2.Text = Nothing
            NomEleve = ComboBox1.Text
            OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(OleConnect)
            ' "Tous" is added before any student, so it is always item 0. Button1 treats it as a
            ' request for every listed student.
            If Not ComboBox2.Items.Contains("Tous") Then
                ComboBox2.Items.Add("Tous")
            End If
            ' Parameters are bound in order: class first, then school name. Swapping the two
            ' AddWithValue calls below would swap their meaning.
            Ssql = "SELECT * FROM Eleve where Classe like ? AND Ecole=(select ID_Ecole from Ecole where E_Nom=?);"
            With OleCmd
                .Connection = OleConnect
                .CommandType = CommandType.Text
                .CommandText = Ssql
                .Parameters.AddWithValue("@Classe", NomEleve)
                .Parameters.AddWithValue("@Ecole", Me.ComboBox3.Text)
                OleReader = .ExecuteReader
            End With
            If Not OleReader.HasRows Then
                Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeEleve, pas de données")
            Else
                Do While OleReader.Read()
                    If Not IsDBNull(OleReader("Classe")) Then
                        ' Only rows with a non-null Classe are listed, and duplicates are detected
                        ' by NomPrenom. Two students sharing the same NomPrenom in one class
                        ' therefore appear once.
                        If Not ComboBox2.Items.Contains(OleReader("NomPrenom")) Then
                            ComboBox2.Items.Add(OleReader("NomPrenom"))
                            iCmpt = iCmpt + 1
                            ' Without a valid licence the loop stops after the fifth added name.
                            ' With 30 students in the class, the list holds "Tous" plus 5 names,
                            ' and "Tous" then covers only those 5.
                            If IlicenceOk = 0 Then
                                If iCmpt = 5 Then
                                    Exit Do
                                End If
                            End If
                        End If
                    End If
                Loop
            End If
            OleReader.Close()
            SGBD.Deconnexion(OleConnect)
            Ssql = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message + " ConstructionCahier - ChargeEleve, pas de données")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the student by class, school and NomPrenom, and stores ID_Eleve and Prenom in the
    ''' form fields. When several rows match, the last row read wins. When none match, the previous
    ''' IDEleve and EPrenom stay as they were.
    ''' </summary>
    Private Sub ChargeUnEleve(Eleve As String)
        Dim OleConnect As OleDbConnection
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Ssql As String = Nothing
        Dim Classe As String = Nothing
        Try
            Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeUnEleve")
            Classe = ComboBox1.Text
            OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(OleConnect)
            ' Three positional parameters in this order: class, school name, NomPrenom.
            Ssql = "SELECT * FROM Eleve where Classe like ? AND Ecole=(select ID_Ecole from Ecole where E_Nom=?) and NomPrenom like ?;"
            Journal.EcrireLog(fFicLog, Ssql)
            With OleCmd
                .Connection = OleConnect
                .CommandType = CommandType.Text
                .CommandText = Ssql
                .Parameters.AddWithValue("@Classe", Classe)
                .Parameters.AddWithValue("@Ecole", Me.ComboBox3.Text)
                .Parameters.AddWithValue("@NomPrenom", Eleve)
                OleReader = .ExecuteReader
            End With
            If Not OleReader.HasRows Then
                Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeUnEleve, pas de données")
            Else
                Do While OleReader.Read()
                    If Not IsDBNull(OleReader("ID_Eleve")) Then
                        IDEleve = OleReader("ID_Eleve")
                        EPrenom = OleReader("Prenom")
                    End If
                Loop
            End If
            OleReader.Close()
            SGBD.Deconnexion(OleConnect)
            Ssql = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message + " ConstructionCahier - ChargeUnEleve, pas de données")
        End Try
    End Sub
    ''' <summary>
    ''' Only a warning: the selection is not undone when no class is set.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox1.Text = Nothing Then
            MessageBox.Show("Par pitié, indiquez-moi dans quelle classe je dois aller chercher les élèves !", "Attention", MessageBoxButtons.OK)
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when school, class and student are all set, checked in that order, so only
    ''' the first missing one is reported. A missing document is not an error: it just turns the
    ''' header off.
    ''' </summary>
    Private Function VerifChamps() As Boolean
        Try
            ' Unchecking CheckBox1 here also changes what the next Button1 click reads. AvecEntete
            ' is set after Button1 has already copied the check box.
            If ComboBox4.Text = Nothing Then
                CheckBox1.Checked = False
                AvecEntete = False
            End If
            If ComboBox3.Text = Nothing Then
                MessageBox.Show("Il faudrait m'indiquer l'école dans laquelle je dois chercher la classe !", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If ComboBox1.Text = Nothing Then
                MessageBox.Show("Dites moi ! je ne peux pas deviner la classe dans la quelle chercher les élèves !", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If ComboBox2.Text = Nothing Then
                MessageBox.Show("Ok, mais, de quel élève dois-je créer le cahier de suivi ?", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Flags are copied from the check boxes before VerifChamps, which may still set AvecEntete to
    ''' False.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim i As Integer = 0
        If CheckBox1.Checked = False Then
            AvecEntete = False
        Else
            AvecEntete = True
        End If
        If CheckBox2.Checked = False Then
            AvecTitre = False
        Else
            AvecTitre = True
        End If
        If VerifChamps() Then
            If ComboBox2.Text <> "Tous" Then
                UnCahier(ComboBox2.Text)
            Else
                ' With "Tous" selected, UnCahier is called once for each listed name, skipping the
                ' "Tous" entry at index 0. The five-name licence limit applied in ChargeEleve
                ' therefore also caps how many notebooks are made.
                For i = 0 To ComboBox2.Items.Count - 1
                    If ComboBox2.Items(i) <> "Tous" Then
                        UnCahier(ComboBox2.Items(i))
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles only the single-student case. With "Tous" selected it does nothing, and any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub CreationCahier()
        Try
            If ComboBox2.Text <> "Tous" Then
                If ComboBox2.Text <> Nothing Then
                    UnCahier(ComboBox2.Text)
                Else
                    MessageBox.Show("Sans connaitre le nom de l'élève, comment voullez-vous que je m'en sorte ?", "Attention", MessageBoxButtons.OK)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' sSQL is run with Valeurs bound to its ? parameters, in order. The caller must pass a complete
    ''' query that returns a Domaine column.
    ''' </summary>
    Private Sub ChargeDomaineEleve(sSQL As String, ParamArray Valeurs() As Object)
        Dim OleConnect As OleDbConnection
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Classe As String = Nothing
        Dim NomEleve As String = Nothing
        Dim iCmpt As Integer = 0
        Try
            tTabDomaine.Clear()
            Journal.EcrireLog(fFicLog, "ChargeDomaineEleve, sSQL= ")
            Journal.EcrireLog(fFicLog, sSQL)
            OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(OleConnect)
            With OleCmd
                .Connection = OleConnect
                .CommandType = CommandType.Text
                .CommandText = sSQL
                ' Each value gets the same parameter name. This works because OLE DB matches ?
                ' markers by position, so Valeurs must follow the order of the markers in sSQL.
                For Each Valeur As Object In Valeurs
                    .Parameters.AddWithValue("@Valeur", Valeur)
                Next
                OleReader = .ExecuteReader
            End With
            If Not OleReader.HasRows Then
                Journal.EcrireLog(fFicLog, "ChargeDomaineEleve, pas de données à la requête ")
            Else
                Do While OleReader.Read()
                    If Not IsDBNull(OleReader("Domaine")) Then
                        ' Each domain is kept once, in order of first appearance. For rows A, B,
                        ' A, C the table holds A, B, C.
                        If Not tTabDomaine.Contains(OleReader("Domaine")) Then
                            tTabDomaine.Add(OleReader("Domaine"))
                        End If
                    End If
                Loop
            End If
            ' The count is logged even when the query returned nothing, giving 0.
            Journal.EcrireLog(fFicLog, "ChargeDomaineEleve, le tableau tTabDomaine contient  :" + tTabDomaine.Count.ToString)
            OleReader.Close()
            SGBD.Deconnexion(OleConnect)
            sSQL = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeDomaineEleve " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The class list is rebuilt before the school details are loaded. Both use the text ComboBox3
    ''' holds at this point.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        ChargeClasse()
        ChargeParamEcole()
    End Sub
    ''' <summary>
    ''' Fills ComboBox4 with the distinct non-null D_Nom values of Document. Emptying it first also
    ''' clears any document choice, which VerifChamps then treats as no header.
    ''' </summary>
    Private Sub ChargeDoc()
        Dim OleConnect As OleDbConnection
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Ssql As String = Nothing
        Dim sNomDoc As String = Nothing
        Try
            ComboBox4.Text = Nothing
            ComboBox4.Items.Clear()
            Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeDocument")
            OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(OleConnect)
            Ssql = "SELECT * FROM Document;"
            With OleCmd
                .Connection = OleConnect
                .CommandType = CommandType.Text
                .CommandText = Ssql
                OleReader = .ExecuteReader
            End With
            If Not OleReader.HasRows Then
                Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeDocument, pas de données")
            Else
                Do While OleReader.Read()
                    If Not IsDBNull(OleReader("D_Nom")) Then
                        If Not ComboBox4.Items.Contains(OleReader("D_Nom")) Then
                            ComboBox4.Items.Add(OleReader("D_Nom"))
                        End If
                    End If
                Loop
            End If
            OleReader.Close()
            SGBD.Deconnexion(OleConnect)
            Ssql = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message + " ConstructionCahier - ChargeDocument, pas de données")
        End Try
    End Sub
    ''' <summary>
    ''' Choosing a document reloads its titles and image.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ChargeParamDoc()
    End Sub
    ''' <summary>
    ''' Reads the Document row whose D_Nom matches ComboBox4. The fields are reset first, so a
    ''' column that is null, or a missing row, leaves Nothing rather than the previous document's
    ''' value.
    ''' </summary>
    Private Sub ChargeParamDoc()
        Dim OleConnect As OleDbConnection
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Ssql As String = Nothing
        Dim sNomDoc As String = Nothing
        Dim sNomEcole As String = Nothing
        Try
            Titre = Nothing
            STitre1 = Nothing
            Stitre2 = Nothing
            STitre3 = Nothing
            DImage = Nothing
            Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeParamDoc")
            OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(OleConnect)
            Ssql = "SELECT * FROM Document WHERE D_Nom like ?;"
            With OleCmd
                .Connection = OleConnect
                .CommandType = CommandType.Text
                .CommandText = Ssql
                .Parameters.AddWithValue("@D_Nom", Me.ComboBox4.Text)
                OleReader = .ExecuteReader
            End With
            If Not OleReader.HasRows Then
                Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeParamDoc, pas de données")
            Else
                ' Each row read overwrites the fields. With several matching rows, the last
                ' non-null value of each column is kept.
                Do While OleReader.Read()
                    If Not IsDBNull(OleReader("Titre")) Then
                        Titre = OleReader("Titre")
                    End If
                    If Not IsDBNull(OleReader("SousTitre1")) Then
                        STitre1 = OleReader("SousTitre1")
                    End If
                    If Not IsDBNull(OleReader("SousTitre2")) Then
                        Stitre2 = OleReader("SousTitre2")
                    End If
                    If Not IsDBNull(OleReader("SousTitre3")) Then
                        STitre3 = OleReader("SousTitre3")
                    End If
                    If Not IsDBNull(OleReader("D_Image")) Then
                        DImage = OleReader("D_Image")
                    End If
                Loop
            End If
            OleReader.Close()
            SGBD.Deconnexion(OleConnect)
            Ssql = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message + " ConstructionCahier - ChargeParamDocument, erreur")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the address of the school chosen in ComboBox3 into the form fields. As in
    ''' ChargeParamDoc, the fields are reset first and the last non-null value per column wins.
    ''' </summary>
    Private Sub ChargeParamEcole()
        Dim OleConnect As OleDbConnection
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Ssql As String = Nothing
        Dim sNomDoc As String = Nothing
        Dim sNomEcole As String = Nothing
        Try
            NomEcole = Nothing
            Adresse1 = Nothing
            Adresse2 = Nothing
            Adresse3 = Nothing
            CP = Nothing
            Ville = Nothing
            Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeParamEcole")
            OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(OleConnect)
            Ssql = "SELECT * FROM Ecole WHERE E_Nom like ?;"
            With OleCmd
                .Connection = OleConnect
                .CommandType = CommandType.Text
                .CommandText = Ssql
                .Parameters.AddWithValue("@E_Nom", Me.ComboBox3.Text)
                OleReader = .ExecuteReader
            End With
            If Not OleReader.HasRows Then
                Journal.EcrireLog(fFicLog, "ConstructionCahier - ChargeParamEcole, pas de données")
            Else
                Do While OleReader.Read()
                    If Not IsDBNull(OleReader("E_Nom")) Then
                        NomEcole = OleReader("E_Nom")
                    End If
                    If Not IsDBNull(OleReader("E_Adresse1")) Then
                        Adresse1 = OleReader("E_Adresse1")
                    End If
                    If Not IsDBNull(OleReader("E_Adresse2")) Then
                        Adresse2 = OleReader("E_Adresse2")
                    End If
                    If Not IsDBNull(OleReader("E_Adresse3")) Then
                        Adresse3 = OleReader("E_Adresse3")
                    End If
                    If Not IsDBNull(OleReader("E_CP")) Then
                        CP = OleReader("E_CP")
                    End If
                    If Not IsDBNull(OleReader("E_Ville")) Then
                        Ville = OleReader("E_Ville")
                    End If
                Loop
            End If
            OleReader.Close()
            SGBD.Deconnexion(OleConnect)
            Ssql = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message + " ConstructionCahier - ChargeParamEcole, erreur")
        End Try
    End Sub
End Class
