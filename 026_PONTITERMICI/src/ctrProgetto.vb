Imports DevComponents.DotNetBar
Imports RensaTra
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.ArchiviUI

Public Class ctrProgetto
    Private pEsci As Boolean
    ''' <summary>
    ''' When True, Mostra shows the verification checkboxes and locks the name and municipality
    ''' fields. When False, the attachments move up into the space of the hidden checkboxes.
    ''' </summary>
    Property AvviatoDaProgettistaOCertificatore As Boolean

    ''' <summary>
    ''' Read only in aggiornaDatiClimaticiComune. Together with AvviatoDaProgettistaOCertificatore
    ''' it triggers Calcola_DatiClimaticiCompleti_2013 on the retrieved municipality.
    ''' </summary>
    Property DatiClimaticiProvincia As Boolean

    ''' <summary>
    ''' Has no storage of its own; it reads and writes txtCodice directly.
    ''' </summary>
    Public Property CodicePonte As String
        Get
            Return txtCodice.Text
        End Get
        Set(value As String)
            txtCodice.Text = value
        End Set
    End Property

    Private Sub ctrDisegno_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call initForm()
    End Sub

    ''' <summary>
    ''' Each change of municipality refreshes the province and overwrites the monthly climatic data
    ''' of the shared bridge.
    ''' </summary>
    Private Sub txtComune_ValueChanged(sender As Object, e As EventArgs) Handles txtComune.ValueChanged
        Call CercaCapProv()

        Call aggiornaDatiClimaticiComune()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        Me.txtComune.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LookupAnagrafica1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CtrAllegati1.Colonne = 4


        Me.cmbTipologia.BeginUpdate()
        Me.cmbTipologia.Items.Clear()
        ' Items follow the enum's declaration order and skip nessuno. Mostra and Registra convert
        ' between SelectedIndex and Archetipo as plain integers.
        For Each tipo As E_ARCHETIPO_PONTE_TERMICO In [Enum].GetValues(GetType(E_ARCHETIPO_PONTE_TERMICO))
            If tipo = E_ARCHETIPO_PONTE_TERMICO.nessuno Then
                Continue For
            End If
            Me.cmbTipologia.Items.Add(Globale.GetEnumDescription(tipo))
        Next
        Me.cmbTipologia.EndUpdate()

        ' The first entry is preselected, so the combo never starts without a selection.
        Me.cmbTipologia.SelectedIndex = 0

        Me.txtComune.setFont()
        Me.LookupAnagrafica1.setFont()

    End Sub

    ''' <summary>
    ''' Public entry point that only delegates to Mostra.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        Call Mostra()
    End Sub

    Public Sub Mostra()
        On Error Resume Next
        Me.chkDetrazioniFiscali.Visible = AvviatoDaProgettistaOCertificatore


        If Not ClGlobal.prog Is Nothing AndAlso ClGlobal.prog.SoloBonusFiscali Then

            Me.chkDetrazioniFiscali.Text &= " (partecipa alla verifica per l'accesso alle detrazioni fiscali)"
        End If


        Me.chkVerificaCAM.Visible = AvviatoDaProgettistaOCertificatore
        Me.chkVerificaHt.Visible = AvviatoDaProgettistaOCertificatore
        Me.lblVerifiche.Visible = AvviatoDaProgettistaOCertificatore

        ' The attachment label and control take the top positions of the hidden verification
        ' block.
        If Not AvviatoDaProgettistaOCertificatore Then
            Me.lblAllegati.Top = Me.lblVerifiche.Top
            Me.CtrAllegati1.Top = Me.chkVerificaHt.Top
        End If

        Me.CtrAllegati1.FolderTemp = Globale.folderTemp
        Me.txtNomePonte.Text = Globale.ilPonte.Nome
        Me.txtEdificio.Text = Globale.ilPonte.Edificio

        ' The municipality goes into both the lookup and cmbComune, because Registra reads
        ' cmbComune in the trial program and txtComune otherwise.
        Me.txtComune.TextRicerca = Globale.ilPonte.Città.Nome
        Me.txtComune.Enabled = Not AvviatoDaProgettistaOCertificatore

        Me.cmbComune.Text = Globale.ilPonte.Città.Nome

        Me.txtIndirizzo.Text = Globale.ilPonte.Città.Indirizzo
        Me.txtNCivico.Text = Globale.ilPonte.Città.NCivico
        Me.txtNote.Text = Globale.ilPonte.Note
        Me.chkDetrazioniFiscali.Checked = Globale.ilPonte.VerificaDetrazioni

        Me.chkVerificaCAM.Checked = Globale.ilPonte.VerificaCAM
        Me.chkVerificaHt.Checked = Globale.ilPonte.VerificaHPRIMOT

        Me.LookupAnagrafica1.ID = Globale.ilPonte.committente.ID
        Me.CtrImage1.NomeImmagine = Globale.ilPonte.Immagine

        Me.CtrAllegati1.FolderTemp = Globale.folderTemp
        Me.CtrAllegati1.Aggiorna(-1)


        ' The archetype is applied only when it is not nessuno. Otherwise the combo keeps the
        ' first entry set by initForm.
        If Globale.ilPonte.Archetipo <> E_ARCHETIPO_PONTE_TERMICO.nessuno Then
            If Me.cmbTipologia.Items.Count > 0 Then Me.cmbTipologia.SelectedIndex = Globale.ilPonte.Archetipo
        End If

        Call AggiornaStudio()

        Me.txtNomePonte.Enabled = Not AvviatoDaProgettistaOCertificatore
    End Sub

    Private Sub AggiornaStudio()
        On Error Resume Next
        If AnagraficaStudio.Studio.ToString.Trim <> "" Then
            Me.linkLabelProgettista.Text = String.Format("{0}", AnagraficaStudio.Studio.ToString)
        End If
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next

        ' If the municipality fails validation, the method returns False before anything is
        ' written to ilPonte.
        If Not Me.txtComune.Validate Then
            Return False
        End If

        ' The name passes through three steps: string check, path check with "_" as replacement,
        ' then backslash to "_". The stored name therefore contains no backslash.
        Globale.ilPonte.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtNomePonte.Text, False)
        Globale.ilPonte.Nome = TERMOLOG.Strumenti.ControlliStringhe.ControlloPercorso(Globale.ilPonte.Nome, "_")
        'Aggiunto bugfix id 40847
        Globale.ilPonte.Nome = Globale.ilPonte.Nome.Replace("\", "_")

        Globale.ilPonte.Edificio = Me.txtEdificio.Text
        If TERMOLOG.Strumenti.Programma.IsProva Then
            Globale.ilPonte.Città.Nome = Me.cmbComune.Text
        Else
            Globale.ilPonte.Città.Nome = Me.txtComune.TextRicerca
        End If

        Globale.ilPonte.Città.Indirizzo = Me.txtIndirizzo.Text
        Globale.ilPonte.Città.NCivico = Me.txtNCivico.Text
        Globale.ilPonte.Note = Me.txtNote.Text
        Globale.ilPonte.Committente.Id = Me.LookupAnagrafica1.ID

        Globale.ilPonte.Immagine = Me.CtrImage1.NomeImmagine
        Globale.ilPonte.Archetipo = Me.cmbTipologia.SelectedIndex

        Globale.ilPonte.VerificaDetrazioni = chkDetrazioniFiscali.Checked
        Globale.ilPonte.VerificaCAM = chkVerificaCAM.Checked
        Globale.ilPonte.VerificaHPRIMOT = chkVerificaHt.Checked

        Call Me.CercaCapProv() 'non cerca, dato che CAP e Provincia son readonly, semplicemente li imposta!

        Return True
    End Function

    Private Sub CercaCapProv() 'FACCIO QUESTA ROUTINE SPECIALE, DATO CHE NON HO MOLTI COMUNI, E LA LOOKUP FA CASINO!!!
        On Error Resume Next
        ' An empty municipality, or an empty province returned by the lookup, leaves txtProvincia
        ' unchanged.
        If txtComune.TextRicerca = "" Then Exit Sub
        Dim cap As String = "", prov As String = ""
        Comune.GetCAPeProvincia_SqlCE(CStr(Me.txtComune.TextRicerca), cap, prov)

        If prov <> "" Then Me.txtProvincia.Text = prov
    End Sub

    Private Sub aggiornaDatiClimaticiComune()
        On Error Resume Next



        Dim tmp As New Comune

        ' The municipality is read by name from the local SQL CE database. An ID of 0 or less
        ' means it was not found, and the climatic data stay as they were.
        tmp.RetrieveFromDbSqlCE(txtComune.TextRicerca, TERMOLOG.Strumenti.Programma.Nome_db)

        If tmp.ID > 0 Then

            Dim hasDatiClimaticiCompleti As Boolean = Comune.Comune_HaDatiCimatici_2013_SqlCE(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtComune.TextRicerca, False), TERMOLOG.Strumenti.Programma.Nome_db)
            ' When the 2013 climatic data are incomplete, they are recalculated silently in the
            ' general archive. The record is then read again, so tmp holds the new values.
            If Not hasDatiClimaticiCompleti Then


                Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtComune.TextRicerca, False), True)
                tmp.RetrieveFromDbSqlCE(txtComune.TextRicerca, TERMOLOG.Strumenti.Programma.Nome_db)
            End If


            If AvviatoDaProgettistaOCertificatore AndAlso DatiClimaticiProvincia Then
                Comune.Calcola_DatiClimaticiCompleti_2013(tmp, True)
            End If


            ' i is the month number from 1 to 12, and the arrays are zero-based, hence i - 1. Te
            ' is rounded to one decimal, for example 7.46 becomes 7.5.
            For i As Integer = 1 To 12
                Globale.ilPonte.VerificaSuperficiale.DatiClimatici(i - 1).Te = CSng(Math.Round(tmp.Temperatura_MediaMensile_2013(i - 1), 1))
                Globale.ilPonte.VerificaSuperficiale.DatiClimatici(i - 1).Ti = 20 'METTO 20 COME DEFAULT

                ' Ti defaults to 20. If Te is 18 or more, Ti equals Te, so Te 22.3 gives Ti 22.3.
                ' Below 18, Ti becomes 18 only when the month is before MeseINIZIALE_RISC and
                ' after MeseFINALE_RISC. With a start of 10 and an end of 4, month 6 gets 18,
                ' while month 12 keeps 20.
                If tmp.Temperatura_MediaMensile_2013(i - 1) < 18 Then
                    'da decreto, metto 18 °C solo se sono fuori periodo di riscaldamento
                    If i < tmp.MeseINIZIALE_RISC And i > tmp.MeseFINALE_RISC Then
                        Globale.ilPonte.VerificaSuperficiale.DatiClimatici(i - 1).Ti = 18
                    End If
                Else
                    Globale.ilPonte.VerificaSuperficiale.DatiClimatici(i - 1).Ti = Globale.ilPonte.VerificaSuperficiale.DatiClimatici(i - 1).Te
                    'METTO TI UGUALE TE DATO CHE TE è >=18.
                End If

                ' Fii and n are fixed for every month, and only Fie comes from the municipality,
                ' rounded to one decimal.
                Globale.ilPonte.VerificaSuperficiale.DatiClimatici(i - 1).Fii = 65
                Globale.ilPonte.VerificaSuperficiale.DatiClimatici(i - 1).Fie = CSng(Math.Round(tmp.Fie_2013(i - 1), 1))

                Globale.ilPonte.VerificaSuperficiale.DatiClimatici(i - 1).n = 0.5
            Next
        End If
    End Sub

    Private Sub linkLabelProgettista_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkLabelProgettista.LinkClicked
        ' After the studio data are edited, the link is relabelled. AggiornaStudio changes the
        ' text only when the studio string is not blank, so a blank studio keeps the previous
        ' label.
        AnagraficaStudio.ModificaDati()

        Call AggiornaStudio()
    End Sub

End Class
