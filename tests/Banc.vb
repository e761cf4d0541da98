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
        fil.Join()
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
                AuDialogue(f)
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Minuteur.Stop()
        Minuteur.Dispose()
    End Sub
End Class
