' Builds a form section of eleven checkboxes about a car lift, two of which act as gates: ticking
' the lift-access box enables three follow-up checks, and ticking the occupants-on-board box
' enables six more. Each of the nine follow-up boxes is added together with its own ctrDeroga
' control, which ReLoad binds to an item code under V.6.5.8. Data moves between the boxes and the
' section object held in Sezione. SettaSezione stores that object, ReLoad copies its fields into
' the boxes, and Controlla copies the boxes back before the base class validates.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr75_Sezione_6_5_8
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' Declared WithEvents so chkMontauto_CheckedChanged can gate the three checks added after it;
    ''' like chkOccupantiABordo, it is added without a deroga control.
    ''' </summary>
    Private WithEvents chkMontauto As CompilaCheckBox
    Private chkAllarme As CompilaCheckBox
    Private chkIRAI As CompilaCheckBox
    Private chkAlimentazione As CompilaCheckBox
    ''' <summary>
    ''' Declared WithEvents so its handler can gate the six occupant-related checks added after it.
    ''' </summary>
    Private WithEvents chkOccupantiABordo As CompilaCheckBox
    Private chkDimensioneCabina As CompilaCheckBox
    Private chkAperturaAutomatica As CompilaCheckBox
    Private chkAscensori As CompilaCheckBox
    Private chkComunicazioneBidireevlarix As CompilaCheckBox
    Private chkCompartimento As CompilaCheckBox
    Private chkAltezzaFumi As CompilaCheckBox

    ''' <summary>
    ''' One deroga control per follow-up check, each added next to its checkbox by Aggiungi.
    ''' </summary>
    Private derogaAllarme As ctrDeroga
    Private derogaIRAI As ctrDeroga
    Private derogaAlimentazione As ctrDeroga
    Private derogaDimensioneCabina As ctrDeroga
    Private derogaAperturaAutomatica As ctrDeroga
    Private derogaAscensori As ctrDeroga
    Private derogaComunicazioneBidireevlarix As ctrDeroga
    Private derogaCompartimento As ctrDeroga
    Private derogaAltezzaFumi As ctrDeroga

    ''' <summary>
    ''' Section-specific data object that both ScriviCampiNelControllo and LeggiCampiDalControllo
    ''' work on; only SettaSezione assigns it.
    ''' </summary>
    Private Sezione As CompilazioneSezione75_6_5_8

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Every follow-up box starts disabled, so it stays greyed out until its gating box becomes
    ''' checked, either by the user or by ReLoad writing a stored True.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkMontauto = New CompilaCheckBox
        Me.chkMontauto.Testo = "L'accesso avviene tramite montauto"

        Aggiungi(Me.chkMontauto)

        Me.chkAllarme = New CompilaCheckBox(False)
        Me.chkAllarme.Testo = "L'autorimessa è dotata di rivelazione ed allarme di livello di prestazione III"
        Me.chkAllarme.Enabled = False
        Me.derogaAllarme = New ctrDeroga

        Aggiungi(Me.chkAllarme, Me.derogaAllarme)

        Me.chkIRAI = New CompilaCheckBox(False)
        Me.chkIRAI.Testo = "La funzione secondaria G dell'IRAI comanda il riallineamento in sicurezza del montauto al piano"
        Me.chkIRAI.Enabled = False
        Me.derogaIRAI = New ctrDeroga


        Aggiungi(Me.chkIRAI, Me.derogaIRAI)

        Me.chkAlimentazione = New CompilaCheckBox(False)
        Me.chkAlimentazione.Testo = "Il montauto è dotato di alimentazione di sicurezza ad interruzione breve (≤0,5s) ed autonomia ≥ 30'"
        Me.chkAlimentazione.Enabled = False
        Me.derogaAlimentazione = New ctrDeroga

        Aggiungi(Me.chkAlimentazione, Me.derogaAlimentazione)

        ' Unlike the boxes it gates, this one and chkMontauto are never disabled, so either gate
        ' can always be ticked.
        Me.chkOccupantiABordo = New CompilaCheckBox(False)
        Me.chkOccupantiABordo.Testo = "La movimentazione dei veicoli avviene con occupanti a bordo"

        Aggiungi(Me.chkOccupantiABordo)

        Me.chkDimensioneCabina = New CompilaCheckBox(False)
        Me.chkDimensioneCabina.Testo = "La dimensione della cabina consente l’apertura delle porte per l’abbandono del veicolo in caso necessità ed il movimento degli occupanti anche in relazione alle specifiche necessità degli stessi"
        Me.chkDimensioneCabina.Enabled = False
        Me.derogaDimensioneCabina = New ctrDeroga

        Aggiungi(Me.chkDimensioneCabina, Me.derogaDimensioneCabina)

        Me.chkAperturaAutomatica = New CompilaCheckBox(False)
        Me.chkAperturaAutomatica.Testo = "Sono presenti sistemi di apertura automatica, in caso di emergenza, delle porte di cabina e di piano"
        Me.chkAperturaAutomatica.Enabled = False
        Me.derogaAperturaAutomatica = New ctrDeroga

        Aggiungi(Me.chkAperturaAutomatica, Me.derogaAperturaAutomatica)

        Me.chkAscensori = New CompilaCheckBox(False)
        Me.chkAscensori.Testo = "Vi è rispondenza ai requisiti di sicurezza previsti per gli ascensori per il trasporto di persone (norme della serie EN 81 o equivalenti)"
        Me.chkAscensori.Enabled = False
        Me.derogaAscensori = New ctrDeroga

        Aggiungi(Me.chkAscensori, Me.derogaAscensori)

        Me.chkComunicazioneBidireevlarix = New CompilaCheckBox(False)
        Me.chkComunicazioneBidireevlarix.Testo = "Vi è un sistema di comunicazione bidireevlarix per permettere agli occupanti di segnalare la loro presenza e richiedere assistenza"
        Me.chkComunicazioneBidireevlarix.Enabled = False
        Me.derogaComunicazioneBidireevlarix = New ctrDeroga

        Aggiungi(Me.chkComunicazioneBidireevlarix, Me.derogaComunicazioneBidireevlarix)

        Me.chkCompartimento = New CompilaCheckBox(False)
        Me.chkCompartimento.Testo = "Il montauto costituisce compartimento distinto ovvero è inserito in aree TA provviste di controllo dell'incendio con livello di prestazione IV"
        Me.chkCompartimento.Enabled = False
        Me.derogaCompartimento = New ctrDeroga

        Aggiungi(Me.chkCompartimento, Me.derogaCompartimento)

        Me.chkAltezzaFumi = New CompilaCheckBox(False)
        Me.chkAltezzaFumi.Testo = "L'altezza minima dei fumi stratificati dal piano di calpestio è pari a 2 m, al di sotto del quale permane lo strato d’aria indisturbata e la temperatura media dello strato di fumi caldi è ≤ 200°C"
        Me.chkAltezzaFumi.Enabled = False
        Me.derogaAltezzaFumi = New ctrDeroga

        Aggiungi(Me.chkAltezzaFumi, Me.derogaAltezzaFumi)

    End Sub

    ''' <summary>
    ''' The assignment narrows the general section type to the 6.5.8 type, so the object passed in
    ''' must be of that type for Sezione to be set.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Setting Checked here raises the CheckedChanged handlers whenever a gate's value changes,
        ' so the enabled state of the dependent boxes follows the stored data. A stored False on a
        ' gate leaves its dependents disabled, as Init_Controllo set them.
        ScriviCampiNelControllo()

        ' Every deroga gets the same section code and its own item code. Items 1.b, 1.c and 2 go
        ' with the lift-access checks, and items 3.f through 4 go with the occupant checks, in the
        ' order the boxes were added.
        Me.derogaAllarme.New_Load("V.6.5.8", "1.b")
        Me.derogaIRAI.New_Load("V.6.5.8", "1.c")
        Me.derogaAlimentazione.New_Load("V.6.5.8", "2")
        Me.derogaDimensioneCabina.New_Load("V.6.5.8", "3.f")
        Me.derogaAperturaAutomatica.New_Load("V.6.5.8", "3.g")
        Me.derogaAscensori.New_Load("V.6.5.8", "3.h")
        Me.derogaComunicazioneBidireevlarix.New_Load("V.6.5.8", "3.i")
        Me.derogaCompartimento.New_Load("V.6.5.8", "3.l")
        Me.derogaAltezzaFumi.New_Load("V.6.5.8", "4")

    End Sub

    ''' <summary>
    ''' Copies the boxes into Sezione first, so the base validation sees the values now on screen
    ''' rather than those last loaded.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    ''' <summary>
    ''' Adds nothing to the base save; values reach Sezione only through LeggiCampiDalControllo,
    ''' which Controlla calls.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With On Error Resume Next, a failing assignment is skipped and the rest still run. If
        ' Sezione is Nothing, every line fails silently and the boxes keep their current state.
        On Error Resume Next

        With Me.Sezione
            Me.chkMontauto.Checked = .Montauto
            Me.chkAllarme.Checked = .Allarme
            Me.chkIRAI.Checked = .IRAI
            Me.chkAlimentazione.Checked = .Alimentazione
            Me.chkOccupantiABordo.Checked = .OccupantiABordo
            Me.chkDimensioneCabina.Checked = .DimensioneCabina
            Me.chkAperturaAutomatica.Checked = .AperturaAutomatica
            Me.chkAscensori.Checked = .Ascensori
            Me.chkComunicazioneBidireevlarix.Checked = .ComunicazioneBidireevlarix
            Me.chkCompartimento.Checked = .Compartimento
            Me.chkAltezzaFumi.Checked = .AltezzaFumi

        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Uses the same error handling as ScriviCampiNelControllo, so a failure on one field does
        ' not stop the others. Disabled boxes are read too, so a dependent that was ticked before
        ' its gate was cleared is still saved as True.
        On Error Resume Next

        With Me.Sezione
            .Montauto = Me.chkMontauto.Checked
            .Allarme = Me.chkAllarme.Checked
            .IRAI = Me.chkIRAI.Checked
            .Alimentazione = Me.chkAlimentazione.Checked
            .OccupantiABordo = Me.chkOccupantiABordo.Checked
            .DimensioneCabina = Me.chkDimensioneCabina.Checked
            .AperturaAutomatica = Me.chkAperturaAutomatica.Checked
            .Ascensori = Me.chkAscensori.Checked
            .ComunicazioneBidireevlarix = Me.chkComunicazioneBidireevlarix.Checked
            .Compartimento = Me.chkCompartimento.Checked
            .AltezzaFumi = Me.chkAltezzaFumi.Checked
        End With
    End Sub

    ''' <summary>
    ''' Only Enabled is toggled, and the dependents' Checked values are left unchanged. For example,
    ''' if Montauto and Allarme are both ticked, unticking Montauto greys out Allarme, but Allarme
    ''' stays checked and LeggiCampiDalControllo still copies True.
    ''' </summary>
    Private Sub chkMontauto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMontauto.CheckedChanged
        If Me.chkMontauto.Checked Then
            Me.chkAllarme.Enabled = True
            Me.chkIRAI.Enabled = True
            Me.chkAlimentazione.Enabled = True
        Else
            Me.chkAllarme.Enabled = False
            Me.chkIRAI.Enabled = False
            Me.chkAlimentazione.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as chkMontauto_CheckedChanged for the six boxes from
    ''' chkDimensioneCabina to chkAltezzaFumi. Unticking the gate greys them out without clearing
    ''' them.
    ''' </summary>
    Private Sub chkOccupantiABordo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOccupantiABordo.CheckedChanged
        If chkOccupantiABordo.Checked Then
            Me.chkDimensioneCabina.Enabled = True
            Me.chkAperturaAutomatica.Enabled = True
            Me.chkAscensori.Enabled = True
            Me.chkComunicazioneBidireevlarix.Enabled = True
            Me.chkCompartimento.Enabled = True
            Me.chkAltezzaFumi.Enabled = True
        Else
            Me.chkDimensioneCabina.Enabled = False
            Me.chkAperturaAutomatica.Enabled = False
            Me.chkAscensori.Enabled = False
            Me.chkComunicazioneBidireevlarix.Enabled = False
            Me.chkCompartimento.Enabled = False
            Me.chkAltezzaFumi.Enabled = False
        End If
    End Sub
End Class
