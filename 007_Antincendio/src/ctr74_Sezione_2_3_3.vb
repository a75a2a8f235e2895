' A form panel for section 2.3.3 that shows each field of a CompilazioneSezione74_2_3_3 as a check
' box, combo or number input, most of them paired through Aggiungi with a ctrDeroga.
' Init_Controllo builds the inputs, and SettaSezione stores the section object. ReLoad copies that
' object into the inputs and then loads each deroga under its item code. Controlla copies the
' inputs back into the same object before handing over to the base check, so edits reach the
' object only through that call. Three check box handlers enable or disable a dependent input as
' its parent changes.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_3_3
    Inherits ctrCompilazioneBase

    Private chkDisposizioniComunitarie As CompilaCheckBox
    Private chkDimensionamento As CompilaCheckBox
    Private chkProvaTenuta As CompilaCheckBox
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to these controls; only chkGruppoMisura,
    ''' chkAndroni and chkGuaine have handlers in this class.
    ''' </summary>
    Private WithEvents chkGruppoMisura As CompilaCheckBox
    Private chkGruppoMisuraConforme As CompilaCheckBox
    Private cmbPosa As CompilaCombo
    Private chkTubazioniVista As CompilaCheckBox
    Private chkAtraversamentoPortanti As CompilaCheckBox
    Private WithEvents txtSpesoreGuaina As CompilaNumero
    Private chkIntercapedineSigillata As CompilaCheckBox
    Private WithEvents chkAndroni As CompilaCheckBox
    Private chkProtezionePavimento As CompilaCheckBox
    Private chkAttivitàIndustriali As CompilaCheckBox
    Private chkRiduttoriEsterni As CompilaCheckBox
    Private chkPreseLibere As CompilaCheckBox
    Private cmbInstallazioneValvola As CompilaCombo
    Private WithEvents chkGuaine As CompilaCheckBox
    Private chkTubazioniSaldate As CompilaCheckBox

    ''' <summary>
    ''' Each deroga belongs to the input passed with it to Aggiungi and gets its section and item
    ''' code in ReLoad. chkGruppoMisura, cmbPosa, chkTubazioniVista, chkAtraversamentoPortanti,
    ''' chkAndroni, chkAttivitàIndustriali and chkGuaine are added without one.
    ''' </summary>
    Private derogaDisposizioniComunitarie As ctrDeroga
    Private derogaDimensionamento As ctrDeroga
    Private derogaProvaTenuta As ctrDeroga
    Private derogaGruppoMisuraConforme As ctrDeroga
    Private derogaSpesoreGuaina As ctrDeroga
    Private derogaIntercapedineSigillata As ctrDeroga
    Private derogaProtezionePavimento As ctrDeroga
    Private derogaRiduttoriEsterni As ctrDeroga
    Private derogaPreseLibere As ctrDeroga
    Private derogaInstallazioneValvola As ctrDeroga
    Private derogaTubazioniSaldate As ctrDeroga

    ''' <summary>
    ''' Both ScriviCampiNelControllo and LeggiCampiDalControllo work on this object, so SettaSezione
    ''' must have run before ReLoad or Controlla.
    ''' </summary>
    Dim Sezione As CompilazioneSezione74_2_3_3 'qui l'oggetto condiviso

#Region "Inizializzazione"

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Trasferimento Oggetto"

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkDisposizioniComunitarie = New CompilaCheckBox(False)
        chkDisposizioniComunitarie.Testo = "Impianti realizzati e gestiti secondo le procedure individuate dal D.M. 22 gennaio 2008, n. 37 e utilizzando i prodotti previsti dalle disposizioni comunitarie"
        derogaDisposizioniComunitarie = New ctrDeroga
        Aggiungi(chkDisposizioniComunitarie, derogaDisposizioniComunitarie)

        chkDimensionamento = New CompilaCheckBox(False)
        chkDimensionamento.Testo = "Dimensionamento componenti impianto interno nel rispetto delle pressioni stabilite dal fabbricante"
        derogaDimensionamento = New ctrDeroga
        Aggiungi(chkDimensionamento, derogaDimensionamento)

        chkProvaTenuta = New CompilaCheckBox(False)
        chkProvaTenuta.Testo = "Prova di tenuta eseguita in conformità alle norme tecniche vigenti"
        derogaProvaTenuta = New ctrDeroga
        Aggiungi(chkProvaTenuta, derogaProvaTenuta)

        chkGruppoMisura = New CompilaCheckBox
        chkGruppoMisura.Testo = "Gruppo di misura"
        Aggiungi(chkGruppoMisura)

        chkGruppoMisuraConforme = New CompilaCheckBox(False)
        chkGruppoMisuraConforme.Testo = "Gruppo di misura realizzato in conformità alle norme tecniche vigenti"
        ' Starts disabled; chkGruppoMisura_CheckedChanged enables it only while chkGruppoMisura is
        ' True.
        chkGruppoMisuraConforme.Enabled = False
        derogaGruppoMisuraConforme = New ctrDeroga
        Aggiungi(chkGruppoMisuraConforme, derogaGruppoMisuraConforme)

        cmbPosa = New CompilaCombo(GetType(CompilazioneSezione74_2_3_3.TIPO_POSA))
        cmbPosa.Testo = "Modalità di posa"
        Aggiungi(cmbPosa)

        chkTubazioniVista = New CompilaCheckBox
        chkTubazioniVista.Testo = "Percorso tubazioni a vista"
        Aggiungi(chkTubazioniVista)

        chkAtraversamentoPortanti = New CompilaCheckBox
        chkAtraversamentoPortanti.Testo = "Attraversamento elementi portanti orizzontali"
        Aggiungi(chkAtraversamentoPortanti)

        ' The number input is built with CONDIZIONE_DEROGA.OnMinore and 20 and is paired with
        ' derogaSpesoreGuaina.
        txtSpesoreGuaina = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 20)
        txtSpesoreGuaina.Testo = "Spessore guaina sporgente dal pavimento"
        txtSpesoreGuaina.UnitàDiMisura = "mm"
        derogaSpesoreGuaina = New ctrDeroga
        Aggiungi(txtSpesoreGuaina, derogaSpesoreGuaina)

        chkIntercapedineSigillata = New CompilaCheckBox(False)
        chkIntercapedineSigillata.Testo = "Intercapedine fra il tubo e il tubo guaina sigillata con gesso"
        derogaIntercapedineSigillata = New ctrDeroga
        Aggiungi(chkIntercapedineSigillata, derogaIntercapedineSigillata)

        chkAndroni = New CompilaCheckBox
        chkAndroni.Testo = "Presenza di androni fuori terra e non sovrastanti piani cantinati"
        Aggiungi(chkAndroni)

        chkProtezionePavimento = New CompilaCheckBox(False)
        chkProtezionePavimento.Testo = "Protezione tubazioni sotto pavimento con guaina corredata di sfiati alle estremità verso l'esterno"
        ' Starts disabled; chkAndroni_CheckedChanged enables it only while chkAndroni is True.
        chkProtezionePavimento.Enabled = False
        derogaProtezionePavimento = New ctrDeroga
        Aggiungi(chkProtezionePavimento, derogaProtezionePavimento)

        chkAttivitàIndustriali = New CompilaCheckBox
        chkAttivitàIndustriali.Testo = "Installazioni a servizio di locali o edifici adibiti ad attività industriali"
        Aggiungi(chkAttivitàIndustriali)

        chkRiduttoriEsterni = New CompilaCheckBox(False)
        chkRiduttoriEsterni.Testo = "Riduttori di pressione installati all'esterno degli edifici"
        derogaRiduttoriEsterni = New ctrDeroga
        Aggiungi(chkRiduttoriEsterni, derogaRiduttoriEsterni)

        chkPreseLibere = New CompilaCheckBox(False)
        chkPreseLibere.Testo = "Prese libere all'interno dei locali se destinati all'installazione di apparecchi"
        derogaPreseLibere = New ctrDeroga
        Aggiungi(chkPreseLibere, derogaPreseLibere)

        cmbInstallazioneValvola = New CompilaCombo(GetType(CompilazioneSezione74_2_3_3.TIPO_INSTALLAZIONE_VALVOLA), 4)
        cmbInstallazioneValvola.Testo = "Installazione valvola"
        derogaInstallazioneValvola = New ctrDeroga
        Aggiungi(cmbInstallazioneValvola, derogaInstallazioneValvola)

        chkGuaine = New CompilaCheckBox
        chkGuaine.Testo = "Guaine presenti"
        Aggiungi(chkGuaine)

        chkTubazioniSaldate = New CompilaCheckBox(False)
        chkTubazioniSaldate.Testo = "Tubazioni metalliche con tubazioni saldate o brasate"
        ' Starts disabled. Unlike the other two dependent boxes, it is enabled when its parent
        ' chkGuaine is False.
        chkTubazioniSaldate.Enabled = False
        derogaTubazioniSaldate = New ctrDeroga
        Aggiungi(chkTubazioniSaldate, derogaTubazioniSaldate)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' The assignment narrows CompilazioneSezione to CompilazioneSezione74_2_3_3 at run time,
        ' so a section of another type throws InvalidCastException here.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Controls are filled before the deroga controls are loaded. If setting Checked raises
        ' CheckedChanged, the handlers below also rebuild the Enabled state of the dependent boxes
        ' from the loaded values.
        ScriviCampiNelControllo()

        ' Each deroga is keyed by section "2.3.3" and an item code. The codes skip 5 to 7 and 10,
        ' and use "8.i" and "8.l" for derogaSpesoreGuaina and derogaIntercapedineSigillata, so a
        ' new deroga needs its own code here.
        derogaDisposizioniComunitarie.New_Load("2.3.3", "1")
        derogaDimensionamento.New_Load("2.3.3", "2")
        derogaProvaTenuta.New_Load("2.3.3", "3")
        derogaGruppoMisuraConforme.New_Load("2.3.3", "4")
        derogaSpesoreGuaina.New_Load("2.3.3", "8.i")
        derogaIntercapedineSigillata.New_Load("2.3.3", "8.l")
        derogaProtezionePavimento.New_Load("2.3.3", "9")
        derogaRiduttoriEsterni.New_Load("2.3.3", "11")
        derogaPreseLibere.New_Load("2.3.3", "12")
        derogaInstallazioneValvola.New_Load("2.3.3", "13")
        derogaTubazioniSaldate.New_Load("2.3.3", "14")

    End Sub

    Public Overrides Function Controlla() As Boolean

        ' Inputs are copied into Sezione first, so the object holds what was entered when
        ' MyBase.Controlla runs.
        LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function

    ''' <summary>
    ''' Nothing is copied here; Sezione is updated only by Controlla.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With Resume Next a failing assignment is skipped and the next one still runs. If Sezione
        ' is Nothing, every line fails and the controls keep their current values.
        On Error Resume Next
        With Sezione
            chkDisposizioniComunitarie.Checked = .DisposizioniComunitarie
            chkDimensionamento.Checked = .Dimensionamento
            chkProvaTenuta.Checked = .ProvaTenuta
            chkGruppoMisura.Checked = .GruppoMisura
            chkGruppoMisuraConforme.Checked = .GruppoMisuraConforme
            cmbPosa.SelectedValue = .Posa
            chkTubazioniVista.Checked = .TubazioniVista
            chkAtraversamentoPortanti.Checked = .AtraversamentoPortanti
            txtSpesoreGuaina.Value = .SpesoreGuaina
            chkIntercapedineSigillata.Checked = .IntercapedineSigillata
            chkAndroni.Checked = .Androni
            chkProtezionePavimento.Checked = .ProtezionePavimento
            chkAttivitàIndustriali.Checked = .AttivitàIndustriali
            chkRiduttoriEsterni.Checked = .RiduttoriEsterni
            cmbInstallazioneValvola.SelectedValue = .InstallazioneValvola
            chkGuaine.Checked = .Guaine
            chkPreseLibere.Checked = .PreseLibere
            chkTubazioniSaldate.Checked = .TubazioniSaldate
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next 'nel caso il controlli siano stati cancellati a run-time

        With Sezione
            .DisposizioniComunitarie = chkDisposizioniComunitarie.Checked
            .Dimensionamento = chkDimensionamento.Checked
            .ProvaTenuta = chkProvaTenuta.Checked

            ' Disabled inputs are still read. A value set before its parent was cleared therefore
            ' stays in the section object.
            .GruppoMisura = chkGruppoMisura.Checked
            .GruppoMisuraConforme = chkGruppoMisuraConforme.Checked

            ' SelectedValue is assigned through implicit conversion. If that fails, Resume Next
            ' leaves the previous Posa value in place.
            .Posa = cmbPosa.SelectedValue
            .TubazioniVista = chkTubazioniVista.Checked
            .AtraversamentoPortanti = chkAtraversamentoPortanti.Checked
            .SpesoreGuaina = txtSpesoreGuaina.Value
            .IntercapedineSigillata = chkIntercapedineSigillata.Checked
            .Androni = chkAndroni.Checked
            .ProtezionePavimento = chkProtezionePavimento.Checked
            .AttivitàIndustriali = chkAttivitàIndustriali.Checked
            .RiduttoriEsterni = chkRiduttoriEsterni.Checked
            .InstallazioneValvola = cmbInstallazioneValvola.SelectedValue

            .Guaine = chkGuaine.Checked
            .PreseLibere = chkPreseLibere.Checked
            .TubazioniSaldate = chkTubazioniSaldate.Checked

        End With

    End Sub

#End Region

    ''' <summary>
    ''' Checked is tri-state here. Nothing disables chkGruppoMisuraConforme, True enables it and
    ''' False disables it.
    ''' </summary>
    Private Sub chkGruppoMisura_CheckedChanged(sender As Object, e As EventArgs) Handles chkGruppoMisura.CheckedChanged
        If chkGruppoMisura.Checked Is Nothing Then
            chkGruppoMisuraConforme.Enabled = False
        Else
            chkGruppoMisuraConforme.Enabled = chkGruppoMisura.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same rule for chkProtezionePavimento. Nothing or False disables it, and True enables it.
    ''' </summary>
    Private Sub chkAndroni_CheckedChanged(sender As Object, e As EventArgs) Handles chkAndroni.CheckedChanged
        If chkAndroni.Checked Is Nothing Then
            chkProtezionePavimento.Enabled = False
        Else
            chkProtezionePavimento.Enabled = chkAndroni.Checked
        End If
    End Sub

    ''' <summary>
    ''' The dependency is inverted: Guaine True disables chkTubazioniSaldate, False enables it, and
    ''' Nothing disables it. RaiseModificaImportante fires only for True or False, not when the box
    ''' goes back to Nothing.
    ''' </summary>
    Private Sub chkGuaine_CheckedChanged(sender As Object, e As EventArgs) Handles chkGuaine.CheckedChanged
        If chkGuaine.Checked Is Nothing Then
            chkTubazioniSaldate.Enabled = False
        Else
            chkTubazioniSaldate.Enabled = Not chkGuaine.Checked
            RaiseModificaImportante()
        End If
    End Sub

End Class
