' Holds four choices (distribution type, number of floors, riser period and insulation grade) plus
' a Generazione value, and turns the first four into the Eta_d coefficient by a fixed table
' lookup. The properties are the only state: Eta_d is recomputed on every read and never stored.
' Two XML forms exist. Under XmlSerializer the stored properties are attributes a1 to a5. ReadXml
' and WriteXml instead use a RendimentiConsip element with Distr, Piani, Montanti, Isol and Gen
' attributes, and write the enums as integers.
Imports RensaTra.Serializzatore
''' <summary>
''' Contiene i dati dei calcoli del tablo consip
''' Procedura per il calcolo del Rendimento Globale medio stagionale ηg delle vecchie caldaie installate
''' Tabella tratta dalla Linea Guida sulla gestione energetica - Manutenzione degli Impianti Termici - settembre 2007 edito dall’Enea e dalla Conferenza delle Regioni
''' </summary>
<Serializable(), Xml.Serialization.XmlRoot("RendimentiConsip")> Public Class clRendimentiConsip
    Implements ICloneable

    ''' <summary>
    ''' WriteXml stores enum members by their integer position, so reordering or inserting members
    ''' in these enums changes the meaning of files already saved.
    ''' </summary>
    Enum E_DISTRIBUZIONE
        ''' <summary>
        ''' Distribuzione Verticale
        ''' </summary>
        Verticale
        ''' <summary>
        ''' Distribuzione Orizzontale
        ''' </summary>
        Orizzontale
    End Enum
    Enum E_MONTANTI
        ''' <summary>
        ''' Dopo il 1993
        ''' </summary>
        dopo_1993
        ''' <summary>
        ''' Tra il 1977 e il 1993
        ''' </summary>
        tra_1993_1977
        ''' <summary>
        ''' Prima del 1977
        ''' </summary>
        prima_1977
    End Enum
    Enum E_ISOLAMENTO
        ''' <summary>
        ''' Isolamenti Insufficienti
        ''' </summary>
        Insufficiente
        ''' <summary>
        ''' Isolamenti Medi
        ''' </summary>
        Medio
        ''' <summary>
        ''' Isolamenti Discreti
        ''' </summary>
        Discreto
        ''' <summary>
        ''' Isolamenti à Legge 10
        ''' </summary>
        Legge10
    End Enum

    Sub New()

    End Sub

    <Xml.Serialization.XmlAttribute("a1")> Public Property Distribuzione As E_DISTRIBUZIONE = E_DISTRIBUZIONE.Verticale
    ''' <summary>
    ''' Only values 1 to 4 get their own rows in the vertical table, and anything else falls to the
    ''' last row; the horizontal table splits at 3.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("a2")> Public Property NrPiani As Integer = 1
    <Xml.Serialization.XmlAttribute("a3")> Public Property Montanti As E_MONTANTI = E_MONTANTI.dopo_1993
    <Xml.Serialization.XmlAttribute("a4")> Public Property GradoIsolamento As E_ISOLAMENTO = E_ISOLAMENTO.Insufficiente
    ''' <summary>
    ''' The lookup goes first by Distribuzione. Vertical distribution then goes by Montanti, then by
    ''' NrPiani, then by GradoIsolamento. Horizontal distribution ignores Montanti and uses only
    ''' whether NrPiani is at most 3, together with the insulation grade. The table values are
    ''' Double literals narrowed to Single on return.
    ''' </summary>
    <Xml.Serialization.XmlIgnore> Public Overloads ReadOnly Property Eta_d As Single
        Get
            Select Case Me.Distribuzione
                Case E_DISTRIBUZIONE.Verticale
                    Select Case Me.Montanti
                        Case E_MONTANTI.dopo_1993
                            ' For risers after 1993 the insulation grade is not consulted; for
                            ' example, 2 floors gives 0.947 whatever GradoIsolamento is.
                            Select Case Me.NrPiani
                                Case 1 : Return 0.936
                                Case 2 : Return 0.947
                                Case 3 : Return 0.958
                                Case 4 : Return 0.969
                                Case Else : Return 0.98
                            End Select
                        Case E_MONTANTI.tra_1993_1977
                            ' Example: risers between 1977 and 1993, 3 floors and Medio insulation
                            ' return 0.917.
                            Select Case Me.NrPiani
                                Case 1
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.856
                                        Case E_ISOLAMENTO.Medio : Return 0.868
                                        Case E_ISOLAMENTO.Discreto : Return 0.88
                                        Case E_ISOLAMENTO.Legge10 : Return 0.908
                                    End Select
                                Case 2
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.889
                                        Case E_ISOLAMENTO.Medio : Return 0.901
                                        Case E_ISOLAMENTO.Discreto : Return 0.913
                                        Case E_ISOLAMENTO.Legge10 : Return 0.925
                                    End Select
                                Case 3
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.904
                                        Case E_ISOLAMENTO.Medio : Return 0.917
                                        Case E_ISOLAMENTO.Discreto : Return 0.927
                                        Case E_ISOLAMENTO.Legge10 : Return 0.939
                                    End Select
                                Case 4
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.915
                                        Case E_ISOLAMENTO.Medio : Return 0.927
                                        Case E_ISOLAMENTO.Discreto : Return 0.938
                                        Case E_ISOLAMENTO.Legge10 : Return 0.949
                                    End Select
                                ' Case Else takes 5 or more floors, and also 0 or negative counts,
                                ' which get the same row as 5 or more.
                                Case Else
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.922
                                        Case E_ISOLAMENTO.Medio : Return 0.934
                                        Case E_ISOLAMENTO.Discreto : Return 0.943
                                        Case E_ISOLAMENTO.Legge10 : Return 0.955
                                    End Select
                            End Select
                        Case E_MONTANTI.prima_1977
                            Select Case Me.NrPiani
                                Case 1
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.824
                                        Case E_ISOLAMENTO.Medio : Return 0.851
                                        Case E_ISOLAMENTO.Discreto : Return 0.876
                                        Case E_ISOLAMENTO.Legge10 : Return 0.901
                                    End Select
                                Case 2
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.876
                                        Case E_ISOLAMENTO.Medio : Return 0.901
                                        Case E_ISOLAMENTO.Discreto : Return 0.925
                                        Case E_ISOLAMENTO.Legge10 : Return 0.913
                                    End Select
                                Case 3
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.889
                                        Case E_ISOLAMENTO.Medio : Return 0.913
                                        Case E_ISOLAMENTO.Discreto : Return 0.936
                                        Case E_ISOLAMENTO.Legge10 : Return 0.925
                                    End Select
                                Case 4
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.901
                                        Case E_ISOLAMENTO.Medio : Return 0.913
                                        Case E_ISOLAMENTO.Discreto : Return 0.936
                                        Case E_ISOLAMENTO.Legge10 : Return 0.936
                                    End Select
                                Case Else
                                    Select Case Me.GradoIsolamento
                                        Case E_ISOLAMENTO.Insufficiente : Return 0.913
                                        Case E_ISOLAMENTO.Medio : Return 0.925
                                        Case E_ISOLAMENTO.Discreto : Return 0.947
                                        Case E_ISOLAMENTO.Legge10 : Return 0.947
                                    End Select
                            End Select
                    End Select
                Case E_DISTRIBUZIONE.Orizzontale
                    ' Example: horizontal distribution with 5 floors and Discreto insulation takes
                    ' the Else branch and returns 0.98; with 2 floors it would return 0.969.
                    If Me.NrPiani <= 3 Then
                        Select Case Me.GradoIsolamento
                            Case E_ISOLAMENTO.Insufficiente : Return 0.947
                            Case E_ISOLAMENTO.Medio : Return 0.958
                            Case E_ISOLAMENTO.Discreto : Return 0.969
                            Case E_ISOLAMENTO.Legge10 : Return 0.98
                        End Select
                    Else
                        Select Case Me.GradoIsolamento
                            Case E_ISOLAMENTO.Insufficiente : Return 0.958
                            Case E_ISOLAMENTO.Medio : Return 0.969
                            Case E_ISOLAMENTO.Discreto : Return 0.98
                            Case E_ISOLAMENTO.Legge10 : Return 0.99
                        End Select
                    End If
            End Select
            ' Reached only when an enum holds an integer outside its declared members, for example
            ' after loading an out-of-range value.
            Return 1
        End Get
    End Property
    ''' <summary>
    ''' Stored and copied with the rest, but Eta_d does not read it.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("a5")> Public Property Generazione As Single = 1

    Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "RendimentiConsip" Then
            ' Attributes are read before ReadStartElement because that call moves the reader off
            ' the element. With On Error Resume Next, a value that fails to convert leaves its
            ' property unchanged, and reading goes on with the next one.
            Me.Distribuzione = CType(reader.GetAttribute("Distr"), E_DISTRIBUZIONE)
            Me.NrPiani = reader.GetAttribute("Piani")
            Me.Montanti = CType(reader.GetAttribute("Montanti"), E_MONTANTI)
            Me.GradoIsolamento = CType(reader.GetAttribute("Isol"), E_ISOLAMENTO)
            ' Val pairs with Str in WriteXml: both use a dot as the decimal separator whatever the
            ' culture. For example, 0.85 is written as " .85" and Val reads it back as 0.85,
            ' ignoring the leading space.
            Me.Generazione = Val(reader.GetAttribute("Gen"))
            reader.ReadStartElement("RendimentiConsip")
            ' WriteXml writes no content, so the element is normally self-closing and
            ' ReadStartElement has already consumed it. This only consumes an end tag that follows
            ' directly.
            If reader.Name = "RendimentiConsip" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("RendimentiConsip")
        ' Enums and NrPiani are written as plain integers, which ReadXml converts back with CType.
        writer.WriteAttributeString("Distr", CType(Me.Distribuzione, Integer))
        writer.WriteAttributeString("Piani", CType(Me.NrPiani, Integer))
        writer.WriteAttributeString("Montanti", CType(Me.Montanti, Integer))
        writer.WriteAttributeString("Isol", CType(Me.GradoIsolamento, Integer))
        writer.WriteAttributeString("Gen", Str(Me.Generazione))
        writer.WriteEndElement()
    End Sub

    Function Clone() As Object Implements System.ICloneable.Clone
        ' Eta_d needs no copying because the copy recomputes it from the four stored choices.
        Return Serializzatore.Clone(Me, GetType(clRendimentiConsip))
    End Function
End Class
