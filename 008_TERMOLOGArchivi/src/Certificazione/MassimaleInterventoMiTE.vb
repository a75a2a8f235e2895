' Holds one intervention that can be checked against a MiTE expense cap. A constructor for each
' kind of building element or plant copies its MiTE category, identifier, label and cost, and
' decides whether a category must be chosen. No constructor sets SpesaMassima, so the cap is
' assigned from outside. SpesaDetraibile and Rimanenza then split Costo into the capped part and
' the excess. ReadXml and WriteXml store the six settable properties as short attributes in
' matching formats, and Clone copies the same six.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Certificazione
Namespace Certificazione
<Serializable(), XmlRoot("MassimaleInterventoMiTE")>
Public Class MassimaleInterventoMiTE
    Implements ICloneable
    Implements IXmlSerializable

    Public Property Categoria As MiTE.E_CATEGORIA_MITE
    ReadOnly Property InterventoMiTE As Boolean
        Get
            ' Every category except NC and NonPrevisto counts as a MiTE intervention, and this
            ' flag decides whether Rimanenza can be non-zero.
            Return (Me.Categoria <> MiTE.E_CATEGORIA_MITE.NC AndAlso Me.Categoria <> MiTE.E_CATEGORIA_MITE.NonPrevisto)
        End Get
    End Property
    Public Property CategoriaRichiesta As Boolean

    ReadOnly Property CategoriaToString As String
        Get
            ' The warning appears only when the category is NC and a choice is required; an NC
            ' category without CategoriaRichiesta falls through to NomePerCategoria.
            If Me.Categoria = MiTE.E_CATEGORIA_MITE.NC AndAlso Me.CategoriaRichiesta Then
                Return "Non hai selezionato la categoria MiTE"
            Else
                Return MiTE.NomePerCategoria(Me.Categoria)
            End If
        End Get
    End Property

    Public Sub New()
        ' The other constructors run this first through MyClass.New, so any field they do not set,
        ' SpesaMassima included, keeps the Clear default.
        Me.Clear()
    End Sub
    Public Sub New(ByVal op As TERMOLOG.Archivi.Elementi.Opaca)
        MyClass.New()
        Me.Categoria = op.CategoriaMiTE
        Me.GUID = op.GUID
        Me.Intervento = String.Format("{0}: {1} {2}", My.Resources.Intervento_sulle_strutture_opa, op.Tipo, op.Nome)
        Me.Costo = op.CostoMiTE
        ' Not(a <> X AndAlso a <> Y AndAlso a <> Z) is True exactly for COPERTURA, PARETE or
        ' PAVIMENTO; the OrElse adds SOFFITTO, and any other type leaves the category optional.
        Me.CategoriaRichiesta = (Not (op.TipoOpaca <> Elementi.Opaca.E_TIPO.COPERTURA AndAlso op.TipoOpaca <> Elementi.Opaca.E_TIPO.PARETE AndAlso op.TipoOpaca <> Elementi.Opaca.E_TIPO.PAVIMENTO)) OrElse (op.TipoOpaca = Elementi.Opaca.E_TIPO.SOFFITTO)
    End Sub
    Public Sub New(ByVal op As TERMOLOG.Archivi.Elementi.Precalcolata)
        MyClass.New()
        Me.Categoria = op.CategoriaMiTE
        Me.GUID = op.GUID
        Me.Intervento = String.Format("{0}: {1} {2}", My.Resources.Intervento_sulle_strutture_opa, op.Tipo, op.Nome)
        Me.Costo = op.CostoMiTE
        ' CategoriaRichiesta is True only when Tipo is COPERTURA, PARETE, PAVIMENTO or SOFFITTO, as
        ' for Opaca (the Precalcolata types have no NONE; PARETE is the Opaca twin's member).
        Me.CategoriaRichiesta = (Not (op.Tipo <> Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA AndAlso op.Tipo <> Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE AndAlso op.Tipo <> Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO)) OrElse (op.Tipo = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO)
    End Sub
    Public Sub New(ByVal op As TERMOLOG.Archivi.Elementi.Pavimento)
        MyClass.New()
        Me.Categoria = op.CategoriaMiTE
        Me.GUID = op.GUID
        Me.Intervento = String.Format("{0}: {1} {2}", My.Resources.Intervento_sulle_strutture_opa, My.Resources.Pavimenti, op.Nome)
        Me.Costo = op.CostoMiTE
        Me.CategoriaRichiesta = True
    End Sub
    Public Sub New(ByVal op As TERMOLOG.Archivi.Elementi.Finestra)
        MyClass.New()
        Me.Categoria = op.CategoriaMiTE
        ' Shading is stripped from window categories: a plain Schermatura becomes NonPrevisto, so
        ' InterventoMiTE is False and Rimanenza is 0, and the two combined categories lose their
        ' shading part.
        If (op.CategoriaMiTE = MiTE.E_CATEGORIA_MITE.Schermatura) Then Me.Categoria = MiTE.E_CATEGORIA_MITE.NonPrevisto
        If (op.CategoriaMiTE = MiTE.E_CATEGORIA_MITE.Serramento_Schermatura) Then Me.Categoria = MiTE.E_CATEGORIA_MITE.Serramento
        If (op.CategoriaMiTE = MiTE.E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura) Then Me.Categoria = MiTE.E_CATEGORIA_MITE.Serramento_Chiusura
        Me.GUID = op.GUID
        Me.Intervento = String.Format("{0}: {1}", My.Resources.Intervento_sui_serramenti, op.Nome)
        Me.Costo = op.CostoMiTE
        Me.CategoriaRichiesta = True
    End Sub

    Public Sub New(ByVal CT As cl_CentraleTermica)
        MyClass.New()
        Me.Categoria = CT.CategoriaMiTE
        Me.GUID = CT.GUID
        Me.Intervento = CT.Text
        Me.Costo = CT.CostoMiTE
        Me.CategoriaRichiesta = True
    End Sub
    Public Sub New(ByVal SolT As cl_SolareTermico)
        MyClass.New()
        Me.Categoria = SolT.CategoriaMiTE
        Me.GUID = SolT.GUID
        Me.Intervento = SolT.Nome
        Me.Costo = SolT.CostoMiTE
        Me.CategoriaRichiesta = True
    End Sub
    Public Property GUID As String
    Public Property Intervento As String
    Public Property Costo As Single
    ''' <summary>
    ''' No constructor sets it, so until it is assigned SpesaDetraibile is 0 for any non-negative
    ''' Costo.
    ''' </summary>
    Public Property SpesaMassima As Single
    Public ReadOnly Property SpesaDetraibile As Single
        Get
            ' For example, Costo 12000 and SpesaMassima 10000 give 10000, while Costo 8000 gives
            ' 8000.
            Return Math.Min(Me.Costo, Me.SpesaMassima)
        End Get
    End Property
    Public ReadOnly Property Rimanenza As Single
        Get
            ' This is the excess over the cap, for example 12000 - 10000 = 2000. It is 0 when
            ' Costo is within the cap, and also for NC or NonPrevisto categories whatever the
            ' amounts.
            If Me.InterventoMiTE AndAlso (Me.Costo > Me.SpesaMassima) Then
                Return (Me.Costo - Me.SpesaMassima)
            Else
                Return 0
            End If
        End Get
    End Property

#Region " IXmlSerializable "
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        ' An attribute that fails to convert skips only its own assignment, leaving that property
        ' unchanged, and the remaining attributes are still read.
        On Error Resume Next
        Me.Categoria = CType(reader.GetAttribute("cat"), MiTE.E_CATEGORIA_MITE)
        Me.CategoriaRichiesta = CType(reader.GetAttribute("r"), Boolean)
        Me.GUID = reader.GetAttribute("g")
        Me.Intervento = reader.GetAttribute("i")
        ' Val always parses a dot as the decimal separator and skips the leading space that Str
        ' writes, so the numbers from WriteXml round-trip in any culture.
        Me.Costo = Val(reader.GetAttribute("c"))
        Me.SpesaMassima = Val(reader.GetAttribute("s"))

        ' devo cercare di uscire bene dal nodo originale della classe .. così non succede nulla....
        If (reader.NodeType = Xml.XmlNodeType.EndElement) Then reader.ReadEndElement()
    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        ' The category is stored as the enum's integer value, which ReadXml converts back.
        writer.WriteAttributeString("cat", CInt(Me.Categoria))
        writer.WriteAttributeString("r", Me.CategoriaRichiesta)
        writer.WriteAttributeString("g", Me.GUID)
        writer.WriteAttributeString("i", Me.Intervento)
        writer.WriteAttributeString("c", Str(Me.Costo))
        writer.WriteAttributeString("s", Str(Me.SpesaMassima))
    End Sub
#End Region
#Region " ICloneable "
    ''' <summary>
    ''' All six properties are strings or value types, so the copy shares no mutable state with the
    ''' original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim c As New MassimaleInterventoMiTE
        c.Categoria = Me.Categoria
        c.CategoriaRichiesta = Me.CategoriaRichiesta
        c.GUID = Me.GUID
        c.Intervento = Me.Intervento
        c.Costo = Me.Costo
        c.SpesaMassima = Me.SpesaMassima
        Return c
    End Function
#End Region
    Public Sub Clear()
        Me.Categoria = MiTE.E_CATEGORIA_MITE.NC
        Me.CategoriaRichiesta = False
        Me.GUID = String.Empty
        Me.Intervento = String.Empty
        Me.Costo = 0
        Me.SpesaMassima = 0
    End Sub
End Class
End Namespace
