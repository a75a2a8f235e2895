' Binds one stored clPIN2_1 record to two child controls stacked inside the base class's
' PanelContenuto, for the PIN_2_1 type passed to the base constructor. Init_Controllo builds and
' docks the child controls. ReLoad fetches the record from clPratica.ArchivioPIN and copies every
' field into the controls. Controlla copies the controls back into the record before the base
' check, and Registra saves the base data and then the record. All of these share the three
' private fields, so Init_Controllo must run before ReLoad, and Controlla must run before Registra
' for edits to be saved. The protocol number is shown in both child controls and is reconciled
' whenever the controls are read.
Partial Public Class ctrPIN21
    Inherits ctrPINBase

    ''' <summary>
    ''' Header control for the professional's identity and office details. It is created in
    ''' Init_Controllo, so it is Nothing until then, and both copy methods dereference it without a
    ''' check.
    ''' </summary>
    Private ctrPersoneB1 As ctrPersoneB
    ''' <summary>
    ''' Control holding the second part of the form: the activity, the project data, the attached
    ''' documents and the counters. It is created in Init_Controllo alongside ctrPersoneB1.
    ''' </summary>
    Private ctrPIN21_A1 As ctrPIN21_A
    ''' <summary>
    ''' Record currently being edited, set by each ReLoad. Registra checks it for Nothing, but
    ''' ScriviCampiNelControllo and LeggiCampiDalControllo use it directly, so those two expect
    ''' ReLoad to have found an instance.
    ''' </summary>
    Private istanzaPIN21 As clPIN2_1


    Public Sub New()
        ' The base constructor receives the form type before the designer components exist, so the
        ' base is configured before InitializeComponent builds the controls.
        MyBase.New(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_1)
        InitializeComponent()
    End Sub

    Protected Overrides Sub Init_Controllo()
        ' The base setup runs first, so PanelContenuto is expected to be ready before the child
        ' controls are added to it.
        MyBase.Init_Controllo()

        ctrPIN21_A1 = New ctrPIN21_A
        ctrPIN21_A1.Dock = DockStyle.Top
        ctrPIN21_A1.TabIndex = 1
        ' Added first, so with both controls docked Top it ends up below ctrPersoneB1 once that
        ' control is added.
        Me.PanelContenuto.Controls.Add(ctrPIN21_A1)

        ctrPersoneB1 = New ctrPersoneB
        ' These calls and settaTitolo set up the shared person control for this form only. The two
        ' title strings are shown as given and are not read anywhere else here.
        ctrPersoneB1.nascondiVVF()
        ctrPersoneB1.nascondiMI()
        ctrPersoneB1.bloccaAlbo()
        ctrPersoneB1.settaTitolo("ASSEVERAZIONE AI FINI DELLA SICUREZZA ANTINCENDIO", "(art. 4 del Decreto del Ministro dell’Interno 7.8.2012)")
        ctrPersoneB1.Dock = DockStyle.Top
        ' TabIndex 0 matches its position above ctrPIN21_A1: WinForms docks later-added controls
        ' first, which places this one at the top.
        ctrPersoneB1.TabIndex = 0
        Me.PanelContenuto.Controls.Add(ctrPersoneB1)

        ' Two Top-docked controls can be taller than the visible area, so scrolling keeps the
        ' lower fields reachable.
        Me.AutoScroll = True

    End Sub

    Protected Overrides Sub ReLoad()
        ' The base reload runs before the record is fetched, so clPratica.ArchivioPIN reflects the
        ' base state when it is read here.
        MyBase.ReLoad()

        istanzaPIN21 = clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE
        ' Reloading copies stored values over anything typed into the controls that was not yet
        ' read back by Controlla.
        ScriviCampiNelControllo()
    End Sub

    Public Overrides Function Controlla() As Boolean

        ' The controls are copied into istanzaPIN21 before the base check runs, so the record
        ' holds the edited values whenever Controlla returns, whatever the result.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
        ' Registra does not read the controls itself; it saves whatever LeggiCampiDalControllo
        ' last put into the record, so edits made after the last Controlla are not saved.
        If istanzaPIN21 IsNot Nothing Then istanzaPIN21.Registra()
    End Sub


    ''' <summary>
    ''' Copies from record to controls, field by field, in the same groups and order as
    ''' LeggiCampiDalControllo, so each field added to one method needs its mirror line in the
    ''' other.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()

        ' 1° Parte --> del Professionista
        ctrPersoneB1.NProtocollo.Text = istanzaPIN21.NProtocollo

        ctrPersoneB1.Progettista_Titolo.Text = istanzaPIN21.Progettista_Titolo
        ctrPersoneB1.Progettista_Cognome.Text = istanzaPIN21.Progettista_Cognome
        ctrPersoneB1.Progettista_Nome.Text = istanzaPIN21.Progettista_Nome
        ctrPersoneB1.Progettista_Ordine.Text = istanzaPIN21.Progettista_Ordine
        ctrPersoneB1.Progettista_numero.Text = istanzaPIN21.Progettista_numero

        ' UFFICIO
        ctrPersoneB1.Progettista_indirizzoUfficio.Text = istanzaPIN21.Progettista_indirizzoUfficio
        ctrPersoneB1.Progettista_civicoUfficio.Text = istanzaPIN21.Progettista_civicoUfficio
        ctrPersoneB1.Progettista_CAPUfficio.Text = istanzaPIN21.Progettista_CAPUfficio
        ctrPersoneB1.Progettista_comuneUfficio.Text = istanzaPIN21.Progettista_comuneUfficio
        ctrPersoneB1.Progettista_provinciaUfficio.Text = istanzaPIN21.Progettista_provinciaUfficio
        ctrPersoneB1.Progettista_telefonoUfficio.Text = istanzaPIN21.Progettista_telefonoUfficio
        ctrPersoneB1.Progettista_mailUfficio.Text = istanzaPIN21.Progettista_mailUfficio
        ctrPersoneB1.Progettista_PECUfficio.Text = istanzaPIN21.Progettista_PECUfficio


        ' 2° Parte --> Caratteristiche essenziali del progetto


        Me.ctrPIN21_A1.Nuovo_insediamento.Checked = istanzaPIN21.Nuovo_insediamento
        ' These two checkboxes are written independently, and nothing here keeps them mutually
        ' exclusive.
        Me.ctrPIN21_A1.Esistente_insediamento.Checked = istanzaPIN21.Esistente_insediamento

        Me.ctrPIN21_A1.Attivita_Pin21.Text = istanzaPIN21.Attivita_Pin21
        Me.ctrPIN21_A1.Attivita_Indirizzo.Text = istanzaPIN21.Attivita_Indirizzo
        Me.ctrPIN21_A1.Attivita_Civico.Text = istanzaPIN21.Attivita_Civico
        Me.ctrPIN21_A1.Attivita_CAP.Text = istanzaPIN21.Attivita_CAP
        Me.ctrPIN21_A1.Attivita_Comune.Text = istanzaPIN21.Attivita_Comune
        Me.ctrPIN21_A1.Attivita_Provincia.Text = istanzaPIN21.Attivita_Provincia
        Me.ctrPIN21_A1.Attivita_telefono.Text = istanzaPIN21.Attivita_telefono

        ' Up to three activity rows, each with a number, a subclass and a category, all kept as
        ' text.
        Me.ctrPIN21_A1.Nattivita.Text = istanzaPIN21.Nattivita
        Me.ctrPIN21_A1.Sottoclasse.Text = istanzaPIN21.Sottoclasse
        Me.ctrPIN21_A1.Categoria.Text = istanzaPIN21.Categoria
        Me.ctrPIN21_A1.Nattivita2.Text = istanzaPIN21.Nattivita2
        Me.ctrPIN21_A1.Sottoclasse2.Text = istanzaPIN21.Sottoclasse2
        Me.ctrPIN21_A1.Categoria2.Text = istanzaPIN21.Categoria2
        Me.ctrPIN21_A1.Nattivita3.Text = istanzaPIN21.Nattivita3
        Me.ctrPIN21_A1.Sottoclasse3.Text = istanzaPIN21.Sottoclasse3
        Me.ctrPIN21_A1.Categoria3.Text = istanzaPIN21.Categoria3

        Me.ctrPIN21_A1.Progetti_approvati.Checked = istanzaPIN21.Progetti_approvati

        Me.ctrPIN21_A1.relazionetecnica.Checked = istanzaPIN21.relazionetecnica
        Me.ctrPIN21_A1.documentazioneTecnica.Checked = istanzaPIN21.documentazioneTecnica

        Me.ctrPIN21_A1.Data_progetto.Value = istanzaPIN21.Data_progetto

        ' The same stored NProtocollo fills the box in ctrPersoneB1 too. After a reload the two
        ' boxes are equal, and LeggiCampiDalControllo relies on that equality to detect which box
        ' was edited.
        Me.ctrPIN21_A1.Nprotocollo.Text = istanzaPIN21.NProtocollo

        Me.ctrPIN21_A1.Data_progetto2.Value = istanzaPIN21.Data_progetto2

        ' Unlike NProtocollo, the second protocol number lives only in ctrPIN21_A1 and needs no
        ' reconciling.
        Me.ctrPIN21_A1.Nprotocollo2.Text = istanzaPIN21.Nprotocollo2

        Me.ctrPIN21_A1.Data_Asseverazione.Value = istanzaPIN21.Data_Asseverazione



        Me.ctrPIN21_A1.Doc_prog1.Checked = istanzaPIN21.Doc_prog1
        Me.ctrPIN21_A1.Doc_prog2.Checked = istanzaPIN21.Doc_prog2
        Me.ctrPIN21_A1.Certif_stru.Checked = istanzaPIN21.Certif_stru
        Me.ctrPIN21_A1.Dic_REI.Checked = istanzaPIN21.Dic_REI
        Me.ctrPIN21_A1.N_atti.Text = istanzaPIN21.N_atti
        Me.ctrPIN21_A1.N_elaborati.Text = istanzaPIN21.N_elaborati
        Me.ctrPIN21_A1.Ntotale_modelli.Text = istanzaPIN21.Ntotale_modelli
        Me.ctrPIN21_A1.Ntotale_modelli_REI.Text = istanzaPIN21.Ntotale_modelli_REI
        Me.ctrPIN21_A1.p4_I.Checked = istanzaPIN21.I
        Me.ctrPIN21_A1.p4_II.Checked = istanzaPIN21.II
        Me.ctrPIN21_A1.p4_III.Checked = istanzaPIN21.III
        Me.ctrPIN21_A1.p4_IV.Checked = istanzaPIN21.IV
        Me.ctrPIN21_A1.p4_V.Checked = istanzaPIN21.V
        Me.ctrPIN21_A1.p4_VI.Checked = istanzaPIN21.VI
        Me.ctrPIN21_A1.p4_VII.Checked = istanzaPIN21.VII
        Me.ctrPIN21_A1.p4_VIII.Checked = istanzaPIN21.VIII

        ' Eight numbered triples of N_DC, N_DI and N_CI text fields, read back in the same order
        ' in LeggiCampiDalControllo.
        Me.ctrPIN21_A1.N_DC1.Text = istanzaPIN21.N_DC1
        Me.ctrPIN21_A1.N_DI1.Text = istanzaPIN21.N_DI1
        Me.ctrPIN21_A1.N_CI1.Text = istanzaPIN21.N_CI1
        Me.ctrPIN21_A1.N_DC2.Text = istanzaPIN21.N_DC2
        Me.ctrPIN21_A1.N_DI2.Text = istanzaPIN21.N_DI2
        Me.ctrPIN21_A1.N_CI2.Text = istanzaPIN21.N_CI2
        Me.ctrPIN21_A1.N_DC3.Text = istanzaPIN21.N_DC3
        Me.ctrPIN21_A1.N_DI3.Text = istanzaPIN21.N_DI3
        Me.ctrPIN21_A1.N_CI3.Text = istanzaPIN21.N_CI3
        Me.ctrPIN21_A1.N_DC4.Text = istanzaPIN21.N_DC4
        Me.ctrPIN21_A1.N_DI4.Text = istanzaPIN21.N_DI4
        Me.ctrPIN21_A1.N_CI4.Text = istanzaPIN21.N_CI4
        Me.ctrPIN21_A1.N_DC5.Text = istanzaPIN21.N_DC5
        Me.ctrPIN21_A1.N_DI5.Text = istanzaPIN21.N_DI5
        Me.ctrPIN21_A1.N_CI5.Text = istanzaPIN21.N_CI5
        Me.ctrPIN21_A1.N_DC6.Text = istanzaPIN21.N_DC6
        Me.ctrPIN21_A1.N_DI6.Text = istanzaPIN21.N_DI6
        Me.ctrPIN21_A1.N_CI6.Text = istanzaPIN21.N_CI6
        Me.ctrPIN21_A1.N_DC7.Text = istanzaPIN21.N_DC7
        Me.ctrPIN21_A1.N_DI7.Text = istanzaPIN21.N_DI7
        Me.ctrPIN21_A1.N_CI7.Text = istanzaPIN21.N_CI7
        Me.ctrPIN21_A1.N_DC8.Text = istanzaPIN21.N_DC8
        Me.ctrPIN21_A1.N_DI8.Text = istanzaPIN21.N_DI8
        Me.ctrPIN21_A1.N_CI8.Text = istanzaPIN21.N_CI8

        Me.ctrPIN21_A1.p5_1.Checked = istanzaPIN21.p5_1
        Me.ctrPIN21_A1.p5_2.Checked = istanzaPIN21.p5_2

        ' Two free "altro" entries, each a count paired with a description.
        Me.ctrPIN21_A1.N_Documenti_altro_1.Text = istanzaPIN21.N_Documenti_altro_1
        Me.ctrPIN21_A1.Specifica_documenti_altro1.Text = istanzaPIN21.Specifica_documenti_altro1
        Me.ctrPIN21_A1.N_Documenti_altro_2.Text = istanzaPIN21.N_Documenti_altro_2
        Me.ctrPIN21_A1.Specifica_documenti_altro2.Text = istanzaPIN21.Specifica_documenti_altro2

    End Sub

    Private Sub LeggiCampiDalControllo()

        ' 1° Parte --> del Progettista
        If Me.ctrPIN21_A1.Nprotocollo.Text = istanzaPIN21.NProtocollo Then Me.ctrPIN21_A1.Nprotocollo.Text = ctrPersoneB1.NProtocollo.Text
        ' Temporary assignment: the record's NProtocollo is set again from ctrPIN21_A1 further
        ' down.
        istanzaPIN21.NProtocollo = ctrPersoneB1.NProtocollo.Text

        istanzaPIN21.Progettista_Titolo = ctrPersoneB1.Progettista_Titolo.Text
        istanzaPIN21.Progettista_Cognome = ctrPersoneB1.Progettista_Cognome.Text
        istanzaPIN21.Progettista_Nome = ctrPersoneB1.Progettista_Nome.Text
        istanzaPIN21.Progettista_Ordine = ctrPersoneB1.Progettista_Ordine.Text
        istanzaPIN21.Progettista_numero = ctrPersoneB1.Progettista_numero.Text


        ' UFFICIO
        istanzaPIN21.Progettista_indirizzoUfficio = ctrPersoneB1.Progettista_indirizzoUfficio.Text
        istanzaPIN21.Progettista_civicoUfficio = ctrPersoneB1.Progettista_civicoUfficio.Text
        istanzaPIN21.Progettista_CAPUfficio = ctrPersoneB1.Progettista_CAPUfficio.Text
        istanzaPIN21.Progettista_comuneUfficio = ctrPersoneB1.Progettista_comuneUfficio.Text
        istanzaPIN21.Progettista_provinciaUfficio = ctrPersoneB1.Progettista_provinciaUfficio.Text
        istanzaPIN21.Progettista_telefonoUfficio = ctrPersoneB1.Progettista_telefonoUfficio.Text
        istanzaPIN21.Progettista_mailUfficio = ctrPersoneB1.Progettista_mailUfficio.Text
        istanzaPIN21.Progettista_PECUfficio = ctrPersoneB1.Progettista_PECUfficio.Text


        ' 2° Parte --> Caratteristiche essenziali del progetto

        istanzaPIN21.Nuovo_insediamento = Me.ctrPIN21_A1.Nuovo_insediamento.Checked
        istanzaPIN21.Esistente_insediamento = Me.ctrPIN21_A1.Esistente_insediamento.Checked

        istanzaPIN21.Attivita_Pin21 = Me.ctrPIN21_A1.Attivita_Pin21.Text
        istanzaPIN21.Attivita_Indirizzo = Me.ctrPIN21_A1.Attivita_Indirizzo.Text
        istanzaPIN21.Attivita_Civico = Me.ctrPIN21_A1.Attivita_Civico.Text
        istanzaPIN21.Attivita_CAP = Me.ctrPIN21_A1.Attivita_CAP.Text
        istanzaPIN21.Attivita_Comune = Me.ctrPIN21_A1.Attivita_Comune.Text
        istanzaPIN21.Attivita_Provincia = Me.ctrPIN21_A1.Attivita_Provincia.Text
        istanzaPIN21.Attivita_telefono = Me.ctrPIN21_A1.Attivita_telefono.Text

        istanzaPIN21.Nattivita = Me.ctrPIN21_A1.Nattivita.Text
        istanzaPIN21.Sottoclasse = Me.ctrPIN21_A1.Sottoclasse.Text
        istanzaPIN21.Categoria = Me.ctrPIN21_A1.Categoria.Text
        istanzaPIN21.Nattivita2 = Me.ctrPIN21_A1.Nattivita2.Text
        istanzaPIN21.Sottoclasse2 = Me.ctrPIN21_A1.Sottoclasse2.Text
        istanzaPIN21.Categoria2 = Me.ctrPIN21_A1.Categoria2.Text
        istanzaPIN21.Nattivita3 = Me.ctrPIN21_A1.Nattivita3.Text
        istanzaPIN21.Sottoclasse3 = Me.ctrPIN21_A1.Sottoclasse3.Text
        istanzaPIN21.Categoria3 = Me.ctrPIN21_A1.Categoria3.Text

        istanzaPIN21.Progetti_approvati = Me.ctrPIN21_A1.Progetti_approvati.Checked

        istanzaPIN21.relazionetecnica = Me.ctrPIN21_A1.relazionetecnica.Checked
        istanzaPIN21.documentazioneTecnica = Me.ctrPIN21_A1.documentazioneTecnica.Checked

        istanzaPIN21.Data_progetto = Me.ctrPIN21_A1.Data_progetto.Value

        ' This overwrites the value taken from ctrPersoneB1.NProtocollo a few lines above, because
        ' both boxes map to the same stored NProtocollo. An edit made only in ctrPersoneB1 was
        ' already carried into ctrPIN21_A1 above; if both boxes were edited, the one in
        ' ctrPIN21_A1 is what gets saved, and ctrPersoneB1 is then aligned to it.
        istanzaPIN21.NProtocollo = Me.ctrPIN21_A1.Nprotocollo.Text
        ' After this line both boxes show the saved number, so the equality test at the top holds
        ' again on the next read.
        ctrPersoneB1.NProtocollo.Text = istanzaPIN21.NProtocollo

        ' The second date and protocol are copied without any reconciliation, since only
        ' ctrPIN21_A1 shows them.
        istanzaPIN21.Data_progetto2 = Me.ctrPIN21_A1.Data_progetto2.Value

        istanzaPIN21.Nprotocollo2 = Me.ctrPIN21_A1.Nprotocollo2.Text

        istanzaPIN21.Data_Asseverazione = Me.ctrPIN21_A1.Data_Asseverazione.Value


        istanzaPIN21.Doc_prog1 = Me.ctrPIN21_A1.Doc_prog1.Checked
        istanzaPIN21.Doc_prog2 = Me.ctrPIN21_A1.Doc_prog2.Checked
        istanzaPIN21.Certif_stru = Me.ctrPIN21_A1.Certif_stru.Checked
        istanzaPIN21.Dic_REI = Me.ctrPIN21_A1.Dic_REI.Checked
        istanzaPIN21.N_atti = Me.ctrPIN21_A1.N_atti.Text
        istanzaPIN21.N_elaborati = Me.ctrPIN21_A1.N_elaborati.Text
        istanzaPIN21.Ntotale_modelli = Me.ctrPIN21_A1.Ntotale_modelli.Text
        istanzaPIN21.Ntotale_modelli_REI = Me.ctrPIN21_A1.Ntotale_modelli_REI.Text
        istanzaPIN21.I = Me.ctrPIN21_A1.p4_I.Checked
        istanzaPIN21.II = Me.ctrPIN21_A1.p4_II.Checked
        istanzaPIN21.III = Me.ctrPIN21_A1.p4_III.Checked
        istanzaPIN21.IV = Me.ctrPIN21_A1.p4_IV.Checked
        istanzaPIN21.V = Me.ctrPIN21_A1.p4_V.Checked
        istanzaPIN21.VI = Me.ctrPIN21_A1.p4_VI.Checked
        istanzaPIN21.VII = Me.ctrPIN21_A1.p4_VII.Checked
        istanzaPIN21.VIII = Me.ctrPIN21_A1.p4_VIII.Checked

        ' The triples are copied back as raw text; nothing here checks that the counts are
        ' numeric.
        istanzaPIN21.N_DC1 = Me.ctrPIN21_A1.N_DC1.Text
        istanzaPIN21.N_DI1 = Me.ctrPIN21_A1.N_DI1.Text
        istanzaPIN21.N_CI1 = Me.ctrPIN21_A1.N_CI1.Text
        istanzaPIN21.N_DC2 = Me.ctrPIN21_A1.N_DC2.Text
        istanzaPIN21.N_DI2 = Me.ctrPIN21_A1.N_DI2.Text
        istanzaPIN21.N_CI2 = Me.ctrPIN21_A1.N_CI2.Text
        istanzaPIN21.N_DC3 = Me.ctrPIN21_A1.N_DC3.Text
        istanzaPIN21.N_DI3 = Me.ctrPIN21_A1.N_DI3.Text
        istanzaPIN21.N_CI3 = Me.ctrPIN21_A1.N_CI3.Text
        istanzaPIN21.N_DC4 = Me.ctrPIN21_A1.N_DC4.Text
        istanzaPIN21.N_DI4 = Me.ctrPIN21_A1.N_DI4.Text
        istanzaPIN21.N_CI4 = Me.ctrPIN21_A1.N_CI4.Text
        istanzaPIN21.N_DC5 = Me.ctrPIN21_A1.N_DC5.Text
        istanzaPIN21.N_DI5 = Me.ctrPIN21_A1.N_DI5.Text
        istanzaPIN21.N_CI5 = Me.ctrPIN21_A1.N_CI5.Text
        istanzaPIN21.N_DC6 = Me.ctrPIN21_A1.N_DC6.Text
        istanzaPIN21.N_DI6 = Me.ctrPIN21_A1.N_DI6.Text
        istanzaPIN21.N_CI6 = Me.ctrPIN21_A1.N_CI6.Text
        istanzaPIN21.N_DC7 = Me.ctrPIN21_A1.N_DC7.Text
        istanzaPIN21.N_DI7 = Me.ctrPIN21_A1.N_DI7.Text
        istanzaPIN21.N_CI7 = Me.ctrPIN21_A1.N_CI7.Text
        istanzaPIN21.N_DC8 = Me.ctrPIN21_A1.N_DC8.Text
        istanzaPIN21.N_DI8 = Me.ctrPIN21_A1.N_DI8.Text
        istanzaPIN21.N_CI8 = Me.ctrPIN21_A1.N_CI8.Text

        istanzaPIN21.p5_1 = Me.ctrPIN21_A1.p5_1.Checked
        istanzaPIN21.p5_2 = Me.ctrPIN21_A1.p5_2.Checked

        ' These are the last fields read; Registra then saves the record as it stands after this
        ' copy.
        istanzaPIN21.N_Documenti_altro_1 = Me.ctrPIN21_A1.N_Documenti_altro_1.Text
        istanzaPIN21.Specifica_documenti_altro1 = Me.ctrPIN21_A1.Specifica_documenti_altro1.Text
        istanzaPIN21.N_Documenti_altro_2 = Me.ctrPIN21_A1.N_Documenti_altro_2.Text
        istanzaPIN21.Specifica_documenti_altro2 = Me.ctrPIN21_A1.Specifica_documenti_altro2.Text


    End Sub


End Class
