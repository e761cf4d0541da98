Imports System.IO

''' <summary>
''' Reads INI-style text files line by line. Every match is exact and case-sensitive, with no
''' trimming of spaces.
''' </summary>
Public Class FichierIni

    ' création de l'objet texte pour étudier la chaine
    Dim TX As New textes

    ' retourne la ligne complète du titre(si trouvé)
    Public Function Ligne(sFichier As String, sTitre As String) As String

        ' Returns the line right after the first line equal to sTitre, or sTitre itself when it is
        ' the last line. Returns Nothing if no line matches or the file is missing.
        Dim fHandle As Integer
        Dim Linea As String
        Dim Ok As Integer

        ' determine le prochain numéro de fichier libre
        fHandle = FreeFile()
        Linea = Nothing
        Ok = 0

        ' test la présence du fichier
        If File.Exists(sFichier) Then
            ' test si le nom de la variable est vide
            If TX.estvide(sFichier) = False Then
                ' ouvre le fichier de type INI
                FileOpen(fHandle, sFichier, OpenMode.Input)
                ' récupère la ligne avec le titre voulu 
                Do While Not EOF(fHandle)
                    Linea = LineInput(fHandle)
                    If Linea = sTitre Then
                        Ok = 1
                    ElseIf Ok = 1 Then
                        ' The line read after the match stays in Linea when the loop ends, and
                        ' that is what gets returned.
                        Exit Do
                    End If
                Loop
                ' ferme le fichier texte
                FileClose(fHandle)
                If Ok = 1 Then
                    Return Linea
                End If
            End If
        End If
        Return Nothing

    End Function

    ' retourne la valeur d'une option dans un bloc 
    Public Function ChargeOption(sFichier As String, sBloc As String, sLigne As String) As String
        Dim fHandle As Integer
        Dim Linea As String
        Dim Ok As Integer
        Dim sKey As Char = "="c
        Dim separateur As String()

        ' determine le prochain numéro de fichier libre
        fHandle = FreeFile()
        Ok = 0
        separateur = Nothing
        ChargeOption = Nothing
        Linea = Nothing

        ' test la présence du fichier
        If File.Exists(sFichier) Then
            ' test si le nom de la variable est vide
            If TX.estvide(sFichier) = False Then
                ' ouvre le fichier de type INI
                FileOpen(fHandle, sFichier, OpenMode.Input)
                ' recherche le bloc associé
                Do While Not EOF(fHandle)
                    Linea = LineInput(fHandle)
                    ' Blank lines are skipped before Linea(0) is read, which would fail on an
                    ' empty string.
                    If Not Linea = "" Then
                        ' si c'est un titre 
                        If Linea(0) = "[" Then
                            ' si c'est le bloc recherché OK 
                            If Linea = sBloc Then
                                Ok = 1
                            Else
                                Ok = 0
                            End If
                        ElseIf Ok = 1 Then
                            ' dans le bon bloc , on teste la ligne 
                            separateur = Linea.Split(sKey)
                            ' si c'est la bonne  
                            If separateur(0) = sLigne And separateur.Length > 1 Then
                                ' Only the text between the first and second "=" is returned, so
                                ' "key=a=b" gives "a". The first matching key in the block wins.
                                ChargeOption = separateur(1)
                                Exit Do
                            End If
                        Else
                            ' pas dans le bon bloc 
                        End If
                    End If
                Loop
                ' ferme le fichier texte
                FileClose(fHandle)
                ' Comparing a String with Nothing treats it as "", so "key=" with an empty value
                ' returns Nothing, the same as a missing key.
                If Ok = 1 And ChargeOption <> Nothing Then
                    Return ChargeOption
                End If
            End If
        End If
        Return Nothing

    End Function

End Class
