' Holds a whole flue design: its project, chimney and calculation types, author, dates, city, list
' of generator blocks, general data and ambient data. New fills every part with defaults. Crea
' then rebuilds the generator list to suit the project type and can copy one database generator
' into each block. ReadXml and WriteXml exchange a CannaFumaria element with the scalar fields
' first, then the city, generator list, general data and ambient data in that order.
' GetElementoByGUID finds the project or one of its components by GUID, and Clone returns a deep
' copy.
Imports TERMOLOG.Archivi.Elementi
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports System.ComponentModel

Namespace CanneFumarie
   <Serializable()>
   Public Class ProgettoCannaFumaria
      Implements System.Xml.Serialization.IXmlSerializable
      Implements System.ICloneable

      ''' <summary>
      ''' Values are written to XML as their numbers, so each member must keep its position:
      ''' E_CAMINO_COLLETTIVO is 1 and GENERATORI_DISTINTI is 4. Reordering the members would change
      ''' the meaning of saved files.
      ''' </summary>
      Public Enum E_TIPO_PROGETTO
         <Description("Camino singolo per un generatore: UNI EN 13384-1")> E_CAMINO_SEMPLICE = 0
         <Description("Canna collettiva per più generatore: UNI EN 13384-2")> E_CAMINO_COLLETTIVO
         <Description("Camino singolo per più generatori con collettore: UNI EN 13384-2")> E_CAMINO_CALDAIE_CASCATA
         ' members the CanneFumarie program (010) names
         GENERATORI_CONDIVISO
         GENERATORI_DISTINTI
      End Enum

      ''' <summary>
      ''' Members take 0 to 4 by position, except UNIFICATO, which is fixed at 6, so 5 has no
      ''' member.
      ''' </summary>
      Public Enum E_TIPO_CAMINO
         <Description("A flusso non bilanciato")> NONBILANCIATO = 0
         <Description("A flusso bilanciato")> BILANCIATO
         ' members the CanneFumarie program (010) names
         A_PAVIMENTO
         BARE
         Canna_a_tubi_paralleli
         UNIFICATO = 6
      End Enum
      Public Property TipoCamino As E_TIPO_CAMINO
      Public Property TipoGeneratore As GeneratoreCanne.E_TIPO

      Public Enum E_TIPO_CALCOLO
         <Description("Tiraggio naturale (in depressione)")> DEPRESSIONE = 0
         <Description("Funzionamento in pressione")> PRESSIONE
         ' members the CanneFumarie program (010) names
         Termoingegneria
      End Enum

      Public Property TipoDiCalcolo As E_TIPO_CALCOLO

      Private pCitta As Città
      Private pVersioneTERMOLOG As String
      Private pDataModifica As Date
      Private pDataCreazione As Date
      Private pAutore As String
      Private pErrori As New clGestioneProblematicheCalcolo
      Private pDatiGenerali As DatiGeneraliCanne
      Private pDatiAmbiente As DatiAmbiente
      Private pGeneratori As Generatori

      Private pTipo As E_TIPO_PROGETTO

      Public Property TipoDiProgetto() As E_TIPO_PROGETTO
         Get
            Return pTipo
         End Get
         Set(ByVal value As E_TIPO_PROGETTO)
            pTipo = value
         End Set
      End Property
      Property DatiAmbiente() As DatiAmbiente
         Set(value As DatiAmbiente)
            pDatiAmbiente = value
         End Set
         Get
            Return pDatiAmbiente
         End Get
      End Property

      Public Property DatiGenerali() As DatiGeneraliCanne
         Get
            Return pDatiGenerali
         End Get
         Set(ByVal value As DatiGeneraliCanne)
            pDatiGenerali = value
         End Set
      End Property
      Public Property Autore() As String
         Get
            Return pAutore
         End Get
         Set(ByVal value As String)
            pAutore = value
         End Set
      End Property
      Public Property DataCreazione() As Date
         Get
            Return pDataCreazione
         End Get
         Set(ByVal value As Date)
            pDataCreazione = value
         End Set
      End Property
      Public Property DataModifica() As Date
         Get
            Return pDataModifica
         End Get
         Set(ByVal value As Date)
            pDataModifica = value
         End Set
      End Property

      Public Property VersioneTERMOLOG() As String
         Get
            Return pVersioneTERMOLOG
         End Get
         Set(ByVal value As String)
            pVersioneTERMOLOG = value
         End Set
      End Property
      Public Property Città() As Città
         Get
            Return pCitta
         End Get
         Set(ByVal value As Città)
            pCitta = value
         End Set
      End Property
      Public Property Generatori() As Generatori
         Get
            Return pGeneratori
         End Get
         Set(ByVal value As Generatori)
            pGeneratori = value
         End Set
      End Property
      ''' <summary>
      ''' Makes a deep copy by serializing to memory and reading it back. Every type reachable from
      ''' the project must be marked Serializable.
      ''' </summary>
      Public Function Clone() As Object Implements System.ICloneable.Clone
         Dim ms As New System.IO.MemoryStream
         Dim bfmt As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

         bfmt.Serialize(ms, Me)

         ms.Seek(0, System.IO.SeekOrigin.Begin)
         Dim _ProgettoTemp As ProgettoCannaFumaria = bfmt.Deserialize(ms)

         ms.Close()
         ms = Nothing

         Return _ProgettoTemp
      End Function

      ''' <summary>
      ''' Checks the general data first and returns the project itself when that GUID matches. It
      ''' then scans the blocks in list order, testing each block and its five components, and
      ''' returns the first match or Nothing.
      ''' </summary>
      Public Function GetElementoByGUID(ByVal guid As String) As Object
         'trova l'elemento in base al GUID
         If DatiGenerali.GUID = guid Then Return Me
         For Each g As GeneratoreCanne In Generatori
            If g.GUID = guid Then Return g
            If g.CaminoFumo.GUID = guid Then Return g.CaminoFumo
            If g.CanaleFumo.GUID = guid Then Return g.CanaleFumo
            If g.CanaleAria.GUID = guid Then Return g.CanaleAria
            If g.CaminoAria.GUID = guid Then Return g.CaminoAria
            If g.Comignolo.GUID = guid Then Return g.Comignolo
         Next
         Return Nothing
      End Function
      ''' <summary>
      ''' Always replaces the existing blocks. A simple chimney gets exactly one block. Collective
      ''' and cascade projects get nCaldaie blocks, so a zero or negative count leaves the list
      ''' empty. The other project types also end with an empty list.
      ''' </summary>
      Public Sub Crea(nCaldaie As Integer, idGeneratore As Integer)
         Generatori = New Generatori
         'legge il tipo di progetto, se presente
         Select Case Me.TipoDiProgetto
            Case E_TIPO_PROGETTO.E_CAMINO_SEMPLICE
               'ce ne vuole un generatore, cosi creo direttamente i componenti di canna
               Dim G As New GeneratoreCanne ' creo un blocco di componenti canna collegato al generatore
               Generatori.Add(G)
            Case E_TIPO_PROGETTO.E_CAMINO_COLLETTIVO, E_TIPO_PROGETTO.E_CAMINO_CALDAIE_CASCATA
               'se ho elementi da collegare aggiungo ora gli elementi canna mancanti
               For i As Integer = 1 To nCaldaie
                  Dim G As New GeneratoreCanne ' creo un blocco di componenti canna collegato al generatore
                  Generatori.Add(G)
               Next
         End Select

         'assegna gli id generatore al progetto canna
         If idGeneratore > 0 Then
            Dim generatore As New Generatore
            generatore.RetrieveFromId(Programma.Nome_db, idGeneratore)
            For ix As Integer = 0 To Generatori.Count - 1
               Generatori(ix).Anagrafica.IDDB = idGeneratore
               Generatori(ix).Anagrafica.Marca = generatore.Marca
               Generatori(ix).Anagrafica.Modello = generatore.Nome
               Generatori(ix).Combustibile = generatore.Combustibile
               Generatori(ix).Nome = generatore.Text
            Next
         End If
      End Sub

      ''' <summary>
      ''' On Error Resume Next skips any step that raises, and the remaining defaults are still set.
      ''' </summary>
      Public Sub New()
         '
         '   Crea un nuovo progetto nuovo
         '
         On Error Resume Next
         TipoDiProgetto = E_TIPO_PROGETTO.E_CAMINO_SEMPLICE
         pDataCreazione = Now
         pDataModifica = Now
         pAutore = My.Computer.Name
         pVersioneTERMOLOG = Programma.NomeProgrammaEnh("") & " " & Autoupdate.numeroVersione
         pCitta = New Città
         pGeneratori = New Generatori
         DatiAmbiente = New DatiAmbiente
         DatiGenerali = New DatiGeneraliCanne
         TipoDiCalcolo = E_TIPO_CALCOLO.DEPRESSIONE
      End Sub

      Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
         Return Nothing
      End Function

      ''' <summary>
      ''' Runs only on a CannaFumaria element and reads into the parts New created. TipoCamino,
      ''' TipoGeneratore, as and asr are read only when present, so older files keep the current
      ''' values; every other element must come in the written order.
      ''' </summary>
      Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
         On Error Resume Next

         If reader.Name = "CannaFumaria" Then

            reader.ReadStartElement("CannaFumaria")
            ' The text holds the enum's number and is converted back implicitly. Text that is not
            ' a number raises, the step is skipped, and the previous value stays.
            TipoDiProgetto = reader.ReadElementString("TipoDiProgetto")
            TipoDiCalcolo = reader.ReadElementString("TipoDiCalcolo")
            If reader.Name = "TipoCamino" Then TipoCamino = reader.ReadElementString("TipoCamino")
            ' Dates are saved in UTC. CDate returns a value of unspecified kind, which ToLocalTime
            ' treats as UTC before shifting it to local time.
            pDataCreazione = CDate(reader.ReadElementString("DataCreazione")).ToLocalTime
            pDataModifica = CDate(reader.ReadElementString("DataModifica")).ToLocalTime
            pAutore = reader.ReadElementString("Autore")
            pVersioneTERMOLOG = reader.ReadElementString("VersioneTERMOLOG")
            If reader.Name = "TipoGeneratore" Then TipoGeneratore = reader.ReadElementString("TipoGeneratore")
            ' Calling ReadElementString without a name reads the current element, which the If has
            ' already checked.
            If reader.Name = "as" Then AutoSaveON = reader.ReadElementString()
            If reader.Name = "asr" Then AutoSaveSuReteAvvisato = reader.ReadElementString()


            ' Each nested ReadXml must leave the reader on the next sibling, because the four
            ' parts are read back to back.
            pCitta.ReadXml(reader)
            Generatori.ReadXml(reader)
            DatiGenerali.ReadXml(reader)
            DatiAmbiente.ReadXml(reader)

            reader.ReadEndElement()

         End If

      End Sub

      ''' <summary>
      ''' Enums are written as numbers and dates as UTC, the forms ReadXml expects. The four
      ''' elements that reading treats as optional are always written here.
      ''' </summary>
      Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
         On Error Resume Next
         writer.WriteStartElement("CannaFumaria")
         writer.WriteElementString("TipoDiProgetto", Me.TipoDiProgetto)
         writer.WriteElementString("TipoDiCalcolo", Me.TipoDiCalcolo)
         writer.WriteElementString("TipoCamino", Me.TipoCamino)
         writer.WriteElementString("DataCreazione", pDataCreazione.ToUniversalTime)
         writer.WriteElementString("DataModifica", pDataModifica.ToUniversalTime)
         writer.WriteElementString("Autore", pAutore)
         writer.WriteElementString("VersioneTERMOLOG", pVersioneTERMOLOG)
         writer.WriteElementString("TipoGeneratore", Me.TipoGeneratore)
         writer.WriteElementString("as", AutoSaveON)
         writer.WriteElementString("asr", AutoSaveSuReteAvvisato)

         pCitta.WriteXml(writer)
         Generatori.WriteXml(writer)
         DatiGenerali.WriteXml(writer)
         DatiAmbiente.WriteXml(writer)

         writer.WriteEndElement()
      End Sub

      ''' <summary>
      ''' Saved as the as and asr elements. AutoSaveON starts True for new projects.
      ''' </summary>
      Public AutoSaveON As Boolean = True
      Public AutoSaveSuReteAvvisato As Boolean
      ''' <summary>
      ''' Returns two lines: the general data's name, then the city's text.
      ''' </summary>
      Public Overrides Function ToString() As String
         Dim sb As String = String.Format("{0}{1}{2}", DatiGenerali.Nome, vbNewLine, Città.ToString)
         Return sb
      End Function
   End Class
End Namespace
