' Records which tax deductions a building intervention can access, and computes one energy-upgrade
' deduction. Output_ValutazioneDetrazioni keeps one AccessoDetrazione per bonus type in a
' dictionary, and each class writes itself as XML attributes plus child elements and clones member
' by member. ValutazioneEcobonus pairs an input object with an output object and saves and loads
' them under an ECOBONUS root. Its Calcola clears the output, derives two flags from the input,
' then calls CalcolaDetrazione to turn a percentage into an amount. Most methods use On Error
' Resume Next, so a failing statement is skipped and the next one still runs.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.BonusFiscali

Imports System.Math
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace Certificazione
#Region "Dati output valutazione Detrazioni"
    <Serializable()> <XmlRoot("Output_VD")> Public Class Output_ValutazioneDetrazioni
        Implements ICloneable, IXmlSerializable

        Public Property Superficie25 As Boolean = False
        Public Property MiglioratoPrestazione As Boolean = False
        ''' <summary>
        ''' Keyed by bonus type. The constructor fills it with one entry per listed type, and
        ''' ReadXml and Clear assume those entries already exist.
        ''' </summary>
        Public Property AccessoDetrazioni As Dictionary(Of clSingoloBonus.E_TIPO_BONUS, AccessoDetrazione)


        ''' <summary>
        ''' Registers every known bonus type up front with a fresh, cleared AccessoDetrazione.
        ''' Lookups by type then succeed before any calculation or load has run.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            AccessoDetrazioni = New Dictionary(Of clSingoloBonus.E_TIPO_BONUS, AccessoDetrazione)
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.ECOBONUS))
            AccessoDetrazioni.Add(clSingoloBonus.E_TIPO_BONUS.BONUSCASA, New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.BONUSCASA))
        End Sub



#Region "Serializzazione su XML"
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function


        ''' <summary>
        ''' Expects the reader to sit on the DatiOutput start element, and consumes both that
        ''' element and its end tag. This differs from ValutazioneEcobonus.ReadXml, where the caller
        ''' consumes the wrapper. On any other element it reads nothing.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next

            If reader.Name <> "DatiOutput" Then Exit Sub

            ' Attributes must be read before ReadStartElement, which moves the reader onto the
            ' first child.
            Superficie25 = CBool(reader.GetAttribute("sup25"))
            MiglioratoPrestazione = CBool(reader.GetAttribute("qualita"))

            reader.ReadStartElement("DatiOutput")

            If reader.Name = "accesso" Then
                Do While reader.Name = "accesso"
                    ' The placeholder type is replaced inside AccessoDetrazione.ReadXml by the
                    ' tipo attribute. The entry is then stored under the type that was read,
                    ' overwriting the default entry for that key.
                    Dim parametro As New AccessoDetrazione(clSingoloBonus.E_TIPO_BONUS.BONUSCASA)
                    parametro.ReadXml(reader)
                    AccessoDetrazioni(parametro.Bonus.TipoDiBonus) = parametro
                Loop
            End If

            If reader.Name = "DatiOutput" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End Sub


        ''' <summary>
        ''' Writes only attributes and accesso children. The caller must already have opened the
        ''' enclosing element and must close it afterwards.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteAttributeString("sup25", Str(Superficie25))
            writer.WriteAttributeString("qualita", Str(MiglioratoPrestazione))

            ' Each accesso element is opened and closed here, because AccessoDetrazione.WriteXml
            ' writes only the content inside it.
            For Each accesso In AccessoDetrazioni.Values
                writer.WriteStartElement("accesso")
                accesso.WriteXml(writer)
                writer.WriteEndElement()
            Next
        End Sub
#End Region

        ''' <summary>
        ''' Replaces the dictionary built by the constructor with one holding cloned values, so the
        ''' copy shares no AccessoDetrazione with the source and keeps exactly its keys.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next

            Dim risultato As New Output_ValutazioneDetrazioni

            risultato.Superficie25 = Superficie25
            risultato.MiglioratoPrestazione = MiglioratoPrestazione
            risultato.AccessoDetrazioni = New Dictionary(Of clSingoloBonus.E_TIPO_BONUS, AccessoDetrazione)

            For Each coppia In AccessoDetrazioni
                risultato.AccessoDetrazioni.Add(coppia.Key, CType(coppia.Value.Clone(), AccessoDetrazione))
            Next

            Return risultato
        End Function


        ''' <summary>
        ''' Resets the values inside each entry but keeps every key. Iterating Keys is allowed here
        ''' because the dictionary itself is not modified.
        ''' </summary>
        Public Sub Clear()
            Superficie25 = False
            MiglioratoPrestazione = False
            For Each key In AccessoDetrazioni.Keys
                AccessoDetrazioni(key).Clear()
            Next
        End Sub
    End Class

#End Region

#Region "Classe per i dati di Accesso Detrazione"
    <Serializable()> <XmlRoot("AccessoDetrazione")> Public Class AccessoDetrazione
        Implements ICloneable, IXmlSerializable

        ''' <summary>
        ''' Rebuilt from the type alone in the constructor, ReadXml and Clone, so only TipoDiBonus
        ''' survives a save or a copy.
        ''' </summary>
        Public Property Bonus As clSingoloBonus
        Public Property Accessibile As Boolean
        Public Property Costo As Single
        Public Property SpesaMassima As Single
        Public Property DetrazioneMassima As Single
        Public Property SpesaDetraibile As Single
        Public Property Detrazione As Single

        ''' <summary>
        ''' These two battery fields are copied by Clone and reset by Clear, but they are not part
        ''' of the XML.
        ''' </summary>
        Public Property DetrazioneMassimaBatteria As Single
        Public Property SpesaMassimaBatteria As Single

        Public Property Note As String


        ''' <summary>
        ''' Returns False while prog is Nothing. For SUPERBONUS with the seismic-event flag set on
        ''' the municipality instance, DataDIA is compared against the fixed limit in the code;
        ''' otherwise it is compared against the bonus's own Scadenza. A DataDIA equal to the limit
        ''' is not expired.
        ''' </summary>
        Public ReadOnly Property Scaduto() As Boolean
            Get
                If prog Is Nothing Then Return False

                If Bonus.TipoDiBonus = clSingoloBonus.E_TIPO_BONUS.SUPERBONUS AndAlso prog.istanzaComune.EventoSismico Then
                    Return prog.DataDIA > New Date(2025, 12, 31)
                Else
                    Return prog.DataDIA > Bonus.Scadenza
                End If
            End Get
        End Property


        Public Sub New(ByVal tipo As clSingoloBonus.E_TIPO_BONUS)
            MyBase.New()
            Me.Bonus = New clSingoloBonus(tipo)
            ' Clear leaves Costo untouched, so Costo stays at its default until set.
            Clear()
        End Sub


#Region "Serializzazione su XML"
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function


        ''' <summary>
        ''' Called on an accesso start element. It reads the attributes, then consumes the start
        ''' tag, the note child and the end tag.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next

            If reader.Name <> "accesso" Then Exit Sub

            ' The bonus type is stored as its integer value. A missing or bad attribute raises an
            ' error that is skipped, so the previous Bonus is kept.
            Dim tipo = CType(CInt(reader.GetAttribute("tipo")), clSingoloBonus.E_TIPO_BONUS)
            Me.Bonus = New clSingoloBonus(tipo)
            Accessibile = CType(reader.GetAttribute("acc"), Boolean)
            ' Val reads a period as the decimal separator whatever the culture, matching Str in
            ' WriteXml, so values such as 1234.5 survive a round trip.
            Costo = Val(reader.GetAttribute("c"))
            SpesaMassima = Val(reader.GetAttribute("spesaMax"))
            DetrazioneMassima = Val(reader.GetAttribute("detrMax"))
            SpesaDetraibile = Val(reader.GetAttribute("spesa"))
            Detrazione = Val(reader.GetAttribute("detr"))

            reader.ReadStartElement("accesso")

            Note = reader.ReadElementString("note")

            If reader.Name = "accesso" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End Sub


        Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next

            ' Writes attributes and the note child only. The enclosing accesso element is opened
            ' and closed by Output_ValutazioneDetrazioni.WriteXml.
            writer.WriteAttributeString("tipo", CStr(CInt(Bonus.TipoDiBonus)))
            writer.WriteAttributeString("acc", Str(Accessibile))
            writer.WriteAttributeString("c", Str(Costo))
            writer.WriteAttributeString("spesaMax", Str(SpesaMassima))
            writer.WriteAttributeString("detrMax", Str(DetrazioneMassima))
            writer.WriteAttributeString("spesa", Str(SpesaDetraibile))
            writer.WriteAttributeString("detr", Str(Detrazione))

            writer.WriteElementString("note", Note)
        End Sub
#End Region

        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next

            ' The new instance gets a fresh clSingoloBonus of the same type instead of sharing the
            ' source's Bonus object.
            Dim risultato As New AccessoDetrazione(Bonus.TipoDiBonus)

            risultato.Accessibile = Accessibile
            risultato.Costo = Costo
            risultato.SpesaMassima = SpesaMassima
            risultato.DetrazioneMassima = DetrazioneMassima
            risultato.SpesaDetraibile = SpesaDetraibile
            risultato.DetrazioneMassimaBatteria = DetrazioneMassimaBatteria
            risultato.SpesaMassimaBatteria = SpesaMassimaBatteria
            risultato.Detrazione = Detrazione

            risultato.Note = Note

            Return risultato
        End Function

        Public Sub Clear()
            Accessibile = False
            SpesaMassima = 0
            DetrazioneMassima = 0
            SpesaDetraibile = 0
            DetrazioneMassimaBatteria = 0
            SpesaMassimaBatteria = 0
            Detrazione = 0
            Note = String.Empty
        End Sub
    End Class
#End Region

    Public Class ValutazioneEcobonus
        Implements ICloneable, IXmlSerializable

        Public Property DatiInput As Input_ValutazioneEcobonus
        Public Property DatiOutput As Output_ValutazioneEcobonus


        Public Sub New()
            DatiInput = New Input_ValutazioneEcobonus
            DatiOutput = New Output_ValutazioneEcobonus
        End Sub


#Region "Lettura e Scrittura da file xml"
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function


        ''' <summary>
        ''' A missing file returns without touching the current data. Read errors are skipped, so a
        ''' partly read file leaves a mix of loaded and earlier values.
        ''' </summary>
        Public Sub Carica(ByVal fileName As String)
            On Error Resume Next

            If Not File.Exists(fileName) Then Exit Sub

            Dim fp As New StreamReader(fileName)
            Dim reader As New XmlTextReader(fp)

            reader.ReadStartElement("ECOBONUS")

            ReadXml(reader)

            reader.ReadEndElement()

            reader.Close()
            fp.Close()
        End Sub


        ''' <summary>
        ''' Each section is optional but must appear in the order DatiInput then DatiOutput. Unlike
        ''' Output_ValutazioneDetrazioni, the wrapper tags are consumed here, and the inner objects
        ''' read only their content.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next

            If reader.Name = "DatiInput" Then
                reader.ReadStartElement("DatiInput")
                DatiInput.ReadXml(reader)
                reader.ReadEndElement()
            End If

            If reader.Name = "DatiOutput" Then
                reader.ReadStartElement("DatiOutput")
                DatiOutput.ReadXml(reader)
                reader.ReadEndElement()
            End If
        End Sub


        Public Sub Salva(ByVal fileName As String)
            ' Unlike the other methods, errors here are not suppressed: a file that cannot be
            ' created or written raises to the caller.
            On Error GoTo 0

            Dim fp As New StreamWriter(fileName)
            Dim writer As New XmlTextWriter(fp)

            writer.WriteStartElement("ECOBONUS")

            WriteXml(writer)

            writer.WriteEndElement()

            writer.Close()
            fp.Close()
        End Sub


        ''' <summary>
        ''' Each inner object writes only the content of the wrapper element opened and closed here,
        ''' which matches what ReadXml expects.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("DatiInput")
            DatiInput.WriteXml(writer)
            writer.WriteEndElement()

            writer.WriteStartElement("DatiOutput")
            DatiOutput.WriteXml(writer)
            writer.WriteEndElement()
        End Sub
#End Region

        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next

            Dim risultato As New ValutazioneEcobonus

            risultato.DatiInput = CType(DatiInput.Clone(), Input_ValutazioneEcobonus)
            risultato.DatiOutput = CType(DatiOutput.Clone(), Output_ValutazioneEcobonus)

            Return risultato
        End Function


        ''' <summary>
        ''' Output is cleared first, so a run that exits early never leaves results from an earlier
        ''' calculation. Without a structural intervention, the output stays cleared.
        ''' </summary>
        Public Sub Calcola()
            On Error Resume Next

            DatiOutput.Clear()

            If Not DatiInput.InterventoSuStrutture Then Exit Sub

            ' The comparison is strict: exactly 25 percent does not qualify.
            DatiOutput.Superficie25 = DatiInput.InterventoSuperficiePerc > 25


            ' The flag is set only when winter and summer were both Basso in the first pair and
            ' neither is Basso in the second. For example, Basso/Basso followed by Medio/Basso
            ' leaves it False.
            If DatiInput.QualitàInverno1 = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso AndAlso DatiInput.QualitàEstate1 = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso Then
                If DatiInput.QualitàInverno2 <> clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso AndAlso DatiInput.QualitàEstate2 <> clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso Then
                    DatiOutput.MiglioratoPrestazione = True
                End If
            End If

            CalcolaDetrazione()
        End Sub


        ''' <summary>
        ''' With more than 25 percent of the surface involved, the rate is 70, or 75 if performance
        ''' also improved. Otherwise DetrazionePerc keeps the value left by DatiOutput.Clear. For
        ''' example, a CostoDetraibile of 10000 at 75 gives 10000 * 75 / 100 = 7500.
        ''' </summary>
        Private Sub CalcolaDetrazione()
            On Error Resume Next

            If DatiOutput.Superficie25 Then
                DatiOutput.DetrazionePerc = 70
                If DatiOutput.MiglioratoPrestazione Then DatiOutput.DetrazionePerc = 75
            End If

            DatiOutput.Detrazione = DatiInput.CostoDetraibile * DatiOutput.DetrazionePerc / 100
        End Sub
    End Class
End Namespace
