' Provides the editing panel for one declaration type of an "Antincendio" practice, a declaration
' about products and door-opening devices. It builds three stacked sub-controls and moves values
' between them and a clPIN2_3 record taken from the practice archive. ReLoad fetches that record
' and fills the controls. Controlla copies the screen back into the record before the base
' validation runs. Registra saves the base data and then the record, so a record must have been
' loaded before Controlla or the field copy routines are called.
Imports TERMOLOG.Archivi
Public Class ctrPIN23
    Inherits ctrPINBase
    ''' <summary>
    ''' Passes the PIN_2_3 declaration type to the base constructor, so the base class knows which
    ''' declaration this panel edits, and then builds the designer layout.
    ''' </summary>
    Public Sub New()
        MyBase.New(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_3)
        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The three sub-controls are created in Init_Controllo rather than by the designer, so they
    ''' stay Nothing until that override has run.
    ''' </summary>
    Private ctrPersoneB1 As ctrPersoneB
    Private ctrPINEdificio1 As ctrPIN_Edificio
    Private ctrPIN23_A1 As ctrPIN23_A
    ''' <summary>
    ''' Each sub-control is docked Top inside PanelContenuto. WinForms docks the most recently added
    ''' control first, so ctrPersoneB1, added last, ends up at the top. Below it comes
    ''' ctrPINEdificio1, and ctrPIN23_A1 sits at the bottom. The TabIndex values 0, 1 and 2 follow
    ''' that visual order, so swapping the Add calls changes the layout and the tab order together.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.ctrPIN23_A1 = New ctrPIN23_A()
        Me.ctrPIN23_A1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrPIN23_A1.TabIndex = 2
        Me.PanelContenuto.Controls.Add(Me.ctrPIN23_A1)

        Me.ctrPINEdificio1 = New ctrPIN_Edificio()
        ' The building section is trimmed for this declaration: the client and check parts are
        ' hidden and a fixed legal heading is set.
        Me.ctrPINEdificio1.nascondiCommittente()
        Me.ctrPINEdificio1.nascondiCheck()
        Me.ctrPINEdificio1.settaIntestazione("ai sensi e per gli effetti dell’art. 4 comma 4 del D.P.R. 01/08/2011 n. 151, nell’ambito delle competenze tecniche della propria qualifica professionale, dopo avere eseguito i necessari sopralluoghi e verifiche atti ad accertare le caratteristiche tecniche di prodotti/elementi costruttivi presenti presso:")
        Me.ctrPINEdificio1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrPINEdificio1.TabIndex = 1
        Me.PanelContenuto.Controls.Add(Me.ctrPINEdificio1)

        Me.ctrPersoneB1 = New ctrPersoneB()
        ' The people section hides its VVF part and shows a two-line title for this declaration.
        Me.ctrPersoneB1.nascondiVVF()
        Me.ctrPersoneB1.settaTitolo("DICHIARAZIONE INERENTE I PRODOTTI IMPIEGATI", "E I DISPOSITIVI DI APERTURA DELLE PORTE¹")
        Me.ctrPersoneB1.Dock = DockStyle.Top
        Me.ctrPersoneB1.TabIndex = 0
        Me.PanelContenuto.Controls.Add(Me.ctrPersoneB1)
    
        ' The three stacked sections can be taller than the visible area, so the whole control
        ' scrolls.
        Me.AutoScroll = True

    End Sub
    ''' <summary>
    ''' The base reload runs first, and only then is the PIN 2.3 record taken from the practice
    ''' archive. ScriviCampiNelControllo reads every property of istanzaPIN23 without a Nothing
    ''' check, so the archive must supply a record at this point. It also needs Init_Controllo to
    ''' have created the sub-controls already.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        istanzaPIN23 = clPratica.ArchivioPIN.PIN2_3_DICH_PROD
        Call ScriviCampiNelControllo()
    End Sub
    ''' <summary>
    ''' Copies the current screen values into the record before the base check runs, so the
    ''' validation sees what the user typed. The Boolean result comes entirely from the base class.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        Call LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function
    ''' <summary>
    ''' Saves the base part first, then the PIN 2.3 record. The record save is skipped when no
    ''' record has been loaded yet, for example when ReLoad never ran.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
        If istanzaPIN23 IsNot Nothing Then
            istanzaPIN23.Registra()
        End If
    End Sub

    ''' <summary>
    ''' Holds the record being edited. It is set by ReLoad, read and written by the two copy
    ''' routines, and saved by Registra.
    ''' </summary>
    Private istanzaPIN23 As clPIN2_3
    ''' <summary>
    ''' Moves every stored value onto the screen in three groups: designer and protocol data go to
    ''' ctrPersoneB1, building and owner data go to ctrPINEdificio1, and the certification details
    ''' go to ctrPIN23_A1. LeggiCampiDalControllo must stay its exact mirror, so a new field has to
    ''' be added to both routines or it will be shown but never saved, or saved but never shown.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()

        Me.ctrPersoneB1.NProtocollo.Text = istanzaPIN23.NProtocollo
        Me.ctrPersoneB1.Progettista_Titolo.Text = istanzaPIN23.Progettista_Titolo
        Me.ctrPersoneB1.Progettista_Cognome.Text = istanzaPIN23.Progettista_Cognome
        Me.ctrPersoneB1.Progettista_Nome.Text = istanzaPIN23.Progettista_Nome
        Me.ctrPersoneB1.Progettista_Albo.Text = istanzaPIN23.Progettista_Albo
        Me.ctrPersoneB1.Progettista_Ordine.Text = istanzaPIN23.Progettista_Ordine
        Me.ctrPersoneB1.Progettista_numero.Text = istanzaPIN23.Progettista_numero
        Me.ctrPersoneB1.Progettista_codiceMI.Text = istanzaPIN23.Progettista_codiceMI
        Me.ctrPersoneB1.Progettista_indirizzoUfficio.Text = istanzaPIN23.Progettista_indirizzoUfficio
        Me.ctrPersoneB1.Progettista_civicoUfficio.Text = istanzaPIN23.Progettista_civicoUfficio
        Me.ctrPersoneB1.Progettista_CAPUfficio.Text = istanzaPIN23.Progettista_CAPUfficio
        Me.ctrPersoneB1.Progettista_comuneUfficio.Text = istanzaPIN23.Progettista_comuneUfficio
        Me.ctrPersoneB1.Progettista_provinciaUfficio.Text = istanzaPIN23.Progettista_provinciaUfficio
        Me.ctrPersoneB1.Progettista_telefonoUfficio.Text = istanzaPIN23.Progettista_telefonoUfficio
        Me.ctrPersoneB1.Progettista_mailUfficio.Text = istanzaPIN23.Progettista_mailUfficio
        Me.ctrPersoneB1.Progettista_PECUfficio.Text = istanzaPIN23.Progettista_PECUfficio

        Me.ctrPINEdificio1.Edificio_Identificazione.Text = istanzaPIN23.Edificio_Identificazione
        Me.ctrPINEdificio1.Edificio_Piano.Text = istanzaPIN23.Edificio_Piano
        Me.ctrPINEdificio1.Edificio_Indirizzo.Text = istanzaPIN23.Edificio_Indirizzo
        Me.ctrPINEdificio1.Edificio_Civico.Text = istanzaPIN23.Edificio_Civico
        Me.ctrPINEdificio1.Edificio_CAP.Text = istanzaPIN23.Edificio_CAP
        Me.ctrPINEdificio1.Edificio_Comune.Text = istanzaPIN23.Edificio_Comune
        Me.ctrPINEdificio1.Edificio_Provincia.Text = istanzaPIN23.Edificio_Provincia
        Me.ctrPINEdificio1.Edificio_Telefono.Text = istanzaPIN23.Edificio_Telefono
        Me.ctrPINEdificio1.Edificio_Proprieta.Text = istanzaPIN23.Edificio_Proprieta
        Me.ctrPINEdificio1.Edificio_ProprietaIndirizzo.Text = istanzaPIN23.Edificio_ProprietaIndirizzo
        Me.ctrPINEdificio1.Edificio_ProprietaCivico.Text = istanzaPIN23.Edificio_ProprietaCivico
        Me.ctrPINEdificio1.Edificio_ProprietaCAP.Text = istanzaPIN23.Edificio_ProprietaCAP
        Me.ctrPINEdificio1.Edificio_ProprietaComune.Text = istanzaPIN23.Edificio_ProprietaComune
        Me.ctrPINEdificio1.Edificio_ProprietaProvincia.Text = istanzaPIN23.Edificio_ProprietaProvincia
        Me.ctrPINEdificio1.Edificio_ProprietaTelefono.Text = istanzaPIN23.Edificio_ProprietaTelefono

        Me.ctrPIN23_A1.Pagine_Certificazione.Text = istanzaPIN23.Pagine_Certificazione
        Me.ctrPIN23_A1.Tavole_Certificazione.Text = istanzaPIN23.Tavole_Certificazione

        ' The date goes through Value rather than Text, so the record keeps a typed date instead
        ' of a string.
        Me.ctrPIN23_A1.Data_DICH_PROD.Value = istanzaPIN23.Data_DICH_PROD
        Me.ctrPIN23_A1.Numero_Identificativo.Text = istanzaPIN23.Numero_Identificativo
        Me.ctrPIN23_A1.Classe_Reazione.Text = istanzaPIN23.Classe_Reazione
        Me.ctrPIN23_A1.Classe_Resistenza.Text = istanzaPIN23.Classe_Resistenza
        Me.ctrPIN23_A1.Dati_Commerciali.Text = istanzaPIN23.Dati_Commerciali
        ' The attachment options are Booleans mapped to Checked states. Only Altri_allegati
        ' carries free text for further attachments.
        Me.ctrPIN23_A1.Dic_conformita.Checked = istanzaPIN23.Dic_conformita
        Me.ctrPIN23_A1.Copia_CE.Checked = istanzaPIN23.Copia_CE
        Me.ctrPIN23_A1.Prova.Checked = istanzaPIN23.Prova
        Me.ctrPIN23_A1.Rapporti_prova.Checked = istanzaPIN23.Rapporti_prova
        Me.ctrPIN23_A1.Corretta_posa.Checked = istanzaPIN23.Corretta_posa
        Me.ctrPIN23_A1.Dop.Checked = istanzaPIN23.Dop
        Me.ctrPIN23_A1.Altro_23.Checked = istanzaPIN23.Altro_23
        Me.ctrPIN23_A1.Altri_allegati.Text = istanzaPIN23.Altri_allegati
    End Sub
    ''' <summary>
    ''' Copies each screen value back into the record, field by field and in the same groups as
    ''' ScriviCampiNelControllo. Nothing is validated or converted here apart from Text, Value and
    ''' Checked, so empty boxes are stored as empty strings. It runs only from Controlla, which
    ''' means the record is updated just before validation and not on every edit.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()

        istanzaPIN23.NProtocollo = Me.ctrPersoneB1.NProtocollo.Text
        istanzaPIN23.Progettista_Titolo = Me.ctrPersoneB1.Progettista_Titolo.Text
        istanzaPIN23.Progettista_Cognome = Me.ctrPersoneB1.Progettista_Cognome.Text
        istanzaPIN23.Progettista_Nome = Me.ctrPersoneB1.Progettista_Nome.Text
        istanzaPIN23.Progettista_Albo = Me.ctrPersoneB1.Progettista_Albo.Text
        istanzaPIN23.Progettista_Ordine = Me.ctrPersoneB1.Progettista_Ordine.Text
        istanzaPIN23.Progettista_numero = Me.ctrPersoneB1.Progettista_numero.Text
        istanzaPIN23.Progettista_codiceMI = Me.ctrPersoneB1.Progettista_codiceMI.Text
        istanzaPIN23.Progettista_indirizzoUfficio = Me.ctrPersoneB1.Progettista_indirizzoUfficio.Text
        istanzaPIN23.Progettista_civicoUfficio = Me.ctrPersoneB1.Progettista_civicoUfficio.Text
        istanzaPIN23.Progettista_CAPUfficio = Me.ctrPersoneB1.Progettista_CAPUfficio.Text
        istanzaPIN23.Progettista_comuneUfficio = Me.ctrPersoneB1.Progettista_comuneUfficio.Text
        istanzaPIN23.Progettista_provinciaUfficio = Me.ctrPersoneB1.Progettista_provinciaUfficio.Text
        istanzaPIN23.Progettista_telefonoUfficio = Me.ctrPersoneB1.Progettista_telefonoUfficio.Text
        istanzaPIN23.Progettista_mailUfficio = Me.ctrPersoneB1.Progettista_mailUfficio.Text
        istanzaPIN23.Progettista_PECUfficio = Me.ctrPersoneB1.Progettista_PECUfficio.Text

        istanzaPIN23.Edificio_Identificazione = Me.ctrPINEdificio1.Edificio_Identificazione.Text
        istanzaPIN23.Edificio_Piano = Me.ctrPINEdificio1.Edificio_Piano.Text
        istanzaPIN23.Edificio_Indirizzo = Me.ctrPINEdificio1.Edificio_Indirizzo.Text
        istanzaPIN23.Edificio_Civico = Me.ctrPINEdificio1.Edificio_Civico.Text
        istanzaPIN23.Edificio_CAP = Me.ctrPINEdificio1.Edificio_CAP.Text
        istanzaPIN23.Edificio_Comune = Me.ctrPINEdificio1.Edificio_Comune.Text
        istanzaPIN23.Edificio_Provincia = Me.ctrPINEdificio1.Edificio_Provincia.Text
        istanzaPIN23.Edificio_Telefono = Me.ctrPINEdificio1.Edificio_Telefono.Text
        istanzaPIN23.Edificio_Proprieta = Me.ctrPINEdificio1.Edificio_Proprieta.Text
        istanzaPIN23.Edificio_ProprietaIndirizzo = Me.ctrPINEdificio1.Edificio_ProprietaIndirizzo.Text
        istanzaPIN23.Edificio_ProprietaCivico = Me.ctrPINEdificio1.Edificio_ProprietaCivico.Text
        istanzaPIN23.Edificio_ProprietaCAP = Me.ctrPINEdificio1.Edificio_ProprietaCAP.Text
        istanzaPIN23.Edificio_ProprietaComune = Me.ctrPINEdificio1.Edificio_ProprietaComune.Text
        istanzaPIN23.Edificio_ProprietaProvincia = Me.ctrPINEdificio1.Edificio_ProprietaProvincia.Text
        istanzaPIN23.Edificio_ProprietaTelefono = Me.ctrPINEdificio1.Edificio_ProprietaTelefono.Text

        istanzaPIN23.Pagine_Certificazione = Me.ctrPIN23_A1.Pagine_Certificazione.Text
        istanzaPIN23.Tavole_Certificazione = Me.ctrPIN23_A1.Tavole_Certificazione.Text

        ' Takes the control's Value, so the record receives the date exactly as the control
        ' currently holds it.
        istanzaPIN23.Data_DICH_PROD = Me.ctrPIN23_A1.Data_DICH_PROD.Value
        istanzaPIN23.Numero_Identificativo = Me.ctrPIN23_A1.Numero_Identificativo.Text
        istanzaPIN23.Classe_Reazione = Me.ctrPIN23_A1.Classe_Reazione.Text
        istanzaPIN23.Classe_Resistenza = Me.ctrPIN23_A1.Classe_Resistenza.Text
        istanzaPIN23.Dati_Commerciali = Me.ctrPIN23_A1.Dati_Commerciali.Text
        ' Each checkbox overwrites its flag, so clearing a box on screen sets the stored value
        ' back to False.
        istanzaPIN23.Dic_conformita = Me.ctrPIN23_A1.Dic_conformita.Checked
        istanzaPIN23.Copia_CE = Me.ctrPIN23_A1.Copia_CE.Checked
        istanzaPIN23.Prova = Me.ctrPIN23_A1.Prova.Checked
        istanzaPIN23.Rapporti_prova = Me.ctrPIN23_A1.Rapporti_prova.Checked
        istanzaPIN23.Corretta_posa = Me.ctrPIN23_A1.Corretta_posa.Checked
        istanzaPIN23.Dop = Me.ctrPIN23_A1.Dop.Checked
        istanzaPIN23.Altro_23 = Me.ctrPIN23_A1.Altro_23.Checked
        istanzaPIN23.Altri_allegati = Me.ctrPIN23_A1.Altri_allegati.Text

    End Sub
End Class
