' Holds the metadata fields shared by archive records and moves them between database rows and SQL
' CE command parameters. The constructor sets defaults, and ReadCampiBase applies those same
' defaults whenever a column is null or missing. WriteCampiBase fills parameters named "@" plus
' the field name, and assigns a GUID on the first write. MarcaTipoModello is a brand/type/model
' record with two XML shapes: short attributes for the XML serializer, and an element form written
' and read by its own methods.
Imports System.Data.SqlServerCe


Namespace Elementi
    <Serializable()> _
    Public Class ElementoBase

        ''' <summary>
        ''' This names the ID column in ReadCampiBase and, with "@" in front, the ID parameter in
        ''' WriteCampiBase. The parameterless constructor leaves it empty.
        ''' </summary>
        Private pNomeID As String = ""

        ''' <summary>
        ''' Every default here matches the value ReadCampiBase uses for a null column, so a new
        ''' object and one read from an all-null row agree.
        ''' </summary>
        Public Sub New(ByVal nomeID As String)
            pNomeID = nomeID

          ID = 0
          GUID = ""
          Me.Cloud = False
          DataModifica = DateTime.MinValue
          Autore = -1
          Percorso = ""
          Visibile = True
          Bloccato = False
          Programma = Strumenti.Programma.ProgressivoProgramma()
          RicavatoDa = Strumenti.Programma.RicavatoDaUtente()
          Preferito = False
          Note = ""
          Immagine = Nothing
        End Sub

        Public Sub New()
            Me.New(String.Empty)
        End Sub

        ''' <summary>
        ''' Id (univoco) dell'elemento
        ''' </summary>
        Public Property ID As Integer
        ''' <summary>
        ''' Identificativo Globale Unico immutabile dell'elemento 
        ''' </summary>
        Public Property GUID As String
        ''' <summary>
        ''' Se vero  il modello è Cloud 
        ''' </summary>
        Public Property Cloud As Boolean
        ''' <summary>
        ''' Data di modifica
        ''' </summary>
        Public Property DataModifica As DateTime
        ''' <summary>
        ''' Codice del cliente autore (-1 = ????)
        ''' </summary>
        Public Property Autore As Integer
        Public Property Percorso As String
        ''' <summary>
        ''' True: è visibile nelle finestre/maschere relative
        ''' </summary>
        Public Property Visibile As Boolean
        ''' <summary>
        ''' True: è protetto nei confronti della sovrascrittura
        ''' </summary>
        Public Property Bloccato As Boolean
        ''' <summary>
        ''' Progressivo unico per ogni pc
        ''' </summary>
        Public Property Programma As Integer
        ''' <summary>
        ''' Programma che ha generato il dato
        ''' </summary>
        Public Property RicavatoDa As Integer
        ''' <summary>
        ''' Se vero  il modello è tra i preferiti
        ''' </summary>
        Public Property Preferito As Boolean
        Public Property Note As String
        <Xml.Serialization.XmlIgnore()> _
        Public Property Immagine As Byte()

        ''' <summary>
        ''' Lettura dei campi base da DataRow
        ''' </summary>
        Protected Sub ReadCampiBase(row As DataRow)
          ' A failing read, such as a column missing from the row's table, is skipped and
          ' execution continues, so the remaining fields are still read.
          On Error Resume Next

          If row.IsNull(pNomeID) Then
            ID = 0
          Else
            ID = CInt(row.Item(pNomeID))
          End If
          If row.IsNull("GUID") Then
            GUID = ""
          Else
            GUID = row.Item("GUID").ToString
          End If

          ' Only Cloud, Percorso and Preferito are checked for presence, so tables without those
          ' columns still load; every other column is expected to exist.
          If Not row.Table.Columns.Contains("Cloud") OrElse row.IsNull("Cloud") Then
            Me.Cloud = False
          Else
            Me.Cloud = CBool(row.Item("Cloud"))
          End If
          If (row.IsNull("DataModifica")) Then
            DataModifica = DateTime.MinValue
          Else
            DataModifica = CDate(row.Item("DataModifica"))
          End If
          ' Non-numeric values also fall back to the default, so an Autore of "abc" gives -1
          ' instead of a conversion error.
          If row.IsNull("Autore") OrElse Not IsNumeric(row.Item("Autore")) Then
            Autore = -1
          Else
            Autore = CInt(row.Item("Autore"))
          End If
          If Not row.Table.Columns.Contains("Percorso") OrElse row.IsNull("Percorso") Then
            Percorso = ""
          Else
            Percorso = row.Item("Percorso").ToString
          End If

          If row.IsNull("Visibile") Then
            Visibile = True
          Else
            Visibile = CBool(row.Item("Visibile"))
          End If
          If row.IsNull("Bloccato") Then
            Bloccato = False
          Else
            Bloccato = CBool(row.Item("Bloccato"))
          End If

          ' A missing or non-numeric Programma or RicavatoDa takes the current program's value,
          ' just as the constructor does.
          If row.IsNull("Programma") OrElse Not IsNumeric(row.Item("Programma")) Then
            Programma = Strumenti.Programma.ProgressivoProgramma()
          Else
            Programma = CInt(row.Item("Programma"))
          End If
          If row.IsNull("RicavatoDa") OrElse Not IsNumeric(row.Item("RicavatoDa")) Then
            RicavatoDa = Strumenti.Programma.RicavatoDaUtente()
          Else
            RicavatoDa = CInt(row.Item("RicavatoDa"))
          End If

          If Not row.Table.Columns.Contains("Preferito") OrElse row.IsNull("Preferito") Then
            Preferito = False
          Else
            Preferito = CBool(row.Item("Preferito"))
          End If

          If row.IsNull("Note") Then
            Note = ""
          Else
            Note = row.Item("Note").ToString
          End If
          If row.IsNull("Immagine") Then
            Immagine = Nothing
          Else
            ' The column must hold a byte array for this cast to succeed.
            Immagine = CType(row.Item("Immagine"), Byte())
          End If
        End Sub

        ''' <summary>
        ''' The collection must already contain every parameter named below. Unlike ReadCampiBase,
        ''' nothing here traps errors, so a missing name is not skipped.
        ''' </summary>
        Protected Sub WriteCampiBase(ByRef params As SqlCeParameterCollection, Optional nonModificareData As Boolean = False)
          params.Item("@" & pNomeID).Value = ID
          ' The GUID is created once and stored on the object, so later writes of the same
          ' instance reuse it.
          If (String.IsNullOrEmpty(GUID)) Then
            GUID = System.Guid.NewGuid().ToString()
          End If
          params.Item("@GUID").Value = GUID
          params.Item("@Cloud").Value = Me.Cloud
          ' Pass True to keep the stored modification date; the default stamps the current time.
          If nonModificareData Then
            params.Item("@DataModifica").Value = DataModifica
          Else
            params.Item("@DataModifica").Value = DateTime.Now
          End If
          ' The Autore property is not used here: the current customer code is always written.
          params.Item("@Autore").Value = Strumenti.Abilitazione.CodiceClienteStrong()
          params.Item("@Percorso").Value = Percorso
          params.Item("@Visibile").Value = Visibile
          params.Item("@Bloccato").Value = Bloccato
          params.Item("@Programma").Value = Programma
          params.Item("@RicavatoDa").Value = Strumenti.Programma.RicavatoDaUtente()
          params.Item("@Preferito").Value = Preferito
          ' An empty note is passed as a database null instead of an empty string.
          params.Item("@Note").Value = IIf(String.IsNullOrEmpty(Note), DBNull.Value, Note)
          params.Item("@Immagine").Value = Immagine

          ' This overrides the value set a few lines above. A new record (ID 0) gets the current
          ' user's origin, while an existing record keeps its own RicavatoDa.
          If ID = 0 Then
            params.Item("@RicavatoDa").Value = Strumenti.Programma.RicavatoDaUtente()
          Else
            params.Item("@RicavatoDa").Value = RicavatoDa
          End If
        End Sub
    End Class

    ''' <summary>
    ''' The XML serializer writes the six properties as attributes x1 to x6 under a Modello root.
    ''' The class does not implement IXmlSerializable, so ReadXml and WriteXml run only when called
    ''' directly.
    ''' </summary>
    <Serializable(), Xml.Serialization.XmlRoot("Modello")> _
    Public Class MarcaTipoModello
        Implements ICloneable

        <Xml.Serialization.XmlAttribute("x1")> _
        Public Property Presente As Boolean

        <Xml.Serialization.XmlAttribute("x2")> _
        Public Property IDDB As Integer

        <Xml.Serialization.XmlAttribute("x3")> _
        Public Property Marca As String

        <Xml.Serialization.XmlAttribute("x4")> _
        Public Property Modello As String

        <Xml.Serialization.XmlAttribute("x5")> _
        Public Property Tipo As String

        <Xml.Serialization.XmlAttribute("x6")> _
        Public Property Note As String

        Public Sub New()
            Marca = ""
            Modello = ""
            Tipo = ""
            Note = ""
        End Sub

        ''' <summary>
        ''' This acts only when the reader is positioned on MarcaModelloTipo; otherwise the reader
        ''' and the fields are left untouched. The elements must appear in the order WriteXml writes
        ''' them, except that a missing final Modello simply keeps the constructor's "".
        ''' </summary>
        Public Sub ReadXml(ByVal reader As Xml.XmlReader)
            If reader.Name = "MarcaModelloTipo" Then
                reader.ReadStartElement("MarcaModelloTipo")
                Marca = reader.ReadElementString("Marca")
                Tipo = reader.ReadElementString("Tipo")
                Note = reader.ReadElementString("Note")
                IDDB = CInt(reader.ReadElementString("IdDB"))
                ' Presente is stored as the text CStr gives ("True" or "False") and is parsed back
                ' with CBool.
                Presente = CBool(reader.ReadElementString("Presente"))
                If reader.Name = "Modello" Then
                    Modello = reader.ReadElementString("Modello")
                End If
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As Xml.XmlWriter)
            writer.WriteStartElement("MarcaModelloTipo")
            writer.WriteElementString("Marca", Marca)
            writer.WriteElementString("Tipo", Tipo)
            writer.WriteElementString("Note", Note)
            writer.WriteElementString("IdDB", CStr(IDDB))
            writer.WriteElementString("Presente", CStr(Presente))


            writer.WriteElementString("Modello", Modello)
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' The copy comes from the serializer helper, given this type explicitly; callers get an
        ''' Object and must cast it back.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(MarcaTipoModello))
        End Function
    End Class

End Namespace
