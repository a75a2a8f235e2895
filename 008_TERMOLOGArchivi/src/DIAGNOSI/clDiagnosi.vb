' Holds one energy-audit case: site location, eleven per-fuel bill sets, monthly climate series,
' plant-time overrides and economic parameters, and turns the bill sets into annual consumption
' and cost totals. State persists as a custom XML layout that WriteXml emits and ReadXml consumes
' in exactly the same element order, with optional blocks so older files still load. Salva and
' Carica wrap that pair around a file, and Clone uses binary serialization for a deep copy.
' Climate data comes either from a project through Inizializza or from a master diagnosis, which
' AllineaDatiClimatici also pushes into sibling diagnosis files.
Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports TERMOLOG.Archivi.COMUNE
Imports TERMOLOG.Archivi.PROGETTO
Imports TERMOLOG.Archivi.COMBUSTIBILE
Imports TERMOLOG.Strumenti.Tabella
Imports TERMOLOG.Archivi.ZONA

Namespace DIAGNOSI
''' <summary>
''' Both IXmlSerializable and binary serialization are used, so new fields must be added to WriteXml
''' and ReadXml at matching positions, and their types must be serializable for Clone to work.
''' </summary>
<Serializable()> Public Class clDiagnosi
  Implements IXmlSerializable
  Implements ICloneable

#Region " Identificativo "
  ''' <summary>
  ''' A fresh GUID is generated per instance and then overwritten by ReadXml when loading, so it
  ''' identifies a saved diagnosis across loads; AllineaDatiClimatici relies on it to recognise the
  ''' master.
  ''' </summary>
  Public Property GUID As String = System.Guid.NewGuid().ToString
#End Region

#Region " Archivio comuni "
  Public Property Comune As String = "Milano"
  Public Property Indirizzo As String = ""
  Public Property CAP As String = "20132"
  Public Property Provincia As String = "MI"
#End Region

#Region " Tipi di combustibili "
  ''' <summary>
  ''' Each bill set is pre-built with its fuel name, category and unit of consumption, so a new
  ''' instance already has all eleven sets even before anything is loaded.
  ''' </summary>
  Public Property BolletteGAS As New clBollette With {.Combustibile = "Metano", .Categoria = clCombustibile.E_CATEGORIA.Gas_naturale, .UMConsumo = "m³"}
  Public Property BolletteBIOMASSA_solida As New clBollette With {.Combustibile = "Biomassa", .Categoria = clCombustibile.E_CATEGORIA.Biomassa_solida, .UMConsumo = "Kg"}
  Public Property BolletteELETTRICITA As New clBollette With {.Combustibile = "Energia elettrica", .Categoria = clCombustibile.E_CATEGORIA.Energia_elettrica, .UMConsumo = "kWh"}
  Public Property BolletteGASOLIO As New clBollette With {.Combustibile = "Gasolio", .Categoria = clCombustibile.E_CATEGORIA.Gasolio, .UMConsumo = "l"}
  Public Property BolletteGPL As New clBollette With {.Combustibile = "GPL", .Categoria = clCombustibile.E_CATEGORIA.GPL, .UMConsumo = "l"}
  Public Property BolletteOLIO As New clBollette With {.Combustibile = "Olio combustibile", .Categoria = clCombustibile.E_CATEGORIA.Olio_combustibile, .UMConsumo = "l"}
  Public Property BolletteTELERISCALDAMENTO As New clBollette With {.Combustibile = "Teleriscaldamento", .Categoria = clCombustibile.E_CATEGORIA.Teleriscaldamento, .UMConsumo = "kWh"}
  Public Property BolletteCARBONE As New clBollette With {.Combustibile = "Carbone", .Categoria = clCombustibile.E_CATEGORIA.Carbone, .UMConsumo = "Kg"}
  Public Property BolletteBIOMASSA_liquida_o_gassosa As New clBollette With {.Combustibile = "Biomassa liquida o gassosa", .Categoria = clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, .UMConsumo = "l"}
  Public Property BolletteRIFIUTI_SOLIDI_URBANI As New clBollette With {.Combustibile = "Rifiuti solidi urbani", .Categoria = clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, .UMConsumo = "Kg"}
  Public Property BolletteTELERAFFRESCAMENTO As New clBollette With {.Combustibile = "Teleraffrescamento", .Categoria = clCombustibile.E_CATEGORIA.Teleraffrescamento, .UMConsumo = "-"}
#End Region

#Region " Consumi "
  Public Property Consumi As New clConsumi

  ''' <summary>
  ''' Sum over all eleven bill sets; each set computes its own figure and receives this instance as
  ''' context. A set replaced with Nothing adds 0, so with all sets Nothing the result is 0.0.
  ''' </summary>
  Public ReadOnly Property consumoMedioAnnuo As Double
    Get
      Dim res As Double = 0.0
      If BolletteGAS IsNot Nothing Then res += BolletteGAS.consumoMedioAnnuo(Me)
      If BolletteBIOMASSA_solida IsNot Nothing Then res += BolletteBIOMASSA_solida.consumoMedioAnnuo(Me)
      If BolletteELETTRICITA IsNot Nothing Then res += BolletteELETTRICITA.consumoMedioAnnuo(Me)
      If BolletteGASOLIO IsNot Nothing Then res += BolletteGASOLIO.consumoMedioAnnuo(Me)
      If BolletteGPL IsNot Nothing Then res += BolletteGPL.consumoMedioAnnuo(Me)
      If BolletteOLIO IsNot Nothing Then res += BolletteOLIO.consumoMedioAnnuo(Me)
      If BolletteTELERISCALDAMENTO IsNot Nothing Then res += BolletteTELERISCALDAMENTO.consumoMedioAnnuo(Me)

      If BolletteCARBONE IsNot Nothing Then res += BolletteCARBONE.consumoMedioAnnuo(Me)
      If BolletteBIOMASSA_liquida_o_gassosa IsNot Nothing Then res += BolletteBIOMASSA_liquida_o_gassosa.consumoMedioAnnuo(Me)
      If BolletteRIFIUTI_SOLIDI_URBANI IsNot Nothing Then res += BolletteRIFIUTI_SOLIDI_URBANI.consumoMedioAnnuo(Me)
      If BolletteTELERAFFRESCAMENTO IsNot Nothing Then res += BolletteTELERAFFRESCAMENTO.consumoMedioAnnuo(Me)
      Return res
    End Get
  End Property
  ''' <summary>
  ''' Same pattern as consumoMedioAnnuo but with each set's cost; for example sets returning 1200
  ''' and 350 and zero elsewhere give 1550.
  ''' </summary>
  Public ReadOnly Property costoMedioAnnuo As Double
    Get
      Dim res As Double = 0.0
      If BolletteGAS IsNot Nothing Then res += BolletteGAS.CostoMedioAnnuo(Me)
      If BolletteBIOMASSA_solida IsNot Nothing Then res += BolletteBIOMASSA_solida.CostoMedioAnnuo(Me)
      If BolletteELETTRICITA IsNot Nothing Then res += BolletteELETTRICITA.CostoMedioAnnuo(Me)
      If BolletteGASOLIO IsNot Nothing Then res += BolletteGASOLIO.CostoMedioAnnuo(Me)
      If BolletteGPL IsNot Nothing Then res += BolletteGPL.CostoMedioAnnuo(Me)
      If BolletteOLIO IsNot Nothing Then res += BolletteOLIO.CostoMedioAnnuo(Me)
      If BolletteTELERISCALDAMENTO IsNot Nothing Then res += BolletteTELERISCALDAMENTO.CostoMedioAnnuo(Me)

      If BolletteCARBONE IsNot Nothing Then res += BolletteCARBONE.CostoMedioAnnuo(Me)
      If BolletteBIOMASSA_liquida_o_gassosa IsNot Nothing Then res += BolletteBIOMASSA_liquida_o_gassosa.CostoMedioAnnuo(Me)
      If BolletteRIFIUTI_SOLIDI_URBANI IsNot Nothing Then res += BolletteRIFIUTI_SOLIDI_URBANI.CostoMedioAnnuo(Me)
      If BolletteTELERAFFRESCAMENTO IsNot Nothing Then res += BolletteTELERAFFRESCAMENTO.CostoMedioAnnuo(Me)
      Return res
    End Get
  End Property

#End Region

#Region " Gradi giorno "
  Public Property GradiGiorno As Integer
#End Region

#Region " Temperature "
  ''' <summary>
  ''' Twelve slots, index 0 to 11, one per month; any other index raises IndexOutOfRangeException,
  ''' which callers running under On Error Resume Next silently skip.
  ''' </summary>
  Private pTMediaCalcolo(11) As Double
  ''' <summary>
  ''' Being the default property, an instance can be indexed directly, so d(3) reads the fourth
  ''' month's mean temperature.
  ''' </summary>
  Default Public Property TMediaCalcolo(index As Integer) As Double
    Get
      Return pTMediaCalcolo(index)
    End Get
    Set(ByVal value As Double)
      pTMediaCalcolo(index) = value
    End Set
  End Property
  ''' <summary>
  ''' Monthly values copied from the project's direct irradiation series by Inizializza; Hd below
  ''' holds the diffuse series the same way.
  ''' </summary>
  Private pTHh(11) As Double
  Public Property Hh(index As Integer) As Double
    Get
      Return pTHh(index)
    End Get
    Set(ByVal value As Double)
      pTHh(index) = value
    End Set
  End Property
  Private pTHd(11) As Double
  Public Property Hd(index As Integer) As Double
    Get
      Return pTHd(index)
    End Get
    Set(ByVal value As Double)
      pTHd(index) = value
    End Set
  End Property
#End Region

#Region " zone "
  Private pZone As New clZone
  Public Property Zone As clZone
    Get
      Return pZone
    End Get
    Set(ByVal value As clZone)
      pZone = value
    End Set
  End Property
#End Region

#Region " Dati di partenza modificabili dall'operatore "
  ''' <summary>
  ''' Persisted flag copied from a master by the second Inizializza; nothing in this class changes
  ''' behaviour on it.
  ''' </summary>
  Public Property ModificaDatiClimatici As Boolean
  Public Property ModificaTempiCentrale As Boolean
  ''' <summary>
  ''' Month-indexed plant time and plant days (0 to 11); they are written only together with
  ''' ModificaTempiCentrale and read back only when that element is present.
  ''' </summary>
  Private pTempiCentrale(11) As Double
  Public Property TempiCentrale(index As Integer) As Double
    Get
      Return pTempiCentrale(index)
    End Get
    Set(ByVal value As Double)
      pTempiCentrale(index) = value
    End Set
  End Property
  Private pGiorniCentrale(11) As Double
  Public Property GiorniCentrale(index As Integer) As Double
    Get
      Return pGiorniCentrale(index)
    End Get
    Set(ByVal value As Double)
      pGiorniCentrale(index) = value
    End Set
  End Property
#End Region

#Region " Parametri di calcolo "
  Public Property GUID_UIScenario As String = ""
  Public Property GUIDScenario As String = ""
  Public Property NomeScenario As String = ""
  ''' <summary>
  ''' These defaults, 5 and 2.5, are also what ReadXml restores when a file lacks the
  ''' RivalutaCombustibile element.
  ''' </summary>
  Public Property NumAnniAmmortamento As Double = 5
  Public Property RivalutaCombustibile As Double = 2.5

  ''' <summary>
  ''' Defaults 10, 8, 4 and 1 are reapplied by ReadXml when a file has no Periodo_15459 element.
  ''' </summary>
  Public Property Periodo_15459 As Integer = 10
  Public Property Payback_15459 As Integer = 8
  Public Property R_15459 As Double = 4
  Public Property Ri_15459 As Double = 1

  Public Property EdificioNonDotatoDiImpianto_RISC_2013 As Boolean = False
  Public Property EdificioNonDotatoDiImpianto_ACS_2013 As Boolean = False
  Public Property EdificioNonDotatoDiImpianto_RAFF_2013 As Boolean = False
  Public Property EdificioNonDotatoDiImpianto_VENT_2013 As Boolean = False
  Public Property EdificioNonDotatoDiImpianto_ILL_2013 As Boolean = False
  Public Property EdificioNonDotatoDiImpianto_TRA_2013 As Boolean = False
  Public Property NormalizzaTemperature As Boolean = False
#End Region

#Region " metodi "

  ''' <summary>
  ''' Returning Nothing is the expected answer for IXmlSerializable; the layout is defined only by
  ''' WriteXml and ReadXml.
  ''' </summary>
  Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

    Return Nothing
  End Function

  ''' <summary>
  ''' Reads elements strictly in sequence, so the order here must mirror WriteXml; a name mismatch
  ''' raises an error that is skipped, and later fields then keep their previous values.
  ''' </summary>
  Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
    On Error Resume Next

    ' A freshly opened reader is positioned before any node with an empty name, so one Read moves
    ' it onto the root element.
    If reader.Name = "" Then reader.Read()
    If reader.Name = "Diagnosi" Then

      ' Boolean and Integer fields receive the element text through VB implicit conversion, so
      ' "True" or "18" are turned into the typed value.
      reader.ReadStartElement("Diagnosi")
      GUID = reader.ReadElementString("GUID")
      Comune = reader.ReadElementString("Comune")
      CAP = reader.ReadElementString("CAP")
      Provincia = reader.ReadElementString("Provincia")
      Indirizzo = reader.ReadElementString("Indirizzo")
      ModificaDatiClimatici = reader.ReadElementString("ModificaDatiClimatici")
      GradiGiorno = reader.ReadElementString("GradiGiorno")
      ' Optional block: when absent, the defaults are set explicitly so a reused instance does not
      ' keep values from an earlier load.
      If reader.Name = "RivalutaCombustibile" Then
        RivalutaCombustibile = Val(reader.ReadElementString("RivalutaCombustibile"))
        NumAnniAmmortamento = Val(reader.ReadElementString("NumAnniAmmorta"))
      Else
        RivalutaCombustibile = 2.5
        NumAnniAmmortamento = 5
      End If

      If reader.Name = "Periodo_15459" Then
        Periodo_15459 = Val(reader.ReadElementString("Periodo_15459"))
        Payback_15459 = Val(reader.ReadElementString("Payback_15459"))
        R_15459 = Val(reader.ReadElementString("R_15459"))
        Ri_15459 = Val(reader.ReadElementString("Ri_15459"))
      Else
        Periodo_15459 = 10
        Payback_15459 = 8
        R_15459 = 4
        Ri_15459 = 1
      End If

      ' Optional block of six flags; when missing, the flags keep whatever values the instance
      ' already had.
      If reader.Name = "NoW" Then
        EdificioNonDotatoDiImpianto_ACS_2013 = reader.ReadElementString("NoW")
        EdificioNonDotatoDiImpianto_RAFF_2013 = reader.ReadElementString("NoC")
        EdificioNonDotatoDiImpianto_VENT_2013 = reader.ReadElementString("NoV")
        EdificioNonDotatoDiImpianto_ILL_2013 = reader.ReadElementString("NoL")
        EdificioNonDotatoDiImpianto_TRA_2013 = reader.ReadElementString("NoV")
        EdificioNonDotatoDiImpianto_RISC_2013 = reader.ReadElementString("NoH")
      End If
      If reader.Name = "Normalizza" Then
        NormalizzaTemperature = reader.ReadElementString("Normalizza")
      End If

      ' Each bill set consumes its own elements from the same reader, in the same order WriteXml
      ' emitted them.
      BolletteGAS.ReadXml(reader)
      BolletteELETTRICITA.ReadXml(reader)
      BolletteBIOMASSA_solida.ReadXml(reader)
      BolletteGASOLIO.ReadXml(reader)
      BolletteGPL.ReadXml(reader)
      BolletteOLIO.ReadXml(reader)
      BolletteTELERISCALDAMENTO.ReadXml(reader)

      ' The four extra fuels sit inside a wrapper element; files without it leave those sets at
      ' their constructed defaults.
      If reader.Name = "Combustibili_Legge90" Then
        reader.ReadStartElement("Combustibili_Legge90")
        BolletteCARBONE.ReadXml(reader)
        BolletteBIOMASSA_liquida_o_gassosa.ReadXml(reader)
        BolletteRIFIUTI_SOLIDI_URBANI.ReadXml(reader)
        BolletteTELERAFFRESCAMENTO.ReadXml(reader)
        reader.ReadEndElement()
      End If

      ' Consumption data and zones follow the bills, then the scenario identifiers, of which only
      ' GUID_UIScenario is optional.
      Consumi.ReadXml(reader)
      pZone.ReadXml(reader)
      If reader.Name = "GUID_UIScenario" Then
        GUID_UIScenario = reader.ReadElementString("GUID_UIScenario")
      End If
      GUIDScenario = reader.ReadElementString("GUIDScenario")
      NomeScenario = reader.ReadElementString("NomeScenario")

      ' Val parses with a dot decimal separator regardless of locale, matching Str in WriteXml;
      ' for example " 12.5" becomes 12.5.
      For n = 0 To 11
        TMediaCalcolo(n) = Val(reader.ReadElementString("T_" & n.ToString))
        ' Irradiation pairs are read only if the current element starts with "hh", so files
        ' holding temperatures only still load month by month.
        If reader.Name.StartsWith("hh") Then
          Hh(n) = Val(reader.ReadElementString("hh_" & n.ToString))
          Hd(n) = Val(reader.ReadElementString("hd_" & n.ToString))
        End If
      Next

      If reader.Name = "ModificaTempiCentrale" Then
        ModificaTempiCentrale = reader.ReadElementString("ModificaTempiCentrale")
        ' ReadElementString without a name reads whichever element is current, so the t and g
        ' pairs are consumed by position, not by name.
        For n = 1 To 12
          TempiCentrale(n - 1) = Val(reader.ReadElementString)
          GiorniCentrale(n - 1) = Val(reader.ReadElementString)
        Next
      Else
        ModificaTempiCentrale = False
      End If
      ' Closes the Diagnosi element so a reader shared with an outer document is left after it.
      reader.ReadEndElement()
    End If
  End Sub
  ''' <summary>
  ''' Always writes every block, including the optional ones ReadXml tolerates, so a saved file
  ''' reloads with all fields.
  ''' </summary>
  Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
    On Error Resume Next

    writer.WriteStartElement("Diagnosi")
    writer.WriteElementString("GUID", GUID)

    writer.WriteElementString("Comune", Comune)
    writer.WriteElementString("CAP", CAP)
    writer.WriteElementString("Provincia", Provincia)
    writer.WriteElementString("Indirizzo", Indirizzo)
    writer.WriteElementString("ModificaDatiClimatici", ModificaDatiClimatici)
    writer.WriteElementString("GradiGiorno", GradiGiorno)
    ' Str writes a dot decimal separator and a leading space for non-negative numbers, so 2.5
    ' becomes " 2.5", which Val reads back unchanged.
    writer.WriteElementString("RivalutaCombustibile", Str(RivalutaCombustibile))
    writer.WriteElementString("NumAnniAmmorta", Str(NumAnniAmmortamento))
    writer.WriteElementString("Periodo_15459", Str(Periodo_15459))
    writer.WriteElementString("Payback_15459", Str(Payback_15459))
    writer.WriteElementString("R_15459", Str(R_15459))
    writer.WriteElementString("Ri_15459", Str(Ri_15459))

    writer.WriteElementString("NoW", EdificioNonDotatoDiImpianto_ACS_2013)
    writer.WriteElementString("NoC", EdificioNonDotatoDiImpianto_RAFF_2013)
    writer.WriteElementString("NoV", EdificioNonDotatoDiImpianto_VENT_2013)
    writer.WriteElementString("NoL", EdificioNonDotatoDiImpianto_ILL_2013)
    writer.WriteElementString("NoV", EdificioNonDotatoDiImpianto_TRA_2013)
    writer.WriteElementString("NoH", EdificioNonDotatoDiImpianto_RISC_2013)
    writer.WriteElementString("Normalizza", NormalizzaTemperature)

    BolletteGAS.WriteXml(writer)
    BolletteELETTRICITA.WriteXml(writer)
    BolletteBIOMASSA_solida.WriteXml(writer)
    BolletteGASOLIO.WriteXml(writer)
    BolletteGPL.WriteXml(writer)
    BolletteOLIO.WriteXml(writer)
    BolletteTELERISCALDAMENTO.WriteXml(writer)
    ' Wrapper element expected by ReadXml before the four extra fuel sets; it must be closed
    ' before Consumi is written.
    writer.WriteStartElement("Combustibili_Legge90")
    BolletteCARBONE.WriteXml(writer)
    BolletteBIOMASSA_liquida_o_gassosa.WriteXml(writer)
    BolletteRIFIUTI_SOLIDI_URBANI.WriteXml(writer)
    BolletteTELERAFFRESCAMENTO.WriteXml(writer)
    writer.WriteEndElement()
    Consumi.WriteXml(writer)
    pZone.WriteXml(writer)
    writer.WriteElementString("GUID_UIScenario", GUID_UIScenario)
    writer.WriteElementString("GUIDScenario", GUIDScenario)
    writer.WriteElementString("NomeScenario", NomeScenario)

    ' Per month the order is T, hh, hd, matching the read loop, which takes hh and hd right after
    ' each T.
    For n = 0 To 11
      writer.WriteElementString("T_" & n.ToString, Str(TMediaCalcolo(n)))
      writer.WriteElementString("hh_" & n.ToString, Str(Hh(n)))
      writer.WriteElementString("hd_" & n.ToString, Str(Hd(n)))
    Next
    writer.WriteElementString("ModificaTempiCentrale", ModificaTempiCentrale)
    ' Element names t0..t11 and g0..g11 are not checked on read, only their alternating order.
    For n = 0 To 11
      writer.WriteElementString("t" & n.ToString, Str(TempiCentrale(n)))
      writer.WriteElementString("g" & n.ToString, Str(GiorniCentrale(n)))
    Next
    writer.WriteEndElement()

  End Sub

  Public Shared Sub AllineaDatiClimatici(diagnosimaster As clDiagnosi, folder As String)
    On Error Resume Next

    ' Only files named diagnosi.*.xml directly in this folder are updated. Each one that parses as
    ' well-formed XML is loaded and saved back in full; the others are left untouched.
    Dim listadiagnosifiles() As String = Directory.GetFiles(folder, "diagnosi.*.xml", SearchOption.TopDirectoryOnly)
    For Each nomediagnosi As String In listadiagnosifiles
      ' Clearing per file keeps an error from a previous file from being mistaken for a parse
      ' failure of this one.
      Err.Clear()
      Dim verifica As New XmlDocument
      ' With no resolver the trial load fetches no external entities or DTDs; it only decides
      ' whether the file is well-formed.
      verifica.XmlResolver = Nothing
      verifica.Load(nomediagnosi)
      If Err.Number <> 0 Then
        Err.Clear()
        Continue For
      End If
      Dim diagnosi As New clDiagnosi
      diagnosi.Carica(nomediagnosi)
      ' The master's own file has the same GUID and is skipped, so it is not rewritten.
      If diagnosi.GUID = diagnosimaster.GUID Then Continue For
      ' Only temperatures and both irradiation series are copied; GradiGiorno and the other fields
      ' of each file are saved as loaded.
      For n As Integer = 0 To 11
        diagnosi.TMediaCalcolo(n) = diagnosimaster.TMediaCalcolo(n)
        diagnosi.Hh(n) = diagnosimaster.Hh(n)
        diagnosi.Hd(n) = diagnosimaster.Hd(n)
      Next
      diagnosi.Salva(nomediagnosi)
    Next

  End Sub

  ''' <summary>
  ''' Takes degree-days and the twelve monthly calculation values from the project's municipality
  ''' data.
  ''' </summary>
  Public Sub Inizializza(ByVal progetto As clProgetto)
    On Error Resume Next

    GradiGiorno = progetto.istanzaComune.GradiGiorno
    For n As Integer = 0 To 11
      Me.TMediaCalcolo(n) = progetto.Comune_Temperatura_MediaMensile_CALCOLO(n)
      Me.Hh(n) = progetto.Comune_Irradiazione_Diretta_H_CALCOLO(n)
      Me.Hd(n) = progetto.Comune_Irradiazione_Diffusa_H_CALCOLO(n)
    Next
  End Sub
  ''' <summary>
  ''' Takes degree-days, the climate-edit flag and the monthly series from the master diagnosis
  ''' instead of the project.
  ''' </summary>
  Public Sub Inizializza(ByVal progetto As clProgetto, ByVal diagnosimaster As clDiagnosi)
    On Error Resume Next

    GradiGiorno = diagnosimaster.GradiGiorno
    ModificaDatiClimatici = diagnosimaster.ModificaDatiClimatici

    For n As Integer = 0 To 11
      Me.TMediaCalcolo(n) = diagnosimaster.TMediaCalcolo(n)
      Me.Hh(n) = diagnosimaster.Hh(n)
      Me.Hd(n) = diagnosimaster.Hd(n)
    Next
  End Sub
  ''' <summary>
  ''' Writes one month's temperature for one municipality into a SQL Server Compact database; the
  ''' flag picks between the two climate tables.
  ''' </summary>
  Public Shared Sub SettaTesternaComune(idcomune As Integer, t As Double, nomedb As String, mese As Integer, nuovidaticlima As Boolean)
    On Error Resume Next

    Dim connessione As SqlServerCe.SqlCeConnection
    ' Connection is opened through the helper and closed by ChiudiDB after the command, with
    ' parameters bound by name.
    clHelperDBSqlCE.ApriConnessione(connessione, nomedb, True)
    Using comando As SqlServerCe.SqlCeCommand = connessione.CreateCommand
      If nuovidaticlima Then
        comando.CommandText = "UPDATE Comune_T_Irrad_2013 " & "SET temperatura=@t WHERE idcomune=@idcomune AND Mese=@mese"
      Else
        comando.CommandText = "UPDATE Comune_T_Irrad " & "SET temperatura=@t WHERE idcomune=@idcomune AND Mese=@mese"
      End If
      comando.Parameters.AddWithValue("@t", t)
      comando.Parameters.AddWithValue("@idcomune", idcomune)
      comando.Parameters.AddWithValue("@mese", mese)
      comando.ExecuteNonQuery()
    End Using
    clHelperDBSqlCE.ChiudiDB(connessione)
  End Sub
  ''' <summary>
  ''' Serializes the whole object graph into memory and deserializes it, so the copy shares no bill
  ''' sets, arrays or zones with the source.
  ''' </summary>
  Public Function Clone() As Object Implements ICloneable.Clone
    On Error Resume Next

    Dim stream As New IO.MemoryStream
    Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
    binaryFormatter.Serialize(stream, Me)
    stream.Seek(0, SeekOrigin.Begin)
    ' If serialization fails, the error is skipped and the result stays Nothing, which is then
    ' returned.
    Dim uscita As clDiagnosi = CType(binaryFormatter.Deserialize(stream), clDiagnosi)
    stream.Close()
    Return uscita
  End Function
  ''' <summary>
  ''' Loads a file written by Salva into this instance; a missing file leaves every field unchanged.
  ''' </summary>
  Public Sub Carica(nomefile As String)
    On Error Resume Next

    If Not IO.File.Exists(nomefile) Then Exit Sub
    Dim fsOut As New IO.StreamReader(nomefile)
    Dim xmlIn As New XmlTextReader(fsOut)
    xmlIn.XmlResolver = Nothing
    ' Whitespace nodes are dropped so reader.Name checks in ReadXml land on elements rather than
    ' on indentation.
    xmlIn.WhitespaceHandling = WhitespaceHandling.None
    ReadXml(xmlIn)
    xmlIn.Close()
    fsOut.Close()
  End Sub
  ''' <summary>
  ''' Writes this instance to the file through WriteXml, with no XML declaration since WriteXml
  ''' starts directly with the root element.
  ''' </summary>
  Public Sub Salva(nomefile As String)
    On Error Resume Next

    ' StreamWriter creates or overwrites the file, so the previous contents are replaced in full.
    Dim fsOut As New IO.StreamWriter(nomefile)
    Dim xmlOut As New XmlTextWriter(fsOut)
    WriteXml(xmlOut)
    xmlOut.Close()
    fsOut.Close()
  End Sub
#End Region

End Class
End Namespace
