Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.CENED_2_0
Imports TERMOLOG.Archivi.cl_Componente.E_Tipo_Componente
Imports TERMOLOG.Archivi.cl_Componente.E_Tipo_Dispersione_Termica

Namespace CENED20


    ''' <summary>
    ''' Portata di aria meccanica nuova o estratta
    ''' </summary>

    Public Class Portata

    ''' <summary>
    ''' MeccanicaH/C/V are assigned only when the matching service has mechanical ventilation, and
    ''' otherwise stay Nothing. Readers such as qve_supH and MistoAriaAcquaH must only be used
    ''' behind the matching VentilazioneMeccanica check.
    ''' </summary>
    Dim VentilazioneH As clLocale_Ventilazione_Servizio
    Dim VentilazioneC As clLocale_Ventilazione_Servizio
    Dim VentilazioneV As clLocale_Ventilazione_Servizio
    Dim MeccanicaH As clLocale_Ventilazione_PortataMeccanica
    Dim MeccanicaC As clLocale_Ventilazione_PortataMeccanica
    Dim MeccanicaV As clLocale_Ventilazione_PortataMeccanica

    ''' <summary>
    ''' se .t. è un ambiente per cui non ho il progetto
    ''' </summary>  
    Public Property AnaliticoZC As Boolean = ClGlobal.prog.boolAnalitico_ZoneConfinanti

    ''' <summary>
    ''' Se analitico: tipologia di ambiente esterno confinante secondo la normativa UNI TS 11300-1, paragrafo 7.2, tabella 10.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoZC As Integer

    ''' <summary>
    ''' .t. se è un ambiente di prelievo o espulsione
    ''' </summary>
    Public Property Diretta As Boolean

    ''' <summary>
    ''' Se 'Diretta'= .f. è il progressivo della portata indiretta, cioè se 7 agisce sull'ambiente con l'ottavo flusso che lo riguarda
    ''' </summary>
    Public Property NrFlusso As Integer
    ''' <summary>
    ''' Calcola se su uno dei 3 servizi c'è ventilazione meccanica
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property NessunaVentilazioneImpostata() As Boolean
        Get
            ' True only when none of the three services has any ventilation set. It needs
            ' VentilazioneH/C/V, which are loaded by CaricaDatiLocale.
            With Me
                Return .VentilazioneH.NessunaVentilazioneImpostata AndAlso .VentilazioneC.NessunaVentilazioneImpostata AndAlso .VentilazioneV.NessunaVentilazioneImpostata
            End With
        End Get
    End Property
    ''' <summary>
    ''' Ritorna true se il tipo di ventilazione (diretta o indiretta) è lo stesso sui tre servizi
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property VentilazioneCoerenteHCV() As Boolean
        Get
            ' The branches are checked in order, so the first kind shared by all three services
            ' wins. A mix of kinds gives False.
            If VentilazioneH.boolHoPortataDiretta AndAlso VentilazioneC.boolHoPortataDiretta AndAlso VentilazioneV.boolHoPortataDiretta Then
                Return True
            ElseIf VentilazioneH.boolHoPortateIndirette AndAlso VentilazioneC.boolHoPortateIndirette AndAlso VentilazioneV.boolHoPortateIndirette Then
                Return True
            ElseIf VentilazioneH.boolImponiPortateAriaIndici AndAlso VentilazioneC.boolImponiPortateAriaIndici AndAlso VentilazioneV.boolImponiPortateAriaIndici Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property

    ''' <summary>
    ''' .t. se il locale ha scambiatori H
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property VentilazioneMeccanicaH() As Boolean
        Get
            Return VentilazioneH.boolVentilazioneMeccanica
        End Get
    End Property
    ''' <summary>
    ''' .t. se il locale ha scambiatori C
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property VentilazioneMeccanicaC() As Boolean
        Get
            Return VentilazioneC.boolVentilazioneMeccanica
        End Get
    End Property

    ''' <summary>
    ''' .t. se il locale ha scambiatori V
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property VentilazioneMeccanicaV() As Boolean
        Get
            Return VentilazioneV.boolVentilazioneMeccanica
        End Get
    End Property
    ''' <summary>
    ''' .t. se il sistema è misto ad aria –acqua
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MistoAriaAcquaH() As Boolean
        Get
            ' Only meaningful when H has mechanical ventilation, because MeccanicaH is Nothing
            ' otherwise.
            Return MeccanicaH.boolImpiantoMistoAriaAcqua
        End Get
    End Property


    ''' <summary>
    ''' .t. se il sistema è misto ad aria –acqua
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MistoAriaAcquaC() As Boolean
        Get
            Return MeccanicaC.boolImpiantoMistoAriaAcqua
        End Get
    End Property

    ''' <summary>
    ''' <para>Tipologia impianto locale H - vedere datamodel.vb</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoVentH As Integer
    ''' <summary>
    ''' <para>Tipologia impianto locale C - vedere datamodel.vb</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoVentC As Integer
    ''' <summary>
    ''' <para>Tipologia impianto locale V - vedere datamodel.vb</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoVentV As Integer

    ''' <summary>
    ''' Tipologia impianto CENED da CvccToXML Locale H - 1 non presente, 2 solo aspirazione, 3 solo immissione, 4 immissione e aspirazione
    ''' </summary>
    Public Property TipoVentilatoreH As Integer
    ''' <summary>
    ''' Tipologia impianto CENED da CvccToXML Locale C - 1 non presente, 2 solo aspirazione, 3 solo immissione, 4 immissione e aspirazione
    ''' </summary>
    Public Property TipoVentilatoreC As Integer
    ''' <summary>
    ''' Tipologia impianto CENED da CvccToXML Locale V - 1 non presente, 2 solo aspirazione, 3 solo immissione, 4 immissione e aspirazione
    ''' </summary>
    Public Property TipoVentilatoreV As Integer
    ''' <summary>
    ''' Tipologia diffusore CENED 1 -  griglie e bocchette semplici, 2 -  prese e terminali d’aria esterna, 3 -  torrini di ventilazione, 4 -  camini e canne di ventilazione, 5 -  anemostati ad alta induzione, 6 -  diffusori ad effetto Coandà, 7 -  anemostati a soffitto, 8 -  diffusori lineari, 9 -  pannelli a soffitto radianti ad aria, 10 -  controsoffitti forati con immissione ed estrazione, 11 -  pareti ventilanti, 99 -  non presente
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoDiffusoreH As Integer
    Public Property TipoDiffusoreC As Integer
    Public Property TipoDiffusoreV As Integer
    ''' <summary>
    ''' tipo di regolatore CENED 1-sistema ON/OFF senza regolatore ,2- regolatore di portata/controllo su temperatura interna ,3 -regolatore di portata/ controllo su temperatura di mandata ,4- regolatore di portata ,5-inverter /controllo su temperatura interna ,6-inverter / controllo su temperatura di mandata ,7- modulazione portata
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoRegolatoreH As Integer
    Public Property TipoRegolatoreC As Integer
    Public Property TipoRegolatoreV As Integer
    ''' <summary>
    ''' Ritorna la portata d'aria esterna mandata
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property qve_supH() As Double
        Get
            ' Reading this before a mechanical H service is loaded dereferences Nothing.
            Return MeccanicaH.qve_sup
        End Get
    End Property
    ''' <summary>
    ''' Ritorna la portata d'aria esterna mandata
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property qve_supC() As Double
        Get
            Return MeccanicaC.qve_sup
        End Get
    End Property
    ''' <summary>
    ''' Ritorna la portata d'aria esterna mandata
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property qve_supV() As Double
        Get
            Return MeccanicaV.qve_sup
        End Get
    End Property
    ''' <summary>
    ''' Ritorna la portata d'aria estratta
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property qve_extH() As Double
        Get
            Return MeccanicaH.qve_ext
        End Get
    End Property
    ''' <summary>
    ''' Ritorna la portata d'aria estratta
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property qve_extC() As Double
        Get
            Return MeccanicaC.qve_ext
        End Get
    End Property
    ''' <summary>
    ''' Ritorna la portata d'aria estratta
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property qve_extV() As Double
        Get
            Return MeccanicaV.qve_ext
        End Get
    End Property

    ''' <summary>
    ''' Fattore di corezione della regolazione su H
    ''' </summary>
    ''' <remarks></remarks>
    Public Property f_c_v_H As Double
    ''' <summary>
    ''' Fattore di corezione della regolazione su C
    ''' </summary>
    ''' <remarks></remarks>
    Public Property f_c_v_C As Double
    ''' <summary>
    ''' Fattore di corezione della regolazione su V
    ''' </summary>
    ''' <remarks></remarks>
    Public Property f_c_v_V As Double
    ''' <summary>
    ''' <para> true se  u.m. '1b' impianto a tutta aria con solo ventilazione con solo UTA su H e C Solo per impianti che non prelevano aria da fancoil</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TuttaAriaH As Boolean
    Public Property TuttaAriaC As Boolean
    ''' <summary>
    ''' <para>1- 1a: impianto a tutta aria con solo ventilazione con solo UTA
    ''' 2- 1b: impianto a tutta aria con solo ventilazione con impianto misto fancoil + UTA </para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoPosizioneH As Integer
    Public Property TipoPosizioneC As Integer

    ''' <summary>
    ''' Rendimento della ventilazione meccanica nel caso in cui la tipologia ha recupero
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EtaRecuperatore As Double
    ''' <summary>
    ''' -1 se nonc'è ventilazione, 
    ''' (1 solo immissione/estrazione mecacnica)
    ''' 2- entrante per infiltrazione, 
    ''' 3- entrante da scale/sottotetto/cantina/serra, 
    ''' 4- entrante da ambiente vicino (cedente), 
    ''' (5 ambiente ricevente) cioè portata indiretta e non ho tipologia ZC, 
    ''' 6- uscente per infiltrazione, 
    ''' 7- libera uscita, 
    ''' (8 ambiente cedente) cioè portata diretta e freccia dell'edificio in uscita, 
    ''' 9- ambiente ricevente, 
    ''' 10- solo ventilazione, 
    ''' 11- solo infiltrazione
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoFlusso As Integer

    ''' <summary>
     ''' <para> se portata indiretta rapporto fra l'apertura Aw (a ), della finestra che agisce sul flusso i-simo e l'area dell'apertura totale Afin (b) 
     ''' se portata diretta vale sempre 1</para>
     ''' </summary>
     ''' <remarks></remarks>
     Public Property CoeffAperture As Double

    ''' <summary>
    ''' Identificativo locale
    ''' </summary>
    ''' <remarks></remarks>
    Public Property IDLocale As Integer
    ''' <summary>
    ''' Identificativo portata e' nulla se Diretta
    ''' </summary>
    ''' <remarks></remarks>
    Public Property IDPortata As Integer

    ''' <summary>
    ''' Copies the climatic zone and the twelve monthly outdoor temperatures. Indexes 0 to 11 match
    ''' the 12 elements of theta_e. Because of On Error Resume Next, a month that cannot be read
    ''' keeps its previous value.
    ''' </summary>
    Public Sub CaricaDatiLocalità(DatiLocalita As datiClimaticiOutputType)
        On Error Resume Next

        With DatiLocalita
            Z = .z
        End With

        For i As Int16 = 0 To 11
            With DatiLocalita.datiMensili(i)
                theta_e(i) = .theta_e
            End With
        Next

    End Sub

    ''' <summary>
    ''' Locale propietario della portata
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CaricaDatiLocale(locale As Archivi.Edificio.clLocale_11300, zona As Archivi.Edificio.clZonaRiscaldata_11300, diretta As Boolean, Optional nrFlussoIndiretto As Integer = 0)
        ' Because of On Error Resume Next a failing step is skipped and the next one still runs. A
        ' service that FindBy_Servizio cannot resolve therefore leaves its fields at their
        ' defaults (0, False, Nothing) instead of stopping the load.
        On Error Resume Next

        Me.Diretta = diretta
        Me.NrFlusso = nrFlussoIndiretto

        NomeZona = zona.Descrizione
        NomeLocale = locale.Descrizione

        IDLocale = locale.Id

        DestinazioneUso = ClCENED_Plus_2_0.Zona_Classificazione(zona.Classificazione, zona.SubClassificazione)
        TipoAmbiente = ClCENED_Plus_2_0.Zona_ClassificazioneLocale(zona.Classificazione, zona.SubClassificazione, locale.cmbTipologiaAmbiente)

        SUtile = locale.SUtile
        VNetto = locale.VolumeNetto

        TipoEdificio = Me.TipoFacciataEdificio(zona)
        ' The combo indexes are 0-based and the written codes 1-based, so index 0 becomes 1.
        TipoPermeabilita = zona.cmbPermeabilitaInvolucro_2013 + 1
        TipoSchermatura = zona.cmbClasseSchermatura + 1
        ImponiPortateAriaIndici = locale.boolImponiPortateAriaIndici
        ' Imposed indices come directly from the room's user inputs. Otherwise N stays 0, so
        ' ToXML_Cened20 can apply its default for room types 20, 26 and 45.
        If ImponiPortateAriaIndici Then
            NrPersoneMq = locale.ns_UserInput
            N = locale.nBase_UserInput
            fve = locale.fve_t_k_UserInput
        Else
            NrPersoneMq = zona.Ventilazione_2013_IndiceAffollamento(locale, True)
            N = 0
            fve = zona.Ventilazione_2013_fve(locale)
        End If


        VentilazioneH = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
        VentilazioneC = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
        VentilazioneV = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione)

        ' This must run before the mechanical checks below, because VentilazioneMeccanicaH/C/V
        ' read the same flag. Once it is cleared, MeccanicaH/C/V stay Nothing, the fan, diffuser
        ' and regulator codes stay 0, and TipoVentilazione returns 1 for all three services.
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = True Then
            'NOTA: #2328: SE EDIFICIO NON DOTATO DI IMPIANTI DEVI UTILIZZARE SOLO INFILTRAZIONI E AREAZIONI
            ' E DEVE CONSIDERARLO A MECCANICA spenta E impianto non meccanizzato
            VentilazioneH.boolVentilazioneMeccanica = False
            VentilazioneC.boolVentilazioneMeccanica = False
            VentilazioneV.boolVentilazioneMeccanica = False
        End If

        If diretta Then
            ' A direct flow leaves IDPortata at 0, and Chiave then does not use it.
            NomePortataH = CType(VentilazioneH.PortataDiretta, Archivi.Edificio.clLocale_Ventilazione_Portata).Nome
            NomePortataC = CType(VentilazioneC.PortataDiretta, Archivi.Edificio.clLocale_Ventilazione_Portata).Nome
            NomePortataV = CType(VentilazioneV.PortataDiretta, Archivi.Edificio.clLocale_Ventilazione_Portata).Nome
        Else
            ' Only the H service supplies IDPortata, and the same nrFlussoIndiretto is used to
            ' index the indirect flows of H, C and V. All three collections must hold the same
            ' flow at the same position.
            IDPortata = VentilazioneH.collPortateIndirette(nrFlussoIndiretto).ID
            NomePortataH = CType(VentilazioneH.collPortateIndirette(nrFlussoIndiretto), Archivi.Edificio.clLocale_Ventilazione_Portata).Nome
            NomePortataC = CType(VentilazioneC.collPortateIndirette(nrFlussoIndiretto), Archivi.Edificio.clLocale_Ventilazione_Portata).Nome
            NomePortataV = CType(VentilazioneV.collPortateIndirette(nrFlussoIndiretto), Archivi.Edificio.clLocale_Ventilazione_Portata).Nome
        End If

        If VentilazioneMeccanicaH Then

            If diretta Then
                MeccanicaH = VentilazioneH.PortataDiretta.PortataMeccanica
            Else
                MeccanicaH = VentilazioneH.collPortateIndirette(nrFlussoIndiretto).PortataMeccanica
            End If

            ' These helpers have no error handler of their own. Under this method's Resume Next, a
            ' failing call leaves the code at its previous value.
            TipoVentilatoreH = TipoVentilatore(MeccanicaH)
            TipoDiffusoreH = TipoDiffusore(MeccanicaH)
            TipoRegolatoreH = TipoRegolazione(MeccanicaH)
        End If

        If VentilazioneMeccanicaC Then

            If diretta Then
                MeccanicaC = VentilazioneC.PortataDiretta.PortataMeccanica
            Else
                MeccanicaC = VentilazioneC.collPortateIndirette(nrFlussoIndiretto).PortataMeccanica
            End If

            TipoVentilatoreC = TipoVentilatore(MeccanicaC)
            TipoDiffusoreC = TipoDiffusore(MeccanicaC)
            TipoRegolatoreC = TipoRegolazione(MeccanicaC)
        End If

        If VentilazioneMeccanicaV Then

            If diretta Then
                MeccanicaV = VentilazioneV.PortataDiretta.PortataMeccanica
            Else
                MeccanicaV = VentilazioneV.collPortateIndirette(nrFlussoIndiretto).PortataMeccanica
            End If

            TipoVentilatoreV = TipoVentilatore(MeccanicaV)
            TipoDiffusoreV = TipoDiffusore(MeccanicaV)

            TipoRegolatoreV = TipoRegolazione(MeccanicaV)
        End If

        ' TipoVentilazione returns 1 early when the service is not mechanical, so a Nothing
        ' Meccanica is never dereferenced there.
        TipoVentH = TipoVentilazione(VentilazioneH, MeccanicaH)
        TipoVentC = TipoVentilazione(VentilazioneC, MeccanicaC)
        ' Without cooling in the zone, a mechanical C service is always written as code 2,
        ' whatever its ventilation type or free-cooling setting.
        If zona.boolRaffrescamentoPresente = False Then
            If VentilazioneC.boolVentilazioneMeccanica = True Then
                TipoVentC = 2
            End If
        End If
        TipoVentV = TipoVentilazione(VentilazioneV, MeccanicaV)

        ' An unset regulator (0, the default when the service has no mechanical ventilation) gives
        ' fcv = 1. The order matters: the regulator codes must already be filled in above.
        f_c_v_H = fcv(TipoRegolatoreH)
        f_c_v_C = fcv(TipoRegolatoreC)
        f_c_v_V = fcv(TipoRegolatoreV)

        'RICORDA - se non metto il recuperatore puoi farlo in if ma se non è presente non lo metto nel file o metto zero
        If TipoVentilatoreH = 4 Or TipoVentilatoreC = 4 Or TipoVentilatoreV = 4 Then
            EtaRecuperatore = Me.GetEtaRecuperatore(locale)
        End If


        TuttaAriaH = TuttaAria(zona, VentilazioneH)
        TuttaAriaC = TuttaAria(zona, VentilazioneC)

        ' Position code 1 is used for all-air services or when the ventilation code is not 4.
        ' Otherwise TipoPosImpianto (1 to 8, or 2 for an unknown index) is shifted by the IIf
        ' term. For example, combo index 0 gives 1 + 1 = 2.
        If TuttaAriaH OrElse TipoVentH <> 4 Then
            TipoPosizioneH = 1
        Else
            TipoPosizioneH = TipoPosImpianto(MeccanicaH) + IIf(TuttaAriaH AndAlso TuttaAriaC, 0, 1)
        End If

        If TuttaAriaC OrElse TipoVentC <> 4 Then
            TipoPosizioneC = 1
        Else
            TipoPosizioneC = TipoPosImpianto(MeccanicaC) + IIf(TuttaAriaH AndAlso TuttaAriaC, 0, 1)
        End If


        TipoFlusso = TipoFlussoAria()

        ' The unheated-zone type is only needed for indirect flows of type 2 when the adjoining
        ' zones are not analytic. ToXML_Cened20 writes tipoZnc under the same three conditions, so
        ' the two tests must change together. The +1 turns the 0-based combo index into the
        ' 1-based code.
        If Not diretta AndAlso AnaliticoZC = False AndAlso TipoFlusso = 2 Then
            TipoZC = ClGlobal.prog.IstanzaProprieta.ZoneNon(VentilazioneH.collPortateIndirette(nrFlussoIndiretto).ID).cmbAmbienteEsternoZNR + 1
        End If

        ' Example: Aw = 1.2 and A_Finestre = 4.8 give 0.25. Direct flows and other flow types
        ' always use 1.
        If Not diretta AndAlso (TipoFlusso = 2 OrElse TipoFlusso = 3) Then
            CoeffAperture = VentilazioneH.collPortateIndirette(nrFlussoIndiretto).Aw / locale.A_Finestre
        Else
            CoeffAperture = 1
        End If

    End Sub

    ''' <summary>
    ''' Only direct flows can be all-air. The result is True when the direct flow's GUID appears in
    ''' an active "STATODIFATTO" branch of the zone whose plant system is not mixed air-water. The
    ''' first matching branch decides. No match, or an indirect flow, gives False. An error here has
    ''' no local handler and goes to the caller, whose Resume Next leaves the flag False.
    ''' </summary>
    Private Function TuttaAria(Zona As clZonaRiscaldata_11300, kk As clLocale_Ventilazione_Servizio) As Boolean
        'Solo per impianti che non prelevano aria da fancoil
        If Diretta Then
            Select Case kk.QualeServizio
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    For Each ramificazioneH In Zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                        For Each guidPortata In ramificazioneH.listaGUID_PortateAriaMeccaniche
                            If guidPortata = VentilazioneH.PortataDiretta.GUID Then
                                Return Not ClGlobal.edificio.SistemiImpiantistici_H.Find(ramificazioneH.GUID_SI).Aeraulico_bool_ImpiantoMistoAriaAcqua
                            End If
                        Next
                    Next
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    For Each ramificazioneC In Zona.Get_Ramificazioni_C_Attive("STATODIFATTO")
                        For Each guidPortata In ramificazioneC.listaGUID_PortateAriaMeccaniche
                            If guidPortata = kk.PortataDiretta.GUID Then
                                Return Not ClGlobal.edificio.SistemiImpiantistici_C.Find(ramificazioneC.GUID_SI).Aeraulico_bool_ImpiantoMistoAriaAcqua
                            End If
                        Next
                    Next
            End Select
        End If

        Return False
    End Function

    ''' <summary>
    ''' For cooling, free cooling on any type other than balanced with recovery gives 5 before the
    ''' ordinary mapping. Unknown ventilation types give 1, the same as no mechanical ventilation.
    ''' </summary>
    Private Function TipoVentilazione(kk As clLocale_Ventilazione_Servizio, meccanica As clLocale_Ventilazione_PortataMeccanica) As Integer
        On Error Resume Next
        If Not kk.boolVentilazioneMeccanica Then
            Return 1
        End If

        If kk.QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Then
            If (meccanica.boolFreeCooling AndAlso meccanica.cmbTipologiaVentilazione <> clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata) Then
                Return 5
            End If
        End If


        Select Case meccanica.cmbTipologiaVentilazione
            Case clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.AspirazioneMeccanica_ARIAComburente_Locale
                Return 2
            Case clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_ibrida_meccanica_naturale
                Return 3
            Case clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
                Return 4
            Case Else
                Return 1
        End Select

    End Function

    ''' <summary>
    ''' Returns 1 for a direct flow and -1 when the room has no flow of the requested kind. An
    ''' indirect flow gives 3 when the linked unheated zone has TipoZNR = 1, and 2 otherwise. It
    ''' reads Diretta and NrFlusso, so those must be set first.
    ''' </summary>
    Private Function TipoFlussoAria() As Integer
        ' 1 ambiente cedente - 2 ambiente ricevente - 3 solo ventilazione meccanica - 4 solo infiltraizoni/aerazioni

        On Error Resume Next
        If Diretta Then
            TipoFlussoAria = IIf(VentilazioneH.boolHoPortataDiretta, 1, -1)
        Else
            If VentilazioneH.boolHoPortateIndirette Then
                TipoFlussoAria = IIf(ClGlobal.prog.IstanzaProprieta.ZoneNon(VentilazioneH.collPortateIndirette(NrFlusso).ID).TipoZNR = 1, 3, 2)
            Else
                TipoFlussoAria = -1
            End If
        End If

    End Function

    ''' <summary>
    ''' 1- facciata ONO / 2- facciata ESE / 3- facciata NNO / 4- facciata NNE
    ''' </summary>
    ''' <remarks></remarks>
    Private Function TipoFacciataEdificio(Zona As clZonaRiscaldata_11300) As Integer
        ' The construction-type combo picks the first or second pair of codes, and exposure index
        ' 0 picks the first code of the pair. Any other index picks the second.
        On Error Resume Next
        If Zona.cmbTipoCostruzione = 0 Then
            If Zona.cmbEsposizione_2013 = 0 Then
                Return 1
            Else
                Return 2
            End If
        Else
            If Zona.cmbEsposizione_2013 = 0 Then
                Return 3
            Else
                Return 4
            End If
        End If

    End Function

    ''' <summary>
    ''' Fan operation modes map to codes 1 to 4. An unknown mode gives 0.
    ''' </summary>
    Private Function TipoVentilatore(meccanica As clLocale_Ventilazione_PortataMeccanica) As Integer

        With meccanica

            Select Case .enumFunzionamentoVentilatori
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                    Return 4
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                    Return 3
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                    Return 2
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.NON_FUNZIONANTE
                    Return 1
                Case Else
                    Return 0
            End Select

        End With
    End Function
    ''' <summary>
    ''' Combo indexes 0 to 10 become codes 1 to 11, so index 3 gives 4. Any other index falls back
    ''' to 1.
    ''' </summary>
    Private Function TipoDiffusore(meccanica As clLocale_Ventilazione_PortataMeccanica) As Integer
        With meccanica
            Select Case .cmbTipologiaDiffusore
                Case 0
                    Return 1
                Case 1
                    Return 2
                Case 2
                    Return 3
                Case 3
                    Return 4
                Case 4
                    Return 5
                Case 5
                    Return 6
                Case 6
                    Return 7
                Case 7
                    Return 8
                Case 8
                    Return 9
                Case 9
                    Return 10
                Case 10
                    Return 11
                Case Else
                    Return 1
            End Select


        End With
    End Function

    ''' <summary>
    ''' Maps the pair of sensor combo indexes to regulator codes 2 to 8, and to 1 when
    ''' cmbTipoSensore is outside 0 to 2. A pair with no inner match falls through and returns the
    ''' Integer default 0. For example (1, 2) gives 0, which fcv then turns into 1.
    ''' </summary>
    Public Shared Function TipoRegolazione(meccanica As clLocale_Ventilazione_PortataMeccanica) As Integer

        With meccanica

            Select Case .cmbTipoSensore
                Case 0
                    Select Case .cmbTipoSensore2
                        Case 0
                            Return 2
                        Case 1
                            Return 3
                        Case 2
                            Return 4
                    End Select
                Case 1
                    Select Case .cmbTipoSensore2
                        Case 0
                            Return 5
                        Case 1
                            Return 6
                    End Select
                Case 2
                    Select Case .cmbTipoSensore2
                        Case 0
                            Return 7
                        Case 1
                            Return 8
                    End Select
                Case Else
                    Return 1
            End Select
        End With

    End Function
    ''' <summary>
    ''' Combo indexes 0 to 7 become codes 1 to 8. An unknown index gives 2, not 1.
    ''' </summary>
    Private Function TipoPosImpianto(meccanica As clLocale_Ventilazione_PortataMeccanica) As Integer

        Select Case meccanica.cmbDescrizioneImpiantoMisto
            Case 0
                Return 1
            Case 1
                Return 2
            Case 2
                Return 3
            Case 3
                Return 4
            Case 4
                Return 5
            Case 5
                Return 6
            Case 6
                Return 7
            Case 7
                Return 8
            Case Else
                Return 2
        End Select
    End Function

    ''' <summary>
    ''' Takes the largest heat-recovery efficiency among the direct flows of H, C and V, starting
    ''' from 0, so negative values are ignored. On Error Resume Next skips any service whose direct
    ''' flow or mechanical data cannot be read. For example 0.6, an unreadable value and 0.75 give
    ''' 0.75.
    ''' </summary>
    Private Function GetEtaRecuperatore(l As clLocale_11300) As Double
        On Error Resume Next

        GetEtaRecuperatore = 0
        GetEtaRecuperatore = Math.Max(GetEtaRecuperatore, VentilazioneH.PortataDiretta.PortataMeccanica.Eta_hru_eff)

        GetEtaRecuperatore = Math.Max(GetEtaRecuperatore, VentilazioneC.PortataDiretta.PortataMeccanica.Eta_hru_eff)

        GetEtaRecuperatore = Math.Max(GetEtaRecuperatore, VentilazioneV.PortataDiretta.PortataMeccanica.Eta_hru_eff)

    End Function

    ''' <summary>
    ''' Gives the correction factor from the use category, the room type and the regulator code.
    ''' Every path that matches no table, including regulator 0, unknown categories and unlisted
    ''' room types, ends at 1. All values lie between 0 and 1.
    ''' </summary>
    Private Function fcv(regolazione As Integer) As Double
        '(regolazione di portata (OFF (fcv = 1)ON MIN (fcv = 0,8) MEDIO (fcv = 0,7) MAX (fcv = 0,6), (UNI/TS 11300-1_ Tab. A.16)
        'Vedi excel ventilazione 2.2
        If regolazione = 0 Then
            Return 1
        End If


        ' Categories 1 and 4 apply the reduced factors only to room type 99, and category 6 only
        ' to room type 4. Every other room in those categories gets 1.
        Select Case DestinazioneUso

            Case 1
                If TipoAmbiente <> 99 Then Return 1 'ogni altro ambiente
                Select Case regolazione
                    Case 1 'AD ON/OFF senza regolazione' 
                        Return 1
                    Case 2, 3, 4 ' Sensore CO2, anche su aria di ripresa REGOLAZIONE di portata ,  Sensore VOC,   Sensore RH%
                        Return 0.8
                    Case 5, 6, 7, 8 ' Inverter con sensore CO2, anche su aria di ripresa   Inverter con sensore VOC,   Inverter + sensore di RH%,   Inverter + sensore di RH% + sensore di CO2
                        Return 0.7
                    Case 9 'msxlocaleMenuPortateDIRETTACmbTipoRegolazione9
                        Return 0.6
                    Case Else
                        Exit Select
                End Select
            Case 4
                If TipoAmbiente <> 99 Then Return 1 'ogni altro ambiente
                Select Case regolazione
                    Case 1
                        Return 1
                    Case 2, 3, 4
                        Return 0.8
                    Case 5, 6, 7, 8
                        Return 0.7
                    Case 9
                        Return 0.6
                    Case Else
                        Exit Select
                End Select
            Case 6
                If TipoAmbiente <> 4 Then Return 1
                Select Case regolazione
                    Case 1
                        Return 1
                    Case 2, 3, 4
                        Return 0.8
                    Case 5, 6, 7, 8
                        Return 0.7
                    Case 9
                        Return 0.6
                    Case Else
                        Exit Select
                End Select
            Case 7
                Select Case TipoAmbiente
                    Case 7 '1.5 Spogliatoio (con o senza docce)
                        Select Case regolazione
                            Case 1
                                Return 1
                            Case 2
                                Return 0.66
                            Case 3
                                Return 0.64
                            Case 4
                                Return 0.68
                            Case 5
                                Return 0.67
                            Case 6
                                Return 0.71
                            Case 7
                                Return 0.57
                            Case 8
                                Return 0.61
                            Case Else
                                Return 1
                        End Select

                    Case 8 '1.6 servizi igienici
                        Select Case regolazione
                            Case 1
                                Return 1
                            Case 2, 3, 4
                                Return 0.8
                            Case 5
                                Return 0.53
                            Case 6
                                Return 0.59
                            Case 7
                                Return 0.45
                            Case 8
                                Return 0.5
                            Case Else
                                Return 1
                        End Select

                    Case 10 '1.8 Corridoi / disimpegni non di sicurezza
                        Select Case regolazione
                            Case 1
                                Return 1
                            Case 2
                                Return 0.58
                            Case 3
                                Return 0.55
                            Case 4
                                Return 0.6
                            Case 5
                                Return 0.34
                            Case 6
                                Return 0.42
                            Case 7
                                Return 0.29
                            Case 8
                                Return 0.37
                            Case Else
                                Return 1
                        End Select
                    Case Else
                        Return 1
                End Select

            ' In this category only regulator codes 7 and 8 reduce the factor. Every other code
            ' gives 1.
            Case 9 ' Ospedaliero
                Select Case TipoAmbiente
                    Case 21, 22, 23, 57, 58 '2.1 / 2.2  / 2.3 / 7.1 degenza(singola, doppia o multipla)/ 7.2 degenza per terapie intensive o subintensive 
                        Select Case regolazione
                            Case 7
                                Return 0.33
                            Case 8
                                Return 0.4
                            Case Else
                                Return 1
                        End Select
                    Case Else
                        Return 1
                End Select

            Case 14

                Select Case TipoAmbiente
                    'EX 28 Edifici per la vendita: negozi, supermercati 
                    '30 Sala per mostre, a scopo espositivo, supermercati sovradimensionati, sale da concerto. 
                    Case 28, 30, 31 'sale per mostre, a scopo espositivo, supermercati sovradimensionati, sale da concerto. 
                        Select Case regolazione
                            Case 1
                                Return 1
                            Case 2, 3, 4
                                Return 0.8
                            Case 5
                                Return 0.58
                            Case 6
                                Return 0.63
                            Case 7
                                Return 0.49
                            Case 8
                                Return 0.53
                            Case Else
                                Return 1
                        End Select
                    Case Else
                        Return 1
                End Select

            ' A room type not listed here leaves the Select and reaches the final Return 1.
            Case 18
                Select Case TipoAmbiente
                    Case 33, 34, 35, 36, 37, 38, 39, 57, 58 ' piscine, palestre e degenza
                        Select Case regolazione
                            Case 7
                                Return 0.33
                            Case 8
                                Return 0.4
                            Case Else
                                Return 1
                        End Select

                End Select
            Case 22
                Select Case TipoAmbiente
                    Case 48, 49 '6.5 Locali aperti al pubblico - bar  6.6 Locali aperti al pubblico - sale da ballo, da gioco, mense
                        Select Case regolazione
                            Case 1
                                Return 1
                            Case 2
                                Return 0.66
                            Case 3
                                Return 0.64
                            Case 4
                                Return 0.68
                            Case 5
                                Return 0.67
                            Case 6
                                Return 0.71
                            Case 7
                                Return 0.57
                            Case 8
                                Return 0.61
                            Case Else
                                Return 1
                        End Select

                    Case 50 '6.8 Parrucchieri, barbieri, estetisti
                        Select Case regolazione
                            Case 1
                                Return 1
                            Case 2, 3, 4
                                Return 0.8
                            Case 5
                                Return 0.48
                            Case 6
                                Return 0.54
                            Case 7
                                Return 0.41
                            Case 8
                                Return 0.47
                            Case Else
                                Return 1
                        End Select
                    Case Else
                        Return 1
                End Select
            Case Else
                Return 1
        End Select

        Return 1
    End Function


    ''' <summary>
    ''' Nome zona
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NomeZona As String

    ''' <summary>
    ''' Nome del locale 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NomeLocale As String

    Public ReadOnly Property Nome As String
        Get
            ' Example: "Zona A - Bagno".
            Return NomeZona & " - " & NomeLocale
        End Get
    End Property


    ''' <summary>
    ''' chiave della portata
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Chiave As String
        Get
            ' Example: room 12 gives "D12" for a direct flow, and "I_5_12" for indirect flow ID 5.
            If Diretta Then
                Return String.Format("D{0}", IDLocale)
            Else
                Return String.Format("I_{0}_{1}", IDPortata, IDLocale)
            End If
        End Get
    End Property

    Public Property NomePortataH As String
    ''' <summary>
    ''' Nome della portata del locale
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NomePortataC As String
    ''' <summary>
    ''' Nome della portata del locale
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NomePortataV As String

    Public Property DestinazioneUso As Integer
    ''' <summary>
    '''-1 non definita - 1 categoria E.I1 - 2 categoria E.I2 - 3 categoria E.I3 - 4 categoria E.I4 - 5 categoria E.I5 - 6 categoria E.I6- 7 categoria E.I7 - 8 categoria E.I8 - 99 qualsiasi
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoAmbiente As Integer

    ''' <summary>
    ''' Superfice utile calpestabile del locale
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SUtile As Double
    ''' <summary>
    ''' Volume netto
    ''' </summary>
    ''' <remarks></remarks>
    Public Property VNetto As Double

    ''' <summary>
    ''' 1- facciata ONO / 2- facciata ESE / 3- facciata NNO / 4- facciata NNE
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoEdificio As Integer
    ''' <summary>
    ''' 1- bassa , 2- media, 3 - alta, 4 -trascurabile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoPermeabilita As Integer
    ''' <summary>
    ''' 1- no schermi, 2- con serrande in PVC, 3-bleco, 4- tapparella avvolgibile in metallo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TipoSchermatura As Integer
    ''' <summary>
    ''' Impone la portata d'aria del locale (si/no)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ImponiPortateAriaIndici As Boolean
    ''' <summary>
    ''' Indice di affollamento del locale (persona/m²)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NrPersoneMq As Double
    ''' <summary>
    ''' Numero di ricambi d'aria richiesto dalla norma 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property N As Double
    ''' <summary>
    ''' Frazione di ventilazione naturale riscaldante su cui è possibile contare nel calcolo del fabbisogno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property fve As Double

    ''' <summary>
    ''' Zona climatica
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Z As Integer
    ''' <summary>
    ''' Vettore contenente i valori della temperatura media mensile dell’aria all’esterno per i 12 mesi dell’anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property theta_e As Double() = New Double(11) {}

    ''' <summary>
    ''' Every value is written with Str, which uses a period as the decimal separator whatever the
    ''' culture and puts a leading space before non-negative numbers, so 3 is written as " 3" and
    ''' 0.75 as " 0.75". With On Error Resume Next a failing argument is skipped and the file is
    ''' still written with the others.
    ''' </summary>
    Public Sub ToXML_Cened20(ByVal nomefilexmlIN As String)
        On Error Resume Next

        Dim builer As New System.Text.StringBuilder()

        ClCENED_Plus_2_0.ToXML_Apri(builer, "Portate")

        ClCENED_Plus_2_0.ToXML_Argomento(builer, "flagZncAnalitico", IIf(AnaliticoZC, "true", "false"))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoVentRisc", Str(TipoVentH))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoVentRaf", Str(TipoVentC))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoVentSoloV", Str(TipoVentV))

        ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoFlussoAriaEntrante", Str(TipoFlusso))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "z", Str(Z))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "destinazioneUso", Str(DestinazioneUso))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoAmbiente", Str(TipoAmbiente))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "a", Str(SUtile))

        ClCENED_Plus_2_0.ToXML_Argomento(builer, "v", Str(VNetto))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoEdificio", Str(TipoEdificio))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoPermeabilitaEdificio", Str(TipoPermeabilita))
        ' The shielding class is only written when at least one service has a ventilation code
        ' other than 1.
        If TipoVentH <> 1 OrElse TipoVentC <> 1 OrElse TipoVentV <> 1 Then
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoSchermaturaEdificio", Str(TipoSchermatura))
        End If
        If Not Diretta AndAlso AnaliticoZC = False AndAlso TipoFlusso = 2 Then
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoZnc", Str(TipoZC))
        End If
        ' eta_r_eff needs a service with both supply and extract fans and a flow type other than
        ' 4.
        If TipoVentilatoreH = 4 OrElse TipoVentilatoreC = 4 OrElse TipoVentilatoreV = 4 Then
            If TipoFlusso <> 4 Then
                ClCENED_Plus_2_0.ToXML_Argomento(builer, "eta_r_eff", Str(EtaRecuperatore))
            End If
        End If
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "coeff_ap", Str(CoeffAperture))

        ' With imposed values, n_per is left out for the listed room types, and n is written only
        ' when it is positive and the room type is 20, 26 or 45.
        If ImponiPortateAriaIndici Then

            Select Case TipoAmbiente
                Case 5, 6, 11, 14, 15, 20, 21, 26, 45, 54, 57, 58, 99
                    'niente
                Case Else
                    ClCENED_Plus_2_0.ToXML_Argomento(builer, "n_per", Str(NrPersoneMq))
            End Select

            If N > 0 Then 'ok
                Select Case TipoAmbiente
                    Case 20, 26, 45
                        ClCENED_Plus_2_0.ToXML_Argomento(builer, "n", Str(N))
                    Case Else
                        'niente
                End Select
            End If
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "f_v_t", Str(fve))
        Else

            ' When nothing is imposed, CaricaDatiLocale sets N to 0. Room types 20, 26 and 45 then
            ' get the fixed value 0.5, and other types write no n.
            If N > 0 Then ' ok
                ClCENED_Plus_2_0.ToXML_Argomento(builer, "n", Str(N))
            Else
                Select Case TipoAmbiente
                    Case 20, 26, 45 'ok 5. 20 - 6. 26 - 15. 45
                        ClCENED_Plus_2_0.ToXML_Argomento(builer, "n", Str(0.5))
                End Select
            End If

            ' Select case coerente con  fVentilazione_TermolUtilizzazioneFabbisogno


            Select Case DestinazioneUso
                Case 1, 4, 6, 7, 8, 9, 10, 14, 18, 19, 20, 21, 22, 23
                    Select Case TipoAmbiente
                        Case 5, 6, 20, 26, 31, 45
                            ClCENED_Plus_2_0.ToXML_Argomento(builer, "f_v_t", Str(fve))
                        Case Else
                            'selezione='NO' varName='f_v_t'
                    End Select
                Case Else
                    ClCENED_Plus_2_0.ToXML_Argomento(builer, "f_v_t", Str(fve))
            End Select


        End If


        If VentilazioneMeccanicaH Then
            '         sistemaImpiantiVentilazione ='SI'    
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoVentilatoreH", Str(TipoVentilatoreH))
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoDiffusoreH", Str(TipoDiffusoreH))
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoPosImpiantoH", Str(TipoPosizioneH))
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoRegolazioneH", Str(TipoRegolatoreH))
            ' Fan codes 1 and 2 write only the extract rate, code 3 only the supply rate, and
            ' code 4 writes both.
            If TipoVentilatoreH >= 3 Then
                ClCENED_Plus_2_0.ToXML_Argomento(builer, "v_a_sup_h", Str(qve_supH))
            End If

            If TipoVentilatoreH <> 3 Then
                ClCENED_Plus_2_0.ToXML_Argomento(builer, "v_a_ext_h", Str(qve_extH))
            End If

            ' Balanced ventilation (code 4) writes the all-air flag from TuttaAriaH. Other
            ' indirect flows write the opposite of the mixed air-water flag. Other direct flows
            ' write nothing.
            If TipoVentH = 4 Then
                'flagImpiantoTuttaAriaH
                ClCENED_Plus_2_0.ToXML_Argomento(builer, "flagImpiantoTuttaAriaH", IIf(TuttaAriaH, "true", "false"))

            ElseIf Not Diretta Then
                ClCENED_Plus_2_0.ToXML_Argomento(builer, "flagImpiantoTuttaAriaH", IIf(MistoAriaAcquaH, "false", "true"))
            End If

        End If

        If VentilazioneMeccanicaC Then
            '        sistemaImpiantiVentilazione ='SI'   
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoVentilatoreC", Str(TipoVentilatoreC))
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoDiffusoreC", Str(TipoDiffusoreC))
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoPosImpiantoC", Str(TipoPosizioneC))

            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoRegolazioneC", Str(TipoRegolatoreC))
            If TipoVentilatoreC >= 3 Then ClCENED_Plus_2_0.ToXML_Argomento(builer, "v_a_sup_c", Str(qve_supC))

            If TipoVentilatoreC <> 3 Then ClCENED_Plus_2_0.ToXML_Argomento(builer, "v_a_ext_c", Str(qve_extC))

            If TipoVentC = 4 Then
                'flagImpiantoTuttaAriaC
                ClCENED_Plus_2_0.ToXML_Argomento(builer, "flagImpiantoTuttaAriaC", IIf(TuttaAriaC, "true", "false"))

            ElseIf Not Diretta Then
                ClCENED_Plus_2_0.ToXML_Argomento(builer, "flagImpiantoTuttaAriaC", IIf(MistoAriaAcquaC, "false", "true"))
            End If


        End If

        If VentilazioneMeccanicaV Then
            '        sistemaImpiantiVentilazione ='SI'   
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoVentilatoreSoloV", Str(TipoVentilatoreV))
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "tipoRegolazioneSoloV", Str(TipoRegolatoreV))
            If TipoVentilatoreV >= 3 Then ClCENED_Plus_2_0.ToXML_Argomento(builer, "v_a_sup_soloV", Str(qve_supV))

            If TipoVentilatoreV <> 3 Then ClCENED_Plus_2_0.ToXML_Argomento(builer, "v_a_ext_soloV", Str(qve_extV))

        End If

        ' The twelve monthly temperatures are written as datiMensili[0] to datiMensili[11], in the
        ' order loaded by CaricaDatiLocalità.
        For i As Int16 = 0 To 11
            ClCENED_Plus_2_0.ToXML_ArgomentoApri(builer, "datiMensili[" & i.ToString & "]")
            ClCENED_Plus_2_0.ToXML_Argomento(builer, "theta_e", Str(theta_e(i)))
            ClCENED_Plus_2_0.ToXML_ArgomentoChiudi(builer)
        Next

        ' The three correction factors are always written, and equal 1 when the service has no
        ' regulator.
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "f_c_v_h", Str(f_c_v_H))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "f_c_v_c", Str(f_c_v_C))
        ClCENED_Plus_2_0.ToXML_Argomento(builer, "f_c_v_soloV", Str(f_c_v_V))

        ClCENED_Plus_2_0.ToXML_Chiudi(builer)

        ' WriteAllText replaces any existing file with this content.
        On Error GoTo 0
        System.IO.File.WriteAllText(nomefilexmlIN, builer.ToString())

    End Sub
End Class


End Namespace
