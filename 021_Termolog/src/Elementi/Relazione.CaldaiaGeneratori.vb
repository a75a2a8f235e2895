' Builds the boiler and generator sections of the technical report in a TX Text Control document,
' and sums primary-energy values per service. The three SostituisciCampi_Generatori_* methods walk
' the thermal plants of a result set for heating, hot water or cooling. For each generator they
' look up its database and calculation records and dispatch by generator category to a per-type
' routine. The boiler routine loads a Word template at the caret and fills only the application
' fields at or after that point; its fineCaldaia field leaves the caret where the next section is
' inserted. Calcolo_QR_Ep_rinnovabile and Calcolo_QR_Ep_totale either read a centralized
' calculation unit or sum over the building units, depending on the building's centralization flag
' for that service.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clDati


Imports TERMOLOG.Computi

Imports System.IO

Imports TERMOLOG.Strumenti
Imports System.Linq
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Solare
Imports System.Windows.Forms.DataVisualization.Charting


Namespace Elementi
Partial Public Class Relazione

    ''' <summary>
    ''' Inserts one boiler section for the given service and fills its fields from gen and from the
    ''' plant identified by GUID_CT_2013. Callers pass an empty string for
    ''' GUID_EdificioImpianto_2012, which this body does not read. risultati_2013 and
    ''' gen_CALCOLO_2013 are only forwarded to the generic generator routine.
    ''' </summary>
    Private Sub SostituisciCampi_CALDAIA(ByVal singoloServizio As E_SINGOLO_SERVIZIO, ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As TERMOLOG.Archivi.clCertificazione_OUTPUT, ByVal gen As TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile, ByVal gen_CALCOLO_2013 As TERMOLOG.Archivi.clGeneratore_Calcolo_2013, ByVal GUID_CT_2013 As String)
        ' With On Error Resume Next any failing statement is skipped and the next one runs. A
        ' missing plant, system or field parameter therefore leaves that value at its default, or
        ' that field untouched, instead of aborting the whole section.
        On Error Resume Next

        Dim esistonoCaldaieEnergiaTermica As Boolean = False

        ' The hot-water template is chosen only for service W, when hot water is not centralized
        ' and the plant found by GUID_CT_2013 serves W alone. If that lookup throws, the flag
        ' stays False and the standard boiler template is used.
        If singoloServizio = E_SINGOLO_SERVIZIO.W Then
            esistonoCaldaieEnergiaTermica = (Not Me.Edificio.CENTRALIZZATO_ACS) And (Me.Edificio.CentraliTermiche.Find(GUID_CT_2013).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
        End If

        Dim fileName As String = ""
        ' The Schema2 report setting takes precedence over the hot-water case, so when it is on
        ' the "_A" template is used for every service.
        If StampaGenerica.RelazioneTecnica_Legge90_Schema2 = True Then
            fileName = System.IO.Path.Combine(Programma.Folder_Templates(), "Relazione_energetica_Caldaia_A.doc")

        Else
            If esistonoCaldaieEnergiaTermica = True Then
                fileName = System.IO.Path.Combine(Programma.Folder_Templates(), "Relazione_energetica_Prospetto31.doc")

            Else
                fileName = System.IO.Path.Combine(Programma.Folder_Templates(), "Relazione_energetica_Caldaia.doc")

            End If
        End If

        ' Caret position before loading. The template is inserted here, so every field from this
        ' offset onward belongs to this section or to content that follows it.
        Dim inizioImport As Integer = Me.txText.Selection.Start


        ' Loading with the MSWord field format makes the Word fields in the template appear in
        ' txText.ApplicationFields, which the loop below reads by their first parameter.
        Dim LS As New TXTextControl.LoadSettings
        LS.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
        ' Only a .docx extension selects the WordprocessingML reader. The three template names
        ' above all end in .doc, so they go through the MSWord reader.
        If fileName.ToLower.EndsWith(".docx") Then
            Me.txText.Selection.Load(fileName, TXTextControl.StreamType.WordprocessingML, LS)
        Else
            Me.txText.Selection.Load(fileName, TXTextControl.StreamType.MSWord, LS)
        End If

        ' Called with the same start offset before the boiler-specific loop, so it works on the
        ' same freshly loaded fields.
        SostituisciCampi_Generatore_Generico_2014(inizioImport, singoloServizio, risultati_2013, gen, gen_CALCOLO_2013)

        Dim METODO_DI_CALCOLO As clProgetto.METODO_DI_CALCOLO = Me.progettoCorrente.MetodoDiCalcolo_2013

        ' Fields before inizioImport belong to sections already written and are left alone.
        ' Parameter names are upper-cased on both sides, so "rend100" in a template matches
        ' "Rend100".
        For Each campo As TXTextControl.ApplicationField In Me.txText.ApplicationFields
            If campo.Start >= inizioImport Then


                Select Case campo.Parameters(0).ToUpper
                    Case "MaterialeGen".ToUpper
                        campo.Text = gen.Materiale

                    Case "PesoGen".ToUpper
                        ' For example, a weight of 1234.56 becomes "1,234.6 kg", with separators
                        ' taken from the current culture.
                        campo.Text = Format(gen.Peso, "#,##0.0") & " kg"

                    Case "fluidoGen".ToUpper

                        ' The medium follows the type of the plant's distribution system for the
                        ' current service. The plant is found by GUID_CT_2013, then its H, W or C
                        ' system GUID is looked up in the matching list.
                        Dim tipologiaSistemaImpiantistico As TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico

                        Select Case singoloServizio
                            Case E_SINGOLO_SERVIZIO.H
                                tipologiaSistemaImpiantistico = Me.Edificio.SistemiImpiantistici_H.Find(Me.Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia

                            Case E_SINGOLO_SERVIZIO.W
                                tipologiaSistemaImpiantistico = Me.Edificio.SistemiImpiantistici_W.Find(Me.Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia

                            Case E_SINGOLO_SERVIZIO.C
                                tipologiaSistemaImpiantistico = Me.Edificio.SistemiImpiantistici_C.Find(Me.Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia

                        End Select

                        ' Any type other than these three leaves the field text as loaded from the
                        ' template.
                        Select Case tipologiaSistemaImpiantistico
                            Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                campo.Text = "Acqua"
                            Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                campo.Text = "Aria"
                            Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                campo.Text = "-"
                        End Select

                    ' Efficiencies are stored as fractions and shown as percentages, so Eta100 =
                    ' 0.925 gives "92.5". The ...Gen variants below print the same values, so
                    ' either placeholder name works.
                    Case "Rend100".ToUpper
                        campo.Text = Format(gen.Eta100 * 100, "#,##0.0")

                    Case "Rend30".ToUpper
                        campo.Text = Format(gen.Eta30 * 100, "#,##0.0")

                    Case "Rend100Gen".ToUpper
                        campo.Text = Format(gen.Eta100 * 100, "#,##0.0")

                    Case "Rend30Gen".ToUpper
                        campo.Text = Format(gen.Eta30 * 100, "#,##0.0")



                    ' Design supply and return temperatures are shown only for condensing
                    ' generators; other boilers get an empty field.
                    Case "TmProg".ToUpper
                        If gen.EunGeneratoreACondensazione = True Then
                            campo.Text = Format(gen.TemperaturaMandataProgetto, "#,##0.0")
                        Else
                            campo.Text = ""
                        End If

                    Case "TrProg".ToUpper
                        If gen.EunGeneratoreACondensazione = True Then
                            campo.Text = Format(gen.TemperaturaRitornoProgetto, "#,##0.0")
                        Else
                            campo.Text = ""
                        End If


                    ' Both branches blank these placeholders, so they print empty whatever the
                    ' generator type.
                    Case "TmProg30".ToUpper
                        If gen.EunGeneratoreACondensazione = True Then
                            campo.Text = ""
                        Else
                            campo.Text = ""
                        End If

                    Case "TrProg30".ToUpper
                        If gen.EunGeneratoreACondensazione = True Then
                            campo.Text = ""
                        Else
                            campo.Text = ""
                        End If

                    ' The wording depends on the project's calculation method, which is read once
                    ' before the loop.
                    Case "PosizioneGen".ToUpper
                        Select Case METODO_DI_CALCOLO
                            Case clProgetto.METODO_DI_CALCOLO.Semplificato

                                Dim posGen As String = ""
                                ' In the simplified method cmbF2 0 means outside the heated space
                                ' and 1 means inside. Any other value leaves posGen empty, though
                                ' the condensing-storage note can still be appended.
                                Select Case gen.cmbF2
                                    Case 0
                                        posGen = "Generatore installato all'esterno dell'ambiente riscaldato."

                                    Case 1
                                        posGen = "Generatore installato all'interno dell'ambiente riscaldato."

                                End Select
                                ' Example: cmbF2 = 1, cmbTipoGeneratore = 3 and chkF2 checked give
                                ' "Generatore installato all'interno dell'ambiente riscaldato.
                                ' Caldaia a condensazione con accumulo esterno."
                                If gen.cmbTipoGeneratore = 3 Then
                                    If gen.chkF2 = True Then
                                        posGen = posGen & " Caldaia a condensazione con accumulo esterno."
                                    End If
                                End If
                                campo.Text = posGen

                            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                ' Index 0 means outside, 1 the boiler room and 2 inside; other
                                ' indexes keep the template text.
                                Select Case gen.cmbUbicazioneGeneratore
                                    Case 0
                                        campo.Text = "All'esterno"
                                    Case 1
                                        campo.Text = "In centrale termica"
                                    Case 2
                                        campo.Text = "All'interno"
                                End Select

                            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                campo.Text = ""
                        End Select

                    ' The end marker is blanked and the caret moved to its start with no
                    ' selection. The next section loaded by any per-generator routine is then
                    ' inserted here, and that routine's inizioImport starts at this point.
                    Case "fineCaldaia".ToUpper
                        campo.Text = ""
                        Me.txText.Selection.Start = campo.Start
                        Me.txText.Selection.Length = 0
                End Select

            End If


        Next


    End Sub


    ''' <summary>
    ''' Only the two heat pump categories produce a section for cooling plants; other generator
    ''' categories in CentraliTermiche_C are skipped.
    ''' </summary>
    Private Sub SostituisciCampi_Generatori_RAFFRESCAMENTO_2014(ByVal risultati_2013 As TERMOLOG.Archivi.clCertificazione_OUTPUT)
        On Error Resume Next
        For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In risultati_2013.CentraliTermiche_C
            For i As Integer = 0 To CT.generatori_XML.Count - 1

                ' Each XML generator is linked to its database record by GUID_XML, then to its
                ' calculation record by the database ID. If either lookup throws, On Error Resume
                ' Next leaves GEN_Calcolo as Nothing and the category dispatch still runs.
                Dim GEN_DB As TERMOLOG.Archivi.clGeneratore_DB = CT.generatori_DB.FindByGUID_XML(CT.generatori_XML(i).GUID_XML)
                Dim GEN_Calcolo As clGeneratore_Calcolo_2013 = Nothing
                GEN_Calcolo = CT.generatori_CALCOLO.FindBy_ID_DB(GEN_DB.ID)

                Select Case CT.generatori_XML(i).categoria
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                        SostituisciCampi_POMPA_C(risultati_2013, CT.generatori_XML(i), GEN_Calcolo)

                End Select

            Next
        Next

    End Sub

    ''' <summary>
    ''' Sections are appended in plant order and, within a plant, in generator order. Each routine
    ''' inserts at the caret left by the previous one.
    ''' </summary>
    Private Sub SostituisciCampi_Generatori_ACS_2014(ByVal risultati_2013 As TERMOLOG.Archivi.clCertificazione_OUTPUT)
        On Error Resume Next
        For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In risultati_2013.CentraliTermiche_W
            For i As Integer = 0 To CT.generatori_XML.Count - 1

                ' Generators flagged for the cooling service are skipped here, even when they sit
                ' in a hot-water plant.
                If CT.generatori_XML(i).Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                    Continue For
                End If

                Dim GEN_DB As TERMOLOG.Archivi.clGeneratore_DB = CT.generatori_DB.FindByGUID_XML(CT.generatori_XML(i).GUID_XML)
                Dim GEN_Calcolo As clGeneratore_Calcolo_2013 = Nothing
                GEN_Calcolo = CT.generatori_CALCOLO.FindBy_ID_DB(GEN_DB.ID)

                Select Case CT.generatori_XML(i).categoria
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                        ' A cogeneration entry holds several units. Each unit gets its own
                        ' section, and all of them share the same GEN_Calcolo record.
                        For Each cogen As clSingoloCogeneratore In CType(CT.generatori_XML(i), clCogeneratori).Cogeneratori
                            SostituisciCampi_COGENERATORE(E_SINGOLO_SERVIZIO.W, "", risultati_2013, cogen, GEN_Calcolo)
                        Next

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        SostituisciCampi_BIOMASSA(E_SINGOLO_SERVIZIO.W, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo, CT.GUID)

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                        SostituisciCampi_GENERATORE_ELETTRICO(E_SINGOLO_SERVIZIO.W, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo, CT.GUID)

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        ' The plant GUID lets the boiler routine find the plant's service and its
                        ' distribution system for the fluid field.
                        SostituisciCampi_CALDAIA(E_SINGOLO_SERVIZIO.W, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo, CT.GUID)


                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        ' The first argument is True on the hot-water path and False on the
                        ' heating path; both heat pump categories go to the same routine.
                        SostituisciCampi_POMPA_H_W(True, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo)

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                        SostituisciCampi_POMPA_H_W(True, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo)


                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                        SostituisciCampi_TELERISCALDAMENTO(E_SINGOLO_SERVIZIO.W, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo)

                End Select


            Next
        Next
    End Sub

    ''' <summary>
    ''' Same lookup and dispatch as the hot-water method, but over the heating plants, with service
    ''' H and no filter on the generator's own service.
    ''' </summary>
    Private Sub SostituisciCampi_Generatori_RISCALDAMENTO_2014(ByVal risultati_2013 As TERMOLOG.Archivi.clCertificazione_OUTPUT)
        On Error Resume Next

        For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In risultati_2013.CentraliTermiche_H
            For i As Integer = 0 To CT.generatori_XML.Count - 1

                Dim GEN_DB As TERMOLOG.Archivi.clGeneratore_DB = CT.generatori_DB.FindByGUID_XML(CT.generatori_XML(i).GUID_XML)
                Dim GEN_Calcolo As clGeneratore_Calcolo_2013 = Nothing
                GEN_Calcolo = CT.generatori_CALCOLO.FindBy_ID_DB(GEN_DB.ID)

                Select Case CT.generatori_XML(i).categoria
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                        For Each cogen As clSingoloCogeneratore In CType(CT.generatori_XML(i), clCogeneratori).Cogeneratori
                            SostituisciCampi_COGENERATORE(E_SINGOLO_SERVIZIO.H, "", risultati_2013, cogen, GEN_Calcolo)
                        Next


                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        SostituisciCampi_BIOMASSA(E_SINGOLO_SERVIZIO.H, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo, CT.GUID)

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                        SostituisciCampi_GENERATORE_ELETTRICO(E_SINGOLO_SERVIZIO.H, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo, CT.GUID)

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        SostituisciCampi_CALDAIA(E_SINGOLO_SERVIZIO.H, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo, CT.GUID)


                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        SostituisciCampi_POMPA_H_W(False, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo)

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                        SostituisciCampi_POMPA_H_W(False, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo)

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                        SostituisciCampi_TELERISCALDAMENTO(E_SINGOLO_SERVIZIO.H, "", risultati_2013, CT.generatori_XML(i), GEN_Calcolo)

                End Select


            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns the seasonal renewable primary energy (Qp_ren_Stagionale) for one service. The
    ''' return variable starts at 0, so an unlisted service or an empty unit list yields 0, and a
    ''' unit whose value throws simply adds nothing.
    ''' </summary>
    Private Function Calcolo_QR_Ep_rinnovabile(ByVal singoloServizio As E_SINGOLO_SERVIZIO) As Double
        'qui devo calcolare Qp_ren => QR_Ep_rinnovabile

        On Error Resume Next

        Dim edificioCentralizzato As Boolean = False

        ' L and T follow the heating centralization flag, and T reads the V calculation units.
        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_Riscaldamento
            Case E_SINGOLO_SERVIZIO.W
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_ACS
            Case E_SINGOLO_SERVIZIO.C
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_Raffrescamento
            Case E_SINGOLO_SERVIZIO.L
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_Riscaldamento
            Case E_SINGOLO_SERVIZIO.T
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_Riscaldamento
        End Select


        ' Centralized: one value from the building-level unit. Otherwise the values of every
        ' building unit are summed, so two units with 120 and 80 give 200.
        If edificioCentralizzato Then
            'edificio centralizzato
            Select Case singoloServizio
                Case E_SINGOLO_SERVIZIO.H
                    Calcolo_QR_Ep_rinnovabile = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_ren_Stagionale

                Case E_SINGOLO_SERVIZIO.W
                    Calcolo_QR_Ep_rinnovabile = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_ren_Stagionale

                Case E_SINGOLO_SERVIZIO.C
                    Calcolo_QR_Ep_rinnovabile = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_ren_Stagionale

                Case E_SINGOLO_SERVIZIO.L
                    Calcolo_QR_Ep_rinnovabile = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_ren_Stagionale

                Case E_SINGOLO_SERVIZIO.T
                    Calcolo_QR_Ep_rinnovabile = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_ren_Stagionale

            End Select

        Else
            'singole unità immobiliari
            For Each sub_Edificio As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        Calcolo_QR_Ep_rinnovabile = Calcolo_QR_Ep_rinnovabile + sub_Edificio.out_UnitaCalcoloH_2013.Qp_ren_Stagionale

                    Case E_SINGOLO_SERVIZIO.W
                        Calcolo_QR_Ep_rinnovabile = Calcolo_QR_Ep_rinnovabile + sub_Edificio.out_UnitaCalcoloW_2013.Qp_ren_Stagionale

                    Case E_SINGOLO_SERVIZIO.C
                        Calcolo_QR_Ep_rinnovabile = Calcolo_QR_Ep_rinnovabile + sub_Edificio.out_UnitaCalcoloC_2013.Qp_ren_Stagionale

                    Case E_SINGOLO_SERVIZIO.L
                        Calcolo_QR_Ep_rinnovabile = Calcolo_QR_Ep_rinnovabile + sub_Edificio.out_UnitaCalcoloL_2013.Qp_ren_Stagionale

                    Case E_SINGOLO_SERVIZIO.T
                        Calcolo_QR_Ep_rinnovabile = Calcolo_QR_Ep_rinnovabile + sub_Edificio.out_UnitaCalcoloV_2013.Qp_ren_Stagionale

                End Select
            Next
        End If

    End Function

    ''' <summary>
    ''' Same service-to-flag mapping and summing as Calcolo_QR_Ep_rinnovabile, but over
    ''' QpTot_Stagionale, the total primary energy. It also returns 0 for an unlisted service or no
    ''' units.
    ''' </summary>
    Private Function Calcolo_QR_Ep_totale(ByVal singoloServizio As E_SINGOLO_SERVIZIO) As Double
        On Error Resume Next

        Dim edificioCentralizzato As Boolean = False

        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_Riscaldamento
            Case E_SINGOLO_SERVIZIO.W
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_ACS
            Case E_SINGOLO_SERVIZIO.C
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_Raffrescamento
            Case E_SINGOLO_SERVIZIO.L
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_Riscaldamento
            Case E_SINGOLO_SERVIZIO.T
                edificioCentralizzato = Me.Edificio.CENTRALIZZATO_Riscaldamento
        End Select

        If edificioCentralizzato Then
            'edificio centralizzato
            Select Case singoloServizio
                Case E_SINGOLO_SERVIZIO.H
                    Calcolo_QR_Ep_totale = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QpTot_Stagionale

                Case E_SINGOLO_SERVIZIO.W
                    Calcolo_QR_Ep_totale = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QpTot_Stagionale

                Case E_SINGOLO_SERVIZIO.C
                    Calcolo_QR_Ep_totale = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QpTot_Stagionale

                Case E_SINGOLO_SERVIZIO.L
                    Calcolo_QR_Ep_totale = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QpTot_Stagionale

                Case E_SINGOLO_SERVIZIO.T
                    Calcolo_QR_Ep_totale = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QpTot_Stagionale

            End Select

        Else
            'singole unità immobiliari
            For Each sub_Edificio As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        Calcolo_QR_Ep_totale = Calcolo_QR_Ep_totale + sub_Edificio.out_UnitaCalcoloH_2013.QpTot_Stagionale

                    Case E_SINGOLO_SERVIZIO.W
                        Calcolo_QR_Ep_totale = Calcolo_QR_Ep_totale + sub_Edificio.out_UnitaCalcoloW_2013.QpTot_Stagionale

                    Case E_SINGOLO_SERVIZIO.C
                        Calcolo_QR_Ep_totale = Calcolo_QR_Ep_totale + sub_Edificio.out_UnitaCalcoloC_2013.QpTot_Stagionale

                    Case E_SINGOLO_SERVIZIO.L
                        Calcolo_QR_Ep_totale = Calcolo_QR_Ep_totale + sub_Edificio.out_UnitaCalcoloL_2013.QpTot_Stagionale

                    Case E_SINGOLO_SERVIZIO.T
                        Calcolo_QR_Ep_totale = Calcolo_QR_Ep_totale + sub_Edificio.out_UnitaCalcoloV_2013.QpTot_Stagionale

                End Select
            Next
        End If


    End Function


End Class
End Namespace
