' Copies the wall, floor and window archives into the project's global structure list, reconciles
' the structures drawn in the building plan against those archives, and starts a new empty
' project. The fill routines share ClGlobal.prog.IstanzaProprieta.gb_Strutture and its counter
' gb_numStrutture, which they append to. Reconciliation first gathers each plan structure once per
' table+id key, then matches it to an archive entry by name and size. Archive entries are created
' for plan structures that have no match, and the plan structures are then repointed to the
' matched or new archive id. Every routine runs under On Error Resume Next, so a failing statement
' is skipped rather than aborting the routine.
Imports System.Collections.Generic
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting

Imports ISOLCaricaDatiXML

Imports FinestraEnergia.ClVetri
Imports FinestraEnergia.ClSerramenti
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi


Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

#Region "SOSTENIBILITA"

    ''' <summary>
    ''' Modalita
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub initRiempiMuri()
        'aggiunge gli input delle strutture perimetrali verticali
        On Error Resume Next
        'aggiunge tutti per pareti
        Dim clsStrutture As New clStrutture
        ' Every archived wall becomes one precalculated masonry entry appended after whatever the
        ' list already holds.
        clsStrutture.Carica("pareti")
        For i As Integer = 0 To clsStrutture.Count - 1
            Dim str As clStruttura
            str = clsStrutture.Item(i)
            ' Incrementing the counter first and then redimensioning to it keeps the array's upper
            ' bound equal to gb_numStrutture, and the new entry always takes the last slot.
            ClGlobal.prog.IstanzaProprieta.gb_numStrutture += 1
            ReDim Preserve ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture)
            ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture)
                .Nome = str.Nome
                ' Archive thickness is multiplied by 10 for the project entry, so an archived 30
                ' is stored as 300.
                .spessore = str.Spessore * 10
                ' U is set to 1 for every entry here rather than being read from the archive.
                .U = 1
                .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.M_MURATURA
                .id = str.id
                .verso = "Esterno"
                .versoAbbr = "Ext"
                .GUID = str.GUID
            End With
        Next
    End Sub
    ''' <summary>
    ''' Appends each archived slab three times, once for each floor type, so N archive entries add
    ''' 3N list entries.
    ''' </summary>
    Private Sub initRiempiPavimentiSoffittiCoperture()
        'aggiunge gli input delle strutture per solai/solette
        On Error Resume Next

        'aggiunge tutti solai
        For z As Integer = 1 To 3
            ' The archive is reloaded on every pass of z, so each of the three passes sees the
            ' same entries.
            Dim clsS As New clStrutture
            Dim M As clProprietaProgetto.E_TIPO_PRECALCOLATA
            clsS.Carica("solai")
            For i As Integer = 0 To clsS.Count - 1
                Dim str As clStruttura
                str = clsS.Item(i)
                ClGlobal.prog.IstanzaProprieta.gb_numStrutture += 1
                ReDim Preserve ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture)
                ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
                With ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture)
                    .Nome = str.Nome
                    .spessore = str.Spessore * 10
                    .U = 1
                    .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    ' Choose maps z to the type: 1 gives ground-contact slab, 2 gives reverse
                    ' slab, 3 gives slab over a portico.
                    M = Choose(z, clProprietaProgetto.E_TIPO_PRECALCOLATA.M_SOLAIO_CONTROTERRA, clProprietaProgetto.E_TIPO_PRECALCOLATA.M_SOLAIO_ROVESCIO, clProprietaProgetto.E_TIPO_PRECALCOLATA.M_SOLAIO_SOPRA_PORTICO)
                    .TipoPrecalcolata = M
                    .id = str.id
                    .GUID = str.GUID
                End With
            Next
        Next
    End Sub
    ''' <summary>
    ''' Appends each archived window as a window entry with a rectangular outline and a
    ''' constant-width frame.
    ''' </summary>
    Private Sub initRiempiFinestre()
        'aggiunge gli input delle strutture trasparenti
        On Error Resume Next

        Dim clsS As New clStruttureS
        Dim larg As Single
        Dim alt As Single
        ' Frame width on every side, in the same units as larg and alt after the division by 100.
        Dim s As Single = 0.07
        clsS.Carica("finestre")
        For i As Integer = 0 To clsS.Count - 1
            Dim str As clStrutturaS
            str = clsS.Item(i)
            ClGlobal.prog.IstanzaProprieta.gb_numStrutture += 1
            ReDim Preserve ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture)
            ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(ClGlobal.prog.IstanzaProprieta.gb_numStrutture)
                .Nome = str.Nome
                .spessore = str.S * 10
                .base = str.L
                .altezza = str.H
                ' Area is H times L divided by 100 twice, so 120 by 150 gives 18000, which becomes
                ' 1.8. Ag is set to the same value.
                .Area = str.H * str.L
                .Area /= 100
                .Area /= 100
                .Ag = .Area
                .U = 1
                ' Outline sizes are the archive sizes divided by 100, so L = 120 gives larg = 1.2.
                larg = str.L / 100
                alt = str.H / 100
                ' The inner opening loses the frame on both sides, so a width of 1.2 leaves 1.2 -
                ' 2 × 0.07 = 1.06.
                .PrimoGeo.Larghezza = larg - s * 2
                .PrimoGeo.Altezza = alt - s * 2
                .PrimoGeo.SpessInf = s
                .PrimoGeo.SpessLatDestro = s
                .PrimoGeo.SpessSup = s
                .PrimoGeo.SpessLatSinistro = s
                ' The outer polygon runs counter-clockwise from the origin through the four
                ' corners of the full width and height.
                .poligonoesterno = New Elementi.Finestra.POLIGONOR
                ReDim .poligonoesterno.punti(3)
                .poligonoesterno.punti(0) = New PointF(0, 0)
                .poligonoesterno.punti(1) = New PointF(larg, 0)
                .poligonoesterno.punti(2) = New PointF(larg, alt)
                .poligonoesterno.punti(3) = New PointF(0, alt)
                ' A single inner polygon is the outer rectangle inset by s on every side, which
                ' matches PrimoGeo's reduced width and height.
                .poligoniinterni = New List(Of Elementi.Finestra.POLIGONOR)
                .poligoniinterni.Add(New Elementi.Finestra.POLIGONOR)
                ReDim .poligoniinterni(0).punti(3)
                .poligoniinterni(0).punti(0) = New PointF(s, s)
                .poligoniinterni(0).punti(1) = New PointF(larg - s, s)
                .poligoniinterni(0).punti(2) = New PointF(larg - s, alt - s)
                .poligoniinterni(0).punti(3) = New PointF(s, alt - s)
                .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                .id = str.id
                .verso = "Esterno"
                .versoAbbr = "Ext"
                .GUID = str.GUID
            End With
        Next
    End Sub
    ''' <summary>
    ''' Collects the plan's walls, windows and floors, reconciles each group with its archive, and
    ''' then rebuilds the structure list through initStrutture.
    ''' </summary>
    Private Function IO_RiconciliaArchivio() As Boolean
        On Error Resume Next
        ' The building's per-type lists are rebuilt first, because the reconcile routines walk
        ' listaPareti, listaPavimenti, listaSoffitti, listaCoperture and listaFinestre.
        Ig1.pEdificio.creaListe()

        'idDb cambia ad ogni ciclo
        Dim dizioPareti As New Dictionary(Of String, String)
        Dim dizioPavimenti As New Dictionary(Of String, String)
        Dim dizioFinestre As New Dictionary(Of String, String)

        Dim s As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim k As String
        Dim d As String = String.Empty
        Dim tipostruttura As String = String.Empty

        For c As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
            For i As Integer = 0 To Ig1.pEdificio.Livelli(c).Strutture.Count - 1
                s = Ig1.pEdificio.Livelli(c).Strutture(i)
                ' The key joins the source table with the database id, so structures that share
                ' both are gathered only once. The first one met supplies the name, size and GUID
                ' that are checked.
                k = s.TabellaDB + s.idDb.ToString

                ' Select Case True takes the first true branch, so a structure flagged as a wall
                ' is never also gathered as a window or a floor.
                Select Case True
                    Case s.IsParete
                        ' A blank name gets a default built from the thickness times 100, so a
                        ' thickness of 0.3 gives "Parete 30 cm". The new name is written back onto
                        ' the plan structure.
                        If s.Nome = "" Then s.Nome = String.Format("Parete {0} cm", CInt(s.Spessore * 100).ToString)
                        ' Fields are pipe-joined as table|name|thickness|GUID, and the reconcile
                        ' routine splits them by position.
                        d = String.Format("{0}|{1}|{2}|{3}", s.TabellaDB, s.Nome, s.Spessore.ToString, s.GUID)
                        If dizioPareti.ContainsKey(k) = False Then dizioPareti.Add(k, d)

                    Case s.IsFinestra
                        If s.Nome = "" Then s.Nome = String.Format("Finestra {0}x{1}", CInt(s.Lunghezza * 100).ToString, CInt(s.H * 100).ToString)
                        d = String.Format("{0}|{1}|{2}|{3}|{4}", s.TabellaDB, s.Nome, s.H.ToString, s.Lunghezza.ToString, s.GUID)
                        If dizioFinestre.ContainsKey(k) = False Then dizioFinestre.Add(k, d)


                    ' When several flags are set, the later If wins, so Copertura overrides
                    ' Soffitto, and Soffitto overrides Pavimento.
                    Case s.IsSoffitto, s.IsPavimento, s.IsCopertura
                        If s.IsPavimento Then tipostruttura = "Pavimento"
                        If s.IsSoffitto Then tipostruttura = "Soffitto"
                        If s.IsCopertura Then tipostruttura = "Copertura"
                        If s.Nome = "" Then s.Nome = String.Format("{1} {0} cm", CInt(s.Spessore * 100).ToString, tipostruttura)
                        d = String.Format("{0}|{1}|{2}|{3}", s.TabellaDB, s.Nome, s.Spessore.ToString, s.GUID)
                        If dizioPavimenti.ContainsKey(k) = False Then dizioPavimenti.Add(k, d)

                End Select


            Next
        Next

        'pareti
        IO_RiconciliaArchivio_Precalcolate(dizioPareti, "pareti")
        'finestre
        IO_RiconciliaArchivio_Finestre(dizioFinestre)
        'pavimenti

        IO_RiconciliaArchivio_Precalcolate(dizioPavimenti, "solai")
        ' The structure list is rebuilt only after all three reconcile passes have rewritten the
        ' plan's ids.
        initStrutture()

    End Function
    ''' <summary>
    ''' Matches each gathered plan structure to an entry of the archive named by tipo. Entries are
    ''' appended for the ones that have no match, matched plan structures are repointed to the
    ''' archive, and the archive is saved only if something was appended.
    ''' </summary>
    Private Sub IO_RiconciliaArchivio_Precalcolate(ByVal dizioStrutture As Dictionary(Of String, String), ByVal tipo As String)
        On Error Resume Next

        Dim s As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim k, t, st As String
        Dim sp As Single
        Dim nome, spessore As String

        Dim deltaS As New Dictionary(Of String, String)
        Dim clsS As New clStrutture
        clsS.Carica(tipo)
        ' The archive is indexed by tbPRECALCOLATA plus id, the same shape as the plan keys after
        ' reconciliation. A duplicate id makes Add fail, and that statement is skipped.
        Dim datiStrutturaID As New Dictionary(Of String, clStruttura)
        Dim datiStrutturaSP As New Dictionary(Of String, clStruttura)
        For i As Integer = 0 To clsS.Count - 1
            Dim str As clStruttura
            str = clsS.Item(i)
            k = tbPRECALCOLATA + CStr(str.id)
            datiStrutturaID.Add(k, str)
            k = CInt(str.Spessore).ToString
            If datiStrutturaSP.ContainsKey(k) = False Then datiStrutturaSP.Add(k, str)
        Next

        Dim nuoveSTRUTTURE As New Dictionary(Of String, String)
        ' Each plan key ends up either in nuoveSTRUTTURE as "archiveId|name" when a match is
        ' found, or in deltaS as "name|roundedThickness" when none is.
        For Each deltaId In dizioStrutture
            ' The plan stores thickness scaled down by 100 from the archive (0.30 becomes 30). The
            ' comparison accepts this value or its rounded form, since a new entry below stores it rounded.
            sp = 100.0 * CSng(deltaId.Value.Split("|"c)(2))
            ' Field 1 is the name and field 3 is the GUID, following the table|name|thickness|GUID
            ' layout built in IO_RiconciliaArchivio.
            nome = deltaId.Value.Split("|"c)(1)
            st = deltaId.Value.Split("|"c)(3)
            s = Ig1.pEdificio.dizionarioStrutture.Item(st)
            Dim trovata As Boolean = False
            ' The scan stops at the first archive entry that has the same name and a matching
            ' thickness. For example, 0.305 gives sp 30.5, which fails the direct test, but CInt
            ' gives 30 and matches an entry of 30.
            For Each id In datiStrutturaID
                If id.Value.Nome = nome Then
                    If Math.Abs(sp - datiStrutturaID(id.Key).Spessore) < 0.01 OrElse Math.Abs(CInt(sp) - datiStrutturaID(id.Key).Spessore) < 0.01 Then
                        If nuoveSTRUTTURE.ContainsKey(deltaId.Key) = False Then
                            nuoveSTRUTTURE.Add(deltaId.Key, CStr(datiStrutturaID(id.Key).id) & "|" & nome)
                        End If
                        trovata = True
                        Exit For
                    End If
                End If
            Next
            ' An unmatched structure is queued with its thickness rounded by CInt, so 30.5 becomes
            ' 30 and 31.5 becomes 32, because CInt rounds halves to even.
            If trovata = False Then
                spessore = CInt(sp).ToString
                t = nome + "|" + spessore
                If deltaS.ContainsKey(deltaId.Key) = False Then
                    deltaS.Add(deltaId.Key, t)
                End If
            End If
        Next
        'aggiugnere
        Dim NUOVASTRUTTURA As clStruttura
        Dim nuovaStrutturaAggiunta As Boolean
        ' Each queued structure becomes a new archive entry whose name is passed through
        ' getNewName and whose id comes from getNewId. The plan key is then mapped to that new id
        ' and name.
        For Each DeltaStruttura In deltaS
            NUOVASTRUTTURA = New clStruttura
            NUOVASTRUTTURA.Nome = DeltaStruttura.Value.Split("|"c)(0)
            NUOVASTRUTTURA.Nome = clsS.getNewName(NUOVASTRUTTURA.Nome)
            NUOVASTRUTTURA.Spessore = DeltaStruttura.Value.Split("|"c)(1)
            NUOVASTRUTTURA.id = clsS.getNewId
            nuovaStrutturaAggiunta = True
            clsS.Add(NUOVASTRUTTURA)

            If nuoveSTRUTTURE.ContainsKey(DeltaStruttura.Key) = False Then
                nuoveSTRUTTURE.Add(DeltaStruttura.Key, NUOVASTRUTTURA.id.ToString + "|" + NUOVASTRUTTURA.Nome)
            End If
        Next
        'dopo aver verificato e salvato
        Dim listaStrutture As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura) = Nothing
        Dim listaSOLAI As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura) = Nothing
        Dim listaCOPERTURE As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura) = Nothing
        ' Walls are repointed only in listaPareti. Slabs are repointed in the floor, ceiling and
        ' roof lists, since all three were gathered into the same dictionary.
        Select Case tipo
            Case "pareti"
                listaStrutture = Ig1.pEdificio.listaPareti
            Case Else
                listaStrutture = Ig1.pEdificio.listaPavimenti
                listaSOLAI = Ig1.pEdificio.listaSoffitti
                listaCOPERTURE = Ig1.pEdificio.listaCoperture
        End Select
        ' Every plan structure whose current table+id key was reconciled is updated through
        ' dizionarioStrutture by GUID. This includes structures that shared a key with the one
        ' actually compared.
        For Each pare As TERMOLOG.Archivi.ElementiGrafici.Struttura In listaStrutture
            k = pare.TabellaDB + pare.idDb.ToString
            ' The key is read before TabellaDB and idDb are overwritten, so it still matches the
            ' keys gathered earlier.
            If nuoveSTRUTTURE.ContainsKey(k) Then
                Dim nuovo = Ig1.pEdificio.dizionarioStrutture.Item(pare.GUID)
                nuovo.idDb = CLng(nuoveSTRUTTURE(k).Split("|"c)(0))
                nuovo.Nome = nuoveSTRUTTURE(k).Split("|"c)(1)
                nuovo.TabellaDB = tbPRECALCOLATA
            End If
        Next
        If listaSOLAI IsNot Nothing Then
            For Each pare As TERMOLOG.Archivi.ElementiGrafici.Struttura In listaSOLAI
                k = pare.TabellaDB + pare.idDb.ToString
                If nuoveSTRUTTURE.ContainsKey(k) Then
                    Dim nuovo = Ig1.pEdificio.dizionarioStrutture.Item(pare.GUID)
                    nuovo.idDb = CLng(nuoveSTRUTTURE(k).Split("|"c)(0))
                    nuovo.Nome = nuoveSTRUTTURE(k).Split("|"c)(1)
                    nuovo.TabellaDB = tbPRECALCOLATA
                End If
            Next
        End If
        If listaCOPERTURE IsNot Nothing Then
            For Each pare As TERMOLOG.Archivi.ElementiGrafici.Struttura In listaCOPERTURE
                k = pare.TabellaDB + pare.idDb.ToString
                If nuoveSTRUTTURE.ContainsKey(k) Then
                    'nuovo è un oggetto Struttura che è collegato allìisogeneo dbID del progetto
                    Dim nuovo = Ig1.pEdificio.dizionarioStrutture.Item(pare.GUID)
                    nuovo.idDb = CLng(nuoveSTRUTTURE(k).Split("|"c)(0))
                    nuovo.Nome = nuoveSTRUTTURE(k).Split("|"c)(1)
                    nuovo.TabellaDB = tbPRECALCOLATA
                End If
            Next
        End If
        ' Saving is skipped when every plan structure matched an existing entry.
        If nuovaStrutturaAggiunta Then clsS.Salva(tipo)

    End Sub
    ''' <summary>
    ''' Window counterpart of IO_RiconciliaArchivio_Precalcolate. Height and width are compared in
    ''' place of thickness, and new entries go to the "finestre" archive.
    ''' </summary>
    Private Sub IO_RiconciliaArchivio_Finestre(ByVal diziofinestre As Dictionary(Of String, String))
        On Error Resume Next
        Dim s As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim k, t, st As String
        Dim h, l As Single
        Dim nome As String

        Dim deltaS As New Dictionary(Of String, String)
        Dim nuovaStrutturaAggiunta As Boolean
        Dim clsFIN As New clStruttureS
        clsFIN.Carica("finestre")
        Dim datiStrutturaID As New Dictionary(Of String, clStrutturaS)
        Dim datiStrutturaSP As New Dictionary(Of String, clStrutturaS)
        Dim str As clStrutturaS
        For i As Integer = 0 To clsFIN.Count - 1
            str = clsFIN.Item(i)
            k = tbFINESTRA + CStr(str.id)
            datiStrutturaID.Add(k, str)
            k = CInt(str.H).ToString + "x" + CInt(str.L).ToString
            If datiStrutturaSP.ContainsKey(k) = False Then datiStrutturaSP.Add(k, str)
        Next

        Dim nuoveSTRUTTURE As New Dictionary(Of String, String)
        For Each deltaId In diziofinestre
            ' Height and width are scaled by 100 and rounded, so H = 1.5 and Lunghezza = 1.2 give
            ' h = 150 and l = 120. Since both are whole numbers, the 0.01 tolerance amounts to an
            ' exact comparison with the archive values.
            h = CInt(100.0 * CSng(deltaId.Value.Split("|"c)(2)))
            l = CInt(100.0 * CSng(deltaId.Value.Split("|"c)(3)))
            nome = deltaId.Value.Split("|"c)(1)
            st = deltaId.Value.Split("|"c)(4)
            s = Ig1.pEdificio.dizionarioStrutture.Item(st)
            Dim trovata As Boolean = False
            For Each id In datiStrutturaID
                If id.Value.Nome = nome Then
                    ' A window matches an archive entry when the names are equal and both the
                    ' width and the height agree within 0.01.
                    If Math.Abs(l - datiStrutturaID(id.Key).L) < 0.01 AndAlso Math.Abs(h - datiStrutturaID(id.Key).H) < 0.01 Then
                        If nuoveSTRUTTURE.ContainsKey(deltaId.Key) = False Then
                            nuoveSTRUTTURE.Add(deltaId.Key, datiStrutturaID(id.Key).id.ToString + "|" + datiStrutturaID(id.Key).Nome)
                        End If
                        trovata = True
                        Exit For
                    End If
                End If
            Next
            If trovata = False Then
                ' The unmatched window is queued as "name|HxL", for example "Finestra|150x120".
                ' The new entry below parses H and L back out of this string.
                t = nome + "|" + CInt(h).ToString + "x" + CInt(l).ToString
                If deltaS.ContainsKey(deltaId.Key) = False Then deltaS.Add(deltaId.Key, t)
            End If
        Next

        Dim UNOVAsTRUTTURA As clStrutturaS
        For Each DeltaStruttura In deltaS
            UNOVAsTRUTTURA = New clStrutturaS
            UNOVAsTRUTTURA.Nome = DeltaStruttura.Value.Split("|"c)(0)
            UNOVAsTRUTTURA.Nome = clsFIN.getNewName(UNOVAsTRUTTURA.Nome)
            UNOVAsTRUTTURA.H = DeltaStruttura.Value.Split("|"c)(1).Split("x"c)(0)
            UNOVAsTRUTTURA.L = DeltaStruttura.Value.Split("|"c)(1).Split("x"c)(1)
            UNOVAsTRUTTURA.id = clsFIN.getNewId
            ' A name still blank after getNewName is replaced by "Finestra LxH", for example
            ' "Finestra 120x150".
            If UNOVAsTRUTTURA.Nome = "" Then UNOVAsTRUTTURA.Nome = String.Format("Finestra {0}x{1}", CInt(UNOVAsTRUTTURA.L).ToString, CInt(UNOVAsTRUTTURA.H).ToString)
            nuovaStrutturaAggiunta = True
            clsFIN.Add(UNOVAsTRUTTURA)

            If nuoveSTRUTTURE.ContainsKey(DeltaStruttura.Key) = False Then
                nuoveSTRUTTURE.Add(DeltaStruttura.Key, UNOVAsTRUTTURA.id.ToString + "|" + UNOVAsTRUTTURA.Nome)
            End If
        Next

        Dim nuovo As TERMOLOG.Archivi.ElementiGrafici.Struttura
        ' Each plan window whose current table+id key was reconciled has its idDb and Nome
        ' replaced directly on the list item.
        For Each kj In Ig1.pEdificio.listaFinestre
            k = kj.TabellaDB + kj.idDb.ToString
            If nuoveSTRUTTURE.ContainsKey(k) = False Then Continue For
            nuovo = kj
            nuovo.idDb = CLng(nuoveSTRUTTURE(k).Split("|"c)(0))
            nuovo.Nome = nuoveSTRUTTURE(k).Split("|"c)(1)
        Next
        If nuovaStrutturaAggiunta Then clsFIN.Salva("finestre")

    End Sub

    ''' <summary>
    ''' Closes the current project unless skipChiudi is True, then builds a new temporary project
    ''' and building and binds them to Ig1 and the form.
    ''' </summary>
    Private Function IO_Nuovo(Optional ByVal skipChiudi As Boolean = False) As Boolean
        On Error Resume Next
        ' If closing the current project returns False, no new project is created and False is
        ' returned.
        If Not skipChiudi Then
            ' aggiornamento codice variali segnala che è stato inserito un nuovo progetto
            ' se c'ero gia' e voglio comunque chiudere perchè esco (notpersaveonexit = true)
            ' o annullo questa operazione (notpersaveonexit = false) 
            If Not IO_Chiudi(False, False) Then Return False
        End If
        SplitContainerMain.Panel2Collapsed = True
        ' instanzio il progetto temporaneo
        ' alla fine se voglio salvare mi viene chiesto il nome/indirizzo
        ' da quel momento in poi il nome verrà utilizzato per il salvataggio
        ' su disco (progetto + cartella)
        ClGlobal.prog = New clProgetto(ClGlobal.folderTemp, True)
        ' The project starts with a fixed display name and an empty sustainability file name, so
        ' no file path is attached until the project is saved.
        ClGlobal.prog.NomeProgetto = "Nuovo progetto di sostenibilità"
        Globale.nomeFileSostenibilita = ""
        ' A new building and sustainability project are created, and the sustainability project
        ' takes its municipality from the new project and starts as not calculated.
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        ilProgetto = New ProgettoSostenibilita.clSostenibilita
        ilProgetto.Comune = ClGlobal.prog.Comune
        ilProgetto.Calcolato = False
        Me.ctrProgetto.New_Load()
        initStrutture()
        ' Ig1 is given the new project, building and temporary folder before IO_PulisciEFormatta
        ' runs on them.
        Ig1.progettoCorrente = ClGlobal.prog
        Ig1.pEdificio = ClGlobal.edificio
        Ig1.pFolderTemp = ClGlobal.folderTemp
        Ig1.IO_PulisciEFormatta()

        ClGlobal.edificio.RighelliON = False
        ClGlobal.edificio.GridSHOW = False

        Ig1.Skin_Attiva()

        ' ridisegna il logo
        IO_AggiornaLogo()

        ' flag
        Modo = E_MODO.E_PROGETTO_APERTO

        ' aggiornamento titolo
        Modo_AggiornaCaption()

        ' Subfolders are created in the temporary folder before the base report is generated
        ' there.
        ClGlobal.IO_CreaSubDirectories(ClGlobal.folderTemp)

        'Elimino eventuali files database già dichiarato il progetto in
        'background
        CreaRelazioneDiBase(False)
        ' The local database file left in place by a previous project is deleted, so the new
        ' project does not reuse it.
        Dim fileLocale As String = TERMOLOG.Archivi.ClGlobal.File_DB
        If File.Exists(fileLocale) Then File.Delete(fileLocale)
        Return True
    End Function
#End Region

End Class
