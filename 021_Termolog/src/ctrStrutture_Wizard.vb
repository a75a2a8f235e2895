Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.AccessoDataBase

''' <summary>
''' Wizard delle strutture di frmWizard_Strutture: raccoglie epoca e tipologia costruttiva
''' dell'edificio e quali elementi creare, propone le strutture tipiche (clWizardStrutture),
''' lascia scegliere quelle da creare e i serramenti (ctrStrutture_Wizard_Serramenti).
''' Alla fine solleva Crea (il form chiama Genera, che scrive le strutture nell'archivio del
''' progetto) oppure Annulla.
''' </summary>
Public Class ctrStrutture_Wizard
    Inherits UserControl

    Public Event Crea()
    Public Event Annulla()

    Private IstanzaWizard As clWizardStrutture

    ' pagine del wizard, mostrate una alla volta
    Private pannelli As New List(Of Control)
    Private paginaCorrente As Integer

    Private tblDatiGenerali As TableLayoutPanel
    Private numAnno As NumericUpDown
    Private cmbTipologia As ComboBox
    Private chkSerramentiSostituiti As CheckBox
    Private chkPareti, chkSoffitti, chkPavimenti, chkCoperture, chkPorte, chkSerramenti As CheckBox

    Private lstStrutture As CheckedListBox
    Private ctrSerramenti As ctrStrutture_Wizard_Serramenti

    Private panelPagine As Panel
    Private WithEvents btnIndietro As Button
    Private WithEvents btnAvanti As Button
    Private WithEvents btnAnnulla As Button

    Private elencoStrutture As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
    Private StruttureSelezionate As List(Of clWizardStrutture_Opaca)
    Private SerramentiSelezionati As List(Of clWizardStrutture_Serramento)

    ' cassonetto associato ai serramenti che lo hanno, cercato o creato una volta per Genera
    Private Cassonetto As Precalcolata

    ''' <summary>
    ''' Elementi scritti nell'archivio dall'ultima chiamata a Genera
    ''' </summary>
    Public listaOpache As New List(Of Opaca)
    Public listaFinestre As New List(Of Finestra)

    Public Sub New()

        panelPagine = New Panel With {.Dock = DockStyle.Fill, .Padding = New Padding(12)}

        ' pagina 1: dati generali
        tblDatiGenerali = New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
        numAnno = New NumericUpDown With {.Minimum = 1800, .Maximum = 2100, .Value = 1970, .Width = 100}
        cmbTipologia = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 300}
        cmbTipologia.Items.AddRange({"Muratura in pietra", "Muratura in pietra e laterizio", "Muratura in laterizio", "Muratura in cemento", "Telaio in legno", "Telaio in cemento armato"})
        cmbTipologia.SelectedIndex = 2
        chkSerramentiSostituiti = New CheckBox With {.Text = "Serramenti sostituiti", .AutoSize = True}
        chkPareti = New CheckBox With {.Text = "Pareti", .Checked = True, .AutoSize = True}
        chkSoffitti = New CheckBox With {.Text = "Soffitti", .Checked = True, .AutoSize = True}
        chkPavimenti = New CheckBox With {.Text = "Pavimenti", .Checked = True, .AutoSize = True}
        chkCoperture = New CheckBox With {.Text = "Coperture", .Checked = True, .AutoSize = True}
        chkPorte = New CheckBox With {.Text = "Porte", .Checked = True, .AutoSize = True}
        chkSerramenti = New CheckBox With {.Text = "Serramenti", .Checked = True, .AutoSize = True}
        tblDatiGenerali.Controls.Add(New Label With {.Text = "Anno di costruzione", .AutoSize = True}, 0, 0)
        tblDatiGenerali.Controls.Add(numAnno, 1, 0)
        tblDatiGenerali.Controls.Add(New Label With {.Text = "Tipologia costruttiva", .AutoSize = True}, 0, 1)
        tblDatiGenerali.Controls.Add(cmbTipologia, 1, 1)
        tblDatiGenerali.Controls.Add(chkSerramentiSostituiti, 1, 2)
        tblDatiGenerali.Controls.Add(New Label With {.Text = "Strutture da creare", .AutoSize = True}, 0, 3)
        Dim riga As Integer = 3
        For Each chk In {chkPareti, chkSoffitti, chkPavimenti, chkCoperture, chkPorte, chkSerramenti}
            tblDatiGenerali.Controls.Add(chk, 1, riga)
            riga += 1
        Next
        pannelli.Add(tblDatiGenerali)

        ' pagina 2: strutture opache proposte
        lstStrutture = New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
        pannelli.Add(lstStrutture)

        ' pagina 3: serramenti
        ctrSerramenti = New ctrStrutture_Wizard_Serramenti With {.Dock = DockStyle.Fill}
        pannelli.Add(ctrSerramenti)

        For Each pannello In pannelli
            pannello.Visible = False
            panelPagine.Controls.Add(pannello)
        Next

        Dim panelPulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Padding = New Padding(6)}
        btnAnnulla = New Button With {.Text = "Annulla", .AutoSize = True}
        btnAvanti = New Button With {.Text = "Avanti >", .AutoSize = True}
        btnIndietro = New Button With {.Text = "< Indietro", .AutoSize = True}
        panelPulsanti.Controls.AddRange({btnAnnulla, btnAvanti, btnIndietro})

        Me.Controls.Add(panelPagine)
        Me.Controls.Add(panelPulsanti)

    End Sub

    ''' <summary>
    ''' Prepara il wizard per il progetto corrente e mostra la prima pagina
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        IstanzaWizard = New clWizardStrutture
        StruttureSelezionate = Nothing
        SerramentiSelezionati = Nothing

        If ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.AnnoCostruzione >= numAnno.Minimum AndAlso ClGlobal.prog.AnnoCostruzione <= numAnno.Maximum Then
            numAnno.Value = ClGlobal.prog.AnnoCostruzione
        End If

        MostraPagina(0)

    End Sub

    Private Sub MostraPagina(indice As Integer)

        paginaCorrente = indice
        For i = 0 To pannelli.Count - 1
            pannelli(i).Visible = (i = indice)
        Next
        btnIndietro.Enabled = indice > 0
        btnAvanti.Text = If(indice = UltimaPagina(), "Crea", "Avanti >")

    End Sub

    ''' <summary>
    ''' L'ultima pagina è quella dei serramenti solo se si creano serramenti
    ''' </summary>
    Private Function UltimaPagina() As Integer
        Return If(chkSerramenti.Checked, 2, 1)
    End Function

    Private Sub RegistraDatiGenerali()

        With IstanzaWizard
            .AnnoCostruzione = CInt(numAnno.Value)
            .EpocaCostruzione = clWizardStrutture.ClasseEpocaCostruzione(.AnnoCostruzione)
            Select Case cmbTipologia.SelectedIndex
                Case 0 To 3
                    .TipologiaCostruttiva = clWizardStrutture.TIPO_COSTRUTTIVA.Muratura
                    .TipologiaMuratura = CType(cmbTipologia.SelectedIndex, clWizardStrutture.TIPO_COSTRUTTIVA_MURATURA)
                Case 4
                    .TipologiaCostruttiva = clWizardStrutture.TIPO_COSTRUTTIVA.Telaio
                    .TipologiaTelaio = clWizardStrutture.TIPO_COSTRUTTIVA_TELAIO.Legno
                Case 5
                    .TipologiaCostruttiva = clWizardStrutture.TIPO_COSTRUTTIVA.Telaio
                    .TipologiaTelaio = clWizardStrutture.TIPO_COSTRUTTIVA_TELAIO.Cemento
            End Select
            .SerramentiSostituiti = chkSerramentiSostituiti.Checked
            .CreaPareti = chkPareti.Checked
            .CreaSoffitti = chkSoffitti.Checked
            .CreaPavimenti = chkPavimenti.Checked
            .CreaCopertura = chkCoperture.Checked
            .CreaPorte = chkPorte.Checked
            .CreaSerramenti = chkSerramenti.Checked
        End With

        ' propone le strutture opache tipiche delle risposte date, tutte selezionate
        elencoStrutture = IstanzaWizard.GetStruttureSuggerite()
        lstStrutture.Items.Clear()
        For Each codice In elencoStrutture
            If clWizardStrutture_Opaca.TipoFromCodice(codice) = Opaca.E_TIPO.VETRO Then Continue For
            Dim struttura As clWizardStrutture_Opaca = clWizardStrutture_Opaca.CreaOpaca(codice)
            If struttura Is Nothing Then Continue For
            lstStrutture.Items.Add(New VoceStruttura(struttura), True)
        Next

        If IstanzaWizard.CreaSerramenti Then ctrSerramenti.New_Load(elencoStrutture)

    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click

        Select Case paginaCorrente
            Case 0
                If Not (chkPareti.Checked OrElse chkSoffitti.Checked OrElse chkPavimenti.Checked OrElse chkCoperture.Checked OrElse chkPorte.Checked OrElse chkSerramenti.Checked) Then
                    MsgBox("Seleziona almeno un tipo di struttura da creare", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If
                RegistraDatiGenerali()
            Case 1
                StruttureSelezionate = New List(Of clWizardStrutture_Opaca)
                For Each voce As VoceStruttura In lstStrutture.CheckedItems
                    StruttureSelezionate.Add(voce.Struttura)
                Next
            Case 2
                If Not ctrSerramenti.Controlla() Then Exit Sub
                SerramentiSelezionati = ctrSerramenti.GetStruttureSelezionate()
        End Select

        If paginaCorrente >= UltimaPagina() Then
            RaiseEvent Crea()
        Else
            MostraPagina(paginaCorrente + 1)
        End If

    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        If paginaCorrente > 0 Then MostraPagina(paginaCorrente - 1)
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        RaiseEvent Annulla()
    End Sub

    ''' <summary>
    ''' Scrive nell'archivio del progetto le strutture opache e i serramenti scelti
    ''' </summary>
    Public Sub Genera()

        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        listaOpache.Clear()
        listaFinestre.Clear()
        Cassonetto = Nothing

        AccessoDB.ApriConnessioneShared(ClGlobal.File_DB, True)

        If StruttureSelezionate IsNot Nothing Then
            For Each struttura In StruttureSelezionate
                GeneraOpaca(struttura)
            Next
        End If

        If IstanzaWizard IsNot Nothing AndAlso IstanzaWizard.CreaSerramenti AndAlso SerramentiSelezionati IsNot Nothing Then
            For Each serramento In SerramentiSelezionati
                GeneraSerramento(serramento)
            Next
        End If

        AccessoDB.ChiudiDBShared()
        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub GeneraOpaca(struttura As clWizardStrutture_Opaca)

        On Error Resume Next

        Dim nuovaOpaca As New Opaca(ClGlobal.prog, ClGlobal.folderTemp)
        nuovaOpaca.SetTipo(struttura.Tipo)
        nuovaOpaca.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(struttura.Verso)
        nuovaOpaca.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(String.Format("{0} (S={1}mm)", struttura.Nome, struttura.Spessore), False)
        nuovaOpaca.Codice = clCollezioneOpache.GetCodiceUnivoco(ClGlobal.File_DB, struttura.CodiceToString, ".{0}", "Struttura", AccessoDB.ConnShared)
        nuovaOpaca.Materiali = struttura.GetStratiPerOpaca(AccessoDB.ConnShared)
        nuovaOpaca.Normalizza("WizardStrutture")
        nuovaOpaca.CalcolaU()
        ' calcolata come copertura, si registra come parete orizzontale, come la salva frm_Progetta
        If struttura.Tipo = Opaca.E_TIPO.COPERTURA Then nuovaOpaca.Tipo = Opaca.TIPO_FRM_DB_PARETE

        Dim id As Integer
        clCollezioneOpache.IniettaElementoLocale(nuovaOpaca, ClGlobal.File_DB, id, AccessoDB.ConnShared)
        nuovaOpaca.Id = id
        listaOpache.Add(nuovaOpaca)

    End Sub

    Private Sub GeneraSerramento(serramento As clWizardStrutture_Serramento)

        On Error Resume Next

        Dim nuovaFinestra As New Finestra(ClGlobal.File_DB, ClGlobal.prog, ClGlobal.folderTemp)
        nuovaFinestra.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(serramento.Nome, False)
        nuovaFinestra.Codice = clCollezioneOpache.GetCodiceUnivoco(ClGlobal.File_DB, serramento.CodiceToString, ".{0}", "Finestre", AccessoDB.ConnShared)
        nuovaFinestra.Visibile = True

        With nuovaFinestra.primoGeometria
            .Larghezza = serramento.Larghezza
            .Altezza = serramento.Altezza
            .SpessInf = serramento.SpessTelaio
            .SpessSup = serramento.SpessTelaio
            .SpessLatDestro = serramento.SpessTelaio
            .SpessLatSinistro = serramento.SpessTelaio
            .NDivOrizz = serramento.NDivOrizz
            .NDivVert = serramento.NDivVert
            .SpessDivOrizz = serramento.SpessDiv
            .SpessDivVert = serramento.SpessDiv
        End With
        nuovaFinestra.primoCoeffTrasmSolare.indexTipoVetro = serramento.TipoVetro
        nuovaFinestra.TipoTapparella = serramento.TipoChiusura
        nuovaFinestra.SenzaTapparelle = (serramento.TipoChiusura = Finestra.E_TIPO_CHIUSURA.Nessuna)
        nuovaFinestra.Permeabilita = 2
        nuovaFinestra.Fshut = 0.6
        nuovaFinestra.boolNessunaSchermaturaMobile = Not serramento.Tende

        ' trasmittanze di telaio, vetro e serramento dai tipi scelti
        Dim gglN, uTelaio, uVetro As Double
        nuovaFinestra.Uw = clWizardStrutture_Serramento.CalcolaU(serramento.TipoTelaio, serramento.TipoVetro, Finestra.E_TIPO_CHIUSURA.Nessuna, gglN, uTelaio, uVetro)
        nuovaFinestra.Calcola_DR()
        nuovaFinestra.Calcola_UprimoW()
        nuovaFinestra.primoTelaio.Uf = uTelaio
        nuovaFinestra.primoVetro.Ug = uVetro
        nuovaFinestra.IndicatiDallUtenteValoriFinali = True
        nuovaFinestra.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
        nuovaFinestra.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
        nuovaFinestra.Finestre_Associazioni = New List(Of Finestra.E_ASSOCIAZIONE)
        nuovaFinestra.Calcola_Geometria(True)

        If serramento.Cassonetto Then
            CaricaCassonetto(serramento.CassonettoIsolato, AccessoDB.ConnShared)
            Dim rigaAss As Finestra.E_ASSOCIAZIONE
            rigaAss.Tipo = Finestra.E_ASSOCIAZIONE.ElementoTipo.Precalcolata
            rigaAss.Altezza = 30 / 100
            rigaAss.Lunghezza = serramento.Larghezza / 100
            rigaAss.IDStruttura = Cassonetto.Id
            rigaAss.Descrizione = Cassonetto.Nome
            rigaAss.Sopra = True
            rigaAss.Posizione = 1
            ' altezze in metri; quella del serramento è in centimetri
            rigaAss.DeltaH = 0.3 + serramento.Altezza / 100
            rigaAss.DeltaHBar = 0.15 + serramento.Altezza / 200
            rigaAss.U = Cassonetto.U
            nuovaFinestra.Finestre_Associazioni.Insert(0, rigaAss)
        End If

        Dim id As Integer
        clCollezioneFinestre.IniettaElementoLocale(nuovaFinestra, ClGlobal.File_DB, id, AccessoDB.ConnShared)
        nuovaFinestra.Id = id
        listaFinestre.Add(nuovaFinestra)

    End Sub

    ''' <summary>
    ''' Cassonetto precalcolato (U 1 se isolato, 6 se no): quello del progetto con la stessa U unica, o uno nuovo
    ''' </summary>
    Private Sub CaricaCassonetto(isolato As Boolean, cnn As System.Data.SqlServerCe.SqlCeConnection)

        On Error Resume Next

        If Cassonetto IsNot Nothing AndAlso Cassonetto.U = If(isolato, 1, 6) Then Exit Sub

        Dim u As Double = IIf(isolato, 1, 6)

        Dim precalcolate As New clCollezionePrecalcolate
        precalcolate.RetrieveFromDBFast(ClGlobal.File_DB, Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO, cnn)
        For Each item In precalcolate
            If item.Uunica AndAlso (item.U = u) Then
                Cassonetto = item
                Exit Sub
            End If
        Next item

        Cassonetto = New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        Cassonetto.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
        Cassonetto.Nome = "Cassonetto" & IIf(isolato, " isolato", String.Empty)
        Cassonetto.Spessore = 50
        Cassonetto.U = u
        Cassonetto.Yie = Cassonetto.U * 0.5
        Cassonetto.Capacita = 1
        Cassonetto.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
        Cassonetto.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
        Cassonetto.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
        Cassonetto.ValoreRicavatoDa = "UNITR 11552:2014"
        Cassonetto.Note = String.Empty
        Cassonetto.Uunica = True

        Dim id As Integer = 0
        Dim nome As String = String.Empty
        clCollezionePrecalcolate.IniettaElementoLocale(Cassonetto, ClGlobal.File_DB, id, nome, cnn)
        Cassonetto.Id = id
        Cassonetto.Nome = nome

    End Sub

    ''' <summary>
    ''' Voce della lista delle strutture proposte: codice, nome e spessore
    ''' </summary>
    Private Class VoceStruttura
        Public Struttura As clWizardStrutture_Opaca
        Public Sub New(s As clWizardStrutture_Opaca)
            Struttura = s
        End Sub
        Public Overrides Function ToString() As String
            Return String.Format("{0} - {1} (S={2:N1}mm)", Struttura.CodiceToString, Struttura.Nome, Struttura.Spessore)
        End Function
    End Class

End Class
