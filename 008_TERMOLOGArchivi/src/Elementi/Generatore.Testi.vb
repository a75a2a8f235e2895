' Turns the generator archive's enumerated values into Italian display labels, and turns a fuel
' label back into its value. It also copies one archived generator record into calculation
' objects: a heat pump for heating, a heat pump for cooling, a district-heating generator and an
' electric generator. Each import routine builds a fresh Generatore, fills it with RetrieveFromId
' from the database named by Strumenti.Programma.Nome_db(), then copies its properties onto the
' caller's object. Fuel enums pass through Testo_Combustibile on the way. Every method runs under
' On Error Resume Next, so a failure leaves a partial result and never raises to the caller.
Option Explicit On

Imports System
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Strumenti
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.Elementi

Namespace Elementi

    Partial Public Class Generatore
        Inherits Base
        Implements IXmlSerializable
        Implements ICloneable

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente di Tipo di Produzione.
        ''' </summary>
        ''' <param name="TipoProduzione"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_TipoProduzione(TipoProduzione As E_TIPO_PRODUZIONE) As String
            ' On Error Resume Next, here and in every method of the class, skips any runtime error
            ' to the next statement; the function then returns whatever its result variable holds
            ' at that point.
            On Error Resume Next

            ' Starting from the empty string is what any enum value not listed below returns; a
            ' value other than ISTANTANEA or ACCUMULO yields "".
            Testo_TipoProduzione = ""

            ' A production type maps to its Italian label, instantaneous or internal storage.
            Select Case TipoProduzione
                Case E_TIPO_PRODUZIONE.ISTANTANEA
                    Testo_TipoProduzione = "Istantanea"
                Case E_TIPO_PRODUZIONE.ACCUMULO
                    Testo_TipoProduzione = "Ad accumulo interno"
            End Select
        End Function

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente della tipologia  del bollitore/scalda acqua elettrico.
        ''' </summary>
        ''' <param name="tipobollitore"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_TipoBollitore(tipobollitore As E_TIPO_BOLLITORE) As String
            On Error Resume Next

            ' The empty default covers every boiler kind not matched below.
            Testo_TipoBollitore = ""

            ' Three boiler kinds are labelled: electric, direct-fired open chamber and
            ' direct-fired condensing.
            Select Case tipobollitore
                Case E_TIPO_BOLLITORE.ELETTRICO
                    Testo_TipoBollitore = "Elettrico"
                Case E_TIPO_BOLLITORE.CAMERA_APERTA
                    Testo_TipoBollitore = "A fuoco diretto a camera aperta"
                Case E_TIPO_BOLLITORE.CONDENSAZIONE
                    Testo_TipoBollitore = "A fuoco diretto a condensazione"
            End Select
        End Function

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente dele tipologia   di generatore domestico.
        ''' </summary>
        ''' <param name="tipoApparecchio"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_TipoApparecchio(tipoApparecchio As E_TIPO_APPARECCHIO) As String
            On Error Resume Next

            ' Unlisted appliance kinds keep this empty default.
            Testo_TipoApparecchio = ""

            ' Two appliance kinds are labelled, gas generator or boiler.
            Select Case tipoApparecchio
                Case E_TIPO_APPARECCHIO.GAS
                    Testo_TipoApparecchio = "Generatore a gas"
                Case E_TIPO_APPARECCHIO.BOLLITORE
                    Testo_TipoApparecchio = "Bollitore"
            End Select

        End Function
        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente della tipologia  di modulazione:
        ''' </summary>
        ''' <param name="tipoModulazione"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_TipoModulazione(tipoModulazione As E_TIPO_MODULAZIONE) As String
            On Error Resume Next

            ' Any modulation value other than the two below returns this empty string.
            Testo_TipoModulazione = ""

            ' Air-and-gas modulation is told apart from gas-only modulation.
            Select Case tipoModulazione
                Case E_TIPO_MODULAZIONE.ARIA_GAS
                    Testo_TipoModulazione = "Modulazione di aria e di gas"
                Case E_TIPO_MODULAZIONE.GAS
                    Testo_TipoModulazione = "Modulazione solo di gas"
            End Select
        End Function

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente della   tipologia standard - condensazione.
        ''' </summary>
        ''' <param name="tipo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Tipo(tipo As E_TIPO_STD_COND) As String
            On Error Resume Next

            ' Values other than STANDARD and CONDENSAZIONE return the empty string.
            Testo_Tipo = ""

            Select Case tipo
                Case E_TIPO_STD_COND.STANDARD
                    Testo_Tipo = "Standard"
                Case E_TIPO_STD_COND.CONDENSAZIONE
                    Testo_Tipo = "Condensazione"
            End Select
        End Function

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente della utilizzo.
        ''' </summary>
        ''' <param name="utilizzo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Utilizzo(utilizzo As E_UTILIZZO) As String
            On Error Resume Next

            ' Only four usage values get a long label; RISCALDAMENTO_RAFFRESCAMENTO and
            ' RISCALDAMENTO_RAFFRESCAMENTO_ACS, which Testo_UtilizzoShort does code, fall through
            ' to "" here.
            Testo_Utilizzo = ""

            Select Case utilizzo
                Case E_UTILIZZO.RISCALDAMENTO
                    Testo_Utilizzo = "Solo riscaldamento"
                Case E_UTILIZZO.ACS
                    Testo_Utilizzo = "Solo acqua calda sanitaria"
                Case E_UTILIZZO.RISCALDAMENTO_ACS
                    Testo_Utilizzo = "Riscaldamento ed acqua calda sanitaria"
                Case E_UTILIZZO.RAFFRESCAMENTO
                    Testo_Utilizzo = "Raffrescamento"
            End Select
        End Function

        ''' <summary>
        ''' Gives a short usage code joined with "+": heating is H, domestic hot water W and cooling
        ''' C, so heating with cooling and hot water becomes "H+C+W"; unlisted values return "".
        ''' </summary>
        Public Shared Function Testo_UtilizzoShort(utilizzo As E_UTILIZZO) As String
            On Error Resume Next

            Testo_UtilizzoShort = ""

            Select Case utilizzo
                Case E_UTILIZZO.RISCALDAMENTO
                    Testo_UtilizzoShort = "H"
                Case E_UTILIZZO.ACS
                    Testo_UtilizzoShort = "W"
                Case E_UTILIZZO.RISCALDAMENTO_ACS
                    Testo_UtilizzoShort = "H+W"
                Case E_UTILIZZO.RAFFRESCAMENTO
                    Testo_UtilizzoShort = "C"
                Case E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO
                    Testo_UtilizzoShort = "H+C"
                Case E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS
                    Testo_UtilizzoShort = "H+C+W"
            End Select
        End Function
        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente della posizione del generatore.
        ''' </summary>
        ''' <param name="posizione"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Posizione(posizione As E_POSIZIONE_GEN) As String
            On Error Resume Next

            ' Positions other than wall-mounted or floor-standing keep the empty label.
            Testo_Posizione = ""

            Select Case posizione
                Case E_POSIZIONE_GEN.MURALE
                    Testo_Posizione = "Murale"
                Case E_POSIZIONE_GEN.BASAMENTO
                    Testo_Posizione = "A basamento"
            End Select
        End Function


        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente della C installazione del generatore
        ''' </summary>
        ''' <param name="Installazione"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Installazione(Installazione As E_INSTALLAZIONE_GEN) As String
            On Error Resume Next

            ' Any installation value outside the four cases returns "".
            Testo_Installazione = ""

            ' Four installation places are labelled, including the combined indoor/outdoor case.
            Select Case Installazione
                Case E_INSTALLAZIONE_GEN.INTERNO
                    Testo_Installazione = "Interno"
                Case E_INSTALLAZIONE_GEN.ESTERNO
                    Testo_Installazione = "Esterno"
                Case E_INSTALLAZIONE_GEN.CENTRALE
                    Testo_Installazione = "Centrale termica"
                Case E_INSTALLAZIONE_GEN.INTERNO_ESTERNO
                    Testo_Installazione = "Interno/Esterno"
            End Select
        End Function
        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente del fluido.
        ''' </summary>
        ''' <param name="Fluido"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Fluido(Fluido As E_FLUIDO) As String
            On Error Resume Next

            ' Fluids other than air and water return the empty string.
            Testo_Fluido = ""

            Select Case Fluido
                Case E_FLUIDO.ARIA
                    Testo_Fluido = "Aria"
                Case E_FLUIDO.ACQUA
                    Testo_Fluido = "Acqua"
            End Select
        End Function

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente del funzionamento.
        ''' </summary>
        ''' <param name="Funzionamento"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Funzionamento(Funzionamento As E_FUNZIONAMENTO) As String
            On Error Resume Next

            ' The empty default covers any operating mode not listed.
            Testo_Funzionamento = ""

            ' Four operating modes: single stage, multistage modulating, steps, and inverter.
            Select Case Funzionamento
                Case E_FUNZIONAMENTO.MONOSTADIO
                    Testo_Funzionamento = "Monostadio"
                Case E_FUNZIONAMENTO.MULTISTADIO_MODULANTE
                    Testo_Funzionamento = "Multistadio modulante"
                Case E_FUNZIONAMENTO.GRADINI
                    Testo_Funzionamento = "Gradini"
                Case E_FUNZIONAMENTO.INVERTER
                    Testo_Funzionamento = "Inverter"
            End Select
        End Function

        ''' <summary>
        ''' Generator typology is shown as "Tipo A", "Tipo B" or "Tipo C"; unlisted values give "".
        ''' </summary>
        Public Shared Function Testo_Tipologia(Tipologia As E_TIPOLOGIA_GEN) As String
            On Error Resume Next

            Testo_Tipologia = ""

            Select Case Tipologia
                Case E_TIPOLOGIA_GEN.TIPOA
                    Testo_Tipologia = "Tipo A"
                Case E_TIPOLOGIA_GEN.TIPOB
                    Testo_Tipologia = "Tipo B"
                Case E_TIPOLOGIA_GEN.TIPOC
                    Testo_Tipologia = "Tipo C"
            End Select
        End Function

        ''' <summary>
        ''' The star class runs from one to four, with the singular "stella" used only for one;
        ''' unlisted values give "".
        ''' </summary>
        Public Shared Function Testo_Classificazione(Classificazione As E_CLASSIFICAZIONE_GEN) As String
            On Error Resume Next

            Testo_Classificazione = ""

            Select Case Classificazione
                Case E_CLASSIFICAZIONE_GEN.STELLA_1
                    Testo_Classificazione = "1 stella"
                Case E_CLASSIFICAZIONE_GEN.STELLE_2
                    Testo_Classificazione = "2 stelle"
                Case E_CLASSIFICAZIONE_GEN.STELLE_3
                    Testo_Classificazione = "3 stelle"
                Case E_CLASSIFICAZIONE_GEN.STELLE_4
                    Testo_Classificazione = "4 stelle"
            End Select
        End Function


        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente del combustibile.
        ''' </summary>
        ''' <param name="Combustibile"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Combustibile(Combustibile As E_COMBUSTIBILE_GEN) As String
            ' Unlike the functions above, each case returns directly and Case Else returns "", so
            ' an unlisted fuel gets the empty label without an earlier assignment.
            On Error Resume Next

            ' These labels are exactly the lowercase keys that FromTestoToCombustibile matches
            ' after ToLower, so a label produced here converts back to the same fuel;
            ' "Biomasse-Pellet" becomes "biomasse-pellet" and then BIOMASSE_PELLET.
            Select Case Combustibile
                Case E_COMBUSTIBILE_GEN.METANO
                    Return "Metano"
                Case E_COMBUSTIBILE_GEN.GASOLIO
                    Return "Gasolio"
                Case E_COMBUSTIBILE_GEN.GPL
                    Return "GPL"
                Case E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE
                    Return "Olio combustibile"
                Case E_COMBUSTIBILE_GEN.ETANO
                    Return "Etano"
                Case E_COMBUSTIBILE_GEN.PROPANO
                    Return "Propano"
                Case E_COMBUSTIBILE_GEN.BUTANO
                    Return "Butano"
                Case E_COMBUSTIBILE_GEN.BIOMASSE_PELLET
                    Return "Biomasse-Pellet"
                Case E_COMBUSTIBILE_GEN.BIOMASSE_LEGNA
                    Return "Biomasse-Legna"
                Case E_COMBUSTIBILE_GEN.ENERGIA_ELETTRICA
                    Return "Energia elettrica"
                Case E_COMBUSTIBILE_GEN.TELERISCALDAMENTO
                    Return "Combustibile per Teleriscaldamento"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        '''  Restituisce il combustibile a partire dalla sua descrizione.
        ''' </summary>
        ''' <param name="Combustibile"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function FromTestoToCombustibile(Combustibile As String) As E_COMBUSTIBILE_GEN
            ' The input is lowered before matching, so "METANO", "Metano" and "metano" all give
            ' METANO; otherwise the text must match exactly, because no spaces are trimmed.
            On Error Resume Next

            Select Case Combustibile.ToLower()
                Case "metano"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.METANO
                Case "gasolio"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.GASOLIO
                Case "gpl"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.GPL
                Case "olio combustibile"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE
                Case "etano"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.ETANO
                Case "propano"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.PROPANO
                Case "butano"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.BUTANO
                Case "biomasse-pellet"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.BIOMASSE_PELLET
                Case "biomasse-legna"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.BIOMASSE_LEGNA
                Case "energia elettrica"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.ENERGIA_ELETTRICA
                Case "combustibile per teleriscaldamento"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.TELERISCALDAMENTO
                ' Two labels with no counterpart in Testo_Combustibile, district-cooling fuel and
                ' municipal solid waste, are folded into TELERISCALDAMENTO; converting them back
                ' to text gives "Combustibile per Teleriscaldamento".
                Case "combustibile per teleraffrescamento"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.TELERISCALDAMENTO
                Case "rifiuti solidi urbani"
                    FromTestoToCombustibile = E_COMBUSTIBILE_GEN.TELERISCALDAMENTO
                ' Unrecognised text reaches this branch; should the conversion raise an error, On
                ' Error Resume Next skips it and the function returns its result variable's
                ' current value, the enum default of zero.
                Case Else
                    FromTestoToCombustibile = CType(CInt(""), E_COMBUSTIBILE_GEN)
            End Select
        End Function

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente del Bruciatore.
        ''' </summary>
        ''' <param name="Bruciatore"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Bruciatore(Bruciatore As E_BRUCIATORE) As String
            On Error Resume Next


            ' Two burner kinds are labelled, atmospheric or forced-air; Case Else sets the empty
            ' label explicitly instead of relying on a prior default.
            Select Case Bruciatore
                Case E_BRUCIATORE.ATMOSFERICO
                    Testo_Bruciatore = "Atmosferico"
                Case E_BRUCIATORE.ARIASOFFIATA
                    Testo_Bruciatore = "Ad aria soffiata"
                Case Else
                    Testo_Bruciatore = ""
            End Select
        End Function

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente del Tipo di ventilatore.
        ''' </summary>
        ''' <param name="Ventilatore"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Ventilatore(Ventilatore As E_TIPOVENTILATORE) As String
            On Error Resume Next

            Testo_Ventilatore = ""

            ' Four fan options are labelled; three of them describe the combustion-air fan and
            ' burner auxiliaries for gas, gas oil, or fuel oil with a heater.
            Select Case Ventilatore
                Case E_TIPOVENTILATORE.NESSUN_VENTILATORE
                    Testo_Ventilatore = "Nessun ventilatore"
                Case E_TIPOVENTILATORE.VENTILATORE_GAS
                    Testo_Ventilatore = "Ad aria comburente ed ausiliari bruciatore (gas)"
                Case E_TIPOVENTILATORE.VENTILATORE_GASOLIO
                    Testo_Ventilatore = "Ad aria comburente ed ausiliari bruciatore (gasolio)"
                Case E_TIPOVENTILATORE.VENTILATORE_OLIO_COMBUSTIBILE_CON
                    Testo_Ventilatore = "Ad aria comburente ed ausiliari bruciatore (olio combustibile) con riscaldatore"
            End Select
        End Function

        ''' <summary>
        '''  Restituisce la stringa in linguaggio corrente della tipologia di isolamento dell'invilucro.
        ''' </summary>
        ''' <param name="Isolamento"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Testo_Isolamento(Isolamento As E_ISOLAMENTOINVOLUCRO) As String
            On Error Resume Next

            Testo_Isolamento = ""

            ' Five envelope insulation classes, from high-efficiency well insulated down to
            ' uninsulated; any other value gives "".
            Select Case Isolamento
                Case E_ISOLAMENTOINVOLUCRO.GENERATORE_ALTO_BEN_ISOLATO
                    Testo_Isolamento = "Generatore alto rendimento, ben isolato"
                Case E_ISOLAMENTOINVOLUCRO.GENERATORE_BEN_ISOLATO_MANTENUTO
                    Testo_Isolamento = "Generatore ben isolato e mantenuto"
                Case E_ISOLAMENTOINVOLUCRO.GENERATORE_VECCHIO_MEDIO
                    Testo_Isolamento = "Generatore vecchio, isolamento medio"
                Case E_ISOLAMENTOINVOLUCRO.GENERATORE_VECCHIO_SCADENTE
                    Testo_Isolamento = "Generatore vecchio, isolamento scadente"
                Case E_ISOLAMENTOINVOLUCRO.GENERATORE_NON_ISOLATO
                    Testo_Isolamento = "Generatore non isolato"
            End Select
        End Function

        ''' <summary>
        ''' Fills a heat-pump object used for heating from the archive record IDGeneratore. The
        ''' default thetacutoff of -1000 marks the argument as not supplied. Errors at any step are
        ''' skipped, so a record that fails to load leaves the target partly filled.
        ''' </summary>
        Public Shared Sub ImportaDaArchivio_PompaCalore_Riscaldamento(istanzaGeneratore As clPompaDiCalore, IDGeneratore As String, Optional thetacutoff As Double = -1000)

            On Error Resume Next
            ' A fresh Generatore is loaded from the database whose name
            ' Strumenti.Programma.Nome_db() returns; every value below is read from its
            ' properties.
            Dim objDittaArchivio As New Generatore
            objDittaArchivio.RetrieveFromId(Strumenti.Programma.Nome_db(), IDGeneratore)
            With objDittaArchivio
                ' The display name joins brand and model with one space; brand "X" and model "Y"
                ' give "X Y".
                istanzaGeneratore.NomeGeneratore = .Marca & " " & .Nome
                istanzaGeneratore.Marca = .Marca
                istanzaGeneratore.Modello = .Nome
                istanzaGeneratore.Descrizione = .Descrizione
                ' The target stores the fuel as its Italian label, obtained through
                ' Testo_Combustibile from the record's enum.
                istanzaGeneratore.Combustibile = Testo_Combustibile(.Combustibile)

                ' A scratch heat pump, built with empty names, category COGENERAZIONE and service
                ' H, only parses the archived PompaCalore XML so its values can be read before the
                ' target is changed.
                Dim pompaCaldaia As clPompaDiCalore = New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                'gestione pompa di calore: 
                pompaCaldaia.FromXMLNew(.PompaCalore)
                Dim pompastr As String = ""
                ' The pump type decides the generator category: absorption gives the direct-fired
                ' absorption heat-pump category and compression gives vapour compression; any
                ' other type leaves both TipoPompa and categoria as they were.
                Select Case pompaCaldaia.TipoPompa
                    Case clPompaDiCalore.E_TipoPompa.Assorbimento
                        istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento
                        istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                    Case clPompaDiCalore.E_TipoPompa.Compressione
                        istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                        istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                End Select

                istanzaGeneratore.TemperaturaMandataProgetto = pompaCaldaia.TemperaturaMandataProgetto
                istanzaGeneratore.TemperaturaRitornoProgetto = pompaCaldaia.TemperaturaRitornoProgetto
                ' The mean test temperature is the average of design supply and return; 45 and 35
                ' give 40.
                istanzaGeneratore.TemperaturaMediaProva = (istanzaGeneratore.TemperaturaMandataProgetto + istanzaGeneratore.TemperaturaRitornoProgetto) / 2


                istanzaGeneratore.AusiliariElettrici_H_C = pompaCaldaia.AusiliariElettrici_H_C
                ' The target then parses the same XML itself; this runs after the assignments
                ' above, so anything it sets from the XML overrides them.
                istanzaGeneratore.FromXMLNew(.PompaCalore)

                ' Only a caller value above the -1000 marker replaces ThetaCutOff, so leaving out
                ' the argument keeps whatever the XML set.
                If thetacutoff > -1000 Then
                    istanzaGeneratore.ThetaCutOff = thetacutoff
                End If

                ' For this heating import, services that include cooling are reduced: HC becomes H
                ' and HCW becomes HW; every other service stays as loaded.
                If istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC _
                     OrElse istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW Then
                    Select Case istanzaGeneratore.Servizio
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                            istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                            istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    End Select
                End If

                pompaCaldaia = Nothing
            End With
        End Sub

        ''' <summary>
        ''' The cooling import loads the record and picks pump type and category the same way as the
        ''' heating import. It then copies fields one by one from the scratch object instead of
        ''' having the target parse the XML, keeps the archived service with cooling included, and
        ''' does not recompute TemperaturaMediaProva.
        ''' </summary>
        Public Shared Sub ImportaDaArchivio_PompaCalore_Raffrescamento(istanzaGeneratore As clPompaDiCalore, IDGeneratore As String, Optional thetacutoff As Double = -1000)

            On Error Resume Next
            ' The record comes from the same database name used by the other import routines.
            Dim objDittaArchivio As New Generatore
            objDittaArchivio.RetrieveFromId(Strumenti.Programma.Nome_db(), IDGeneratore)
            With objDittaArchivio
                istanzaGeneratore.NomeGeneratore = .Marca & " " & .Nome
                istanzaGeneratore.Marca = .Marca
                istanzaGeneratore.Modello = .Nome
                istanzaGeneratore.Descrizione = .Descrizione


                ' This scratch heat pump exists only to parse the archived XML; the target is
                ' filled from its properties below.
                Dim pompaCaldaia As clPompaDiCalore = New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                'gestione pompa di calore: 
                pompaCaldaia.FromXMLNew(.PompaCalore)
                Dim pompastr As String = ""
                Select Case pompaCaldaia.TipoPompa
                    Case clPompaDiCalore.E_TipoPompa.Assorbimento
                        istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento
                        istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                    Case clPompaDiCalore.E_TipoPompa.Compressione
                        istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                        istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                End Select


                ' Service and fuel are taken from the parsed pump as they are, unlike the heating
                ' import, which trims the service and derives the fuel label from the record's
                ' enum.
                istanzaGeneratore.Servizio = pompaCaldaia.Servizio
                istanzaGeneratore.Combustibile = pompaCaldaia.Combustibile
                istanzaGeneratore.FonteEnergia = pompaCaldaia.FonteEnergia
                istanzaGeneratore.TipoPompa = pompaCaldaia.TipoPompa
                istanzaGeneratore.FluidoPompa = pompaCaldaia.FluidoPompa
                istanzaGeneratore.ScopoPompa = pompaCaldaia.ScopoPompa
                istanzaGeneratore.AusiliariElettrici_H_C = pompaCaldaia.AusiliariElettrici_H_C
                ' The RAFF_ fields carry the cooling data and are copied name for name, so the
                ' target mirrors the archived cooling set, including its Cd override flag further
                ' down.
                istanzaGeneratore.RAFF_D_1_1 = pompaCaldaia.RAFF_D_1_1
                istanzaGeneratore.RAFF_D_1_2 = pompaCaldaia.RAFF_D_1_2
                istanzaGeneratore.RAFF_D_1_2_L = pompaCaldaia.RAFF_D_1_2_L
                istanzaGeneratore.RAFF_D_1_3 = pompaCaldaia.RAFF_D_1_3
                istanzaGeneratore.RAFF_D_1_3_Perc = pompaCaldaia.RAFF_D_1_3_Perc
                istanzaGeneratore.RAFF_D_1_4 = pompaCaldaia.RAFF_D_1_4
                istanzaGeneratore.RAFF_D_1_4_Perc = pompaCaldaia.RAFF_D_1_4_Perc

                ' Entries 0 to 3 of the four EER-related arrays are copied; both objects need at
                ' least four entries in each, otherwise the failing assignment is skipped under On
                ' Error Resume Next.
                For i As Integer = 0 To 3
                    istanzaGeneratore.RAFF_EER(i) = pompaCaldaia.RAFF_EER(i)
                    istanzaGeneratore.RAFF_FCEER(i) = pompaCaldaia.RAFF_FCEER(i)
                    istanzaGeneratore.RAFF_T1EER(i) = pompaCaldaia.RAFF_T1EER(i)
                    istanzaGeneratore.RAFF_T2EER(i) = pompaCaldaia.RAFF_T2EER(i)
                Next

                istanzaGeneratore.RAFF_GUE = pompaCaldaia.RAFF_GUE

                istanzaGeneratore.RAFF_PotNom = pompaCaldaia.RAFF_PotNom


                istanzaGeneratore.RAFF_D_2_1 = pompaCaldaia.RAFF_D_2_1
                istanzaGeneratore.RAFF_D_2_2 = pompaCaldaia.RAFF_D_2_2
                istanzaGeneratore.RAFF_D_2_2_L = pompaCaldaia.RAFF_D_2_2_L
                istanzaGeneratore.RAFF_D_2_3 = pompaCaldaia.RAFF_D_2_3
                istanzaGeneratore.RAFF_D_2_3_Perc = pompaCaldaia.RAFF_D_2_3_Perc
                istanzaGeneratore.RAFF_D_2_4 = pompaCaldaia.RAFF_D_2_4
                istanzaGeneratore.RAFF_D_2_4_Perc = pompaCaldaia.RAFF_D_2_4_Perc
                istanzaGeneratore.RAFF_D_2_4_Fatt = pompaCaldaia.RAFF_D_2_4_Fatt
                istanzaGeneratore.RAFF_D_2_5 = pompaCaldaia.RAFF_D_2_5
                istanzaGeneratore.RAFF_D_2_5_Perc = pompaCaldaia.RAFF_D_2_5_Perc
                istanzaGeneratore.RAFF_D_2_6 = pompaCaldaia.RAFF_D_2_6
                istanzaGeneratore.RAFF_D_3_1 = pompaCaldaia.RAFF_D_3_1
                istanzaGeneratore.RAFF_D_3_1_Fatt = pompaCaldaia.RAFF_D_3_1_Fatt
                istanzaGeneratore.RAFF_D_3_1_Teta = pompaCaldaia.RAFF_D_3_1_Teta
                istanzaGeneratore.RAFF_D_3_2 = pompaCaldaia.RAFF_D_3_2
                istanzaGeneratore.RAFF_D_3_2_Perc = pompaCaldaia.RAFF_D_3_2_Perc
                istanzaGeneratore.RAFF_D_3_3 = pompaCaldaia.RAFF_D_3_3
                istanzaGeneratore.RAFF_D_3_3_Perc = pompaCaldaia.RAFF_D_3_3_Perc
                istanzaGeneratore.RAFF_D_3_4 = pompaCaldaia.RAFF_D_3_4
                istanzaGeneratore.RAFF_D_3_4_L = pompaCaldaia.RAFF_D_3_4_L

                istanzaGeneratore.RAFF_D_4_1 = pompaCaldaia.RAFF_D_4_1
                istanzaGeneratore.RAFF_D_4_1_Teta = pompaCaldaia.RAFF_D_4_1_Teta
                istanzaGeneratore.RAFF_D_4_1_Fatt = pompaCaldaia.RAFF_D_4_1_Fatt
                istanzaGeneratore.RAFF_D_4_2 = pompaCaldaia.RAFF_D_4_2
                istanzaGeneratore.RAFF_D_4_2_Perc = pompaCaldaia.RAFF_D_4_2_Perc
                istanzaGeneratore.RAFF_D_4_3 = pompaCaldaia.RAFF_D_4_3
                istanzaGeneratore.RAFF_D_4_3_Teta = pompaCaldaia.RAFF_D_4_3_Teta
                istanzaGeneratore.RAFF_D_4_3_Fatt = pompaCaldaia.RAFF_D_4_3_Fatt
                istanzaGeneratore.RAFF_D_4_4 = pompaCaldaia.RAFF_D_4_4
                istanzaGeneratore.RAFF_D_4_4_Perc = pompaCaldaia.RAFF_D_4_4_Perc
                istanzaGeneratore.RAFF_D_4_5 = pompaCaldaia.RAFF_D_4_5
                istanzaGeneratore.RAFF_Test = pompaCaldaia.RAFF_Test
                istanzaGeneratore.RAFF_Tint = pompaCaldaia.RAFF_Tint
                istanzaGeneratore.RAFF_bool_Test_Fissa = pompaCaldaia.RAFF_bool_Test_Fissa
                istanzaGeneratore.RAFF_Funzionamento = pompaCaldaia.RAFF_Funzionamento
                istanzaGeneratore.RAFF_Cd = pompaCaldaia.RAFF_Cd
                istanzaGeneratore.RAFF_Imponi_Cd = pompaCaldaia.RAFF_Imponi_Cd

                ' Design supply and return are copied, but unlike the heating import no mean test
                ' temperature is derived from them.
                istanzaGeneratore.TemperaturaMandataProgetto = pompaCaldaia.TemperaturaMandataProgetto
                istanzaGeneratore.TemperaturaRitornoProgetto = pompaCaldaia.TemperaturaRitornoProgetto

                ' The same -1000 marker applies: only a supplied cut-off temperature overrides the
                ' archived one.
                If thetacutoff > -1000 Then
                    istanzaGeneratore.ThetaCutOff = thetacutoff
                End If


                pompaCaldaia = Nothing

            End With

        End Sub

        ''' <summary>
        ''' Imports a district-heating record. Identity, weight, material, description and fuel
        ''' label go onto the target, while fpren, fpnren and kem come back only through the ByRef
        ''' arguments, so the caller has to take them from there.
        ''' </summary>
        Public Shared Sub ImportaDaArchivio_Teleriscaldamento(istanzaGeneratore As clTeleriscaldamento, IDGeneratore As Integer, ByRef fpren As Single, ByRef fpnren As Single, ByRef kem As Single)

            On Error Resume Next
            Dim objDittaArchivio As New Generatore
            ' IDGeneratore is an Integer here but goes to the same RetrieveFromId as the String
            ' identifiers in the heat-pump imports.
            objDittaArchivio.RetrieveFromId(Strumenti.Programma.Nome_db(), IDGeneratore)
            With objDittaArchivio
                istanzaGeneratore.NomeGeneratore = .Marca & " " & .Nome
                istanzaGeneratore.Marca = .Marca
                istanzaGeneratore.Modello = .Nome
                istanzaGeneratore.Peso = .Peso
                istanzaGeneratore.Materiale = .Materiale
                istanzaGeneratore.Descrizione = .Descrizione
                istanzaGeneratore.Combustibile = Testo_Combustibile(.Combustibile)
                ' These three record values are written into the caller's variables, not onto
                ' istanzaGeneratore.
                fpren = .fpren
                fpnren = .fpnren
                kem = .kem
            End With
        End Sub

        ''' <summary>
        ''' Imports an electric generator: copies identity fields, picks the generator kind from the
        ''' archived generation system, then sets rated power and a fixed efficiency.
        ''' </summary>
        Public Shared Sub ImportaDaArchivio_EnergiaElettrica(istanzaGeneratore As clGeneratore_EnergiaElettrica, IDGeneratore As Integer)

            On Error Resume Next
            Dim objDittaArchivio As New Generatore
            objDittaArchivio.RetrieveFromId(Strumenti.Programma.Nome_db(), IDGeneratore)
            With objDittaArchivio
                istanzaGeneratore.NomeGeneratore = .Marca & " " & .Nome
                istanzaGeneratore.Marca = .Marca
                istanzaGeneratore.Modello = .Nome
                istanzaGeneratore.Peso = .Peso
                istanzaGeneratore.Materiale = .Materiale
                istanzaGeneratore.Descrizione = .Descrizione
                istanzaGeneratore.Combustibile = Testo_Combustibile(.Combustibile)

                ' BOILER sets cmbTipoGeneratore to 1 and TERMOCONVETTOREELETTRICO sets it to 0;
                ' any other system leaves the target's current value.
                Select Case .SistemaGenerazione

                    Case E_SISTEMA_GENERAZIONE.BOILER
                        istanzaGeneratore.cmbTipoGeneratore = 1
                    Case E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO
                        istanzaGeneratore.cmbTipoGeneratore = 0
                End Select

                ' Rated power comes from the record's PotenzaTarga through SetPn, with both flags
                ' passed as False.
                istanzaGeneratore.SetPn(.PotenzaTarga, False, False)

                ' After the import EtaGn is always 0.75, whatever the archived record holds.
                istanzaGeneratore.EtaGn = 0.75

            End With
        End Sub

    End Class

End Namespace
