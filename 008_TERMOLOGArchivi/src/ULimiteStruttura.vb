' Works out the limit thermal transmittance of a single structure by looking it up through
' LimitiENormative.ritornaU_LEGGE90. A caller first runs E_UnaStruttura_Archivio for a stand-alone
' archive structure, or E_UnaStruttura_Relazione for one inside a project. Either call fills the
' shared private state: the date, the clamped climate-zone index, the limits XML name, the current
' project and the archive flag. CategoriaStruttura and Verso are then set, and
' CalcolaULimite_Struttura or CalcolaULimite_Finestra turns that state into a relation type and a
' structure kind for the lookup. Every routine runs under On Error Resume Next, so a failing
' statement is skipped rather than raised, and a failed lookup leaves the result at 0.
Imports TERMOLOG.Strumenti
Imports System.IO
Public Class ULimiteStruttura


    ''' <summary>
    ''' Set only by E_UnaStruttura_Relazione and cleared by E_UnaStruttura_Archivio. When it is
    ''' Nothing, the lookups rely on the stored XML name instead of the project, and the partition
    ''' test ignores the decree.
    ''' </summary>
    Private Property _progettoCorrente As clProgetto

    Private Property _strutturaDellArchivio As Boolean         'True se sto considerando una struttura dell'archivio
    ''' <summary>
    ''' Read by CalcolaULimite_Struttura_Legge90 to pick the structure kind. It defaults to
    ''' Vetro_Legge192, the first member, which that mapping sends to no structure kind.
    ''' </summary>
    Public Property CategoriaStruttura As Enum_CategoriaStruttura

    ''' <summary>
    ''' Passed as the reference date to every limit lookup; _Anno below only mirrors its year.
    ''' </summary>
    Private Property _Data As Date                            '8.0.2.20
    Private Property _Anno As Integer                         '8.0.2.20
    ''' <summary>
    ''' Zero-based climate-zone index, capped at 5 by E_UnaStruttura_Archivio.
    ''' </summary>
    Private Property _zonaClimatica As Integer
    Private Property _NomeXMLLimiti As String = ""    'al momento riguarda la legge 90, se impostato e disponibile viene usato invece di quello dell'Anno e della ZonaClimatica


    ''' <summary>
    ''' When Verso is altro, NON_DEFINITO or trasparente, E_Una_Partizione_Struttura_Legge90 treats
    ''' the structure as a partition, which fixes the structure limit at 0.8.
    ''' </summary>
    Public Property Verso As ClGlobal.E_VERSO
    ''' <summary>
    ''' Only stores the temporary folder; the limit state stays empty until one of the setup calls
    ''' runs.
    ''' </summary>
    Public Sub New(_folderTemp As String)
        On Error Resume Next
        foldertemp = _folderTemp
    End Sub
#Region "Archivio"
    ''' <summary>
    ''' Only Opaca_verticale, Copertura, Pavimento, Soffitto, Porta, Cassonetto and Finestra are
    ''' mapped to a lookup structure kind; the other members leave that kind at its zero value.
    ''' </summary>
    Public Enum Enum_CategoriaStruttura

        Vetro_Legge192
        Opaca_verticale
        Copertura
        Pavimento
        Porta
        Cassonetto
        Soffitto
        Finestra
        MuroControterra
        PavimentoControterra
        PorticatoNonRiscaldato
    End Enum
    ''' <summary>
    ''' Recomputed on every setup call, from whether the limits XML name is one of the user-only
    ''' names.
    ''' </summary>
    Private Property _usatoLimitiPersonalizzati As Boolean = False
    Private Property foldertemp As String = ""
    ''' <summary>
    ''' identifica una struttura dell'archivio
    ''' L'Anno dovrà poi essere rimpiazzato da un nome di file xls fissato dall'utente nel caso debba essere sostituito ad una norma
    ''' che ancora non è stata inserita nella libreria dello strumento
    ''' In questo modo ritorniCategoriaStruttura funzionerà non cambiando pressochè nulla
    ''' inviare zonaClimatica come indice 0 based
    ''' 8.0.2.20 eliminato l'anno e inserito solo la data
    ''' </summary>
    ''' <param name="_Data_"></param>
    ''' <param name="_IndiceZonaClimatica_"></param>
    ''' <remarks></remarks>
    Public Function E_UnaStruttura_Archivio(_Data_ As Date, _IndiceZonaClimatica_ As Integer, _NomeXMLLimiti_ As String)
        On Error Resume Next
        ' Clearing the project marks the instance as stand-alone, so later lookups pass Nothing
        ' for the project and rely on _NomeXMLLimiti.
        _progettoCorrente = Nothing
        _Data = _Data_                      '08.0.2.20
        _Anno = _Data_.Year                     'va eliminato 8.0.2.20
        _zonaClimatica = _IndiceZonaClimatica_
        'l'indice zona climatica va da 0 a 5, se è maggiore di 5 lo setto a 5
        If _zonaClimatica > 5 Then _zonaClimatica = 5
        _NomeXMLLimiti = _NomeXMLLimiti_
        ' Reads _NomeXMLLimiti, so it has to run after the assignment above.
        _usatoLimitiPersonalizzati = TestaSeUtilizzoLimitiUtente(LimitiENormative.E_QUALI_LIMITI.Tutti)
        _strutturaDellArchivio = True
    End Function
    ''' <summary>
    ''' ABBOZZO
    ''' </summary>
    ''' <param name="qualiLimiti"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TestaSeUtilizzoLimitiUtente(qualiLimiti As LimitiENormative.E_QUALI_LIMITI) As Boolean
        On Error Resume Next
        Dim listaNomiXML As List(Of String) = LimitiENormative.NOMI_XML_SoloLimitiUtente(qualiLimiti)
        For Each item In listaNomiXML
            If _NomeXMLLimiti.ToLower() = item.ToLower Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    '''E_UnaStruttura_Relazione
    ''' </summary>
    ''' <param name="_progettoCorrente_"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function E_UnaStruttura_Relazione(_progettoCorrente_ As clProgetto, DataDIA As Date, Optional xmlLimiti As String = "") As Boolean
        On Error Resume Next

        'modificato 8.0.2.20
        Me.E_UnaStruttura_Archivio(DataDIA, _progettoCorrente_.istanzaComune.ZonaClimatica_INDICE, IIf(String.IsNullOrEmpty(xmlLimiti), _progettoCorrente_.Limiti, xmlLimiti))

        ' Must follow the call above, because E_UnaStruttura_Archivio clears _progettoCorrente and
        ' sets the archive flag to True.
        _progettoCorrente = _progettoCorrente_
        _usatoLimitiPersonalizzati = TestaSeUtilizzoLimitiUtente(LimitiENormative.E_QUALI_LIMITI.Tutti)
        _strutturaDellArchivio = False
    End Function


#End Region
#Region "Legge 90 related"

    ''' <summary>
    ''' Looks up the limit for windows, doors and shutter boxes, whatever CategoriaStruttura or
    ''' Verso hold. Reference-building calculations always use new-construction limits, and every
    ''' other calculation takes the relation type from E_TipoRel. Without a project, the stored
    ''' limits XML name is passed. With a project under one of the listed decrees, the project is
    ''' passed together with an empty XML name. Any other decree falls through, and the Nothing
    ''' result reaches CalcolaULimite_Finestra as 0.
    ''' </summary>
    Private Function CalcolaULimite_Finestra_Legge90(cosaCalcolo As ClGlobal.E_COSA_CALCOLO)
        On Error Resume Next
        '--------------
        'FINESTRE
        '--------------

        Dim tipoRel As clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE
        Select Case cosaCalcolo
            Case ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                tipoRel = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
            Case Else
                tipoRel = E_TipoRel()
        End Select
        If _progettoCorrente Is Nothing Then
            Return LimitiENormative.ritornaU_LEGGE90(tipoRel, _
                                                     LimitiENormative.U_QUALE_STRUTTURA_Legge90.FINESTRE_PORTE_CASSONETTI, _
                                                     _Data, _zonaClimatica, Nothing, _NomeXMLLimiti)
        Else
            ' Every listed decree makes the same call; the list only decides which decrees get a
            ' value.
            Select Case _progettoCorrente.Decreto
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Iso52016
                    Return LimitiENormative.ritornaU_LEGGE90(tipoRel, _
                                                    LimitiENormative.U_QUALE_STRUTTURA_Legge90.FINESTRE_PORTE_CASSONETTI, _
                                                    _Data, _zonaClimatica, _progettoCorrente, "")

                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    Return LimitiENormative.ritornaU_LEGGE90(tipoRel, _
                                                    LimitiENormative.U_QUALE_STRUTTURA_Legge90.FINESTRE_PORTE_CASSONETTI, _
                                                    _Data, _zonaClimatica, _progettoCorrente, "")

                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Return LimitiENormative.ritornaU_LEGGE90(tipoRel, _
                                                     LimitiENormative.U_QUALE_STRUTTURA_Legge90.FINESTRE_PORTE_CASSONETTI, _
                                                     _Data, _zonaClimatica, _progettoCorrente, "")

                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Return LimitiENormative.ritornaU_LEGGE90(tipoRel, _
                                                     LimitiENormative.U_QUALE_STRUTTURA_Legge90.FINESTRE_PORTE_CASSONETTI, _
                                                     _Data, _zonaClimatica, _progettoCorrente, "")

                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Return LimitiENormative.ritornaU_LEGGE90(tipoRel, _
                                                     LimitiENormative.U_QUALE_STRUTTURA_Legge90.FINESTRE_PORTE_CASSONETTI, _
                                                     _Data, _zonaClimatica, _progettoCorrente, "")
            End Select
        End If
    End Function

    ''' <summary>
    ''' The default Legge90_STATO_DI_FATTO is not a reference-building case, so the relation type
    ''' comes from E_TipoRel.
    ''' </summary>
    Public Function CalcolaULimite_Finestra(Optional cosaCalcolo As ClGlobal.E_COSA_CALCOLO = ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO) As Double
        On Error Resume Next
        Return CalcolaULimite_Finestra_Legge90(cosaCalcolo)
    End Function


    ''' <summary>
    ''' Dato progetto corrente riconosce il tipo di relazione e lo ritorna
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function E_TipoRel() As clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE

        On Error Resume Next
        If (_strutturaDellArchivio = True) Then
            Return clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Riqualificazione_energetica
        Else
            Return _progettoCorrente.TipoIntervento_PerULimite_Legge90
        End If
    End Function
#End Region

#Region "Legge 90"
    'altra versione LEGGE90 di E_UnaStruttura_Legge90        T.V.b.6.8/9
    ''' <summary>
    ''' True se la struttura è una partizione, false altrimenti
    ''' 15/08/2011
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function E_Una_Partizione_Struttura_Legge90() As Boolean
        On Error Resume Next
        Dim quellaOra As Boolean = False
        If _progettoCorrente IsNot Nothing Then       'b.6.9
            Select Case _progettoCorrente.Decreto
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Iso52016
                    Select Case _Verso
                        Case ClGlobal.E_VERSO.altro, ClGlobal.E_VERSO.NON_DEFINITO, ClGlobal.E_VERSO.trasparente
                            quellaOra = True
                        Case Else
                            quellaOra = False
                    End Select
                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    Select Case _Verso
                        Case ClGlobal.E_VERSO.altro, ClGlobal.E_VERSO.NON_DEFINITO, ClGlobal.E_VERSO.trasparente
                            quellaOra = True
                        Case Else
                            quellaOra = False
                    End Select
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Select Case _Verso
                        Case ClGlobal.E_VERSO.altro, ClGlobal.E_VERSO.NON_DEFINITO, ClGlobal.E_VERSO.trasparente
                            quellaOra = True
                        Case Else
                            quellaOra = False
                    End Select
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Select Case _Verso
                        Case ClGlobal.E_VERSO.altro, ClGlobal.E_VERSO.NON_DEFINITO, ClGlobal.E_VERSO.trasparente
                            quellaOra = True
                        Case Else
                            quellaOra = False
                    End Select
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Select Case _Verso
                        Case ClGlobal.E_VERSO.altro, ClGlobal.E_VERSO.NON_DEFINITO, ClGlobal.E_VERSO.trasparente
                            quellaOra = True
                        Case Else
                            quellaOra = False
                    End Select
            End Select
        Else
            Select Case _Verso
                Case ClGlobal.E_VERSO.altro, ClGlobal.E_VERSO.NON_DEFINITO, ClGlobal.E_VERSO.trasparente
                    quellaOra = True
                Case Else
                    quellaOra = False
            End Select
        End If
        Return quellaOra
    End Function
    ''' <summary>
    ''' Calcola il limite in funzione dell'anno e della zona climatica
    ''' Bisogna prima lanciare E_UnaStruttura_Archivio    o   E_UnaStruttura_Relazione  altrimenti non si possono settare i membri privati che questa function si aspetta
    ''' 11/08/2011
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CalcolaULimite_Struttura_Legge90(cosaCalcolo As ClGlobal.E_COSA_CALCOLO) As Double
        On Error Resume Next

        If E_Una_Partizione_Struttura_Legge90() Then Return 0.8

        Dim qualeStruttura As LimitiENormative.U_QUALE_STRUTTURA_Legge90

        ' Soffitto shares the COPERTURE limits, and Porta, Cassonetto and Finestra share the
        ' window limits. Any other category leaves qualeStruttura at its zero value.
        Select Case CategoriaStruttura
            Case Enum_CategoriaStruttura.Opaca_verticale
                qualeStruttura = LimitiENormative.U_QUALE_STRUTTURA_Legge90.OPACHE_VERTICALI
            Case Enum_CategoriaStruttura.Copertura
                qualeStruttura = LimitiENormative.U_QUALE_STRUTTURA_Legge90.COPERTURE
            Case Enum_CategoriaStruttura.Pavimento
                qualeStruttura = LimitiENormative.U_QUALE_STRUTTURA_Legge90.PAVIMENTI
            Case Enum_CategoriaStruttura.Soffitto
                qualeStruttura = LimitiENormative.U_QUALE_STRUTTURA_Legge90.COPERTURE
            Case Enum_CategoriaStruttura.Porta, Enum_CategoriaStruttura.Cassonetto, Enum_CategoriaStruttura.Finestra
                qualeStruttura = LimitiENormative.U_QUALE_STRUTTURA_Legge90.FINESTRE_PORTE_CASSONETTI
        End Select


        Dim tipoRel As clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE
        ' This choice feeds every lookup below.
        Select Case cosaCalcolo
            Case ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                tipoRel = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
            Case Else
                tipoRel = E_TipoRel()
        End Select

        ' Without a project, the lookup relies only on the stored date, zone and limits XML name.
        If (_progettoCorrente Is Nothing) Then
            Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, Nothing, _NomeXMLLimiti)
        Else
            ' For the listed decrees, the archive flag decides whether the project is forwarded.
            ' Unlike the window lookup, the stored XML name is passed in both branches. A decree
            ' that is not listed reaches no Return, so the result is 0.
            Select Case _progettoCorrente.Decreto
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Iso52016
                    If _strutturaDellArchivio = True Then
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, Nothing, _NomeXMLLimiti)
                    Else
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, _progettoCorrente, _NomeXMLLimiti)
                    End If
                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    If _strutturaDellArchivio = True Then
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, Nothing, _NomeXMLLimiti)
                    Else
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, _progettoCorrente, _NomeXMLLimiti)
                    End If
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    If _strutturaDellArchivio = True Then
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, Nothing, _NomeXMLLimiti)
                    Else
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, _progettoCorrente, _NomeXMLLimiti)
                    End If

                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    If _strutturaDellArchivio = True Then
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, Nothing, _NomeXMLLimiti)
                    Else
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, _progettoCorrente, _NomeXMLLimiti)
                    End If
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    If _strutturaDellArchivio = True Then
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, Nothing, _NomeXMLLimiti)
                    Else
                        Return LimitiENormative.ritornaU_LEGGE90(tipoRel, qualeStruttura, _Data, _zonaClimatica, _progettoCorrente, _NomeXMLLimiti)
                    End If
            End Select
        End If

    End Function
    ''' <summary>
    ''' The default Legge90_STATO_DI_FATTO takes the relation type from E_TipoRel; passing a
    ''' reference-building value forces new-construction limits instead.
    ''' </summary>
    Public Function CalcolaULimite_Struttura(Optional cosaCalcolo As ClGlobal.E_COSA_CALCOLO = ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO) As Double
        On Error Resume Next
        Return CalcolaULimite_Struttura_Legge90(cosaCalcolo)
    End Function
#End Region

End Class
