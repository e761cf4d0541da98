Imports System.Data.OleDb

''' <summary>
''' Creates the workshops of the expected outcome chosen in Atelier (Atelier.Arbre) for a school,
''' class and group, lists them with a last entry "Tous", and opens CahierAtelier on the chosen one
''' with the members that CahierAtelier reads: NomAtelier, ID_Atelier, iTous, ListeIdAtelier and
''' tTabEleve.
''' </summary>
Public Class CreationAtelier
    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim LG As New Lg
    ''' <summary>
    ''' Both the ini and the log paths are fixed.
    ''' </summary>
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"
    Dim fFicLog As String = "C:\Casoar\log.txt"

    Dim source As String = Nothing
    Dim provider As String = Nothing
    Dim MotDePasse As String = Nothing
    ''' <summary>
    ''' These four levels of Atelier.Arbre filter the observables and the workshops with like.
    ''' </summary>
    Dim Domaine As String = Nothing
    Dim SousDomaine As String = Nothing
    Dim Objectif As String = Nothing
    Dim Attendu As String = Nothing
    ''' <summary>
    ''' tIdEcole holds one ID per ComboBox1 item and tIdObservable one per ComboBox4 item, at the
    ''' same index.
    ''' </summary>
    Dim tIdEcole As New List(Of Integer)
    Dim tIdObservable As New List(Of Integer)

    Public NomAtelier As String = Nothing
    Public ID_Atelier As Integer = 0
    Public iTous As Integer = 0
    ''' <summary>
    ''' The IDs of the listed workshops, parallel to ListBox1: the "Tous" entry has ID 0, and one
    ''' empty slot ends the array.
    ''' </summary>
    Public ListeIdAtelier() As String
    ''' <summary>
    ''' One "ID_Eleve|NomPrenom" entry per pupil of the school, class and group, and one empty slot.
    ''' </summary>
    Public tTabEleve() As String

    Private Sub CreationAtelier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' init must run first: ChargeListe needs the connection settings and the four levels it
        ' reads.
        init()
        ChargeListe(ComboBox1, tIdEcole, "SELECT E_Nom, ID_Ecole FROM Ecole;")
        ChargeListe(ComboBox4, tIdObservable, "SELECT Titre, ID_Observable FROM Observable WHERE Domaine like ? AND SousDomaine like ? AND Objectif like ? AND Attendu like ? ORDER BY Titre;", Domaine, SousDomaine, Objectif, Attendu)
    End Sub

    Private Sub init()
        ' ComboBox1 and ComboBox4 are emptied by ChargeListe when the Load fills them.
        ComboBox2.Items.Clear()
        ComboBox2.Text = Nothing
        ComboBox3.Items.Clear()
        ComboBox3.Text = Nothing
        ListBox1.Items.Clear()
        TextBox1.Text = Nothing
        ListeIdAtelier = Nothing
        tTabEleve = Nothing
        ' Indexes 0 to 3 of Atelier.Arbre with the separator \ give the four levels, which the
        ' labels below show.
        Domaine = TX.mot3(0, Atelier.Arbre, "\"c)
        SousDomaine = TX.mot3(1, Atelier.Arbre, "\"c)
        Objectif = TX.mot3(2, Atelier.Arbre, "\"c)
        Attendu = TX.mot3(3, Atelier.Arbre, "\"c)
        Label5.Text = Domaine
        Label6.Text = SousDomaine
        Label7.Text = Objectif
        Label8.Text = Attendu
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
    End Sub

    ''' <summary>
    ''' Fills Combo with the distinct values of the first column of Sql, run with Valeurs in the
    ''' order of its ? marks. When Ids is given, it gets the second column of each listed row, in
    ''' the same order.
    ''' </summary>
    Private Sub ChargeListe(Combo As ComboBox, Ids As List(Of Integer), Sql As String, ParamArray Valeurs() As Object)
        Dim Conn As OleDbConnection
        Dim Commande As New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Try
            LG.EcrireLog(fFicLog, "CreationAtelier - ChargeListe " & Combo.Name)
            ' The items and their IDs are cleared together, so index i of the combo and of Ids
            ' stays aligned.
            Combo.Items.Clear()
            Combo.Text = Nothing
            If Ids IsNot Nothing Then Ids.Clear()
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = Sql
                ' Each value is bound to the next ? mark in order, so the shared name "@Valeur"
                ' does no harm.
                For Each Valeur As Object In Valeurs
                    .Parameters.AddWithValue("@Valeur", Valeur)
                Next
                MyReader = .ExecuteReader
            End With
            While MyReader.Read
                ' Nulls and repeated texts are skipped, and an ID is kept only when its text is
                ' added. Example: rows (A,1), (A,2), (B,3) list A and B with the IDs 1 and 3.
                If Not IsDBNull(MyReader(0)) AndAlso Not Combo.Items.Contains(MyReader(0)) Then
                    Combo.Items.Add(MyReader(0))
                    ' Calls without Ids read only column 0, so their queries can return a single
                    ' column.
                    If Ids IsNot Nothing Then Ids.Add(MyReader(1))
                End If
            End While
            MyReader.Close()
            SGBD.Deconnexion(Conn)
        Catch ex As Exception
            ' On error the failure is only logged, and the combo keeps whatever was added before
            ' it.
            LG.EcrireLog(fFicLog, ex.Message & " CreationAtelier - ChargeListe " & Combo.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the workshops of this outcome for the chosen school, class and group, then "Tous",
    ''' and the pupils of that group.
    ''' </summary>
    Private Sub ChargeAtelier()
        Dim Conn As OleDbConnection
        Dim Commande As New OleDbCommand()
        Dim MyReader As OleDbDataReader
        Dim i As Integer = 0
        Try
            LG.EcrireLog(fFicLog, "CreationAtelier - ChargeAtelier")
            ListBox1.Items.Clear()
            ListeIdAtelier = Nothing
            tTabEleve = Nothing
            ' Any missing choice leaves ListeIdAtelier and tTabEleve at Nothing, which Button2
            ' rejects.
            If ComboBox1.SelectedIndex < 0 Or ComboBox2.Text = Nothing Or ComboBox3.Text = Nothing Then Exit Sub
            ReDim ListeIdAtelier(0)
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                ' With like, a value without wildcard characters matches only itself.
                .CommandText = "SELECT ID_Atelier, Nom_A FROM Atelier WHERE ID_Observable IN (SELECT ID_Observable FROM Observable WHERE Domaine like ? AND SousDomaine like ? AND Objectif like ? AND Attendu like ?) AND ID_Ecole=? AND Classe like ? AND Groupe like ? ORDER BY Nom_A;"
                .Parameters.AddWithValue("@Domaine", Domaine)
                .Parameters.AddWithValue("@SousDomaine", SousDomaine)
                .Parameters.AddWithValue("@Objectif", Objectif)
                .Parameters.AddWithValue("@Attendu", Attendu)
                .Parameters.AddWithValue("@ID_Ecole", tIdEcole(ComboBox1.SelectedIndex))
                .Parameters.AddWithValue("@Classe", ComboBox2.Text)
                .Parameters.AddWithValue("@Groupe", ComboBox3.Text)
                MyReader = .ExecuteReader
            End With
            While MyReader.Read
                ListBox1.Items.Add(MyReader("Nom_A"))
                ' The array always has one more slot than the list. Example: after two workshops
                ' it is [id1, id2, ""], and after Tous [id1, id2, "0", ""], so the index of a list
                ' item is also its index in the array.
                ReDim Preserve ListeIdAtelier(0 To ListBox1.Items.Count)
                ListeIdAtelier(ListBox1.Items.Count - 1) = MyReader("ID_Atelier").ToString
            End While
            MyReader.Close()
            ListBox1.Items.Add("Tous")
            ReDim Preserve ListeIdAtelier(0 To ListBox1.Items.Count)
            ' "0" marks the Tous entry, whose index is the last one of ListBox1.
            ListeIdAtelier(ListBox1.Items.Count - 1) = "0"

            ' The same command is reused: its reader is closed and its parameters cleared before
            ' the pupil query.
            ReDim tTabEleve(0)
            With Commande
                .Parameters.Clear()
                .CommandText = "SELECT ID_Eleve, NomPrenom FROM Eleve WHERE Ecole=? AND Classe like ? AND Groupe like ? ORDER BY NomPrenom;"
                .Parameters.AddWithValue("@Ecole", tIdEcole(ComboBox1.SelectedIndex))
                .Parameters.AddWithValue("@Classe", ComboBox2.Text)
                .Parameters.AddWithValue("@Groupe", ComboBox3.Text)
                MyReader = .ExecuteReader
            End With
            While MyReader.Read
                ' Each row grows the array to i+2 slots and fills slot i, so n pupils give n+1
                ' slots and the last one stays empty.
                ReDim Preserve tTabEleve(0 To i + 1)
                tTabEleve(i) = MyReader("ID_Eleve") & "|" & MyReader("NomPrenom")
                i += 1
            End While
            MyReader.Close()
            SGBD.Deconnexion(Conn)
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " CreationAtelier - ChargeAtelier")
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Choosing a school reloads its classes and empties the group. ChargeListe also empties
        ' ComboBox2, so ChargeAtelier then clears the lists and stops.
        ChargeListe(ComboBox2, Nothing, "SELECT Classe FROM Eleve WHERE Ecole=? ORDER BY Classe;", tIdEcole(ComboBox1.SelectedIndex))
        ComboBox3.Items.Clear()
        ComboBox3.Text = Nothing
        ChargeAtelier()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' The groups come from the chosen school and class. ComboBox3 is emptied here, so the
        ' workshops are listed only once a group is chosen.
        ChargeListe(ComboBox3, Nothing, "SELECT Groupe FROM Eleve WHERE Ecole=? AND Classe like ? ORDER BY Groupe;", tIdEcole(ComboBox1.SelectedIndex), ComboBox2.Text)
        ChargeAtelier()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' With all three chosen, ChargeAtelier lists the workshops and pupils.
        ChargeAtelier()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' bouton créer
        Dim Conn As OleDbConnection
        Dim Commande As New OleDbCommand()
        Try
            LG.EcrireLog(fFicLog, "CreationAtelier - Créer un atelier")
            ' The checks run in form order and stop at the first missing field, with a message
            ' naming it.
            If TextBox1.Text = Nothing Then
                MessageBox.Show("Saisissez un nom d'atelier", "Créer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If ComboBox4.SelectedIndex < 0 Then
                MessageBox.Show("Choisissez un observable", "Créer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If ComboBox1.SelectedIndex < 0 Then
                MessageBox.Show("Choisissez une école", "Créer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If ComboBox2.Text = Nothing Then
                MessageBox.Show("Choisissez une classe", "Créer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If ComboBox3.Text = Nothing Then
                MessageBox.Show("Choisissez un groupe", "Créer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Conn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(Conn)
            With Commande
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = "INSERT INTO Atelier (Nom_A, ID_Observable, ID_Ecole, Classe, Groupe) VALUES (?, ?, ?, ?, ?);"
                .Parameters.AddWithValue("@Nom_A", TextBox1.Text)
                ' The observable's ID comes from tIdObservable at the same index as ComboBox4.
                .Parameters.AddWithValue("@ID_Observable", tIdObservable(ComboBox4.SelectedIndex))
                .Parameters.AddWithValue("@ID_Ecole", tIdEcole(ComboBox1.SelectedIndex))
                .Parameters.AddWithValue("@Classe", ComboBox2.Text)
                .Parameters.AddWithValue("@Groupe", ComboBox3.Text)
                .ExecuteNonQuery()
            End With
            SGBD.Deconnexion(Conn)
            TextBox1.Text = Nothing
            ' The list is reloaded so the new workshop appears, with Tous kept last.
            ChargeAtelier()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Créer un atelier", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, ex.Message & " CreationAtelier - Créer un atelier")
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' bouton ouvrir
        Try
            LG.EcrireLog(fFicLog, "CreationAtelier - Ouvrir un atelier")
            If ListBox1.SelectedIndex < 0 Then
                MessageBox.Show("Choisissez un atelier", "Ouvrir", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' The empty slot at the end means fewer than two slots is a group with no pupil.
            If tTabEleve Is Nothing OrElse tTabEleve.Count < 2 Then
                MessageBox.Show("Aucun élève dans ce groupe", "Ouvrir", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            NomAtelier = ListBox1.SelectedItem
            ' The text ID is converted into the Integer field, and Tous gives 0.
            ID_Atelier = ListeIdAtelier(ListBox1.SelectedIndex)
            ' Both the text and the last position are checked, so a workshop that is itself named
            ' Tous is not taken for the Tous entry.
            If ListBox1.SelectedItem = "Tous" And ListBox1.SelectedIndex = ListBox1.Items.Count - 1 Then
                iTous = 1
            Else
                iTous = 0
            End If
            ' The dialog is modal, and the public fields set above are what it reads.
            CahierAtelier.ShowDialog()
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " CreationAtelier - Ouvrir un atelier")
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' bouton quitter
        Me.Close()
    End Sub
End Class
