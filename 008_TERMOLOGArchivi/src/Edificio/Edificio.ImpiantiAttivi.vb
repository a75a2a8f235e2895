' Gives the building model its lookups over installed equipment: secondary-distribution air and
' water pipes per zone and branch, storage tanks, air handling units, heating plants, solar
' thermal and photovoltaic panels, mini wind units, and plant-system records. Most methods scan
' one of the building's collections, keep the items whose state string and owner GUID match the
' arguments, and return them in a fresh collection, so callers never receive the stored collection
' itself. The default state "STATODIFATTO" runs through every state-filtered lookup. Several
' queries build on Get_UTA_Attive, Get_SolariTermici_Attivi and Get_CentraliTermiche_Attive. Clone
' deep-copies the whole building by binary serialization.
Imports TERMOLOG.Strumenti.ClGlobal
Imports TERMOLOG.Archivi.ClGlobal
Imports System.Xml.Serialization
Imports System.IO
Imports System.Web.UI

Namespace Edificio
Partial Public Class Edificio
    Implements IXmlSerializable
    Implements ICloneable

    '*'''''''''''''''''''''''
    '*** TUBAZIONI ARIA , UTENZA SEGONDARIA
    '*'''''''''''''''''''''''

    ''' <summary>
    ''' Riporta tutte le tubazioni dell'utenza secondaria di un Servizio di una ZR 
    ''' INDIPENDENTEMENTE DLLA LORO RAMIFICAZIONE
    ''' UTILIZZ ANCHE IN WEBACCESS NELLA REGISTRAZIONE DELLE PORTATE SULLE TUBAZIONI per calcolare le portate
    ''' tutte le tubazioni di un impianto 
    ''' </summary>
    Public Function Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_TutteLeRam(ByVal Servizio As ClGlobal.E_SERVIZIO, ByVal ID_ZR As Integer) As clCollezioneTubazioni_Aria
        ' Under On Error Resume Next a runtime error inside the scan does not reach the caller,
        ' and the collection built so far is returned anyway.
        On Error Resume Next
        '************
        'TUBAZIONI
        '************
        Dim COLL As New clCollezioneTubazioni_Aria
        ' Air pipes exist only for the H and C services here, so any other Servizio value, W
        ' included, falls through and gives an empty collection.
        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For Each TUBAZIONE As clTubazione_Aria In Tubazioni_ARIA_Utenza_Secondario_H

                    ' Branch is ignored, so pipes on every branch of the zone are returned, in the
                    ' order they appear in the source collection.
                    If TUBAZIONE.GUID_appartenenza = ID_ZR Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
            Case ClGlobal.E_SERVIZIO.C
                For Each TUBAZIONE As clTubazione_Aria In Tubazioni_ARIA_Utenza_Secondario_C

                    If TUBAZIONE.GUID_appartenenza = ID_ZR Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
        End Select
        ' COLL is always a new collection, so a caller may add to or remove from it without
        ' touching Tubazioni_ARIA_Utenza_Secondario_H or _C.
        Return COLL
    End Function


    ''' <summary>
    ''' Riporta tutte le tubazioni del sist imp. di un Servizio di una ZR
    ''' E NELLA DIRAMAZIONE X (TUTTE LE RAMIFICAZIONI) ==> DA USARE COME SONDA
    ''' ''' </summary>
    Public Function Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(ByVal Servizio As ClGlobal.E_SERVIZIO,
                                                                      ByVal ID_ZR As Integer,
                                                                      ByVal GUID_Ram As String,
                                                                      Optional ByVal EscludiConnessioniLogiche As Boolean = False) As clCollezioneTubazioni_Aria
        ' Errors in the loop are swallowed here as well, and the partial COLL is still returned.
        On Error Resume Next
        '************
        'TUBAZIONI
        '************
        Dim COLL As New clCollezioneTubazioni_Aria
        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For Each TUBAZIONE As clTubazione_Aria In Tubazioni_ARIA_Utenza_Secondario_H

                    ' When EscludiConnessioniLogiche is True, pipes flagged as logical connections
                    ' are skipped before any zone or branch test, so they never appear in the
                    ' result.
                    If EscludiConnessioniLogiche Then
                        If TUBAZIONE.ConnessioneLogica Then
                            Continue For
                        End If
                    End If

                    ' A pipe must match both the zone and the branch GUID; `And` evaluates both
                    ' sides even when the first is False.
                    If TUBAZIONE.GUID_appartenenza = ID_ZR And TUBAZIONE.GUID_Ramificazione = GUID_Ram Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
            Case ClGlobal.E_SERVIZIO.C
                For Each TUBAZIONE As clTubazione_Aria In Tubazioni_ARIA_Utenza_Secondario_C
                    If EscludiConnessioniLogiche Then
                        If TUBAZIONE.ConnessioneLogica Then
                            Continue For
                        End If
                    End If

                    If TUBAZIONE.GUID_appartenenza = ID_ZR And TUBAZIONE.GUID_Ramificazione = GUID_Ram Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
        End Select
        ' With no pipe matching both keys, for example a branch GUID from another zone, an empty
        ' collection is returned rather than Nothing.
        Return COLL
    End Function


    '*'''''''''''''''''''''''
    '*** TUBAZIONI per impianti AD ACQUA , UTENZA SEGONDARIA
    '*'''''''''''''''''''''''

    ''' <summary>
    ''' Riporta tutte le tubazioni del sist imp. di un Servizio di una ZR
    ''' E NELLA DIRAMAZIONE X (TUTTE LE RAMIFICAZIONI) ==> DA USARE COME SONDA
    ''' ''' </summary>
    Public Function Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(ByVal Servizio As ClGlobal.E_SERVIZIO,
                                                                       ByVal ID_ZR As Integer,
                                                                       ByVal GUID_Ram As String) As clCollezioneTubazioni
        ' Water pipes cover H, W and C, unlike the air lookups. This variant has no option to skip
        ' logical connections.
        On Error Resume Next
        '************
        'TUBAZIONI
        '************
        Dim COLL As New clCollezioneTubazioni
        ' A Servizio other than H, W or C returns an empty clTubazioni collection.
        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For Each TUBAZIONE As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_H

                    ' Water pipes are matched on GUID_Ramificazione_2013, not GUID_Ramificazione
                    ' as the air pipes are, so branch GUIDs taken from an air pipe will not match
                    ' here.
                    If TUBAZIONE.GUID_appartenenza = ID_ZR And TUBAZIONE.GUID_Ramificazione_2013 = GUID_Ram Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
            Case ClGlobal.E_SERVIZIO.W
                For Each TUBAZIONE As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_W

                    If TUBAZIONE.GUID_appartenenza = ID_ZR And TUBAZIONE.GUID_Ramificazione_2013 = GUID_Ram Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
            Case ClGlobal.E_SERVIZIO.C
                For Each TUBAZIONE As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_C

                    If TUBAZIONE.GUID_appartenenza = ID_ZR And TUBAZIONE.GUID_Ramificazione_2013 = GUID_Ram Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
        End Select
        Return COLL
    End Function


    ''' <summary>
    ''' Riporta tutte le tubazioni dell'utenza secondaria di un Servizio di una ZR 
    ''' INDIPENDENTEMENTE DLLA LORO RAMIFICAZIONE
    ''' UTILIZZ ANCHE IN WEBACCESS NELLA REGISTRAZIONE DELLE PORTATE SULLE TUBAZIONI per calcolare le portate
    ''' tutte le tubazioni di un impianto 
    ''' </summary>
    Public Function Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_TutteLeRam(ByVal Servizio As ClGlobal.E_SERVIZIO,
                                                                           ByVal ID_ZR As Integer) As clCollezioneTubazioni
        ' Same as the branch lookup without the branch test: every water pipe of the zone for the
        ' chosen service.
        On Error Resume Next
        '************
        'TUBAZIONI
        '************
        Dim COLL As New clCollezioneTubazioni
        ' Each service reads its own source list (H, W or C), so one call never mixes services.
        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For Each TUBAZIONE As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_H

                    If TUBAZIONE.GUID_appartenenza = ID_ZR Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
            Case ClGlobal.E_SERVIZIO.W
                For Each TUBAZIONE As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_W

                    If TUBAZIONE.GUID_appartenenza = ID_ZR Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
            Case ClGlobal.E_SERVIZIO.C
                For Each TUBAZIONE As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_C

                    If TUBAZIONE.GUID_appartenenza = ID_ZR Then

                        COLL.Add(TUBAZIONE)

                    End If
                Next
        End Select
        Return COLL
    End Function

    ''' <summary>
    ''' Returns storage tanks in the given state that belong to the given plant system for one
    ''' service. The state is checked before the service.
    ''' </summary>
    Public Function Get_Accumuli_di_SistemaImpiantistico(singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                         GUID_SI As String,
                                                         Optional _Stato_ As String = "STATODIFATTO") As cl_CollezioneAccumulo
        On Error Resume Next
        Dim COLL As New cl_CollezioneAccumulo
        For Each Accumulo As cl_Accumulo In Accumuli
            ' The state filter comes first; a tank in another state is excluded even when its SI
            ' GUID matches.
            If Accumulo.Stato <> _Stato_ Then Continue For
            ' Each service has its own link field on the tank (GUID_SI_H, GUID_SI_W, GUID_SI_C),
            ' so one tank can appear under several plant systems, one per service.
            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    If Accumulo.GUID_SI_H = GUID_SI Then
                        COLL.Add(Accumulo)
                    End If
                Case clDati.E_SINGOLO_SERVIZIO.W
                    If Accumulo.GUID_SI_W = GUID_SI Then
                        COLL.Add(Accumulo)
                    End If
                Case clDati.E_SINGOLO_SERVIZIO.C
                    If Accumulo.GUID_SI_C = GUID_SI Then
                        COLL.Add(Accumulo)
                    End If
            End Select
        Next
        Return COLL
    End Function

    ''' <summary>
    ''' Returns the first tank of type Centrale whose GUIDCentrale matches, or Nothing. Tanks of
    ''' other types are never returned even when the GUID matches.
    ''' </summary>
    Public Function Get_Accumulo_di_Centrale(guidcentrale As String) As cl_Accumulo
        On Error Resume Next
        For Each Accumulo As cl_Accumulo In Accumuli
            If Accumulo.Tipo = cl_Accumulo.E_TIPO.Centrale Then
                If Accumulo.GUIDCentrale = guidcentrale Then
                    Return Accumulo
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the panel by GUID first, then looks for a tank of type SolareTermico whose GUID equals
    ''' the panel's GUID_ACCUMULO. Returns Nothing if the panel is missing, its tank is missing, or
    ''' the tank has another type.
    ''' </summary>
    Public Function Get_Accumulo_di_SolareTermico(guidpannello As String) As cl_Accumulo
        On Error Resume Next
        For Each ST As cl_SolareTermico In SolariTermici
            If ST.GUID = guidpannello Then
                ' The inner scan runs only for the matching panel, and the first matching tank
                ' ends the whole search.
                For Each Accumulo As cl_Accumulo In Accumuli
                    If Accumulo.Tipo = cl_Accumulo.E_TIPO.SolareTermico Then
                        If ST.GUID_ACCUMULO = Accumulo.GUID Then
                            Return Accumulo
                        End If
                    End If
                Next

            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the air handling unit linked to a heating plant, or Nothing when the plant has
    ''' boolUTA False.
    ''' </summary>
    Public Function Get_UTA_di_CentraleTermica(GUID_CT As String) As cl_UTA
        On Error Resume Next
        Dim UTAida As cl_UTA = Nothing
        If CentraliTermiche.Find(GUID_CT).boolUTA Then
            ' The plant is looked up again to read GUID_UTA, and UTA.Find resolves that GUID
            ' against the building's unit collection.
            UTAida = UTA.Find(CentraliTermiche.Find(GUID_CT).GUID_UTA)
        Else
        End If
        Return UTAida
    End Function

    ''' <summary>
    ''' Scans only units active in _Stato_. A unit must both serve the service and point to GUID_SI
    ''' through that service's field.
    ''' </summary>
    Public Function Get_UTA_di_SistemaImpiantistico(singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                    GUID_SI As String,
                                                    Optional _Stato_ As String = "STATODIFATTO") As cl_UTA
        On Error Resume Next
        Dim UTA_H As cl_UTA = Nothing
        ' The loop does not stop at a match, so when several units qualify the last one in
        ' collection order is returned.
        For Each _UTA_ As cl_UTA In Get_UTA_Attive(_Stato_)
            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    ' Only H and C are handled; with W, UTA_H stays Nothing.
                    If _UTA_.Serve_H And _UTA_.GUID_SI_H = GUID_SI Then
                        UTA_H = _UTA_
                    End If
                Case clDati.E_SINGOLO_SERVIZIO.C
                    If _UTA_.Serve_C And _UTA_.GUID_SI_C = GUID_SI Then
                        UTA_H = _UTA_
                    End If
            End Select
        Next
        ' UTA_H holds the result for both H and C, despite its name.
        Return UTA_H
    End Function


    ''' <summary>
    ''' Reports whether any tank is linked to the plant system for the service. No state filter is
    ''' applied, so tanks in every state count, unlike Get_Accumuli_di_SistemaImpiantistico.
    ''' </summary>
    Public Function Get_SistemaImpiantistico_HaAccumuli(singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                        GUID_SI As String) As Boolean
        On Error Resume Next
        Dim Trovato As Boolean = False
        ' Returns True at the first link found. Scanning all tanks without a hit falls through to
        ' False.
        For Each Accumulo As cl_Accumulo In Accumuli
            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    If Accumulo.GUID_SI_H = GUID_SI Then
                        Return True
                    End If
                Case clDati.E_SINGOLO_SERVIZIO.W
                    If Accumulo.GUID_SI_W = GUID_SI Then
                        Return True
                    End If
                Case clDati.E_SINGOLO_SERVIZIO.C
                    If Accumulo.GUID_SI_C = GUID_SI Then
                        Return True
                    End If
            End Select
        Next
        Return Trovato
    End Function

    ''' <summary>
    ''' The three Get_SistemiImpiantistici_*_Attivi methods share one pattern: copy the plant-system
    ''' records whose Stato equals _Stato_ exactly into a new typed collection.
    ''' </summary>
    Public Function Get_SistemiImpiantistici_C_Attivi(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_SistemaImpiantistico_C
        On Error Resume Next
        Dim COLL As New cl_Collezione_SistemaImpiantistico_C
        For Each Scheda As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            ' The comparison is an exact string equality, so a state with different casing or
            ' spacing does not match.
            If Scheda.Stato = _Stato_ Then
                COLL.Add(Scheda)
            End If
        Next
        Return COLL
    End Function

    Public Function Get_SistemiImpiantistici_W_Attivi(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_SistemaImpiantistico_W
        On Error Resume Next
        Dim COLL As New cl_Collezione_SistemaImpiantistico_W
        For Each Scheda As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            If Scheda.Stato = _Stato_ Then
                COLL.Add(Scheda)
            End If
        Next
        Return COLL
    End Function

    Public Function Get_SistemiImpiantistici_H_Attivi(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_SistemaImpiantistico_H
        On Error Resume Next
        Dim COLL As New cl_Collezione_SistemaImpiantistico_H
        For Each Scheda As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            If Scheda.Stato = _Stato_ Then
                COLL.Add(Scheda)
            End If
        Next
        Return COLL
    End Function

    ''' <summary>
    ''' Same test as Get_UTA_di_SistemaImpiantistico, but it stops at the first match and returns
    ''' True. W always gives False.
    ''' </summary>
    Public Function Get_SistemaImpiantistico_HaUTA(singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                    GUID_SI As String,
                                                   Optional _Stato_ As String = "STATODIFATTO") As Boolean
        On Error Resume Next
        For Each _UTA_ As cl_UTA In Get_UTA_Attive(_Stato_)
            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    If _UTA_.Serve_H And _UTA_.GUID_SI_H = GUID_SI Then
                        Return True
                    End If
                Case clDati.E_SINGOLO_SERVIZIO.C
                    If _UTA_.Serve_C And _UTA_.GUID_SI_C = GUID_SI Then
                        Return True
                    End If
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' Makes a deep copy by writing the whole object graph to memory with BinaryFormatter and
    ''' reading it back, so nested collections are new objects and not shared with the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        ' There is no On Error here, so a serialization failure, for example a member type not
        ' marked serializable, reaches the caller.
        Dim ms As New MemoryStream
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        bf.Serialize(ms, Me)

        ' The stream must be rewound to the start before deserializing, or Deserialize would read
        ' from the end and fail.
        ms.Seek(0, SeekOrigin.Begin)

        Dim obj As Edificio = bf.Deserialize(ms)

        ms.Close()

        Return obj


    End Function

    ''' <summary>
    ''' Selects the heating plants active for the given H, W and C states. listaScartate is ByRef
    ''' and always replaced by a new list holding "GUID|nome" for plants dropped because they serve
    ''' H and W together while only one of the two services has a plant.
    ''' </summary>
    Public Function Get_CentraliTermiche_Attive(progettoCorrente As clProgetto,
                                                Optional _Stato_H_ As String = "STATODIFATTO",
                                                Optional _Stato_W_ As String = "STATODIFATTO",
                                                Optional _Stato_C_ As String = "STATODIFATTO",
                                                Optional ByRef listaScartate As List(Of String) = Nothing) As cl_CollezioneCentraleTermica
        On Error Resume Next

        Dim collezione As New cl_CollezioneCentraleTermica
        ' The list is replaced on every call, so entries from an earlier call never remain.
        listaScartate = New List(Of String)

        ' "SENZAIMPIANTO" marks a service with no plant; these flags pick the branch below when
        ' the H and W states differ.
        Dim SenzaImpiantoH As Boolean = (_Stato_H_ = "SENZAIMPIANTO")
        Dim SenzaImpiantoW As Boolean = (_Stato_W_ = "SENZAIMPIANTO")


        For Each CT As cl_CentraleTermica In CentraliTermiche

            Dim aggiungi = False
            ' Plants serving C are judged only by the C state, and none are added when the project
            ' is flagged as having no cooling plant.
            If CT.Serve_C Then
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    aggiungi = False
                Else
                    If CT.Stato = _Stato_C_ Then aggiungi = True
                End If

            Else
                ' When H and W share a state, for example both "STATODIFATTO", every non-C plant
                ' is kept if its Stato equals that state, whatever its service.
                If _Stato_H_ = _Stato_W_ Then
                    If CT.Stato = _Stato_H_ Then aggiungi = True
                Else
                    ' States differ and only W is "SENZAIMPIANTO", for example H="STATODIFATTO",
                    ' W="SENZAIMPIANTO". An H plant in STATODIFATTO is kept, a W plant is kept
                    ' only if its own Stato is "SENZAIMPIANTO", and an HW or HCW plant goes to
                    ' listaScartate.
                    If SenzaImpiantoH = False And SenzaImpiantoW = True Then
                        '.... servizio H dotato di stato H e W senza impianto.
                        '.... iincremento SOLO della CT H
                        Select Case CT.Servizio
                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                If CT.Stato = _Stato_H_ Then aggiungi = True
                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                If CT.Stato = _Stato_W_ Then aggiungi = True
                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW,
                                 cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                                listaScartate.Add(CT.GUID & "|" & CT.nome)
                        End Select

                    ElseIf SenzaImpiantoH = True And SenzaImpiantoW = False Then
                        ' This is the mirror case: H is "SENZAIMPIANTO" and W has a real state.
                        ' Single-service plants are still matched against their own service's
                        ' state.
                        Select Case CT.Servizio
                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                If CT.Stato = _Stato_H_ Then aggiungi = True
                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                If CT.Stato = _Stato_W_ Then aggiungi = True

                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW,
                                 cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                                ' HW and HCW plants are reported by GUID and name instead of being
                                ' added. With differing states where neither is "SENZAIMPIANTO",
                                ' no non-C plant is added or reported.
                                listaScartate.Add(CT.GUID & "|" & CT.nome)

                        End Select

                    End If


                End If


            End If
            '...se aggiungi è vero
            If aggiungi = True Then  '..aggiungo
                ' Plants are added in the order of CentraliTermiche.
                collezione.Add(CT)
            End If

        Next

        Return collezione
    End Function

    ''' <summary>
    ''' Returns only plants serving H, after the full selection has applied the state rules above.
    ''' </summary>
    Public Function Get_CentraliTermiche_Attive_H(progettoCorrente As clProgetto,
                                                  Optional _Stato_H_ As String = "STATODIFATTO") _
                                                  As List(Of cl_CentraleTermica)

        ' W takes the H state, so both agree, except for "SENZAIMPIANTO", where W stays
        ' "STATODIFATTO".
        Dim Collezione As cl_CollezioneCentraleTermica = Get_CentraliTermiche_Attive(progettoCorrente, _Stato_H_, If(_Stato_H_ = "SENZAIMPIANTO", "STATODIFATTO", _Stato_H_))

        ' An empty selection is returned as is; otherwise LINQ builds a new List holding only
        ' plants with Serve_H.
        If Collezione.Count = 0 Then
            Return Collezione
        Else
            Return Collezione.Where(Function(c) c.Serve_H = True).ToList
        End If

    End Function

    ''' <summary>
    ''' Returns only plants serving W, with the H state derived from the W state as described below.
    ''' </summary>
    Public Function Get_CentraliTermiche_Attive_W(progettoCorrente As clProgetto,
                                                  Optional _Stato_W_ As String = "STATODIFATTO") _
                                                  As List(Of cl_CentraleTermica)

        ' This mirrors the H variant: H takes the W state, except for "SENZAIMPIANTO", where H
        ' stays "STATODIFATTO".
        Dim Collezione As cl_CollezioneCentraleTermica = Get_CentraliTermiche_Attive(progettoCorrente, If(_Stato_W_ = "SENZAIMPIANTO", "STATODIFATTO", _Stato_W_), _Stato_W_)
        ' Filtering on Serve_W drops H-only and C-only plants that the shared selection may have
        ' kept.
        If Collezione.Count = 0 Then
            Return Collezione
        Else
            Return Collezione.Where(Function(c) c.Serve_W = True).ToList
        End If

    End Function

    ''' <summary>
    ''' Returns only plants serving C. The H and W states are left at their "STATODIFATTO" defaults.
    ''' </summary>
    Public Function Get_CentraliTermiche_Attive_C(progettoCorrente As clProgetto,
                                                  Optional _Stato_C_ As String = "STATODIFATTO") _
                                                  As List(Of cl_CentraleTermica)

        ' The H and W defaults only affect plants that do not serve C, and the Serve_C filter
        ' below removes those, so the result depends on _Stato_C_ and the project flag alone.
        Dim Collezione As cl_CollezioneCentraleTermica = Get_CentraliTermiche_Attive(progettoCorrente, , , _Stato_C_)
        If Collezione.Count = 0 Then
            Return Collezione
        Else
            Return Collezione.Where(Function(c) c.Serve_C = True).ToList
        End If

    End Function

    ''' <summary>
    ''' Tanks are filtered by exact state only, with no service or plant-system test.
    ''' </summary>
    Public Function Get_Accumuli_Attivi(Optional _Stato_ As String = "STATODIFATTO") As cl_CollezioneAccumulo
        On Error Resume Next
        Dim Collezione As New cl_CollezioneAccumulo


        For Each ac As cl_Accumulo In Accumuli
            If ac.Stato = _Stato_ Then
                Collezione.Add(ac)
            End If
        Next


        Return Collezione
    End Function

    ''' <summary>
    ''' Finds the solar thermal installation tied to a heating plant by matching plant-system GUIDs.
    ''' The panels are taken from those active in the plant's own state.
    ''' </summary>
    Function Get_SolareDiCentrale(guidCentrale As String) As cl_SolareTermico
        On Error Resume Next
        ' An unknown plant GUID ends the search with Nothing before any panels are scanned.
        Dim ct As cl_CentraleTermica = CentraliTermiche.Find(guidCentrale)
        If ct Is Nothing Then Return Nothing

        ' The plant's Stato is passed on, so Get_SolariTermici_Attivi may match either a panel's
        ' Tag or its Stato.
        Dim attivi As cl_CollezioneSolareTermico = Get_SolariTermici_Attivi(ct.Stato)
        For i = 0 To attivi.Count - 1
            ' A panel serving both H and W matches only a plant that serves both, and both SI
            ' GUIDs must match. Matching only the H system is not enough.
            If attivi(i).boolServoW = True And attivi(i).boolServoH = True Then

                If ct.Serve_H = True AndAlso ct.Serve_W = True Then
                    If (ct.GUID_SI_H = attivi(i).GUID_SI_H) AndAlso (ct.GUID_SI_W = attivi(i).GUID_SI_W) Then
                        Return attivi(i)
                    End If
                End If

            End If
            ' An H-only panel needs just the plant's H system to match. The first matching panel
            ' in list order wins.
            If attivi(i).boolServoH = True And attivi(i).boolServoW = False Then
                If ct.Serve_H = True Then
                    If (ct.GUID_SI_H = attivi(i).GUID_SI_H) Then
                        Return attivi(i)
                    End If
                End If
            End If

            ' A W-only panel is matched through the W system in the same way. A panel serving
            ' neither service is never returned.
            If attivi(i).boolServoW = True And attivi(i).boolServoH = False Then
                If ct.Serve_W = True Then
                    If (ct.GUID_SI_W = attivi(i).GUID_SI_W) Then
                        Return attivi(i)
                    End If
                End If
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Selects solar thermal panels for a state. Only the default state always uses Stato; other
    ''' states prefer the panel's Tag when one is set.
    ''' </summary>
    Function Get_SolariTermici_Attivi(Optional _Stato_ As String = "STATODIFATTO") As cl_CollezioneSolareTermico
        On Error Resume Next
        Dim Collezione As New cl_CollezioneSolareTermico


        For Each ST As cl_SolareTermico In SolariTermici
            ' For "STATODIFATTO" the Tag is ignored even when it is filled in.
            If _Stato_ = "STATODIFATTO" Then
                If ST.Stato = _Stato_ Then
                    Collezione.Add(ST)
                End If
            Else
                If ST.Tag <> "" Then ' cioè quando apro un progr 2013
                    If ST.Tag = _Stato_ Then
                        Collezione.Add(ST)
                    End If
                Else
                    ' A panel with an empty Tag falls back to its Stato, so both kinds of panel
                    ' can be selected by one call.
                    If ST.Stato = _Stato_ Then
                        Collezione.Add(ST)
                    End If
                End If

            End If


        Next

        Return Collezione
    End Function

    ''' <summary>
    ''' Returns copies of the mini wind units in the given state, optionally only one Tipo, with the
    ''' Q_Phv_el_out values scaled.
    ''' </summary>
    Function Get_MiniEolici_Attivi(converti As Boolean, Optional _Stato_ As String = "STATODIFATTO", Optional tipo As cl_MiniEolico.E_TIPO = -1) As cl_CollezioneMiniEolico
        On Error Resume Next
        Dim Collezione As New cl_CollezioneMiniEolico
        Dim c As Double
        ' converti multiplies each value by 3.6, so 10 becomes 36. Without it the factor is 1 and
        ' the values are unchanged.
        If converti Then
            c = 3.6
        Else
            c = 1
        End If

        For Each [ME] As cl_MiniEolico In MiniEolici
            ' The default tipo of -1 disables the type filter; any other value keeps only units of
            ' that Tipo.
            If tipo <> -1 Then
                If tipo <> [ME].Tipo Then Continue For
            End If

            ' Scaling is done on a clone, so the stored unit keeps its original values across
            ' repeated calls. The clone is made before the state test, even for units that are
            ' then dropped.
            Dim newME As cl_MiniEolico = CType([ME].Clone, cl_MiniEolico)
            ' Exactly twelve entries, indices 0 to 11, are scaled.
            For i = 0 To 11
                newME.out.Q_Phv_el_out(i) *= c
            Next

            If [ME].Stato = _Stato_ Then
                Collezione.Add(newME)
            End If

        Next

        Return Collezione
    End Function

    ''' <summary>
    ''' Same state rule as the solar thermal lookup, plus an option to skip photovoltaic panels
    ''' flagged as common parts.
    ''' </summary>
    Function Get_SolariFotovoltaici_Attivi(Optional _Stato_ As String = "STATODIFATTO", Optional escludiPartiComuni As Boolean = False) As cl_CollezioneSolareFotovoltaico
        On Error Resume Next
        Dim Collezione As New cl_CollezioneSolareFotovoltaico

        For Each ST As cl_SolareFotovoltaico In SolariFotovoltaici
            ' The common-parts exclusion runs before any state test.
            If escludiPartiComuni Then
                If ST.DiPartiComuni Then Continue For
            End If
            If _Stato_ = "STATODIFATTO" Then
                If ST.Stato = _Stato_ Then
                    Collezione.Add(ST)
                End If
            Else
                ' A non-empty Tag takes the place of Stato when the requested state is not
                ' "STATODIFATTO".
                If ST.Tag <> "" Then ' cioè quando apro un progr 2013
                    If ST.Tag = _Stato_ Then
                        Collezione.Add(ST)
                    End If
                Else
                    If ST.Stato = _Stato_ Then
                        Collezione.Add(ST)
                    End If
                End If

            End If

        Next

        Return Collezione
    End Function

    ''' <summary>
    ''' This is the exact-state filter that Get_UTA_di_SistemaImpiantistico and
    ''' Get_SistemaImpiantistico_HaUTA build on.
    ''' </summary>
    Function Get_UTA_Attive(Optional _Stato_ As String = "STATODIFATTO") As cl_CollezioneUTA
        On Error Resume Next
        Dim Collezione As New cl_CollezioneUTA

        For Each UT As cl_UTA In UTA
            If UT.Stato = _Stato_ Then
                Collezione.Add(UT)
            End If
        Next

        Return Collezione
    End Function

End Class

End Namespace
