' A wizard page control that lets the user pick, preview and clear a cover image. A picked file is
' resampled, copied into folderTemp under its original file name, and that name is kept in
' pImmagineCopertinaCorrente. Immagine_Aggiorna shows that file in the picture box, or the default
' cover when the name is blank. New_Load reads the name from prog.Wizard.FileImmagine and clears
' Modificato. Registra writes the name back, and Crea also copies it to prog.Immagine.
Imports TERMOLOG.Archivi.ClGlobal

Public Class ctrRelazione_Wizard_Immagine
    Private pImmagineCopertinaCorrente As String
    Public Property Modificato As Boolean
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub
    Private Sub initForm()
        On Error Resume Next
        Me.pctCopertina.Image = My.Resources.copertinaNew
    End Sub
    Private Function Controlla() As Boolean
        On Error Resume Next
        Return True
    End Function
    ''' <summary>
    ''' With skipTest False the check runs first, but Controlla currently accepts everything.
    ''' </summary>
    Public Function Registra(skipTest As Boolean) As Boolean
        On Error Resume Next
        If skipTest = False Then
            If Not Controlla() Then Return False
        End If
        'GESTIONE VECCHIO
        prog.Wizard.immagine = If(IsNothing(pImmagineCopertinaCorrente) = False AndAlso pImmagineCopertinaCorrente.Trim <> "", True, False)
        prog.Wizard.FileImmagine = pImmagineCopertinaCorrente
        Return True
    End Function
    ''' <summary>
    ''' SERVE PER CREARE IL RECORD IN DBTERMO.
    ''' QUANDO VERRA' FATTO NORMALMENTE NON SERVIRA' PIU'
    ''' </summary>
    ''' <returns></returns>
    Public Function Crea() As Boolean
        ' Always validates, then mirrors the wizard's file name into prog.Immagine.
        Dim ret As Boolean = Registra(False)
        If ret = False Then Return False
        prog.Immagine = prog.Wizard.FileImmagine
        Return True
    End Function
    Public Sub New_Load()
        On Error Resume Next
        ' Modificato is reset after the refresh, so loading alone never marks the page as changed.
        pImmagineCopertinaCorrente = prog.Wizard.FileImmagine
        Immagine_Aggiorna()
        Modificato = False
    End Sub
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Immagine_Chiedi()
    End Sub
    Public Sub Immagine_Aggiorna()
        On Error Resume Next
        If pImmagineCopertinaCorrente.Trim <> "" Then
            Me.pctCopertina.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(IO.Path.Combine(folderTemp, pImmagineCopertinaCorrente))
        Else
            Me.pctCopertina.Image = My.Resources.copertinaNew
        End If
    End Sub
    Private Sub Immagine_Chiedi(Optional nomeExt As String = "")
        On Error Resume Next
        Dim Immagine As String
        Dim tempImage As String = ""
        ' An explicit nomeExt path skips the file dialog.
        If nomeExt = "" Then
            Immagine = Strumenti.Programma.ChiediFileImmagine("", False)
        Else
            Immagine = nomeExt
        End If
        If Immagine <> "" Then
            ' The image is resampled to the picture box width, and an empty result means nothing
            ' changes.
            tempImage = TERMOLOG.Strumenti.Immagini.RicampionamentoImmagineNew(Immagine, pctCopertina.Width, False, "")
        End If
        If tempImage <> "" Then
            ' This removes the previously picked file held in pImmagineCopertinaCorrente, unless it is
            ' the one referenced by prog.Immagine or prog.Wizard.FileImmagine.
            If String.IsNullOrEmpty(pImmagineCopertinaCorrente) = False AndAlso pImmagineCopertinaCorrente <> prog.Immagine AndAlso pImmagineCopertinaCorrente <> prog.Wizard.FileImmagine Then
                If IO.File.Exists(IO.Path.Combine(folderTemp, pImmagineCopertinaCorrente)) = True Then
                    IO.File.Delete(IO.Path.Combine(folderTemp, pImmagineCopertinaCorrente))
                End If
            End If
            ' The stored name is the source's file name, not the resampled file's, so a source
            ' with the same name replaces the earlier copy in folderTemp.
            FileCopy(tempImage, IO.Path.Combine(folderTemp, IO.Path.GetFileName(Immagine)))
            pImmagineCopertinaCorrente = IO.Path.GetFileName(Immagine)
            Immagine_Aggiorna()
            ' Set only when a file is picked and resampled.
            Modificato = True
        End If
    End Sub
    Private Sub Immagine_Elimina()
        On Error Resume Next
        ' Only the name is blanked and no file is deleted, so Registra then stores an empty name
        ' with the flag False.
        pImmagineCopertinaCorrente = ""
        Immagine_Aggiorna()
        Modificato = True
    End Sub

    Private Sub pctCopertina_Click(sender As Object, e As EventArgs) Handles pctCopertina.Click
        Immagine_Chiedi()
    End Sub

    Private Sub llElimina_Click(sender As Object, e As EventArgs) Handles llElimina.LinkClicked
        Immagine_Elimina()
    End Sub

    Private Sub pctCopertina_MouseUp(sender As Object, e As MouseEventArgs) Handles pctCopertina.MouseUp
        ' A release below and right of the link's top-left corner clears the picture while the link is shown.
        If llElimina.Visible AndAlso e.X > llElimina.Left AndAlso e.Y > llElimina.Top Then
            Immagine_Elimina()
        End If
    End Sub

    Private Sub pctCopertina_MouseEnter(sender As Object, e As EventArgs) Handles pctCopertina.MouseEnter
        On Error Resume Next
        If IsNothing(pImmagineCopertinaCorrente) = True OrElse pImmagineCopertinaCorrente.Trim = "" Then
            Exit Sub
        End If
        ' The delete link only appears when a picture is set.
        Me.llElimina.Visible = True
    End Sub

    Private Sub pctCopertina_MouseLeave(sender As Object, e As EventArgs) Handles pctCopertina.MouseLeave
        ' Hiding on leave keeps the MouseUp delete check from firing once the pointer has left the
        ' picture.
        Me.llElimina.Visible = False
    End Sub

End Class
