' Edits the general data of the project held in ilProgettoCanna: the town, address, building name,
' formatted description, image, the LookupAnagrafica1 selection, and the calculation, project,
' chimney and generator types. New_Load copies the project into the controls through Mostra.
' Registra checks the input through Controlla, writes the controls back into the same object and
' raises Registrato. Whenever the calculation or chimney selection changes, settatipogeneratori
' rebuilds the generator combo, and tagsGeneratori holds the E_TIPO for each combo row. Modificato
' tracks edits made after a load.
Imports TXTextControl
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.Archivi.CanneFumarie.GeneratoreCanne
Imports TERMOLOG.Archivi.CanneFumarie.ProgettoCannaFumaria
Imports TERMOLOG.Archivi.Globale
Imports System.Runtime.InteropServices

Namespace TERMOLOG.CanneFumarie

''' <summary>
''' Ctr per la gestione dei dati generali
''' </summary>
Public Class ctrDatiGenerali
    ''' <summary>
    ''' Kept parallel to the items of cmbTipoGeneratore: the E_TIPO at index n is the generator
    ''' shown in row n. A combo index becomes a type by indexing this list, and a type becomes a row
    ''' again with IndexOf.
    ''' </summary>
    Private tagsGeneratori As New List(Of E_TIPO)
#Region "Eventi"
    ''' <summary>
    ''' Raised at the end of a Registra call that passes Controlla, always with an empty string as
    ''' guid.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)
#End Region
    'Proprieta private
    Private pEsci As Boolean = True
    Private pModificato As Boolean
#Region "Proprieta"
    Public Property Modificato As Boolean
        Get
            Return pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Costruttore
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        initForm()

    End Sub
    ''' <summary>
    ''' Setta gli ingredienti del form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initForm()
        ' Any statement that fails is skipped and the next one runs, so one failing step does not
        ' stop the combos being filled.
        On Error Resume Next
        Me.BackColor = Color.White

        txtComune.setFont()
        LookupAnagrafica1.setFont()

        ' New on an enum gives its zero value, so this adds the description of the zero-valued
        ' project type as the only project-type row. The calculation and chimney defaults below
        ' work the same way.
        cmbTipoDiProgetto.Items.Add(GetEnumDescription(New ProgettoCannaFumaria.E_TIPO_PROGETTO))
        ' This fills the generator combo with every E_TIPO but leaves tagsGeneratori empty. The
        ' list is replaced as soon as settatipogeneratori runs.
        For Each i In System.Enum.GetValues(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_ARIA_SOFFIATA.GetType)
            cmbTipoGeneratore.Items.Add(GetEnumDescription(i))
        Next
        cmbTipoDiCalcolo.Items.Add(GetEnumDescription(New ProgettoCannaFumaria.E_TIPO_CALCOLO))
        cmbTipoDiCalcolo.Items.Add(GetEnumDescription(ProgettoCannaFumaria.E_TIPO_CALCOLO.PRESSIONE))
        cmbTipoCamino.Items.Add(GetEnumDescription(New ProgettoCannaFumaria.E_TIPO_CAMINO))
        cmbTipoCamino.Items.Add(GetEnumDescription(ProgettoCannaFumaria.E_TIPO_CAMINO.BILANCIATO))
        ' Moving the selection from none to 0 raises cmbTipoCamino_SelectedIndexChanged, which
        ' rebuilds the generator combo. No calculation type is selected yet, so index -1 takes the
        ' Else branch and lists the four forced-draught generators.
        cmbTipoCamino.SelectedIndex = 0
        ' The user cannot change the chimney type. Mostra enables the combo only while it sets the
        ' stored value.
        cmbTipoCamino.Enabled = False


        SetCueText(Me.txtComune, "Digita il nome del comune")

        SetCueText(Me.txtIndirizzo, "Indirizzo dell'edificio")
        SetCueText(Me.txtIndirizzo_civico, "Civico")
        SetCueText(Me.txtEdificio, "Nome dell'edificio")
    End Sub

    ''' <summary>
    ''' Setta le impostazioni del form e mostra
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New_Load()

        ' While Mostra fills the controls, pEsci stays True, so a Controlla call in that window
        ' accepts without asking. Mostra sets it to False at the end.
        pEsci = True
        Mostra()
        Me.TableLayoutPanel1.Visible = True
    End Sub

    ''' <summary>
    ''' Mostra
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Mostra()

        On Error Resume Next
        With Me


            ' The stored enum values are used directly as combo indexes, so they must match the
            ' row order added in initForm: the zero value at row 0, then PRESSIONE or BILANCIATO
            ' at row 1.
            Me.cmbTipoDiCalcolo.SelectedIndex = ilProgettoCanna.TipoDiCalcolo
            Me.cmbTipoDiProgetto.SelectedIndex = ilProgettoCanna.TipoDiProgetto
            Me.cmbTipoCamino.Enabled = True
            Me.cmbTipoCamino.SelectedIndex = ilProgettoCanna.TipoCamino
            Me.cmbTipoCamino.Enabled = False
            .txtComune.TextRicerca = ilProgettoCanna.Città.Nome
            .txtIndirizzo.Text = ilProgettoCanna.Città.Indirizzo
            .txtIndirizzo_civico.Text = ilProgettoCanna.Città.Civico
            .textControl1.Text = ilProgettoCanna.DatiGenerali.Descrizione

            .txtEdificio.Text = ilProgettoCanna.DatiGenerali.Nome

            ' This is set after the calculation and chimney types because each of their changes
            ' rebuilds the generator list and resets it to 0. The stored E_TIPO is found in that
            ' filtered list by its tag.
            .cmbTipoGeneratore.SelectedIndex = tagsGeneratori.IndexOf(ilProgettoCanna.TipoGeneratore)
            Dim ls As New LoadSettings
            ' The plain text is set first. When the stored formatted content is longer than one
            ' element, it is loaded over that text in the same stream format that Registra saves.
            If ilProgettoCanna.DatiGenerali.DescrizioneEstesa.Length > 1 Then


                .textControl1.Load(ilProgettoCanna.DatiGenerali.DescrizioneEstesa, BinaryStreamType.InternalUnicodeFormat, ls)
            End If

            .CtrImage1.NomeImmagine = ilProgettoCanna.DatiGenerali.FileImmagine


            ' Without a stored committente, the lookup keeps whatever ID it already had.
            If ilProgettoCanna.DatiGenerali.committente IsNot Nothing Then

                LookupAnagrafica1.ID = ilProgettoCanna.DatiGenerali.committente.ID
            End If
        End With
        pEsci = False

        ' Filling the controls above fires the change handlers, which set Modificato. It is
        ' cleared here so that a freshly loaded project counts as unchanged.
        Modificato = False


        SetFocus()
    End Sub
    ''' <summary>
    ''' Registra
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Registra() As Boolean


        On Error Resume Next
        ' Nothing is written when the user declines the project-type change.
        If Not Controlla() Then Return False

        With Me
            ilProgettoCanna.TipoDiCalcolo = cmbTipoDiCalcolo.SelectedIndex
            ilProgettoCanna.TipoDiProgetto = cmbTipoDiProgetto.SelectedIndex

            ilProgettoCanna.Città.Nome = .txtComune.TextRicerca.ToString
            ' Province, CAP, altitude and wind zone come from the selected town record, while the
            ' name comes from the typed search text.
            ilProgettoCanna.Città.Provincia = .txtComune.ComuneSelezionato.Provincia
            ilProgettoCanna.Città.CAP = .txtComune.ComuneSelezionato.CAP
            ilProgettoCanna.Città.Altitudine = .txtComune.ComuneSelezionato.Altezza
            ilProgettoCanna.Città.ZonaVento = .txtComune.ComuneSelezionato.ZonaVento_2013

            ilProgettoCanna.DatiAmbiente.H = .txtComune.ComuneSelezionato.Altezza

            ' When the database has no 2013 climate data for the town, a silent recalculation is
            ' forced before the monthly temperatures are read.
            If Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ilProgettoCanna.Città.Nome, Strumenti.Programma.Nome_db) = False Then


                Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ilProgettoCanna.Città.Nome, False)
            End If
            ' T1 becomes the largest of the monthly means read here. It starts from the first
            ' month of the selected town, so an earlier T1 is not kept. With no town selected these
            ' lines fail and T1 stays as it was.
            ilProgettoCanna.DatiAmbiente.T1 = .txtComune.ComuneSelezionato.Temperatura_MediaMensile_2013(0)
            For i = 0 To 11
                'calcolo $t1 come massimo tra i valori minimi valutati nei 12 mesi.
                If (i <= 3) And (i >= 8) Then Continue For
                ilProgettoCanna.DatiAmbiente.T1 = Math.Max(ilProgettoCanna.DatiAmbiente.T1, .txtComune.ComuneSelezionato.Temperatura_MediaMensile_2013(i))

            Next


            ilProgettoCanna.DatiAmbiente.T2 = .txtComune.ComuneSelezionato.TRif
            ilProgettoCanna.Città.Indirizzo = .txtIndirizzo.Text
            ilProgettoCanna.Città.Civico = .txtIndirizzo_civico.Text
            ' The combo row is turned back into an E_TIPO through tagsGeneratori, and the project
            ' type and the first generator's type get the same value. With no row selected, index
            ' -1 makes these lines fail and both keep their earlier values.
            ilProgettoCanna.TipoGeneratore = tagsGeneratori(.cmbTipoGeneratore.SelectedIndex)
            ilProgettoCanna.Generatori(0).Tipo = tagsGeneratori(.cmbTipoGeneratore.SelectedIndex)


            ilProgettoCanna.TipoCamino = cmbTipoCamino.SelectedIndex
            ilProgettoCanna.DatiGenerali.Descrizione = .textControl1.Text
            ilProgettoCanna.DatiGenerali.Nome = .txtEdificio.Text
            ilProgettoCanna.DatiGenerali.FileImmagine = .CtrImage1.NomeImmagine
            ilProgettoCanna.DatiGenerali.committente = .LookupAnagrafica1.AnagraficaSelezionata

            Dim ss As New SaveSettings
            ' The formatted description is written into DescrizioneEstesa, which Mostra reloads
            ' using the same stream type.
            .textControl1.Save(ilProgettoCanna.DatiGenerali.DescrizioneEstesa, TXTextControl.BinaryStreamType.InternalUnicodeFormat, ss)

            ilProgettoCanna.DataModifica = Now()
        End With
        Modificato = False

        RaiseEvent Registrato("")
        Return True


    End Function
    ''' <summary>
    ''' Controlla
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Controlla()

        On Error Resume Next
        ' Controlla is declared without a return type, so it returns Object, which Registra tests
        ' as a Boolean. While pEsci is True, every check is skipped.
        If pEsci = True Then Return True
        ' Confirmation is asked only when the selected project-type row differs from the stored
        ' value. Answering No makes Registra stop.
        If Me.cmbTipoDiProgetto.SelectedIndex <> ilProgettoCanna.TipoDiProgetto Then
            If MsgBox("Attenzione, se cambi il tipo di progetto i dati inseriti fino ad ora saranno eliminati. Continuo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, cTxtAttenzione) = MsgBoxResult.No Then
                Return False
            End If
        End If


        Return True

    End Function

    ''' <summary>
    ''' Set focus sull'oggetto 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFocus()
        Me.txtEdificio.Focus()
    End Sub

    ''' <summary>
    ''' Esegue i calcoli
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Calcola()
        'sub non implementata
    End Sub

    ''' <summary>
    ''' Disegna il bordo del control che contine la descrizione estesa
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PanelDescrizione_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelDescrizione.Paint

        ' Width - 1 and Height - 1 keep the right and bottom edges of the rectangle inside the
        ' panel. For a panel 200 pixels wide, the vertical lines fall on x = 0 and x = 199.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelDescrizione.Width - 1, PanelDescrizione.Height - 1)

    End Sub

    ''' <summary>
    ''' setta il texto visibile nelle textbox
    ''' </summary>
    ''' <param name="control"></param>
    ''' <param name="text"></param>
    ''' <remarks></remarks>

    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As Integer

    End Function

    ''' <summary>
    ''' This is the Win32 edit-control message that sets the grey hint text shown while the box is
    ''' empty.
    ''' </summary>
    Const EM_SETCUEBANNER As Integer = 5377

    Private Sub SetCueText(ByVal control As Control, ByVal text As String)

        ' Reading control.Handle creates the window handle if needed, so the message reaches a
        ' real edit window.
        SendMessage(control.Handle, EM_SETCUEBANNER, 0, text)

    End Sub


#Region "Controllo modificato"
    ''' <summary>
    ''' Title of the confirmation box shown by Controlla.
    ''' </summary>
    Private cTxtAttenzione As String = "Attenzione"
    ''' <summary>
    ''' These handlers mark the control as edited. They also fire while Mostra loads values, which
    ''' is why Mostra resets Modificato afterwards.
    ''' </summary>
    Private Sub txtEdificio_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdificio.TextChanged
        Modificato = True
    End Sub

    Private Sub txtComune_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComune.TextChanged
        Modificato = True
    End Sub

    Private Sub txtIndirizzo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndirizzo.TextChanged
        Modificato = True
    End Sub

    Private Sub txtIndirizzo_civico_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndirizzo_civico.TextChanged
        Modificato = True
    End Sub

    Private Sub textControl1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.TextChanged
        Modificato = True
    End Sub

    Private Sub CtrImage1_CambiataImmagine() Handles CtrImage1.CambiataImmagine
        Modificato = True
    End Sub

    Private Sub cmbTipoDiProgetto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoDiProgetto.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub txtComune_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComune.ValueChanged
        Modificato = True
    End Sub

    Private Sub cmbTipoGeneratore_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub LookupAnagrafica1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupAnagrafica1.ValueChanged
        Modificato = True
    End Sub
#End Region


    ''' <summary>
    ''' The combo is disabled, so its index changes only when code sets it, as in initForm and
    ''' Mostra.
    ''' </summary>
    Private Sub cmbTipoCamino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoCamino.SelectedIndexChanged

        settatipogeneratori()
    End Sub

    ''' <summary>
    ''' This rebuilds the generator choices from the calculation and chimney indexes. For example,
    ''' calculation 0 with chimney 0 gives the four natural-draught open generators.
    ''' </summary>
    Private Sub settatipogeneratori()


        ' Both lists are cleared and refilled in the same order, so each row keeps its tag at the
        ' same index.
        Me.cmbTipoGeneratore.Items.Clear()
        Me.tagsGeneratori.Clear()
        ' Index 0 selects the default calculation type. Any other value, including -1 when nothing
        ' is selected, takes the Else branch. The chimney index splits the same way between the
        ' default chimney and BILANCIATO.
        If Me.cmbTipoDiCalcolo.SelectedIndex = 0 Then
            If Me.cmbTipoCamino.SelectedIndex = 0 Then
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_NATURALE_TIPOB))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_NATURALE_TIPOB)
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_NATURALE_STUFA))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_NATURALE_STUFA)
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_NATURALE_CAMINETTO_APERTO))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_NATURALE_CAMINETTO_APERTO)
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_NATURALE_TERMOCAMINO_CHIUSO))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_NATURALE_TERMOCAMINO_CHIUSO)
            Else
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_NATURALE_COASSIALE))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_NATURALE_COASSIALE)
            End If
        Else
            If Me.cmbTipoCamino.SelectedIndex = 0 Then
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_FORZATO_ARIA_SOFFIATA))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_FORZATO_ARIA_SOFFIATA)
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.ARIA_SOFFIATA_CONDENSAZIONE))
                Me.tagsGeneratori.Add(E_TIPO.ARIA_SOFFIATA_CONDENSAZIONE)
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_FORZATO_STUFA_PELLET))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_FORZATO_STUFA_PELLET)
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO)
            Else
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIPOC_COASSIALE_CONDENSAZIONE))
                Me.tagsGeneratori.Add(E_TIPO.TIPOC_COASSIALE_CONDENSAZIONE)
                Me.cmbTipoGeneratore.Items.Add(GetEnumDescription(E_TIPO.TIRAGGIO_FORZATO_TIPOC_COASSIALE))
                Me.tagsGeneratori.Add(E_TIPO.TIRAGGIO_FORZATO_TIPOC_COASSIALE)
            End If
        End If
        ' The first row is always selected, which discards any earlier generator choice. The
        ' change from -1 raises the generator change handler, which sets Modificato.
        Me.cmbTipoGeneratore.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The generator list is rebuilt for the new calculation type, just as the chimney handler
    ''' rebuilds it for the chimney type.
    ''' </summary>
    Private Sub cmbTipoDiCalcolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoDiCalcolo.SelectedIndexChanged
        settatipogeneratori()
    End Sub
End Class
End Namespace
