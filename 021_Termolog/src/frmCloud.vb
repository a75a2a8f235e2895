''' <summary>
''' Hosts a cloud control and, once the form is shown, logs in and, if an element GUID was passed to
''' the constructor, displays that element. On login failure it opens the general settings on the
''' cloud tab, reloads credentials and retries once, then closes the form. Download requests raised
''' by the control are routed by element type to the matching import routine, and the control is
''' then told the download has finished. The parameterless constructor refreshes the control at
''' once, while the GUID constructor leaves the work to the Shown handler.
''' </summary>
Public Class frmCloud
    ''' <summary>
    ''' Empty means no element to show; only the GUID constructor sets it.
    ''' </summary>
    Private pGUIDElementoDaMostrare As String = ""
    
    Private Sub frmCloud_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim ripetere As Boolean

RIPROVA:
        ' When the control is already connected nothing runs, so the element is shown only after a
        ' fresh login here.
        If CtrCloud1.Connesso = False Then
            If CtrCloud1.canLogIn Then
                Call CtrCloud1.EseguiLogIN(True)
                If CtrCloud1.Connesso Then
                    If pGUIDElementoDaMostrare <> "" Then
                        Call CtrCloud1.Esponi(pGUIDElementoDaMostrare)
                    End If
                    Return
                End If
            End If
            MsgBox("Non riesco ad accedere alla Cloud, controlla le tue credenziali", vbInformation, "Attenzione")
            Dim frmimp As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Cloud)

            frmimp.ShowDialog()
            frmimp.Dispose()
            ' Reloads credentials so the retry uses the values just edited in the settings dialog.
            Call CtrCloud1.CaricaCredenziali()
            ' ripetere starts False, so there is exactly one retry; a second failure closes the
            ' form.
            If ripetere = False Then
                ripetere = True
                GoTo RIPROVA
            Else
                Me.Close()
                Exit Sub
            End If
            
        End If

    End Sub


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CtrCloud1.Dock = DockStyle.Fill
        Me.CtrCloud1.Filtro = ""
        CtrCloud1.Aggiorna(False)
    End Sub
    Public Sub New(GUIDElemento As String)


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CtrCloud1.Dock = DockStyle.Fill
        Me.CtrCloud1.Filtro = ""
        pGUIDElementoDaMostrare = GUIDElemento
    End Sub

    Private Sub CtrCloud1_DownloadElemento(Elemento As Strumenti.it.logical.www4.ElementoCommunity) Handles CtrCloud1.DownloadElemento
        ' A failing download routine does not stop the handler, so the completion call and cursor
        ' reset still run.
        On Error Resume Next
        Dim pathDestinazione As String = ""
        Dim NomeFileDestinazione As String = ""
        Dim esito As Boolean
        Me.Cursor = Cursors.WaitCursor
        ' Both sides are upper-cased, so matching ignores case; for example "opaca_porta" goes to
        ' Cloud_Download_Opaca.
        Select Case Elemento.Tipo.ToUpper
            Case "ANAGRAFICA".ToUpper
                esito = Archivi.Elementi.clAnagrafica.Cloud_DownloadElementoSqlCE(Strumenti.Programma.Nome_db, Elemento)
            Case "OPACA_PARETE".ToUpper, "OPACA_PAVIMENTO".ToUpper, "OPACA_COPERTURA".ToUpper,
              "OPACA_PORTA".ToUpper, "OPACA_VETRO".ToUpper, "OPACA_CASSONETTO".ToUpper
                esito = frmView.Cloud_Download_Opaca(Strumenti.Programma.Nome_db,, Strumenti.Programma.Folder_Temp2, Elemento)
            Case "OPACA_PRECALCOLATA".ToUpper
                esito = frmView.Cloud_Download_Precalcolata(Strumenti.Programma.Nome_db,, Strumenti.Programma.Folder_Temp2, Elemento)
            Case "MATERIALE".ToUpper
                esito = frmView.Cloud_Download_Materiale(Strumenti.Programma.Nome_db, Elemento)
            Case "SERRAMENTO".ToUpper
                esito = frmView.Cloud_Download_Finestra(Strumenti.Programma.Nome_db,, Strumenti.Programma.Folder_Temp2, Elemento)
            Case "PONTE_TERMICO".ToUpper
                esito = frmView.Cloud_Download_PonteTermico(Strumenti.Programma.Nome_db,, Elemento)
            Case "COMBUSTIBILE".ToUpper
                esito = frmView.Cloud_Download_Combustibile(Strumenti.Programma.Nome_db, Elemento)
            Case "PAVIMENTO".ToUpper
                esito = frmView.Cloud_Download_Pavimento(Strumenti.Programma.Nome_db,, Strumenti.Programma.Folder_Temp2, Elemento)
            Case "GENERATORE".ToUpper
                esito = frmView.Cloud_Download_Generatore(Strumenti.Programma.Nome_db, Elemento)
            Case "PANNELLO_SOLARE".ToUpper, "BATTERIA_ACCUMULO".ToUpper, "PANNELLO_FOTOVOLTAICO".ToUpper
                esito = Solare.frmView.Cloud_Download_Pannello(Strumenti.Programma.Folder_Temp2, Elemento)

            ' Other types import nothing but still reach the completion call.
            Case Else

        End Select
        ' Called whatever esito holds.
        CtrCloud1.DownalodCompletato()
        Me.Cursor = Cursors.Arrow
    End Sub
End Class
