' Maps each energy-efficiency intervention category of a MiTE decree to an eligibility rule, a
' display label, a unit cost with its unit, and an optional second cost with its own unit. All of
' these are stateless read-only properties of one module. DecretoPerData yields the decree that
' CategorieDecreto takes, and the categories it returns are the inputs of every other property.
' CategoriaPerIntervento checks a category against a replacement intervention. NomePerCategoria,
' SpesaPerCategoria and UMPerCategoria describe the chosen category, and
' HaSpesaAggiuntivaPerCategoria, SpesaAggiuntivaPerCategoria and UMAggiuntivaPerCategoria describe
' the second amount. Every lookup is a Select Case over E_CATEGORIA_MITE that falls back to False,
' 0 or an empty string for values it does not list.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi.BonusFiscali
  ''' <summary>
  ''' Holds no fields; every member is a read-only parameterized property computed afresh on each
  ''' call, so results never depend on call order or on earlier calls.
  ''' </summary>
  Public Module MiTE

    ''' <summary>
    ''' Has a single member, which is both what DecretoPerData returns and the only case
    ''' CategorieDecreto handles.
    ''' </summary>
    Public Enum E_DECRETO_MITE
      MiTE_16_02_2022
    End Enum

    ''' <summary>
    ''' Ignores data and returns MiTE_16_02_2022 for any date, Date.MinValue included; the result is
    ''' meant as the argument of CategorieDecreto.
    ''' </summary>
    Public ReadOnly Property DecretoPerData(data As Date) As E_DECRETO_MITE
      Get
        Return E_DECRETO_MITE.MiTE_16_02_2022
      End Get
    End Property

    Public ReadOnly Property CategorieDecreto(decreto As E_DECRETO_MITE) As List(Of E_CATEGORIA_MITE)
      Get
        ' A new list is built on every call, so a caller can add to or remove from the returned
        ' list without changing what later calls return.
        Dim _result As New List(Of E_CATEGORIA_MITE)

        ' NonPrevisto (0) always comes first, whatever the decree, so a decree value with no Case
        ' below yields a one-item list.
        _result.Add(E_CATEGORIA_MITE.NonPrevisto)

        Select Case decreto
          Case E_DECRETO_MITE.MiTE_16_02_2022

            ' Casts 1 through 52 in order, which are exactly the implicitly numbered members from
            ' Coperture_Esterno (1) to Serramento_Chiusura_Schermatura (52); for example i = 9
            ' gives Serramento and i = 50 gives BACS. NC (-1) and the explicit values 53 to 79 are
            ' left out. Inserting or removing an implicit member shifts every later value, so this
            ' bound has to move with it.
            For i As Integer = 1 To 52
              _result.Add(CType(i, E_CATEGORIA_MITE))
            Next

        End Select

        ' For MiTE_16_02_2022 the list holds 53 entries: NonPrevisto followed by the 52 categories
        ' in enum order.
        Return _result
      End Get
    End Property

    Public Enum E_CATEGORIA_MITE
      ''' <summary>
      ''' At -1, NC lies outside the 0 to 52 range that CategorieDecreto lists. NomePerCategoria
      ''' gives it the same label as NonPrevisto, and SpesaPerCategoria reaches it only through Case
      ''' Else, which returns 0.
      ''' </summary>
      NC = -1
      ''' <summary>
      ''' Zero is the default value of the enum, so an unassigned E_CATEGORIA_MITE variable reads as
      ''' NonPrevisto.
      ''' </summary>
      NonPrevisto = 0

      ' ISOLAMENTO ELEMENTI OPACHI
      Coperture_Esterno       ' Isolamento delle coperture verso esterno (confinante o meno con cavità non ventilata)
      Coperture_Interno       ' Isolamento delle coperture verso non riscaldato o comparto contiguo (non ventilato)
      Coperture_Ventilata     ' Isolamento delle coperture con copertura ventilata
      Pavimento_Esterno       ' Isolamento dei pavimenti verso esterno o cavità non vetilata
      Pavimento_Interno       ' Isolamento dei pavimenti verso il terreno o verso comparto contiguo non riscaldato (anche interpiano) non ventilato
      Parete_Esterno          ' Isolamento delle pareti perimetrali verso esterno/diffusa
      Parete_Interno          ' Isolamento delle pareti perimetrali verso non riscaldato o comparto contiguo (non ventilato)
      Parete_Ventilata        ' Isolamento delle pareti perimetrali con parete ventilata

      ' SERRAMENTI
      Serramento              ' Sostituzione del solo serramento
      Serramento_Chiusura     ' Sostituzione del serramento e chiusura oscurante
      Schermatura             ' Installazione sistemi di schermatura solari

      ' SOLARE TERMICO
      Solare_Scoperto         ' Impianto a collettori solari scoperti
      Solare_Vetrati          ' Impianto a collettori solari piani vetrati
      Solare_Sottovuoto       ' Impianto a collettori solari sottovuoto e a concentrazione

      ' CALDAIE A CONDSENSAZIONE
      Caldaia_Condensazione_Meno35      ' Caldaia a condensazione Pn ≤ 35kW
      Caldaia_Condensazione_Piu35       ' Caldaia a condensazione Pn > 35kW

      ''' <summary>
      ''' The _Terminali and _Emissione variants share the base cost of their plain generator in
      ''' SpesaPerCategoria and add a second amount through SpesaAggiuntivaPerCategoria.
      ''' </summary>
      Caldaia_Condensazione_Meno35_Terminali  ' Caldaia a condensazione Pn ≤ 35kW e sostituzione terminali con sistemi radianti a pavimento
      Caldaia_Condensazione_Piu35_Terminali   ' Caldaia a condensazione Pn > 35kW e sostituzione terminali con sistemi radianti a pavimento

      Caldaia_Condensazione_Meno35_Emissione  ' Caldaia a condensazione Pn ≤ 35kW e rifacimento del sistema di emissione esistente
      Caldaia_Condensazione_Piu35_Emissione   ' Caldaia a condensazione Pn > 35kW e rifacimento del sistema di emissione esistente

      ' GENERATORI ARIA
      Generatore_Aria_Meno35    ' Generatori di aria calda a condensazione Pn ≤ 35kW
      ''' <summary>
      ''' Air generators have _Emissione variants but no _Terminali variants, unlike the boiler,
      ''' PDC, hybrid and biomass groups.
      ''' </summary>
      Generatore_Aria_Piu35     ' Generatori di aria calda a condensazione Pn > 35kW

      Generatore_Aria_Meno35_Emissione  ' Generatori di aria calda a condensazione Pn ≤ 35kW e rifacimento del sistema di emissione esistente
      Generatore_Aria_Piu35_Emissione   ' Generatori di aria calda a condensazione Pn > 35kW e rifacimento del sistema di emissione esistente

      ' MICROCOGENERATORI
      MicroCogeneratore_Endotermico ' Micro-cogeneratori con motore endotermico/altro
      MicroCogeneratore_Celle       ' Micro-cogeneratori con celle a combustibile

      ' POMPE ARIA-ACQUA E GEOEXCRHANGE
      PDC_AriaAria  ' PDC a compressione di vapore elettrica di tipo aria-aria
      PDC_Altro     ' PDC a compressione di vapore elettrica
      PDC_Assorbimento  ' PDC ad assorbimento
      PDC_Geotermica    ' PDC geotermica

      PDC_AriaAria_Terminali
      PDC_Altro_Terminali
      PDC_Assorbimento_Terminali
      PDC_Geotermica_Terminali

      PDC_AriaAria_Emissione
      PDC_Altro_Emissione
      PDC_Assorbimento_Emissione
      PDC_Geotermica_Emissione

      ' SISTEMI IBRIDI
      Ibrido
      Ibrido_Terminali
      Ibrido_Emissione

      ' GENERATORI A BIOMASSA COMBUSTIBILE
      Biomassa_Meno35
      Biomassa_Piu35
      Biomassa_Meno35_Terminali
      Biomassa_Piu35_Terminali
      Biomassa_Meno35_Emissione
      Biomassa_Piu35_Emissione

      ' SISTEMI DI SCALDACAQUA A POMPA DI CALORE
      Scaldacqua_Meno150
      Scaldacqua_Piu150

      ' BACS/TBM
      BACS

      ' SERRAMENTI
      Serramento_Schermatura  ' Sostituzione di serramento + installazione di sistemi di schermatura solari e/o ombreggiamenti mobili
      ''' <summary>
      ''' Declared after BACS, so it takes implicit value 52, the last one covered by the loop in
      ''' CategorieDecreto; Serramento_Schermatura just above takes 51.
      ''' </summary>
      Serramento_Chiusura_Schermatura ' Sostituzione di serramento + chiusura oscurante + installazione di sistemi di schermatura solari e/o ombreggiamenti mobili

      ' named by part 021 (the bill-of-quantities questionnaire codes them CM3 ... for the price list): the categories of the later decree
      solareTermico = 53
      ''' <summary>
      ''' From solareTermico on, values 53 to 79 are set explicitly. No property in this module
      ''' lists them, so each property returns its default for them (False, 0 or String.Empty), and
      ''' CategorieDecreto never includes them.
      ''' </summary>
      solarefotovoltaico = 54
      colonnineRicarica = 55
      accumuli = 56
      batterie = 57
      scaldaAcqua = 58
      pdcSanitario = 59
      scaldaSanitarioIbrido = 60
      generatoreBiomassa = 61
      pdcIbrido = 62
      generatoreGasCondensazione = 63
      pdcCompleto = 64
      pdcSaltoTermico = 65
      pdcSorgenteAcqua = 66
      pdcAssorbimento = 67
      scaldaImmediato = 68
      registri = 69
      terminaleDiffusione = 70
      treniteValvole = 71
      pompe = 72
      BACTST = 73
      BACRVD = 74
      ripresaUTA = 75
      pdcBweAcqua = 76
      pdcTermodinamico = 77
      batteriaVentilConvettori = 78
      PDCcombiMultisplit = 79
    End Enum

    ''' <summary>
    ''' Returns whether category _tipo can apply to a replacement described by pTipo. Depending on
    ''' the category group, the check also uses pTipoStruttura, pSolare or Servizio, and a group
    ''' ignores the parameters it does not read. soloIntervento narrows three groups: it blocks the
    ''' combined window-plus-shading categories and the _Terminali/_Emissione generator variants,
    ''' and it limits Schermatura to a pure shading replacement.
    ''' </summary>
    Public ReadOnly Property CategoriaPerIntervento(_tipo As E_CATEGORIA_MITE, pTipo As Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES, pTipoStruttura As Certificazione.Sostituzione.E_TIPO_STRUTTURAS, pSolare As Certificazione.Sostituzione.E_SOTTOTIPO, Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, soloIntervento As Boolean) As Boolean
      Get
        Select Case _tipo
          Case E_CATEGORIA_MITE.NonPrevisto
            ' NonPrevisto fits every replacement type except E_BACS, so it is available as a
            ' fallback in any non-BACS case.
            Select Case pTipo
              Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS : Return False
            End Select

            Return True

          Case E_CATEGORIA_MITE.Coperture_Esterno,
               E_CATEGORIA_MITE.Coperture_Interno,
               E_CATEGORIA_MITE.Coperture_Ventilata,
               E_CATEGORIA_MITE.Pavimento_Esterno,
               E_CATEGORIA_MITE.Pavimento_Interno,
               E_CATEGORIA_MITE.Parete_Esterno,
               E_CATEGORIA_MITE.Parete_Interno,
               E_CATEGORIA_MITE.Parete_Ventilata

            ' E_STRUTTURA_ZNR qualifies with any pTipoStruttura. A plain E_STRUTTURA needs one of
            ' the five opaque structure types below, so E_FINESTRA falls through to False. All
            ' eight insulation categories share this one rule, so their direction (esterno,
            ' interno, ventilata) is never matched against the structure.
            Select Case pTipo
              Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                Return True
              Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                Select Case pTipoStruttura
                  Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                       Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                       Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO,
                       Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO,
                       Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO

                    Return True
                End Select
            End Select

            Return False

          Case E_CATEGORIA_MITE.Serramento,
               E_CATEGORIA_MITE.Serramento_Chiusura

            ' E_CHIUSURE qualifies outright, while E_STRUTTURA qualifies only for a window; for
            ' instance, E_STRUTTURA with E_PARETE returns False.
            Select Case pTipo
              Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                Return True
              Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                Return pTipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
            End Select

            Return False

          Case E_CATEGORIA_MITE.Schermatura
            ' With soloIntervento set, only a dedicated E_SCHERMATURE replacement counts, and a
            ' window structure is rejected.
            If soloIntervento Then
              Return pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
            End If
            ' AndAlso binds tighter than OrElse, so this reads E_SCHERMATURE OrElse (E_STRUTTURA
            ' AndAlso E_FINESTRA), letting a window replacement also carry the shading category.
            ' For example, E_STRUTTURA with E_PARETE gives False.
            Return pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE OrElse pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso pTipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

          Case E_CATEGORIA_MITE.Serramento_Schermatura,
               E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura
            ' The combined categories apply only when soloIntervento is False, and then only to a
            ' window structure; an E_SCHERMATURE replacement on its own does not match them.
            If soloIntervento Then
              Return False
            End If
            Return pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso pTipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

          Case E_CATEGORIA_MITE.Solare_Scoperto,
               E_CATEGORIA_MITE.Solare_Vetrati,
               E_CATEGORIA_MITE.Solare_Sottovuoto

            ' Both conditions must hold. E_SOLARETERMICO_FOTOVOLTAICO with any pSolare other than
            ' SolareFotoTermo or SolareTermo returns False, and so does a SolareTermo subtype
            ' paired with a different pTipo.
            Return pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso (pSolare = Certificazione.Sostituzione.E_SOTTOTIPO.SolareFotoTermo OrElse pSolare = Certificazione.Sostituzione.E_SOTTOTIPO.SolareTermo)

          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35,
               E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35,
               E_CATEGORIA_MITE.Generatore_Aria_Meno35,
               E_CATEGORIA_MITE.Generatore_Aria_Piu35,
               E_CATEGORIA_MITE.MicroCogeneratore_Endotermico,
               E_CATEGORIA_MITE.MicroCogeneratore_Celle,
               E_CATEGORIA_MITE.PDC_AriaAria,
               E_CATEGORIA_MITE.PDC_Altro,
               E_CATEGORIA_MITE.PDC_Assorbimento,
               E_CATEGORIA_MITE.PDC_Geotermica,
               E_CATEGORIA_MITE.Ibrido,
               E_CATEGORIA_MITE.Biomassa_Meno35,
               E_CATEGORIA_MITE.Biomassa_Piu35

            ' Plain generator categories accept an E_GENERATORE replacement whose Servizio is NC
            ' or HW, and they do not read soloIntervento. Servizio H alone fails here but passes
            ' for the _Terminali/_Emissione group below, while HW passes for both groups.
            Return pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE AndAlso (Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.NC OrElse Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW)

          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Terminali,
               E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Terminali,
               E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Emissione,
               E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Emissione,
               E_CATEGORIA_MITE.Generatore_Aria_Meno35_Emissione,
               E_CATEGORIA_MITE.Generatore_Aria_Piu35_Emissione,
               E_CATEGORIA_MITE.PDC_AriaAria_Terminali,
               E_CATEGORIA_MITE.PDC_Altro_Terminali,
               E_CATEGORIA_MITE.PDC_Assorbimento_Terminali,
               E_CATEGORIA_MITE.PDC_Geotermica_Terminali,
               E_CATEGORIA_MITE.PDC_AriaAria_Emissione,
               E_CATEGORIA_MITE.PDC_Altro_Emissione,
               E_CATEGORIA_MITE.PDC_Assorbimento_Emissione,
               E_CATEGORIA_MITE.PDC_Geotermica_Emissione,
               E_CATEGORIA_MITE.Ibrido_Terminali,
               E_CATEGORIA_MITE.Ibrido_Emissione,
               E_CATEGORIA_MITE.Biomassa_Meno35_Terminali,
               E_CATEGORIA_MITE.Biomassa_Piu35_Terminali,
               E_CATEGORIA_MITE.Biomassa_Meno35_Emissione,
               E_CATEGORIA_MITE.Biomassa_Piu35_Emissione

            ' A True soloIntervento returns False whatever the other inputs. Otherwise an
            ' E_GENERATORE replacement qualifies when Servizio is H, HW, HC or HCW, while NC and W
            ' give False.
            If soloIntervento = False AndAlso pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
              Return Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H OrElse Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW OrElse Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC OrElse Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
            End If

            Return False

          Case E_CATEGORIA_MITE.Scaldacqua_Meno150,
            E_CATEGORIA_MITE.Scaldacqua_Piu150

            ' Water heater categories match only a generator whose Servizio is exactly W, a value
            ' that no other generator group accepts.
            Return pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE AndAlso Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

          Case E_CATEGORIA_MITE.BACS
            ' BACS matches only E_BACS, the one replacement type that NonPrevisto rejects.
            Return pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS

        End Select

        ' Reached by NC, by values 53 to 79, and by any category that has no Case above.
        Return False
      End Get
    End Property

    ''' <summary>
    ''' True for 13 categories: the eight insulation categories, Serramento, Serramento_Chiusura,
    ''' Schermatura and both water heaters. The combined window-plus-shading categories and all
    ''' generator categories return False, even though SpesaPerCategoria has a figure for them.
    ''' </summary>
    Public ReadOnly Property PuoSuggerireCosto(_tipo As E_CATEGORIA_MITE) As Boolean
      Get
        Select Case _tipo
          Case E_CATEGORIA_MITE.Coperture_Esterno, E_CATEGORIA_MITE.Coperture_Interno,
               E_CATEGORIA_MITE.Coperture_Ventilata, E_CATEGORIA_MITE.Pavimento_Esterno,
               E_CATEGORIA_MITE.Pavimento_Interno, E_CATEGORIA_MITE.Parete_Esterno,
               E_CATEGORIA_MITE.Parete_Interno, E_CATEGORIA_MITE.Parete_Ventilata,
               E_CATEGORIA_MITE.Serramento, E_CATEGORIA_MITE.Serramento_Chiusura,
               E_CATEGORIA_MITE.Schermatura,
               E_CATEGORIA_MITE.Scaldacqua_Meno150, E_CATEGORIA_MITE.Scaldacqua_Piu150
            Return True
        End Select

        Return False
      End Get
    End Property

    ''' <summary>
    ''' Returns Italian display labels. Values 53 to 79 give String.Empty, so a caller gets a blank
    ''' label rather than an exception for them.
    ''' </summary>
    Public ReadOnly Property NomePerCategoria(_tipo As E_CATEGORIA_MITE) As String
      Get
        Select Case _tipo
          ' NC and NonPrevisto share one label, so the label alone cannot tell them apart.
          Case E_CATEGORIA_MITE.NC, E_CATEGORIA_MITE.NonPrevisto : Return "Tipologia di intervento non prevista in Allegato A Decreo MiTE"

          Case E_CATEGORIA_MITE.Coperture_Esterno : Return "Isolamento coperture - Verso esterno"
          Case E_CATEGORIA_MITE.Coperture_Interno : Return "Isolamento coperture - Verso interno"
          Case E_CATEGORIA_MITE.Coperture_Ventilata : Return "Isolamento coperture - Copertura ventilata"
          Case E_CATEGORIA_MITE.Pavimento_Esterno : Return "Isolamento pavimenti - Verso esterno"
          Case E_CATEGORIA_MITE.Pavimento_Interno : Return "Isolamento pavimenti - Verso interno/terreno"
          Case E_CATEGORIA_MITE.Parete_Esterno : Return "Isolamento pareti perimetrali - Verso esterno/diffusa"
          Case E_CATEGORIA_MITE.Parete_Interno : Return "Isolamento pareti perimetrali - Verso interno"
          Case E_CATEGORIA_MITE.Parete_Ventilata : Return "Isolamento pareti perimetrali - Parete ventilata"

          Case E_CATEGORIA_MITE.Serramento : Return "Sostituzione del solo serramento"
          Case E_CATEGORIA_MITE.Serramento_Chiusura : Return "Sostituzione di serramento + chiusura oscurante (persiana, tapparelle, scuro)"
          Case E_CATEGORIA_MITE.Schermatura : Return "Installazione di sistemi di schermatura solari e/o ombreggiamenti mobili comprensivi di eventuali meccanismi di automatici di regolazione"
          Case E_CATEGORIA_MITE.Serramento_Schermatura : Return "Sostituzione di serramento + installazione di sistemi di schermatura solari e/o ombreggiamenti mobili"
          Case E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura : Return "Sostituzione di serramento + chiusura oscurante + installazione di sistemi di schermatura solari e/o ombreggiamenti mobili"

          Case E_CATEGORIA_MITE.Solare_Scoperto : Return "Impianto a collettori solari scoperti"
          Case E_CATEGORIA_MITE.Solare_Vetrati : Return "Impianto a collettori solari piani vetrati"
          Case E_CATEGORIA_MITE.Solare_Sottovuoto : Return "Impianto a collettori solari sottovuoto e a concentrazione"

          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35 : Return "Caldaia a condensazione Pn ≤ 35kW"
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35 : Return "Caldaia a condensazione Pn > 35kW"
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Terminali : Return "Caldaia a condensazione Pn ≤ 35kW e sostituzione terminali con sistemi radianti a pavimento"
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Terminali : Return "Caldaia a condensazione Pn > 35kW e sostituzione terminali con sistemi radianti a pavimento"
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Emissione : Return "Caldaia a condensazione Pn ≤ 35kW e rifacimento del sistema di emissione esistente"
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Emissione : Return "Caldaia a condensazione Pn > 35kW e rifacimento del sistema di emissione esistente"

          Case E_CATEGORIA_MITE.Generatore_Aria_Meno35 : Return "Generatori di aria calda a condensazione Pn ≤ 35kW"
          Case E_CATEGORIA_MITE.Generatore_Aria_Piu35 : Return "Generatori di aria calda a condensazione Pn > 35kW"
          Case E_CATEGORIA_MITE.Generatore_Aria_Meno35_Emissione : Return "Generatori di aria calda a condensazione Pn ≤ 35kW e rifacimento del sistema di emissione esistente"
          Case E_CATEGORIA_MITE.Generatore_Aria_Piu35_Emissione : Return "Generatori di aria calda a condensazione Pn > 35kW e rifacimento del sistema di emissione esistente"

          Case E_CATEGORIA_MITE.MicroCogeneratore_Endotermico : Return "Micro-cogeneratori con motore endotermico/altro"
          Case E_CATEGORIA_MITE.MicroCogeneratore_Celle : Return "Micro-cogeneratori con celle a combustibile"

          Case E_CATEGORIA_MITE.PDC_AriaAria : Return "PDC a compressione di vapore elettrica di tipo aria-aria"
          Case E_CATEGORIA_MITE.PDC_Altro : Return "PDC a compressione di vapore elettrica"
          Case E_CATEGORIA_MITE.PDC_Assorbimento : Return "PDC ad assorbimento"
          Case E_CATEGORIA_MITE.PDC_Geotermica : Return "PDC geotermica"

          Case E_CATEGORIA_MITE.PDC_AriaAria_Terminali : Return "PDC a compressione di vapore elettrica di tipo aria-aria e sostituzione terminali con sistemi radianti a pavimento"
          Case E_CATEGORIA_MITE.PDC_Altro_Terminali : Return "PDC a compressione di vapore elettrica e sostituzione terminali con sistemi radianti a pavimento"
          Case E_CATEGORIA_MITE.PDC_Assorbimento_Terminali : Return "PDC ad assorbimento e sostituzione terminali con sistemi radianti a pavimento"
          Case E_CATEGORIA_MITE.PDC_Geotermica_Terminali : Return "PDC geotermica e sostituzione terminali con sistemi radianti a pavimento"

          Case E_CATEGORIA_MITE.PDC_AriaAria_Emissione : Return "PDC a compressione di vapore elettrica di tipo aria-aria e rifacimento del sistema di emissione esistente"
          Case E_CATEGORIA_MITE.PDC_Altro_Emissione : Return "PDC a compressione di vapore elettrica e rifacimento del sistema di emissione esistente"
          Case E_CATEGORIA_MITE.PDC_Assorbimento_Emissione : Return "PDC ad assorbimento e rifacimento del sistema di emissione esistente"
          Case E_CATEGORIA_MITE.PDC_Geotermica_Emissione : Return "PDC geotermica e rifacimento del sistema di emissione esistente"

          Case E_CATEGORIA_MITE.Ibrido : Return "Sistema ibrido"
          Case E_CATEGORIA_MITE.Ibrido_Terminali : Return "Sistema ibrido e sostituzione terminali con sistemi radianti a pavimento"
          Case E_CATEGORIA_MITE.Ibrido_Emissione : Return "Sistema ibrido e rifacimento del sistema di emissione esistente"

          Case E_CATEGORIA_MITE.Biomassa_Meno35 : Return "Generatori a biomasse combustibili Pn ≤ 35kW"
          Case E_CATEGORIA_MITE.Biomassa_Piu35 : Return "Generatori a biomasse combustibili Pn > 35kW"
          Case E_CATEGORIA_MITE.Biomassa_Meno35_Terminali : Return "Generatori a biomasse combustibili Pn ≤ 35kW e sostituzione terminali con sistemi radianti a pavimento"
          Case E_CATEGORIA_MITE.Biomassa_Piu35_Terminali : Return "Generatori a biomasse combustibili Pn > 35kW e sostituzione terminali con sistemi radianti a pavimento"
          Case E_CATEGORIA_MITE.Biomassa_Meno35_Emissione : Return "Generatori a biomasse combustibili Pn ≤ 35kW e rifacimento del sistema di emissione esistente"
          Case E_CATEGORIA_MITE.Biomassa_Piu35_Emissione : Return "Generatori a biomasse combustibili Pn > 35kW e rifacimento del sistema di emissione esistente"

          Case E_CATEGORIA_MITE.Scaldacqua_Meno150 : Return "Scaldacqua a pompa di calore con accumulo fino a 150 litri"
          Case E_CATEGORIA_MITE.Scaldacqua_Piu150 : Return "Scaldacqua a pompa di calore con accumulo oltre 150 litri"

          Case E_CATEGORIA_MITE.BACS : Return "Installazione di tecnologie di building automation"
        End Select

        Return String.Empty
      End Get
    End Property

    ''' <summary>
    ''' Returns the unit cost of the category as a Single, in the unit that UMPerCategoria gives for
    ''' the same category. _zona matters only for the wall and window categories: 0, 1 and 2 take
    ''' the lower figure, and any other integer, negatives included, takes the higher one. Example:
    ''' Parete_Esterno with _zona 2 returns 180, and with _zona 3 returns 195.
    ''' </summary>
    Public ReadOnly Property SpesaPerCategoria(_tipo As E_CATEGORIA_MITE, _zona As Integer) As Single
      Get
        Select Case _tipo

          ' NonPrevisto costs 0, the same as NC and 53 to 79 through Case Else, so a 0 result does
          ' not show which of these it came from.
          Case E_CATEGORIA_MITE.NonPrevisto : Return 0

          ' ISOLAMENTO ELEMENTI OPACHI
          Case E_CATEGORIA_MITE.Coperture_Esterno : Return 276
          Case E_CATEGORIA_MITE.Coperture_Interno : Return 120
          Case E_CATEGORIA_MITE.Coperture_Ventilata : Return 300
          Case E_CATEGORIA_MITE.Pavimento_Esterno : Return 144
          Case E_CATEGORIA_MITE.Pavimento_Interno : Return 180
          Case E_CATEGORIA_MITE.Parete_Esterno : Select Case _zona : Case 0, 1, 2 : Return 180 : Case Else : Return 195 : End Select
          Case E_CATEGORIA_MITE.Parete_Interno : Select Case _zona : Case 0, 1, 2 : Return 96 : Case Else : Return 104 : End Select
          Case E_CATEGORIA_MITE.Parete_Ventilata : Select Case _zona : Case 0, 1, 2 : Return 240 : Case Else : Return 260 : End Select


          ' SERRAMENTI
          Case E_CATEGORIA_MITE.Serramento : Select Case _zona : Case 0, 1, 2 : Return 660 : Case Else : Return 780 : End Select
          Case E_CATEGORIA_MITE.Serramento_Chiusura : Select Case _zona : Case 0, 1, 2 : Return 780 : Case Else : Return 900 : End Select
          Case E_CATEGORIA_MITE.Schermatura : Return 276
          ' Serramento_Schermatura repeats the Serramento figures (660/780), and
          ' Serramento_Chiusura_Schermatura repeats Serramento_Chiusura (780/900). The shading
          ' part of these combined categories comes from SpesaAggiuntivaPerCategoria as 276.
          Case E_CATEGORIA_MITE.Serramento_Schermatura : Select Case _zona : Case 0, 1, 2 : Return 660 : Case Else : Return 780 : End Select
          Case E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura : Select Case _zona : Case 0, 1, 2 : Return 780 : Case Else : Return 900 : End Select

          ' SOLARE TERMICO
          Case E_CATEGORIA_MITE.Solare_Scoperto : Return 900
          Case E_CATEGORIA_MITE.Solare_Vetrati : Return 1200
          Case E_CATEGORIA_MITE.Solare_Sottovuoto : Return 1500

          ' CALDAIE A CONDSENSAZIONE
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35 : Return 240
          ' For condensing boilers, the category above 35 kW has the lower per-kW figure: 240 up
          ' to 35 kW and 216 above.
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35 : Return 216
          ' The _Terminali and _Emissione variants return the same figure as the plain boiler of
          ' their size, and the same pattern holds for the air generator, PDC, hybrid and biomass
          ' groups below.
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Terminali : Return 240
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Terminali : Return 216
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Emissione : Return 240
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Emissione : Return 216

          ' GENERATORI ARIA
          Case E_CATEGORIA_MITE.Generatore_Aria_Meno35 : Return 240
          Case E_CATEGORIA_MITE.Generatore_Aria_Piu35 : Return 216
          Case E_CATEGORIA_MITE.Generatore_Aria_Meno35_Emissione : Return 240
          Case E_CATEGORIA_MITE.Generatore_Aria_Piu35_Emissione : Return 216

          ' MICROCOGENERATORI
          Case E_CATEGORIA_MITE.MicroCogeneratore_Endotermico : Return 3720
          Case E_CATEGORIA_MITE.MicroCogeneratore_Celle : Return 30000

          ' POMPE ARIA-ACQUA E GEOEXCRHANGE
          Case E_CATEGORIA_MITE.PDC_AriaAria : Return 720
          Case E_CATEGORIA_MITE.PDC_Altro : Return 1560
          Case E_CATEGORIA_MITE.PDC_Assorbimento : Return 1200
          Case E_CATEGORIA_MITE.PDC_Geotermica : Return 2280

          Case E_CATEGORIA_MITE.PDC_AriaAria_Terminali : Return 720
          Case E_CATEGORIA_MITE.PDC_Altro_Terminali : Return 1560
          Case E_CATEGORIA_MITE.PDC_Assorbimento_Terminali : Return 1200
          Case E_CATEGORIA_MITE.PDC_Geotermica_Terminali : Return 2280

          Case E_CATEGORIA_MITE.PDC_AriaAria_Emissione : Return 720
          Case E_CATEGORIA_MITE.PDC_Altro_Emissione : Return 1560
          Case E_CATEGORIA_MITE.PDC_Assorbimento_Emissione : Return 1200
          Case E_CATEGORIA_MITE.PDC_Geotermica_Emissione : Return 2280

          ' SISTEMI IBRIDI
          Case E_CATEGORIA_MITE.Ibrido : Return 1860
          Case E_CATEGORIA_MITE.Ibrido_Terminali : Return 1860
          Case E_CATEGORIA_MITE.Ibrido_Emissione : Return 1860

          ' GENERATORI A BIOMASSA COMBUSTIBILE
          Case E_CATEGORIA_MITE.Biomassa_Meno35 : Return 420
          ' Biomass runs the other way from boilers: above 35 kW the figure rises from 420 to 540.
          Case E_CATEGORIA_MITE.Biomassa_Piu35 : Return 540
          Case E_CATEGORIA_MITE.Biomassa_Meno35_Terminali : Return 420
          Case E_CATEGORIA_MITE.Biomassa_Piu35_Terminali : Return 540
          Case E_CATEGORIA_MITE.Biomassa_Meno35_Emissione : Return 420
          Case E_CATEGORIA_MITE.Biomassa_Piu35_Emissione : Return 540

          ' SISTEMI DI SCALDACAQUA A POMPA DI CALORE
          Case E_CATEGORIA_MITE.Scaldacqua_Meno150 : Return 1200
          ' Water heaters return a flat amount in € (see UMPerCategoria), not a per-unit rate:
          ' 1200 up to 150 litres and 1500 above.
          Case E_CATEGORIA_MITE.Scaldacqua_Piu150 : Return 1500

          ' BACS/TBM
          Case E_CATEGORIA_MITE.BACS : Return 60

          ' Catches NC and values 53 to 79.
          Case Else : Return 0
        End Select
      End Get
    End Property

    ''' <summary>
    ''' Gives the unit for SpesaPerCategoria. Surface-based categories (insulation, windows,
    ''' shading, solar, BACS) get "€/" joined to ControlliStringhe.MetroQuadro, every heat generator
    ''' and its variants get "€/kW", and water heaters get "€". NC, NonPrevisto and 53 to 79 get
    ''' String.Empty, matching their zero cost.
    ''' </summary>
    Public ReadOnly Property UMPerCategoria(_tipo As E_CATEGORIA_MITE) As String
      Get
        Select Case _tipo
          Case E_CATEGORIA_MITE.Coperture_Esterno,
              E_CATEGORIA_MITE.Coperture_Interno,
              E_CATEGORIA_MITE.Coperture_Ventilata,
              E_CATEGORIA_MITE.Pavimento_Esterno,
              E_CATEGORIA_MITE.Pavimento_Interno,
              E_CATEGORIA_MITE.Parete_Esterno,
              E_CATEGORIA_MITE.Parete_Interno,
              E_CATEGORIA_MITE.Parete_Ventilata,
              E_CATEGORIA_MITE.Serramento,
              E_CATEGORIA_MITE.Serramento_Chiusura,
              E_CATEGORIA_MITE.Schermatura,
              E_CATEGORIA_MITE.Solare_Scoperto,
              E_CATEGORIA_MITE.Solare_Vetrati,
              E_CATEGORIA_MITE.Solare_Sottovuoto,
              E_CATEGORIA_MITE.BACS,
              E_CATEGORIA_MITE.Serramento_Schermatura,
              E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura : Return "€/" & ControlliStringhe.MetroQuadro

          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35,
              E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35,
              E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Terminali,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Terminali,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Emissione,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Emissione,
             E_CATEGORIA_MITE.Generatore_Aria_Meno35,
             E_CATEGORIA_MITE.Generatore_Aria_Piu35,
             E_CATEGORIA_MITE.Generatore_Aria_Meno35_Emissione,
             E_CATEGORIA_MITE.Generatore_Aria_Piu35_Emissione,
             E_CATEGORIA_MITE.MicroCogeneratore_Endotermico,
             E_CATEGORIA_MITE.MicroCogeneratore_Celle,
             E_CATEGORIA_MITE.PDC_AriaAria,
             E_CATEGORIA_MITE.PDC_Altro,
             E_CATEGORIA_MITE.PDC_Assorbimento,
             E_CATEGORIA_MITE.PDC_Geotermica,
             E_CATEGORIA_MITE.PDC_AriaAria_Terminali,
             E_CATEGORIA_MITE.PDC_Altro_Terminali,
             E_CATEGORIA_MITE.PDC_Assorbimento_Terminali,
             E_CATEGORIA_MITE.PDC_Geotermica_Terminali,
             E_CATEGORIA_MITE.PDC_AriaAria_Emissione,
             E_CATEGORIA_MITE.PDC_Altro_Emissione,
             E_CATEGORIA_MITE.PDC_Assorbimento_Emissione,
             E_CATEGORIA_MITE.PDC_Geotermica_Emissione,
             E_CATEGORIA_MITE.Ibrido,
             E_CATEGORIA_MITE.Ibrido_Terminali,
             E_CATEGORIA_MITE.Ibrido_Emissione,
             E_CATEGORIA_MITE.Biomassa_Meno35,
             E_CATEGORIA_MITE.Biomassa_Piu35,
             E_CATEGORIA_MITE.Biomassa_Meno35_Terminali,
             E_CATEGORIA_MITE.Biomassa_Piu35_Terminali,
             E_CATEGORIA_MITE.Biomassa_Meno35_Emissione,
             E_CATEGORIA_MITE.Biomassa_Piu35_Emissione : Return "€/kW"

          ' Water heaters are the only categories priced as a flat sum, so no quantity should
          ' multiply their cost.
          Case E_CATEGORIA_MITE.Scaldacqua_Meno150,
             E_CATEGORIA_MITE.Scaldacqua_Piu150 : Return "€"
        End Select

        Return String.Empty
      End Get
    End Property

    ''' <summary>
    ''' True for exactly the 22 categories that SpesaAggiuntivaPerCategoria maps to a non-zero
    ''' amount and that UMAggiuntivaPerCategoria gives a unit to: the two window-plus-shading
    ''' combinations and every _Terminali and _Emissione variant. Adding a category to one of these
    ''' three lists without the other two breaks that match.
    ''' </summary>
    Public ReadOnly Property HaSpesaAggiuntivaPerCategoria(_tipo As E_CATEGORIA_MITE) As Boolean
      Get
        Select Case _tipo

          ' SOSTITUZIONI SERRAMENTI
          Case E_CATEGORIA_MITE.Serramento_Schermatura,
             E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura : Return True

          ' CALDAIE A CONDSENSAZIONE
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Terminali,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Terminali,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Emissione,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Emissione : Return True


          ' GENERATORI ARIA
          Case E_CATEGORIA_MITE.Generatore_Aria_Meno35_Emissione,
             E_CATEGORIA_MITE.Generatore_Aria_Piu35_Emissione : Return True

          ' POMPE ARIA-ACQUA E GEOEXCRHANGE
          Case E_CATEGORIA_MITE.PDC_AriaAria_Terminali,
             E_CATEGORIA_MITE.PDC_Altro_Terminali,
             E_CATEGORIA_MITE.PDC_Assorbimento_Terminali,
             E_CATEGORIA_MITE.PDC_Geotermica_Terminali,
             E_CATEGORIA_MITE.PDC_AriaAria_Emissione,
             E_CATEGORIA_MITE.PDC_Altro_Emissione,
             E_CATEGORIA_MITE.PDC_Assorbimento_Emissione,
             E_CATEGORIA_MITE.PDC_Geotermica_Emissione : Return True

          ' SISTEMI IBRIDI
          Case E_CATEGORIA_MITE.Ibrido_Terminali,
             E_CATEGORIA_MITE.Ibrido_Emissione : Return True

          ' GENERATORI A BIOMASSA COMBUSTIBILE
          Case E_CATEGORIA_MITE.Biomassa_Meno35_Terminali,
             E_CATEGORIA_MITE.Biomassa_Piu35_Terminali,
             E_CATEGORIA_MITE.Biomassa_Meno35_Emissione,
             E_CATEGORIA_MITE.Biomassa_Piu35_Emissione : Return True

          ' Plain generators, insulation, single window and shading categories, solar, water
          ' heaters, BACS, NC, NonPrevisto and 53 to 79 have no second amount.
          Case Else : Return False
        End Select

      End Get
    End Property

    ''' <summary>
    ''' Returns the second amount that goes on top of SpesaPerCategoria, in the unit from
    ''' UMAggiuntivaPerCategoria. _Terminali variants add 180, _Emissione variants add 60, and the
    ''' window-plus-shading combinations add 276, the same figure Schermatura has alone. Example:
    ''' Caldaia_Condensazione_Meno35_Terminali yields 240 per kW from SpesaPerCategoria plus 180
    ''' here.
    ''' </summary>
    Public ReadOnly Property SpesaAggiuntivaPerCategoria(_tipo As E_CATEGORIA_MITE) As Single
      Get
        Select Case _tipo

          ' SOSTITUZIONI SERRAMENTI
          Case E_CATEGORIA_MITE.Serramento_Schermatura,
             E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura : Return 276

          ' CALDAIE A CONDSENSAZIONE
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Terminali : Return 180
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Terminali : Return 180
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Emissione : Return 60
          Case E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Emissione : Return 60

          ' GENERATORI ARIA
          Case E_CATEGORIA_MITE.Generatore_Aria_Meno35_Emissione : Return 60
          Case E_CATEGORIA_MITE.Generatore_Aria_Piu35_Emissione : Return 60

          ' POMPE ARIA-ACQUA E GEOEXCRHANGE
          Case E_CATEGORIA_MITE.PDC_AriaAria_Terminali : Return 180
          Case E_CATEGORIA_MITE.PDC_Altro_Terminali : Return 180
          Case E_CATEGORIA_MITE.PDC_Assorbimento_Terminali : Return 180
          Case E_CATEGORIA_MITE.PDC_Geotermica_Terminali : Return 180

          Case E_CATEGORIA_MITE.PDC_AriaAria_Emissione : Return 60
          Case E_CATEGORIA_MITE.PDC_Altro_Emissione : Return 60
          Case E_CATEGORIA_MITE.PDC_Assorbimento_Emissione : Return 60
          Case E_CATEGORIA_MITE.PDC_Geotermica_Emissione : Return 60

          ' SISTEMI IBRIDI
          Case E_CATEGORIA_MITE.Ibrido_Terminali : Return 180
          Case E_CATEGORIA_MITE.Ibrido_Emissione : Return 60

          ' GENERATORI A BIOMASSA COMBUSTIBILE
          Case E_CATEGORIA_MITE.Biomassa_Meno35_Terminali : Return 180
          Case E_CATEGORIA_MITE.Biomassa_Piu35_Terminali : Return 180
          Case E_CATEGORIA_MITE.Biomassa_Meno35_Emissione : Return 60
          Case E_CATEGORIA_MITE.Biomassa_Piu35_Emissione : Return 60

          ' Returns 0 for exactly the categories where HaSpesaAggiuntivaPerCategoria returns
          ' False.
          Case Else : Return 0
        End Select

      End Get
    End Property

    ''' <summary>
    ''' All 22 categories with a second amount use "€/" joined to ControlliStringhe.MetroQuadro,
    ''' including the generator variants whose base cost is in €/kW, so the two amounts of one
    ''' category can carry different units and must not be summed directly.
    ''' </summary>
    Public ReadOnly Property UMAggiuntivaPerCategoria(_tipo As E_CATEGORIA_MITE) As String
      Get
        Select Case _tipo

          ' SOSTITUZIONI SERRAMENTI
          Case E_CATEGORIA_MITE.Serramento_Schermatura,
              E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Terminali,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Terminali,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Meno35_Emissione,
             E_CATEGORIA_MITE.Caldaia_Condensazione_Piu35_Emissione,
             E_CATEGORIA_MITE.Generatore_Aria_Meno35_Emissione,
             E_CATEGORIA_MITE.Generatore_Aria_Piu35_Emissione,
             E_CATEGORIA_MITE.PDC_AriaAria_Terminali,
             E_CATEGORIA_MITE.PDC_Altro_Terminali,
             E_CATEGORIA_MITE.PDC_Assorbimento_Terminali,
             E_CATEGORIA_MITE.PDC_Geotermica_Terminali,
             E_CATEGORIA_MITE.PDC_AriaAria_Emissione,
             E_CATEGORIA_MITE.PDC_Altro_Emissione,
             E_CATEGORIA_MITE.PDC_Assorbimento_Emissione,
             E_CATEGORIA_MITE.PDC_Geotermica_Emissione,
             E_CATEGORIA_MITE.Ibrido_Terminali,
             E_CATEGORIA_MITE.Ibrido_Emissione,
             E_CATEGORIA_MITE.Biomassa_Meno35_Terminali,
             E_CATEGORIA_MITE.Biomassa_Piu35_Terminali,
             E_CATEGORIA_MITE.Biomassa_Meno35_Emissione,
             E_CATEGORIA_MITE.Biomassa_Piu35_Emissione : Return "€/" & ControlliStringhe.MetroQuadro

        End Select

        ' Reached by every category without a second amount, in step with
        ' HaSpesaAggiuntivaPerCategoria returning False and SpesaAggiuntivaPerCategoria returning
        ' 0.
        Return String.Empty
      End Get
    End Property

  End Module

End Namespace
