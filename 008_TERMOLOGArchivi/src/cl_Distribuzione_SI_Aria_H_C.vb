' Models an air-based distribution system as a list of air ducts plus flow, pressure, efficiency
' and auxiliary-power values, built on cl_Distribuzione_SI. The constructor creates an empty duct
' collection, and AggiungiCanalePrimario appends ducts to it that
' Get_Tubazioni_TipologiaCanalePrimario_H can later select by their primary-channel flag. WriteXml
' and ReadXml save and load the same data as named elements in a fixed order: base data, then
' ducts, then the scalar values. Clone hands the instance to Serializzatore.Clone.
Imports System
Imports System.Windows.Forms
Imports RensaTra.Serializzatore
Imports System.Xml
Imports System.Xml.Serialization

<Serializable(), XmlRoot("DisHCAriaSI")> _
Public Class cl_Distribuzione_SI_Aria_H_C
    Inherits cl_Distribuzione_SI
    Implements ICloneable

    ''' <summary>
    ''' Creating the collection here keeps AggiungiCanalePrimario and the duct filter from running
    ''' on Nothing before any XML has been read.
    ''' </summary>
    Sub New()
        Tubazioni = New clCollezioneTubazioni_Aria()

        Me.PortataAria = 0
        Me.Pressione = 0
        Me.EtaVn = 0

    End Sub

#Region "Proprietà"

    <XmlArray("x100")> _
    <XmlArrayItem("x")> _
    Public Property Tubazioni As clCollezioneTubazioni_Aria

    <XmlAttribute("x101")> _
    Public Property PortataAria As Double
    <XmlAttribute("x102")> _
    Public Property Pressione As Double
    <XmlAttribute("x103")> _
    Public Property EtaVn As Double

    <XmlAttribute("x104")> _
    Public Property cmbTipoVelocita As Integer
    <XmlAttribute("x105")> _
    Public Property PA_SistemaDistribuzione As Double

#End Region

    ''' <summary>
    ''' Mi ritorna una collezione di tubazioni con solo canali primari.
    ''' </summary>
    ''' <param name="bool_Canale_Di_SI_Principale"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Get_Tubazioni_TipologiaCanalePrimario_H(bool_Canale_Di_SI_Principale As Boolean) As clCollezioneTubazioni_Aria

        ' On Error Resume Next

        Dim oClPrim_H As New clCollezioneTubazioni_Aria

        ' Items keep their order from Tubazioni; if no duct's flag matches, the result is an empty
        ' collection, not Nothing.
        For Each itm In Tubazioni
            If itm.bool_Canale_Di_SI_Principale = bool_Canale_Di_SI_Principale Then oClPrim_H.Add(itm)
        Next

        Return oClPrim_H

    End Function

    ''' <summary>
    ''' Mi aggiunge un canale principale.
    ''' </summary>
    ''' <param name="immissione"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AggiungiCanalePrimario(ByVal immissione As Boolean) As clTubazione_Aria

        ' On Error Resume Next

        Dim oCanPrimHC As New clTubazione_Aria

        ' Supply ducts get the intake type and every other call gets the extraction type; every
        ' remaining field is fixed below, whatever the argument.
        If immissione = True Then

            oCanPrimHC.Tipologia = clTubazione_Aria.E_Tipologia.Condotta_di_immissione

        Else

            oCanPrimHC.Tipologia = clTubazione_Aria.E_Tipologia.Condotta_di_estrazione

        End If

        ' The resource text is a format string whose {0} receives the localized supply or
        ' extraction word chosen by IIf.
        oCanPrimHC.Descrizione = String.Format(My.Resources.Canale_primario_fittizio_di_0, IIf(immissione, My.Resources.immissione, My.Resources.estrazione))
        oCanPrimHC.DiametroInterno = 100
        oCanPrimHC.Lunghezza = 0.001
        oCanPrimHC.Appartenenza = clTubazione_Aria.E_APPARTENENZA.Di_SI

        oCanPrimHC.boolCondottaRettangolare = True
        oCanPrimHC.boolCondutturaIsolata = False
        oCanPrimHC.Disposizione = clTubazione_Aria.E_Disposizione.Ambiente_esterno_H
        oCanPrimHC.cmbColorazioneCanale = clTubazione_Aria.E_Colorazione_Canale.Chiaro
        oCanPrimHC.bool_Canale_Di_SI_Principale = True
        oCanPrimHC.ID_ZNR_Serra = 0
        oCanPrimHC.boolRicavaDiametroInterno = False
        oCanPrimHC.q = 0
        oCanPrimHC.cmbApplicazioni = clTubazione_Aria.E_Applicazioni.Appartamenti_alberghi_e_ospedali
        oCanPrimHC.v = 4
        oCanPrimHC.base = 1
        oCanPrimHC.altezza = 1
        oCanPrimHC.Spessore = 1
        oCanPrimHC.LambdaD = 1
        oCanPrimHC.DiametroEsternoEquivalente = 1
        oCanPrimHC.ConnessioneLogica = True
        oCanPrimHC.U = 1

        ' The duct joins this system's list before being returned, so edits the caller makes to
        ' the returned object apply to that stored entry.
        Tubazioni.Add(oCanPrimHC)

        Return oCanPrimHC

    End Function

    Sub ReadXml(reader As XmlReader)

        ' On Error Resume Next

        If reader.Name = "Distribuzione_SI_Aria_H_C" Then

            ' This runs only when the reader already sits on the element written by WriteXml;
            ' otherwise nothing is consumed and every property keeps its value.
            reader.ReadStartElement("Distribuzione_SI_Aria_H_C")

            Call MyBase.ReadXml(reader)

            ' A fresh collection replaces the old one, so ducts from before the load are dropped.
            Tubazioni = New clCollezioneTubazioni_Aria
            Tubazioni.ReadXml(reader)

            ' Each scalar is read only if it is the next element, so an absent element leaves the
            ' constructor's zero. Val parses with a dot decimal, so " 2.5" from Str gives 2.5.
            If reader.Name = "PortataAria" Then Me.PortataAria = Val(reader.ReadElementString("PortataAria"))
            If reader.Name = "Pressione" Then Me.Pressione = Val(reader.ReadElementString("Pressione"))
            If reader.Name = "EtaVn" Then Me.EtaVn = Val(reader.ReadElementString("EtaVn"))

            ' The element text becomes an Integer through Visual Basic's implicit conversion.
            If reader.Name = "cmbTipoVelocita" Then Me.cmbTipoVelocita = reader.ReadElementString("cmbTipoVelocita")
            If reader.Name = "PA_SistemaDistribuzione" Then Me.PA_SistemaDistribuzione = Val(reader.ReadElementString("PA_SistemaDistribuzione"))

            reader.ReadEndElement()

        End If

    End Sub

    Sub WriteXml(writer As XmlWriter)

        ' On Error Resume Next

        writer.WriteStartElement("Distribuzione_SI_Aria_H_C")

        ' ReadXml reads the base data, ducts and scalars in this same order, so the two methods
        ' must be changed together.
        MyBase.WriteXml(writer)

        Tubazioni.WriteXml(writer)

        ' Str always writes a dot decimal and a leading space for non-negative values, for example
        ' " 2.5", which matches what Val reads back.
        writer.WriteElementString("PortataAria", Str(Me.PortataAria))
        writer.WriteElementString("Pressione", Str(Me.Pressione))
        writer.WriteElementString("EtaVn", Str(Me.EtaVn))

        writer.WriteElementString("cmbTipoVelocita", Me.cmbTipoVelocita)

        writer.WriteElementString("PA_SistemaDistribuzione", Str(Me.PA_SistemaDistribuzione))

        writer.WriteEndElement()

    End Sub

#Region "ICloneable"

    ''' <summary>
    ''' Mi ritorna una copia di questa istanza.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Object Implements ICloneable.Clone

        ' On Error Resume Next

        Return Serializzatore.Clone(Me, GetType(cl_Distribuzione_SI_Aria_H_C))

    End Function

#End Region

End Class
