' Holds one recent-file entry: its path, last write time, project type and address, with the file
' name, extension and display texts derived from them. Entries are either created by path and
' filled by RecuperaInfoDaFile, or read back through ReadXml from the element written by WriteXml.
' RecuperaInfoDaFile takes the type from the extension through GetTipoDaFile and the date from the
' disk. Equality is by path alone, ignoring case, which is what the archive list relies on to find
' and move entries.
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace Archivi
''' <summary>
''' Classe utilizzata per memorizzare le informazioni relative agli ultimi files Editati dall'utente
''' </summary>
''' <remarks></remarks>
Public Class FileRecenti
    Implements IXmlSerializable

#Region "Proprieta"
    ''' <summary>
    ''' Numero progressivo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Progressivo As Integer
    ''' <summary>
    ''' Percorso completo del file
    ''' </summary>
    ''' <remarks></remarks>
    Public Property FilePath As String
    ''' <summary>
    ''' Nome del file senza estensione
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property FileName As String
        Get
            ' Empty when no path is set; otherwise the last path part without extension, e.g.
            ' "C:\P\Casa.cerx" gives "Casa".
            If String.IsNullOrEmpty(FilePath) Then Return String.Empty
            Return System.IO.Path.GetFileNameWithoutExtension(FilePath)
        End Get
    End Property
    ''' <summary>
    ''' Nome dell'estensione
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Estensione As String
        Get
            ' Includes the leading dot and keeps the path's case, e.g. ".CERX", so callers that
            ' compare it must ignore case.
            If String.IsNullOrEmpty(FilePath) Then Return String.Empty
            Return System.IO.Path.GetExtension(FilePath)
        End Get
    End Property
    ''' <summary>
    ''' Data dell'ultima modifica del file
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DataModifica As Date = Date.MinValue
    ''' <summary>
    ''' Data dell'ultima modifica del file
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DataToString As String
        Get
            ' Date.MinValue, the default when no date was set, shows as "-".
            If DataModifica = Date.MinValue Then
                Return "-"
            Else
                ' Day/month/year followed by 24-hour time; the slashes follow the current
                ' culture's date separator.
                Return DataModifica.ToString("dd/MM/yyyy - HH:mm")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Members without explicit values are numbered from 0 in order (NC 0, APE 1, up to Antincendio
    ''' 18). WriteXml stores the number, so inserting or reordering members changes the meaning of
    ''' saved files.
    ''' </summary>
    Public Enum TIPO_FILE
        NC
        APE
        Incentivi
        Diagnosi
        Legge10
        Dinamico
        Camini
        Contabilizzazione
        Green
        Impianti
        Inail
        Ponti
        Gas
        SolTermico
        SolFoto
        ComunitàEnergetiche
        Pdc
        PdcSmart
        Antincendio
        ''' <summary>
        ''' An alias with the same value as Camini (6), so it is written, read and displayed as
        ''' Camini.
        ''' </summary>
        TERMOLOG_CAF = Camini
        ' named by part 017 (the plant window)
        IMPIANTO = 20
    End Enum
    ''' <summary>
    ''' Tipo del documento
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Tipo As TIPO_FILE = TIPO_FILE.NC
    ''' <summary>
    ''' Descrzione in stringa del tipo di progetto
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property TipoToString()
        Get
            ' Declared without a type, so it returns Object; NC and any value not listed, such as
            ' 20, give "-".
            Select Case Tipo
                Case TIPO_FILE.APE
                    Return "APE"
                Case TIPO_FILE.Incentivi
                    Return "Incentivi fiscali"
                Case TIPO_FILE.Diagnosi
                    Return "Diagnosi"
                Case TIPO_FILE.Legge10
                    Return "Legge 10"
                Case TIPO_FILE.Dinamico
                    Return "Dinamico orario"
                Case TIPO_FILE.Camini
                    Return "Camini"
                Case TIPO_FILE.Contabilizzazione
                    Return "Contabilizzazione"
                Case TIPO_FILE.Green
                    Return "Green"
                Case TIPO_FILE.Impianti
                    Return "Impianti"
                Case TIPO_FILE.Inail
                    Return "Inail"
                Case TIPO_FILE.Ponti
                    Return "Ponti termici FEM"
                Case TIPO_FILE.Gas
                    Return "Reti gas"
                Case TIPO_FILE.SolTermico
                    Return "Solare termico"
                Case TIPO_FILE.SolFoto
                    Return "Solare fotovoltaico"
                Case TIPO_FILE.ComunitàEnergetiche
                    Return "Comunità energetiche"
                Case TIPO_FILE.Pdc
                    Return "Pompe di calore"
                Case TIPO_FILE.PdcSmart
                    Return "Pompe di calore SMART"
                Case TIPO_FILE.Antincendio
                    Return "Pratica antincendio"
                Case Else
                    Return "-"
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Indirizzo dell'intervento
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Indirizzo As String = "-"
#End Region

#Region "Funzioni"


    ''' <summary>
    ''' An overload, not an override of Object.Equals, so it is called only when the argument is
    ''' statically a String; paths compare ignoring case under the current culture, and Nothing
    ''' gives False.
    ''' </summary>
    Public Function Equals(ByVal file As String) As Boolean

        On Error Resume Next
        If file Is Nothing Then Return False
        Return String.Equals(FilePath, file, StringComparison.CurrentCultureIgnoreCase)
    End Function
    ''' <summary>
    ''' Two entries are equal when their paths are, whatever their type, date or address.
    ''' </summary>
    Public Function Equals(ByVal file As FileRecenti) As Boolean

        On Error Resume Next
        If file Is Nothing Then Return False
        Return Equals(file.FilePath)
    End Function
    ''' <summary>
    ''' Legge le informazioni relativamente al file
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RecuperaInfoDaFile()
        ' A type already set is kept; only NC is replaced with the one taken from the extension.
        ' The type is set even when the file is missing, while the date needs the file to exist.
        On Error Resume Next
        If String.IsNullOrEmpty(FilePath) Then Exit Sub
        If Tipo = TIPO_FILE.NC Then Tipo = GetTipoDaFile(FilePath)
        If Not System.IO.File.Exists(FilePath) Then Exit Sub
        DataModifica = System.IO.File.GetLastWriteTime(FilePath)
    End Sub
    ''' <summary>
    ''' Recupera l'enum dell'estensione in base all'estensione corrente
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTipoDaFile(ByVal file As String) As TIPO_FILE
        On Error Resume Next
        If String.IsNullOrEmpty(file) Then Return TIPO_FILE.NC
        ' Lowercased before matching, so "Progetto.RELX" gives ".relx" and Legge10; no extension
        ' maps to Diagnosi, Dinamico or ComunitàEnergetiche, so those come only from a stored
        ' value or a caller setting Tipo.
        Dim estensione As String = System.IO.Path.GetExtension(file).ToLower
        Select Case estensione

            Case ".cerx" : Return TIPO_FILE.APE
            Case ".relx" : Return TIPO_FILE.Legge10
            Case ".bonx", ".bntx" : Return TIPO_FILE.Incentivi
            Case ".cafx" : Return TIPO_FILE.Camini
            Case ".cntx" : Return TIPO_FILE.Contabilizzazione
            Case ".sntx" : Return TIPO_FILE.Green
            Case ".imy" : Return TIPO_FILE.Impianti
            Case ".inax" : Return TIPO_FILE.Inail
            Case ".pntx" : Return TIPO_FILE.Ponti
            Case ".gasx" : Return TIPO_FILE.Gas
            Case ".slrx" : Return TIPO_FILE.SolTermico
            Case ".slry" : Return TIPO_FILE.SolFoto
            Case ".pdcy" : Return TIPO_FILE.Pdc
            Case ".pdcx" : Return TIPO_FILE.PdcSmart
            Case ".antx" : Return TIPO_FILE.Antincendio
            Case Else : Return TIPO_FILE.NC
        End Select
    End Function
    ''' <summary>
    ''' Restituisce l'indirizzo formattato
    ''' </summary>
    ''' <param name="citta"></param>
    ''' <param name="provincia"></param>
    ''' <param name="indirizzo"></param>
    ''' <param name="civico"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetIndirizzoFormattato(ByVal citta As String, ByVal provincia As String, ByVal indirizzo As String, ByVal civico As String) As String
        ' Joins address plus civic number and city plus province, adding ", " only when both
        ' halves are present; civico is dropped without indirizzo and provincia without citta.
        ' E.g. ("B", "x", "A", "5") gives "A 5, B X", and ("B", "", "", "5") gives "B".
        On Error Resume Next
        Dim valore As String = String.Empty
        If Not String.IsNullOrEmpty(indirizzo) Then
            valore = indirizzo
            If Not String.IsNullOrEmpty(civico) Then
                valore &= " " & civico
            End If
        End If
        If Not String.IsNullOrEmpty(valore) AndAlso Not String.IsNullOrEmpty(citta) Then valore &= ", "
        If Not String.IsNullOrEmpty(citta) Then
            valore &= citta
            If Not String.IsNullOrEmpty(provincia) Then
                valore &= " " & provincia.ToUpper
            End If
        End If
        Return valore
    End Function


#End Region

#Region "IXmlSerializable"
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Expects the reader on a File element and leaves any other node unread. Child elements are
    ''' checked only against the current node, so they must come in this order: optional p_id,
    ''' required p_NomeFile, then optional p_Text, thumb, d, t and i. The p_id, p_Text and thumb
    ''' elements are consumed and discarded. ReadEndElement leaves the reader on the node after the
    ''' closing tag, which the archive's loop inspects next.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name <> "File" Then Exit Sub
        reader.ReadStartElement("File")

        If reader.Name = "p_id" Then
            reader.ReadElementString("p_id")
        End If
        FilePath = reader.ReadElementString("p_NomeFile")
        If reader.Name = "p_Text" Then
            reader.ReadElementString("p_Text")
        End If
        If reader.Name = "thumb" Then
            reader.ReadElementString("thumb")
        End If
        If reader.Name = "d" Then
            ' The date is stored as OLE Automation days; Val parses it with a period as decimal
            ' separator whatever the culture, matching Str in WriteXml.
            DataModifica = Date.FromOADate(Val(reader.ReadElementString("d")))
        End If
        If reader.Name = "t" Then
            ' The stored number is converted to the enum without checking that a member has that
            ' value.
            Tipo = CInt(reader.ReadElementString("t"))
        End If
        If reader.Name = "i" Then
            Indirizzo = reader.ReadElementString("i")
        End If
        reader.ReadEndElement()
    End Sub
    ''' <summary>
    ''' Writes only the path, date, type and address; Progressivo is not saved and is recomputed by
    ''' the archive on load.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("File")
        writer.WriteElementString("p_NomeFile", FilePath)
        ' Str always uses a period as decimal separator and prefixes a space to non-negative
        ' numbers, which Val skips when reading.
        writer.WriteElementString("d", Str(DataModifica.ToOADate))
        writer.WriteElementString("t", CStr(Tipo))
        writer.WriteElementString("i", Indirizzo)
        writer.WriteEndElement()

    End Sub
#End Region

End Class
End Namespace
