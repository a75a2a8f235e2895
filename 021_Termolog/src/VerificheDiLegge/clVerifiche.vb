' Models legal compliance checks and how they are stored as XML. clVerificaValorePrima and
' clVerificaCheckList hold lists of checked elements and implement IXmlSerializable by hand. In
' each, ReadXml and WriteXml handle the outer wrapper element and delegate the content to the
' overridable FromXml and ToXml methods, which must read and write the child elements in the same
' fixed order. clVerificaRendimentiImpianti combines three checks and lets Eta take precedence
' when it is required. clVerifiche aggregates the individual checks and reports success only when
' the base check and every required check pass.
Imports TERMOLOG.ClasseEnergetica
Namespace VerificheDiLegge

#Region "Verifiche di legge"

#Region "Verifica Valore Prima"


    ''' <summary>
    ''' Classe per verificare uno o più valori prima 
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    <Serializable>
    Public Class clVerificaValorePrima
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' Tag
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Tag As String = String.Empty

        ''' <summary>
        ''' Verifica richiesta
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificaRichiesta As Boolean = False

        ''' <summary>
        ''' Elementi verificati
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ElementiVerificati As New List(Of clElementoVerificatoValorePrima)

        ''' <summary>
        ''' Restituisce il numero delle verifiche richieste
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NrVerifiche As Integer
            Get
                ' ElementiVerificati is a settable property, so it may be Nothing; treating that
                ' as zero keeps the counters and Verificata from throwing.
                If ElementiVerificati Is Nothing Then Return 0
                ' Counts only the elements whose VerificaOK is set, not the whole list; for
                ' example, 5 elements with 3 flagged VerificaOK give 3.
                Return ElementiVerificati.Where(Function(x) x.VerificaOK).Count
            End Get
        End Property
        ''' <summary>
        ''' Restituisce il numero delle verifiche eseguite
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NrVerificati As Integer
            Get
                If ElementiVerificati Is Nothing Then Return 0
                ' Counts elements that are both VerificaOK and Verificato, so the result is never
                ' larger than NrVerifiche; in the example above, 2 of the 3 being Verificato gives
                ' 2.
                Return ElementiVerificati.Where(Function(x) x.VerificaOK AndAlso x.Verificato).Count
            End Get
        End Property
        ''' <summary>
        ''' Restituisce true se la verifica risulta eseguita correttamente
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Verificata As Boolean
            Get
                If ElementiVerificati Is Nothing Then Return False
                ' Passes when every VerificaOK element is also Verificato, so 3 against 2 fails; a
                ' list with no VerificaOK elements, including an empty one, gives 0 = 0 and
                ' passes.
                If NrVerifiche = NrVerificati Then Return True
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Restituisce la struttura xml
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            ' No schema is supplied; the XML shape is defined only by ToXml and FromXml.
            Return Nothing
        End Function

    #Region "LETTURA XML"


        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' With On Error Resume Next, any failing statement is skipped and execution continues,
            ' so missing or malformed elements leave the affected properties at their previous
            ' values instead of raising an error to the serializer.
            On Error Resume Next
            ' Consumes the start tag of the wrapper element the reader is positioned on; FromXml
            ' then reads the content.
            reader.ReadStartElement()

            FromXml(reader)

            ' Consumes the wrapper's end tag only when the reader is positioned on an end element
            ' after FromXml.
            If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

        End Sub


        ''' <summary>
        ''' Reads the children in the order ToXml writes them: optional t, then vr, then the
        ''' elementi list. The reader only moves forward, so changing the order in one method
        ''' without the other breaks loading.
        ''' </summary>
        Protected Overridable Sub FromXml(reader As System.Xml.XmlReader)
            On Error Resume Next

            ' Tag is optional in the stream because ToXml omits it when empty, so it is read only
            ' when the current node is named t.
            If reader.Name = "t" Then Me.Tag = reader.ReadElementString("t")

            ' The element text, written as True or False by ToXml, is converted implicitly to
            ' Boolean.
            Me.VerificaRichiesta = reader.ReadElementString("vr")

            ' A fresh list replaces any existing elements, so loading does not append to earlier
            ' content.
            Me.ElementiVerificati = New List(Of clElementoVerificatoValorePrima)
            reader.ReadStartElement("elementi")
            Dim newElV As clElementoVerificatoValorePrima
            ' The loop runs while the reader sits on an elV node, so each element's ReadXml must
            ' move the reader past its own elV element for the loop to end.
            While reader.Name = "elV"
                newElV = New clElementoVerificatoValorePrima
                newElV.ReadXml(reader)
                Me.ElementiVerificati.Add(newElV)
                newElV = Nothing
            End While
            ' An empty list is written as a self-closing elementi element, which has no end tag;
            ' checking the name and node type reads the end tag only when one is present.
            If reader.Name = "elementi" Then
                If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

        End Sub

    #End Region

    #Region "SCRITTURA XML"


        ''' <summary>
        ''' The serializer writes the wrapper element itself, so only the content is written here.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            ToXml(writer)

        End Sub


        Protected Overridable Sub ToXml(writer As System.Xml.XmlWriter)
            On Error Resume Next

            ' An empty or Nothing Tag is not written, which matches the conditional read in
            ' FromXml.
            If Not String.IsNullOrEmpty(Me.Tag) Then writer.WriteElementString("t", Me.Tag)
            ' The Boolean is converted implicitly to its text form, True or False.
            writer.WriteElementString("vr", Me.VerificaRichiesta)

            writer.WriteStartElement("elementi")
            For Each actElV As clElementoVerificatoValorePrima In Me.ElementiVerificati
                actElV.WriteXml(writer)
            Next

            ' With no elements, the writer emits a self-closing elementi tag, which the
            ' end-of-list check in FromXml handles.
            writer.WriteEndElement()

        End Sub

    #End Region

    End Class


#End Region

#Region "Verifica check list"

    ''' <summary>
    ''' Classe per verificare una check list di elementi
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    <Serializable>
    Public Class clVerificaCheckList
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' Tag
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Tag As String = String.Empty

        ''' <summary>
        ''' Verifica richiesta
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificaRichiesta As Boolean = False

        ''' <summary>
        ''' Elementi verificati
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ElementiVerificati As New List(Of clElementoVerificatoCheckList)

        ''' <summary>
        ''' Indica se la check li è stata verificata
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Verificata As Boolean = False


    #Region "LETTURA XML"


        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            ' Uses the same wrapper handling as clVerificaValorePrima: the start tag is consumed
            ' here, FromXml reads the content, and the end tag is consumed only if the reader is
            ' on an end element.
            reader.ReadStartElement()

            FromXml(reader)

            If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()


        End Sub


        ''' <summary>
        ''' Field order here is t, vr, vv, elementi, and it must stay identical to ToXml; unlike in
        ''' clVerificaValorePrima, Verificata is stored and read back rather than computed from the
        ''' elements.
        ''' </summary>
        Protected Overridable Sub FromXml(reader As System.Xml.XmlReader)
            On Error Resume Next

            If reader.Name = "t" Then Me.Tag = reader.ReadElementString("t")

            Me.VerificaRichiesta = reader.ReadElementString("vr")
            ' If vv is missing or unreadable, the error is skipped and Verificata keeps its
            ' previous value.
            Me.Verificata = reader.ReadElementString("vv")

            Me.ElementiVerificati = New List(Of clElementoVerificatoCheckList)

            reader.ReadStartElement("elementi")

            Dim newElV As clElementoVerificatoCheckList
            ' As in clVerificaValorePrima, each element's ReadXml must advance past its elV node,
            ' or the loop does not end.
            While reader.Name = "elV"
                newElV = New clElementoVerificatoCheckList
                newElV.ReadXml(reader)
                Me.ElementiVerificati.Add(newElV)
                newElV = Nothing

            End While
            ' Reads the closing elementi tag only when one is present; the self-closing elementi
            ' written for an empty list has none.
            If reader.Name = "elementi" Then
                If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

        End Sub

    #End Region

    #Region "SCRITTURA XML"


        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            ToXml(writer)

        End Sub


        ''' <summary>
        ''' Writes t only when Tag is non-empty, then vr, vv and the elements, in the order FromXml
        ''' reads them.
        ''' </summary>
        Protected Overridable Sub ToXml(writer As System.Xml.XmlWriter)
            On Error Resume Next

            If Not String.IsNullOrEmpty(Me.Tag) Then writer.WriteElementString("t", Me.Tag)
            writer.WriteElementString("vr", Me.VerificaRichiesta)
            ' The stored flag is written as it is; it is not recomputed from ElementiVerificati.
            writer.WriteElementString("vv", Me.Verificata)

            writer.WriteStartElement("elementi")
            For Each actElV As clElementoVerificatoCheckList In Me.ElementiVerificati
                actElV.WriteXml(writer)
            Next

            writer.WriteEndElement()

        End Sub

    #End Region

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            ' No schema is supplied; ReadXml and WriteXml alone define the format.
            Return Nothing
        End Function
    End Class
#End Region

#Region "Verifica rendimenti impianti"
    ''' <summary>
    ''' Groups three clVerifica checks. When Eta is required, it alone determines the counts and the
    ''' result; otherwise EfficienzaPdc and RendimentoCaldaia are combined. Unlike the classes
    ''' above, it does not implement IXmlSerializable.
    ''' </summary>
    <Serializable>
    Public Class clVerificaRendimentiImpianti
        ''' <summary>
        ''' Verifica richiesta
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificaRichiesta As Boolean = False

        ''' <summary>
        ''' Elementi verificati
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EfficienzaPdc As New clVerifica

        ''' <summary>
        ''' Elementi verificati
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RendimentoCaldaia As New clVerifica
        Public Property Eta As New clVerifica

        ''' <summary>
        ''' Tag
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Tag As String = String.Empty

        Public Sub New()
        End Sub
        Public ReadOnly Property NrVerifiche As Integer
            Get
                ' Eta takes precedence whenever it is required; for example, with Eta not required
                ' and EfficienzaPdc and RendimentoCaldaia reporting 2 and 1 checks, the result is
                ' 3.
                If Me.Eta.VerificaRichiesta = True Then
                    Return Me.Eta.NrVerifiche
                Else
                    Return Me.EfficienzaPdc.NrVerifiche + Me.RendimentoCaldaia.NrVerifiche
                End If
            End Get
        End Property
        ''' <summary>
        ''' Restituisce il numero delle verifiche eseguite
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NrVerificati As Integer
            Get
                ' Applies the same Eta-first rule as NrVerifiche, so both counts refer to the same
                ' checks.
                If Me.Eta.VerificaRichiesta = True Then
                    Return Me.Eta.NrVerificati
                Else
                    Return Me.EfficienzaPdc.NrVerificati + Me.RendimentoCaldaia.NrVerificati
                End If
            End Get
        End Property
        ''' <summary>
        ''' Restituisce true se la verifica risulta eseguita correttamente
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Verificata As Boolean
            Get
                If Me.Eta.VerificaRichiesta = True Then
                    Return Me.Eta.Verificata
                Else
                    ' Both remaining checks must pass; their VerificaRichiesta flags are not
                    ' consulted here.
                    Return Me.EfficienzaPdc.Verificata AndAlso Me.RendimentoCaldaia.Verificata
                End If
            End Get
        End Property
    End Class
#End Region
#Region "Verifiche"
    ''' <summary>
    ''' Abstract collection of all individual compliance checks; because the constructor is
    ''' protected, only derived classes can be instantiated.
    ''' </summary>
    <Serializable>
    Public MustInherit Class clVerifiche
        Inherits clVerificheBase


        Protected Sub New()
        End Sub

        Public Overrides ReadOnly Property Verificato As Boolean
            Get
                ' The base class result is a precondition: if it fails, none of the checks below
                ' are evaluated.
                If MyBase.Verificato = False Then Return False


                ' A check counts only when its VerificaRichiesta is True; a check that is not
                ' required never makes the overall result fail, whatever its own outcome.
                If Me.CondensaSuperficiale.VerificaRichiesta = True AndAlso Me.CondensaSuperficiale.Verificata = False Then Return False
                If Me.CondensaInterstiziale.VerificaRichiesta = True AndAlso Me.CondensaInterstiziale.Verificata = False Then Return False
                If Me.TrasmittanzaStrutture.VerificaRichiesta = True AndAlso Me.TrasmittanzaStrutture.Verificata = False Then Return False
                If Me.HprimoT.VerificaRichiesta = True AndAlso Me.HprimoT.Verificata = False Then Return False
                If Me.TrasmissioneSolare.VerificaRichiesta = True AndAlso Me.TrasmissioneSolare.Verificata = False Then Return False
                If Me.Muffa.VerificaRichiesta = True AndAlso Me.Muffa.Verificata = False Then Return False
                ' Muffa also fails when it is required and has no elements, whatever its own
                ' Verificata returns.
                If Me.Muffa.VerificaRichiesta = True AndAlso Me.Muffa.ElementiVerificati.Count = 0 Then Return False

                'nuove verifiche LR 13 comune di Milano
                If Me.Milano_Ep.VerificaRichiesta = True AndAlso Me.Milano_Ep.Verificata = False Then Return False
                ' Milano_Trasmittanza is a clVerificaValorePrima, whose Verificata passes when no
                ' element is marked VerificaOK, so unlike Muffa, an empty required list does not
                ' fail here.
                If Me.Milano_Trasmittanza.VerificaRichiesta = True AndAlso Me.Milano_Trasmittanza.Verificata = False Then Return False
                If Me.Milano_Sfasamento.VerificaRichiesta = True AndAlso Me.Milano_Sfasamento.Verificata = False Then Return False
                If Me.Milano_Attenuazione.VerificaRichiesta = True AndAlso Me.Milano_Attenuazione.Verificata = False Then Return False

                ' Reached only when the base check passed and no required check failed.
                Return True
            End Get
        End Property
        Public Property CondensaSuperficiale As New clVerifica
        Public Property CondensaInterstiziale As New clVerifica
        Public Property TrasmittanzaStrutture As New clVerificaTrasmittanza


        Public Property HprimoT As New clVerifica
        ''' <summary>
        ''' Verificare il rispetto della normativa su trasmissione solare
        ''' </summary>
        ''' <remarks>LINEE GUIDA PER LA CERTIFICAZIONE ENERGETICA DEGLI EDIFICI DI NUOVA COSTRUZIONE E SOTTOPOSTI A RISTRUTTURAZIONI RILEVANTI</remarks>
        Public Property TrasmissioneSolare As New clVerifica

        Public Property Muffa As New clVerifica

        '*Nuove verifiche LR 13 Comune di Milano
        Public Property Milano_Ep As New clVerifica
        ''' <summary>
        ''' This is the only check using clVerificaValorePrima, whose result is derived from its
        ''' elements; the other Milano checks are clVerifica.
        ''' </summary>
        Public Property Milano_Trasmittanza As New clVerificaValorePrima
        Public Property Milano_Sfasamento As New clVerifica
        Public Property Milano_Attenuazione As New clVerifica
    End Class

#End Region

#End Region

End Namespace
