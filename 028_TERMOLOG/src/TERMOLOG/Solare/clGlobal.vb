Imports System.Threading
Imports TERMOLOG.Archivi.Solare
Namespace TERMOLOG.Solare
' Friend: 021 imports TERMOLOG.Solare beside TERMOLOG.Archivi and names 008's ClGlobal bare (ambiguous with a Public one); this one serves 028 only
Friend Class clGlobal

    Public Shared impiantoSolareF As clSolarePhv

    Public Shared impiantoSolareT As clSolare

    Public Shared folderTemp As String
    ' the archive syncs deleted panels and batteries with the cloud only when set (nothing here sets it)
    Public Shared CLOUD As Boolean

    ''' <summary>
    ''' Returns the 1-based position of the first forbidden character, searched in the listed order
    ''' rather than from the left, or 0 if none is found. Example: "a/b*c" returns 4, the position
    ''' of *, not 2. An empty string returns 0.
    ''' </summary>
    Public Shared Function controllaCaratteriVietati(ByVal str As String) As Integer
        'carattere *
        'carattere "
        'carattere ?
        'carattere <
        'carattere >
        'carattere |
        'carattere &
        'carattere %
        'carattere $
        'carattere /
        'carattere \
        '
        'per ogni carattere, se presente nella stringa in questione viene segnalato e bloccato
        '
        'ritorna la posizione nella stringa del carattere vietato (0=ok)
        '
        'usato per: note, nome dei progetti, ...

        Dim pos As Integer

        pos = InStr(str, "*")
        If Not pos > 0 Then
            pos = InStr(str, """")
            If Not pos > 0 Then
                pos = InStr(str, "?")
                If Not pos > 0 Then
                    pos = InStr(str, "<")
                    If Not pos > 0 Then
                        pos = InStr(str, ">")
                        If Not pos > 0 Then
                            pos = InStr(str, "|")
                            If Not pos > 0 Then
                                pos = InStr(str, "&")
                                If Not pos > 0 Then
                                    pos = InStr(str, "%")
                                    If Not pos > 0 Then
                                        pos = InStr(str, "$")
                                        If Not pos > 0 Then
                                            pos = InStr(str, "/")
                                            If Not pos > 0 Then
                                                pos = InStr(str, "\")
                                                If Not pos > 0 Then
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return pos

    End Function

    ''' <summary>
    ''' Apostrophes are stored as backticks. controlloStringaDaVisualizzare reverses this, so a
    ''' backtick the user typed comes back as an apostrophe.
    ''' </summary>
    Public Shared Function controlloStringaDaRegistrare(s As String) As String
        s = Replace(s, "'", "`")
        Return s
    End Function

    Public Shared Function controlloStringaDaVisualizzare(s As String) As String
        s = Replace(s, "`", "'")
        Return s
    End Function


    ''' <summary>
    ''' Windows Forms needs STAThread. The splash runs its own message loop on a separate thread so
    ''' it keeps painting while the main form loads.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        On Error Resume Next
        Dim splashThread As New Thread(New ThreadStart(AddressOf showSplash))

        splashThread.Start()
        ' The main form is made once the splash has shown and painted itself: under Mono the text of fonts made by the
        ' two threads at once came out blank or garbled (its Pango text is not thread-safe).
        For attesa As Integer = 1 To 100
            If Application.OpenForms.OfType(Of frmSplash)().Any(Function(f) f.Visible) Then Exit For
            Thread.Sleep(50)
        Next
        Thread.Sleep(500)

        ' This local hides the Shared field of the same name. Only the local is passed to the
        ' forms.
        Dim folderTemp As String = Strumenti.Programma.Folder_Temp2()

        If My.Application.CommandLineArgs.Count > 0 Then
            Dim nomeFileOpen As String

            'The file was left open in this folder and so when closing the CAD, 
            'it remained open, creating problems.
            'Since this folder is cleaned every time the CAD is closed, it can be
            'safely used as a temporary folder.
            Dim nomeCartellaLavoro As String
            ' Expects at least three arguments: 0 the project file, 1 the temporary folder, 2 the
            ' work folder. With fewer, the missing items are skipped by On Error Resume Next.
            nomeFileOpen = My.Application.CommandLineArgs.Item(0)
            nomeCartellaLavoro = My.Application.CommandLineArgs.Item(2)
            folderTemp = My.Application.CommandLineArgs.Item(1)
            ' Created if missing, because the forms write their temporary files there.
            If Not IO.Directory.Exists(folderTemp) Then
                IO.Directory.CreateDirectory(folderTemp)
            End If


            ' Must run before the first form is created on this thread.
            Windows.Forms.Application.EnableVisualStyles()
            ' The extension is compared ignoring case: .slrx opens the thermal form and .slry the
            ' photovoltaic one. Any other extension opens nothing and goes straight to Exit.
            If nomeFileOpen.ToLower.EndsWith(".slrx".ToLower) Then

                Err.Clear()
                Dim frmSolareTermico As New frmSolareTermico_11328_11300(nomeFileOpen, Strumenti.Programma.Nome_db(), Strumenti.Programma.Folder_Progetti(), folderTemp)
                If frmSolareTermico Is Nothing Then
                    MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione0)
                Else
                    ' Run blocks until the form closes.
                    Windows.Forms.Application.Run(frmSolareTermico)
                End If
            Else
                If nomeFileOpen.ToLower.EndsWith(".slry".ToLower) Then

                    Err.Clear()
                    Dim frmSolareFotovoltaico As New frmSolareFotovoltaico(nomeFileOpen, Strumenti.Programma.Nome_db(), Strumenti.Programma.Folder_Progetti(), folderTemp, Termolog.Solare.frmSolareFotovoltaico.eAvvio.Interno)
                    If frmSolareFotovoltaico Is Nothing Then
                        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione0)
                    Else
                        Windows.Forms.Application.Run(frmSolareFotovoltaico)
                    End If
                End If
            End If
        Else
            MsgBox(My.Resources.L_applicazione_non_può_essere_, MsgBoxStyle.Information, My.Resources.Attenzione0)
        End If


        ' Ends the message loops on all threads, including the splash if it is still open.
        Windows.Forms.Application.Exit()


    End Sub

    Public Shared Sub showSplash()
        Call Windows.Forms.Application.Run(New Termolog.Solare.frmSplash)
    End Sub

    ''' <summary>
    ''' OpenForms includes forms on other threads. The splash lives on its own thread, so Close goes
    ''' through Invoke.
    ''' </summary>
    Public Shared Sub closeSplash()
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmSplash Then
                If frm.InvokeRequired Then
                    frm.Invoke(Sub()
                                   frm.Close()
                               End Sub)
                Else
                    frm.Close()
                End If
                ' Leaves the loop straight after closing, so the loop does not go on over
                ' OpenForms after the splash is closed.
                Exit For
            End If
        Next
    End Sub

End Class
End Namespace
