' Holds the settings of a 3D view (a section plane given by a type, an origin and direction
' cosines, plus display flags) and a list of such views, with hand-written XML persistence and
' cloning. Vista.WriteXml emits one "vis" element with the plane as attributes and the display
' options as child elements op1 to op19, and Vista.ReadXml reads them back in that same fixed
' order. Viste wraps all views in a "viss" element that carries their count, and passes each item
' to Vista. Viste.getNome builds a name not yet used in the list, and both Clone methods copy
' field by field. Option Strict Off lets Boolean and Integer values pass to and from attribute
' strings by implicit conversion.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports System.Xml
Imports System.Drawing

Namespace Edificio

    ''' <summary>
    ''' Configurazioni della vista 3D
    ''' </summary>
    <Serializable()> Public Class Vista
        Implements System.Xml.Serialization.IXmlSerializable
        Implements ICloneable
        ''' <summary>
        ''' Stored in XML as its integer value in attribute "t" and cast back on read, so the
        ''' numbers 0 to 3 must stay stable. CalcolaPiano maps the first three to axis-aligned
        ''' normals.
        ''' </summary>
        Public Enum E_TIPO_SEZIONE
            XY = 0
            XZ = 1
            ZY = 2
            GENERICO = 3
        End Enum
        Public Property Protetta As Boolean
        Public Property Distanza As Single
        Public Property Nome As String
        Public Property GUID As String

        Public Property Tipo As E_TIPO_SEZIONE

        Public Property OrigineX As Single
        Public Property OrigineY As Single
        Public Property OrigineZ As Single
        ''' <summary>
        ''' Direction cosines of the section plane's normal. They stay 0 after construction until
        ''' CalcolaPiano or ReadXml sets them.
        ''' </summary>
        Public Property CosX As Single
        Public Property CosY As Single
        Public Property CosZ As Single
        Public Property nomeAuto As Boolean

        ''' <summary>
        ''' Defaults are a fresh GUID on each construction, Distanza 5, type XY and an automatic
        ''' name, which Clone and ReadXml then overwrite. Under On Error Resume Next a failing step
        ''' is skipped rather than thrown.
        ''' </summary>
        Public Sub New()
            On Error Resume Next

            Nome = "Vista standard"
            GUID = System.Guid.NewGuid().ToString()

            nomeAuto = True
            Distanza = 5
            Tipo = E_TIPO_SEZIONE.XY
        End Sub

        ''' <summary>
        ''' Sets the normal to the unit axis perpendicular to the chosen plane, e.g. XY gives (0, 0,
        ''' 1). GENERICO keeps whatever cosines were set by hand or loaded, and the origin is never
        ''' touched. Call it after changing Tipo, because the auto-property setter does not.
        ''' </summary>
        Public Sub CalcolaPiano()
            Select Case Tipo
                Case E_TIPO_SEZIONE.GENERICO
                Case E_TIPO_SEZIONE.XY
                    CosX = 0
                    CosY = 0
                    CosZ = 1
                Case E_TIPO_SEZIONE.XZ
                    CosX = 0
                    CosY = 1
                    CosZ = 0
                Case E_TIPO_SEZIONE.ZY
                    CosX = 1
                    CosY = 0
                    CosZ = 0
            End Select
        End Sub
        ''' <summary>
        ''' Builds the default label from the section type name, e.g. Tipo = XZ gives "Vista XZ".
        ''' Viste.getNome uses this as the base for a unique name.
        ''' </summary>
        Public Function getNome() As String
            On Error Resume Next

            Dim s As String = "Vista {0}"
            s = String.Format(s, Tipo.ToString(), Distanza.ToString("N2"))
            Return s
        End Function
#Region "Proprietà aggiuntive TRED"
        ''' <summary>
        ''' Display options persisted as child elements op1 to op19. On a new instance they are all
        ''' False or 0, and Color.Empty for the light colour.
        ''' </summary>
        Public Property My_Settings_TREDAntiAlias() As Boolean
        Public Property My_Settings_TRED_gEO() As Boolean
        Public Property My_Settings_TREDOmbra() As Boolean
        Public Property My_Settings_TREDSolido() As Boolean
        Public Property My_Settings_TREDSfondo() As Boolean
        Public Property My_Settings_TREDEdificioGrigio() As Boolean
        Public Property My_Settings_TREDBordi() As Boolean
        Public Property My_Settings_TREDNomi() As Boolean
        Public Property My_Settings_TREDGriglia() As Boolean
        Public Property My_Settings_TREDSeparare() As Boolean
        Public Property My_Settings_TREDOpacità() As Integer
        Public Property My_Settings_TREDVista() As Integer
        Public Property My_Settings_TREDColoreLuce() As Color
        Public Property My_Settings_TREDSepara() As Integer
        Public Property My_Settings_TREDLineeNascoste() As Boolean
        Public Property My_Settings_ColoriStrutture() As Integer
        Public Property My_Settings_Proiezione3D As Integer
        Public Property My_Settings_AttenuaSfondo As Boolean
        Public Property My_Settings_AttenuaSfondo_Colore As Integer
        Public Property My_Settings_SunChart As Boolean
#End Region

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
        ''' <summary>
        ''' Expects the reader on a "vis" start element and does nothing otherwise. Attributes are
        ''' read first, then ReadStartElement steps to the first child. After that, each option is
        ''' taken only if the current element has the expected name, so the children must arrive in
        ''' the order WriteXml emits them. A missing Boolean element leaves its property at the
        ''' default.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

            If reader.Name = "vis" Then
                Me.Nome = reader.GetAttribute("n")
                ' With Option Strict Off the attribute text "True" or "False" converts to Boolean
                ' implicitly.
                Me.Protetta = reader.GetAttribute("a")
                Me.GUID = reader.GetAttribute("g")
                ' Val parses with a period as the decimal separator whatever the culture, matching
                ' the Str output of WriteXml.
                Me.Distanza = Val(reader.GetAttribute("p"))
                Tipo = CInt(reader.GetAttribute("t"))
                Me.OrigineX = Val(reader.GetAttribute("ox"))
                Me.OrigineY = Val(reader.GetAttribute("oy"))
                Me.OrigineZ = Val(reader.GetAttribute("oz"))
                Me.CosX = Val(reader.GetAttribute("vx"))
                Me.CosY = Val(reader.GetAttribute("vy"))
                Me.CosZ = Val(reader.GetAttribute("vz"))
                Me.nomeAuto = CBool(reader.GetAttribute("na"))

                reader.ReadStartElement()
                If reader.Name = "op1" Then Me.My_Settings_TREDAntiAlias = CBool(reader.ReadElementString())
                If reader.Name = "op2" Then Me.My_Settings_TREDBordi = CBool(reader.ReadElementString())
                If reader.Name = "op3" Then Me.My_Settings_TREDGriglia = CBool(reader.ReadElementString())
                If reader.Name = "op4" Then Me.My_Settings_TREDNomi = CBool(reader.ReadElementString())
                If reader.Name = "op5" Then Me.My_Settings_TREDOmbra = CBool(reader.ReadElementString())
                ' op6 and op7 are always written, so they are read by position without a name
                ' check. The reader must be on op6 and then op7 at this point.
                Me.My_Settings_TREDOpacità = CInt(reader.ReadElementString())
                Me.My_Settings_TREDSepara = CInt(reader.ReadElementString())
                If reader.Name = "op8" Then Me.My_Settings_TREDSeparare = CBool(reader.ReadElementString())
                If reader.Name = "op9" Then Me.My_Settings_TREDSfondo = CBool(reader.ReadElementString())
                If reader.Name = "op10" Then Me.My_Settings_TREDSolido = CBool(reader.ReadElementString())
                If reader.Name = "op11" Then Me.My_Settings_TREDVista = CInt(reader.ReadElementString())
                If reader.Name = "op12" Then Me.My_Settings_TRED_gEO = CBool(reader.ReadElementString())
                If reader.Name = "op13" Then Me.My_Settings_TREDLineeNascoste = CBool(reader.ReadElementString())
                If reader.Name = "op14" Then Me.My_Settings_TREDEdificioGrigio = CBool(reader.ReadElementString())
                If reader.Name = "op15" Then Me.My_Settings_ColoriStrutture = CInt(reader.ReadElementString())
                If reader.Name = "op16" Then Me.My_Settings_Proiezione3D = CInt(reader.ReadElementString())
                If reader.Name = "op17" Then Me.My_Settings_AttenuaSfondo = CBool(reader.ReadElementString())
                If reader.Name = "op18" Then Me.My_Settings_AttenuaSfondo_Colore = CInt(reader.ReadElementString())
                ' op19 is the last optional element. When it is absent the flag is set to False
                ' explicitly before ReadEndElement consumes the closing "vis" tag.
                If reader.Name = "op19" Then Me.My_Settings_SunChart = CBool(reader.ReadElementString()) Else My_Settings_SunChart = False

                reader.ReadEndElement()

            End If

        End Sub

        ''' <summary>
        ''' Writes the whole view as one "vis" element; the caller supplies the enclosing element,
        ''' as Viste.WriteXml does with "viss". Because of On Error Resume Next, a failing write is
        ''' skipped and the rest still runs.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("vis")
            writer.WriteAttributeString("n", Me.Nome)
            writer.WriteAttributeString("a", Me.Protetta)
            writer.WriteAttributeString("g", Me.GUID)
            ' Str always uses a period as the decimal separator and puts a space before
            ' non-negative numbers, e.g. 5.5 becomes " 5.5", which Trim removes. Val reads it back
            ' the same way in any culture.
            writer.WriteAttributeString("p", Str(Me.Distanza).Trim())
            writer.WriteAttributeString("t", CInt(Me.Tipo))
            writer.WriteAttributeString("ox", Str(Me.OrigineX).Trim())
            writer.WriteAttributeString("oy", Str(Me.OrigineY).Trim())
            writer.WriteAttributeString("oz", Str(Me.OrigineZ).Trim())
            writer.WriteAttributeString("vx", Str(Me.CosX).Trim())
            writer.WriteAttributeString("vy", Str(Me.CosY).Trim())
            writer.WriteAttributeString("vz", Str(Me.CosZ).Trim())
            writer.WriteAttributeString("na", Me.nomeAuto)

            'Gestione salvataggio del file XML
            If Me.My_Settings_TREDAntiAlias Then writer.WriteElementString("op1", CStr(True))
            ' Boolean options, here and at op1, are emitted only when True, so on reading an
            ' absent element means False. Integer options op6, op7, op11, op15, op16 and op18 are
            ' always written.
            If Me.My_Settings_TREDBordi Then writer.WriteElementString("op2", CStr(True))
            If Me.My_Settings_TREDGriglia Then writer.WriteElementString("op3", CStr(True))
            If Me.My_Settings_TREDNomi Then writer.WriteElementString("op4", CStr(True))
            If Me.My_Settings_TREDOmbra Then writer.WriteElementString("op5", CStr(True))
            writer.WriteElementString("op6", Me.My_Settings_TREDOpacità.ToString())
            writer.WriteElementString("op7", Me.My_Settings_TREDSepara.ToString())
            If Me.My_Settings_TREDSeparare Then writer.WriteElementString("op8", CStr(True))
            If Me.My_Settings_TREDSfondo Then writer.WriteElementString("op9", CStr(True))
            If Me.My_Settings_TREDSolido Then writer.WriteElementString("op10", CStr(True))
            writer.WriteElementString("op11", Me.My_Settings_TREDVista.ToString())
            If Me.My_Settings_TRED_gEO Then writer.WriteElementString("op12", CStr(True))
            If Me.My_Settings_TREDLineeNascoste Then writer.WriteElementString("op13", CStr(True))
            If Me.My_Settings_TREDEdificioGrigio Then writer.WriteElementString("op14", CStr(True))
            writer.WriteElementString("op15", Me.My_Settings_ColoriStrutture.ToString())
            writer.WriteElementString("op16", My_Settings_Proiezione3D.ToString())
            If Me.My_Settings_AttenuaSfondo Then writer.WriteElementString("op17", CStr(True))
            writer.WriteElementString("op18", My_Settings_AttenuaSfondo_Colore.ToString())
            If Me.My_Settings_SunChart Then writer.WriteElementString("op19", CStr(True))

            writer.WriteEndElement()

        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Name, protection, GUID, distance, type, plane fields and display options are copied,
            ' and the copy has the same GUID as the source.
            Dim oggetto_creato As New Vista
            With oggetto_creato
                .Protetta = Me.Protetta
                .GUID = Me.GUID
                .Nome = Me.Nome
                .Distanza = Me.Distanza
                .Tipo = Me.Tipo
                .nomeAuto = Me.nomeAuto
                .OrigineX = Me.OrigineX
                .OrigineY = Me.OrigineY
                .OrigineZ = Me.OrigineZ
                .CosX = Me.CosX
                .CosY = Me.CosY
                .CosZ = Me.CosZ
                .My_Settings_TREDAntiAlias = Me.My_Settings_TREDAntiAlias
                .My_Settings_TRED_gEO = Me.My_Settings_TRED_gEO
                .My_Settings_TREDOmbra = Me.My_Settings_TREDOmbra
                .My_Settings_TREDSolido = Me.My_Settings_TREDSolido
                .My_Settings_TREDSfondo = Me.My_Settings_TREDSfondo
                .My_Settings_TREDEdificioGrigio = Me.My_Settings_TREDEdificioGrigio
                .My_Settings_TREDBordi = Me.My_Settings_TREDBordi
                .My_Settings_TREDNomi = Me.My_Settings_TREDNomi
                .My_Settings_TREDGriglia = Me.My_Settings_TREDGriglia
                .My_Settings_TREDSeparare = Me.My_Settings_TREDSeparare
                .My_Settings_TREDOpacità = Me.My_Settings_TREDOpacità
                .My_Settings_TREDVista = Me.My_Settings_TREDVista
                .My_Settings_TREDColoreLuce = Me.My_Settings_TREDColoreLuce
                .My_Settings_TREDSepara = Me.My_Settings_TREDSepara
                .My_Settings_TREDLineeNascoste = Me.My_Settings_TREDLineeNascoste
                .My_Settings_ColoriStrutture = Me.My_Settings_ColoriStrutture
                .My_Settings_Proiezione3D = Me.My_Settings_Proiezione3D
                .My_Settings_AttenuaSfondo = Me.My_Settings_AttenuaSfondo
                .My_Settings_AttenuaSfondo_Colore = Me.My_Settings_AttenuaSfondo_Colore
                .My_Settings_SunChart = Me.My_Settings_SunChart
            End With
            Clone = oggetto_creato
        End Function
    End Class

    ''' <summary>
    ''' Insieme delle viste del progetto
    ''' </summary>
    <Serializable()> Public Class Viste
        Inherits Generic.List(Of Vista)
        Implements Serialization.IXmlSerializable
        Implements ICloneable


        Public Sub New()

        End Sub
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the "num" attribute and then exactly that many "vis" children. Each child is
        ''' parsed by a new Vista, which starts where the previous one's ReadEndElement left the
        ''' reader. Items are appended to whatever the list already holds. Nothing happens if the
        ''' reader is not on "viss", which is the case for a saved empty list because WriteXml then
        ''' writes no element.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next

            Dim n As Integer
            Dim np As Vista

            If reader.Name = "viss" Then
                n = CInt(reader.GetAttribute("num"))
                reader.ReadStartElement("viss")
                For i = 1 To n
                    np = New Vista()
                    np.ReadXml(reader)
                    Me.Add(np)
                Next
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            ' An empty list writes nothing, not even an empty "viss" element.
            If Me.Count = 0 Then Exit Sub
            Dim np As Vista

            writer.WriteStartElement("viss")
            ' The count tells ReadXml how many "vis" elements to consume.
            writer.WriteAttributeString("num", Me.Count.ToString())
            For Each np In Me
                np.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Returns a name for np that equals no Nome in the list, ignoring case. It starts from
        ''' np.getNome() and, while a match exists, tries the suffixes (1), (2) and so on up to 100.
        ''' Example: with "Vista XY" and "vista xy (1)" present, pass 1 turns "Vista XY" into "Vista
        ''' XY (1)" and pass 2 into "Vista XY (2)". Pass 3 finds no match and returns it.
        ''' </summary>
        Public Function getNome(ByVal np As Vista) As Object
            Dim t As String = np.getNome()
            Dim s As String = t
            Dim t_ As String = "{0} ({1})"
            Dim f As Boolean = False
            If Me.Count > 0 Then
                For i As Integer = 1 To 100
                    f = False
                    For j As Integer = 0 To Me.Count - 1
                        If Me(j).Nome.Equals(s, StringComparison.CurrentCultureIgnoreCase) Then
                            s = String.Format(t_, t, i.ToString())
                            f = True
                            Exit For
                        End If
                    Next
                    If f = False Then Exit For
                Next
            End If

            Return s
        End Function


        ''' <summary>
        ''' Builds a new list holding a Clone of each Vista in order, so changing a copy leaves the
        ''' originals untouched. The Object result of Vista.Clone converts to Vista implicitly under
        ''' Option Strict Off.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim nuova As New Viste()
            Dim np As Vista
            For j = 0 To Me.Count - 1
                np = Me(j).Clone()
                nuova.Add(np)
            Next

            Return nuova
        End Function
    End Class

End Namespace
