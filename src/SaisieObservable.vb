' Drives a form for recording whether pupils have met one observable: the user picks a school,
' then a class, then a group, and the matching pupils fill CheckedListBox1. The observables
' offered come from the four path segments of Cahier.Arbre. Each combo's SelectedIndexChanged
' handler loads the next level, so the lists must be filled in the order school, class, group,
' observable. Choosing an observable sets IDObser and ticks each pupil from their CarnetSuivi
' record; Button2 writes the ticks back as inserts or updates. The shared arrays tTabEleve and
' tTabObservable map displayed names and titles back to database IDs for the other methods.
Imports System.Data.OleDb
Imports System.IO

Public Class SaisieObservable


    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim Journal As New Lg
    ''' <summary>
    ''' Fixed paths: init reads the connection settings and image folder from the ini file, and
    ''' every trace and error message is appended to the log file.
    ''' </summary>
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"
    Dim fFicUtil As String = "C:\Casoar\user.txt"
    Dim fFicLog As String = "C:\Casoar\log.txt"

    Dim FicBD As String = Nothing
    Dim ProviderBD As String = Nothing
    Dim PassWordBD As String = Nothing
    Dim TimerBD As String = Nothing
    Dim RepBD As String = Nothing
    Dim source As String = Nothing
    Dim provider As String = Nothing
    Dim MotDePasse As String = Nothing
    Dim RepImage As String = Nothing
    ''' <summary>
    ''' One entry per distinct observable title, stored as "ID_observable|Titre|Apparence";
    ''' ComboBox3_SelectedIndexChanged reads it back to find the chosen ID.
    ''' </summary>
    Dim tTabObservable() As String
    ''' <summary>
    ''' Number of filled entries in tTabObservable; because of how the array grows, it always has
    ''' one more slot than this.
    ''' </summary>
    Dim iTIndex As Integer = 0
    ''' <summary>
    ''' Holds the chosen observable's ID as text; it is set to "0" while none is chosen and is
    ''' parsed to a number when SQL is built.
    ''' </summary>
    Dim IDObser As String = Nothing
    ''' <summary>
    ''' One entry per listed pupil, stored as "ID_Eleve|NomPrenom", in the same order the names were
    ''' added to CheckedListBox1.
    ''' </summary>
    Dim tTabEleve() As String
    Dim iTIndexTabEleve As Integer = 0
    Dim tTabCase() As String
    Dim iTabCase As Integer = 0
    ''' <summary>
    ''' Single tooltip shared by all rows of CheckedListBox1; its text is replaced as the mouse
    ''' moves over a different pupil.
    ''' </summary>
    Dim infoBulle As New ToolTip()


    ''' <summary>
    ''' init must run first, because it reads the connection settings that ChargeEcole needs to open
    ''' the database.
    ''' </summary>
    Private Sub SaisieObservable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        init()
        ChargeEcole()
    End Sub

    ''' <summary>
    ''' Empties every combo, the pupil list, the observable array and the labels, then reloads the
    ''' settings. Button3 also calls it to restart the selection.
    ''' </summary>
    Private Sub init()
        ComboBox1.Items.Clear()
        ComboBox1.Text = Nothing
        ComboBox2.Items.Clear()
        ComboBox2.Text = Nothing
        ComboBox3.Items.Clear()
        ComboBox3.Text = Nothing
        ComboBox4.Items.Clear()
        ComboBox4.Text = Nothing
        CheckedListBox1.Items.Clear()
        tTabObservable = Nothing
        iTIndex = 0
        IDObser = 0
        Label5.Text = Nothing
        Label6.Text = Nothing
        Label7.Text = Nothing
        Label8.Text = Nothing
        Label9.Text = Nothing
        ' Values come from the [BASE] and [COM] sections of the ini file. Every later query opens
        ' its connection with source, provider and MotDePasse.
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
        RepImage = INI.ChargeOption(fFicIni, "[COM]", "RepertoireImage")
    End Sub


    ''' <summary>
    ''' Adds each non-null, distinct E_Nom to ComboBox4 and empties the class list. ComboBox4 is not
    ''' cleared here; the Contains test stops names being duplicated when Button3 or Button6 reload
    ''' the list.
    ''' </summary>
    Private Sub ChargeEcole()
        Dim Conn As OleDbConnection
        Dim Commande As OleDbCommand = New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim SQL1 As String = Nothing
        Dim Req As String = Nothing


        Try
            Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeEcole")
            ComboBox1.Text = Nothing
            ComboBox1.Items.Clear()
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            SQL1 = "SELECT * from Ecole;"
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = SQL1
                MyReader = .ExecuteReader
            End With
            ' HasRows is False when the query returns nothing, and False compares equal to 0, so
            ' this branch only logs the empty result.
            If MyReader.HasRows = 0 Then
                Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeEcoles, pas de données")
            Else
                While MyReader.Read
                    If Not IsDBNull(MyReader.Item("E_Nom")) Then
                        If (Not ComboBox4.Items.Contains(MyReader.Item("E_Nom"))) Then
                            ComboBox4.Items.Add(MyReader.Item("E_Nom"))
                        End If
                    End If
                End While
            End If
            MyReader.Close()
            SGBD.Deconnexion(Conn)
            SQL1 = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable- ChargeEcoles, Erreur")
        End Try

    End Sub
    ''' <summary>
    ''' Fills ComboBox1 with the distinct, non-null Classe values of pupils whose Ecole matches the
    ''' ID of the school named in ComboBox4.
    ''' </summary>
    Private Sub ChargeClasse()
        Dim Conn As OleDbConnection
        Dim Commande As OleDbCommand = New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim SQL1 As String = Nothing
        Dim Req As String = Nothing


        Try
            Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeClasses")
            ComboBox1.Text = Nothing
            ComboBox1.Items.Clear()
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            ' Single quotes in the school name are doubled so the name stays inside the SQL
            ' literal; for example, O'Neil becomes O''Neil.
            SQL1 = "SELECT Classe from Eleve Where Ecole=(select ID_Ecole from Ecole where E_Nom='" & Replace(ComboBox4.Text, "'", "''") & "');"
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = SQL1
                MyReader = .ExecuteReader
            End With
            If MyReader.HasRows = 0 Then
                Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeClasses, pas de données")
            Else
                While MyReader.Read
                    If Not IsDBNull(MyReader.Item("Classe")) Then
                        If (Not ComboBox1.Items.Contains(MyReader.Item("Classe"))) Then
                            ComboBox1.Items.Add(MyReader.Item("Classe"))
                        End If
                    End If
                End While
            End If
            MyReader.Close()
            SGBD.Deconnexion(Conn)
            SQL1 = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - ChargeClasses, pas de données")
        End Try

    End Sub


    ''' <summary>
    ''' Choosing a class loads that class's groups. The pupils and observables load only once a
    ''' group is chosen.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ChargeGroupe()
    End Sub

    ''' <summary>
    ''' Lists the distinct Groupe values for the chosen class and school, then appends the extra
    ''' choice "Tous".
    ''' </summary>
    Private Sub ChargeGroupe()
        Dim Conn As OleDbConnection
        Dim Commande As OleDbCommand = New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim Classe As String = Nothing
        Dim SQL1 As String = Nothing
        Dim Req As String = Nothing


        Try
            Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeGroupe")

            Classe = Replace(ComboBox1.Text, "'", "''")
            ComboBox2.Text = Nothing
            ComboBox2.Items.Clear()
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            ' The pattern has no wildcards, so LIKE acts as an exact match on the class name.
            SQL1 = "SELECT Groupe FROM Eleve where Classe like '" & Classe & "' AND Ecole=(select ID_Ecole from Ecole where E_Nom='" & Replace(ComboBox4.Text, "'", "''") & "');"
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = SQL1
                MyReader = .ExecuteReader
            End With
            If MyReader.HasRows = 0 Then
                Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeGroupe, pas de données")
            Else
                While MyReader.Read
                    If Not IsDBNull(MyReader.Item("Groupe")) Then
                        If (Not ComboBox2.Items.Contains(MyReader.Item("Groupe"))) Then
                            ComboBox2.Items.Add(MyReader.Item("Groupe"))
                        End If
                    End If
                End While
            End If
            MyReader.Close()
            ' "Tous" is added after the real groups, even when none were found, so the user can
            ' always pick every pupil of the class.
            ComboBox2.Items.Add("Tous")
            SGBD.Deconnexion(Conn)
            SQL1 = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - ChargeGroupe, pas de données")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds CheckedListBox1 and tTabEleve together from the pupils of the chosen school, class
    ''' and group. All pupils start unticked, and the check-all button is shown again.
    ''' </summary>
    Private Sub ChargeEleve()
        Dim Conn As OleDbConnection
        Dim Commande As OleDbCommand = New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim SQL2 As String = Nothing
        Dim Classe As String = Nothing
        Dim Eleve As String = Nothing
        Dim nom As String = Nothing
        Dim Licence As Integer = 0

        Try
            Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeEleve")
            ' Without a valid licence, the loop below stops after a fixed number of pupils.
            If My.Forms.Licence.VerifLicence() Then
                Licence = 1
            Else
                Licence = 0
            End If
            Classe = Replace(ComboBox1.Text, "'", "''")
            CheckedListBox1.Items.Clear()
            Button7.Visible = False
            Button1.Visible = True
            tTabEleve = Nothing
            iTIndexTabEleve = 0
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            ' "Tous" drops the Groupe filter, so every pupil of the class in that school is
            ' listed.
            If (ComboBox2.Text = "Tous") Then
                SQL2 = "SELECT * FROM Eleve where Classe like '" & Classe & "' AND Ecole=(select ID_Ecole from Ecole where E_Nom='" & Replace(ComboBox4.Text, "'", "''") & "');"
            Else
                SQL2 = "SELECT * FROM Eleve where Classe like '" & Classe & "' AND Groupe like '" & Replace(ComboBox2.Text, "'", "''") & "' AND Ecole=(select ID_Ecole from Ecole where E_Nom='" & Replace(ComboBox4.Text, "'", "''") & "');"
            End If
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = SQL2
                MyReader = .ExecuteReader
            End With
            If MyReader.HasRows = 0 Then
                Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeEleve, pas de données")
            Else
                While MyReader.Read
                    ' Rows with a null Classe or Groupe are skipped. A pupil whose NomPrenom is
                    ' already listed is also skipped, so two pupils with the same name show as one
                    ' entry.
                    If ((Not IsDBNull(MyReader.Item("Classe"))) AndAlso (Not IsDBNull(MyReader.Item("Groupe")))) Then
                        If Not CheckedListBox1.Items.Contains(MyReader.Item("NomPrenom")) Then
                            CheckedListBox1.Items.Add(MyReader.Item("NomPrenom"))
                            Eleve = MyReader.Item("ID_Eleve") & "|" & MyReader.Item("NomPrenom")
                            ' The array is resized to one slot past the new entry. After three
                            ' pupils, iTIndexTabEleve is 3 and the upper bound is 3: slots 0 to 2
                            ' are filled and slot 3 is empty.
                            ReDim Preserve tTabEleve(0 To iTIndexTabEleve + 1)
                            tTabEleve(iTIndexTabEleve) = Eleve
                            iTIndexTabEleve = iTIndexTabEleve + 1
                            If Licence = 0 Then
                                ' The count is raised before this test, so the fifth pupil takes
                                ' it to 5, which is more than 4; the reader is closed and the
                                ' method returns with five names listed.
                                If iTIndexTabEleve > 4 Then
                                    MyReader.Close()
                                    SGBD.Deconnexion(Conn)
                                    SQL2 = Nothing
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End While
            End If
            MyReader.Close()
            SGBD.Deconnexion(Conn)
            SQL2 = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - ChargeEleve")
        End Try
    End Sub

    ''' <summary>
    ''' A new group reloads the pupils and the observables; any earlier observable choice is cleared
    ''' by ChargeObservable.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ChargeEleve()
        ChargeObservable()

    End Sub
    ''' <summary>
    ''' Ticks every listed pupil, then swaps Button1 for Button7 so the same spot offers "untick
    ''' all".
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ligne As Integer = 0
        Try
            For ligne = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(ligne, True)
            Next
            Button7.Visible = True
            Button1.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The reverse of Button1: unticks every pupil and shows Button1 again.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim ligne As Integer
        Try
            For ligne = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(ligne, False)
            Next
            Button7.Visible = False
            Button1.Visible = True
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Clears the observable choice and fills ComboBox3 with the titles of the observables whose
    ''' Domaine, SousDomaine, Objectif and Attendu match the four segments of Cahier.Arbre.
    ''' </summary>
    Private Sub ChargeObservable()
        Dim cheminCahier As String = Nothing
        Dim Conn As OleDbConnection
        Dim Commande As OleDbCommand = New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim SQL7 As String = Nothing
        Dim Domain As String = Nothing
        Dim SousDomain As String = Nothing
        Dim Objectif As String = Nothing
        Dim Attendu As String = Nothing
        Dim Apparence As String = Nothing
        Dim AttenduLog As String = Nothing
        Dim choix_observable As String = Nothing
        Dim varObs As String = Nothing

        Try
            ComboBox3.Items.Clear()
            ComboBox3.Text = Nothing
            iTIndex = 0
            tTabObservable = Nothing
            Label9.Text = Nothing
            ' The segments at positions 0 to 3 of Cahier.Arbre, taken with a backslash separator,
            ' go into the query with their quotes doubled. Labels 5 to 8 show the same segments
            ' unaltered.
            cheminCahier = Cahier.Arbre
            Domain = Replace(TX.mot3(0, cheminCahier, "\"c), "'", "''")
            SousDomain = Replace(TX.mot3(1, cheminCahier, "\"c), "'", "''")
            Objectif = Replace(TX.mot3(2, cheminCahier, "\"c), "'", "''")
            Attendu = Replace(TX.mot3(3, cheminCahier, "\"c), "'", "''")
            Label5.Text = TX.mot3(0, cheminCahier, "\"c)
            Label6.Text = TX.mot3(1, cheminCahier, "\"c)
            Label7.Text = TX.mot3(2, cheminCahier, "\"c)
            Label8.Text = TX.mot3(3, cheminCahier, "\"c)


            Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeObservable")
            choix_observable = Replace(ComboBox3.Text, "'", "''")
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            SQL7 = "SELECT * from Observable where Domaine like '" & Domain & "' AND SousDomaine like '" & SousDomain & "' AND Objectif like '" & Objectif & "'AND Attendu like '" & Attendu & "' ORDER BY Titre;"
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = SQL7
                MyReader = .ExecuteReader
            End With
            ' When nothing matches, the method disconnects and returns, leaving ComboBox3 and
            ' tTabObservable empty.
            If MyReader.HasRows = 0 Then
                Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeObservable, pas de d'Attendu trouvé")
                SGBD.Deconnexion(Conn)
                Exit Sub
            Else
                While MyReader.Read
                    If Not IsDBNull(MyReader.Item("Titre")) Then
                        If (Not ComboBox3.Items.Contains(MyReader.Item("Titre"))) Then
                            ComboBox3.Items.Add(MyReader.Item("Titre"))
                            If Not IsDBNull(MyReader.Item("Apparence")) Then
                                Apparence = MyReader.Item("Apparence")
                            Else
                                Apparence = ""
                            End If
                            ' The array grows in the same way as tTabEleve, keeping one empty slot
                            ' at the end; titles are de-duplicated through ComboBox3, so only the
                            ' first ID for a repeated title is kept.
                            ReDim Preserve tTabObservable(0 To iTIndex + 1)
                            tTabObservable(iTIndex) = MyReader.Item("ID_observable").ToString & "|" & MyReader.Item("Titre") & "|" & Apparence
                            iTIndex += 1
                        End If
                    End If
                End While
            End If
            MyReader.Close()
            SGBD.Deconnexion(Conn)
            SQL7 = Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - ChargeObservable, pas de données")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the chosen title in tTabObservable to set IDObser and show its Apparence in Label9,
    ''' then ticks the pupils from their saved records.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Dim i As Integer = 0

        IDObser = 0

        Try
            ' Count minus 2 skips the trailing empty slot: with three observables the array has 4
            ' slots and i runs from 0 to 2. If several entries match, the last one wins.
            For i = 0 To tTabObservable.Count - 2
                If TX.mot2(1, tTabObservable(i)) = ComboBox3.Text Then
                    IDObser = TX.mot2(0, tTabObservable(i))
                    Label9.Text = TX.mot2(2, tTabObservable(i))
                End If
            Next
            ' Runs even when no title matched, in which case IDObser stays "0".
            ChargeDonneesCahier()
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - Choix observable")
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restarts the form the same way as loading it.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        init()
        ChargeEcole()
    End Sub

    ''' <summary>
    ''' For every listed pupil, ticked or not, writes one CarnetSuivi row for the current
    ''' observable, dated today, with Valide set to the tick state. An existing row is updated;
    ''' otherwise a new row is inserted.
    ''' </summary>
    Private Sub AjoutAuCahier()
        Dim Conn As OleDbConnection = Nothing
        Dim Commande As OleDbCommand = New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim IDEleve As String
        Dim cpt As Integer
        Dim IDCarnet As Long = 0
        Dim existe As Integer = 0
        Dim SQL9 As String = Nothing
        Dim Domain As String = Nothing
        Dim SousDomain As String = Nothing
        Dim Objectif As String = Nothing
        Dim Attendu As String = Nothing
        Dim Date_Max As String = Nothing
        Dim cheminCahier As String = Nothing
        Dim choix_observable As String = Nothing
        Dim id_CS As Long = 0
        Dim Val As Integer = 0
        Dim AttenduLog As String = Nothing
        Dim Req As String = Nothing
        Dim NomPrenom As String = Nothing
        Dim cpt2 As Integer = 0

        Try
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)

            ' Unticked pupils are written too, so they are recorded as not valid rather than left
            ' without a row.
            For cpt = 0 To (CheckedListBox1.Items.Count - 1)
                ' The ID comes from tTabEleve by the displayed name, which is why names must be
                ' unique in the list.
                IDEleve = TrouveIDEleve(CheckedListBox1.Items(cpt).ToString)
                SQL9 = "SELECT * From CarnetSuivi WHERE ID_Observable =" & Long.Parse(IDObser) & " AND ID_Eleve=" & IDEleve & ";"
                With Commande
                    .Connection = Conn
                    .CommandType = CommandType.Text
                    .CommandText = SQL9
                    MyReader = .ExecuteReader
                End With
                If MyReader.HasRows = 0 Then
                    existe = 0
                Else
                    existe = 1
                    ' If several rows exist for the same observable and pupil, the loop keeps the
                    ' last ID_CarnetS, and only that row is updated.
                    While MyReader.Read
                        If Not IsDBNull(MyReader.Item("ID_CarnetS")) Then
                            IDCarnet = MyReader.Item("ID_CarnetS")
                        End If
                    End While
                End If
                MyReader.Close()
                SQL9 = Nothing

                If existe = 0 Then
                    If (CheckedListBox1.GetItemChecked(cpt) = True) Then
                        ' Date.Today is joined into the text, so the stored date is in the
                        ' machine's current short date format.
                        SQL9 = "INSERT INTO CarnetSuivi (DateSaisie, Valide, ID_Observable, ID_Eleve) VALUES('" & Date.Today & "',TRUE,'" & Long.Parse(IDObser) & "','" & IDEleve & "');"
                    Else
                        SQL9 = "INSERT INTO CarnetSuivi (DateSaisie, Valide, ID_Observable, ID_Eleve) VALUES('" & Date.Today & "',FALSE,'" & Long.Parse(IDObser) & "','" & IDEleve & "');"
                    End If
                Else
                    If (CheckedListBox1.GetItemChecked(cpt) = True) Then
                        SQL9 = "UPDATE CarnetSuivi set DateSaisie='" & Date.Today & "', Valide=TRUE,ID_Observable='" & Long.Parse(IDObser) & "', ID_Eleve='" & IDEleve & "'Where ID_CarnetS=" & IDCarnet & ";"
                    Else
                        SQL9 = "UPDATE CarnetSuivi set DateSaisie='" & Date.Today & "', Valide=FALSE,ID_Observable='" & Long.Parse(IDObser) & "', ID_Eleve='" & IDEleve & "'Where ID_CarnetS=" & IDCarnet & ";"
                    End If
                End If
                With Commande
                    .Connection = Conn
                    .CommandType = CommandType.Text
                    .CommandText = SQL9
                    .ExecuteNonQuery()
                End With
                cpt2 = 1
            Next
            SGBD.Deconnexion(Conn)
            SQL9 = Nothing

            ' The observable choice is cleared after saving, but IDObser keeps its value.
            ComboBox3.Text = Nothing
            Label9.Text = Nothing

        Catch ex As Exception
            ' After logging, disconnecting and showing the message, the exception is rethrown so
            ' that Button2_Click skips its success message and the reload.
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - AjoutAuCahier, pas de données")
            SGBD.Deconnexion(Conn)
            MessageBox.Show(ex.Message, "Enregistrement", MessageBoxButtons.OK)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Maps a displayed pupil name to its ID_Eleve by scanning the filled part of tTabEleve;
    ''' returns Nothing when the name is not listed.
    ''' </summary>
    Private Function TrouveIDEleve(nom As String) As String
        Dim cpt As Integer

        Try
            For cpt = 0 To (iTIndexTabEleve - 1)
                If TX.mot2(1, tTabEleve(cpt)) = nom Then
                    Return TX.mot2(0, tTabEleve(cpt))
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable- TrouveIDEleve, pas de données")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Checks, in order, that a class, a group, an observable and at least one pupil are present,
    ''' stopping with a message at the first one missing. The school is not checked here.
    ''' </summary>
    Private Function Verif() As Boolean
        Try
            If ComboBox1.Text = Nothing Then
                MessageBox.Show("Choisissez une classe pour que puisse faire mon travail svp !", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If ComboBox2.Text = Nothing Then
                MessageBox.Show("Choisissez un groupe pour que puisse avancer svp !", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If ComboBox3.Text = Nothing Then
                MessageBox.Show("Sans observable, je ne peux rien faire !", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If (CheckedListBox1.Items.Count = 0) Then
                MessageBox.Show("Mais, il n'y a pas d'élève dans la liste !", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saves only when Verif passes, then reloads the pupil list.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            If (Verif()) Then
                AjoutAuCahier()
                MessageBox.Show("Enregistrement effectué", "", MessageBoxButtons.OK)
                ' ChargeEleve rebuilds the list with every pupil unticked, so the saved ticks are
                ' not shown again until an observable is chosen.
                ChargeEleve()
            End If
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - bouton enregistrer")
        End Try

    End Sub

    ''' <summary>
    ''' Sets each pupil's tick from their CarnetSuivi row for IDObser: a pupil with no row is
    ''' unticked, and one whose VALIDE reads as TRUE is ticked.
    ''' </summary>
    Private Sub ChargeDonneesCahier()
        Dim cheminCahier As String = Nothing
        Dim Conn As OleDbConnection
        Dim Commande As OleDbCommand = New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim IDEleve As String
        Dim cpt As Integer
        Dim IDCarnet As Long = 0
        Dim existe As Integer = 0
        Dim SQL9 As String = Nothing
        Dim Domain As String = Nothing
        Dim SousDomain As String = Nothing
        Dim Objectif As String = Nothing
        Dim Attendu As String = Nothing
        Dim Date_Max As String = Nothing
        Dim Apparence As String = Nothing
        Dim Id_Observable As String = Nothing
        Dim choix_observable As String = Nothing
        Dim id_CS As Long = 0
        Dim Val As Integer = 0
        Dim AttenduLog As String = Nothing
        Dim Req As String = Nothing
        Dim NomPrenom As String = Nothing

        Try
            ' The buttons are reset to "tick all" whatever the loaded ticks turn out to be.
            Button7.Visible = False
            Button1.Visible = True
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            For cpt = 0 To (CheckedListBox1.Items.Count - 1)
                IDEleve = TrouveIDEleve(CheckedListBox1.Items(cpt).ToString)
                SQL9 = "SELECT * From CarnetSuivi WHERE ID_Observable =" & Long.Parse(IDObser) & " AND ID_Eleve=" & IDEleve & ";"
                With Commande
                    .Connection = Conn
                    .CommandType = CommandType.Text
                    .CommandText = SQL9
                    MyReader = .ExecuteReader
                End With
                If MyReader.HasRows = 0 Then
                    existe = 0
                    CheckedListBox1.SetItemChecked(cpt, False)
                Else
                    existe = 1
                    ' Each row first unticks the pupil and then applies its own VALIDE, so when
                    ' there are several rows the last one decides.
                    While MyReader.Read
                        CheckedListBox1.SetItemChecked(cpt, False)
                        If Not IsDBNull(MyReader.Item("ID_CarnetS")) Then
                            IDCarnet = MyReader.Item("ID_CarnetS")
                            If MyReader.Item("VALIDE") = "TRUE" Then
                                CheckedListBox1.SetItemChecked(cpt, True)
                            Else
                                CheckedListBox1.SetItemChecked(cpt, False)
                            End If
                        Else
                            CheckedListBox1.SetItemChecked(cpt, False)
                        End If
                    End While
                End If
                MyReader.Close()
                SQL9 = Nothing
            Next
            SGBD.Deconnexion(Conn)
            SQL9 = Nothing

        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - ChargeDonneesCahier")
        End Try
    End Sub

    ''' <summary>
    ''' Choosing a school loads its classes.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ChargeClasse()
    End Sub

    ''' <summary>
    ''' Saves the current school, class and group as one "school|class|group" line in mem.txt, but
    ''' only when all three are filled. Otherwise it names the first one missing, checking the
    ''' school first.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim MemoireUser As String = "C:\Casoar\mem.txt"

        Try
            If (ComboBox4.Text <> Nothing) Then
                If (ComboBox1.Text <> Nothing) Then
                    If (ComboBox2.Text <> Nothing) Then
                        TX.creer(MemoireUser)
                        TX.ecrire(MemoireUser, ComboBox4.Text & "|" & ComboBox1.Text & "|" & ComboBox2.Text)
                        MessageBox.Show("la sélection est en mémoire", "OK", MessageBoxButtons.OK)
                    Else
                        MessageBox.Show("Il manque le groupe", "Attention", MessageBoxButtons.OK)
                    End If
                Else
                    MessageBox.Show("Il manque la classe", "Attention", MessageBoxButtons.OK)
                End If
            Else
                MessageBox.Show("Il manque l'école", "Attention", MessageBoxButtons.OK)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores the selection saved by Button5, one level at a time. Each loader is called directly
    ''' so the next combo already holds its items before the saved value is checked against them.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim MemoireUser As String = "C:\Casoar\mem.txt"

        Try
            If Not File.Exists(MemoireUser) Then
                MessageBox.Show("Il n'y a rien en mémoire pour le moment", "Attention", MessageBoxButtons.OK)
                Exit Sub
            End If

            ChargeEcole()
            If (ComboBox4.Items.Contains(TX.mot(0, MemoireUser))) Then
                ComboBox4.Text = TX.mot(0, MemoireUser)
                ChargeClasse()
                If (ComboBox1.Items.Contains(TX.mot(1, MemoireUser))) Then
                    ComboBox1.Text = TX.mot(1, MemoireUser)
                    ChargeGroupe()
                    If (ComboBox2.Items.Contains(TX.mot(2, MemoireUser))) Then
                        ' The group is only placed in the text; ChargeEleve is not called here.
                        ComboBox2.Text = TX.mot(2, MemoireUser)
                    Else
                        MessageBox.Show("Le groupe en mémoire ne fait pas partie des éléments sélectionables", "Attention", MessageBoxButtons.OK)
                    End If
                Else
                    MessageBox.Show("La classe en mémoire ne fait pas partie des éléments sélectionables", "Attention", MessageBoxButtons.OK)
                End If
            Else
                MessageBox.Show("L'école en mémoire ne fait pas partie des éléments sélectionables", "Attention", MessageBoxButtons.OK)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckedListBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles CheckedListBox1.MouseMove

        ' Afficher le tooltip seulement si l'index est différent

        Dim index As Integer = CheckedListBox1.IndexFromPoint(e.Location)
        Try
            ' The tooltip shows the atelier history of the pupil under the pointer. An index of -1
            ' means the pointer is not over any item.
            If index <> -1 AndAlso index < CheckedListBox1.Items.Count AndAlso infoBulle.GetToolTip(CheckedListBox1) <> CheckedListBox1.Items(index).ToString() Then
                ' Le nouveau message doit ressembler à cela
                infoBulle.SetToolTip(CheckedListBox1, ChargeAtelier(CInt(IDObser), CheckedListBox1.Items(index).ToString))

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a history text for one pupil and the current observable, with one line per distinct
    ''' passage from CarnetAtelier joined to Atelier, newest first. The query filters on the IDObser
    ''' field.
    ''' </summary>
    Private Function ChargeAtelier(ID_Obs As Integer, NameEleve As String) As String
        Dim Conn As OleDbConnection
        Dim Commande As OleDbCommand = New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim texte As String = Nothing
        Dim SQL8 As String = Nothing
        Dim Req As String = Nothing
        Dim ID_Eleve As Integer

        Try
            Journal.EcrireLog(fFicLog, "SaisieObservable - ChargeAtelier")

            ' The name is turned into an ID through tTabEleve, so only pupils in the current list
            ' can be looked up.
            ID_Eleve = TrouveIDEleve(NameEleve)

            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            SQL8 = "SELECT distinct DatePassage,Nom_A,Reussi,Commentaire From Atelier,CarnetAtelier where Atelier.ID_Observable=" & IDObser & " AND CarnetAtelier.ID_Eleve=" & ID_Eleve & " AND Atelier.ID_Atelier = CarnetAtelier.ID_Atelier ORDER BY DatePassage DESC;"
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = SQL8
                MyReader = .ExecuteReader
            End With
            If MyReader.HasRows = 0 Then
                ' With no rows, the code jumps straight to the cleanup and returns texte as
                ' Nothing.
                GoTo fin
            Else
                While MyReader.Read
                    If Not IsDBNull(MyReader.Item("DatePassage")) Then
                        texte = texte & MyReader.Item("DatePassage") & "  "
                    End If
                    If Not IsDBNull(MyReader.Item("Nom_A")) Then
                        texte = texte & MyReader.Item("Nom_A") & "  "
                    End If
                    ' A row with Reussi True, for example, gives the date, then "Nom_A  OK  ",
                    ' then the comment. A false Reussi gives "Pas ok  " followed by any comment.
                    ' When Reussi is null, both the status and the comment are left out.
                    If Not IsDBNull(MyReader.Item("Reussi")) Then
                        If MyReader.Item("Reussi") = True Then
                            texte = texte + "OK  "
                            If Not IsDBNull(MyReader.Item("Commentaire")) Then
                                texte = texte & MyReader.Item("Commentaire") & "  "
                            End If
                        Else
                            If Not IsDBNull(MyReader.Item("Commentaire")) Then
                                texte = texte + "Pas ok  "
                                texte = texte & MyReader.Item("Commentaire") & "  "
                            Else
                                texte = texte + "Pas ok  "
                            End If
                        End If
                    End If
                    ' vbCr ends each passage's line, so the tooltip shows one line per passage.
                    texte = texte + vbCr
                End While
            End If
fin:        MyReader.Close()
            SGBD.Deconnexion(Conn)
            SQL8 = Nothing
            Return texte
        Catch ex As Exception
            Journal.EcrireLog(fFicLog, ex.Message & " SaisieObservable - ChargeAtelier")
            ' Any failure, including a database error, gives an empty tooltip.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Flips the tick of the item under the pointer. A click below the last item gives -1 and is
    ''' ignored.
    ''' </summary>
    Private Sub CheckedListBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles CheckedListBox1.MouseClick

        Dim index As Integer = CheckedListBox1.IndexFromPoint(e.Location)
        Try
            If index <> -1 AndAlso index < CheckedListBox1.Items.Count Then
                If CheckedListBox1.GetItemChecked(index) = False Then
                    CheckedListBox1.SetItemChecked(index, True)
                Else
                    CheckedListBox1.SetItemChecked(index, False)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub



    Private Sub CheckedListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBox1.SelectedIndexChanged

    End Sub
End Class
