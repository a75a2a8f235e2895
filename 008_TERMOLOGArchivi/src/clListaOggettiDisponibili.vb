' Builds an in-memory list of summary records for catalogue items of one kind, such as generators,
' valves, pipes, radiators and panels, read from the program's SQL Server Compact database.
' CaricaOggettiDisponibili picks one private loader by object type. Each loader reads the matching
' collection or table and copies the fields a picker needs into clInfoBaseOggetto entries. It then
' either appends them or swaps a single entry in place through Sostituisci. The public Id field
' steers every loader: zero means append all loaded entries, and any other value sends the loaded
' rows to Sostituisci, which replaces the entry carrying the same idDB.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Public Class clListaOggettiDisponibili
    Inherits List(Of clInfoBaseOggetto)

    ''' <summary>
    ''' CaricaGeneratori converts the Caldaie column Combustibile to this enum, so each member's
    ''' position (METANO = 0 through TELERISCALDAMENTO = 9) is what a stored value maps to;
    ''' reordering the members would change every fuel label shown for existing rows.
    ''' </summary>
    Public Enum E_COMBUSTIBILE
        METANO
        GASOLIO
        GPL
        OLIOCOMBUSTIBILE
        ETANO
        PROPANO
        BUTANO
        BIOMASSE_PELLET
        ENERGIA_ELETTRICA
        TELERISCALDAMENTO
    End Enum
    Public Property TipoOggetto As clClasseBase.E_TIPO_OGGETTO
    ''' <summary>
    ''' Selects what the loaders do: 0 appends every loaded record to the list; any other value is
    ''' passed to the reader and the result replaces, via Sostituisci, the entry whose idDB equals
    ''' it. Set it before calling CaricaOggettiDisponibili.
    ''' </summary>
    Public Id As Integer
    ''' <summary>
    ''' Returns the idDB of the entry with the newest DataUltimaModifica, found by a single linear
    ''' scan over the current contents; it reads the list only and changes nothing.
    ''' </summary>
    Public ReadOnly Property lastCreatedID As Integer
        Get
            ' An error during the scan is skipped under On Error Resume Next, so the best id found
            ' up to that point is still returned.
            On Error Resume Next
            Dim res As Integer
            ' Only dates strictly after 1 January 1990 count; with an empty list or no later date
            ' the result stays 0.
            Dim max As New Date(1990, 1, 1)
            For i As Integer = 0 To Count - 1
                ' The strict comparison keeps the first entry when two share the newest date: ids
                ' 5, 7 and 9 with dates d1 < d2 = d3 give 7.
                If Date.Compare(Me(i).DataUltimaModifica, max) > 0 Then
                    max = Me(i).DataUltimaModifica
                    res = Me(i).idDB
                End If
            Next i
            Return res
        End Get

    End Property
    ''' <summary>
    ''' Returns the Italian display label used in generator descriptions; a value outside the enum
    ''' matches no Case, so the function returns Nothing.
    ''' </summary>
    Public Shared Function Testo_Combustibile(Combustibile As E_COMBUSTIBILE) As String
        On Error Resume Next
        Select Case Combustibile
            Case E_COMBUSTIBILE.METANO
                Return "Metano"
            Case E_COMBUSTIBILE.GASOLIO
                Return "Gasolio"
            Case E_COMBUSTIBILE.GPL
                Return "GPL"
            Case E_COMBUSTIBILE.OLIOCOMBUSTIBILE
                Return "Olio combustibile"
            Case E_COMBUSTIBILE.ETANO
                Return "Etano"
            Case E_COMBUSTIBILE.PROPANO
                Return "Propano"
            Case E_COMBUSTIBILE.BUTANO
                Return "Butano"
            Case E_COMBUSTIBILE.BIOMASSE_PELLET
                Return "Biomasse-Pellet"
            Case E_COMBUSTIBILE.ENERGIA_ELETTRICA
                Return "Energia elettrica"
            Case E_COMBUSTIBILE.TELERISCALDAMENTO
                Return "Combustibile per Teleriscaldamento"
        End Select
    End Function
    ''' <summary>
    ''' Builds a brand-to-models map from any table with marca and modello columns, independent of
    ''' the list's contents and of Id. The map is ordered as the query returns rows, with each model
    ''' listed once per brand.
    ''' </summary>
    Public Shared Function CaricaProduttoriEModelli(ByVal tabella As String) As Dictionary(Of String, List(Of String))
        On Error Resume Next
        Dim dizionario As New Dictionary(Of String, List(Of String))

        Dim conn As SqlCeConnection
        ' Opens its own connection on Programma.Nome_db; ChiudiDB at the end closes it, after the
        ' reader.
        Call clHelperDBSqlCE.ApriConnessione(conn, TERMOLOG.Strumenti.Programma.Nome_db, False)
        Dim cmd As SqlCeCommand
        cmd = conn.CreateCommand
        ' The table name is wrapped in brackets with each ] doubled, so a]b becomes [a]]b], and a
        ' Nothing name yields an empty bracket pair. Rows come sorted by brand then model, which
        ' fixes the order of models in each list.
        cmd.CommandText = String.Format("SELECT marca,modello FROM [{0}] ORDER BY Marca, modello", If(tabella, "").Replace("]", "]]"))

        Dim dr As SqlCeDataReader
        dr = cmd.ExecuteReader()

        ' The Nothing check covers a reader left unassigned when ExecuteReader raised an error
        ' that On Error Resume Next skipped; the map is then returned empty.
        While (dr IsNot Nothing AndAlso dr.Read)

            ' Both start empty so that a field whose read raises an error, skipped under On Error
            ' Resume Next, also ends up as Generico below.
            Dim marca As String = ""
            Dim modello As String = ""
            marca = dr.GetSqlString(0)
            modello = dr.GetSqlString(1)

            ' Blank values are grouped under Generico after SQL sorting, so those entries keep the
            ' position of the blank rows instead of sorting alphabetically as Generico.
            If marca = "" Then marca = "Generico"
            If modello = "" Then modello = "Generico"

            ' Keys use the default case-sensitive comparer, so brands differing only in case stay
            ' separate. Models are de-duplicated within a brand: rows (A,x), (A,x), (A,y) give A
            ' mapped to [x, y].
            If Not dizionario.ContainsKey(marca) Then
                dizionario.Add(marca, New List(Of String))
            End If
            If Not dizionario(marca).Contains(modello) Then dizionario(marca).Add(modello)
        End While

        dr.Close()

        Call clHelperDBSqlCE.ChiudiDB(conn)

        Return dizionario
    End Function

    ''' <summary>
    ''' Dispatches to the loader for the given type; every loader except the generator one is given
    ''' ascending order "ASC". The list is not cleared first, so with Id = 0 a second call appends
    ''' another copy of every record.
    ''' </summary>
    Public Sub CaricaOggettiDisponibili(tipologia_Oggetto As clClasseBase.E_TIPO_OGGETTO)
        On Error Resume Next
        Dim sucess As Boolean = True
        Select Case tipologia_Oggetto
            Case clClasseBase.E_TIPO_OGGETTO.GENERATORE : Call CaricaGeneratori()
            Case clClasseBase.E_TIPO_OGGETTO.RIPARTITORI : Call CaricaRipartitori("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.VALVOLETERMOSTATICHE : Call CaricaValvoleTermostatiche("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.VALVOLADETENTORE : Call CaricaValvoleDetentori("ASC")
            ' No loader exists for this type, so the list stays as it was.
            Case clClasseBase.E_TIPO_OGGETTO.PAVIMENTO
            ' Two types share the panel loader, and on the next Case two types share the manifold
            ' loader, so their lists look identical.
            Case clClasseBase.E_TIPO_OGGETTO.PANNELLO, clClasseBase.E_TIPO_OGGETTO.ADDUZIONE
                Call CaricaPannelliRadianti("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.COLLETTORE, clClasseBase.E_TIPO_OGGETTO.TERMINALE : Call caricaCollettori("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.RADIATORE : Call caricaRadiatori("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI : Call caricaVentilConvettori("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.TUBO : Call CaricaTubi("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.VALVOLA : Call caricaValvole("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.CURVA : Call caricaCurva("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.T : Call caricaTee("ASC")
            Case clClasseBase.E_TIPO_OGGETTO.RUBINETTO : Call caricaRubinetti("ASC")
        End Select
    End Sub

    ''' <summary>
    ''' Loads taps through their collection's readFromDB, passing the sort order and Id, and turns
    ''' each item into a summary entry; the tee, bend and valve loaders below follow the same
    ''' pattern.
    ''' </summary>
    Private Sub caricaRubinetti(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneRubinetti
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clRubinetto In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = CurrentElement.Descrizione
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Diametro = CurrentElement.DiametroCommerciale
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            ' Perdita holds the coefficient matching the item's calculation method: Csi for the
            ' direct method and kv001 for any other, converted to Single.
            If CurrentElement.MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                elemento_agg.Perdita = CSng(CurrentElement.Csi)
            Else
                elemento_agg.Perdita = CSng(CurrentElement.kv001)
            End If
            listaelementagg.Add(elemento_agg)
        Next
        ' With Id = 0 every loaded entry is appended; otherwise only the first loaded entry is
        ' used, replacing the list's matching one through Sostituisci.
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub

    ''' <summary>
    ''' Applies the same field mapping and Perdita rule as caricaRubinetti to tee fittings.
    ''' </summary>
    Private Sub caricaTee(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneT
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clT In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = CurrentElement.Descrizione
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Diametro = CurrentElement.DiametroCommerciale
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            If CurrentElement.MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                elemento_agg.Perdita = CSng(CurrentElement.Csi)
            Else
                elemento_agg.Perdita = CSng(CurrentElement.kv001)
            End If
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub

    ''' <summary>
    ''' Loads bends. Unlike the other fittings, the description is built from diameter and model:
    ''' DiametroCommerciale 20 and model M90 give "20 M90". Testo1 repeats the model.
    ''' </summary>
    Private Sub caricaCurva(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneCurve
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clCurva In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = CurrentElement.DiametroCommerciale & " " & CurrentElement.Modello
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Testo1 = CurrentElement.Modello
            elemento_agg.Diametro = CurrentElement.DiametroCommerciale
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Preferito = CurrentElement.Preferito
            If CurrentElement.MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                elemento_agg.Perdita = CSng(CurrentElement.Csi)
            Else
                elemento_agg.Perdita = CSng(CurrentElement.kv001)
            End If
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub

    ''' <summary>
    ''' Uses the same field mapping and the same Csi or kv001 choice for Perdita as the tap and tee
    ''' loaders.
    ''' </summary>
    Private Sub caricaValvole(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneValvole
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clValvola In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = CurrentElement.Descrizione
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Diametro = CurrentElement.DiametroCommerciale
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            If CurrentElement.MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                elemento_agg.Perdita = CSng(CurrentElement.Csi)
            Else
                elemento_agg.Perdita = CSng(CurrentElement.kv001)
            End If
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub
    ''' <summary>
    ''' Loads pipes; this collection's readFromDB takes one more string argument than the others,
    ''' passed empty here.
    ''' </summary>
    Private Sub CaricaTubi(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneTubi
        list.readFromDB(Nothing, "", "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clTubo In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            ' The description is "Marca-Tipo Diametro", or "Tipo Diametro" when the brand is
            ' blank. For example, brand B, type T and diameter 16 give "B-T 16".
            If CurrentElement.Marca <> "" Then
                elemento_agg.Descrizione = String.Format("{0}-{1}", CurrentElement.Marca, CurrentElement.Tipo)
            Else
                elemento_agg.Descrizione = CurrentElement.Tipo

            End If
            elemento_agg.Descrizione &= " " & CurrentElement.Diametro
            elemento_agg.Diametro = CurrentElement.Diametro
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Materiale = CurrentElement.Materiale
            ' Testo1 carries Peso and Testo2 repeats Tipo, so callers reading these generic text
            ' slots for pipes get weight and type.
            elemento_agg.Testo1 = CurrentElement.Peso
            elemento_agg.Testo2 = CurrentElement.Tipo
            elemento_agg.FiInt = CurrentElement.FiInt
            elemento_agg.Fi_Est = CurrentElement.FiExt

            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            elemento_agg.Valvola = True 'elemento di collegamento
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub

    ''' <summary>
    ''' Loads fan coils. The description joins brand, model and type with " - ", and Nome holds the
    ''' type alone.
    ''' </summary>
    Private Sub caricaVentilConvettori(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneVentilconvettori
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clVentilconvettore In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = String.Concat(CurrentElement.Marca, " - ", CurrentElement.Modello, " - ", CurrentElement.Tipo)
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Nome = CurrentElement.Tipo
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            ' N1 gives one decimal with the current culture's group separator: 1234.56 shows as
            ' 1,234.6 under an English culture.
            elemento_agg.Potenza = CurrentElement.QNom.ToString("N1")
            elemento_agg.Esponente = CurrentElement.n
            elemento_agg.QAcqua = CurrentElement.Acqua
            ' The dimensions are written in the order a x c x b.
            elemento_agg.Dimensioni = String.Format("{0}x{1}x{2}", CurrentElement.a.ToString, CurrentElement.c.ToString, CurrentElement.b.ToString)
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            elemento_agg.Valvola = True 'elemento di adduzione
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub
    ''' <summary>
    ''' Loads radiators with the same layout as fan coils, but Termoarredo is taken from PezzoUnico
    ''' and the heat output comes from Qn.
    ''' </summary>
    Private Sub caricaRadiatori(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneRadiatori
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clRadiatore In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = String.Concat(CurrentElement.Marca, " - ", CurrentElement.Modello, " - ", CurrentElement.Tipo)
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Nome = CurrentElement.Tipo
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Potenza = CurrentElement.Qn.ToString("N1")
            elemento_agg.Esponente = CurrentElement.n
            elemento_agg.Termoarredo = CurrentElement.PezzoUnico
            elemento_agg.QAcqua = CurrentElement.Acqua
            ' Here the third dimension is d, giving a x c x d rather than the fan coil's a x c x
            ' b.
            elemento_agg.Dimensioni = String.Format("{0}x{1}x{2}", CurrentElement.a.ToString, CurrentElement.c.ToString, CurrentElement.d.ToString)
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            elemento_agg.Valvola = True 'elemento di adduzione
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub

    ''' <summary>
    ''' Loads manifolds. NumPorte copies Derivazioni, and the description is taken as stored rather
    ''' than composed.
    ''' </summary>
    Private Sub caricaCollettori(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneCollettori
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clCollettore In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = CurrentElement.Descrizione
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.NumPorte = CurrentElement.Derivazioni
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            elemento_agg.Diametro = CurrentElement.DiametroCommerciale
            elemento_agg.Valvola = True 'elemento di adduzione
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub

    ''' <summary>
    ''' Loads radiant panels; De feeds Diametro and also two text fields formatted to different
    ''' precisions.
    ''' </summary>
    Private Sub CaricaPannelliRadianti(ordine As String)
        On Error Resume Next
        Dim list = New clCollezionePannelli
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clPannello In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            ' De is rounded to whole units in the description but kept to one decimal in Testo2.
            ' For example, De = 17.6 gives "M - 18 mm - X" and Testo2 "17.6", with the current
            ' culture's decimal separator.
            elemento_agg.Descrizione = String.Concat(CurrentElement.Marca, " - ", CurrentElement.De.ToString("0"), " mm - ",
                                                    CurrentElement.Modello)
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Testo1 = CurrentElement.Materiale
            elemento_agg.Testo2 = CurrentElement.De.ToString("0.0")
            elemento_agg.LRotolo = CurrentElement.LRotolo
            ' LRotolo, Lambda (from LambDat) and Passi are only copied here, with no conversion.
            elemento_agg.Diametro = CurrentElement.De
            elemento_agg.Lambda = CurrentElement.LambDat
            elemento_agg.Passi = CurrentElement.Passi
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)
    End Sub
    ''' <summary>
    ''' Loads clValvoleDetentori items; it also copies the exponent n and uses the same Csi or kv001
    ''' choice for Perdita.
    ''' </summary>
    Private Sub CaricaValvoleDetentori(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneValvoleDetentori
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clValvoleDetentori In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.idDB
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = CurrentElement.Descrizione
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.codice
            elemento_agg.Modello = CurrentElement.Modello
            ' This second assignment overwrites the Descrizione set above, so the text shown is
            ' "Marca - Modello - Tipo".
            elemento_agg.Descrizione = String.Concat(CurrentElement.Marca, " - ", CurrentElement.Modello, " - ",
                                                     CurrentElement.Tipo)
            elemento_agg.Diametro = CurrentElement.Diametro
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            elemento_agg.Esponente = CurrentElement.n
            ' Valvola is copied from the item rather than forced to True as in most other loaders.
            elemento_agg.Valvola = CurrentElement.Valvola
            If CurrentElement.MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                elemento_agg.Perdita = CSng(CurrentElement.Csi)
            Else
                elemento_agg.Perdita = CSng(CurrentElement.kv001)
            End If
            listaelementagg.Add(elemento_agg)
        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub
    ''' <summary>
    ''' Loads clValvolaTermostatica items. The id comes from the ID property rather than idDB, and
    ''' Testo1 carries PressioneDifferenzialeMassima.
    ''' </summary>
    Private Sub CaricaValvoleTermostatiche(ordine As String)
        On Error Resume Next
        Dim list = New clCollezioneValvoleTermostatiche
        list.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)

        For Each CurrentElement As clValvolaTermostatica In list
            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = CurrentElement.ID
            elemento_agg.GUID = CurrentElement.GUID
            elemento_agg.Descrizione = CurrentElement.Descrizione
            elemento_agg.Marca = CurrentElement.Marca
            elemento_agg.Codice = CurrentElement.Codice
            elemento_agg.Modello = CurrentElement.Modello
            elemento_agg.Diametro = CurrentElement.Diametro
            elemento_agg.Materiale = CurrentElement.Materiale
            elemento_agg.Preferito = CurrentElement.Preferito
            elemento_agg.DataUltimaModifica = CurrentElement.DataModifica
            elemento_agg.Testo1 = CurrentElement.PressioneDifferenzialeMassima
            ' Both flags are set for every entry this loader produces, whatever the stored item
            ' says.
            elemento_agg.Valvola = True
            elemento_agg.Termostatica = True
            listaelementagg.Add(elemento_agg)

        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub
    ''' <summary>
    ''' Loads clRipartitore items; the id comes from ID and the description joins only brand and
    ''' model.
    ''' </summary>
    Private Sub CaricaRipartitori(ordine As String)
        On Error Resume Next
        Dim coll = New clCollezione_Ripartitori
        coll.readFromDB(Nothing, "", ordine, Id)
        Dim listaelementagg As New List(Of clInfoBaseOggetto)
        For Each riparitore As clRipartitore In coll

            Dim elemento_agg As New clInfoBaseOggetto

            elemento_agg.idDB = riparitore.ID
            elemento_agg.GUID = riparitore.GUID
            elemento_agg.Descrizione = String.Concat(riparitore.Marca, " - ", riparitore.Modello)
            elemento_agg.Marca = riparitore.Marca
            elemento_agg.Nome = riparitore.Tipo
            elemento_agg.Codice = riparitore.Codice
            elemento_agg.Modello = riparitore.Modello
            ' N0 drops the decimals and adds group separators: PMaxRad 1500.4 shows as 1,500 under
            ' an English culture. The dimensions follow in L x H x P order.
            elemento_agg.Potenza = riparitore.PMaxRad.ToString("N0")
            elemento_agg.Dimensioni = String.Format("{0}x{1}x{2}", riparitore.L.ToString, riparitore.H.ToString, riparitore.P.ToString)
            elemento_agg.Preferito = riparitore.Preferito
            elemento_agg.DataUltimaModifica = riparitore.DataModifica
            elemento_agg.Valvola = True
            listaelementagg.Add(elemento_agg)

        Next
        If Id = 0 Then AddRange(listaelementagg.ToArray) Else Sostituisci(listaelementagg)

    End Sub

    ''' <summary>
    ''' Reads the Caldaie table directly instead of through a collection class, opening and closing
    ''' its own connection and ignoring any sort order.
    ''' </summary>
    Private Sub CaricaGeneratori()
        On Error Resume Next
        Dim conn As SqlCeConnection

        Call clHelperDBSqlCE.ApriConnessione(conn, TERMOLOG.Strumenti.Programma.Nome_db, False)

        Dim cmd As SqlCeCommand

        cmd = conn.CreateCommand
        cmd.CommandText = "SELECT * FROM Caldaie "
        ' A positive Id reads just that row. Zero or a negative Id reads all rows sorted by brand,
        ' model and the 100Pu1 column; a negative Id still ends in Sostituisci, which then matches
        ' only an entry with that negative idDB.
        If Id > 0 Then
            cmd.CommandText &= "WHERE id=" & Id.ToString
        Else
            cmd.CommandText &= "ORDER BY Marca, modello,[100Pu1]"
        End If

        Dim dr As SqlCeDataReader

        dr = cmd.ExecuteReader()
        Dim listaelementagg As New List(Of clInfoBaseOggetto)
        While (dr IsNot Nothing AndAlso dr.Read)
            Dim elemento_agg As New clInfoBaseOggetto

            ' The dr(...) values are assigned without checks; a column that fails to convert is
            ' skipped under On Error Resume Next and leaves that field at its default.
            elemento_agg.idDB = dr("id")
            elemento_agg.GUID = dr("GUID")
            elemento_agg.Marca = dr("Marca")
            elemento_agg.Modello = dr("Modello")

            ' The power shows two decimals and group separators: 24.5 gives "B M - P = 24.50 kW"
            ' under an English culture. Potenza repeats the same formatted text.
            elemento_agg.Descrizione = String.Format("{0} {1} - P = {2}", elemento_agg.Marca,
                                                     elemento_agg.Modello,
                                                     Format(dr("100Pu1"), "#,##0.00") & " kW")
            ' The stored column value is converted to E_COMBUSTIBILE and turned into its label; an
            ' unmatched value leaves Testo1 as Nothing.
            elemento_agg.Testo1 = Testo_Combustibile(CType(dr("Combustibile"), E_COMBUSTIBILE))
            elemento_agg.Potenza = Format(dr("100Pu1"), "#,##0.00") & " kW"
            elemento_agg.Preferito = dr("Preferito")
            elemento_agg.sistemagenerazione = dr("sistemagenerazione")
            elemento_agg.DataUltimaModifica = dr("DataultimaModifica")

            listaelementagg.Add(elemento_agg)

            ' This only clears the local variable; the list keeps its reference to the entry just
            ' added.
            elemento_agg = Nothing
        End While

        ' The reader is closed before the connection; with Id > 0 the list holds at most the one
        ' row read.
        dr.Close()

        Call clHelperDBSqlCE.ChiudiDB(conn)
        If Id = 0 Then AddRange(listaelementagg.ToArray()) Else Sostituisci(listaelementagg)

    End Sub
    ''' <summary>
    ''' Replaces the first entry whose idDB equals Id with lista(0), at the same index; later
    ''' matches and extra items in lista are ignored. If there is no match, the list is unchanged.
    ''' If lista is empty, lista(0) raises an error that On Error Resume Next skips, so the matching
    ''' entry is removed and nothing takes its place.
    ''' </summary>
    Private Sub Sostituisci(lista As List(Of clInfoBaseOggetto))
        On Error Resume Next
        For i As Integer = 0 To Count - 1
            If Me(i).idDB = Id Then
                RemoveAt(i)
                Insert(i, lista(0))
                Exit For
            End If
        Next
    End Sub
End Class
