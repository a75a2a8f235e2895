' Keeps a structure's twelve monthly climate inputs (January first) and its calculation settings,
' and moves them between the Frsi table of a SQL Server CE database, XML and a municipality's
' climatic data. The constructors fill the month names and the defaults. Data then come in through
' RetrieveFromId, CaricaDatiComune or ReadXml and go out through WriteOnDb or WriteXml. All of
' these build column and element names from the same pMesi prefixes. CalcolaMeseCritico feeds the
' heating-period months to MeseCritico and hands back the largest frsi value and the critical
' month through ByRef arguments. Most methods run under On Error Resume Next, so a failing step is
' skipped and the call carries on.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.MeseCritico
Imports System.Xml.Schema
Imports System.Text
Imports TERMOLOG.Strumenti

Namespace Glaser


Public Class CondizioniAlContorno
    Implements IXmlSerializable

#Region "Variabili"
    'Gestione periodo riscaldamento
    Private pMesi(12) As String

#End Region

    ''' <summary>Values of TipoCalcolo: 0 is the method of the humidity classes.</summary>
    Public Enum TipoCalcoloGlaser
        DLgs_192_2005 = 0
    End Enum
    ''' <summary>Values of ClasseEdificio, the humidity class of the building.</summary>
    Public Enum ClasseEdificioGlaser
        edificio_residenziale_o_simile = 2
    End Enum

#Region "Proprietà"
    Public Property idStruttura As Integer
    Public Property Nome As String
    Public Property TipoCalcolo As Integer
    Public Property ClasseEdificio As Integer
    Public Property ProduzioneVapore As Single
    Public Property VolInterno As Single
    ''' <summary>
    ''' Plain mean of the twelve Te values. It reads indexes 0 to 11, so it throws if the list holds
    ''' fewer than twelve entries.
    ''' </summary>
    Public ReadOnly Property TmediaAnnuale() As Single
        Get
            Dim TempAnnuale As Double
            For i As Integer = 1 To 12
                TempAnnuale += Me.DatiMesiVerifica(i - 1).Te
            Next i
            Return TempAnnuale / 12
        End Get
    End Property
    ''' <summary>
    ''' Ordered January to December, so index i-1 belongs to pMesi(i). Every reader, writer and
    ''' heating-period loop relies on this order and on exactly twelve entries.
    ''' </summary>
    Public Property DatiMesiVerifica As New List(Of DatiMese)
    Public Property Altro As Integer
    Public Property Valori As Object

    'Gestione periodo riscaldamento
    Public Property MeseFineRisc As Integer
    ''' <summary>
    ''' Zero-based indexes into DatiMesiVerifica, set from a calendar month minus one: an October
    ''' start gives 9 and an April end gives 3. CalcolaMeseCritico recognises only 9 to 11 for the
    ''' start and 1 to 3 for the end.
    ''' </summary>
    Public Property MeseInizioRisc As Integer
#End Region

    Private Const Mese10 As String = "ottobre"
    Private Const Mese11 As String = "novembre"
    Private Const Mese12 As String = "dicembre"
    Private Const Mese1 As String = "gennaio"
    Private Const Mese2 As String = "febbraio"
    Private Const Mese3 As String = "marzo"
    Private Const Mese4 As String = "aprile"
    Private Const Mese5 As String = "maggio"
    Private Const Mese6 As String = "giugno"
    Private Const Mese7 As String = "luglio"
    Private Const Mese8 As String = "agosto"
    Private Const Mese9 As String = "settembre"

#Region "Costruttori"
    Public Sub New()
        CreaBase()
    End Sub

    Public Sub New(ByVal nomeDBComune As String, ByVal nomeComune As String)
        CreaBase()
        ' Municipality data are loaded only when both a database name and a municipality name are
        ' given; otherwise the object keeps the defaults from CreaBase.
        If nomeDBComune <> "" And nomeComune <> "" Then
            CaricaDatiComune(nomeDBComune, nomeComune)
        End If
    End Sub

    ''' <summary>
    ''' pMesi must be filled before CreaCCDiDefault, which copies the names into each DatiMese.Mese.
    ''' With the calls swapped, every Mese would be Nothing.
    ''' </summary>
    Private Sub CreaBase()
        Nome = ""
        'Gestione periodo riscaldamento
        pMesi(10) = Mese10
        pMesi(11) = Mese11
        pMesi(12) = Mese12
        pMesi(1) = Mese1
        pMesi(2) = Mese2
        pMesi(3) = Mese3
        pMesi(4) = Mese4
        pMesi(5) = Mese5
        pMesi(6) = Mese6
        pMesi(7) = Mese7
        pMesi(8) = Mese8
        pMesi(9) = Mese9

        CreaCCDiDefault()
    End Sub
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Loads the Frsi row for idStruttura. A connection passed in is used and left open; when none
    ''' is passed, one is opened here and closed at the end. If no row matches, every field keeps
    ''' its earlier value, including the monthly list.
    ''' </summary>
    Public Sub RetrieveFromId(ByVal nomeDb As String, ByVal idStruttura As Integer, Optional ByVal connection As SqlServerCe.SqlCeConnection = Nothing)
        On Error Resume Next
        Me.idStruttura = idStruttura
        Dim needsClose As Boolean
        'Rubinetto parametrico per utilizzo connessione dichiarata nella Form
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomeDb)
            needsClose = True
        End If


        ' The query runs only on a connection that is not Closed; otherwise nothing is loaded.
        If (Not connection Is Nothing AndAlso Not connection.State = ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then

            Dim sql As String
            sql = "SELECT * FROM Frsi WHERE idstruttura=" & idStruttura
            Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                cmd.CommandText = sql
                Dim rs As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                If rs.Read Then

                    If Not IsDBNull(rs("Nome")) Then Nome = rs("Nome")
                    TipoCalcolo = rs("TIPO_CALCOLO")
                    ClasseEdificio = CInt(rs("classe_edificio"))
                    ProduzioneVapore = rs("Produzione_vapore_G")
                    VolInterno = rs("volume_interno")
                    Altro = rs("altro")

                    If Not IsDBNull(rs("MeseInizioRiscaldamento")) Then MeseInizioRisc = rs("MeseInizioRiscaldamento")
                    If Not IsDBNull(rs("MeseFineRiscaldamento")) Then MeseFineRisc = rs("MeseFineRiscaldamento")

                    'Gestione periodo riscaldamento
                    DatiMesiVerifica = New List(Of DatiMese)
                    ' Rebuilds the list from January to December out of the columns named with the
                    ' month prefix plus _te, _fie, _ti, _fii and _n.
                    For i As Integer = 1 To 12

                        Dim DM As New DatiMese()
                        DM.Mese = pMesi(i)
                        ' A DBNull in a monthly column raises an error that Resume Next skips, so
                        ' that value stays at the Single default of 0 in the new DatiMese.
                        DM.Te = rs(pMesi(i) & "_te")
                        DM.Fie = rs(pMesi(i) & "_fie")
                        DM.Ti = rs(pMesi(i) & "_ti")
                        DM.Fii = rs(pMesi(i) & "_fii")
                        DM.n = rs(pMesi(i) & "_n")
                        DatiMesiVerifica.Add(DM)

                    Next i
                End If
                rs.Close()
            End Using
            If needsClose Then connection.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills the object from the current row of a reader the caller has already advanced with Read;
    ''' the reader is not moved. It returns False only for a missing or closed reader. A bad column
    ''' still ends in True, with that field left unchanged.
    ''' </summary>
    Public Function RetrieveFromId(ByVal rs As SqlServerCe.SqlCeDataReader) As Boolean

        On Error Resume Next

        If rs Is Nothing OrElse rs.IsClosed Then
            Return False
        End If

        Me.idStruttura = rs("idStruttura")
        If Not IsDBNull(rs("Nome")) Then Me.Nome = rs("Nome")
        Me.TipoCalcolo = rs("TIPO_CALCOLO")
        Me.ClasseEdificio = rs("classe_edificio")
        Me.ProduzioneVapore = rs("Produzione_vapore_G")
        Me.VolInterno = rs("volume_interno")
        Me.Altro = rs("altro")

        If rs("MeseInizioRiscaldamento") IsNot DBNull.Value Then MeseInizioRisc = rs("MeseInizioRiscaldamento")
        If rs("MeseFineRiscaldamento") IsNot DBNull.Value Then MeseFineRisc = rs("MeseFineRiscaldamento")

        'Gestione periodo riscaldamento
        DatiMesiVerifica = New List(Of DatiMese)
        For i As Integer = 1 To 12
            Dim DM As New DatiMese()
            DM.Mese = pMesi(i)
            DM.Te = rs(pMesi(i) & "_te")
            DM.Fie = rs(pMesi(i) & "_fie")
            DM.Ti = rs(pMesi(i) & "_ti")
            DM.Fii = rs(pMesi(i) & "_fii")
            DM.n = rs(pMesi(i) & "_n")
            Me.DatiMesiVerifica.Add(DM)

        Next i
        Return True
    End Function
    ''' <summary>
    ''' Replaces the Frsi row of idStruttura. The delete and the insert share one transaction, so a
    ''' failure in either leaves the old row in place. The idStruttura argument is written, not the
    ''' property.
    ''' </summary>
    Public Function WriteOnDb(ByVal nomeDb As String, ByVal idStruttura As Integer) As Boolean
        On Error Resume Next

        Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDb)
        Dim tr As SqlServerCe.SqlCeTransaction = connection.BeginTransaction()

        Using cmd0 As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            cmd0.Transaction = tr
            cmd0.CommandText = "DELETE FROM Frsi WHERE idstruttura=" & idStruttura
            cmd0.ExecuteNonQuery()
        End Using


        Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            cmd.Transaction = tr
            ' The column list and the value list are built in the same order: nine scalar columns,
            ' then five columns per month for twelve months, 69 in all. A new column must be added
            ' to both lists at the same position.
            Dim sql As New StringBuilder()
            sql.Append("INSERT INTO Frsi (")
            sql.Append("Nome,")
            sql.Append("TIPO_CALCOLO,")
            sql.Append("classe_edificio,")
            sql.Append("Produzione_vapore_G,")
            sql.Append("volume_interno,")
            sql.Append("altro,")
            sql.Append("idStruttura,")
            'Gestione periodo riscaldamento

            sql.Append("MeseInizioRiscaldamento,")
            sql.Append("MeseFineRiscaldamento,")

            For i As Integer = 1 To 12
                sql.Append(pMesi(i) & "_te,")
                sql.Append(pMesi(i) & "_fie,")
                sql.Append(pMesi(i) & "_ti,")
                sql.Append(pMesi(i) & "_fii,")
                sql.Append(pMesi(i) & "_n")
                If i <> 12 Then
                    sql.Append(",")
                End If
            Next
            sql.Append(") VALUES (")
            sql.Append("@Nome")
            sql.Append(",")
            sql.Append(Me.TipoCalcolo.ToString)
            sql.Append(",")
            sql.Append(Me.ClasseEdificio.ToString)
            sql.Append(",")
            ' Str always writes a period as decimal separator whatever the current culture, so 2.5
            ' stays 2.5 in the SQL text.
            sql.Append(Str(Me.ProduzioneVapore))
            sql.Append(",")
            sql.Append(Str(Me.VolInterno))
            sql.Append(",")
            sql.Append(Me.Altro.ToString)
            sql.Append(",")
            sql.Append(idStruttura.ToString)
            sql.Append(",")
            sql.Append(Me.MeseInizioRisc.ToString)
            sql.Append(",")
            sql.Append(Me.MeseFineRisc.ToString)
            sql.Append(",")

            ' Reads DatiMesiVerifica by indexes 0 to 11, so the list must hold all twelve months
            ' in January-first order.
            For i As Integer = 1 To 12
                sql.Append(Str(Me.DatiMesiVerifica(i - 1).Te))
                sql.Append(",")
                sql.Append(Str(Me.DatiMesiVerifica(i - 1).Fie))
                sql.Append(",")

                sql.Append(Str(Me.DatiMesiVerifica(i - 1).Ti))
                sql.Append(",")
                sql.Append(Str(Me.DatiMesiVerifica(i - 1).Fii))
                sql.Append(",")

                sql.Append(Str(Me.DatiMesiVerifica(i - 1).n))

                If i <> 12 Then
                    sql.Append(",")
                End If
            Next
            sql.Append(")")
            cmd.CommandText = sql.ToString()
            ' Only Nome is passed as a parameter; a Nothing name is stored as an empty string.
            cmd.Parameters.AddWithValue("@Nome", If(Me.Nome, ""))
            cmd.ExecuteNonQuery()

        End Using
        ' Err holds any error that On Error Resume Next skipped in the steps above. One failed
        ' delete or insert therefore rolls back both and returns False.
        If Err.Number <> 0 Then
            tr.Rollback()
            connection.Close()
            Return False
        End If
        tr.Commit()
        connection.Close()

        Return True

    End Function

    Public Sub CaricaDatiComune(ByVal comune As Elementi.Comune)

        TrasferisciDatiComune(comune)
    End Sub
    ''' <summary>
    ''' When the target is the program's main database, climatic data missing for the municipality
    ''' are first recalculated silently, so the later load finds them. The name goes through
    ''' controlloStringaDaRegistrare before every lookup.
    ''' </summary>
    Public Sub CaricaDatiComune(ByVal nomeDB As String, ByVal nomeComune As String)
        On Error Resume Next

        If nomeComune = "" Then Exit Sub

        If nomeDB = Strumenti.Programma.Nome_db Then 'Se i dati cicinatici non sono presetni a db li 
            Dim COmUTILITY As Boolean = Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(nomeComune, False), Strumenti.Programma.Nome_db)
            If Not COmUTILITY Then
                Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(nomeComune, False), False)
            End If
        End If

        'Recupera il COMUNE
        Dim Comune As New Elementi.Comune
        Comune.RetrieveFromDbSqlCE(ControlliStringhe.controlloStringaDaRegistrare(nomeComune, False), nomeDB)
        TrasferisciDatiComune(Comune)

    End Sub

    ''' <summary>
    ''' Overwrites the heating months and all twelve monthly entries from the municipality.
    ''' TipoCalcolo, ClasseEdificio, ProduzioneVapore and VolInterno are left as they are.
    ''' </summary>
    Private Sub TrasferisciDatiComune(comune As Elementi.Comune)
        On Error Resume Next

        ' Calendar months become zero-based indexes: a DataInizio in October gives 9 and a
        ' DataFine in April gives 3.
        MeseInizioRisc = comune.DataInizio.Month - 1
        MeseFineRisc = comune.DataFine.Month - 1

        'TIPO_CALCOLO
        'classe_edificio
        'Produzione_vapore_G
        'volume_interno
        Dim Fi As Single

        'Umidita
        DatiMesiVerifica = New List(Of DatiMese)
        For i As Integer = 1 To 12
            Dim DM As New DatiMese()
            DM.Mese = pMesi(i)
            ' Ti 20, Fii 65 and n 0.5 are fixed values here; only Te and Fie come from the
            ' municipality.
            DM.Ti = 20
            DM.Fii = 65
            DM.Te = comune.Temperatura_MediaMensile_2013(i - 1)
            ' Fie is the monthly Pe over the saturation pressure at the monthly mean temperature,
            ' as a percentage. For example, 600 over 800 gives 75, while 900 over 800 gives 112.5
            ' and is clamped to 100 below. A result of 0 is replaced by 70.
            Fi = (comune.Pe_2013(i - 1) / comune.CalcolaPressioneSaturazione(comune.Temperatura_MediaMensile_2013(i - 1))) * 100

            If Fi > 100 Then
                Fi = 100
            End If

            If Fi = 0 Then
                Fi = 70
            End If

            DM.Fie = Fi
            DM.n = 0.5
            DatiMesiVerifica.Add(DM)

        Next i
        'idstruttura è già impostato al livello della strutturaR2.

        comune = Nothing


    End Sub

    ''' <summary>
    ''' Feeds the heating-period months to a MeseCritico, runs its calculation and keeps its table
    ''' in Valori. Results come through the ByRef arguments: frsiMax is the largest frsi value over
    ''' table rows di to Df, and MesePiùCritico is the month name. The return value is always
    ''' Nothing, which a Single receives as 0.
    ''' </summary>
    Public Function CalcolaMeseCritico(ByRef frsiMax As Single, ByRef MesePiùCritico As String) As Single

        Dim MeseC As New MeseCritico
        frsiMax = -1
        Dim m As Integer
        Dim di, Df As Integer
        'Gestione periodo riscaldamento
        Select Case Me.MeseInizioRisc
            Case 9 : di = 0
            Case 10 : di = 1
            Case 11 : di = 2
        End Select

        Select Case Me.MeseFineRisc
            Case 3 : Df = 6
            Case 2 : Df = 5
            Case 1 : Df = 4
        End Select

        ' m follows the table row while the two loops walk DatiMesiVerifica from MeseInizioRisc to
        ' December and then from January to MeseFineRisc. Example: start 10 and end 2 insert
        ' November as row 1, December as 2, January as 3, February as 4 and March as 5, and the
        ' scan then covers rows 1 to 5.
        m = di
        Select Case Me.TipoCalcolo
            Case 0 ' - Classi Concentrazione
                With MeseC
                    .TipoCalcolo = MeseCritico.TipologiaCalcolo.ClassiConcentrazione
                    ' ClasseEdificio 0 to 3 selects interpolation Tipo1 to Tipo4, and Altro 0 or 1
                    ' selects partial pressure or vapour concentration. Other values leave
                    ' MeseCritico's own settings.
                    Select Case Me.ClasseEdificio
                        Case 0 : .TipoInterpolazione = MeseCritico.TipologiaInterpolazione.Tipo1
                        Case 1 : .TipoInterpolazione = MeseCritico.TipologiaInterpolazione.Tipo2
                        Case 2 : .TipoInterpolazione = MeseCritico.TipologiaInterpolazione.Tipo3
                        Case 3 : .TipoInterpolazione = MeseCritico.TipologiaInterpolazione.Tipo4
                    End Select
                    Select Case Me.Altro
                        Case 0 : .TipoParametro = MeseCritico.TipologiaParametro.PressioneParziale
                        Case 1 : .TipoParametro = MeseCritico.TipologiaParametro.ConcentrazioneVapore
                    End Select
                End With
                'Gestione periodo riscaldamento
                For i As Integer = MeseInizioRisc To 11

                    MeseC.InserisciValoriClassiConcentrazione(CType(m, MeseCritico.Mesi), DatiMesiVerifica(i).Te, DatiMesiVerifica(i).Ti, DatiMesiVerifica(i).Fie)
                    m = m + 1
                Next i
                For i As Integer = 0 To MeseFineRisc
                    MeseC.InserisciValoriClassiConcentrazione(CType(m, MeseCritico.Mesi), DatiMesiVerifica(i).Te, DatiMesiVerifica(i).Ti, DatiMesiVerifica(i).Fie)
                    m = m + 1
                Next i

                MeseC.CalcolaRisultati()
                Valori = MeseC.TabellaValori
                For mm As Integer = di To Df
                    ' frsiMax starts at -1, so the first table value always replaces it. For this
                    ' calculation type, frsi is read from column 8.
                    If frsiMax < Valori(mm, 8) Then frsiMax = Valori(mm, 8)

                Next

            ' This case passes Fii instead of Fie and reads frsi from column 6.
            Case 1 ' - Umidita Relativa Costante
                MeseC.TipoCalcolo = MeseCritico.TipologiaCalcolo.UmiditaRelativaCostante
                For i As Integer = MeseInizioRisc To 11
                    With DatiMesiVerifica(i)
                        MeseC.InserisciValoriUmiditaRelativaCostante(CType(m, MeseCritico.Mesi), .Te, .Ti, .Fii)
                    End With
                    m = m + 1
                Next i
                For i As Integer = 0 To MeseFineRisc
                    With DatiMesiVerifica(i)
                        MeseC.InserisciValoriUmiditaRelativaCostante(CType(m, MeseCritico.Mesi), .Te, .Ti, .Fii)
                    End With
                    m = m + 1
                Next i
                MeseC.CalcolaRisultati()
                Valori = MeseC.TabellaValori
                For mm As Integer = di To Df
                    If frsiMax < Valori(mm, 6) Then frsiMax = Valori(mm, 6)
                Next


            ' Both air change cases also pass ProduzioneVapore and VolInterno. The constant case
            ' adds each month's n and reads column 9.
            Case 2 ' - Ricambio Aria Costante
                With MeseC
                    .TipoCalcolo = MeseCritico.TipologiaCalcolo.RicambioAriaCostante
                    .ProduzioneVapore = Me.ProduzioneVapore
                    .VolumeInterno = Me.VolInterno
                End With
                For i As Integer = MeseInizioRisc To 11
                    With DatiMesiVerifica(i)
                        MeseC.InserisciValoriRicambioAriaCostante(CType(m, MeseCritico.Mesi), .Te, .Ti, .Fie, .n)
                    End With
                    m = m + 1
                Next i
                For i As Integer = 0 To MeseFineRisc
                    With DatiMesiVerifica(i)
                        MeseC.InserisciValoriRicambioAriaCostante(CType(m, MeseCritico.Mesi), .Te, .Ti, .Fie, .n)
                    End With
                    m = m + 1
                Next i
                MeseC.CalcolaRisultati()
                Valori = MeseC.TabellaValori
                For mm As Integer = di To Df
                    If frsiMax < Valori(mm, 9) Then frsiMax = Valori(mm, 9)
                Next
            ' The variable air change case passes no n and also reads column 9.
            Case 3 ' - Ricambio Aria Variabile
                With MeseC
                    .TipoCalcolo = MeseCritico.TipologiaCalcolo.RicambioAriaVariabile
                    .ProduzioneVapore = Me.ProduzioneVapore
                    .VolumeInterno = Me.VolInterno
                End With

                For i As Integer = MeseInizioRisc To 11
                    With DatiMesiVerifica(i)
                        MeseC.InserisciValoriRicambioAriaVariabile(CType(m, MeseCritico.Mesi), .Te, .Ti, .Fie)
                    End With
                    m = m + 1
                Next i
                For i As Integer = 0 To MeseFineRisc
                    With DatiMesiVerifica(i)
                        MeseC.InserisciValoriRicambioAriaVariabile(CType(m, MeseCritico.Mesi), .Te, .Ti, .Fie)
                    End With
                    m = m + 1
                Next i
                MeseC.CalcolaRisultati()
                Valori = MeseC.TabellaValori
                For mm As Integer = di To Df
                    If frsiMax < Valori(mm, 9) Then frsiMax = Valori(mm, 9)
                Next
        End Select

        ' Only October to April are mapped; for any other critical month, MesePiùCritico keeps the
        ' value the caller passed in.
        Select Case MeseC.MeseCritico_Renamed
            Case MeseCritico.Mesi.ottobre : MesePiùCritico = "Ottobre"
            Case MeseCritico.Mesi.novembre : MesePiùCritico = "Novembre"
            Case MeseCritico.Mesi.dicembre : MesePiùCritico = "Dicembre"
            Case MeseCritico.Mesi.gennaio : MesePiùCritico = "Gennaio"
            Case MeseCritico.Mesi.febbraio : MesePiùCritico = "Febbraio"
            Case MeseCritico.Mesi.marzo : MesePiùCritico = "Marzo"
            Case MeseCritico.Mesi.aprile : MesePiùCritico = "Aprile"
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Resets the calculation settings and rebuilds twelve months with fixed values: Te -5, Ti 20,
    ''' Fie 70, Fii 65 and n 0.5. Nome, Altro, idStruttura and the heating months are not touched.
    ''' pMesi must already be filled for the month names.
    ''' </summary>
    Public Sub CreaCCDiDefault()
        On Error Resume Next


        Me.ClasseEdificio = 2
        Me.ProduzioneVapore = 0
        Me.TipoCalcolo = 0
        Me.VolInterno = 0
        DatiMesiVerifica = New List(Of DatiMese)
        For i As Integer = 1 To 12
            Dim DM As New DatiMese()
            DM.Mese = pMesi(i)
            DM.Fie = 70
            DM.Fii = 65
            DM.Ti = 20
            DM.Te = -5
            DM.n = 0.5
            Me.DatiMesiVerifica.Add(DM)

        Next i

    End Sub

    ''' <summary>
    ''' True only when a Frsi row exists for idStruttura and the conditions loaded from it pass
    ''' CondizioniValide. The existence check reads just the first row; the full load opens its own
    ''' connection through RetrieveFromId.
    ''' </summary>
    Public Shared Function HaCC(ByVal nomedb As String, ByVal idStruttura As Integer) As Boolean
        On Error Resume Next
        Dim retVal As Boolean = False

        Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)

        Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            cmd.CommandText = "SELECT * FROM Frsi WHERE idstruttura=" & idStruttura.ToString()
            Dim rs As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
            If rs.Read Then
                rs.Close()
                Dim CC As New CondizioniAlContorno()
                CC.RetrieveFromId(nomedb, idStruttura)
                retVal = CC.CondizioniValide
            Else
                rs.Close()
            End If
            rs.Close()
        End Using
        connection.Close()
        Return retVal
    End Function

    ''' <summary>
    ''' Rejects the data unless there are exactly twelve months, each with Fie and Fii from 0 to 100
    ''' and n not negative. It also rejects them when all twelve months have Ti and Te both zero, or
    ''' all twelve have Fii and Fie both zero.
    ''' </summary>
    Public Function CondizioniValide() As Boolean
        On Error Resume Next

        If Me.DatiMesiVerifica.Count <> 12 Then
            CondizioniValide = False
            Return CondizioniValide
        End If

        Dim eDm As DatiMese
        Dim Som As Double
        Dim cTe0, cFi0 As Integer
        For i As Integer = 0 To Me.DatiMesiVerifica.Count - 1
            eDm = Me.DatiMesiVerifica(i)
            ' Som is overwritten on each pass, so the test after the loop looks only at the
            ' December entry: a sum of its five values equal to 0 rejects the data.
            Som = eDm.Ti + eDm.Te + eDm.n + eDm.Fie + eDm.Fii

            If eDm.Ti = 0 And eDm.Te = 0 Then cTe0 += 1
            If eDm.Fii = 0 And eDm.Fie = 0 Then cFi0 += 1
            If eDm.Fii < 0 Or eDm.Fie < 0 Then
                CondizioniValide = False
                Return CondizioniValide

            End If
            If eDm.Fii > 100 Or eDm.Fie > 100 Then
                CondizioniValide = False
                Return CondizioniValide

            End If
            If eDm.n < 0 Then
                CondizioniValide = False
                Return CondizioniValide

            End If

        Next

        If Som = 0 Then
            CondizioniValide = False
            Return CondizioniValide

        End If
        If cTe0 = 12 Then
            CondizioniValide = False
            Return CondizioniValide
        End If
        If cFi0 = 12 Then
            CondizioniValide = False
            Return CondizioniValide
        End If

        CondizioniValide = True
    End Function
#End Region

#Region "XMLIO"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads the layout WriteXml produces, element by element in the same fixed order. A missing or
    ''' reordered element makes ReadElementString throw, and Resume Next moves on with that field
    ''' unchanged. Nothing is read unless the reader sits on CondizioniAlContorno. Monthly values go
    ''' into the twelve existing DatiMese entries, so the list from the constructor must still be
    ''' there.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        ' An empty name means the reader is not yet on a node; one Read positions it.
        If reader.Name = "" Then reader.Read()
        If reader.Name = "CondizioniAlContorno" Then
            reader.ReadStartElement("CondizioniAlContorno")


            Me.Nome = reader.ReadElementString("Nome")
            Me.TipoCalcolo = reader.ReadElementString("TIPO_CALCOLO")
            Me.ClasseEdificio = reader.ReadElementString("classe_edificio")
            Me.ProduzioneVapore = reader.ReadElementString("Produzione_vapore_G")
            ' Val always parses with a period as decimal separator, matching Str in WriteXml. The
            ' other scalar fields rely on the implicit conversion that Option Strict Off allows.
            Me.VolInterno = Val(reader.ReadElementString("volume_interno"))
            Me.Altro = reader.ReadElementString("altro")
            Me.idStruttura = reader.ReadElementString("idStruttura")
            Me.MeseInizioRisc = reader.ReadElementString("MeseInizioRiscaldamento")
            Me.MeseFineRisc = reader.ReadElementString("MeseFineRiscaldamento")

            reader.ReadStartElement("DatiMensili")

            For i As Integer = 1 To 12

                Me.DatiMesiVerifica(i - 1).Te = Val(reader.ReadElementString(pMesi(i) & "_te"))
                Me.DatiMesiVerifica(i - 1).Fie = Val(reader.ReadElementString(pMesi(i) & "_fie"))
                Me.DatiMesiVerifica(i - 1).Ti = Val(reader.ReadElementString(pMesi(i) & "_ti"))
                Me.DatiMesiVerifica(i - 1).Fii = Val(reader.ReadElementString(pMesi(i) & "_fii"))
                Me.DatiMesiVerifica(i - 1).n = Val(reader.ReadElementString(pMesi(i) & "_n"))

            Next
            reader.ReadEndElement() ' DatiMensili


            reader.ReadEndElement()
        End If


    End Sub


    ''' <summary>
    ''' Trim removes the leading space Str puts before non-negative numbers, so an element holds 2.5
    ''' rather than a space followed by 2.5.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("CondizioniAlContorno")
        writer.WriteElementString("Nome", Me.Nome)
        writer.WriteElementString("TIPO_CALCOLO", Me.TipoCalcolo)
        writer.WriteElementString("classe_edificio", Me.ClasseEdificio)
        writer.WriteElementString("Produzione_vapore_G", Me.ProduzioneVapore)
        writer.WriteElementString("volume_interno", Str(Me.VolInterno).Trim)
        writer.WriteElementString("altro", Me.Altro)
        writer.WriteElementString("idStruttura", Me.idStruttura)
        writer.WriteElementString("MeseInizioRiscaldamento", Me.MeseInizioRisc)
        writer.WriteElementString("MeseFineRiscaldamento", Me.MeseFineRisc)

        writer.WriteStartElement("DatiMensili")
        For i As Integer = 1 To 12
            writer.WriteElementString(pMesi(i) & "_te", Str(Me.DatiMesiVerifica(i - 1).Te).Trim)
            writer.WriteElementString(pMesi(i) & "_fie", Str(Me.DatiMesiVerifica(i - 1).Fie).Trim)
            writer.WriteElementString(pMesi(i) & "_ti", Str(Me.DatiMesiVerifica(i - 1).Ti).Trim)
            writer.WriteElementString(pMesi(i) & "_fii", Str(Me.DatiMesiVerifica(i - 1).Fii).Trim)
            writer.WriteElementString(pMesi(i) & "_n", Str(Me.DatiMesiVerifica(i - 1).n).Trim)
        Next
        writer.WriteEndElement() ' DatiMensili
        writer.WriteEndElement() ' CondizioniAlContorno
    End Sub

    ''' <summary>
    ''' Months 1 to 12 give the lower-case Italian names also stored in pMesi; any other value is
    ''' handed to MonthName.
    ''' </summary>
    Public Shared Function NomeMese(Mese As Integer) As String
        Select Case Mese
            Case 1 : Return Mese1
            Case 2 : Return Mese2
            Case 3 : Return Mese3
            Case 4 : Return Mese4
            Case 5 : Return Mese5
            Case 6 : Return Mese6
            Case 7 : Return Mese7
            Case 8 : Return Mese8
            Case 9 : Return Mese9
            Case 10 : Return Mese10
            Case 11 : Return Mese11
            Case 12 : Return Mese12

            Case Else
                Return MonthName(Mese)
        End Select
    End Function

    ''' <summary>
    ''' Before loading, deletes every Frsi row whose idStruttura has no matching row in Struttura,
    ''' which is why the write connection is used. Each remaining row then becomes one object
    ''' through the reader overload of RetrieveFromId, in the order the query returns them.
    ''' </summary>
    Public Shared Function GetLista(ByVal nomeDB As String) As List(Of CondizioniAlContorno)

        On Error Resume Next

        Dim Lista As New List(Of CondizioniAlContorno)
        Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

        Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            cmd.CommandText = "DELETE FROM Frsi WHERE NOT EXISTS (SELECT Struttura.idstruttura FROM Struttura WHERE Struttura.idstruttura=Frsi.idStruttura)"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "SELECT * FROM Frsi"
            Dim rs As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
            While (rs.Read())
                Dim cc As New CondizioniAlContorno
                cc.RetrieveFromId(rs)
                Lista.Add(cc)
            End While
            rs.Close()
        End Using

        connection.Close()
        Return Lista
    End Function

    ''' <summary>
    ''' One month of input. Mese holds the pMesi name. Te takes the municipality's monthly mean
    ''' temperature and Fie the percentage computed from Pe in TrasferisciDatiComune. Ti, Fii and n
    ''' default to 20, 65 and 0.5.
    ''' </summary>
    Public Class DatiMese
        Public Property Mese As String
        Public Property Te As Single
        Public Property Ti As Single
        Public Property Fie As Single
        Public Property Fii As Single
        Public Property n As Single
    End Class
#End Region

End Class
End Namespace
