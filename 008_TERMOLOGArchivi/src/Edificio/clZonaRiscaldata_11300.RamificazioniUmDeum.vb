' Adds three groups of helpers to the zone class. Lookup functions turn the zone's construction
' type, exposure, envelope permeability, screening class, classification and a room's type into
' fixed coefficients, and give 0 when no table entry matches. A second group writes the
' Ramificazioni_H, _W and _C lists to one XML file per zone id under folderTemp\input, and reads
' them back. Save and load must agree on the element names and their order. The last group
' deletes, loads and saves the zone's UmDeum equipment collection through that collection class's
' own XML methods.
Option Explicit On
Option Strict Off

Imports System.IO
Imports System.Linq
Imports System.Xml
Imports System.Xml.Serialization

Imports TERMOLOG.Strumenti


Namespace Edificio

    Partial Public Class clZonaRiscaldata_11300
        Implements System.ICloneable

        'folder per il salvataggio delle zone riscaldate


#Region "Ventilazione secondo uni 11300"

        ''' <summary>
        ''' Returns a fixed value chosen by four nested selections: construction type, exposure,
        ''' envelope permeability, then cmbClasseSchermatura (0, 1 or 2). A combination outside
        ''' these cases leaves the function result at its Double default, so the caller gets 0.
        ''' Example: STANDARD, ESTERNO, HIGH and class 1 give 0.9, and the same with class 2 gives
        ''' 0.6.
        ''' </summary>
        Private Function Ventilazione_2013_n_segnato() As Double
            On Error Resume Next

            ' In every branch the value falls or stays equal as cmbClasseSchermatura rises from 0
            ' to 2, and LOW permeability gives 0.5 for every class.
            Select Case cmbTipoCostruzione
                Case clProgetto.E_TIPO_COSTRUZIONE_2013.E_TIPO_COSTRUZIONE_2013_STANDARD

                    Select Case cmbEsposizione_2013
                        Case clProgetto.E_TIPO_ESPOSIZIONE_2013.E_TIPO_ESPOSIZIONE_2013_ESTERNO

                            Select Case cmbPermeabilitaInvolucro_2013
                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_LOW

                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 0.5
                                        Case 1 : Ventilazione_2013_n_segnato = 0.5
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select

                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_MID

                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 0.7
                                        Case 1 : Ventilazione_2013_n_segnato = 0.6
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select

                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_HIGH
                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 1.2
                                        Case 1 : Ventilazione_2013_n_segnato = 0.9
                                        Case 2 : Ventilazione_2013_n_segnato = 0.6
                                    End Select
                            End Select

                        Case clProgetto.E_TIPO_ESPOSIZIONE_2013.E_TIPO_ESPOSIZIONE_2013_INTERNO
                            Select Case cmbPermeabilitaInvolucro_2013
                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_LOW

                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 0.5
                                        Case 1 : Ventilazione_2013_n_segnato = 0.5
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select

                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_MID

                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 0.7
                                        Case 1 : Ventilazione_2013_n_segnato = 0.6
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select

                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_HIGH
                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 1.2
                                        Case 1 : Ventilazione_2013_n_segnato = 0.9
                                        Case 2 : Ventilazione_2013_n_segnato = 0.6
                                    End Select
                            End Select
                    End Select

                ' AERATA gives lower values than STANDARD only for an external exposure with MID
                ' or HIGH permeability. For example, MID with class 0 gives 0.6 here against 0.7
                ' for STANDARD. The internal-exposure rows below hold the same numbers as the
                ' STANDARD ones.
                Case clProgetto.E_TIPO_COSTRUZIONE_2013.E_TIPO_COSTRUZIONE_2013_AERATA
                    Select Case cmbEsposizione_2013
                        Case clProgetto.E_TIPO_ESPOSIZIONE_2013.E_TIPO_ESPOSIZIONE_2013_ESTERNO

                            Select Case cmbPermeabilitaInvolucro_2013
                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_LOW

                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 0.5
                                        Case 1 : Ventilazione_2013_n_segnato = 0.5
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select

                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_MID

                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 0.6
                                        Case 1 : Ventilazione_2013_n_segnato = 0.5
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select

                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_HIGH
                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 1.0
                                        Case 1 : Ventilazione_2013_n_segnato = 0.7
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select
                            End Select

                        Case clProgetto.E_TIPO_ESPOSIZIONE_2013.E_TIPO_ESPOSIZIONE_2013_INTERNO
                            Select Case cmbPermeabilitaInvolucro_2013
                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_LOW

                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 0.5
                                        Case 1 : Ventilazione_2013_n_segnato = 0.5
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select

                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_MID

                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 0.7
                                        Case 1 : Ventilazione_2013_n_segnato = 0.6
                                        Case 2 : Ventilazione_2013_n_segnato = 0.5
                                    End Select

                                Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_HIGH
                                    Select Case cmbClasseSchermatura
                                        Case 0 : Ventilazione_2013_n_segnato = 1.2
                                        Case 1 : Ventilazione_2013_n_segnato = 0.9
                                        Case 2 : Ventilazione_2013_n_segnato = 0.6
                                    End Select
                            End Select
                    End Select


            End Select

        End Function


        ''' <summary>
        ''' Uses the zone's own n50 when it is positive, and otherwise falls back to the shared
        ''' table for the zone's construction type and permeability. Example: n50 = 0 with STANDARD
        ''' and MID returns 7, while n50 = 3.5 returns 3.5 whatever the combos hold.
        ''' </summary>
        Private Function Ventilazione_2013_n50() As Single
            On Error Resume Next
            ' The test is <= 0, not = 0, so a negative entry also acts as unset and takes the
            ' table value.
            If n50 <= 0 Then
                Ventilazione_2013_n50 = clZonaRiscaldata_11300.Ventilazione_2013_n50(cmbTipoCostruzione, cmbPermeabilitaInvolucro_2013)
            Else
                Ventilazione_2013_n50 = n50
            End If
        End Function


        ''' <summary>
        ''' Shared table lookup, usable without a zone instance; the parameterless overload above
        ''' calls it with the zone's own selections. STANDARD gives 2, 7 and 14 for LOW, MID and
        ''' HIGH, and AERATA gives 1, 4 and 8. An unknown construction type or permeability value
        ''' leaves the Single result at 0.
        ''' </summary>
        Public Shared Function Ventilazione_2013_n50(ByVal TipoCostruzione As Integer,
                                                     ByVal PermeabilitaInvolucro As Integer) As Single

            On Error Resume Next

            Select Case TipoCostruzione
                Case clProgetto.E_TIPO_COSTRUZIONE_2013.E_TIPO_COSTRUZIONE_2013_STANDARD

                    Select Case PermeabilitaInvolucro
                        Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_LOW : Ventilazione_2013_n50 = 2
                        Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_MID : Ventilazione_2013_n50 = 7
                        Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_HIGH : Ventilazione_2013_n50 = 14
                    End Select

                Case clProgetto.E_TIPO_COSTRUZIONE_2013.E_TIPO_COSTRUZIONE_2013_AERATA
                    Select Case PermeabilitaInvolucro
                        Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_LOW : Ventilazione_2013_n50 = 1
                        Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_MID : Ventilazione_2013_n50 = 4
                        Case clProgetto.E_TIPO_PERMEABILITA_INVOLUCRO_2013.E_TIPO_PERMEABILITA_INVOLUCRO_2013_HIGH : Ventilazione_2013_n50 = 8

                    End Select
            End Select

        End Function


        ''' <summary>
        ''' Returns a coefficient for one room of this zone. The value is picked first by the zone's
        ''' Classificazione, then for some classes by SubClassificazione, then by the room's
        ''' cmbTipologiaAmbiente. A combination without an entry ends the Select with no Return, so
        ''' the result is the Double default 0. Example: class E_1_3 with a Medici room returns
        ''' 0.34, and class E_4_2 with a subclass other than the two listed returns 0 for every
        ''' room.
        ''' </summary>
        Public Function Ventilazione_2013_fve(ByVal locale As clLocale_11300) As Double
            On Error Resume Next

            Select Case Me.Classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                    Select Case Me.SubClassificazione
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi
                            Select Case locale.cmbTipologiaAmbiente
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_1_Cucine : Return 0.51
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_1_Dormitori : Return 1.0
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_1_BagniWC : Return 0.08
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_1_Sanitari_singoli : Return 0.08
                            End Select
                        ' Residential buildings get 0.6 for every room, so the room type is not
                        ' read in this branch.
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali
                            Return 0.6

                    End Select
                ' E_1_2 returns 0.6 without looking at subclass or room. E_8 at the end does the
                ' same with 0.51, so these branches never dereference locale.
                Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                    Return 0.6
                Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_3_Corsie_reparto : Return 1.0
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_3_Locali_attrezzati : Return 0.47
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_3_Medici : Return 0.34
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_3_Cucine : Return 0.26
                        'Mensa e quelli commerciali gestiti da privati vanno messi full air 
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_3_Mensa : Return 1.0
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_3_Commerciali_gestiti_da_privati : Return 1.0
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_3_Bagni_WC_degenze : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_1_3_Bagni_WC_altri : Return 0.25
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_2
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_2_Aule_riunioni : Return 0.59
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_2_Aule_lezione : Return 0.59
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_2_Biblioteche_sale_lettura_e_studio : Return 0.59
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_2_Laboratori_universitari : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_2_Gallerie_d_arte : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_2_Bagni_WC : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_2_Cucine : Return 0.25
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_3
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Ambienti_multifunzionali_ad_alta_densita_di_affollamento : Return 1.0
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Atrii_spogliatoi_Banchine : Return 1.0
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Biglietterie : Return 1.0
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Biblioteche_sale_lettura_studio_e_consultazione : Return 1.0
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Chiese_luoghi_di_culto : Return 1.0
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Mense : Return 0.68
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Sale_riunioni : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Sale_riunioni_a_forte_concentrazione : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Area_di_accettazione : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Bagni_WC : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_3_Cucine : Return 0.25
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_1_Lavanderie : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_1_Cucine : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_1_Pulitura_vestiario : Return 0.43
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_1_Servizi_igienici : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_1_Servizi_igienici_senza_docce : Return 0.25
                    End Select
                ' E_4_2 and E_4_3 first split by SubClassificazione, because their room types are
                ' grouped per subclass; a subclass with no entry here returns 0.
                Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                    Select Case Me.SubClassificazione
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche
                            Select Case locale.cmbTipologiaAmbiente
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_2_Biblioteche_sale_di_lettura_studio_consultazione : Return 0.51
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_2_Biblioteche_sale_di_conservazione : Return 0.51
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_2_Biblioteche_archivi : Return 0.51
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_2_Bagni_WC : Return 0.25
                            End Select
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei
                            Select Case locale.cmbTipologiaAmbiente
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_2_Luoghi_di_culto : Return 1.0
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_2_Mostre_locali_espositivi : Return 0.34
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_2_Altre_strutture : Return 0.51
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_2_Altre_strutture_bagni_WC : Return 0.25
                            End Select

                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                    Select Case Me.SubClassificazione
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar
                            Select Case locale.cmbTipologiaAmbiente
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Bar_Sale_da_te : Return 0.55

                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Bar_Sale_biliardo_flipper : Return 0.47
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Bar_Mense : Return 0.34
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Bar_Cucine : Return 0.51
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Bar_Bagni_WC : Return 0.25
                            End Select
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti
                            Select Case locale.cmbTipologiaAmbiente
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Ristoranti_Sale_da_pranzo : Return 0.34
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Ristoranti_catering : Return 0.43

                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Ristoranti_Mense : Return 1.0
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Ristoranti_Pizzerie : Return 1.0
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Ristoranti_Cucine : Return 0.51
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Ristoranti_Bagni_WC : Return 0.25
                            End Select
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche
                            Select Case locale.cmbTipologiaAmbiente
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Sale_da_ballo_discoteche_Sale_da_ballo : Return 0.43
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Sale_da_ballo_discoteche_Servizi_igienici : Return 0.51
                                Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_4_3_Sale_da_ballo_discoteche_Servizi_igienici_senza_docce : Return 0.25
                            End Select
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Palestre_aree_deambulazione : Return 0.47

                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Palestre_campo_di_gioco_senza_spettatori : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Piscine_campo_di_gioco_senza_spettatori : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Palestre_campo_di_gioco_con_spettatori : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Piscine_campo_di_gioco_con_spettatori : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Palestre_spogliatoi_servizi : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Luoghi_sport_scolastici : Return 0.55

                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Impianti_sport_acquatici_senza_tribune_aree_conviviali : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_5_Impianti_sport_acquatici_senza_tribune_bagni_WC : Return 0.25
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_1_Biglietterie : Return 0.34
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_1_Aree_commerciali : Return 0.34

                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_1_Servizi_igienici : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_1_Servizi_igienici_senza_docce : Return 0.25
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_2_Basiliche_e_Cattedrali_navate : Return 0.18

                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_2_Chiese_o_cappelle : Return 0.18

                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_2_Grandi_musei_spazi_espositivi : Return 0.18

                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_2_Biglietterie : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_2_Servizi_igienici : Return 0.25

                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_3_Sale_uffici : Return 0.43

                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_3_Servizi_Igienici_IMPIANTI : Return 0.51

                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_6_3_IMPIANTI_Servizi_igienici_senza_docce : Return 0.25

                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_7
                    Select Case locale.cmbTipologiaAmbiente
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Autoservizi_Uffici : Return 0.47
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Autoservizi_Sale_manutenzione : Return 0.47
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Autoservizi_Servizi_igienici : Return 0.47
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Autoservizi_Servizi_igienici_senza_docce : Return 0.47
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Uffici_postali : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Uffici_postali_servizi_igienici : Return 0.51
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Uffici_postali_servizi_igienici_senza_docce : Return 0.25
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Aree_commerciali_e_magazzini_uffici_di_esposizione_merci : Return 0.43
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Aree_commerciali_e_magazzini_servizi_igienici : Return 0.43
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Aree_commerciali_e_magazzini_servizi_igienici_senza_docce : Return 0.43
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Aree_commerciali_e_magazzini : Return 0.43
                        Case clProgetto.E_TIPOLOGIA_AMBIENTE_2013.E_7_Aree_commerciali_e_magazzini_medicine : Return 0.47
                    End Select
                ' Every room and subclass of E_8 gets the same 0.51.
                Case clProgetto.E_CLASSIFICAZIONE.E_8
                    Return 0.51
            End Select

        End Function


#End Region

#Region "Ramificazioni"

        ''' <summary>
        ''' Deletes this zone's Ramificazioni file. The path comes from
        ''' NomeFileXMLUtilizzato_Ramificazioni, so it is the same file the save and load methods
        ''' use. A missing file is skipped, and a failed delete is ignored by On Error Resume Next.
        ''' </summary>
        Private Shared Sub Elimina_XMLRamificazioni(ByVal folderTemp As String,
                                                     ByVal IDZona As Integer)

            'si elimina il file xml usato dalla routine stessa (caso in cui si elimina tutto il computo)
            On Error Resume Next

            Dim FileXML = NomeFileXMLUtilizzato_Ramificazioni(folderTemp, IDZona)

            If System.IO.File.Exists(FileXML) Then System.IO.File.Delete(FileXML)

        End Sub

        ''' <summary>
        ''' Builds the one per-zone file path shared by save, load and delete. Example: id 12 gives
        ''' folderTemp combined with input\ZR_Ramificazioni_12.xml.
        ''' </summary>
        Private Shared Function NomeFileXMLUtilizzato_Ramificazioni(ByVal folderTemp As String,
                                                               ByVal IDZR As Integer) As String

            ' The relative part carries a backslash, so Path.Combine places the file in an input
            ' subfolder of folderTemp rather than directly in it.
            Return System.IO.Path.Combine(folderTemp, "input\ZR_Ramificazioni_" & IDZR.ToString & ".xml")

        End Function


        ''' <summary>
        ''' Writes the three lists as children of one Ramificazioni root, in the fixed order H, W,
        ''' C; each item serializes itself through its own WriteXml. Recupera_Ramificazioni_2013
        ''' checks the sections in that same order, so a section written out of that order would be
        ''' skipped on load.
        ''' </summary>
        Public Sub Salva_Ramificazioni_2013()

            'si salvano le Ramificazioni
            On Error Resume Next


            ' StreamWriter does not create directories, so a missing "input" subfolder is made
            ' first. Other errors are still skipped: a zone whose branch lists are not made yet,
            ' as on its first write, gets a file with empty lists, and a failed open skips the
            ' whole write without notice.
            Dim fileXML = NomeFileXMLUtilizzato_Ramificazioni(folderTemp, Me.Id)
            System.IO.Directory.CreateDirectory(System.IO.Path.Combine(folderTemp, "input"))

            ' StreamWriter opened with only a path overwrites any earlier file instead of
            ' appending. No XML declaration is written, so the root element is the first node a
            ' reader meets.
            Dim sw = New System.IO.StreamWriter(fileXML)
            Dim xw = New System.Xml.XmlTextWriter(sw)

            ' These names must match the literal names that Recupera_Ramificazioni_2013 tests. The
            ' loader also expects each item's WriteXml to emit a Ramificazione_H, Ramificazione_W
            ' or Ramificazione_C element.
            xw.WriteStartElement("Ramificazioni")


            'salva Ramificazioni H
            xw.WriteStartElement("Ramificazioni_H")
            ' An empty list leaves the wrapper without content, so WriteEndElement writes it in
            ' short form as <Ramificazioni_H />; the loader's end-tag guards exist for this case.
            For i = 0 To Me.Ramificazioni_H.Count - 1
                Call Me.Ramificazioni_H.Item(i).WriteXml(xw)
            Next
            xw.WriteEndElement()

            'salva Ramificazioni W
            xw.WriteStartElement("Ramificazioni_W")
            For i = 0 To Me.Ramificazioni_W.Count - 1
                Call Me.Ramificazioni_W.Item(i).WriteXml(xw)
            Next
            xw.WriteEndElement()

            'salva Ramificazioni C
            xw.WriteStartElement("Ramificazioni_C")
            For i = 0 To Me.Ramificazioni_C.Count - 1
                Call Me.Ramificazioni_C.Item(i).WriteXml(xw)
            Next
            xw.WriteEndElement()


            ' Closes the root element. Closing xw before sw pushes anything the XML writer still
            ' buffers into the stream before the file is released.
            xw.WriteEndElement()
            xw.Close()
            sw.Close()


        End Sub


        ''' <summary>
        ''' Reloads the three lists from this zone's file. When no file exists, it returns before
        ''' touching anything, so the lists keep their current contents. Otherwise
        ''' InizializzaRamificazioni runs first, and each section found in the file then clears and
        ''' refills its own list.
        ''' </summary>
        Public Sub Recupera_Ramificazioni_2013()

            On Error Resume Next


            Dim FileXML = NomeFileXMLUtilizzato_Ramificazioni(folderTemp, Me.Id)

            Dim f As New IO.FileInfo(FileXML)
            If Not f.Exists Then Exit Sub


            Me.InizializzaRamificazioni(Nothing, "", "", "", False)


            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(FileXML)
            Dim xr As Xml.XmlTextReader = New Xml.XmlTextReader(sr)

            ' A new XmlTextReader sits before the first node, with an empty Name, and one Read
            ' moves it to that node. Since Salva writes no declaration, that node is the
            ' Ramificazioni root. A file starting with anything else skips every section and only
            ' closes the reader.
            If xr.Name = "" Then xr.Read()
            If xr.Name = "Ramificazioni" Then


                ' Salva writes no indentation, so after each ReadStartElement the reader lands
                ' straight on the next element. The Name checks below therefore compare element
                ' names rather than whitespace nodes.
                xr.ReadStartElement("Ramificazioni")

                ' recupero Ramificazioni H
                If xr.Name = "Ramificazioni_H" Then
                    Me.Ramificazioni_H.Clear()
                    xr.ReadStartElement("Ramificazioni_H")
                    ' Each ReadXml call must leave the reader past the element it consumed, or
                    ' this loop never ends. The loop stops at the first node not named
                    ' Ramificazione_H.
                    While xr.Name = "Ramificazione_H"
                        Dim ram As New cl_Ramificazione_H("")
                        ram.ReadXml(xr)
                        Me.Ramificazioni_H.Add(ram)
                    End While
                    ' For an empty list the wrapper was written as <Ramificazioni_H />, and
                    ' ReadStartElement on it moves straight to the next sibling, so there is no
                    ' end tag to consume. Example: with zero H items the reader already sits on
                    ' Ramificazioni_W here, so this guard skips ReadEndElement.
                    If xr.Name = "Ramificazioni_H" Then xr.ReadEndElement()
                End If


                ' recupero Ramificazioni W
                If xr.Name = "Ramificazioni_W" Then
                    Me.Ramificazioni_W.Clear()
                    xr.ReadStartElement("Ramificazioni_W")
                    While xr.Name = "Ramificazione_W"
                        Dim ram As New cl_Ramificazione_W("")
                        ram.ReadXml(xr)
                        Me.Ramificazioni_W.Add(ram)
                    End While
                    If xr.Name = "Ramificazioni_W" Then xr.ReadEndElement()
                Else
                    'retrocompatibilità
                    'vecchio formato
                    If xr.Name = "Ramificazione_W" Then
                        ' In this form the W list is replaced by exactly one item, read from a
                        ' Ramificazione_W element that sits directly under the root with no
                        ' wrapper. If neither form is present, the W list keeps what
                        ' InizializzaRamificazioni left.
                        Me.Ramificazioni_W.Clear()
                        Dim ram As New cl_Ramificazione_W("")
                        ram.ReadXml(xr)
                        Me.Ramificazioni_W.Add(ram)
                    End If

                End If


                ' recupero Ramificazioni C
                If xr.Name = "Ramificazioni_C" Then
                    ' The C section follows the same steps as H, including the guard for a
                    ' short-form empty wrapper.
                    Me.Ramificazioni_C.Clear()
                    xr.ReadStartElement("Ramificazioni_C")
                    While xr.Name = "Ramificazione_C"
                        Dim ram As New cl_Ramificazione_C("")
                        ram.ReadXml(xr)
                        Me.Ramificazioni_C.Add(ram)
                    End While
                    If xr.Name = "Ramificazioni_C" Then xr.ReadEndElement()
                End If


                ' The root end tag is consumed only when the reader actually sits on it.
                If xr.Name = "Ramificazioni" Then xr.ReadEndElement()
            End If



            ' The reader is closed before the stream it wraps. Under On Error Resume Next these
            ' closes still run after a read error earlier in the method.
            xr.Close()
            sr.Close()


        End Sub


#End Region

#Region "um_deum"

        ''' <summary>
        ''' Deletes UmDeum equipment files. A zero or positive IDZona removes only the file named by
        ''' clZR_Collezione_Apparecchiature_UmDeum.nomeFileXMLUtilizzato for that zone. A negative
        ''' IDZona removes every matching file instead.
        ''' </summary>
        Public Shared Sub Elimina_XMLUmDeum(ByVal folderTemp As String,
                                             ByVal IDZona As Integer)

            'si elimina la collezione xml degli apparecchi 
            On Error Resume Next

            If IDZona >= 0 Then

                Dim FileXML = clZR_Collezione_Apparecchiature_UmDeum.nomeFileXMLUtilizzato(folderTemp, IDZona)

                If System.IO.File.Exists(FileXML) Then System.IO.File.Delete(FileXML)

            Else

                'si eliminano TUTTI gli xml (vengono inclusi anche quelli da devices->zr->_zone)

                Dim files = System.IO.Directory.GetFiles(folderTemp, "input\ZR_Collezione_Apparecchiature_UmDeum_*.xml",
                                                         SearchOption.AllDirectories)

                ' The negative case searches all subdirectories of folderTemp for the
                ' input\ZR_Collezione_Apparecchiature_UmDeum_ pattern and passes the whole list to
                ' Programma.EliminaFiles. An error during the search is skipped like any other.
                Call Programma.EliminaFiles(files)

            End If

        End Sub


        ''' <summary>
        ''' A new collection replaces the old one before loading, so nothing from an earlier load
        ''' survives. If CaricaDaXML fails, the error is skipped and the zone keeps the fresh
        ''' instance as its constructor left it.
        ''' </summary>
        Private Sub Recupera_Collezione_Apparecchiature_UmDeum()
            On Error Resume Next

            Me.collApparecchiature_UmDeum = New clZR_Collezione_Apparecchiature_UmDeum
            Me.collApparecchiature_UmDeum.CaricaDaXML(Me.folderTemp, Me.Id)

        End Sub


        ''' <summary>
        ''' Saves through the collection's own SalvaXML, with the same folderTemp and Id used for
        ''' loading. If collApparecchiature_UmDeum is Nothing, the call raises an error that On
        ''' Error Resume Next skips, so nothing is written.
        ''' </summary>
        Private Sub Salva_Collezione_Apparecchiature_UmDeum()

            On Error Resume Next
            Me.collApparecchiature_UmDeum.SalvaXML(Me.folderTemp, Me.Id)

        End Sub

#End Region

    End Class


End Namespace
