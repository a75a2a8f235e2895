' Starts a call to a contact or number by launching an external calling program with a "/callto:"
' argument. GetApp looks for the program's path first in a one-line skype.ini in
' Programma.Folder_INI, then in three fixed install folders, and stores the first path found in
' that file for later calls.
Imports System.IO

Public Class Skype

    Public Shared Sub ChiamaContatto(ByVal nomeOrNumber As String)

        Try

        Dim appSkype = GetApp()
        If File.Exists(appSkype) Then
            ' Double quotes are removed from the target so it stays one quoted argument, e.g. a
            ' "b" becomes /callto:a b.
            Shell(Chr(34) & appSkype & Chr(34) & " " & Chr(34) & "/callto:" & Replace(nomeOrNumber, Chr(34), "") & Chr(34), AppWinStyle.MinimizedFocus)

        Else

            MsgBox(My.Resources.Non_riesco_a_trovare_l_applica, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.Attenzione)
        End Try
    End Sub
    Public Shared Function GetApp() As String
        ' Once skype.ini holds the path of an existing file, that path is returned and the fixed
        ' locations below are no longer checked.
        Dim file1 = Path.Combine(Programma.Folder_INI, "skype.ini")
        If File.Exists(file1) AndAlso File.Exists(File.ReadAllText(file1).Trim()) Then
            Return File.ReadAllText(file1).Trim()
        Else
            ' The fixed folders are checked in this order, and the first existing one is written
            ' to skype.ini.
            Dim f1 = "c:\program files\Skype\Phone\skype.exe"
            If File.Exists(f1) Then
                File.WriteAllText(file1, f1)
            Else
                f1 = "c:\program files (x86)\Skype\Phone\skype.exe"
                If File.Exists(f1) Then
                    File.WriteAllText(file1, f1)
                Else
                    f1 = "c:\programmi\Skype\Phone\skype.exe"
                    If File.Exists(f1) Then
                        File.WriteAllText(file1, f1)
                    Else
                        ' If no copy is found, "" is returned and nothing is written, so
                        ' ChiamaContatto shows its warning.
                        Return ""
                    End If
                End If
            End If

            Return f1
        End If

    End Function
End Class
