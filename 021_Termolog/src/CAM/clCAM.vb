' Maps each CAM criterion to its code and title, decides from the current project whether a
' criterion must be checked, and returns a limit value for each material category. Criterio_Codice
' and Criterio_Titolo are plain lookups, and Criterio_Codice_Titolo joins their results.
' Criterio_Richiesto and the one-argument Limite_Categoria read shared project state through
' ClGlobal.prog, chiefly Permetto_Verifiche_CAM, DataDIA_CAM2022 and TipoIntervento_Legge90. The
' numeric order of CRITERI_CAM matters, because Criterio_Richiesto picks the criterion set by
' comparing values rather than by listing members.
Imports TERMOLOG.Archivi 

Namespace CAM

Public Module clCAM

  ''' <summary>
  ''' Values 0 to 9 form the earlier criterion set and 10 to 20 the 2022 set. Criterio_Richiesto
  ''' splits them only by comparing against Prestazione_DRM_2_4_2 and BACS_2_6_3, so a new member
  ''' must be numbered inside the range of its own set, or it will be accepted or rejected under the
  ''' wrong project date.
  ''' </summary>
  Public Enum CRITERI_CAM
    ''' <summary>
    ''' Lies outside both ranges, so every lookup below sends it to its Case Else: no code, no
    ''' title, and never required.
    ''' </summary>
    NC = -1

    ' Temperatura operante estiva edificio
    Prestazione_DRM_2_3_2 = 0
    Prestazione_Top_2_3_2 = 1

    Approvvigionamento_2_3_3 = 2

    Illuminazione_2_3_5_1 = 3   ' Compositiva 2022 - Illuminazione naturale
    Ventilazione_2_3_5_2 = 4    ' Compositiva 2022 - Areazione naturale
    Solare_2_3_5_3 = 5          ' Compositiva 2022 - Dispositivi di protezione solare
    Acustica_2_3_5_6 = 6        ' Compositiva 2022 - Comfort acustico
    Termoigrometrico_2_3_5_7 = 7        ' Compositiva 2022 - Comfort termo-igrometrico

    Disassemblabilità_2_4_1 = 8        ' Compositiva 2022 - Disassemblabilità / materia recuperata / prestazioni ecologiche prodotto / ESG

    BACS_2_6_3 = 9                  ' Impianti BACS

    ''' <summary>
    ''' Starts the 2022 set; Criterio_Richiesto uses this value as the lower bound when the
    ''' project's DataDIA_CAM2022 flag is set.
    ''' </summary>
    Prestazione_DRM_2_4_2 = 10
    Prestazione_Top_2_4_2 = 11

    Approvvigionamento_2_3_7 = 12


    ' Compositiva 2022            
    Illuminazione_2_4_7 = 13       ' Compositiva 2022 - Illuminazione naturale
    Ventilazione_2_4_5 = 14         ' Compositiva 2022 - Areazione naturale
    Solare_2_4_8 = 15              ' Compositiva 2022 - Dispositivi di protezione solare
    Acustica_2_4_11 = 16            ' Compositiva 2022 - Comfort acustico
    Aria_2_4_9 = 17            ' Compositiva 2022 - Tenuta all'aria
    Termoigrometrico_2_4_6 = 18        ' Compositiva 2022 - Comfort termo-igrometrico

    Disassemblabilità_2_4_14 = 19        ' Compositiva 2022 - Disassemblabilità / materia recuperata / prestazioni ecologiche prodotto / ESG
    BACS_4_3_6 = 20                  ' Impianti BACS
  End Enum

  ''' <summary>
  ''' Joins code and title with a dash, e.g. Prestazione_Top_2_4_2 gives "2.4.2 - Prestazione
  ''' energetica - Temperatura operante estiva"; NC has neither part, so only the separator is left.
  ''' </summary>
  Public Function Criterio_Codice_Titolo(criterio As CRITERI_CAM) As String
    Criterio_Codice_Titolo = Criterio_Codice(criterio) & " - " & Criterio_Titolo(criterio)
  End Function

  ''' <summary>
  ''' Returns the dotted criterion number shown to the user. Several members share a code: the DRM
  ''' and Top variants of a clause both give "2.3.2" or "2.4.2", and only the title tells them
  ''' apart.
  ''' </summary>
  Public Function Criterio_Codice(criterio As CRITERI_CAM) As String
    Select Case criterio
      Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_Top_2_3_2
        Criterio_Codice = "2.3.2"
      Case CRITERI_CAM.Approvvigionamento_2_3_3
        Criterio_Codice = "2.3.3"
      Case CRITERI_CAM.Illuminazione_2_3_5_1
        Criterio_Codice = "2.3.5.1"
      Case CRITERI_CAM.Ventilazione_2_3_5_2
        Criterio_Codice = "2.3.5.2"
      Case CRITERI_CAM.Solare_2_3_5_3
        Criterio_Codice = "2.3.5.3"
      Case CRITERI_CAM.Acustica_2_3_5_6
        Criterio_Codice = "2.3.5.6"
      Case CRITERI_CAM.Termoigrometrico_2_3_5_7
        Criterio_Codice = "2.3.5.7"
      Case CRITERI_CAM.Disassemblabilità_2_4_1
        Criterio_Codice = "2.4.1"
      Case CRITERI_CAM.BACS_2_6_3
        Criterio_Codice = "2.6.3"
      Case CRITERI_CAM.Prestazione_DRM_2_4_2, CRITERI_CAM.Prestazione_Top_2_4_2
        Criterio_Codice = "2.4.2"
      Case CRITERI_CAM.Approvvigionamento_2_3_7
        Criterio_Codice = "2.3.7"
      Case CRITERI_CAM.Illuminazione_2_4_7
        Criterio_Codice = "2.4.7"
      Case CRITERI_CAM.Ventilazione_2_4_5
        Criterio_Codice = "2.4.5"
      Case CRITERI_CAM.Solare_2_4_8
        Criterio_Codice = "2.4.8"
      Case CRITERI_CAM.Acustica_2_4_11
        Criterio_Codice = "2.4.11"
      Case CRITERI_CAM.Aria_2_4_9
        Criterio_Codice = "2.4.9"
      Case CRITERI_CAM.Termoigrometrico_2_4_6
        Criterio_Codice = "2.4.6"
      Case CRITERI_CAM.Disassemblabilità_2_4_14
        Criterio_Codice = "2.4.14"
      Case CRITERI_CAM.BACS_4_3_6
        Criterio_Codice = "4.3.6"
      ' Covers NC and any value not listed above.
      Case Else
        Criterio_Codice = String.Empty
    End Select
  End Function

  ''' <summary>
  ''' Titles are shared between the matching members of the two sets, so a title alone does not show
  ''' which decree a criterion belongs to. Solar protection is the exception: Solare_2_3_5_3 and
  ''' Solare_2_4_8 carry different wording.
  ''' </summary>
  Public Function Criterio_Titolo(criterio As CRITERI_CAM) As String
    Select Case criterio
      Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_DRM_2_4_2
        Criterio_Titolo = "Prestazione energetica - DM Requisiti Minimi"
      Case CRITERI_CAM.Prestazione_Top_2_3_2, CRITERI_CAM.Prestazione_Top_2_4_2
        Criterio_Titolo = "Prestazione energetica - Temperatura operante estiva"
      Case CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Approvvigionamento_2_3_7
        Criterio_Titolo = "Approvvigionamento energetico"
      Case CRITERI_CAM.Illuminazione_2_3_5_1, CRITERI_CAM.Illuminazione_2_4_7
        Criterio_Titolo = "Illuminazione naturale"
      Case CRITERI_CAM.Ventilazione_2_3_5_2, CRITERI_CAM.Ventilazione_2_4_5
        Criterio_Titolo = "Areazione naturale e ventilazione meccanica controllata"
      Case CRITERI_CAM.Solare_2_3_5_3
        Criterio_Titolo = "Dispositivi di protezione solare"
      Case CRITERI_CAM.Acustica_2_3_5_6, CRITERI_CAM.Acustica_2_4_11
        Criterio_Titolo = "Comfort acustico"
      Case CRITERI_CAM.Termoigrometrico_2_3_5_7, CRITERI_CAM.Termoigrometrico_2_4_6
        Criterio_Titolo = "Comfort termo-igrometrico"
      Case CRITERI_CAM.Disassemblabilità_2_4_1, CRITERI_CAM.Disassemblabilità_2_4_14
        Criterio_Titolo = "Disassemblabilità - Materia recuperata o riciclata"
      Case CRITERI_CAM.BACS_2_6_3, CRITERI_CAM.BACS_4_3_6
        Criterio_Titolo = "Sistemi di automazione - BACS"
      Case CRITERI_CAM.Solare_2_4_8
        Criterio_Titolo = "Dispositivi di ombreggiamento"
      Case CRITERI_CAM.Aria_2_4_9
        Criterio_Titolo = "Tenuta all’aria"
      Case Else
        Criterio_Titolo = String.Empty
    End Select
  End Function

  ''' <summary>
  ''' Reports whether the current project must check the given criterion. Three gates apply in
  ''' order: the global CAM permission, then the criterion set chosen by the project date, then a
  ''' per-criterion rule that mostly depends on the Legge 90 intervention type. Any case that does
  ''' not return inside the Select falls through to the final False. On Error Resume Next stops
  ''' errors from propagating; execution goes on with the next statement.
  ''' </summary>
  Public Function Criterio_Richiesto(criterio As CRITERI_CAM) As Boolean
    On Error Resume Next

    ' With CAM checks disabled for the project, every criterion is reported as not required,
    ' before any per-criterion rule is looked at.
    If ClGlobal.prog.Permetto_Verifiche_CAM = False Then Return False

    ' Check DIA
    If (ClGlobal.prog.DataDIA_CAM2022) Then
      If criterio < CRITERI_CAM.Prestazione_DRM_2_4_2 Then Return False
    Else
      If criterio > CRITERI_CAM.BACS_2_6_3 Then Return False
    End If

    Select Case criterio
      ' The minimum-requirements energy check applies whatever the intervention type.
      Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_DRM_2_4_2
        Return True
      Case CRITERI_CAM.Prestazione_Top_2_3_2
        ' Intervention types not listed leave this inner Select without a return, so control
        ' reaches the final Return False.
        Select Case ClGlobal.prog.TipoIntervento_Legge90
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ampliamento_volumetrico : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristruttuazoine_parziale_con_ampliamento : Return True
        End Select
      ' New construction always requires the criterion. The other listed interventions require it
      ' only when the project is flagged as a relevant renovation
      ' (boolRistrutturazione_Rilevante), e.g. Ampliamento_volumetrico with that flag off gives
      ' False.
      Case CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Approvvigionamento_2_3_7
        Select Case ClGlobal.prog.TipoIntervento_Legge90
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ampliamento_volumetrico : Return ClGlobal.prog.boolRistrutturazione_Rilevante
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale : Return ClGlobal.prog.boolRistrutturazione_Rilevante
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Rinnovo_Impianto_termico_con_Impianto_ibrido : Return ClGlobal.prog.boolRistrutturazione_Rilevante

          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristruttuazoine_parziale_con_ampliamento : Return ClGlobal.prog.boolRistrutturazione_Rilevante
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_infissi_1000_100 : Return ClGlobal.prog.boolRistrutturazione_Rilevante
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Intervento_su_pareti_orizzontali : Return ClGlobal.prog.boolRistrutturazione_Rilevante
        End Select
      ' Earlier-set and 2022 members are grouped here. Each one has already passed the date gate,
      ' so only one set can reach this case for a given project.
      Case CRITERI_CAM.Illuminazione_2_3_5_1, CRITERI_CAM.Ventilazione_2_3_5_2, CRITERI_CAM.Acustica_2_3_5_6, CRITERI_CAM.Illuminazione_2_4_7, CRITERI_CAM.Acustica_2_4_11
        Select Case ClGlobal.prog.TipoIntervento_Legge90
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ampliamento_volumetrico : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Rinnovo_Impianto_termico_con_Impianto_ibrido : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristruttuazoine_parziale_con_ampliamento : Return True
        End Select
      ' The intervention list differs from the one for Solare_2_4_8 in the 2022 set. It includes
      ' window replacement, horizontal-surface work and INCENTIVO_PNRR_MOVIMENTO, but leaves out
      ' volumetric extension.
      Case CRITERI_CAM.Solare_2_3_5_3
        Select Case ClGlobal.prog.TipoIntervento_Legge90
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristruttuazoine_parziale_con_ampliamento : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_infissi_1000_100 : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Intervento_su_pareti_orizzontali : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.INCENTIVO_PNRR_MOVIMENTO : Return True
        End Select
      Case CRITERI_CAM.Termoigrometrico_2_3_5_7
        Return True
      Case CRITERI_CAM.Disassemblabilità_2_4_1, CRITERI_CAM.Disassemblabilità_2_4_14
        Return True
      Case CRITERI_CAM.BACS_2_6_3
        ' Required unless the project states the building has no BACS systems.
        Return Not ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS

      ' Under the 2022 set, the summer operative-temperature check is limited to new construction
      ' and total renovation, a narrower list than for Prestazione_Top_2_3_2.
      Case CRITERI_CAM.Prestazione_Top_2_4_2
        Select Case ClGlobal.prog.TipoIntervento_Legge90
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale : Return True
        End Select
      Case CRITERI_CAM.Ventilazione_2_4_5
        Select Case ClGlobal.prog.TipoIntervento_Legge90
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ampliamento_volumetrico : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Rinnovo_Impianto_termico_con_Impianto_ibrido : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristruttuazoine_parziale_con_ampliamento : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_infissi_1000_100 : Return True
          Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Intervento_su_pareti_orizzontali : Return True
        End Select
      ' Once the 2022 date gate is passed, Solare_2_4_8, Aria_2_4_9 and BACS_4_3_6 are required
      ' whatever the intervention type.
      Case CRITERI_CAM.Solare_2_4_8
        Return True
      Case CRITERI_CAM.Aria_2_4_9
        Return True
      Case CRITERI_CAM.Termoigrometrico_2_4_6
        ' Reaching this case always yields False, so this criterion is never reported as required.
        Return False
      Case CRITERI_CAM.BACS_4_3_6
        Return True
    End Select

    ' Reached by every criterion or intervention type that no case above returned for.
    Return False
  End Function

  ''' <summary>
  ''' Uses the project's DataDIA_CAM2022 flag to choose the decree, so its result changes with the
  ''' loaded project; call the two-argument overload to ask about a specific decree.
  ''' </summary>
  Public Function Limite_Categoria(categoria As TERMOLOG.Archivi.Elementi.Materiale.CATEGORIA_CAM) As Double
    Return Limite_Categoria(categoria, ClGlobal.prog.DataDIA_CAM2022)
  End Function

  ''' <summary>
  ''' Returns the fixed limit for a material category under the chosen decree. Many categories have
  ''' a value under only one decree and 0 under the other, e.g. Isolante_fibra_di_cellulosa_2022
  ''' gives 60 with decreto2022 True and 0 with it False. Legno gives 25 and 30 respectively.
  ''' </summary>
  Public Function Limite_Categoria(categoria As TERMOLOG.Archivi.Elementi.Materiale.CATEGORIA_CAM, decreto2022 As Boolean) As Double
    On Error Resume Next

    Select Case categoria
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Legno_certificato_FSC_PEFC
        Return 5
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Legno_recuperato_oriFSC_PEFC
        Return 5
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Legno_innovativo
        ' IIf returns Object, and the value is converted to Double on return. Both branches are
        ' constants, so evaluating both of them, as IIf does, has no side effect.
        Return IIf(decreto2022, 7.5, 0)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Plastica_riciclata_proveniente_da_contenitori_usati
        Return 10
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Vetro_vetro_cellularo
        Return 15
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Acciaio_riciclato
        Return 5
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Alluminio_riciclato
        Return 7.5
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Bio_based_chimico
        Return 0
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Bio_based_vegetale___minerale___animale_2022
        ' The category carries "2022" in its name, yet the nonzero value, 70, is returned when
        ' decreto2022 is False.
        Return IIf(decreto2022, 0, 70)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Rigenerati_2022
        Return IIf(decreto2022, 12, 10)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Isolante_fibra_di_legno__sughero_2022
        Return IIf(decreto2022, 75, 0)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Isolante_fibra_di_cellulosa_2022
        Return IIf(decreto2022, 60, 0)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Isolante_fibra_di_canapa_2022
        Return IIf(decreto2022, 65, 0)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Isolante_lana_2022
        Return IIf(decreto2022, 60, 0)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Legno
        Return IIf(decreto2022, 25, 30)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Prodotti_multimateriale
        Return 0 '<<lascio zero
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Latta_stagno_piombo_di_riciclo
        Return IIf(decreto2022, 10, 5)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Acciaio_zincato_preverniciato_di_riciclo
        Return IIf(decreto2022, 5, 0)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Rame_inox_ottone_1_componenti_riciclato
        Return IIf(decreto2022, 10, 5)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Rame_inox_ottone_2_semilavorati_riciclati
        Return IIf(decreto2022, 5, 0)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Alluminio_fogli_e_nastri
        ' Aluminium sheet and extruded aluminium have the same limit under both decrees, unlike
        ' Alluminio_riciclato, which is 7.5.
        Return 80
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Alluminio_estruso
        Return 60
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Polietilene__alta_densita___alta_densita_bassa_pressione_LDPE_LLDPE_HDPE
        Return 15
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Polietilene_espanso_per_imballaggio
        Return IIf(decreto2022, 0, 30)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Polistirene_espanso_2022
        Return IIf(decreto2022, 0, 40)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Polistirene_estruso_2022
        Return IIf(decreto2022, 0, 8)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Polipropilene_2022
        Return IIf(decreto2022, 50, 60)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Ceramica_recuperata
        Return IIf(decreto2022, 15, 10)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Leganti_con_riuso_del_macinato_di_laterizi
        Return IIf(decreto2022, 10, 5)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Polvere_Nominale
        Return IIf(decreto2022, 2, 1)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Ferro
        Return IIf(decreto2022, 20, 0)

      ' Gesso and Gesso_FGD_1 do not depend on the decree; Gesso_FGD_2 only gets a value, 60,
      ' under the 2022 decree.
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Gesso
        Return 70
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Gesso_FGD_1
        Return 60
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Gesso_FGD_2
        Return IIf(decreto2022, 60, 0)

      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Sabbia
        Return IIf(decreto2022, 0, 15)
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Ghiaietto
        Return 0 '<< lascio zero
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Sabbie_e_ghiaie_naturali
        ' Sabbie_e_ghiaie_naturali and Altre_sabbie both give 20 under the 2022 decree and 0
        ' otherwise, while Sabbia works the other way round: 0 under 2022, 15 otherwise.
        Return IIf(decreto2022, 20, 0) '<<nuovo arg 
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Sabbie_e_ghiaie_artificiali_di_Primo_riutilizzo
        Return 0  '<<lascio zero
      Case Archivi.Elementi.Materiale.CATEGORIA_CAM.Altre_sabbie
        Return IIf(decreto2022, 20, 0)

      Case Else '<<lascio se stesso (indeterminato)
        Return String.Empty
    End Select

  End Function
End Module
End Namespace
