' Builds an inventory of the building's envelope elements and plants that are marked for
' intervention, working from the current report database and the project's structure list, and
' exposes it through read-only properties. CaricaInterventi is the single loader. It opens one
' SqlCe connection and loads every heated zone. For each project structure it then calls
' GetUsoStruttura, whose summed net dispersing area both fills the usage map read by the Uso_
' properties and decides whether the structure is classified at all. It then derives useful floor
' areas per building and per active system, counts plants with a targeted generator, and computes
' the solar-thermal surface from the per-system areas. Every collection, total and map is rebuilt
' on each call; before the first call the reference fields are Nothing.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Public Class clInterventiAnteOperam

    ''' <summary>
    ''' Every heated zone of the building, loaded unfiltered; GetUsoStruttura and all the surface
    ''' sums read their dispersions and useful areas from here.
    ''' </summary>
    Private collezionezone As Edificio.clCollezione_ZoneRiscaldate

    ''' <summary>
    ''' Dispersions belonging to the unheated zones that border heated zones; it stays an empty
    ''' collection when no such zone exists.
    ''' </summary>
    Private dispersioniNON As Edificio.clCollezioneDispersioni_11300

    ''' <summary>
    ''' Each envelope category has an opaque list and a precalculated list, filled in parallel by
    ''' the two matching branches of CaricaInterventi.
    ''' </summary>
    Private lstPareti As Elementi.clCollezioneOpache
    Private lstParetiPrec As Elementi.clCollezionePrecalcolate

    ''' <summary>
    ''' Filled only by walls whose direction is DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO; walls with any
    ''' other direction go to lstPareti.
    ''' </summary>
    Private lstParetiZNR As Elementi.clCollezioneOpache
    Private lstParetiZNRPrec As Elementi.clCollezionePrecalcolate

    Private lstCopertureSoffitti As Elementi.clCollezioneOpache
    Private lstCopertureSoffittiPrec As Elementi.clCollezionePrecalcolate

    ''' <summary>
    ''' Unlike the other lists, the unheated-side roofs and ceilings add nothing to any surface
    ''' total.
    ''' </summary>
    Private lstCopertureSoffittiZNR As Elementi.clCollezioneOpache
    Private lstCopertureSoffittiZNRPrec As Elementi.clCollezionePrecalcolate

    Private lstPavimenti As Elementi.clCollezioneOpache
    Private lstPavimentiPrec As Elementi.clCollezionePrecalcolate

    ''' <summary>
    ''' Ground-contact floors (STRU_VS_TERRENO); their area goes into supTotaleOrizzontali.
    ''' </summary>
    Private lstTerra As Elementi.clCollezionePavimenti

    ''' <summary>
    ''' Holds opaque doors and also every STRUTTURA_OPACA_APERTURA element that is a target.
    ''' </summary>
    Private lstPorte As Elementi.clCollezioneOpache
    Private lstPortePrec As Elementi.clCollezionePrecalcolate

    ''' <summary>
    ''' Holds a window whenever it is a target, is siTrasm, or has only siTrasmVetro set; in that
    ''' last case it is listed but adds nothing to supTotaleSerramenti.
    ''' </summary>
    Private lstSerramenti As Elementi.clCollezioneFinestre

    ''' <summary>
    ''' Walls toward the outside or other spaces, opaque and precalculated. Unlike the window total,
    ''' this is summed without checking any selected intervention flag.
    ''' </summary>
    Private supTotalePareti As Single    'Somma della superficie delle pareti con tasso di sostituzione = 0 o non dichiarato
    Private supTotaleParetiZNR As Single
    ''' <summary>
    ''' Heated-side roofs and ceilings, all floors whatever their direction, and ground floors, both
    ''' opaque and precalculated.
    ''' </summary>
    Private supTotaleOrizzontali As Single    'Somma della superficie delle orizzontali orizzontali con tasso di sostituzione = 0 o non dichiarato
    ''' <summary>
    ''' Windows, doors, opaque openings and precalculated doors, added only when the Serramenti
    ''' intervention is selected.
    ''' </summary>
    Private supTotaleSerramenti As Single 'Somma della superficie dei serramenti con tasso di sostituzione = 0 o non dichiarato
    Private supTotaleSchermature As Single

    ''' <summary>
    ''' Outer key is the structure type, with opaque openings folded into STRUTTURA_OPACA; inner key
    ''' is the structure id; value is its summed net dispersing area. Written only by
    ''' GetUsoStruttura.
    ''' </summary>
    Private dictUsoStrutture As Dictionary(Of clProprietaProgetto.E_TIPO_STRUTTURA, Dictionary(Of Integer, Single))

    ''' <summary>
    ''' Key is the GUID of an active heating, hot-water or cooling system; value is the useful area
    ''' of every zone in the units that use it.
    ''' </summary>
    Public dictSupSI As Dictionary(Of String, Single)

    ''' <summary>
    ''' Plant counters for heating, hot water and cooling-only; each plant adds at most one to each
    ''' counter per load.
    ''' </summary>
    Private nrCTH As Integer
    Private nrCTW As Integer
    Private nrCTC As Integer

    ''' <summary>
    ''' Sum of system areas served by the active solar-thermal installations; stays 0 unless
    ''' InstallazioneSolareTermico is selected.
    ''' </summary>
    Private supTotaleSolare As Single

    ''' <summary>
    ''' Superficie utile degli ambienti riscaldati nell'Edificio
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property SupEdificio As Single

    ''' <summary>
    ''' Returns Nothing until CaricaInterventi has run; the same holds for every collection property
    ''' below.
    ''' </summary>
    Public ReadOnly Property ZR As Edificio.clCollezione_ZoneRiscaldate
        Get
            Return collezionezone
        End Get
    End Property
    ''' <summary>
    ''' Prop di sola lettura che restituisce la collezione delle dispersioni ( area opache, area serramenti) delle componenti
    ''' a contatto con zone non riscaldate (ZNR). Questa prop viene utilizzata nel calcolo dei prezzi per le strutture da isolare o sostituire
    ''' che sono a contatto anche con ZNR.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DispersioniZNR As Edificio.clCollezioneDispersioni_11300
        Get
            Return dispersioniNON
        End Get
    End Property
    Public ReadOnly Property Pareti As Elementi.clCollezioneOpache
        Get
            Return lstPareti
        End Get
    End Property
    Public ReadOnly Property ParetiPrecalcolate As Elementi.clCollezionePrecalcolate
        Get
            Return lstParetiPrec
        End Get
    End Property
    Public ReadOnly Property ParetiZNR As Elementi.clCollezioneOpache
        Get
            Return lstParetiZNR
        End Get
    End Property
    Public ReadOnly Property ParetiZNRPrecalcolate As Elementi.clCollezionePrecalcolate
        Get
            Return lstParetiZNRPrec
        End Get
    End Property
    ''' <summary>
    ''' Ritorna in ordine le coperture e i soffitti con verso=ambiente_riscaldato.
    ''' </summary>
    ''' <remarks></remarks>
	Public ReadOnly Property CopertureSoffitti() As Elementi.clCollezioneOpache
		Get
			Return lstCopertureSoffitti
		End Get
    End Property
    ''' <summary>
    ''' Ritorna coperture e i soffitti precalcolate con verso=ambiente_riscaldato.
    ''' </summary>
    ''' <remarks></remarks>
	Public ReadOnly Property CopertureSoffittiPrecalcolate() As Elementi.clCollezionePrecalcolate
		Get
			Return lstCopertureSoffittiPrec
		End Get

    End Property
    ''' <summary>
    ''' Ritorna coperture e i soffitti con verso= ZNR
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property CopertureSoffittiZNR() As Elementi.clCollezioneOpache
        Get
            Return lstCopertureSoffittiZNR
        End Get
    End Property
    ''' <summary>
    ''' Ritorna coperture e i soffitti precalcolate con verso= ZNR
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property CopertureSoffittiZNRPrecalcolate() As Elementi.clCollezionePrecalcolate
        Get
            Return lstCopertureSoffittiZNRPrec
        End Get
    End Property
    Public ReadOnly Property Pavimenti() As Elementi.clCollezioneOpache
        Get
            Return lstPavimenti
        End Get
    End Property
    Public ReadOnly Property PavimentiPrecalcolate() As Elementi.clCollezionePrecalcolate
        Get
            Return lstPavimentiPrec
        End Get
    End Property
    Public ReadOnly Property Terra As Elementi.clCollezionePavimenti
        Get
            Return lstTerra
        End Get
    End Property
    Public ReadOnly Property Porte() As Elementi.clCollezioneOpache
        Get
            Return lstPorte
        End Get
    End Property
    Public ReadOnly Property PortePrecalcolate() As Elementi.clCollezionePrecalcolate
        Get
            Return lstPortePrec
        End Get
    End Property
    Public ReadOnly Property Serramenti() As Elementi.clCollezioneFinestre
        Get
            Return lstSerramenti
        End Get
    End Property
    ''' <summary>
    ''' Superficie totale di Pareti OPACHE verticali oggetto di intervento 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property SupPareti() As Single
        Get
            Return supTotalePareti
        End Get
    End Property
	''' <summary>
	''' Superficie della parete esterna a contatto con ZNR. Viene utilizzata nell'intervento Opacheverticali a confine con ZNR
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	 ReadOnly Property SupParetiZNR() As Single
		Get
			Return supTotaleParetiZNR
		End Get
    End Property
    ''' <summary>
    ''' Superficie totale di Copertura o Soffitto rivolti verso esterno o ambiente riscaldato oggetto di intervento
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property SupOrizzontali() As Single
        Get
            Return supTotaleOrizzontali
        End Get
    End Property
    ''' <summary>
    ''' Superficie totale delle finestre e delle porte
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property SupSerramenti() As Single
        Get
            Return supTotaleSerramenti
        End Get
    End Property
    ''' <summary>
    ''' Superficie totale Schermature
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	ReadOnly Property SupSchermature() As Single
		Get
			Return supTotaleSchermature
		End Get
	End Property
	''' <summary>
	''' Inidica se una determinata struttura è di isolamento o sostituzione.
	''' Il tipo della struttura deve essere omogeneo in termini di spessore e resistenza unitaria.
	''' Verifica se è descritto da un elemento prettamente opaco (specificando l'id struttura) 
	''' Se alal domanda NO allora verifica se è descritto contemporanemante da dispersioni composte da opaco + serramento che hanno le stesse  caratteristiche 
	''' </summary>
	''' <param name="id"></param>
	''' <value></value>
	''' <returns>ritorna la sup in pianta dell'opaca</returns>
	''' <remarks></remarks>
	Default Public ReadOnly Property Uso_Opaca(ByVal id As Integer) As Single
		Get
			' Default property, so an instance indexed by id reads the opaque usage. Because
			' openings are folded into the opaque key, the value also covers
			' STRUTTURA_OPACA_APERTURA ids.
			Return Uso(id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA)
		End Get
	End Property

    Public ReadOnly Property Uso_Precal(ByVal id As Integer) As Single
        Get
            Return Uso(id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA)
        End Get
    End Property
    Public ReadOnly Property Uso_Fin(ByVal id As Integer) As Single
        Get
            Return Uso(id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA)
        End Get
    End Property

	Public ReadOnly Property Uso_Terra(ByVal id As Integer) As Single
		Get
			Return Uso(id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO)
		End Get
	End Property
	''' <summary>
	''' Each guard returns 0, so an unknown type, an unknown id, or a call made before loading reads
	''' as unused rather than raising.
	''' </summary>
	Private ReadOnly Property Uso(ByVal id As Integer, ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA) As Single
		Get
			If dictUsoStrutture Is Nothing Then Return 0
			If Not dictUsoStrutture.ContainsKey(tipo) Then Return 0
			If dictUsoStrutture.Item(tipo) Is Nothing Then Return 0
			If Not dictUsoStrutture.Item(tipo).ContainsKey(id) Then Return 0
			Return dictUsoStrutture.Item(tipo).Item(id)
		End Get
    End Property
    ''' <summary>
    ''' Indica la superficie utile riscladata del sistema impianistico
    ''' </summary>
    ''' <param name="guidSI"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SupSistemaImpiantistico(ByVal guidSI As String) As Single
        Get
            ' Requires CaricaInterventi to have run first, because dictSupSI is created only
            ' there; an unknown GUID yields 0.
            If dictSupSI.ContainsKey(guidSI) Then Return dictSupSI.Item(guidSI)
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Numero di centrali termiche per riscaldamento da sostituire
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property NrCentraliH As Integer
        Get
            Return nrCTH
        End Get
    End Property

    ''' <summary>
    ''' Numero di centrali termiche per acs da sostituire
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property NrCentraliW As Integer
        Get
            Return nrCTW
        End Get
    End Property
 
    ''' <summary>
    ''' Numero di centrali termiche per raffrescamento da sostituire
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property NrCentraliC As Integer
        Get
            Return nrCTC
        End Get
    End Property

    ReadOnly Property SupSolare As Single
        Get
            Return supTotaleSolare
        End Get
    End Property

    Public Sub CaricaInterventi(ByVal prog As clProgetto, ByVal edificio As Edificio.Edificio)
        ' Any runtime error skips only the failing statement and execution goes on. The method
        ' therefore never raises, and a failed step leaves its collection or total partly filled.
        On Error Resume Next
        Dim cn As SqlCeConnection
        Call clHelperDBSqlCE.ApriConnessione(cn, Programma.Nome_dbRelazioneCorrente(prog.folderTemp), False)

        Me.collezionezone = New Edificio.clCollezione_ZoneRiscaldate(prog, prog.folderTemp, False)
        ' Zones must be loaded before the structure loop, since GetUsoStruttura reads their
        ' dispersions and the surface sums below read their useful areas.
        collezionezone.RetrieveFromDB(cn, TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, edificio, String.Empty, True, True, False)

        Dim lstid As List(Of Integer) = Me.collezionezone.GetDispersioni("").GetZNRconfinanti

        dispersioniNON = New Edificio.clCollezioneDispersioni_11300(prog, prog.folderTemp)
        ' Skips the query when no bordering unheated zone exists, leaving dispersioniNON as an
        ' empty collection rather than Nothing.
        If lstid.Count > 0 Then
            dispersioniNON.RetrieveFromDB_DispersioniDiZonaNON(cn, lstid.ToArray)
        End If

        lstPareti = New Elementi.clCollezioneOpache()
        lstParetiPrec = New Elementi.clCollezionePrecalcolate
        lstParetiZNR = New Elementi.clCollezioneOpache()
        lstParetiZNRPrec = New Elementi.clCollezionePrecalcolate
        lstCopertureSoffitti = New Elementi.clCollezioneOpache()
        lstCopertureSoffittiPrec = New Elementi.clCollezionePrecalcolate()
        lstCopertureSoffittiZNR = New Elementi.clCollezioneOpache()
        lstCopertureSoffittiZNRPrec = New Elementi.clCollezionePrecalcolate()
        lstPavimenti = New Elementi.clCollezioneOpache()
        lstPavimentiPrec = New Elementi.clCollezionePrecalcolate()
        lstTerra = New Elementi.clCollezionePavimenti(prog.folderTemp)
        lstPorte = New Elementi.clCollezioneOpache()
        lstPortePrec = New Elementi.clCollezionePrecalcolate()
        lstSerramenti = New Elementi.clCollezioneFinestre(prog.folderTemp)

        Me.supTotalePareti = 0
        Me.supTotaleParetiZNR = 0
        Me.supTotaleOrizzontali = 0
        Me.supTotaleSerramenti = 0
        Me.supTotaleSchermature = 0

        ' Created before the loop because GetUsoStruttura adds entries to it for every structure
        ' it is called for.
        Me.dictUsoStrutture = New Dictionary(Of clProprietaProgetto.E_TIPO_STRUTTURA, Dictionary(Of Integer, Single))

        Dim nstr As Integer = prog.IstanzaProprieta.gb_numStrutture
        Dim i As Integer
        ' The project's structure array is read from index 1 to gb_numStrutture inclusive.
        For i = 1 To nstr
            Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE = prog.IstanzaProprieta.gb_Strutture(i)
            Dim supUso As Single = GetUsoStruttura(str.id, str.Tipo)
            ' A structure that no heated zone disperses through is not classified, although its
            ' zero area has already been stored in dictUsoStrutture.
            If supUso <= 0 Then Continue For

            Select Case str.Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    Dim fin As New Elementi.Finestra()
                    fin.RetrieveFromId(String.Empty, str.id, cn)
                    'se e' generico e non prettamente traparente
                    If Not (Not fin.StrutturaOggettoIntervento AndAlso Not fin.siTrasm) OrElse fin.siTrasmVetro Then
                        lstSerramenti.Add(fin)
                        If fin.StrutturaOggettoIntervento OrElse fin.siTrasm Then
                            ' Doors and opaque openings below add to this same total, and all of
                            ' them only when the window intervention is selected.
                            If prog.InterventiProgetto.Serramenti Then Me.supTotaleSerramenti += supUso
                        End If
                        If fin.siTrasmVetro OrElse fin.siTrasm Then
                            ' Skipped only when both flags are set, meaning the window has no
                            ' mobile shading and no roller shutter; one alone is enough to count
                            ' its area.
                            If Not fin.boolNessunaSchermaturaMobile OrElse Not fin.SenzaTapparelle Then
                                If prog.InterventiProgetto.SchermatureMobili Then Me.supTotaleSchermature += supUso
                            End If
                        End If
                    End If
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    Dim op As New Elementi.Opaca()
                    op.RetrieveFromId(String.Empty, str.id, False, cn)
                    If op.StrutturaOggettoIntervento OrElse op.siTrasm Then
                        Select Case str.TipoOpaca
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                ' Only this one direction routes a wall to the unheated-side list;
                                ' every other direction counts as a wall of the heated envelope.
                                If str.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Then
                                    lstParetiZNR.Add(op)
                                    Me.supTotaleParetiZNR += supUso
                                Else
                                    lstPareti.Add(op)
                                    Me.supTotalePareti += supUso
                                End If
                            Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA, clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                If str.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Then
                                    'Se ZNR e' vano scala appartenente ad ambiente riscaldato, il tasso di sostituzione maggiorato non viene gestito
                                    lstCopertureSoffittiZNR.Add(op)
                                Else
                                    lstCopertureSoffitti.Add(op)
                                    Me.supTotaleOrizzontali += supUso
                                End If
                            ' Floors ignore direction, so floors toward unheated spaces also go
                            ' into the horizontal total.
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                lstPavimenti.Add(op)
                                Me.supTotaleOrizzontali += supUso
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                lstPorte.Add(op)
                                If prog.InterventiProgetto.Serramenti Then Me.supTotaleSerramenti += supUso
                        End Select
                    End If
                ' Opaque openings are treated like doors. Their area was looked up under their own
                ' type, but it was stored under STRUTTURA_OPACA.
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    Dim op As New Elementi.Opaca()
                    op.RetrieveFromId(String.Empty, str.id, False, cn)
                    If op.StrutturaOggettoIntervento OrElse op.siTrasm Then
                        lstPorte.Add(op)
                        If prog.InterventiProgetto.Serramenti Then Me.supTotaleSerramenti += supUso
                    End If
                ' Precalculated structures follow exactly the same routing as the opaque branch,
                ' into the parallel precalculated lists.
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    Dim pre As New Elementi.Precalcolata()
                    pre.RetrieveFromId(String.Empty, str.id, cn)
                    If pre.StrutturaOggettoIntervento OrElse pre.siTrasm Then
                        Select Case str.TipoPrecalcolata
                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                                If str.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Then
                                    lstParetiZNRPrec.Add(pre)
                                    Me.supTotaleParetiZNR += supUso
                                Else
                                    lstParetiPrec.Add(pre)
                                    Me.supTotalePareti += supUso
                                End If
                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                                If str.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Then
                                    lstCopertureSoffittiZNRPrec.Add(pre)
                                Else
                                    lstCopertureSoffittiPrec.Add(pre)
                                    Me.supTotaleOrizzontali += supUso
                                End If
                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                                lstPavimentiPrec.Add(pre)
                                Me.supTotaleOrizzontali += supUso
                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                                lstPortePrec.Add(pre)
                                If prog.InterventiProgetto.Serramenti Then Me.supTotaleSerramenti += supUso
                        End Select
                    End If
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    Dim p As New Elementi.Pavimento()
                    p.RetrieveFromId(str.id, cn)
                    If p.StrutturaOggettoIntervento OrElse p.siTrasm Then
                        lstTerra.Add(p)
                        Me.supTotaleOrizzontali += supUso
                    End If
                ' Thermal bridges and SERR_C_A are not classified, but GetUsoStruttura has already
                ' recorded their area in dictUsoStrutture.
                Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                Case clProprietaProgetto.E_TIPO_STRUTTURA.SERR_C_A

            End Select

            str = Nothing
        Next
 
        Me._SupEdificio = 0

        ' Sums only zones of the units in UnitàImmobiliariSuperbonus; for example, units with
        ' zones of 80 and 20 m² and of 50 m² give SupEdificio = 150.
        For Each ui As Edificio.UnitàImmobiliare In edificio.UnitàImmobiliariSuperbonus
            For Each zr As Edificio.clZonaRiscaldata_11300 In collezionezone.Get_Zone_DiUI(ui.GUID)
                Me._SupEdificio += zr.SupUtile
            Next
        Next

        dictSupSI = New Dictionary(Of String, Single)
        ' For each active heating system, a unit that uses it adds the useful area of all its
        ' zones. With unit A (80 + 20) using it and unit B (50) not, the entry is 100.
        For Each SIH As cl_SistemaImpiantistico_H In edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO") 
            Dim supUtileSI As Single = 0
            For Each ui As Edificio.UnitàImmobiliare In edificio.UnitàImmobiliariSuperbonus
                If ui.Get_Utilizza_Un_SI_H(Me.collezionezone, SIH.GUID, "STATODIFATTO") Then
                    For Each zr As Edificio.clZonaRiscaldata_11300 In collezionezone.Get_Zone_DiUI(ui.GUID)
                        supUtileSI += zr.SupUtile
                    Next
                End If
            Next
            ' A GUID already present makes Add raise. On Error Resume Next swallows it, so the
            ' first value stays; the hot-water and cooling loops below share the same dictionary.
            dictSupSI.Add(SIH.GUID, supUtileSI)
        Next


        For Each SIW As cl_SistemaImpiantistico_W In edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO") 
            Dim supUtileSI As Single = 0
            For Each ui As Edificio.UnitàImmobiliare In edificio.UnitàImmobiliariSuperbonus
                If ui.Get_Utilizza_Un_SI_W(Me.collezionezone, SIW.GUID, "STATODIFATTO") Then
                    For Each zr As Edificio.clZonaRiscaldata_11300 In collezionezone.Get_Zone_DiUI(ui.GUID)
                        supUtileSI += zr.SupUtile
                    Next
                End If
            Next
            dictSupSI.Add(SIW.GUID, supUtileSI)
        Next

        For Each SIC As cl_SistemaImpiantistico_C In edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO") 
            Dim supUtileSI As Single = 0
            For Each ui As Edificio.UnitàImmobiliare In edificio.UnitàImmobiliariSuperbonus
                If ui.Get_Utilizza_Un_SI_C(Me.collezionezone, SIC.GUID, "STATODIFATTO") Then
                    For Each zr As Edificio.clZonaRiscaldata_11300 In collezionezone.Get_Zone_DiUI(ui.GUID)
                        supUtileSI += zr.SupUtile
                    Next
                End If
            Next
            dictSupSI.Add(SIC.GUID, supUtileSI)
        Next


        Me.nrCTH = 0
        Me.nrCTW = 0
        Me.nrCTC = 0

        For Each ct As cl_CentraleTermica In edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
            ' Generator input is loaded lazily through the open connection, and only when a plant
            ' has none yet.
            If ct.generatori_XML Is Nothing Then ct.Carica_INPUT_Generatori(edificio, prog, prog.folderTemp, cn)
            For id As Integer = 0 To ct.generatori_XML.Count - 1
                ' The first targeted generator decides the plant. Exit For stops the scan, so a
                ' plant serving heating and hot water with two targeted generators adds exactly
                ' one to nrCTH and one to nrCTW.
                If ct.generatori_XML(id).OggettoIntervento Then
                    If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento Then
                        If ct.Serve_H Then Me.nrCTH += 1
                    End If
                    If prog.InterventiProgetto.SostituzioneImpiantoACS Then
                        If ct.Serve_W Then Me.nrCTW += 1
                    End If

                    If prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento Then
                        ' Cooling counts only plants that serve cooling alone (Serve_SoloC), not
                        ' plants that also serve heating.
                        If ct.Serve_SoloC Then Me.nrCTC += 1
                    End If

                    Exit For
                End If
            Next
        Next

        Me.supTotaleSolare = 0
        If prog.InterventiProgetto.InstallazioneSolareTermico Then
            For Each s As cl_SolareTermico In edificio.Get_SolariTermici_Attivi("STATODIFATTO") 
                ' Must run after dictSupSI is built. An installation serving both heating and hot
                ' water adds both system areas, so 100 + 100 gives 200. A GUID missing from
                ' dictSupSI makes Item raise and that addition is skipped.
                If s.boolServoH Then Me.supTotaleSolare += dictSupSI.Item(s.GUID_SI_H)
                If s.boolServoW Then Me.supTotaleSolare += dictSupSI.Item(s.GUID_SI_W)
            Next
        End If

        ' The connection opened at the start is shared by every retrieval above and is closed only
        ' here.
        Call clHelperDBSqlCE.ChiudiDB(cn)
        cn = Nothing

    End Sub

    Private Function GetUsoStruttura(ByVal IDStruttura As Integer, ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA) As Single
        On Error Resume Next
        'Questa funzione serve sia 
        'a verificare se qualche struttura è a contatto con qualche ZR o zone
        'sia a determinare l'uso delle strutture dma non siTrasm

        Dim sup As Single = 0
        ' Sums AreaNetta over every dispersion of this id and type in all loaded zones; for
        ' example, 12.5 + 7.5 m² in two zones gives 20.
        For Each d As Edificio.clDispersione_11300 In collezionezone.GetDispersioni(IDStruttura, tipo, "")
            sup += d.AreaNetta
        Next
        ' Applied after the query so dispersions are still searched under their own type. Both
        ' opaque walls and opaque openings are then stored under one key, and a later call with
        ' the same id replaces the earlier value.
        If tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
        If Not Me.dictUsoStrutture.ContainsKey(tipo) Then Me.dictUsoStrutture.Add(tipo, New Dictionary(Of Integer, Single))
        With Me.dictUsoStrutture.Item(tipo)
            If .ContainsKey(IDStruttura) Then
                .Item(IDStruttura) = sup
            Else
                .Add(IDStruttura, sup)
            End If
        End With
        Return sup

    End Function

End Class
