' Holds one placeable item of the building drawing, its kind set by ETIPO_BOTTONE, with position,
' size, identity and a set of numeric heating and thermal figures, plus a Primitiva for its
' drawing. It has two persistence routes: the Xml attributes named x1 to x26, used by
' attribute-based serialization, and the hand-written ReadXml/WriteXml pair. That pair stores each
' value as a p-prefixed child element, followed by the Primitiva's own XML. ReadXml reads by
' position, so the two methods must keep the same element order.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio

Namespace Edificio

    <XmlRoot("Bottone")>
    <Serializable()>
    Public Class Bottone
        Implements ICloneable ' Necessario per la duplicazione

        ''' <summary>
        ''' WriteXml stores the underlying number in pTipo, so members must keep their values; the
        ''' first nine count up from MURO = 0 to PONTETERMICO = 8, and EXPORT_TERMOTAB = 9 continues
        ''' that run before the explicit 10 to 19.
        ''' </summary>
        Public Enum ETIPO_BOTTONE
            MURO
            FINESTRA
            SOFFITTO
            PAVIMENTO
            RADIATORE
            PANNELLO
            PORTA
            COPERTURA
            PONTETERMICO
            ' named by part 016 (IG)
            EXPORT_TERMOTAB = 9
            FINESTRINO = 10
            Radiatore_Piastra = 11
            Radiatore_Vettore = 12
            VARIAZIONE_AMBIENTE_DATOCLIMA = 13
            VARIAZIONE_APERTURA_DATO_APERTURA = 14
            VARIAZIONE_APERTURA_DATO_STRUTTURA = 15
            VARIAZIONE_APERTURA_DATO_TAVOLA = 16
            VARIAZIONE_STRATIGRAFICO_DATO_STRUTTURA = 17
            VARIAZIONE_STRATIGRAFICO_DATO_TAVOLA = 18
            VARIAZIONE_SUPERFICIE_DATO_TAVOLA = 19
        End Enum

        ''' <summary>
        ''' The short names x1 to x26 are the ones XmlSerializer reads and writes, so renaming one
        ''' breaks reading data stored under the old name.
        ''' </summary>
        <XmlElement("x1")>
        Public Property Grafica As Primitiva

        <XmlAttribute("x2")>
        Public Property Nome As String

        <XmlAttribute("x3")>
        Public Property Bloccato As Boolean

        <XmlAttribute("x4")>
        Public Property GUID As String

        <XmlAttribute("x5")>
        Public Property ID As String

        <XmlAttribute("x6")>
        Public Property Note As String

        <XmlAttribute("x7")>
        Public Property Usato As Boolean

        <XmlAttribute("x8")>
        Public Property Y As Single

        <XmlAttribute("x9")>
        Public Property X As Single

        <XmlAttribute("x10")>
        Public Property idDB As Integer

        <XmlAttribute("x11")>
        Public Property Dimensione As Single

        <XmlAttribute("x12")>
        Public Property Altezza As Single

        <XmlAttribute("x13")>
        Public Property LarghezzaPixel As Single

        <XmlAttribute("x14")>
        Public Property AltezzaPixel As Single

        <XmlAttribute("x15")>
        Public Property Trasmittanza As Single

        <XmlAttribute("x16")>
        Public Property DeltaTetaRef As Single

        <XmlAttribute("x17")>
        Public Property Pt As Single

        <XmlAttribute("x18")>
        Public Property Nelementi As Integer

        <XmlAttribute("x19")>
        Public Property B As Single

        <XmlAttribute("x20")>
        Public Property TRitorno As Single

        <XmlAttribute("x21")>
        Public Property TMandata As Single

        <XmlAttribute("x22")>
        Public Property POtenzaElemento As Single

        <XmlAttribute("x23")>
        Public Property EsponentiCurva As Single

        <XmlAttribute("x24")>
        Public Property SupLocale As Single

        <XmlAttribute("x25")>
        Public Property DeltaT As Single

        <XmlAttribute("x26")>
        Public Property Tipo As ETIPO_BOTTONE

        ''' <summary>
        ''' GUID and ID each get a fresh Guid string, and ReadXml later overwrites both with the
        ''' stored ones; Grafica is created here so ReadXml and WriteXml can call into it without a
        ''' Nothing check.
        ''' </summary>
        Sub New()
            Me.GUID = System.Guid.NewGuid.ToString

            Me.ID = System.Guid.NewGuid.ToString

            Me.Grafica = New Primitiva(Primitiva.ETIPO.NONSO, False, False)

        End Sub

        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            ' With On Error Resume Next, a failed read or conversion only skips that assignment
            ' and leaves the property at its current value. ReadElementString expects the named
            ' element next, so a missing or reordered element makes that read fail.
            On Error Resume Next
            ' Any other element is left unread and the object keeps its current values.
            If reader.Name = "Bottone" Then
                reader.ReadStartElement("Bottone")

                Me.GUID = reader.ReadElementString("pGUID")
                Me.Nome = reader.ReadElementString("pNome")
                Me.Note = reader.ReadElementString("pNote")
                ' Boolean, enum and integer fields use implicit string conversion rather than Val,
                ' so they expect text such as True or a whole number.
                Me.Bloccato = reader.ReadElementString("pBloccato")
                Me.Usato = reader.ReadElementString("pUsato")
                ' Val pairs with the Str used in WriteXml: both use a dot decimal separator
                ' whatever the system culture, so " 1.5" reads back as 1.5.
                Me.X = Val(reader.ReadElementString("pX"))
                Me.Y = Val(reader.ReadElementString("pY"))
                Me.Tipo = reader.ReadElementString("pTipo")
                Me.idDB = reader.ReadElementString("pidDB")
                Me.ID = reader.ReadElementString("pID")
                Me.Dimensione = Val(reader.ReadElementString("pDimensione"))
                Me.Altezza = Val(reader.ReadElementString("pAltezza"))
                Me.Pt = Val(reader.ReadElementString("pPt"))
                Me.DeltaTetaRef = Val(reader.ReadElementString("pDeltaTetaRef"))
                Me.EsponentiCurva = Val(reader.ReadElementString("pEsponentiCurva"))
                Me.B = Val(reader.ReadElementString("pB"))
                Me.Nelementi = Val(reader.ReadElementString("pNElementi"))
                Me.POtenzaElemento = Val(reader.ReadElementString("pPotenzaElemento"))
                Me.TMandata = Val(reader.ReadElementString("pTMandata"))
                Me.TRitorno = Val(reader.ReadElementString("pTRitorno"))
                Me.SupLocale = Val(reader.ReadElementString("pSupLocale"))
                Me.DeltaT = Val(reader.ReadElementString("pDeltaT"))
                Me.Trasmittanza = Val(reader.ReadElementString("pTrasmittanza"))

                ' The two pixel sizes are read only when their element comes next, so data written
                ' without them still loads and they keep their current values.
                If reader.Name = "pLarghezzaPixel" Then
                    Me.LarghezzaPixel = Val(reader.ReadElementString("pLarghezzaPixel"))
                End If

                If reader.Name = "pAltezzaPixel" Then
                    Me.AltezzaPixel = Val(reader.ReadElementString("pAltezzaPixel"))
                End If

                ' The Primitiva's XML comes after the scalar elements inside the Bottone element,
                ' in the same place WriteXml puts it.
                Me.Grafica.ReadXml(reader)

                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Bottone")
            writer.WriteElementString("pGUID", Me.GUID)
            writer.WriteElementString("pNome", Me.Nome)
            writer.WriteElementString("pNote", Me.Note)
            writer.WriteElementString("pBloccato", Me.Bloccato)
            writer.WriteElementString("pUsato", Me.Usato)
            ' Str gives non-negative numbers a leading space, for example " 2.5", and negatives a
            ' minus sign, for example "-2.5"; Val in ReadXml skips the space.
            writer.WriteElementString("pX", Str(Me.X))
            writer.WriteElementString("pY", Str(Me.Y))
            writer.WriteElementString("pTipo", Me.Tipo)
            writer.WriteElementString("pidDB", Me.idDB)
            writer.WriteElementString("pID", Me.ID)
            writer.WriteElementString("pDimensione", Str(Me.Dimensione))
            writer.WriteElementString("pAltezza", Str(Me.Altezza))
            writer.WriteElementString("pPt", Str(Me.Pt))
            writer.WriteElementString("pDeltaTetaRef", Str(Me.DeltaTetaRef))
            writer.WriteElementString("pEsponentiCurva", Str(Me.EsponentiCurva))
            writer.WriteElementString("pB", Str(Me.B))
            writer.WriteElementString("pNElementi", Str(Me.Nelementi))
            writer.WriteElementString("pPotenzaElemento", Str(Me.POtenzaElemento))
            writer.WriteElementString("pTMandata", Str(Me.TMandata))
            writer.WriteElementString("pTRitorno", Str(Me.TRitorno))
            writer.WriteElementString("pSupLocale", Str(Me.SupLocale))
            writer.WriteElementString("pDeltaT", Str(Me.DeltaT))
            writer.WriteElementString("pTrasmittanza", Str(Me.Trasmittanza))
            ' Always written here, even though ReadXml treats these two as optional.
            writer.WriteElementString("pLarghezzaPixel", Str(Me.LarghezzaPixel))
            writer.WriteElementString("pAltezzaPixel", Str(Me.AltezzaPixel))
            Me.Grafica.WriteXml(writer)

            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next

            ' The helper receives the concrete Bottone type; if it raises an error, On Error
            ' Resume Next lets the function reach its end and return Nothing.
            Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(Bottone))

        End Function
    End Class

End Namespace
