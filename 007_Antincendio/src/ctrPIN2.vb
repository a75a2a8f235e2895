' Builds a scrolling data-entry screen on top of ctrPINBase and moves a clPIN2 record between five
' stacked sub-controls and that record. ReLoad takes the record from
' clPratica.ArchivioPIN.PIN2_SCIA and writes its values into the sub-controls. Controlla copies
' the sub-controls back into the same record before the base check runs. Registra saves the base
' data and then the record, but copies nothing from the screen itself, so edits reach storage only
' if Controlla ran after them. All three paths share istanzaPIN2, which must be loaded before
' either copy method runs.
Imports RensaTra
Imports TERMOLOG.Archivi
Imports BRALEREX.ArchiviUI

Partial Public Class ctrPIN2
    Inherits Antincendio.ctrPINBase

#Region " Definizione Controlli "

    ''' <summary>
    ''' Sections of the form, created in Init_Controllo rather than by the designer. Each one is
    ''' read by field name in ScriviCampiNelControllo and LeggiCampiDalControllo, so renaming a
    ''' field inside a sub-control breaks both methods.
    ''' </summary>
    Private ctrPersoneA1 As ctrPersoneA
    Private ctrPIN2_A1 As ctrPIN2_A
    Private ctrVersamento1 As ctrVersamento
    Private ctrDiverso1 As ctrDiverso
    Private ctrDelegante1 As ctrDelegante


#End Region

    ''' <summary>
    ''' The record being edited, set only by ReLoad. The two copy methods dereference it without a
    ''' check, so it must be non-Nothing before they run. Registra is the only member that tolerates
    ''' Nothing.
    ''' </summary>
    Private istanzaPIN2 As clPIN2

    ''' <summary>
    ''' Passes the PIN_2 type to ctrPINBase before the designer initialisation runs, so the base
    ''' already knows its type when the components are built.
    ''' </summary>
    Public Sub New()
        MyBase.New(Global.TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Every section is docked Top. WinForms lays out docked controls from the last added to the
    ''' first, so the last one added ends up highest. Sections are therefore added in reverse screen
    ''' order, which puts ctrPersoneA1 at the top and ctrDelegante1 at the bottom. TabIndex 0 to 4
    ''' follows the same top-to-bottom order.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' Added first, so it is docked last and sits at the bottom of the stack.
        ctrDelegante1 = New ctrDelegante
        Me.ctrDelegante1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrDelegante1.TabIndex = 4
        Me.PanelContenuto.Controls.Add(Me.ctrDelegante1)

        ctrDiverso1 = New ctrDiverso
        Me.ctrDiverso1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrDiverso1.TabIndex = 3
        Me.PanelContenuto.Controls.Add(Me.ctrDiverso1)

        ctrVersamento1 = New ctrVersamento
        ' riduci is called on the new instance before it is docked and added to the panel.
        Me.ctrVersamento1.riduci()
        Me.ctrVersamento1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrVersamento1.TabIndex = 2
        Me.PanelContenuto.Controls.Add(Me.ctrVersamento1)

        ctrPIN2_A1 = New ctrPIN2_A
        Me.ctrPIN2_A1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrPIN2_A1.TabIndex = 1
        Me.PanelContenuto.Controls.Add(Me.ctrPIN2_A1)

        ' Added last, so it is docked first and appears at the top. It also receives the two title
        ' lines shown above the form.
        ctrPersoneA1 = New ctrPersoneA
        ctrPersoneA1.mostraTitolo("SEGNALAZIONE CERTIFICATA DI INIZIO ATTIVITA' AI FINI DELLA SICUREZZA ANTINCENDIO", "(art. 4 del D.P.R. 01/08/2011 n. 151)")
        Me.ctrPersoneA1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrPersoneA1.TabIndex = 0
        Me.PanelContenuto.Controls.Add(Me.ctrPersoneA1)

        ' The stacked sections can be taller than the control, and this lets the user scroll to
        ' the lower ones.
        Me.AutoScroll = True

    End Sub

    ''' <summary>
    ''' The base reload runs first, then the record is fetched. ScriviCampiNelControllo reads
    ''' istanzaPIN2 directly, so it must follow the assignment. If PIN2_SCIA is Nothing, that copy
    ''' fails on its first line.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        Me.istanzaPIN2 = clPratica.ArchivioPIN.PIN2_SCIA
        Me.ScriviCampiNelControllo()

    End Sub

    ''' <summary>
    ''' The screen is copied into istanzaPIN2 before the base check, so the base check and a later
    ''' Registra both see what the user typed. Calling this before ReLoad has set the record fails
    ''' in LeggiCampiDalControllo.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    ''' <summary>
    ''' Saves whatever istanzaPIN2 holds at this moment; it does not read the sections. Values
    ''' edited after the last Controlla are not written.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
        If Me.istanzaPIN2 IsNot Nothing Then
            Me.istanzaPIN2.Registra()
        End If
    End Sub

    ''' <summary>
    ''' Record to screen, section by section: ctrPersoneA1, ctrPIN2_A1, ctrVersamento1, ctrDiverso1,
    ''' ctrDelegante1. Some record values are shown in two sections. LeggiCampiDalControllo decides
    ''' which copy wins when the screen is read back.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()
        Me.ctrPersoneA1.NProtocollo.Text = Me.istanzaPIN2.NProtocollo
        Me.ctrPersoneA1.provinciaVVF.Text = Me.istanzaPIN2.ProvinciaVVF
        Me.ctrPersoneA1.Sottoscritto_Cognome.Text = Me.istanzaPIN2.Sottoscritto_Cognome
        Me.ctrPersoneA1.Sottoscritto_Nome.Text = Me.istanzaPIN2.Sottoscritto_Nome
        Me.ctrPersoneA1.Sottoscritto_indirizzo.Text = Me.istanzaPIN2.Sottoscritto_indirizzo
        Me.ctrPersoneA1.Sottoscritto_civico.Text = Me.istanzaPIN2.Sottoscritto_civico
        Me.ctrPersoneA1.Sottoscritto_CAP.Text = Me.istanzaPIN2.Sottoscritto_CAP
        Me.ctrPersoneA1.Sottoscritto_comune.Text = Me.istanzaPIN2.Sottoscritto_comune
        Me.ctrPersoneA1.Sottoscritto_provincia.Text = Me.istanzaPIN2.Sottoscritto_provincia
        Me.ctrPersoneA1.Sottoscritto_telefono.Text = Me.istanzaPIN2.Sottoscritto_telefono
        Me.ctrPersoneA1.Sottoscritto_CF.Text = Me.istanzaPIN2.Sottoscritto_CF
        Me.ctrPersoneA1.Sottoscritto_qualifica.Text = Me.istanzaPIN2.Sottoscritto_qualifica
        Me.ctrPersoneA1.Impresa_RagioneSociale.Text = Me.istanzaPIN2.Impresa_RagioneSociale
        Me.ctrPersoneA1.Impresa_Indirizzo.Text = Me.istanzaPIN2.Impresa_Indirizzo
        Me.ctrPersoneA1.Impresa_Civico.Text = Me.istanzaPIN2.Impresa_Civico
        Me.ctrPersoneA1.Impresa_CAP.Text = Me.istanzaPIN2.Impresa_CAP
        Me.ctrPersoneA1.Impresa_Comune.Text = Me.istanzaPIN2.Impresa_Comune
        Me.ctrPersoneA1.Impresa_Provincia.Text = Me.istanzaPIN2.Impresa_Provincia
        Me.ctrPersoneA1.Impresa_Telefono.Text = Me.istanzaPIN2.Impresa_Telefono
        Me.ctrPersoneA1.Impresa_mail.Text = Me.istanzaPIN2.Impresa_mail
        Me.ctrPersoneA1.Impresa_PEC.Text = Me.istanzaPIN2.Impresa_PEC
        ' The flags go to Checked and the dates to Value. The remaining values fill Text boxes.
        Me.ctrPIN2_A1.Progetti_approvati.Checked = Me.istanzaPIN2.Progetti_approvati
        Me.ctrPIN2_A1.relazionetecnica.Checked = Me.istanzaPIN2.relazionetecnica
        Me.ctrPIN2_A1.documentazioneTecnica.Checked = Me.istanzaPIN2.documentazioneTecnica
        Me.ctrPIN2_A1.Data_progetto.Value = Me.istanzaPIN2.Data_progetto
        ' The same NProtocollo already went to ctrPersoneA1. Both boxes start equal to the stored
        ' value, and LeggiCampiDalControllo depends on that to tell which box the user changed.
        Me.ctrPIN2_A1.Nprotocollo.Text = Me.istanzaPIN2.NProtocollo
        Me.ctrPIN2_A1.Data_progetto2.Value = Me.istanzaPIN2.Data_progetto2
        Me.ctrPIN2_A1.Nprotocollo2.Text = Me.istanzaPIN2.Nprotocollo2
        Me.ctrPIN2_A1.Attivita_Pin21.Text = Me.istanzaPIN2.Attivita_Pin21
        Me.ctrPIN2_A1.Attivita_Indirizzo.Text = Me.istanzaPIN2.Attivita_Indirizzo
        Me.ctrPIN2_A1.Attivita_Civico.Text = Me.istanzaPIN2.Attivita_Civico
        Me.ctrPIN2_A1.Attivita_CAP.Text = Me.istanzaPIN2.Attivita_CAP
        Me.ctrPIN2_A1.Attivita_Comune.Text = Me.istanzaPIN2.Attivita_Comune
        Me.ctrPIN2_A1.Attivita_Provincia.Text = Me.istanzaPIN2.Attivita_Provincia
        Me.ctrPIN2_A1.Attivita_telefono.Text = Me.istanzaPIN2.Attivita_telefono
        Me.ctrPIN2_A1.Nattivita.Text = Me.istanzaPIN2.Nattivita
        Me.ctrPIN2_A1.Sottoclasse.Text = Me.istanzaPIN2.Sottoclasse
        Me.ctrPIN2_A1.Categoria.Text = Me.istanzaPIN2.Categoria
        Me.ctrPIN2_A1.Nattivita2.Text = Me.istanzaPIN2.Nattivita2
        Me.ctrPIN2_A1.Sottoclasse2.Text = Me.istanzaPIN2.Sottoclasse2
        Me.ctrPIN2_A1.Categoria2.Text = Me.istanzaPIN2.Categoria2
        Me.ctrPIN2_A1.Nattivita3.Text = Me.istanzaPIN2.Nattivita3
        Me.ctrPIN2_A1.Sottoclasse3.Text = Me.istanzaPIN2.Sottoclasse3
        Me.ctrPIN2_A1.Categoria3.Text = Me.istanzaPIN2.Categoria3
        Me.ctrPIN2_A1.Nattivita4.Text = Me.istanzaPIN2.Nattivita4
        Me.ctrPIN2_A1.Sottoclasse4.Text = Me.istanzaPIN2.Sottoclasse4
        Me.ctrPIN2_A1.Categoria4.Text = Me.istanzaPIN2.Categoria4
        Me.ctrPIN2_A1.Nominativo_SCIA.Text = Me.istanzaPIN2.Nominativo_SCIA
        Me.ctrPIN2_A1.Indirizzo_SCIA.Text = Me.istanzaPIN2.Indirizzo_SCIA
        Me.ctrPIN2_A1.Civico_SCIA.Text = Me.istanzaPIN2.Civico_SCIA
        Me.ctrPIN2_A1.CAP_SCIA.Text = Me.istanzaPIN2.CAP_SCIA
        Me.ctrPIN2_A1.Comune_SCIA.Text = Me.istanzaPIN2.Comune_SCIA
        Me.ctrPIN2_A1.Provincia_SCIA.Text = Me.istanzaPIN2.Provincia_SCIA
        Me.ctrPIN2_A1.RTV.Checked = Me.istanzaPIN2.RTV
        ' Payment section: payment details, then six parallel groups (deroga number, category,
        ' ricorso flag, amount) numbered from none to 6.
        Me.ctrVersamento1.Versamento.Text = Me.istanzaPIN2.Versamento
        Me.ctrVersamento1.Data_Versamento.Value = Me.istanzaPIN2.Data_Versamento
        Me.ctrVersamento1.Tesoreria_Versamento.Text = Me.istanzaPIN2.Tesoreria_Versamento
        Me.ctrVersamento1.Totale_Versamento.Text = Me.istanzaPIN2.Totale_Versamento
        Me.ctrVersamento1.Deroga_Nattivita.Text = Me.istanzaPIN2.Deroga_Nattivita
        Me.ctrVersamento1.Deroga2_Nattivita.Text = Me.istanzaPIN2.Deroga2_Nattivita
        Me.ctrVersamento1.Deroga3_Nattivita.Text = Me.istanzaPIN2.Deroga3_Nattivita
        Me.ctrVersamento1.Deroga4_Nattivita.Text = Me.istanzaPIN2.Deroga4_Nattivita
        Me.ctrVersamento1.Deroga5_Nattivita.Text = Me.istanzaPIN2.Deroga5_Nattivita
        Me.ctrVersamento1.Deroga6_Nattivita.Text = Me.istanzaPIN2.Deroga6_Nattivita
        ' Categoria to Categoria4 are also shown in ctrPIN2_A1. When read back, only the
        ' ctrPIN2_A1 copies are used, so edits to these four boxes here are not saved. Categoria5
        ' and Categoria6 appear only in this section.
        Me.ctrVersamento1.Categoria.Text = Me.istanzaPIN2.Categoria
        Me.ctrVersamento1.Categoria2.Text = Me.istanzaPIN2.Categoria2
        Me.ctrVersamento1.Categoria3.Text = Me.istanzaPIN2.Categoria3
        Me.ctrVersamento1.Categoria4.Text = Me.istanzaPIN2.Categoria4
        Me.ctrVersamento1.Categoria5.Text = Me.istanzaPIN2.Categoria5
        Me.ctrVersamento1.Categoria6.Text = Me.istanzaPIN2.Categoria6
        Me.ctrVersamento1.Ricorso.Checked = Me.istanzaPIN2.Ricorso
        Me.ctrVersamento1.Ricorso2.Checked = Me.istanzaPIN2.Ricorso2
        Me.ctrVersamento1.Ricorso3.Checked = Me.istanzaPIN2.Ricorso3
        Me.ctrVersamento1.Ricorso4.Checked = Me.istanzaPIN2.Ricorso4
        Me.ctrVersamento1.Ricorso5.Checked = Me.istanzaPIN2.Ricorso5
        Me.ctrVersamento1.Ricorso6.Checked = Me.istanzaPIN2.Ricorso6
        Me.ctrVersamento1.Euro_attivita.Text = Me.istanzaPIN2.Euro_attivita
        Me.ctrVersamento1.Euro2_attivita.Text = Me.istanzaPIN2.Euro2_attivita
        Me.ctrVersamento1.Euro3_attivita.Text = Me.istanzaPIN2.Euro3_attivita
        Me.ctrVersamento1.Euro4_attivita.Text = Me.istanzaPIN2.Euro4_attivita
        Me.ctrVersamento1.Euro5_attivita.Text = Me.istanzaPIN2.Euro5_attivita
        Me.ctrVersamento1.Euro6_attivita.Text = Me.istanzaPIN2.Euro6_attivita
        ' Section filled from the Diverso_ values of the record.
        Me.ctrDiverso1.Diverso_Cognome.Text = Me.istanzaPIN2.Diverso_Cognome
        Me.ctrDiverso1.Diverso_Nome.Text = Me.istanzaPIN2.Diverso_Nome
        Me.ctrDiverso1.Diverso_Indirizzo.Text = Me.istanzaPIN2.Diverso_Indirizzo
        Me.ctrDiverso1.Diverso_civico.Text = Me.istanzaPIN2.Diverso_civico
        Me.ctrDiverso1.Diverso_CAP.Text = Me.istanzaPIN2.Diverso_CAP
        Me.ctrDiverso1.Diverso_comune.Text = Me.istanzaPIN2.Diverso_comune
        Me.ctrDiverso1.Diverso_provincia.Text = Me.istanzaPIN2.Diverso_provincia
        Me.ctrDiverso1.Diverso_telefono.Text = Me.istanzaPIN2.Diverso_telefono
        Me.ctrDiverso1.Diverso_mail.Text = Me.istanzaPIN2.Diverso_mail
        Me.ctrDiverso1.Diverso_PEC.Text = Me.istanzaPIN2.Diverso_PEC
        ' The record's Data_SCIA is shown in the Data_valutazione control. LeggiCampiDalControllo
        ' reads it back from the same control.
        Me.ctrDiverso1.Data_valutazione.Value = Me.istanzaPIN2.Data_SCIA
        ' Delegate section, ending with the delega date.
        Me.ctrDelegante1.Delegato_Titolo.Text = Me.istanzaPIN2.Delegato_Titolo
        Me.ctrDelegante1.Delegato_Cognome.Text = Me.istanzaPIN2.Delegato_Cognome
        Me.ctrDelegante1.Delegato_nome.Text = Me.istanzaPIN2.Delegato_nome
        Me.ctrDelegante1.Delegato_indirizzo.Text = Me.istanzaPIN2.Delegato_indirizzo
        Me.ctrDelegante1.Delegato_civico.Text = Me.istanzaPIN2.Delegato_civico
        Me.ctrDelegante1.Delegato_CAP.Text = Me.istanzaPIN2.Delegato_CAP
        Me.ctrDelegante1.Delegato_comune.Text = Me.istanzaPIN2.Delegato_comune
        Me.ctrDelegante1.Delegato_provincia.Text = Me.istanzaPIN2.Delegato_provincia
        Me.ctrDelegante1.Delegato_telefono.Text = Me.istanzaPIN2.Delegato_telefono
        Me.ctrDelegante1.Data_delega.Value = Me.istanzaPIN2.Data_delega

    End Sub

    ''' <summary>
    ''' Screen to record, in the same section order as ScriviCampiNelControllo. Changes go only into
    ''' istanzaPIN2 in memory, and nothing is stored until Registra.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        ' Both boxes show the stored NProtocollo: an edit made only in ctrPIN2_A1 is carried into
        ' ctrPersoneA1, whose box is what gets saved; ctrPIN2_A1 is then aligned to it.
        If Me.ctrPersoneA1.NProtocollo.Text = Me.istanzaPIN2.NProtocollo Then Me.ctrPersoneA1.NProtocollo.Text = Me.ctrPIN2_A1.Nprotocollo.Text
        Me.istanzaPIN2.NProtocollo = Me.ctrPersoneA1.NProtocollo.Text
        ' After this line both boxes equal the new stored value, so the comparison works again on
        ' the next read.
        Me.ctrPIN2_A1.Nprotocollo.Text = Me.istanzaPIN2.NProtocollo
        Me.istanzaPIN2.ProvinciaVVF = Me.ctrPersoneA1.provinciaVVF.Text
        Me.istanzaPIN2.Sottoscritto_Cognome = Me.ctrPersoneA1.Sottoscritto_Cognome.Text
        Me.istanzaPIN2.Sottoscritto_Nome = Me.ctrPersoneA1.Sottoscritto_Nome.Text
        Me.istanzaPIN2.Sottoscritto_indirizzo = Me.ctrPersoneA1.Sottoscritto_indirizzo.Text
        Me.istanzaPIN2.Sottoscritto_civico = Me.ctrPersoneA1.Sottoscritto_civico.Text
        Me.istanzaPIN2.Sottoscritto_CAP = Me.ctrPersoneA1.Sottoscritto_CAP.Text
        Me.istanzaPIN2.Sottoscritto_comune = Me.ctrPersoneA1.Sottoscritto_comune.Text
        Me.istanzaPIN2.Sottoscritto_provincia = Me.ctrPersoneA1.Sottoscritto_provincia.Text
        Me.istanzaPIN2.Sottoscritto_telefono = Me.ctrPersoneA1.Sottoscritto_telefono.Text
        Me.istanzaPIN2.Sottoscritto_CF = Me.ctrPersoneA1.Sottoscritto_CF.Text
        Me.istanzaPIN2.Sottoscritto_qualifica = Me.ctrPersoneA1.Sottoscritto_qualifica.Text
        Me.istanzaPIN2.Impresa_RagioneSociale = Me.ctrPersoneA1.Impresa_RagioneSociale.Text
        Me.istanzaPIN2.Impresa_Indirizzo = Me.ctrPersoneA1.Impresa_Indirizzo.Text
        Me.istanzaPIN2.Impresa_Civico = Me.ctrPersoneA1.Impresa_Civico.Text
        Me.istanzaPIN2.Impresa_CAP = Me.ctrPersoneA1.Impresa_CAP.Text
        Me.istanzaPIN2.Impresa_Comune = Me.ctrPersoneA1.Impresa_Comune.Text
        Me.istanzaPIN2.Impresa_Provincia = Me.ctrPersoneA1.Impresa_Provincia.Text
        Me.istanzaPIN2.Impresa_Telefono = Me.ctrPersoneA1.Impresa_Telefono.Text
        Me.istanzaPIN2.Impresa_mail = Me.ctrPersoneA1.Impresa_mail.Text
        Me.istanzaPIN2.Impresa_PEC = Me.ctrPersoneA1.Impresa_PEC.Text
        ' Read from ctrPIN2_A1. Nprotocollo is skipped because the lines above already handled it.
        Me.istanzaPIN2.Progetti_approvati = Me.ctrPIN2_A1.Progetti_approvati.Checked
        Me.istanzaPIN2.relazionetecnica = Me.ctrPIN2_A1.relazionetecnica.Checked
        Me.istanzaPIN2.documentazioneTecnica = Me.ctrPIN2_A1.documentazioneTecnica.Checked
        Me.istanzaPIN2.Data_progetto = Me.ctrPIN2_A1.Data_progetto.Value
        Me.istanzaPIN2.Data_progetto2 = Me.ctrPIN2_A1.Data_progetto2.Value
        Me.istanzaPIN2.Nprotocollo2 = Me.ctrPIN2_A1.Nprotocollo2.Text
        Me.istanzaPIN2.Attivita_Pin21 = Me.ctrPIN2_A1.Attivita_Pin21.Text
        Me.istanzaPIN2.Attivita_Indirizzo = Me.ctrPIN2_A1.Attivita_Indirizzo.Text
        Me.istanzaPIN2.Attivita_Civico = Me.ctrPIN2_A1.Attivita_Civico.Text
        Me.istanzaPIN2.Attivita_CAP = Me.ctrPIN2_A1.Attivita_CAP.Text
        Me.istanzaPIN2.Attivita_Comune = Me.ctrPIN2_A1.Attivita_Comune.Text
        Me.istanzaPIN2.Attivita_Provincia = Me.ctrPIN2_A1.Attivita_Provincia.Text
        Me.istanzaPIN2.Attivita_telefono = Me.ctrPIN2_A1.Attivita_telefono.Text
        Me.istanzaPIN2.Nattivita = Me.ctrPIN2_A1.Nattivita.Text
        Me.istanzaPIN2.Sottoclasse = Me.ctrPIN2_A1.Sottoclasse.Text
        ' The Categoria to Categoria4 values come from here only. The duplicates shown in
        ' ctrVersamento1 are overwritten on the next ReLoad.
        Me.istanzaPIN2.Categoria = Me.ctrPIN2_A1.Categoria.Text
        Me.istanzaPIN2.Nattivita2 = Me.ctrPIN2_A1.Nattivita2.Text
        Me.istanzaPIN2.Sottoclasse2 = Me.ctrPIN2_A1.Sottoclasse2.Text
        Me.istanzaPIN2.Categoria2 = Me.ctrPIN2_A1.Categoria2.Text
        Me.istanzaPIN2.Nattivita3 = Me.ctrPIN2_A1.Nattivita3.Text
        Me.istanzaPIN2.Sottoclasse3 = Me.ctrPIN2_A1.Sottoclasse3.Text
        Me.istanzaPIN2.Categoria3 = Me.ctrPIN2_A1.Categoria3.Text
        Me.istanzaPIN2.Nattivita4 = Me.ctrPIN2_A1.Nattivita4.Text
        Me.istanzaPIN2.Sottoclasse4 = Me.ctrPIN2_A1.Sottoclasse4.Text
        Me.istanzaPIN2.Categoria4 = Me.ctrPIN2_A1.Categoria4.Text
        Me.istanzaPIN2.Nominativo_SCIA = Me.ctrPIN2_A1.Nominativo_SCIA.Text
        Me.istanzaPIN2.Indirizzo_SCIA = Me.ctrPIN2_A1.Indirizzo_SCIA.Text
        Me.istanzaPIN2.Civico_SCIA = Me.ctrPIN2_A1.Civico_SCIA.Text
        Me.istanzaPIN2.CAP_SCIA = Me.ctrPIN2_A1.CAP_SCIA.Text
        Me.istanzaPIN2.Comune_SCIA = Me.ctrPIN2_A1.Comune_SCIA.Text
        Me.istanzaPIN2.Provincia_SCIA = Me.ctrPIN2_A1.Provincia_SCIA.Text
        Me.istanzaPIN2.RTV = Me.ctrPIN2_A1.RTV.Checked
        ' Payment section, read in the same field order used to write it.
        Me.istanzaPIN2.Versamento = Me.ctrVersamento1.Versamento.Text
        Me.istanzaPIN2.Data_Versamento = Me.ctrVersamento1.Data_Versamento.Value
        Me.istanzaPIN2.Tesoreria_Versamento = Me.ctrVersamento1.Tesoreria_Versamento.Text
        Me.istanzaPIN2.Totale_Versamento = Me.ctrVersamento1.Totale_Versamento.Text
        Me.istanzaPIN2.Deroga_Nattivita = Me.ctrVersamento1.Deroga_Nattivita.Text
        Me.istanzaPIN2.Deroga2_Nattivita = Me.ctrVersamento1.Deroga2_Nattivita.Text
        Me.istanzaPIN2.Deroga3_Nattivita = Me.ctrVersamento1.Deroga3_Nattivita.Text
        Me.istanzaPIN2.Deroga4_Nattivita = Me.ctrVersamento1.Deroga4_Nattivita.Text
        Me.istanzaPIN2.Deroga5_Nattivita = Me.ctrVersamento1.Deroga5_Nattivita.Text
        Me.istanzaPIN2.Deroga6_Nattivita = Me.ctrVersamento1.Deroga6_Nattivita.Text
        ' Only the two categories that exist solely in this section are read here. Categoria to
        ' Categoria4 were taken from ctrPIN2_A1 above.
        Me.istanzaPIN2.Categoria5 = Me.ctrVersamento1.Categoria5.Text
        Me.istanzaPIN2.Categoria6 = Me.ctrVersamento1.Categoria6.Text
        Me.istanzaPIN2.Ricorso = Me.ctrVersamento1.Ricorso.Checked
        Me.istanzaPIN2.Ricorso2 = Me.ctrVersamento1.Ricorso2.Checked
        Me.istanzaPIN2.Ricorso3 = Me.ctrVersamento1.Ricorso3.Checked
        Me.istanzaPIN2.Ricorso4 = Me.ctrVersamento1.Ricorso4.Checked
        Me.istanzaPIN2.Ricorso5 = Me.ctrVersamento1.Ricorso5.Checked
        Me.istanzaPIN2.Ricorso6 = Me.ctrVersamento1.Ricorso6.Checked
        Me.istanzaPIN2.Euro_attivita = Me.ctrVersamento1.Euro_attivita.Text
        Me.istanzaPIN2.Euro2_attivita = Me.ctrVersamento1.Euro2_attivita.Text
        Me.istanzaPIN2.Euro3_attivita = Me.ctrVersamento1.Euro3_attivita.Text
        Me.istanzaPIN2.Euro4_attivita = Me.ctrVersamento1.Euro4_attivita.Text
        Me.istanzaPIN2.Euro5_attivita = Me.ctrVersamento1.Euro5_attivita.Text
        Me.istanzaPIN2.Euro6_attivita = Me.ctrVersamento1.Euro6_attivita.Text
        Me.istanzaPIN2.Diverso_Cognome = Me.ctrDiverso1.Diverso_Cognome.Text
        Me.istanzaPIN2.Diverso_Nome = Me.ctrDiverso1.Diverso_Nome.Text
        Me.istanzaPIN2.Diverso_Indirizzo = Me.ctrDiverso1.Diverso_Indirizzo.Text
        Me.istanzaPIN2.Diverso_civico = Me.ctrDiverso1.Diverso_civico.Text
        Me.istanzaPIN2.Diverso_CAP = Me.ctrDiverso1.Diverso_CAP.Text
        Me.istanzaPIN2.Diverso_comune = Me.ctrDiverso1.Diverso_comune.Text
        Me.istanzaPIN2.Diverso_provincia = Me.ctrDiverso1.Diverso_provincia.Text
        Me.istanzaPIN2.Diverso_telefono = Me.ctrDiverso1.Diverso_telefono.Text
        Me.istanzaPIN2.Diverso_mail = Me.ctrDiverso1.Diverso_mail.Text
        Me.istanzaPIN2.Diverso_PEC = Me.ctrDiverso1.Diverso_PEC.Text
        ' Round trip of the mapping used when writing: the Data_valutazione control holds
        ' Data_SCIA.
        Me.istanzaPIN2.Data_SCIA = Me.ctrDiverso1.Data_valutazione.Value
        Me.istanzaPIN2.Delegato_Titolo = Me.ctrDelegante1.Delegato_Titolo.Text
        Me.istanzaPIN2.Delegato_Cognome = Me.ctrDelegante1.Delegato_Cognome.Text
        Me.istanzaPIN2.Delegato_nome = Me.ctrDelegante1.Delegato_nome.Text
        Me.istanzaPIN2.Delegato_indirizzo = Me.ctrDelegante1.Delegato_indirizzo.Text
        Me.istanzaPIN2.Delegato_civico = Me.ctrDelegante1.Delegato_civico.Text
        Me.istanzaPIN2.Delegato_CAP = Me.ctrDelegante1.Delegato_CAP.Text
        Me.istanzaPIN2.Delegato_comune = Me.ctrDelegante1.Delegato_comune.Text
        Me.istanzaPIN2.Delegato_provincia = Me.ctrDelegante1.Delegato_provincia.Text
        Me.istanzaPIN2.Delegato_telefono = Me.ctrDelegante1.Delegato_telefono.Text
        ' After this line istanzaPIN2 reflects the whole screen, ready for the base check in
        ' Controlla and for Registra.
        Me.istanzaPIN2.Data_delega = Me.ctrDelegante1.Data_delega.Value

    End Sub

End Class
