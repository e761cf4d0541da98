Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh working folder with C:/Casoar, its INI and an empty database
''' made from the program's schema; the program's forms run on one STA thread; message boxes and
''' dialogs are answered by a timer.
''' </summary>
Public Class Banc
    Public Shared ReadOnly Sources As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Racine As String

    Public Sub New()
        Racine = Path.Combine(Path.GetTempPath(), "casoar-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Racine, "C:/Casoar/Images"))
        Environment.CurrentDirectory = Racine
        File.Copy(Path.Combine(Sources, "Casoar.ini"), "C:/Casoar/Casoar.ini")
        Execute(File.ReadAllText(Path.Combine(Sources, "Casoar.sql")))
    End Sub

    Public Shared Sub Execute(sql As String)
        Using cn As New SqliteConnection("Data Source=C:/Casoar/Casoar.accdb")
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>The rows of sql, each as its values.</summary>
    Public Shared Function Lignes(sql As String) As List(Of Object())
        Dim resultat As New List(Of Object())
        Using cn As New SqliteConnection("Data Source=C:/Casoar/Casoar.accdb")
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                Using dr = cmd.ExecuteReader()
                    While dr.Read()
                        Dim valeurs(dr.FieldCount - 1) As Object
                        dr.GetValues(valeurs)
                        resultat.Add(valeurs)
                    End While
                End Using
            End Using
        End Using
        Return resultat
    End Function

    Public Shared Function Valeur(sql As String) As Object
        Return Lignes(sql)(0)(0)
    End Function

    ''' <summary>Runs the test's body on its own STA thread, where the default forms live.</summary>
    Public Shared Sub Ecran(corps As Action)
        Dim erreur As Exception = Nothing
        Dim fil As New Thread(Sub()
                                  Try
                                      corps()
                                  Catch ex As Exception
                                      erreur = ex
                                  End Try
                              End Sub)
        fil.SetApartmentState(ApartmentState.STA)
        fil.Start()
        If Not fil.Join(120000) Then Throw New TimeoutException("L'écran ne s'est pas refermé")
        If erreur IsNot Nothing Then Throw New Exception(erreur.Message, erreur)
    End Sub

    ''' <summary>Calls a form's own private handler or method, as its event would.</summary>
    Public Shared Function Appelle(cible As Object, nom As String, ParamArray arguments() As Object) As Object
        Dim methode = cible.GetType().GetMethod(nom, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If arguments.Length = 0 AndAlso methode.GetParameters().Length = 2 Then arguments = {cible, EventArgs.Empty}
        Try
            Return methode.Invoke(cible, arguments)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Shared Function Champ(cible As Object, nom As String) As Object
        Return cible.GetType().GetField(nom, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(cible)
    End Function

    ''' <summary>A tree as text: "Parent(Child,Child),Parent".</summary>
    Public Shared Function Arbre(noeuds As TreeNodeCollection) As String
        Return String.Join(",", noeuds.Cast(Of TreeNode)().Select(Function(n) n.Text & If(n.Nodes.Count > 0, "(" & Arbre(n.Nodes) & ")", "")))
    End Function
End Class

''' <summary>
''' Answers each message box with Reponse, keeping its text in Messages, and hands every other
''' modal form to AuDialogue (which closes it), while the test's code waits in ShowDialog.
''' </summary>
Public Class Dialogues
    Implements IDisposable
    Public ReadOnly Messages As New List(Of String)
    Public Reponse As DialogResult = DialogResult.OK
    Public AuDialogue As Action(Of Form)
    Public Erreur As Exception
    Private WithEvents Minuteur As New System.Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly vus As New HashSet(Of Form)

    Public Sub New()
        Minuteur.Start()
    End Sub

    Private Sub Tic(sender As Object, e As EventArgs) Handles Minuteur.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse vus.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                vus.Add(f)
                Messages.Add(CStr(Banc.Champ(f, "msgbox_text")))
                f.DialogResult = Reponse
            ElseIf f.Modal AndAlso AuDialogue IsNot Nothing Then
                vus.Add(f)
                Dim action As Action(Of Form) = AuDialogue
                f.BeginInvoke(Sub()
                                  Try
                                      action(f)
                                  Catch ex As Exception
                                      Erreur = ex
                                  End Try
                                  f.Close()
                                  vus.Remove(f)
                              End Sub)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Minuteur.Stop()
        Minuteur.Dispose()
        If Erreur IsNot Nothing Then Throw New Exception("Dans le dialogue : " & Erreur.Message, Erreur)
    End Sub
End Class

''' <summary>
''' An xdg-open of the test's own, first on the PATH, which writes the file it is handed into
''' C:/Casoar/ouvert.txt.
''' </summary>
Public Class Ouvreur
    Public Shared Sub Installe()
        Dim dossier As String = Path.GetFullPath("bin")
        Directory.CreateDirectory(dossier)
        File.WriteAllText(Path.Combine(dossier, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > """ & Path.GetFullPath("ouvert.txt") & """" & vbLf)
        Shell("chmod +x """ & Path.Combine(dossier, "xdg-open") & """", AppWinStyle.Hide, True)
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(dossier) Then
            Environment.SetEnvironmentVariable("PATH", dossier & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub

    ''' <summary>What xdg-open was handed, waiting up to five seconds for it.</summary>
    Public Shared Function Ouvert() As String
        For i As Integer = 1 To 50
            If File.Exists("ouvert.txt") Then Return File.ReadAllText("ouvert.txt")
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Class

''' <summary>Data that several screens' tests start from.</summary>
Public Module Donnees
    ''' <summary>
    ''' School 1 "Les Tilleuls" with class CP: pupils 1 to 6 in group A (Martin Léa and Durand
    ''' Hugo first), pupil 7 in group B; observables 1 and 2 under
    ''' Lecture\Sons\Identifier\Reconnaître, 3 under another outcome, 4 in a second sub-domain and
    ''' 5 in a second domain.
    ''' </summary>
    Public Sub Classe()
        Banc.Execute("INSERT INTO Ecole (E_Nom, E_Adresse1, E_CP, E_Ville) VALUES ('Les Tilleuls', '1 rue des Écoles', '75001', 'Paris');
            INSERT INTO Eleve (Ecole, Classe, Groupe, Nom, Prenom, DDN, Sexe, NomPrenom) VALUES
              (1, 'CP', 'A', 'Martin', 'Léa', '2019-03-14 00:00:00', 'F', 'Martin Léa'),
              (1, 'CP', 'A', 'Durand', 'Hugo', '2019-05-02 00:00:00', 'M', 'Durand Hugo'),
              (1, 'CP', 'A', 'Petit', 'Zoé', '2019-01-20 00:00:00', 'F', 'Petit Zoé'),
              (1, 'CP', 'A', 'Roux', 'Léo', '2019-07-08 00:00:00', 'M', 'Roux Léo'),
              (1, 'CP', 'A', 'Blanc', 'Inès', '2019-02-11 00:00:00', 'F', 'Blanc Inès'),
              (1, 'CP', 'A', 'Morel', 'Noé', '2019-09-30 00:00:00', 'M', 'Morel Noé'),
              (1, 'CP', 'B', 'Faure', 'Jade', '2019-04-04 00:00:00', 'F', 'Faure Jade');
            INSERT INTO Observable (Domaine, SousDomaine, Objectif, Attendu, Titre, ImageObs, Apparence) VALUES
              ('Lecture', 'Sons', 'Identifier', 'Reconnaître', 'Le son a', '', 'lit a'),
              ('Lecture', 'Sons', 'Identifier', 'Reconnaître', 'Le son i', '', 'lit i'),
              ('Lecture', 'Sons', 'Identifier', 'Nommer', 'Les lettres', '', 'nomme'),
              ('Lecture', 'Mots', 'Lire', 'Déchiffrer', 'Un mot', '', 'déchiffre'),
              ('Nombres', 'Calcul', 'Ajouter', 'Additionner', 'Deux et deux', '', 'calcule');")
    End Sub

    ''' <summary>Observables added later, their rows mixing domains, sub-domains and objectives.</summary>
    Public Sub ObservablesEnDesordre()
        Banc.Execute("INSERT INTO Observable (Domaine, SousDomaine, Objectif, Attendu, Titre, ImageObs, Apparence) VALUES
              ('Langage', 'Oral', 'Dire', 'Raconter', 'Une histoire', '', 'raconte'),
              ('Nombres', 'Calcul', 'Compter', 'Dénombrer', 'Jusqu''à dix', '', 'compte'),
              ('Lecture', 'Sons', 'Discriminer', 'Comparer', 'a ou i', '', 'compare'),
              ('Langage', 'Ecrit', 'Copier', 'Recopier', 'Un mot', '', 'copie'),
              ('Langage', 'Oral', 'Phonologie', 'Syllaber', 'Les syllabes', '', 'syllabe');")
    End Sub
End Module
