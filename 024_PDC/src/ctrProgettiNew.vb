Imports TERMOLOG.Strumenti.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrProgettiNew

    'DEFINISCO L'EVENTO IN USCITA DALLA CLASSE
    Public Shadows Event Nuovo(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' The sender passed to the host is the project path string, not the tile.
    ''' </summary>
    Public Shadows Event Apri(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Shadows Event Nascondi(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        'AGGIUNGO I super TOOLTIP DEI CONTROLLI DEL MENU
        SuperTooltip1.DefaultFont = TERMOLOG.Strumenti.clFont.FontStandard(10)
        ' This replaces the colour 17 set by the designer defaults.
        SuperTooltip1.DefaultTooltipSettings.Color = CType(18, DevComponents.DotNetBar.eTooltipColor)
        SuperTooltip1.PositionBelowControl = True
        SuperTooltip1.CheckOnScreenPosition = True
        SuperTooltip1.CheckTooltipPosition = True
        ' A height of 0 leaves the tooltip height unconstrained; only the width has a minimum of
        ' 300.
        SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(300, 0)

    End Sub

    ''' <summary>
    ''' The host calls this directly. Each call hides and unhooks every tile before refilling them
    ''' from the archive.
    ''' </summary>
    Public Sub New_Load()


        ' A failing statement is skipped and execution continues with the next one, so one bad
        ' entry does not stop the other tiles.
        On Error Resume Next

#Region "RECUPERO ELENCO FILE PROGETTO RECENTI E CARICO I CONTROLLI PROGETTO SE DISPONIBILI"

        'FACCIO PERDERE IL PRECEDENTE ORDINAMENTO E LO ADEGUO ALL'ULTIMO UTILIZZATO
        Me.FlowLayoutPanel1.SuspendLayout()

        'ASSEGNO IL COLORE DEL PANNELLO IDENTICO AL MENU GRIGIO
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))

        'SPENGO TUTTI I PROGETTI
        SpegniProgetti()

        'CARICO L'ELENCO DEI PROGETTI RECENTI
        Dim ArchivioFileProgetti As TERMOLOG.Strumenti.Archivi.ArchivioFileRecenti = TERMOLOG.Strumenti.Archivi.ArchivioFileRecenti.CaricaArchivioUtente(".pdcx")

        'CARICO I DATI DEL FILE NEL CONTROLLO MENU ABILITANDOLO
        Dim i As Integer = 1
        Dim CTR As ctrProgetto

        For Each ElementoArchivio As TERMOLOG.Strumenti.Archivi.FileRecenti In ArchivioFileProgetti

            ' Entry numbers 1 to 12 map to CtrProgetto3 to CtrProgetto14. A 13th entry ends the
            ' loop, so longer archives show only their first twelve files.
            Select Case i
                Case 1 : CTR = CtrProgetto3
                Case 2 : CTR = CtrProgetto4
                Case 3 : CTR = CtrProgetto5
                Case 4 : CTR = CtrProgetto6
                Case 5 : CTR = CtrProgetto7
                Case 6 : CTR = CtrProgetto8
                Case 7 : CTR = CtrProgetto9
                Case 8 : CTR = CtrProgetto10
                Case 9 : CTR = CtrProgetto11
                Case 10 : CTR = CtrProgetto12
                Case 11 : CTR = CtrProgetto13
                Case 12 : CTR = CtrProgetto14
                Case Else
                    Exit For
            End Select

            If CTR Is Nothing = True Then Continue For


            'ANNULLO EVENTUALI SIMBOLI
            CTR.AnnullaSimbolo()

            'VISUALIZZO IL CONTROLLO
            CTR.Visible = True

            'DATI DI INVIO ALL'EVENTO CLICK
            CTR.Tag = ElementoArchivio.FilePath

            'ASSEGNO IL TITOLO AL CONTROLLO
            CTR.Titolo = ElementoArchivio.FileName

            'CARICO IL THUMBNAIL SE TROVATO ALTRIMENTI CARICO UNA IMMAGINE GENERICA
            Dim FileThumb As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Thumb, IO.Path.GetFileName(ElementoArchivio.FilePath) & ".jpg")
            ' Thumbnails are looked up by file name plus ".jpg", so "Casa.pdcx" maps to
            ' "Casa.pdcx.jpg" in Folder_Thumb.
            If IO.File.Exists(FileThumb) = True Then
                CTR.Immagine = TERMOLOG.Strumenti.Immagini.CaricaImmagine(FileThumb)
            Else
                CTR.Immagine = My.Resources.pdc_file
            End If

            'CARICO LA DESCRIZIONE CHE APPARIRA' AL MOUSE OVER
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, CTR.ControlloPrincipale, CTR.Titolo, IO.Path.GetDirectoryName(ElementoArchivio.FilePath), Nothing)

            'ASSEGNO L'EVENTO DI CLICK ALL'INTERNO DEL CONTROLLO RECENT1...POI DEFINISCO QUEL CONTROLLO IN
            'USSCITA SULL'EVENTO CLICK DI QUESTO 
            AddHandler CTR.ClickProgetto, AddressOf EventoClick
            ' The counter advances only after a tile is filled, so tiles stay contiguous.
            i += 1

        Next

        'RIASSEGNO LE PROPRIETA' STANDARD
        FlowLayoutPanel1.Refresh()
        ' Pending messages, including clicks, are processed here while layout is still suspended.
        Application.DoEvents()

        'FACCIO IN MODO CHE IL PRIMO CONTROLLO SIA VISIBILE
        Me.FlowLayoutPanel1.ScrollControlIntoView(Me.CtrProgetto3)

        'OK..RIESCO AD ORDINARE...:) PER ORA BASTA COSI'...
        Me.FlowLayoutPanel1.ResumeLayout()

#End Region

        '-----------------------------------
        'SE NON CI SONO PROGETTI RECENTI NE RENDO VISIBILE LA LABEL
        lblNoRecenti.Visible = ArchivioFileProgetti.Count = 0
        '-----------------------------------



    End Sub

    ''' <summary>
    ''' Handlers are removed before New_Load adds them again, so repeated loads never stack handlers
    ''' and one click raises only one event. Removing a handler that was never added does nothing.
    ''' </summary>
    Private Sub SpegniProgetti()

        On Error Resume Next

        'INIBISCO IL LINK D'EVENTO
        RemoveHandler CtrProgetto3.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto4.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto5.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto6.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto7.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto8.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto9.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto10.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto11.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto12.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto13.ClickProgetto, AddressOf EventoClick
        RemoveHandler CtrProgetto14.ClickProgetto, AddressOf EventoClick

        'SPENGO I CONTROLLI
        CtrProgetto3.Visible = False
        CtrProgetto4.Visible = False
        CtrProgetto5.Visible = False
        CtrProgetto6.Visible = False
        CtrProgetto7.Visible = False
        CtrProgetto8.Visible = False
        CtrProgetto9.Visible = False
        CtrProgetto10.Visible = False
        CtrProgetto11.Visible = False
        CtrProgetto12.Visible = False
        CtrProgetto13.Visible = False
        CtrProgetto14.Visible = False


        'AZZERO Gli eventuali superTOOLTIP
        SuperTooltip1.SetSuperTooltip(CtrProgetto3, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto4, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto5, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto6, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto7, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto8, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto9, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto10, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto11, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto12, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto13, Nothing)
        SuperTooltip1.SetSuperTooltip(CtrProgetto14, Nothing)


    End Sub

    Public Sub Chiudi()


    End Sub


    Private Sub EventoClick(sender As Object, e As EventArgs)

        On Error Resume Next

        ' Tag holds the full project path set in New_Load. It is read late-bound, so any sender
        ' with a Tag works.
        Dim Percorso As String = sender.tag

        ' The values "N1" and "N2" both raise Nuovo, always with "N2" as sender. Any other Tag
        ' opens as a path.
        Select Case Percorso
            Case "N1"
                RaiseEvent Nuovo("N2", New EventArgs)
                Exit Sub

            Case "N2"
                RaiseEvent Nuovo("N2", New EventArgs)
                Exit Sub

        End Select


        RaiseEvent Apri(Percorso, New EventArgs)


    End Sub

End Class
