Imports System.IO

Public Class Lg

    Dim TX As New textes

    ''' <summary>
    ''' Output mode truncates, so this leaves an empty file whether or not one existed.
    ''' </summary>
    Private Sub creer(ByVal nom As String)
        Dim fHandle As Integer
        ' determine le prochain numéro de fichier libre
        fHandle = FreeFile()
        ' ouvre le fichier log
        'réécrit tout si le fichier existe déjà
        FileOpen(fHandle, nom, OpenMode.Output)
        ' ferme le fichier texte
        FileClose(fHandle)
    End Sub

    Public Sub EcrireLog(ByVal Fic As String, ByVal ligne As String)

        Dim string_horodate As String = Nothing
        Dim fileinfo_t As FileInfo
        Dim fHandle As Integer
        Dim strSigle As String

        ' determine le prochain numéro de fichier libre
        fHandle = FreeFile()
        'Teste l'existence du fichier 
        If File.Exists(Fic) = False Then
            ' si le fichier n'existe pas , le crée
            creer(Fic)
        End If

        fileinfo_t = New System.IO.FileInfo(Fic)

        ' verifie la date d'écriture du fichier courant ,
        ' si différente de la date du jour , fait la rotation des logs
        If fileinfo_t.LastWriteTime.Date <> DateTime.Today Then
            'Renomme le fichier génénal dans le fichier spécifique avec la date
            RenommeLog(Fic)
        End If

        ' "/" is replaced by the current culture's date separator.
        string_horodate = DateTime.Now.ToString("yyyy/MM/dd - HH:mm:ss")

        strSigle = Nothing

        ' strSigle is Nothing, which concatenates as "", so each line ends with " >- ".
        string_horodate = string_horodate & " -< " & ligne & " >- " & strSigle

        ' ouvre le fichier log
        FileOpen(fHandle, Fic, OpenMode.Append)
        ' inscrit la ligne dans le fichier log
        PrintLine(fHandle, string_horodate)

        ' ferme le fichier texte
        FileClose(fHandle)

    End Sub

    ' Fonction: EpureLog
    ' ------------------
    '   cette fonction supprime les fichiers hors delais
    '   IN
    '      rep:répertoire des logs
    '      delais:nb jours max
    '   OUT
    '      Néant
    Public Sub EpureLog(Rep As String, delais As Integer)
        Dim di As DirectoryInfo = New DirectoryInfo(Rep)
        ' log dans repertoire
        Dim Fichiers() As FileInfo

        Dim fileinfo_t As FileInfo

        ' A failing GetFiles or Delete ends the whole pass silently, and the remaining files wait
        ' for the next start.
        Try
            Fichiers = di.GetFiles("log*.txt")
            For Each fileinfo_t In Fichiers
                Dim filedate As Date = fileinfo_t.LastWriteTime.Date
                ' Counts calendar days: with delais 5, a file last written 5 days ago is deleted
                ' and one written 4 days ago is kept.
                If DateDiff(DateInterval.Day, filedate, Date.Today) >= delais Then
                    File.Delete(fileinfo_t.FullName)
                End If
            Next
        Catch ex As Exception
            ' pas de log a ce stade , le repertoire log n'existe pas 
        End Try


    End Sub

    ' Fonction: renommeLog
    ' -------------------
    '   cette fonction renomme le fichier log en logAAAAMMJJ_HHMMSS.txt
    '   IN 
    '   OUT
    '      Néant
    Public Sub RenommeLog(ByVal fFiclog As String)
        Dim strcourant As String = Nothing

        Try
            'formate la date et l'heure courantes
            strcourant = DateTime.Now.ToString("yyyyMMdd_HHmmss")

            If File.Exists(fFiclog) Then
                ' copie le fichier avec le nouveau nom 
                File.Copy(fFiclog, "C:\Casoar\log" & strcourant & ".txt")
                ' efface le fichier log
                File.Delete(fFiclog)
                ' Recreated empty so EcrireLog can append to it right after.
                Me.creer(fFiclog)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "RenommeLog", MessageBoxButtons.OK)
        End Try

    End Sub

End Class
