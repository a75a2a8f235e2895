' Edits, as a compilation control, the answers of section V.6.5.3, most with an attached deroga
' panel. SettaSezione binds the record being edited and also looks up section V.6.3. The service,
' surface, quota and pertinence classifications of V.6.3 then decide, in ReLoad and in the change
' handlers, which boxes are enabled and which deroga panels are visible. ReLoad copies record
' values into the boxes, and Controlla copies them back before the base validation, so
' SettaSezione must run before ReLoad.
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_3_old

Public Class ctr75_Sezione_6_5_3_old
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' WithEvents is set only on the three boxes whose CheckedChanged handlers, at the end of the
    ''' class, drive deroga visibility or the enabling of chkVieEsodoFumo.
    ''' </summary>
    Private WithEvents chkCompartimentoAutonomo As CompilaCheckBox
    Private WithEvents chkCompartimentoTM1 As CompilaCheckBox
    Private chkCompartimentoTM2TT As CompilaCheckBox
    Private chkComuncazioneFiltro As CompilaCheckBox
    Private chkRequisitoSa As CompilaCheckBox
    Private chkPortaE30 As CompilaCheckBox
    Private WithEvents chkVieEsodoComuni As CompilaCheckBox
    Private chkVieEsodoFumo As CompilaCheckBox

    ''' <summary>
    ''' There is one deroga panel per box except chkVieEsodoFumo, and ReLoad binds each one to its
    ''' own item of section V.6.5.3.
    ''' </summary>
    Private derogaCompartimentoAutonomo As ctrDeroga
    Private derogaCompartimentoTM1 As ctrDeroga
    Private derogaCompartimentoTM2TT As ctrDeroga
    Private derogaComuncazioneFiltro As ctrDeroga
    Private derogaRequisitoSa As ctrDeroga
    Private derogaPortaE30 As ctrDeroga
    Private derogaVieEsodoComuni As ctrDeroga

    ''' <summary>
    ''' Sezione is the record being edited; Sezione6_3 is only read here, as the source of the
    ''' classifications used by the enabling and visibility rules.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_3_old
    Private Sezione6_3 As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3

    ''' <summary>
    ''' Builds the boxes in display order and adds each one, with its deroga, through Aggiungi; most
    ''' start disabled and are enabled only by ReLoad or by the chkVieEsodoComuni handler.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        '
        chkCompartimentoAutonomo = New CompilaCheckBox(False)
        chkCompartimentoAutonomo.Testo = "L’autorimessa costituisce compartimento autonomo"
        chkCompartimentoAutonomo.Enabled = False
        derogaCompartimentoAutonomo = New ctrDeroga()
        Aggiungi(chkCompartimentoAutonomo, derogaCompartimentoAutonomo)
        '
        chkCompartimentoTM1 = New CompilaCheckBox()
        chkCompartimentoTM1.Testo = "Le aree TM1 sono nello stesso compartimento delle autorimesse"
        chkCompartimentoTM1.Enabled = False
        derogaCompartimentoTM1 = New ctrDeroga()
        Aggiungi(chkCompartimentoTM1, derogaCompartimentoTM1)
        '
        chkCompartimentoTM2TT = New CompilaCheckBox(False)
        chkCompartimentoTM2TT.Testo = "Le aree TM2 e TT costituiscono compartimento autonomo"
        chkCompartimentoTM2TT.Enabled = False
        derogaCompartimentoTM2TT = New ctrDeroga()
        Aggiungi(chkCompartimentoTM2TT, derogaCompartimentoTM2TT)
        '
        chkComuncazioneFiltro = New CompilaCheckBox(False)
        chkComuncazioneFiltro.Testo = "La comunicazione dell’autorimessa con altre attività avviene tramite filtro"
        derogaComuncazioneFiltro = New ctrDeroga()
        Aggiungi(chkComuncazioneFiltro, derogaComuncazioneFiltro)
        '
        chkRequisitoSa = New CompilaCheckBox(False)
        chkRequisitoSa.Testo = "Le autorimesse comunicano con attività non aperte al pubblico tramite varchi muniti di chiusure almeno E 30-Sa"
        chkRequisitoSa.Enabled = False
        derogaRequisitoSa = New ctrDeroga()
        Aggiungi(chkRequisitoSa, derogaRequisitoSa)
        '
        chkPortaE30 = New CompilaCheckBox(False)
        chkPortaE30.Testo = "Le autorimesse comunicano con aree TM2 e TT mediante varchi muniti di chiusure con caratteristiche di resistenza al fuoco non inferiore a 30"
        chkPortaE30.Enabled = False
        derogaPortaE30 = New ctrDeroga()
        Aggiungi(chkPortaE30, derogaPortaE30)
        '
        chkVieEsodoComuni = New CompilaCheckBox(False)
        chkVieEsodoComuni.Testo = "L’autorimessa comunica tramite un sistema d’esodo comune con altre attività aperte al pubblico"
        derogaVieEsodoComuni = New ctrDeroga()
        Aggiungi(chkVieEsodoComuni, derogaVieEsodoComuni)
        '
        chkVieEsodoFumo = New CompilaCheckBox(False)
        chkVieEsodoFumo.Testo = "I compartimenti delle attività aperte al pubblico sono a prova di fumo proveniente dall’autorimessa"
        chkVieEsodoFumo.Enabled = False
        ' Added without a deroga; its Enabled state follows chkVieEsodoComuni, so it can only be
        ' ticked while that box is True.
        Aggiungi(chkVieEsodoFumo)

    End Sub

    ''' <summary>
    ''' Must run before ReLoad, because ReLoad dereferences Sezione6_3 unguarded; Find_Codice takes
    ''' section V.6.3 from the same practice archive.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
        '
        Sezione6_3 = clPratica.Archivio.Sezioni.Find_Codice("V.6.3").CompilazioneSezione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        '
        chkCompartimentoAutonomo.Enabled = (Sezione6_3.ClassificazioneServizio.HasValue AndAlso Sezione6_3.ClassificazioneServizio.Value <> TIPO_CLASSE_SERVIZIO.C)
        chkCompartimentoTM1.Enabled = (Sezione6_3.ClassificazionePertinenze.HasValue AndAlso Sezione6_3.ClassificazionePertinenze.Value = TIPO_CLASSE_PERTINENZE.TM1)
        chkCompartimentoTM2TT.Enabled = (Sezione6_3.ClassificazionePertinenze.HasValue AndAlso (Sezione6_3.ClassificazionePertinenze.Value = TIPO_CLASSE_PERTINENZE.TM2 OrElse Sezione6_3.ClassificazionePertinenze.Value = TIPO_CLASSE_PERTINENZE.TT))
        ' Enabled only for the exact combination of service A, surface P and quota F; chkPortaE30
        ' below also requires the pertinences to be TM2 or TT.
        chkRequisitoSa.Enabled = (Sezione6_3.ClassificazioneServizio.HasValue AndAlso Sezione6_3.ClassificazioneServizio.Value = TIPO_CLASSE_SERVIZIO.A _
                                    AndAlso Sezione6_3.ClassificazioneSuperficie.HasValue AndAlso Sezione6_3.ClassificazioneSuperficie.Value = TIPO_CLASSE_SUPERFICIE.P _
                                    AndAlso Sezione6_3.ClassificazioneQuote.HasValue AndAlso Sezione6_3.ClassificazioneQuote.Value = TIPO_CLASSE_QUOTE.F)
        chkPortaE30.Enabled = (Sezione6_3.ClassificazioneServizio.HasValue AndAlso Sezione6_3.ClassificazioneServizio.Value = TIPO_CLASSE_SERVIZIO.A _
                                    AndAlso Sezione6_3.ClassificazioneSuperficie.HasValue AndAlso Sezione6_3.ClassificazioneSuperficie.Value = TIPO_CLASSE_SUPERFICIE.P _
                                    AndAlso Sezione6_3.ClassificazioneQuote.HasValue AndAlso Sezione6_3.ClassificazioneQuote.Value = TIPO_CLASSE_QUOTE.F _
                                    AndAlso Sezione6_3.ClassificazionePertinenze.HasValue AndAlso (Sezione6_3.ClassificazionePertinenze.Value = TIPO_CLASSE_PERTINENZE.TM2 OrElse Sezione6_3.ClassificazionePertinenze.Value = TIPO_CLASSE_PERTINENZE.TT))
        '
        ScriviCampiNelControllo()
        '
        derogaCompartimentoAutonomo.New_Load("V.6.5.3", "1")
        derogaCompartimentoTM1.New_Load("V.6.5.3", "2")
        derogaCompartimentoTM2TT.New_Load("V.6.5.3", "3")
        derogaComuncazioneFiltro.New_Load("V.6.5.3", "4")
        ' Item 5 has two keys, 5.e and 5.f, one for each of the two requirement boxes that share
        ' it.
        derogaRequisitoSa.New_Load("V.6.5.3", "5.e")
        derogaPortaE30.New_Load("V.6.5.3", "5.f")
        derogaVieEsodoComuni.New_Load("V.6.5.3", "6")
        ' Runs after the values are written, so the visibility of derogaCompartimentoAutonomo
        ' reflects the loaded answer rather than the initial state of the box.
        SetDerogaCompartimentoDistinto()
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Pushes the box states into Sezione first, so the base validation sees what the user
        ' ticked.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        ' Adds nothing to the base save; the record fields are written by LeggiCampiDalControllo
        ' inside Controlla, not here.
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Under On Error Resume Next an assignment that throws is skipped, and the remaining boxes
        ' are still filled.
        On Error Resume Next
        With Sezione
            chkCompartimentoAutonomo.Checked = .CompartimentoAutonomo
            chkCompartimentoTM1.Checked = .CompartimentoTM1
            chkCompartimentoTM2TT.Checked = .CompartimentoTM2TT
            chkComuncazioneFiltro.Checked = .ComuncazioneFiltro
            chkRequisitoSa.Checked = .RequisitoSa
            chkPortaE30.Checked = .PortaE30
            chkVieEsodoComuni.Checked = .VieEsodoComuni
            chkVieEsodoFumo.Checked = .VieEsodoFumo
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Mirrors ScriviCampiNelControllo field by field; a new field must be added to both, or
        ' its value is either shown but never stored or stored but never shown.
        On Error Resume Next
        With Sezione
            .CompartimentoAutonomo = chkCompartimentoAutonomo.Checked
            .CompartimentoTM1 = chkCompartimentoTM1.Checked
            .CompartimentoTM2TT = chkCompartimentoTM2TT.Checked
            .ComuncazioneFiltro = chkComuncazioneFiltro.Checked
            .RequisitoSa = chkRequisitoSa.Checked
            .PortaE30 = chkPortaE30.Checked
            .VieEsodoComuni = chkVieEsodoComuni.Checked
            .VieEsodoFumo = chkVieEsodoFumo.Checked
        End With
    End Sub

    Private Sub SetDerogaCompartimentoDistinto()
        ' An undetermined or True answer hides the deroga. A False answer shows it only when all
        ' three classifications are set and the service is not A, the surface is not M and the
        ' quota is not I1; for example, service C, surface P and quota F show it, while service A
        ' hides it.
        If Not chkCompartimentoAutonomo.Checked.HasValue OrElse chkCompartimentoAutonomo.Checked.Value Then
            derogaCompartimentoAutonomo.Visible = False
        Else
            derogaCompartimentoAutonomo.Visible = (Sezione6_3.ClassificazioneServizio.HasValue AndAlso Sezione6_3.ClassificazioneServizio.Value <> TIPO_CLASSE_SERVIZIO.A _
                                        AndAlso Sezione6_3.ClassificazioneSuperficie.HasValue AndAlso Sezione6_3.ClassificazioneSuperficie.Value <> TIPO_CLASSE_SUPERFICIE.M _
                                        AndAlso Sezione6_3.ClassificazioneQuote.HasValue AndAlso Sezione6_3.ClassificazioneQuote.Value <> TIPO_CLASSE_QUOTE.I1)
        End If
    End Sub


    Private Sub SetDerogaCompartimentoTM1()
        ' Hidden by default; the early Return keeps it hidden when the box is not True or when any
        ' of the three classifications is unset.
        derogaCompartimentoTM1.Visible = False
        If Not (chkCompartimentoTM1.Checked.HasValue AndAlso chkCompartimentoTM1.Checked.Value) OrElse _
            Not (Sezione6_3.ClassificazioneServizio.HasValue AndAlso Sezione6_3.ClassificazioneSuperficie.HasValue) OrElse _
            Not Sezione6_3.ClassificazioneQuote.HasValue _
        Then
            Return
        End If
        ' Shown when at least one classification differs from service A, surface P and quota _I;
        ' for example, A, P and _I hide it, while A, P and F show it.
        derogaCompartimentoTM1.Visible = (Sezione6_3.ClassificazioneServizio.Value <> TIPO_CLASSE_SERVIZIO.A OrElse _
                                            Sezione6_3.ClassificazioneSuperficie.Value <> TIPO_CLASSE_SUPERFICIE.P OrElse _
                                        Sezione6_3.ClassificazioneQuote.Value <> TIPO_CLASSE_QUOTE._I)
    End Sub

    ''' <summary>
    ''' Despite its name, this handles chkCompartimentoTM1 only.
    ''' </summary>
    Private Sub chkComunicazionePertinenze_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompartimentoTM1.CheckedChanged
        SetDerogaCompartimentoTM1()
    End Sub

    Private Sub chkCompartimentoAutonomo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompartimentoAutonomo.CheckedChanged
        SetDerogaCompartimentoDistinto()
    End Sub

    Private Sub chkVieEsodoComuni_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVieEsodoComuni.CheckedChanged
        ' chkVieEsodoFumo is enabled only while chkVieEsodoComuni is True, and an undetermined or
        ' False value disables it; its Checked value is left unchanged.
        If Not chkVieEsodoComuni.Checked.HasValue Then chkVieEsodoFumo.Enabled = False Else chkVieEsodoFumo.Enabled = chkVieEsodoComuni.Checked.Value
    End Sub

End Class
