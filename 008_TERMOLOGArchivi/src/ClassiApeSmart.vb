''' <summary>
''' Two serializable row types, one for a geometry table and one for a window table, keep their
''' values in public fields and copy them to and from XML by hand. WriteXml writes one child element
''' per field in a fixed order and converts numbers with Str. ReadXml reads the elements back in
''' that same order and parses numbers with Val. Neither method writes or reads an enclosing
''' element, so the caller must supply one around each row.
''' </summary>
Public Class ClassiApeSmart

End Class




''' <summary>
''' Geometry row with a name, an orientation code, a length, an optional balcony with its depth, and
''' an optional obstruction with its distance and height.
''' </summary>
<Serializable> Public Class RigaTabellaGeometria

    Public nome As String
    Public orientamento As Byte
    Public lunghezza As Double
    Public balcone As Boolean
    Public profondità As Double
    Public ostruzione As Boolean
    Public distanza As Double
    Public altezza As Double

    Public Sub New()
    End Sub

    Public ReadOnly Property orientamentoStr As String
        Get
            ' The codes run clockwise from North in 45-degree steps, so 3 gives "Sud-Est". Any
            ' value above 7 falls to "-".
            Select Case orientamento
                Case 0 'Nord
                    Return "Nord"
                Case 1 'NE
                    Return "Nord-Est"
                Case 2 'Est
                    Return "Est"
                Case 3  'SE
                    Return "Sud-Est"
                Case 4  'Sud
                    Return "Sud"
                Case 5 'SO
                    Return "Sud-Ovest"
                Case 6 'Ovest
                    Return "Ovest"
                Case 7 'NO
                    Return "Nord-Ovest"
                Case Else
                    Return "-"
            End Select
        End Get
    End Property

    Public Sub New(nome As String, orientamento As Byte, lunghezza As Double, balcone As Boolean, profondità As Double, ostruzione As Boolean, distanza As Double, altezza As Double)
        Me.nome = nome
        Me.orientamento = orientamento
        Me.lunghezza = lunghezza
        Me.balcone = balcone
        Me.profondità = profondità
        Me.ostruzione = ostruzione
        Me.distanza = distanza
        Me.altezza = altezza
    End Sub

    ''' <summary>
    ''' Str formats numbers with a period as the decimal separator whatever the culture, which is
    ''' the separator Val expects when ReadXml parses them.
    ''' </summary>
    Public Sub WriteXml(writer As Xml.XmlWriter)

        writer.WriteElementString("nome", nome)
        writer.WriteElementString("orientamento", Str(orientamento))
        writer.WriteElementString("lunghezza", Str(lunghezza))
        writer.WriteElementString("balcone", Str(balcone))
        writer.WriteElementString("profondità", Str(profondità))
        writer.WriteElementString("ostruzione", Str(ostruzione))
        writer.WriteElementString("distanza", Str(distanza))
        writer.WriteElementString("altezza", Str(altezza))

    End Sub

    ''' <summary>
    ''' The reader must already sit on the "nome" element. Each ReadElementString moves it to the
    ''' next element, so each check sees the element that follows. If an element is missing or out
    ''' of order, its field and the later unmatched fields keep their current values, and the reader
    ''' stops on the unmatched element.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader)

        If reader.Name = "nome" Then nome = reader.ReadElementString("nome")
        ' Val returns a Double, which is narrowed to Byte here, so a value outside 0 to 255 makes
        ' the assignment throw.
        If reader.Name = "orientamento" Then orientamento = Val(reader.ReadElementString("orientamento"))
        If reader.Name = "lunghezza" Then lunghezza = Val(reader.ReadElementString("lunghezza"))
        ' The text is converted implicitly to Boolean, so text that is not a boolean makes the
        ' assignment throw.
        If reader.Name = "balcone" Then balcone = reader.ReadElementString("balcone")
        If reader.Name = "profondità" Then profondità = Val(reader.ReadElementString("profondità"))
        If reader.Name = "ostruzione" Then ostruzione = reader.ReadElementString("ostruzione")
        If reader.Name = "distanza" Then distanza = Val(reader.ReadElementString("distanza"))
        If reader.Name = "altezza" Then altezza = Val(reader.ReadElementString("altezza"))

    End Sub

End Class

<Serializable> Public Class RigaTabellaSerramenti

    Public portafinestra As Boolean
    Public struttura As String
    Public larghezza As Double
    Public altezza As Double
    Public numero As Integer
    Public IDFinestra As Integer

    Public Sub New()
    End Sub




    ''' <summary>
    ''' IDFinestra defaults to 0 when it is omitted.
    ''' </summary>
    Public Sub New(portafinestra As Boolean, struttura As String, larghezza As Double, altezza As Double, numero As Integer, Optional IDFinestra As Integer = 0)
        Me.portafinestra = portafinestra
        Me.struttura = struttura
        Me.larghezza = larghezza
        Me.altezza = altezza
        Me.numero = numero
        Me.IDFinestra = IDFinestra
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter)
        writer.WriteElementString("portafinestra", Str(portafinestra))
        writer.WriteElementString("struttura", struttura)
        writer.WriteElementString("larghezza", Str(larghezza))
        writer.WriteElementString("altezza", Str(altezza))
        writer.WriteElementString("numero", Str(numero))
        writer.WriteElementString("IDFinestra", Str(IDFinestra))
    End Sub

    ''' <summary>
    ''' This has the same positional contract as the geometry row: the reader must start on
    ''' "portafinestra" and meet the elements in the order WriteXml writes them.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader)

        If reader.Name = "portafinestra" Then portafinestra = reader.ReadElementString("portafinestra")
        If reader.Name = "struttura" Then struttura = reader.ReadElementString("struttura")
        If reader.Name = "larghezza" Then larghezza = Val(reader.ReadElementString("larghezza"))
        If reader.Name = "altezza" Then altezza = Val(reader.ReadElementString("altezza"))
        If reader.Name = "numero" Then numero = Val(reader.ReadElementString("numero"))
        If reader.Name = "IDFinestra" Then IDFinestra = Val(reader.ReadElementString("IDFinestra"))
    End Sub

End Class
