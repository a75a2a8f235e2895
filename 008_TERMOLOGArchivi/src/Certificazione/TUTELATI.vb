' Holds cost entries for an assessment, regulation-valve settings and a scenario filter, each with
' its own XML or file handling. clCostoValutazione is one entry whose Costo adds three of its four
' values. clCostiValutazione is a list of entries that totals each field and reads or writes them
' as repeated "cv" elements with one-letter attributes. clValvoleRegolazione is saved to and
' loaded from its own file, named from a folder and a GUID. clDati_Confronta loads all scenarios
' and keeps those flagged for inclusion whose Dinamico flag matches ClGlobal.prog.isDinamico.
#Region "Imports"

Imports System.IO
Imports System.Web.Services.Description
Imports System.Xml.Serialization
Imports LOGICAL.AllDataUIPointF
Imports LOGICAL.CoreGraph.PointCollection
Imports Syncfusion.Windows.Forms
Imports System.Xml


Imports TERMOLOG.Archivi.Misure
Imports TERMOLOG.Consuntivazione
Imports System.Runtime

#End Region

#Region "Namespace"

Namespace Certificazione

#End Region

#Region "clCostoValutazione"

#Region "Classe"

    ''' <summary>
    ''' One cost entry; Rimanenza is kept with the entry but never counted in Costo.
    ''' </summary>
    <Serializable>
    Public Class clCostoValutazione
        Implements ICloneable
        Implements IXmlSerializable

#Region "Proprieta"
        Property CostoMiTE As Single
        Property AltriCosti As Single
        Property IVA As Single

        Property Rimanenza As Single ' La rimanenza che resta nella lista a questo giro (solo temporaneo)


#End Region

#Region "Inizio"

        ''' <summary>
        ''' Chains to the four-argument constructor, so a new entry starts with all four values at
        ''' zero.
        ''' </summary>
        Sub New()
            MyClass.New(0, 0, 0, 0)
        End Sub
        Sub New(costo As Single, altro As Single, iva As Single, rimanenza As Single)
            Me.CostoMiTE = costo
            Me.AltriCosti = altro
            Me.IVA = iva
            Me.Rimanenza = rimanenza

        End Sub

#End Region

#Region "Properties Readonly"

        ''' <summary>
        ''' Sum of three fields only, e.g. CostoMiTE 100, AltriCosti 20, IVA 22 gives 142 whatever
        ''' Rimanenza holds.
        ''' </summary>
        ReadOnly Property Costo As Single
            Get
                Return Me.CostoMiTE + Me.AltriCosti + Me.IVA
            End Get
        End Property

#End Region

#Region "Interfaccia IXmlSerializable"

        Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads only the attributes of the element the reader is on and does not move the reader,
        ''' so the caller must step past the element. Val ignores culture and skips spaces, so "
        ''' 142.5" parses as 142.5; any error is skipped and leaves that field as it was.
        ''' </summary>
        Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next

            Me.CostoMiTE = Val(reader.GetAttribute("c"))
            Me.AltriCosti = Val(reader.GetAttribute("a"))
            Me.IVA = Val(reader.GetAttribute("i"))
            Me.Rimanenza = Val(reader.GetAttribute("r"))

        End Sub

        ''' <summary>
        ''' Writes attributes only, so the caller must open and close the element around this call.
        ''' Str uses a period as decimal point and puts a leading space before non-negative numbers,
        ''' which Val accepts on reading.
        ''' </summary>
        Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteAttributeString("c", Str(CostoMiTE))
            writer.WriteAttributeString("a", Str(Me.AltriCosti))
            writer.WriteAttributeString("i", Str(Me.IVA))
            writer.WriteAttributeString("r", Str(Me.Rimanenza))

        End Sub

        ''' <summary>
        ''' Copies the four Single values into a fresh entry, so changing the clone never changes
        ''' this one.
        ''' </summary>
        Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim cv As New clCostoValutazione
            cv.CostoMiTE = CostoMiTE
            cv.AltriCosti = Me.AltriCosti
            cv.IVA = Me.IVA
            cv.Rimanenza = Me.Rimanenza
            Return cv
        End Function

#End Region

    End Class

#End Region

#End Region

#Region "clCostiValutazione"

#Region "Classe"
    ''' <summary>
    ''' A list of entries whose read-only properties each total one field over all entries; an empty
    ''' list gives 0 for each.
    ''' </summary>
    <Serializable>
    Public Class clCostiValutazione
        Inherits List(Of clCostoValutazione)

#End Region

#Region "Properties"
        ReadOnly Property CostoMiTE As Single
            Get
                Dim c As Single
                For Each o As clCostoValutazione In Me
                    c += o.CostoMiTE
                Next

                Return c

            End Get
        End Property

        ReadOnly Property AltriCosti As Single
            Get
                Dim c As Single
                For Each o As clCostoValutazione In Me
                    c += o.AltriCosti
                Next

                Return c

            End Get
        End Property

        ReadOnly Property IVA As Single
            Get
                Dim c As Single
                For Each o As clCostoValutazione In Me
                    c += o.IVA
                Next

                Return c

            End Get
        End Property


        ReadOnly Property Rimanenza As Single
            Get
                Dim c As Single
                For Each o As clCostoValutazione In Me
                    c += o.Rimanenza
                Next

                Return c

            End Get
        End Property


        ''' <summary>
        ''' Adds each entry's Costo, so Rimanenza is left out here as well.
        ''' </summary>
        ReadOnly Property Costo As Single
            Get
                Dim c As Single
                For Each o As clCostoValutazione In Me
                    c += o.Costo
                Next

                Return c

            End Get
        End Property
#End Region

#Region "Metodi Pubblici"

        ''' <summary>
        ''' Expects the reader on the first "cv" element. Each pass reads its attributes, moves past
        ''' the start tag and, for a non-empty element, also consumes the end tag. The loop stops at
        ''' the first node not named "cv" and leaves the reader there for the caller. Clear runs
        ''' first, so reading twice replaces the entries rather than appending them.
        ''' </summary>
        Public Overloads Sub ReadXml(reader As XmlReader)
            On Error Resume Next

            Me.Clear()

            Dim Costo As clCostoValutazione

            Do While reader.Name = "cv"
                '<cv/>
                Costo = New clCostoValutazione
                Costo.ReadXml(reader)
                Me.Add(Costo)
                reader.ReadStartElement("cv")

                If reader.Name = "cv" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            Loop

        End Sub

        ''' <summary>
        ''' Writes nothing for an empty list. Otherwise it writes one "cv" element per entry, in
        ''' list order, in the form ReadXml consumes.
        ''' </summary>
        Public Overloads Sub WriteXml(writer As XmlWriter)
            On Error Resume Next

            If Me.Count = 0 Then Exit Sub

            For Each costo As clCostoValutazione In Me

                writer.WriteStartElement("cv")
                costo.WriteXml(writer)
                writer.WriteEndElement()

            Next


        End Sub


#End Region

    End Class

#End Region

#Region "clValvoleRegolazione"
    Public Class clValvoleRegolazione
        Implements IXmlSerializable

        ''' <summary>
        ''' These defaults stay in place when the file is missing or an element is absent.
        ''' </summary>
        Public cmbTipoRegolazione As Integer = 1
        Public cmbCaratteristicheRegolazione As Integer = 0



        Property LimitaT As Double = 0.0

#Region "Funzioni Globali"
        ''' <summary>
        ''' For example, folder C:\T and GUID abc give C:\T\ValvoleRegolazione_abc.xml.
        ''' </summary>
        Shared Function CreaNomeFileXML(FolderTemp As String, GUID As String) As String
            CreaNomeFileXML = System.IO.Path.Combine(FolderTemp, "ValvoleRegolazione_" & GUID & ".xml")
        End Function

        ''' <summary>
        ''' Returns Me so the call can be chained. A missing file leaves the current values
        ''' untouched, and read errors are skipped.
        ''' </summary>
        Function Carica(nomeFileXML As String) As clValvoleRegolazione

            On Error Resume Next
            Dim Path As String = nomeFileXML
            Dim myFile As New System.IO.FileInfo(Path)

            If Not myFile.Exists Then Return Me

            Dim myXmlStreamReader As New System.IO.StreamReader(Path)
            Dim myXmlWriter As New System.Xml.XmlTextReader(myXmlStreamReader)

            Me.ReadXml(myXmlWriter)

            myXmlWriter.Close()
            myXmlStreamReader.Close()

            Return Me


        End Function

        ''' <summary>
        ''' Overwrites the file. Finally closes both writers even if WriteXml throws, and the
        ''' exception still reaches the caller.
        ''' </summary>
        Sub Salva(nomeFileXML As String)

            Dim Path As String = nomeFileXML
            Dim myXmlStreamWriter As New System.IO.StreamWriter(Path)
            Dim myXmlWriter As New System.Xml.XmlTextWriter(myXmlStreamWriter)

            Try
                Me.WriteXml(myXmlWriter)
            Finally
                myXmlWriter.Close()
                myXmlStreamWriter.Close()
            End Try

        End Sub

#End Region

#Region "Interfaccia IXmlSerialization"

        Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Each child is optional but is only picked up in the order WriteXml writes them: a child
        ''' that comes after a later one has been read is not read.
        ''' </summary>
        Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next
            reader.ReadStartElement("ValvoleRegolazione")
            'ValvoleRegolazione 
            If reader.Name = "cmbTipoRegolazione" Then
                cmbTipoRegolazione = Val(reader.ReadElementString("cmbTipoRegolazione"))
            End If
            If reader.Name = "cmbCaratteristicheRegolazione" Then
                cmbCaratteristicheRegolazione = Val(reader.ReadElementString("cmbCaratteristicheRegolazione"))
            End If
            If reader.Name = "limitaT" Then
                LimitaT = Val(reader.ReadElementString("limitaT"))
            End If

            reader.ReadEndElement()
        End Sub

        ''' <summary>
        ''' Writes the three children in the same order ReadXml checks for them.
        ''' </summary>
        Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml

            writer.WriteStartElement("ValvoleRegolazione")

            writer.WriteElementString("cmbTipoRegolazione", Str(Me.cmbTipoRegolazione))
            writer.WriteElementString("cmbCaratteristicheRegolazione", Str(Me.cmbCaratteristicheRegolazione))
            writer.WriteElementString("limitaT", Str(Me.LimitaT))
            writer.WriteEndElement()

        End Sub

#End Region

    End Class
#End Region


#Region "Classe Utility per Dati Relazione"

    Public Class clDati_Confronta

        ''' <summary>
        ''' Loads every scenario and skips PROGETTO ones. A scenario is kept only when its Dinamico
        ''' flag equals ClGlobal.prog.isDinamico: with isDinamico False, a dynamic scenario fails
        ''' the first test; with isDinamico True, a non-dynamic one is skipped by the second test.
        ''' Of the rest, only those with ScenarioScelto192_IncludiAPE90 set are added to Lista.
        ''' </summary>
        Shared Function CercaScenariScelti_Legge90(GUID As String, folderTemp As String) As Scenari
            On Error Resume Next
            Dim Lista As New Scenari(GUID, folderTemp)
            Dim Scenari As New Scenari(GUID, folderTemp)

            Scenari.Carica(True, "")
            For Each s As Scenario In Scenari
                If s.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then Continue For

                If ClGlobal.prog.isDinamico OrElse Not s.Dinamico Then
                Else
                    Continue For
                End If
                If ClGlobal.prog.isDinamico AndAlso Not s.Dinamico Then Continue For

                If s.ScenarioScelto192_IncludiAPE90 Then
                    Lista.Add(s)
                End If

            Next
            Scenari = Nothing

            Return Lista
        End Function


    End Class

#End Region


#Region "End Namespace"
End Namespace

#End Region
