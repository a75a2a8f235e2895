Imports System.Windows.Forms
Imports System.IO.File
Imports System.Web
Imports System.Math
Imports System.Xml.XPath
Imports System.Xml.Schema
Imports System.Drawing
Imports System.Convert
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Drawing
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.ImplementationHelpers
Imports System.Linq
Imports Syncfusion.Drawing.BrushHelper
Imports Syncfusion.Windows.Forms
Imports Syncfusion.WinForms.Themes
Imports Syncfusion.WinForms.ListView
Imports Syncfusion.WinForms.Input.Enums
Imports Syncfusion.WinForms.Controls
Imports Syncfusion.WinForms.ListView.Enums
Imports System.Xml.Serialization
Imports Syncfusion.Grid
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.WinForms.DataGrid
Imports Syncfusion.WinForms.DataGrid.Events
Imports Syncfusion.WinForms.DataGrid.Enums
Imports Syncfusion.WinForms.Input
Imports Syncfusion.Windows.Forms.Tools.XPMenus
Imports TERMOLOG.TERMOLOG.IG
Imports LibraryEvidenzia
Imports WW.Cad
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.Excel2003.Implementation
Imports Syncfusion.XlsIO
Imports Syncfusion.XlsIO.Implementation
Imports Syncfusion.GridConverter
Imports Syncfusion.GridConverter.Parsers
Imports System.Net.WebRequestMethods
Imports System.Net.Mail
Imports DevComponents.Instrumentation
Imports System.ServiceModel.OperationContextScope
Imports LOGICAL.Abilitazione32
Imports Syncfusion.Chart.Windows
Imports Syncfusion.Windows.Chart
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.pdfTabula

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "EPIX - Controlli Logici - CONTROLLI EVENTO-CORRELATI IN MODALITA' SILENTE [parte 5]"
    ''' <summary>
    ''' Each thermal solar panel may point to only one heating system and one hot-water system. With
    ''' On Error Resume Next, a failing panel does not stop the checks on the others.
    ''' </summary>
    Private Sub Epix5_Controllo_SistemiImpiantistici_SolariTermici_1_a_1()
        'Mettere a ERRORE CRITICO il collegamento multiplo a più di un sistema impiantistico termico con lo stesso servizio solare termico dello stesso tipo (H/W/):


        On Error Resume Next

        For Each sol As TERMOLOG.Archivi.cl_SolareTermico In Me.SolariTermici
            If sol.boolServoH Then
                Dim n As Integer = 0
                For Each si_h As cl_SistemaImpiantistico_H In Me.SistemiImpiantistici_H
                    ' Counts the heating systems whose GUID equals the single GUID stored on the
                    ' panel. The error fires only when more than one system carries that GUID;
                    ' zero or one match raises nothing.
                    If si_h.GUID = sol.GUID_SI_H Then n += 1
                Next
                If n > 1 Then
                    Dim err As New clErrore
                    err.Categoria = clErrore.E_CATEGORIA.SOLARE_TERMICO
                    err.Descrizione = My.Resources.Resources.Il_pannello_Solare_termico & sol.Nome & My.Resources.Resources._risulta_connesso_a_più_di_un_
                    err.Grave = True
                    err.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(err)

                    err = Nothing
                End If
            End If

            If sol.boolServoW Then
                Dim n As Integer = 0
                For Each si_w As cl_SistemaImpiantistico_W In Me.SistemiImpiantistici_W
                    ' Same count as for heating, using the hot-water systems and the panel's
                    ' hot-water system GUID.
                    If si_w.GUID = sol.GUID_SI_W Then n += 1
                Next
                If n > 1 Then
                    Dim err As New clErrore
                    err.Categoria = clErrore.E_CATEGORIA.SOLARE_TERMICO
                    err.Descrizione = My.Resources.Resources.Il_pannello_Solare_termico & sol.Nome & My.Resources.Resources._risulta_connesso_a_più_di_un_0
                    err.Grave = True
                    err.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(err)
                    err = Nothing
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Checks the volume, Kboll and the layer data used to derive Kboll on each active accumulator
    ''' in the current plant state.
    ''' </summary>
    Private Sub Epix5_Controllo_Accumulo()
        'In tutti i casi l’ERRORE CRITICO non è superabile:
        '-          se il valore del coefficiente di incidenza del nodo NON è nel range [0;10];
        '-          se Il valore del volume è nullo;
        '-          se i dati dello strato non sono noti e/o uguali a zero e/o il valore trasmesso dal programma è nullo;

        On Error Resume Next

        'mettere in conto il calcolo del Kboll per non generare esagerazioni
        Dim nessun_kboll_calcolato_per_la_procedura_di_Guida As Boolean

        For Each a As cl_Accumulo In Me.Edificio.Get_Accumuli_Attivi(StatoIMPIANTO)
            ' Reset for every accumulator so a missing input on one does not suppress the Kboll
            ' check on the next.
            nessun_kboll_calcolato_per_la_procedura_di_Guida = False
            ' Kboll above 10 is only a warning (Grave False), while Kboll of 0 or below is a
            ' critical error further down, so 0 itself is outside the accepted range.
            If a.Kboll > 10.0 Then
                Dim err As New clErrore
                err.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                err.Descrizione = My.Resources.Resources.Accumulo & a.Nome & My.Resources.Resources._il_valore_del_coefficiente_di
                err.Grave = False
                err.ErroreDiCalcolo = True
                gestioneProblematiche.Add(err)
                err = Nothing
            End If
            ' A volume of zero or below is always critical.
            If a.VolumeAccumulo <= 0.0 Then
                Dim err As New clErrore
                err.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                err.Descrizione = My.Resources.Resources.Accumulo & a.Nome & My.Resources.Resources._il_valore_del_volume_è_nullo_
                err.Grave = True
                err.ErroreDiCalcolo = True
                gestioneProblematiche.Add(err)
                err = Nothing
            End If


            ' Thickness and conductivity are only required when Kboll is to be derived from them.
            If a.boolRicavaKboll Then
                If a.Ss <= 0.0 Then
                    nessun_kboll_calcolato_per_la_procedura_di_Guida = True
                    Dim err As New clErrore
                    err.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                    err.Descrizione = My.Resources.Resources.Accumulo & a.Nome & My.Resources.Resources._il_valore_dello_spessore_dell
                    err.Grave = True
                    err.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(err)
                    err = Nothing
                End If
                If a.Lambda_s <= 0.0 Then
                    nessun_kboll_calcolato_per_la_procedura_di_Guida = True
                    Dim err As New clErrore
                    err.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                    err.Descrizione = My.Resources.Resources.Accumulo & a.Nome & My.Resources.Resources._il_valore_della_conducibilità
                    err.Grave = True
                    err.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(err)
                    err = Nothing
                End If
            End If

            ' Skipped when thickness or conductivity is missing, so an accumulator whose Kboll
            ' cannot be derived gets only the missing-input error, not a second one on the
            ' coefficient.
            If Not nessun_kboll_calcolato_per_la_procedura_di_Guida AndAlso a.Kboll <= 0.0 Then
                Dim err As New clErrore
                err.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                err.Descrizione = My.Resources.Resources.Accumulo & a.Nome & My.Resources.Resources._il_valore_del_coefficiente_di0
                err.Grave = True
                err.ErroreDiCalcolo = True
                gestioneProblematiche.Add(err)
                err = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks generator power in every plant, checks the operating data of heat pumps and chillers,
    ''' and sets the ground temperature for geothermal heat pumps.
    ''' </summary>
    Private Sub Epix5_Controllo_Pn_Generatori()
        'Pn>0 per tutti i generatori in ogni centrale

        On Error Resume Next

        For Each c As cl_CentraleTermica In Me.CentraliTermiche
            For Each g As TERMOLOG.Archivi.clGeneratoreBase_XML In c.generatori_XML
                ' Exact comparison with zero, so only a power of exactly 0 raises the error.
                If g.Pn(False, False) = 0.0 Then
                    'verifica della presenza della preparazione ACS:
                    'in questo caso errore grave ma con saltoProcedurale
                    'in tutti gli altri casi (H non è presente o H è presente)
                    'la mancanza della potenza non è grave.

                    'verifica della presenza della preparazione ACS:
                    'in questo caso errore grave ma con saltoProcedurale 
                    Dim err_grave As Boolean = True
                    ' Missing power is not a critical error when the plant serves only heating and
                    ' the building is declared without a heating system; the next line applies the
                    ' same rule to hot water.
                    If (c.Serve_SoloH) And progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then err_grave = False
                    If (c.Serve_SoloW) And progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then err_grave = False

                    If err_grave Then
                        Dim err As New clErrore
                        err.Categoria = clErrore.E_CATEGORIA.GENERATORE
                        err.Descrizione = My.Resources.Resources.La_potenza_del_generatore & g.NomeGeneratore & My.Resources.Resources._relativo_al_sistema_di_genera & c.Nome & My.Resources.Resources._è_nulla
                        err.Grave = True
                        ' The jump target has the form "Generatori|<plant GUID>|<generator GUID>"
                        ' and opens that generator in the plant.
                        err.GoToDove = "Generatori|" & c.GUID & "|" & g.GUID_XML
                        err.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(err)
                        err = Nothing
                    End If
                End If

                'controllo tcut off T per pdc all acqua
                If g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.MacchineFrigorifere Then
                    ' The cast relies on every generator in the heat pump or chiller category
                    ' being a clPompaDiCalore.
                    Dim pdc_mf As clPompaDiCalore = DirectCast(g, clPompaDiCalore)
                    If g.Serve_H Then
                        ' Heating needs both hot-side and cold-side operating points; either list
                        ' being empty is a critical error.
                        If pdc_mf.TCalda.Count = 0 OrElse pdc_mf.TFredda.Count = 0 Then
                            Dim err As New clErrore
                            err.Categoria = clErrore.E_CATEGORIA.GENERATORE
                            err.Descrizione = "Le condizioni di funzionamento del generatore '" & pdc_mf.NomeGeneratore & My.Resources.Resources._relativo_al_sistema_di_genera & c.Nome & "' non sono state specificate."
                            err.GoToDove = "Generatori|" & c.GUID & "|" & g.GUID_XML
                            err.Grave = True
                            err.ErroreDiCalcolo = True
                            gestioneProblematiche.Add(err)
                            err = Nothing
                        End If

                        ' The 3 °C limit on the minimum cut-off temperature produces only a
                        ' warning (Grave False).
                        If pdc_mf.ThetaCutOff > 3 Then
                            Dim err As New clErrore
                            err.Categoria = clErrore.E_CATEGORIA.GENERATORE
                            err.Descrizione = String.Format("La temperatura Tcut-off,min di [{0}-{1}] è superiore a 3°C.", c.Nome, pdc_mf.NomeGeneratore)
                            err.GoToDove = "Generatori|" & c.GUID & "|" & g.GUID_XML
                            err.Grave = False
                            err.ErroreDiCalcolo = True
                            gestioneProblematiche.Add(err)
                            err = Nothing
                        End If
                    End If

                    ' The ground temperature is only handled for heat pumps whose service is not
                    ' combined heating and cooling.
                    If pdc_mf.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC Then
                        'problematica della temperatura del terreno
                        If pdc_mf.FonteEnergia = clPompaDiCalore.E_FonteEnergia.Terreno OrElse
                            pdc_mf.FonteEnergia = clPompaDiCalore.E_FonteEnergia.Terreno Then

                            ' When the ground temperature is not known, or the Lombardy decree
                            ' option is set, it is computed from the municipality's monthly mean
                            ' temperatures before the calculation uses it.
                            If Not pdc_mf.ConoscoTemperaturaTerreno OrElse progettoCorrente.DecretoNaevlarixLombardia Then
                                pdc_mf.CalcolaTemperaturaTerreno(progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO)
                            End If
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' With the tabular option, a distribution efficiency of exactly 0 is a critical error.
    ''' </summary>
    Private Sub Epix5_Controllo_SI_H_Idronici_Distribuzione_Tabellare_EtaD()
        'Se è stato selezionato “Tabellare” non deve essere >0.0

        On Error Resume Next

        For Each si_h As cl_SistemaImpiantistico_H In Me.SistemiImpiantistici_H
            If si_h.IsIdronico Then
                If si_h.DistribuzioneIdronica.Si_Distribuzione_Tabellare_2013 Then
                    If si_h.DistribuzioneIdronica.EtaD = 0.0 Then
                        Dim err As New clErrore
                        err.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                        err.Descrizione = My.Resources.Resources.Il_rendimento_di_distribuzione & si_h.Nome & My.Resources.Resources._è_nullo_È_necessario_selezion
                        err.Grave = True
                        err.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(err)
                        err = Nothing
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' A hot-water solar panel must be linked to an accumulator; a panel linked only to a generator
    ''' is reported and not treated as a cascade.
    ''' </summary>
    Private Sub Epix5_Controllo_SolariTermici_W_abbiano_Accumulo()
        'Solare termico [W]: in caso di errore gestire nel seguente modo:
        'se il sistema impiantistico associato NON È’ connesso ad un accumulo e NON è connesso al generatore: ERRORE BLOCCANTE:
        'F_040_CT.xxxxZ_05 Le celle di input non sono correttamente compilate, controlla l'associazione dei servizi ai sistemi impiantistici.
        'quindi, in questo caso, è necessariamente il sistema solare termico che, in mancanza di un accumulo,
        'deve essere ricondotto al generatore

        On Error Resume Next

        For Each s As TERMOLOG.Archivi.cl_SolareTermico In Me.SolariTermici
            If s.boolServoW Then
                ' Both the accumulator flag and a non-empty accumulator GUID are required; either
                ' one missing is a blocking error for a hot-water panel.
                If Not (s.boolHoAccumulo And s.GUID_ACCUMULO <> "") Then
                    '02/08/2022 il "LINK" DEL SOLARE TERMICO DEVE AVVENIRE SOLO SE COLLEGATO AD UN ACCUMULO INDIPENDENTEMENTE SE ESSO HA ACCUMULO O HA UN COLLETTORE
                    'ERRORE BLOCCANTE:
                    'F_040_CT.xxxxZ_05
                    'Le celle di input non sono correttamente compilate, controlla l'associazione dei servizi ai sistemi impiantistici.

                    'A valle di questa problematica non è possibile gestire questo collegamento come “in cascata”.
                    Dim err As New clErrore
                    err.Categoria = clErrore.E_CATEGORIA.SOLARE_TERMICO
                    err.Descrizione = My.Resources.Resources.Il_pannello_solare_termico0 & s.Nome & My.Resources.Resources._non_è_correttamente_collegato
                    err.Grave = True
                    err.ErroreDiCalcolo = True
                    Me.gestioneProblematiche.Add(err)
                    err = Nothing
                End If
            End If
        Next

    End Sub

    Private Sub Epix5_Controllo_CentraliInCombinataConCollegamentoAdAccumulo_Ha_Accumulo()
        'Controllo dei collegamenti agli accumuli:
        'controllare che le centrali in combinata con collegamento ad accumulo abbiano un accumulo

        On Error Resume Next
        Dim haAccumulo As Boolean ' 20210514

        For Each c As cl_CentraleTermica In Me.CentraliTermiche
            If c.Serve_H AndAlso c.Serve_W Then
                ' Only combined heating and hot-water plants without instantaneous-priority
                ' hot-water production need an accumulator.
                If Not c.CasoHW_ConPriorita_ProduzioneIstantaneaW Then 'CASO HW CON ACCUMULO
                    'loop sul vettore degli ACCUMULI PER ricavare quello che serve ALLA CENTRALE
                    For Each a As cl_Accumulo In Me.Edificio.Get_Accumuli_Attivi(StatoIMPIANTO)
                        ' Only a STANDARD accumulator linked to this plant counts, and the search
                        ' stops at the first match.
                        If a.GUIDCentrale = c.GUID AndAlso a.Tipo = cl_Accumulo.E_TIPO.STANDARD Then 'D.E. 09 GIUGNO 2010, N. 5263
                            haAccumulo = True
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Flags a UTA that is linked to more than one heating plant or more than one cooling plant,
    ''' then makes sure every air system served by a UTA has primary ducts.
    ''' </summary>
    Private Sub Epix5_Controllo_UTA_CentraliTermiche_per_Servizio_1_a_1()
        'Correlazione con la UTA (mettere ad Errore Critico):
        '"F.028_UTA.xxxxZ_04 (INFO): La centrale dell'impianto "xxx" è connessa ad una UTA o solare termico!  Verificare il ruolo di tale Raffrescatore e salvare il progetto."
        '"F.028_UTA.xxxxZ_05 (INFO): Il sistema di diffusione dell'impianto "xxx" è connessa ad una UTA o solare termico!  Verificare il ruolo di tale Raffrescatore e salvare il progetto."

        On Error Resume Next

        ' The UTAs are always read from the "STATODIFATTO" state here, not from StatoIMPIANTO.
        For Each uta As cl_UTA In Me.Edificio.Get_UTA_Attive("STATODIFATTO")
            Dim n_cui_connessa_H As Integer = 0
            Dim n_cui_connessa_C As Integer = 0

            For Each c As cl_CentraleTermica In Me.CentraliTermiche
                If c.Serve_H And c.GUID_UTA = uta.GUID Then n_cui_connessa_H += 1
                ' When the building is declared without a cooling system, cooling links are not
                ' counted, so no cooling error can be raised.
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    If c.Serve_C And c.GUID_UTA = uta.GUID Then n_cui_connessa_C += 1
                End If
            Next
            If n_cui_connessa_H > 1 Then
                Dim err As New clErrore
                err.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                err.Descrizione = My.Resources.Resources.La_UTA & uta.Nome & My.Resources.Resources._risulta_connessa_a_più_di_un_
                err.Grave = True
                err.ErroreDiCalcolo = True
                gestioneProblematiche.Add(err)
                err = Nothing
            End If
            If n_cui_connessa_C > 1 Then
                Dim err As New clErrore
                err.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                err.Descrizione = My.Resources.Resources.La_UTA & uta.Nome & My.Resources.Resources._risulta_connessa_a_più_di_un_0
                err.Grave = True
                err.ErroreDiCalcolo = True
                gestioneProblematiche.Add(err)
                err = Nothing
            End If
        Next

        'inoltre per il calcolo:
        'nel caso di HEmissione = 'ARIA'
        'i calcoli verranno fatti direttamente a partire dall'UTA
        'se esiste una UTA (esplodendo il sistema impiantistico idronico, che certamente esisterà)
        'in tal caso NON è necessario inserire un canale primario
        'che sia immissione o estrazione
        'in quanto le componenti di UTA già lo prevedono
        For Each si As cl_SistemaImpiantistico_H In Me.SistemiImpiantistici_H
            If si.IsAeraulico Then
                'esploderanno gli emettitori ad aria che hanno
                'una UTA tra gli input
                If Edificio.Get_SistemaImpiantistico_HaUTA(clDati.E_SINGOLO_SERVIZIO.H, si.GUID, "STATODIFATTO") Then
                    Dim uta As cl_UTA = Edificio.Get_UTA_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, si.GUID, "STATODIFATTO")
                    Dim immissione As Boolean = False
                    Dim estrazione As Boolean = False
                    ' True selects the supply primary and False the extraction primary, matching
                    ' MANDATA and ESTRAZIONE in the placeholder ducts.
                    Dim t_in As clTubazione_Aria = si.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(True)

                    ' A missing primary duct is added and then counts as connected, so placeholder
                    ' secondaries are created for it as well.
                    If t_in Is Nothing Then
                        si.DistribuzioneAeraulica.AggiungiCanalePrimario(True)
                        immissione = True
                    Else
                        immissione = t_in.ConnessioneLogica
                        ' A velocity of zero or below is replaced by 4, the same value given to
                        ' placeholder ducts.
                        If t_in.v <= 0 Then t_in.v = 4
                    End If

                    Dim t_out As clTubazione_Aria = si.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(False)
                    If t_out Is Nothing Then
                        si.DistribuzioneAeraulica.AggiungiCanalePrimario(False)
                        estrazione = True
                    Else
                        estrazione = t_out.ConnessioneLogica
                        If t_out.v <= 0 Then t_out.v = 4
                    End If

                    'se uno qualsiasi dei due è true
                    'allora aggiungi tubazioni secondarie fittizie
                    If immissione OrElse estrazione Then
                        Epix5_Controllo_UTA_CentraliTermiche_per_Servizio_1_a_1_TuboSec(si, immissione, estrazione)
                    End If
                End If
            End If
        Next

        For Each si As cl_SistemaImpiantistico_C In Me.SistemiImpiantistici_C
            If si.IsAeraulico Then
                'esploderanno gli emettitori ad aria che hanno
                'una UTA tra gli input
                If Edificio.Get_SistemaImpiantistico_HaUTA(clDati.E_SINGOLO_SERVIZIO.C, si.GUID, "STATODIFATTO") Then
                    Dim uta As cl_UTA = Edificio.Get_UTA_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.C, si.GUID, "STATODIFATTO")
                    Dim immissione As Boolean = False
                    Dim estrazione As Boolean = False

                    Dim t_in As clTubazione_Aria = si.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(True)
                    If t_in Is Nothing Then
                        si.DistribuzioneAeraulica.AggiungiCanalePrimario(True)
                        immissione = True
                    Else
                        immissione = t_in.ConnessioneLogica
                        If t_in.v <= 0 Then t_in.v = 4
                    End If

                    Dim t_out As clTubazione_Aria = si.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(False)
                    If t_out Is Nothing Then
                        si.DistribuzioneAeraulica.AggiungiCanalePrimario(False)
                        estrazione = True
                    Else
                        estrazione = t_out.ConnessioneLogica
                        If t_out.v <= 0 Then t_out.v = 4
                    End If

                    'se uno qualsiasi dei due è true
                    'allora aggiungi tubazioni secondarie fittizie
                    If immissione OrElse estrazione Then
                        Epix5_Controllo_UTA_CentraliTermiche_per_Servizio_1_a_1_TuboSec(si, immissione, estrazione)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' For every active heating branch of a heated zone served by this system, adds at most one
    ''' placeholder supply duct and one placeholder extraction duct. The primary ducts are expected
    ''' to exist already, because the caller adds them when they are missing.
    ''' </summary>
    Private Sub Epix5_Controllo_UTA_CentraliTermiche_per_Servizio_1_a_1_TuboSec(ByVal SI_H As cl_SistemaImpiantistico_H, ByVal immissione As Boolean, ByVal estrazione As Boolean)
        'non stiamo controllando se vi sia o meno la connessione logica:
        'se c'è la connessione logica dobbiamo comunque mettere la segmentazione
        'in quanto il canale primario verrà comunque rimosso

        On Error Resume Next
        Dim haFittiziImmissione As Boolean = SI_H.DistribuzioneAeraulica.Tubazioni.HaTubiSecondariFittizi(True)
        Dim haFittiziEstrazione As Boolean = SI_H.DistribuzioneAeraulica.Tubazioni.HaTubiSecondariFittizi(False)

        ' Branches are read from StatoIMPIANTO_H, and only those whose system GUID matches this
        ' system are used.
        For Each zNR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
            For Each rH As cl_Ramificazione_H In zNR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)
                If SI_H.GUID = rH.GUID_SI Then
                    'può succedere che SI_H abbia già un secondario fittizio (il progettista potrebbe anche inserirne uno fittizio)
                    'e che la zona NR sia già inserita in tale tubo. Per aggirare il problema faccio iterare la generazione del canale
                    'se e solo se aggiunta c'è connessione logica a monte
                    If immissione Then
                        ' Skipped when the system already had a placeholder secondary supply duct
                        ' before this run, so a duct entered by the designer is not duplicated and
                        ' every served zone gets its own duct.
                        If Not haFittiziImmissione Then
                            Dim t_in As New clTubazione_Aria
                            t_in.Appartenenza = clTubazione_Aria.E_APPARTENENZA.NON_DEFINITA
                            t_in.bool_Canale_Di_SI_Principale = False
                            t_in.GUID_appartenenza = SI_H.GUID
                            t_in.Descrizione = My.Resources.Resources.Canale_fittizio_di_distribuzio
                            t_in.boolCondottaRettangolare = True
                            t_in.boolCondutturaIsolata = False
                            t_in.Tipologia = clTubazione_Aria.E_Tipologia.Condotta_di_immissione
                            t_in.Disposizione = clTubazione_Aria.E_Disposizione.INCASSATA_PARETE
                            t_in.cmbColorazioneCanale = clTubazione_Aria.E_Colorazione_Canale.SENZA_CLASSIFICAZIONE
                            ' Length, base, height and diameter are kept tiny but nonzero, so the
                            ' duct exists in the network without adding real geometry.
                            t_in.Lunghezza = 0.001
                            t_in.DiametroInterno = 1
                            t_in.boolRicavaDiametroInterno = False
                            t_in.cmbApplicazioni = clTubazione_Aria.E_Applicazioni.ALTRO
                            t_in.q = 0
                            t_in.ID_ZNR_Serra = 0
                            t_in.ConnessioneLogica = True
                            t_in.v = 4
                            t_in.base = 0.001
                            t_in.altezza = 0.001
                            t_in.Spessore = 0.0001
                            t_in.LambdaD = 1
                            t_in.DiametroEsternoEquivalente = 0.001
                            t_in.U = 1.0
                            ' Links the placeholder duct to the zone whose branch triggered it.
                            t_in.listaID_ZoneClimatizzate.Add(zNR.Id)
                            ' The new duct is registered on the main primary supply duct, so that
                            ' duct must exist at this point.
                            SI_H.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(True).listaGUID_Canali_di_distribuzione_alla_zona.Add(t_in.GUID)
                            SI_H.DistribuzioneAeraulica.Tubazioni.Add(t_in)
                        End If
                    End If
                    ' Same rule as for supply, applied to extraction, with both conditions
                    ' combined in one test.
                    If estrazione And Not haFittiziEstrazione Then
                        Dim t_out As New clTubazione_Aria
                        t_out.Appartenenza = clTubazione_Aria.E_APPARTENENZA.NON_DEFINITA
                        t_out.bool_Canale_Di_SI_Principale = False
                        t_out.GUID_appartenenza = SI_H.GUID
                        t_out.Descrizione = My.Resources.Resources.Canale_fittizio_di_distribuzio
                        t_out.boolCondottaRettangolare = True
                        t_out.boolCondutturaIsolata = False
                        t_out.Tipologia = clTubazione_Aria.E_Tipologia.Condotta_di_estrazione
                        t_out.Disposizione = clTubazione_Aria.E_Disposizione.INCASSATA_PARETE
                        t_out.cmbColorazioneCanale = clTubazione_Aria.E_Colorazione_Canale.SENZA_CLASSIFICAZIONE
                        t_out.Lunghezza = 0.001
                        t_out.DiametroInterno = 1
                        t_out.boolRicavaDiametroInterno = False
                        t_out.cmbApplicazioni = clTubazione_Aria.E_Applicazioni.ALTRO
                        t_out.q = 0
                        t_out.ID_ZNR_Serra = 0
                        t_out.ConnessioneLogica = True
                        t_out.v = 4
                        t_out.base = 0.001
                        t_out.altezza = 0.001
                        t_out.Spessore = 0.0001
                        t_out.LambdaD = 1
                        t_out.DiametroEsternoEquivalente = 0.001
                        t_out.U = 1.0
                        t_out.listaID_ZoneClimatizzate.Add(zNR.Id)
                        SI_H.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(False).listaGUID_Canali_di_distribuzione_alla_zona.Add(t_out.GUID)
                        SI_H.DistribuzioneAeraulica.Tubazioni.Add(t_out)
                    End If
                End If
            Next
        Next

    End Sub
#End Region

End Class
