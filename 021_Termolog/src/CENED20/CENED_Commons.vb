' Collects the data exchanged with the CENED 2.0 calculation. Vettore_CalcoloEnergiaPrimaria fills
' twelve monthly series per energy carrier from a log table, reading them through the shared
' clCENED_Log_csv.GetValori lookup, and derives a yearly total and its CO2. clCENED_Log_csv is the
' base for loaders: CaricaDaCSV_Cened reads the subclass's CSV file into a DataTable and passes it
' to the subclass's CaricaDati. DatiClimatici and Irraggiamento write input files through the
' ClCENED_Plus_2_0 open/argument/close helpers. clCollezione_Irraggiamenti builds the list of
' surface orientations from the zone tables and from the active solar panels.
Imports RensaTra.Excel
Imports Newtonsoft.Json
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi.Apparecchio
Imports System.Text
Imports RensaTra
Imports TERMOLOG.Archivi.Solare
Imports System.Data.SqlServerCe


Namespace CENED20

    ''' <summary>
    ''' classe che conterra' il calcolo delle energie primarie per ogni vettire per fot e term
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), Xml.Serialization.XmlRoot("VetImpEdRif")>
    Public Class Vettore_CalcoloEnergiaPrimaria

        ''' <summary>
        ''' Selects which carrier this instance holds: its enum description is the INDICE value used
        ''' to filter log rows, and it chooses the CO2 factor.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("v")>
        Public Property Tipo As Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE

        Private ReadOnly Property FattoreCO2 As Single
            Get
                Return Vettore_ImpiantoEdificioRiferimento.FattoreCO2(Me.Tipo)
            End Get
        End Property

#Region "XmlArray("
        ''' <summary>
        ''' Each series holds twelve monthly values, indexes 0 to 11. The field name matters beyond
        ''' serialisation: CaricaDati passes NameOf(field) as the variable name searched in the log,
        ''' so renaming a field stops it loading.
        ''' </summary>
        <Xml.Serialization.XmlArray("v1"), Xml.Serialization.XmlArrayItem("i")>
        Public eh_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v2"), Xml.Serialization.XmlArrayItem("i")>
        Public ew_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v3"), Xml.Serialization.XmlArrayItem("i")>
        Public ec_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v4"), Xml.Serialization.XmlArrayItem("i")>
        Public ev_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v5"), Xml.Serialization.XmlArrayItem("i")>
        Public el_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v6"), Xml.Serialization.XmlArrayItem("i")>
        Public et_del As Single() = New Single(11) {}

        <Xml.Serialization.XmlArray("v7"), Xml.Serialization.XmlArrayItem("i")>
        Public eh_el_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v8"), Xml.Serialization.XmlArrayItem("i")>
        Public ew_el_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v9"), Xml.Serialization.XmlArrayItem("i")>
        Public ev_el_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v10"), Xml.Serialization.XmlArrayItem("i")>
        Public ec_el_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v11"), Xml.Serialization.XmlArrayItem("i")>
        Public el_el_del As Single() = New Single(11) {}
        <Xml.Serialization.XmlArray("v12"), Xml.Serialization.XmlArrayItem("i")>
        Public et_el_del As Single() = New Single(11) {}
#End Region
        ''' <summary>
        ''' Parameterless constructor, which XmlSerializer needs to rebuild the object from the
        ''' v/v1..v12 elements.
        ''' </summary>
        Sub New()

        End Sub
        Sub New(vettore As Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE)
            Tipo = vettore
        End Sub
        ''' <summary>
        ''' Adds all twelve series over all twelve months, so 144 values go into one figure. Any
        ''' series that was not loaded contributes zeros.
        ''' </summary>
        Public ReadOnly Property EnergiaTotale As Single
            Get
                Dim Totale As Single = 0
                For i As Int16 = 0 To 11
                    Totale = Totale + (eh_del(i) + ew_del(i) + ec_del(i) + ev_del(i) + el_del(i) + et_del(i) + eh_el_del(i) + ew_el_del(i) + ev_el_del(i) + ec_el_del(i) + el_el_del(i) + et_el_del(i))
                Next
                Return Totale
            End Get
        End Property
        ''' <summary>
        ''' Yearly CO2 as EnergiaTotale times the factor for Tipo. For example, a total of 1000 with
        ''' a factor of 0.2 gives 200.
        ''' </summary>
        Public ReadOnly Property CO2 As Single
            Get
                Return EnergiaTotale * FattoreCO2
            End Get
        End Property

        ''' <summary>
        ''' Fills every series from a log table whose rows are keyed by ID, variable name and
        ''' INDICE. Under On Error Resume Next, a failing step is skipped and the loop goes on with
        ''' the next series.
        ''' </summary>
        Public Sub CaricaDati(dati As DataTable)
            On Error Resume Next
            ' Resets all arrays to twelve zeros first. Values from an earlier load cannot survive,
            ' and a series missing from the table stays at zero.
            ReDim eh_del(11), ew_del(11), ec_del(11), ev_del(11), el_del(11), et_del(11)
            ReDim eh_el_del(11), ew_el_del(11), ev_el_del(11), ec_el_del(11), el_el_del(11), et_el_del(11)

            ' An empty or missing table leaves every series zeroed.
            If dati Is Nothing OrElse dati.Rows.Count = 0 Then
                Exit Sub
            End If

            ' Only rows whose ID is '1' are read for every series.
            Dim Indice = 1
            Dim valori = GetValori(dati, Indice, NameOf(eh_del))
            ' A series is copied only when exactly twelve values come back; with fewer it keeps
            ' its zeros. Val parses each text with a dot as the decimal separator.
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    eh_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(ew_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    ew_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(ec_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    ec_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(ev_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    ev_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(el_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    el_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(et_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    et_del(j) = Val(valori(j))
                Next
            End If

            valori = GetValori(dati, Indice, NameOf(eh_el_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    eh_el_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(ew_el_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    ew_el_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(ev_el_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    ev_el_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(ec_el_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    ec_el_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(el_el_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    el_el_del(j) = Val(valori(j))
                Next
            End If
            valori = GetValori(dati, Indice, NameOf(et_el_del))
            If valori Is Nothing = False AndAlso valori.Count = 12 Then
                For j = 0 To 11
                    et_el_del(j) = Val(valori(j))
                Next
            End If
        End Sub
        ''' <summary>
        ''' Adds the INDICE filter for this carrier to the shared lookup. When more than twelve rows
        ''' match, it keeps the last twelve. For example, 24 matching rows return rows 12 to 23 in
        ''' table order.
        ''' </summary>
        Private Function GetValori(dati As DataTable, id As Integer, variabile As String) As List(Of String)
            Dim res = clCENED_Log_csv.GetValori(dati, id, variabile, {New KeyValuePair(Of String, String)("INDICE", Globale.GetEnumDescription(Me.Tipo))})
            If res IsNot Nothing AndAlso res.Count > 12 Then
                res = res.GetRange(res.Count - 12, 12)
            End If
            Return res
        End Function


    End Class

    ''' <summary>
    ''' classe per importare output dei log.CSV di cened
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), Xml.Serialization.XmlRoot("LogcsvCENED")>
    Public MustInherit Class clCENED_Log_csv

        ''' <summary>
        ''' File name relative to the CENED logs copy folder; each subclass supplies its own.
        ''' </summary>
        Protected MustOverride ReadOnly Property FileCSV As String

        Protected MustOverride Sub CaricaDati(dati As DataTable)

        ''' <summary>
        ''' Row filter for DataTable.Select. The brackets are needed because the column name
        ''' contains a space.
        ''' </summary>
        Private Const FiltroStandard As String = "ID = '{0}' AND [NOME VARIABILE] = '{1}'"
        Private Const ColonnaValori As String = "VALORE"

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Loads only when the file exists and yields at least one row. Otherwise CaricaDati is not
        ''' called and the object keeps its current state. Errors are skipped under On Error Resume
        ''' Next.
        ''' </summary>
        Public Sub CaricaDaCSV_Cened()
            On Error Resume Next
            Dim filecaricare = IO.Path.Combine(Programma.Folder_CENED_2_0_logsCopia(), FileCSV)
            If IO.File.Exists(filecaricare) Then
                Dim dati = CSVReader.CSV_toTable(filecaricare, True, ",")
                If dati IsNot Nothing AndAlso dati.Rows.Count > 0 Then
                    Me.CaricaDati(dati)
                End If
            End If
        End Sub

        ''' <summary>
        ''' funzione generica per reperire valori da tabella
        ''' </summary>
        ''' <param name="dati"></param>
        ''' <param name="variabile"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetValori(dati As DataTable, id As String, variabile As String, ParamArray filtro As KeyValuePair(Of String, String)()) As List(Of String)
            ' Returns the VALORE text of every row matching the ID, the variable name and each
            ' extra key/value pair. It never returns Nothing from its own branches: a null table
            ' or no match gives an empty list.
            On Error Resume Next
            If dati Is Nothing Then
                Return New List(Of String)
            End If

            Dim appFiltro = String.Empty
            ' Each extra pair is appended as an AND clause. With INDICE = X the filter becomes "ID
            ' = '1' AND [NOME VARIABILE] = 'eh_del' AND INDICE = 'X'".
            If filtro IsNot Nothing AndAlso filtro.Count > 0 Then
                For Each item In filtro
                    appFiltro = appFiltro & String.Format(" AND {0} = '{1}'", item.Key, item.Value)
                Next
            End If

            Dim appRows = dati.Select(String.Format(FiltroStandard & appFiltro, id, variabile))
            If appRows Is Nothing OrElse appRows.Count = 0 Then
                Return New List(Of String)
            End If
            Dim res As New List(Of String)
            For i As UInt16 = 0 To appRows.Count - 1 Step 1
                ' Values are collected in the order Select returns the rows; callers such as
                ' Vettore_CalcoloEnergiaPrimaria rely on that order for the months.
                res.Add(appRows(i)(ColonnaValori))
            Next
            Return res
        End Function

    End Class
    ''' <summary>
    ''' Holds the municipality code written to the climate-data input file.
    ''' </summary>
    Public Class DatiClimatici
        Public Property CodiceISTAT As String
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Overwrites the target file with an element holding codiceIstat and calcolaBin.
        ''' </summary>
        Public Sub ToXML_Cened20(nomefilexmlIN As String)
            On Error Resume Next

            Dim st As New StringBuilder
            ClCENED_Plus_2_0.ToXML_Apri(st, "DatiClimatici")

            ClCENED_Plus_2_0.ToXML_Argomento(st, "codiceIstat", Me.CodiceISTAT)
            ' calcolaBin is written as the literal "true" on every export.
            ClCENED_Plus_2_0.ToXML_Argomento(st, "calcolaBin", "true")

            ClCENED_Plus_2_0.ToXML_Chiudi(st)

            IO.File.WriteAllText(nomefilexmlIN, st.ToString)
        End Sub

    End Class
    ''' <summary>
    ''' One surface orientation (Beta, Gamma) together with the site and monthly irradiation data
    ''' written to the irradiation input file.
    ''' </summary>
    Public Class Irraggiamento
#Region "Proprieta"
        Public Property Beta As Double
        Public Property Gamma As Double

        Public Property LatitudineGradi As Integer

        Public Property LatitudinePrimi As Integer

        Public Property Z As Integer

        Public Property IDIrraggiamento As Integer

        Public Property Albedo As E_ALBEDO()

        Public Property h_bh As Double()

        Public Property h_dh As Double()
#End Region

        ''' <summary>
        ''' Sizes the monthly arrays to twelve entries, indexes 0 to 11, so CaricaDatiLocalità and
        ''' the export can index them by month.
        ''' </summary>
        Public Sub New()
            ReDim Albedo(11)
            ReDim h_bh(11)
            ReDim h_dh(11)
        End Sub


        ''' <summary>
        ''' Joins Beta and Gamma with ";" using the current culture's number format, so decimals
        ''' keep their fractional part.
        ''' </summary>
        Public ReadOnly Property Nome As String
            Get
                Return Me.Beta & ";" & Me.Gamma
            End Get
        End Property

        ''' <summary>
        ''' Key made from Beta and Gamma rounded to integers with CInt, which rounds halves to even.
        ''' Beta 30.5 and Gamma -12.4 give "30|-12", so orientations that differ only in decimals
        ''' share a key.
        ''' </summary>
        Public ReadOnly Property Chiave As String
            Get
                Dim lista As New List(Of String)
                lista.Add(CInt(Me.Beta))
                lista.Add(CInt(Me.Gamma))

                Return String.Join("|", lista)
            End Get
        End Property

        ''' <summary>
        ''' Default property that turns the stored albedo code for a month into the number written
        ''' as tipoAlbedo. Codes 0 to 14 map to the code plus 2, so code 3 gives 5. Code 15 maps to
        ''' 1, and any other value gives 0.
        ''' </summary>
        Default Public ReadOnly Property AlbedoCENED(ByVal mese As Int32) As Integer
            Get
                Dim tipoaldo As Integer
                ' Albedo(mese) holds the month codes 0..15 (January..December, winter, summer, annual, every day), as in Ombra.AlbedoCENED
                Select Case Albedo(mese)
                    Case 0
                        tipoaldo = 2
                    Case 1
                        tipoaldo = 3
                    Case 2
                        tipoaldo = 4
                    Case 3
                        tipoaldo = 5
                    Case 4
                        tipoaldo = 6
                    Case 5
                        tipoaldo = 7
                    Case 6
                        tipoaldo = 8
                    Case 7
                        tipoaldo = 9
                    Case 8
                        tipoaldo = 10
                    Case 9
                        tipoaldo = 11
                    Case 10
                        tipoaldo = 12
                    Case 11
                        tipoaldo = 13
                    Case 12
                        tipoaldo = 14
                    Case 13
                        tipoaldo = 15
                    Case 14
                        tipoaldo = 16
                    Case 15
                        tipoaldo = 1
                    Case Else
                        tipoaldo = 0
                End Select

                Return tipoaldo
            End Get
        End Property

        ''' <summary>
        ''' Reads the beta and gamma columns from the current reader row. A DBNull column leaves the
        ''' property unchanged, which is 0 on a new instance.
        ''' </summary>
        Public Sub RetrieveFromDB(rsDisp As SqlServerCe.SqlCeDataReader)
            On Error Resume Next
            If Not rsDisp("gamma") Is DBNull.Value Then
                Me.Gamma = CType(rsDisp("gamma"), Double)
            End If
            If Not rsDisp("beta") Is DBNull.Value Then
                Me.Beta = CType(rsDisp("beta"), Double)
            End If
        End Sub

        ''' <summary>
        ''' Copies latitude, z and the monthly h_bh and h_dh values from the climate output. Under
        ''' On Error Resume Next, a month missing from datiMensili is skipped and keeps its previous
        ''' value.
        ''' </summary>
        Public Sub CaricaDatiLocalità(DatiLocalita As TERMOLOG.CENED_2_0.datiClimaticiOutputType)
            On Error Resume Next
            With DatiLocalita
                Me.LatitudineGradi = .latitudineGradi
                Me.LatitudinePrimi = .latitudinePrimi
                Me.Z = .z
            End With

            For i As Int16 = 0 To 11

                ' The albedo comes from the project's monthly settings, not from the climate
                ' output.
                Me.Albedo(i) = ClGlobal.prog.Albedo_Mensile(i)

                With DatiLocalita.datiMensili(i)

                    Me.h_bh(i) = .h_bh
                    Me.h_dh(i) = .h_dh

                End With

            Next

        End Sub

        ''' <summary>
        ''' Overwrites the target file with the site data, the orientation and twelve datiMensili
        ''' blocks. Str always uses a dot as the decimal separator and puts a leading space before
        ''' non-negative numbers, which Trim removes; for example, 30.5 becomes "30.5".
        ''' </summary>
        Public Sub ToXML_Cened20(nomefilexmlIN As String)
            On Error Resume Next

            Dim st As New StringBuilder
            ClCENED_Plus_2_0.ToXML_Apri(st, "Irraggiamento")

            ClCENED_Plus_2_0.ToXML_Argomento(st, "phi_gradi", Str(Me.LatitudineGradi).Trim)
            ClCENED_Plus_2_0.ToXML_Argomento(st, "phi_primi", Str(Me.LatitudinePrimi).Trim)
            ClCENED_Plus_2_0.ToXML_Argomento(st, "z", Str(Me.Z).Trim)
            ClCENED_Plus_2_0.ToXML_Argomento(st, "beta", Str(Me.Beta).Trim)
            ClCENED_Plus_2_0.ToXML_Argomento(st, "gamma", Str(Me.Gamma).Trim)

            For i As Int16 = 0 To 11
                ' Block names carry the zero-based month index, from datiMensili[0] to
                ' datiMensili[11].
                ClCENED_Plus_2_0.ToXML_ArgomentoApri(st, "datiMensili[" & i.ToString & "]")
                ' Writes the mapped code from the default property, not the raw Albedo value.
                ClCENED_Plus_2_0.ToXML_Argomento(st, "tipoAlbedo", Me.AlbedoCENED(i).ToString)
                ClCENED_Plus_2_0.ToXML_Argomento(st, "h_bh", Str(Me.h_bh(i)).Trim)
                ClCENED_Plus_2_0.ToXML_Argomento(st, "h_dh", Str(Me.h_dh(i)).Trim)
                ClCENED_Plus_2_0.ToXML_ArgomentoChiudi(st)
            Next i

            ClCENED_Plus_2_0.ToXML_Chiudi(st)

            IO.File.WriteAllText(nomefilexmlIN, st.ToString)

        End Sub

    End Class


    ''' <summary>
    ''' List of orientations gathered for the irradiation calculation; entries are not deduplicated.
    ''' </summary>
    Public Class clCollezione_Irraggiamenti : Inherits List(Of Irraggiamento)

        ''' <summary>
        ''' Rebuilds the list from the heated-zone surfaces (Dispersioni for idZone), then the
        ''' DispersioniNon surfaces for idZoneNon, then the active photovoltaic and thermal solar
        ''' panels, in that order.
        ''' </summary>
        Public Overloads Sub RetrieveFromDB(cnn As SqlCeConnection, idZone As List(Of Integer), idZoneNon As List(Of Integer))
            On Error Resume Next

            ' Clears the list so that repeated calls do not accumulate entries.
            Me.Clear()

            ' per velocizzare: apro una connessione e la passo a tutte le chiamate che eseguo alla base dati
            Dim appConn As Boolean = (cnn Is Nothing)
            ' Opens a connection only when the caller did not pass one; appConn records that, so
            ' the connection is closed at the end only in that case.
            If appConn Then
                cnn = ClGlobal.ApriConnessioneDB(False)
            End If

            ' A single command is reused for every zone; its parameters are cleared before each
            ' query so @idzona is never added twice.
            Dim cmd As SqlServerCe.SqlCeCommand = cnn.CreateCommand()
            Dim irr As Irraggiamento
            Dim dr As sqlServerce.SqlCeDataReader
            Dim sql As String
            Dim sfot As Archivi.Solare.clSolarePhv
            Dim sthm As Archivi.Solare.clSolare
            For Each idZona In idZone
                sql = "SELECT beta, gamma FROM Dispersioni WHERE idzona=@idzona"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@idzona", idZona)
                dr = cmd.ExecuteReader()
                If Not dr.IsClosed Then
                    Do While dr.Read()
                        ' Surfaces missing either angle are left out of the list.
                        If Not dr("beta") Is DBNull.Value AndAlso Not dr("gamma") Is DBNull.Value Then
                            irr = New Irraggiamento
                            irr.RetrieveFromDB(dr)
                            Me.Add(irr)
                        End If
                    Loop
                End If
                ' The reader is closed before the next ExecuteReader on the same command and
                ' connection.
                dr.Close()
            Next
            For Each idZona In idZoneNon
                sql = "SELECT beta, gamma FROM DispersioniNon WHERE idzona=@idzona"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@idzona", idZona)
                dr = cmd.ExecuteReader()
                If Not dr.IsClosed Then
                    Do While dr.Read()
                        If Not dr("beta") Is DBNull.Value AndAlso Not dr("gamma") Is DBNull.Value Then
                            irr = New Irraggiamento
                            irr.RetrieveFromDB(dr)
                            Me.Add(irr)
                        End If
                    Loop
                End If
                dr.Close()
            Next

            ' A connection passed in by the caller is left open for the caller to manage.
            If appConn Then
                clHelperDBSqlCE.ChiudiDB(cnn)
                cnn = Nothing
            End If

            'aggiungo gli irraggiamenti dei pannelli solari
            For Each slrphv In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", True)

                sfot = New Archivi.Solare.clSolarePhv(slrphv.nomeFileSlrY(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, True)

                sfot.Carica()
                For ipanel = 0 To sfot.Pannelli.Count - 1

                    irr = New Irraggiamento
                    With sfot.Pannelli(ipanel)
                        irr.Beta = .Inclinazione
                        ' Gamma is rounded to an integer with CInt, while Beta keeps the panel
                        ' inclination unchanged.
                        irr.Gamma = CInt(.Azimut)
                    End With
                    Me.Add(irr)

                Next
            Next
            sfot = Nothing

            For Each slrthm In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")

                sthm = New Archivi.Solare.clSolare(slrthm.nomeFileSlrX(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, False, False, True)
                ' Thermal panels get the same treatment as photovoltaic ones: one orientation per
                ' panel, with Gamma rounded from the azimuth.
                sthm.Carica(True)

                For ipanel = 0 To sthm.Pannelli.Count - 1

                    irr = New Irraggiamento
                    With sthm.Pannelli(ipanel)
                        irr.Beta = .Inclinazione
                        irr.Gamma = CInt(.Azimut)
                    End With
                    Me.Add(irr)

                Next
            Next
            sthm = Nothing

            irr = Nothing

        End Sub

    End Class


End Namespace
