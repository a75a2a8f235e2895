Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema
Imports System.IO
Public Class clInfoBaseOggetto
    Public Property GUID As String
    Public Property idDB As Long
    Public Property Descrizione As String

    Public Property QAcqua As String

    Public Property Termoarredo As Boolean

    Public Property Esponente As Double
    Public Property Codice As String

    Public Property NumPorte As String
    Public Property Diametro As String

    ''' <summary>
    ''' Lunghezza del rotolo 
    ''' </summary>
    Public Property LRotolo As String

    Public Property Lambda As String
    Public Property Passi As String
    Public Property Materiale As String
    Public Property Modello As String
    Public Property Marca As String
    Public Property Testo1 As String
    Public Property Testo2 As String
    Public Property Potenza As String
    Public Property Dimensioni As String
    Public Property Preferito As Boolean

    ''' <summary>
    ''' Perdita defiunita ad un certo DT - Utlilizzato per trasporto di ritorno
    ''' </summary>
    Public Property Perdita As Single

    Public Property sistemagenerazione As Integer ' 0 "da definire" 1 "buillergas"  2 "buillerelettrica" 3 "caldaiapompacalore" 4 "caldaiaElettricaInOut"

    '/* variabili utilizzate per compatibilita con dati precedenti*/
    ''' <summary>
    ''' Diametro esterno del condotto
    ''' </summary>
    ''' <remarks> Aspiratore canali</remarks>
    Public Property Fi_Est As Single

    ''' <summary>
    ''' Diametro interno del condotto
    ''' </summary>
    ''' <remarks> Aspiratore canali</remarks>
    Public Property FiInt As Single

    Public ReadOnly Property Text As String
        Get
            Return Descrizione
        End Get
    End Property
    Public ReadOnly Property TestoRicerca As String
        Get
            ' Nothing parts join as empty, and lowercasing makes matching case-insensitive: "ABC",
            ' "12", "Rad" gives "abc 12 rad".
            Dim s As String = Marca
            s += " " & Modello
            s += " " & Descrizione
            s = s.ToLower
            Return s
        End Get
    End Property
    Public ReadOnly Property TextAnagrafica As String
        Get
            ' In VB a Nothing string equals "", so a missing RagioneSociale also falls back to
            ' Nome and Cognome.
            If RagioneSociale <> "" Then
                Return RagioneSociale
            Else
                Return Nome & " " & Cognome
            End If
        End Get
    End Property

    ''' <summary>
    ''' Informazioni aggiuntive prodotto pompa di calore
    ''' Prodotto con valvola elettrica
    ''' </summary>
    Public Property Valvola As Boolean

    ''' <summary>
    ''' Informazioni aggiuntive prodotto pompa di calore
    ''' Prodotto con valvola termostatica
    ''' </summary>
    Public Property Termostatica As Boolean

    ''' <summary>
    ''' Utilizzato per Aziende
    ''' </summary>
    Public Property RagioneSociale As String

    ''' <summary>
    ''' Cognome del fornitore
    ''' </summary>
    Public Property Cognome As String

    ''' <summary>
    ''' Nome del fornitore
    ''' </summary>
    Public Property Nome As String

    Public Property DataUltimaModifica As Date
    Public Overrides Function ToString() As String
        Return Marca & " " & Modello
    End Function

End Class

<Serializable()>
Public Class clMontante
    Inherits clTubo
    Implements ICloneable

    Public Sub New()
        TipoOggetto = E_TIPO_OGGETTO.MONTANTE
    End Sub

    Public Property Altezza As Single

    Public Overrides Function GetSchema() As XmlSchema
        Return Nothing
    End Function
    Public Overrides Sub ReadXml(reader As XmlReader)
        ' Any read error is raised to the caller.
        On Error GoTo 0
        MyBase.ReadXml(reader)
        ' Val reads only "." as the decimal separator, so a comma written under another culture is
        ' swapped first; text Val cannot parse gives 0. Must read after the base, in the same
        ' order WriteXml writes.
        Me.Altezza = Val(Replace(reader.ReadElementString("Altezza"), ",", "."))
    End Sub
    Public Overrides Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        MyBase.WriteXml(writer)
        ' The Single becomes text in the current culture, e.g. 2.5 may be written "2,5"; ReadXml
        ' undoes the comma.
        writer.WriteElementString("Altezza", Me.Altezza)
    End Sub

    'QUESTO PEZZO SERVE PER REALIZZARE UN NUOVO OGGETTO IL QU E CONTENUTO SARA IDENTICO ALL'ORIGINALe
    ' MA CHE NON AVRA IL COLLEGAMENTO ALL'OGGETTO ORIGINALE
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' A failure anywhere leaves res unset, so Clone then returns Nothing.
        On Error Resume Next
        Dim ms As New MemoryStream
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        ' Every field of this class and its bases must be serializable, or the copy fails.
        bf.Serialize(ms, Me)
        ' Rewind so Deserialize reads from the start of what was just written.
        ms.Seek(0, SeekOrigin.Begin)
        Dim res As clMontante = bf.Deserialize(ms)
        ms.Close()
        Return res
    End Function

End Class
