' Fills a Syncfusion XlsIO worksheet for either the whole building or one property unit, chosen by
' the GUID given to the constructor. Esporta stores the sheet and opens the SQL CE connection. It
' then runs the subclass's CaricaDati, closes the connection, and calls Compila, which writes
' values through SettaCella. Zone dispersions and structures are read through lookups that keep
' loaded objects in Shared dictionaries, so the cache is common to every instance and lasts until
' Clear. The two Accorpa functions merge dispersions that share a key and record which codes were
' folded into which, for CodiceDispersioneAccorpata.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi

Namespace CASACLIMA_PRO

    Public MustInherit Class clCASACLIMA_PRO_Base

        Public Sub New(GUID_UI As String)
            Me.GUIDUI = GUID_UI
        End Sub

        Protected Property GUIDUI As String
        Protected ReadOnly Property InteroEdificio As Boolean
            Get
                ' An empty or null GUID and the building's own GUID both mean the whole building;
                ' any other value selects a single unit.
                Return String.IsNullOrEmpty(GUIDUI) OrElse GUIDUI = ClGlobal.edificio.GUID
            End Get
        End Property

        Protected ReadOnly Property Zone As List(Of clProprietaProgetto.TIPO_ZONE)
            Get
                Dim results As New List(Of clProprietaProgetto.TIPO_ZONE)

                ' With the whole building selected, every unit adds its zones; otherwise only the
                ' unit whose GUID matches does, and a GUID matching no unit yields an empty list.
                For Each unità As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
                    If Me.InteroEdificio OrElse unità.GUID = Me.GUIDUI Then
                        results.AddRange(ClGlobal.prog.IstanzaProprieta.gb_Zone_UI(unità.GUID))
                    End If
                Next

                Return results
            End Get
        End Property

        Private Property Worksheet As Syncfusion.XlsIO.IWorksheet
        Protected Property cnn As SqlCeConnection

        ''' <summary>
        ''' Shared by all instances and keyed by zone ID; it is filled on demand and emptied only by
        ''' Clear, so data loaded once is reused by every later exporter.
        ''' </summary>
        Private Shared Dispersioni As Dictionary(Of Integer, Archivi.Edificio.clCollezioneDispersioni_11300)
        Protected Default ReadOnly Property DispersioniZona(ByVal idZona As Integer) As Archivi.Edificio.clCollezioneDispersioni_11300
            Get
                ' An already open connection belongs to the caller (for example during CaricaDati)
                ' and is left open; otherwise one is opened just for this lookup and closed
                ' afterwards. Precalcolata, Opaca and Finestra follow the same pattern.
                Dim chiudi = (cnn Is Nothing OrElse cnn.State <> ConnectionState.Open)
                If chiudi Then Me.ApriConnessione()
                Dim results = DispersioniZonaCondivise(idZona, Me.cnn)
                If chiudi Then Me.ChiudiConnessione()

                Return results
            End Get
        End Property
        Private Shared ReadOnly Property DispersioniZonaCondivise(ByVal idZona As Integer, cnn As SqlCeConnection) As Archivi.Edificio.clCollezioneDispersioni_11300
            Get
                ' The dictionary is recreated on the first call after Clear; a zone already cached
                ' skips the database, so changes to its dispersions are not seen until Clear runs.
                If Dispersioni Is Nothing Then Dispersioni = New Dictionary(Of Integer, clCollezioneDispersioni_11300)

                If Not Dispersioni.ContainsKey(idZona) Then
                    Dim dwList As New clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
                    dwList.RetrieveFromDB_TutteLeDispersioniDiZonaRiscaldata(idZona, cnn)

                    Dispersioni.Add(idZona, dwList)
                End If

                Return Dispersioni.Item(idZona)
            End Get
        End Property

        Private Shared Precalcolate As Dictionary(Of Integer, Archivi.Elementi.Precalcolata)
        Protected ReadOnly Property Precalcolata(ByVal IDStruttura As Integer) As Archivi.Elementi.Precalcolata
            Get
                Dim chiudi = (cnn Is Nothing OrElse cnn.State <> ConnectionState.Open)
                If chiudi Then Me.ApriConnessione()
                Dim results = Precalcolata(IDStruttura, Me.cnn)
                If chiudi Then Me.ChiudiConnessione()

                Return results
            End Get
        End Property
        ''' <summary>
        ''' Same on-demand cache as the zone dispersions, keyed by structure ID; the one-argument
        ''' instance property reaches this overload through the extra connection argument.
        ''' </summary>
        Private Shared ReadOnly Property Precalcolata(ByVal IDStruttura As Integer, cnn As SqlCeConnection) As Archivi.Elementi.Precalcolata
            Get
                If Precalcolate Is Nothing Then Precalcolate = New Dictionary(Of Integer, Archivi.Elementi.Precalcolata)

                If Not Precalcolate.ContainsKey(IDStruttura) Then
                    Dim elemento As New Archivi.Elementi.Precalcolata
                    elemento.RetrieveFromId(ClGlobal.File_DB, IDStruttura, cnn)

                    Precalcolate.Add(IDStruttura, elemento)
                End If

                Return Precalcolate.Item(IDStruttura)
            End Get
        End Property

        Private Shared Opache As Dictionary(Of Integer, Archivi.Elementi.Opaca)
        Protected ReadOnly Property Opaca(ByVal IDStruttura As Integer) As Archivi.Elementi.Opaca
            Get
                Dim chiudi = (cnn Is Nothing OrElse cnn.State <> ConnectionState.Open)
                If chiudi Then Me.ApriConnessione()
                Dim results = Opaca(IDStruttura, Me.cnn)
                If chiudi Then Me.ChiudiConnessione()

                Return results
            End Get
        End Property
        Private Shared ReadOnly Property Opaca(ByVal IDStruttura As Integer, cnn As SqlCeConnection) As Archivi.Elementi.Opaca
            Get
                If Opache Is Nothing Then Opache = New Dictionary(Of Integer, Archivi.Elementi.Opaca)

                If Not Opache.ContainsKey(IDStruttura) Then
                    Dim elemento As New Archivi.Elementi.Opaca
                    elemento.RetrieveFromId(ClGlobal.File_DB, IDStruttura, False, cnn)

                    Opache.Add(IDStruttura, elemento)
                End If

                Return Opache.Item(IDStruttura)
            End Get
        End Property

        Private Shared Finestre As Dictionary(Of Integer, Archivi.Elementi.Finestra)
        Protected ReadOnly Property Finestra(ByVal IDStruttura As Integer) As Archivi.Elementi.Finestra
            Get
                Dim chiudi = (cnn Is Nothing OrElse cnn.State <> ConnectionState.Open)
                If chiudi Then Me.ApriConnessione()
                Dim results = Finestra(IDStruttura, Me.cnn)
                If chiudi Then Me.ChiudiConnessione()

                Return results
            End Get
        End Property
        Private Shared ReadOnly Property Finestra(ByVal IDStruttura As Integer, cnn As SqlCeConnection) As Archivi.Elementi.Finestra
            Get
                If Finestre Is Nothing Then Finestre = New Dictionary(Of Integer, Archivi.Elementi.Finestra)

                If Not Finestre.ContainsKey(IDStruttura) Then
                    Dim elemento As New Archivi.Elementi.Finestra
                    elemento.RetrieveFromId(ClGlobal.File_DB, IDStruttura, cnn)

                    Finestre.Add(IDStruttura, elemento)
                End If

                Return Finestre.Item(IDStruttura)
            End Get
        End Property

        ''' <summary>
        ''' Maps the code of each dispersion folded away by a merge to the code of the entry that
        ''' absorbed it; filled by both Accorpa functions and emptied by Clear.
        ''' </summary>
        Private Shared DispersioneAccorpate As Dictionary(Of String, String)
        Protected Shared ReadOnly Property CodiceDispersioneAccorpata(codice As String) As String
            Get
                ' A code that was never merged, or any code asked for before a merge has run, is
                ' returned unchanged.
                If DispersioneAccorpate IsNot Nothing AndAlso DispersioneAccorpate.ContainsKey(codice) Then
                    Return DispersioneAccorpate(codice)
                End If
                Return codice
            End Get
        End Property

        Public Shared Sub Clear()
            ' Resets every Shared cache so that later lookups reload from the database; On Error
            ' Resume Next lets each reset run even if an earlier one fails.
            On Error Resume Next
            If Dispersioni IsNot Nothing Then Dispersioni.Clear()
            Dispersioni = Nothing

            If Precalcolate IsNot Nothing Then
                Precalcolate.Clear()
            End If
            Precalcolate = Nothing

            If Opache IsNot Nothing Then
                Opache.Clear()
            End If
            Opache = Nothing

            If Finestre IsNot Nothing Then
                Finestre.Clear()
            End If
            Finestre = Nothing

            If DispersioneAccorpate IsNot Nothing Then DispersioneAccorpate.Clear()
            DispersioneAccorpate = Nothing
        End Sub
        Public Shared Function AccorpaDispersioniEsterne(lista As List(Of Archivi.Edificio.clDispersione_11300)) As List(Of Archivi.Edificio.clDispersione_11300)
            On Error Resume Next
            ' The code map is kept across calls, so several lists can be merged before codes are
            ' looked up.
            If DispersioneAccorpate Is Nothing Then DispersioneAccorpate = New Dictionary(Of String, String)

            Dim results As New Dictionary(Of String, Archivi.Edificio.clDispersione_11300)
            Dim id As String = String.Empty
            For Each dw As Archivi.Edificio.clDispersione_11300 In lista
                ' The key is the structure ID plus gamma and beta rounded by N0. Example:
                ' structure 5 with gamma 90.4 and beta 0.2, and structure 5 with gamma 89.6 and
                ' beta 0, both give "5|90|0" and merge; N0 also inserts the culture's group
                ' separator from 1000 upward.
                id = String.Format("{0}|{1}|{2}", dw.IDStruttura, dw.gamma.ToString("N0"), dw.beta.ToString("N0"))

                ' The first entry met for a key keeps its own code and receives the summed gross
                ' and net areas (10 and 4 give 14). Later entries are left out of the result and
                ' their codes are mapped to it. If a code is already mapped, the Add is passed
                ' over by On Error Resume Next and the earlier mapping stays.
                If results.ContainsKey(id) Then
                    results(id).AreaLorda += dw.AreaLorda
                    results(id).AreaNetta += dw.AreaNetta

                    DispersioneAccorpate.Add(dw.Codice, results(id).Codice)
                Else
                    results.Add(id, dw)
                End If
            Next

            Return results.Values.ToList
        End Function
        Public Shared Function AccorpaDispersioni(lista As List(Of Archivi.Edificio.clDispersione_11300)) As List(Of Archivi.Edificio.clDispersione_11300)
            On Error Resume Next
            If DispersioneAccorpate Is Nothing Then DispersioneAccorpate = New Dictionary(Of String, String)

            Dim results As New Dictionary(Of String, Archivi.Edificio.clDispersione_11300)
            Dim id As String = String.Empty
            For Each dw As Archivi.Edificio.clDispersione_11300 In lista
                ' Same merge as AccorpaDispersioniEsterne, but two entries of structure 5 merge
                ' only when their Verso strings are equal, whatever their angles.
                id = String.Format("{0}|{1}", dw.IDStruttura, dw.Verso)

                If results.ContainsKey(id) Then
                    results(id).AreaLorda += dw.AreaLorda
                    results(id).AreaNetta += dw.AreaNetta

                    DispersioneAccorpate.Add(dw.Codice, results(id).Codice)
                Else
                    results.Add(id, dw)
                End If
            Next

            Return results.Values.ToList
        End Function

        Protected Sub ApriConnessione()
            On Error Resume Next
            clHelperDBSqlCE.ApriConnessione(Me.cnn, ClGlobal.File_DB, True)
        End Sub
        Protected Sub ChiudiConnessione()
            On Error Resume Next
            clHelperDBSqlCE.ChiudiDB(Me.cnn)
        End Sub

        Protected MustOverride Sub CaricaDati()
        Protected MustOverride Sub Compila()

        ''' <summary>
        ''' A null sheet exits before any connection is opened. CaricaDati runs with the connection
        ''' open and Compila runs after it is closed, so lookups made in Compila open and close
        ''' their own connection unless the item is already cached.
        ''' </summary>
        Public Sub Esporta(ByRef sheet As Syncfusion.XlsIO.IWorksheet)
            If sheet Is Nothing Then Exit Sub
            Me.Worksheet = sheet

            Me.ApriConnessione()
            Me.CaricaDati()
            Me.ChiudiConnessione()

            Me.Compila()
        End Sub
        Protected Sub SettaCella(nCol As Integer, nRiga As Integer, value As Object)
            On Error Resume Next
            If Me.Worksheet Is Nothing Then Exit Sub

            Dim cella As String = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            With Me.Worksheet.Range(cella)
                If value Is Nothing Then
                    .Text = String.Empty
                Else
                    ' Anything IsNumeric accepts, including numeric strings such as "12", is
                    ' stored as a number; other values are written as text, and Nothing clears the
                    ' cell.
                    If IsNumeric(value) Then
                        .Number = CDbl(value)
                    Else
                        .Text = CStr(value)
                    End If
                End If
            End With
        End Sub

    End Class

End Namespace
