' Stores two sets of Single values laid out as day-by-hour grids and converts each set to and from
' XML. Each class keeps its grids as public 31 × 24 arrays, with indexed properties that reach the
' same cells, so code may use either. The first class adds scalars and writes only values that
' differ from their defaults. The second writes every cell. In both classes, ReadXml tests only
' the element the reader is on, in the exact order WriteXml emits them, so the two methods must
' change together.
Imports TERMOLOG.Strumenti.clsTempi
Imports TERMOLOG.Strumenti.cHash
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.Strumenti.cCalcolaIrraggiamento
Imports System.xml
Imports Meta.Numerics

Namespace Edificio

    ''' <summary>
    ''' Holds six scalars, three corrections and ten grids. Its default indexer makes obj(i, j) the
    ''' same as DeltaTeta(i, j), and its XML is a single element named "c".
    ''' </summary>
    <Serializable()>
    Public Class clDispersione_OUTPUT_PRO_C

        ''' <summary>
        ''' Defaults to 1 while every other scalar defaults to 0. WriteXml leaves out a btrx of 1,
        ''' so a fresh instance reads that case back as its default.
        ''' </summary>
        Public Property btrx As Single = 1

        ''' <summary>
        ''' In XML, Peso, deltaTem and deltaTes are "_b", "_c" and "_d", written after btrx as "_a".
        ''' The three corrections are "c1" to "c3" and are written after the whole grid, not with
        ''' these.
        ''' </summary>
        Public Property Peso As Single = 0
        Public Property deltaTem As Single = 0
        Public Property deltaTes As Single = 0
        Public Property correzioneColore As Single = 0
        Public Property correzioneLatitudine As Single = 0
        Public Property correzioneEscursione As Single = 0



        ''' <summary>
        ''' Bounds of 30 and 23 give days 0 to 30 by hours 0 to 23, which is 744 cells per grid. An
        ''' index outside these throws IndexOutOfRangeException, through the indexed properties as
        ''' well, because pFi_Tr(2, 5) and Fi_Tr(2, 5) are the same cell.
        ''' </summary>
        Public pDeltaTeta(30, 23) As Single
        Public pFi_Tr(30, 23) As Single
        ''' <summary>
        ''' In each cell's XML, g_gl_sh comes first as "a", ahead of DeltaTeta ("b") and Fi_Tr
        ''' ("c"). The rest follow in field order as "d" to "i", and Fi_Irr is "l", with no "j" or
        ''' "k".
        ''' </summary>
        Public pg_gl_sh(30, 23) As Single
        Public pfshi(30, 23) As Single
        Public pBetaOmbre(30, 23) As Single
        Public pAreaOmbreggiata_H(30, 23) As Single
        Public pAreaOmbreggiata_V(30, 23) As Single
        Public pAreaAlNettoOmbreggiamenti(30, 23) As Single
        Public pfattoreAccumulo_Irr(30, 23) As Single
        Public pFi_Irr(30, 23) As Single

        ''' <summary>
        ''' ff and g_gl are "_e" and "_f" in XML. They are written and read right after deltaTes,
        ''' before the grid.
        ''' </summary>
        Public Property ff As Single = 0
        Public Property g_gl As Single = 0

        ''' <summary>
        ''' Default makes this the class indexer, so obj(3, 14) reads or writes pDeltaTeta(3, 14).
        ''' XmlIgnore tells XmlSerializer to skip it.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()>
        Default Public Property DeltaTeta(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pDeltaTeta(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pDeltaTeta(giorno, ora) = value
            End Set
        End Property


        ''' <summary>
        ''' Like every indexed property here, it does no checking: giorno and ora go straight to the
        ''' array, and the value is stored as given.
        ''' </summary>
        Public Property Fi_Tr(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pFi_Tr(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pFi_Tr(giorno, ora) = value
            End Set
        End Property

        Public Property g_gl_sh(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pg_gl_sh(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pg_gl_sh(giorno, ora) = value
            End Set
        End Property

        Public Property fshi(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pfshi(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pfshi(giorno, ora) = value
            End Set
        End Property

        Public Property BetaOmbre(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pBetaOmbre(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pBetaOmbre(giorno, ora) = value
            End Set
        End Property

        Public Property AreaOmbreggiata_H(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pAreaOmbreggiata_H(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pAreaOmbreggiata_H(giorno, ora) = value
            End Set
        End Property

        Public Property AreaOmbreggiata_V(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pAreaOmbreggiata_V(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pAreaOmbreggiata_V(giorno, ora) = value
            End Set
        End Property

        Public Property AreaAlNettoOmbreggiamenti(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pAreaAlNettoOmbreggiamenti(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pAreaAlNettoOmbreggiamenti(giorno, ora) = value
            End Set
        End Property

        Public Property fattoreAccumulo_Irr(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pfattoreAccumulo_Irr(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pfattoreAccumulo_Irr(giorno, ora) = value
            End Set
        End Property

        Public Property Fi_Irr(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pFi_Irr(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pFi_Irr(giorno, ora) = value
            End Set
        End Property

        ''' <summary>
        ''' Fills only the values whose elements are present and leaves the rest as they were. Call
        ''' it on a fresh instance, whose grids are all 0, so that values left out by WriteXml come
        ''' back as their defaults.
        ''' </summary>
        Sub ReadXml(reader As XmlReader)
            'su errore di lettura passa oltre
            On Error Resume Next
            ' Acts only when the reader is already on the "c" start tag. Otherwise nothing is
            ' consumed and the reader is not moved. An empty "c", as older files hold for an
            ' all-zero result, is stepped over so the parent's end tag stays for the caller.
            If reader.Name = "c" AndAlso reader.IsEmptyElement Then
                reader.Read()
                Exit Sub
            End If
            If reader.Name = "c" Then
                ' ReadStartElement checks the name and moves to the first child, so from here each
                ' If tests whatever element the reader now sits on.
                reader.ReadStartElement("c")
                If reader.Name = "_a" Then
                    ' Each scalar is optional but must come in the order "_a" to "_f". A failed
                    ' test leaves the reader in place for the next one. Val parses with "." as the
                    ' decimal separator in any culture, which matches Str in WriteXml, and gives 0
                    ' for text that does not start with a number.
                    Me.btrx = Val(reader.ReadElementString("_a"))
                End If
                If reader.Name = "_b" Then
                    Me.Peso = Val(reader.ReadElementString("_b"))
                End If
                If reader.Name = "_c" Then
                    Me.deltaTem = Val(reader.ReadElementString("_c"))
                End If
                If reader.Name = "_d" Then
                    Me.deltaTes = Val(reader.ReadElementString("_d"))
                End If
                If reader.Name = "_e" Then
                    Me.ff = Val(reader.ReadElementString("_e"))
                End If
                If reader.Name = "_f" Then
                    Me.g_gl = Val(reader.ReadElementString("_f"))
                End If
                Dim ch As String = ""
                ' The "s" marker means day and hour are separated by "_". Older files have no
                ' marker and no separator, so there day 1 hour 11 and day 11 hour 1 share a name.
                Dim sep As String = ""
                If reader.Name = "s" Then
                    ' Its content is discarded; only its presence matters.
                    reader.ReadElementString("s")
                    sep = "_"
                End If
                ' Cells are walked day then hour, as WriteXml writes them. Within a cell the
                ' letters are tested in write order, so one pass can consume up to ten consecutive
                ' elements. A read always makes 744 × 10 = 7440 name tests, whatever the file
                ' holds. An element that is not where the loop expects it is never consumed: the
                ' reader stays on it, every later test fails, and the remaining fields keep their
                ' values.
                For i = 0 To 30
                    For j = 0 To 23
                        ' The cell suffix is day, separator, hour. Day 3, hour 14 gives "3_14", so
                        ' the names are "a3_14", "b3_14" and so on ("a314" in older files).
                        ch = i.ToString + sep + j.ToString

                        If reader.Name = "a" & ch Then
                            ' With no name given, ReadElementString returns the current element's
                            ' text and moves past its end tag.
                            Me.g_gl_sh(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "b" & ch Then
                            Me.DeltaTeta(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "c" & ch Then
                            Me.Fi_Tr(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "d" & ch Then
                            Me.fshi(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "e" & ch Then
                            Me.BetaOmbre(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "f" & ch Then
                            Me.AreaOmbreggiata_H(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "g" & ch Then
                            Me.AreaOmbreggiata_V(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "h" & ch Then
                            Me.AreaAlNettoOmbreggiamenti(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "i" & ch Then
                            Me.fattoreAccumulo_Irr(i, j) = Val(reader.ReadElementString())
                        End If
                        If reader.Name = "l" & ch Then
                            Me.Fi_Irr(i, j) = Val(reader.ReadElementString())
                        End If
                    Next
                Next
                ' The corrections follow the grid, as in WriteXml. "c1" to "c3" cannot clash with
                ' grid names, because those have a day and an hour after the letter, as in "c0_0"
                ' or, in older files, "c00".
                If reader.Name = "c1" Then
                    Me.correzioneColore = Val(reader.ReadElementString())
                End If
                If reader.Name = "c2" Then
                    Me.correzioneLatitudine = Val(reader.ReadElementString())
                End If
                If reader.Name = "c3" Then
                    Me.correzioneEscursione = Val(reader.ReadElementString())
                End If
                ' ReadEndElement consumes the closing "c". If an unmatched element is still
                ' current it throws, and On Error Resume Next lets the method return with the
                ' reader still inside "c".
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes only non-zero values, but btrx only when it is not 1. An all-zero result with a
        ''' btrx of 1 gives a "c" element holding only the "s" marker. The largest
        ''' output has 6 scalars, the marker, 31 × 24 × 10 = 7440 grid elements and 3 corrections.
        ''' </summary>
        Sub WriteXml(writer As XmlWriter)
            'su errore di lettura passa oltre
            On Error Resume Next
            writer.WriteStartElement("c")
            ' btrx is compared with its own default of 1. A btrx of 0 is therefore written as
            ' "_a", while the other scalars at 0 are dropped.
            If Me.btrx <> 1 Then
                ' Str formats with "." as the decimal separator and a leading space for values
                ' that are not negative. For example, 2.5 becomes " 2.5", which Val in ReadXml
                ' reads back as 2.5.
                writer.WriteElementString("_a", Str(Me.btrx))
            End If
            If Me.Peso <> 0 Then
                writer.WriteElementString("_b", Str(Me.Peso))
            End If
            If Me.deltaTem <> 0 Then
                writer.WriteElementString("_c", Str(Me.deltaTem))
            End If
            If Me.deltaTes <> 0 Then
                writer.WriteElementString("_d", Str(Me.deltaTes))
            End If
            If Me.ff <> 0 Then
                writer.WriteElementString("_e", Str(Me.ff))
            End If
            If Me.g_gl <> 0 Then
                writer.WriteElementString("_f", Str(Me.g_gl))
            End If
            Dim ch As String = ""
            ' The marker tells ReadXml that day and hour are separated by "_".
            writer.WriteElementString("s", "0")
            ' This is the same day-then-hour, "a"-to-"l" order that ReadXml walks. With the "_"
            ' separator, day 1 hour 11 is "a1_11" and day 11 hour 1 is "a11_1".
            For i = 0 To 30
                For j = 0 To 23
                    ch = i.ToString + "_" + j.ToString

                    ' Only an exact 0 is left out, so negative values are written too.
                    If Me.g_gl_sh(i, j) <> 0 Then
                        writer.WriteElementString("a" & ch, Str(Me.g_gl_sh(i, j)))
                    End If
                    If Me.DeltaTeta(i, j) <> 0 Then
                        writer.WriteElementString("b" & ch, Str(Me.DeltaTeta(i, j)))
                    End If
                    If Me.Fi_Tr(i, j) <> 0 Then
                        writer.WriteElementString("c" & ch, Str(Me.Fi_Tr(i, j)))
                    End If
                    If Me.fshi(i, j) <> 0 Then
                        writer.WriteElementString("d" & ch, Str(Me.fshi(i, j)))
                    End If
                    If Me.BetaOmbre(i, j) <> 0 Then
                        writer.WriteElementString("e" & ch, Str(Me.BetaOmbre(i, j)))
                    End If
                    If Me.AreaOmbreggiata_H(i, j) <> 0 Then
                        writer.WriteElementString("f" & ch, Str(Me.AreaOmbreggiata_H(i, j)))
                    End If
                    If Me.AreaOmbreggiata_V(i, j) <> 0 Then
                        writer.WriteElementString("g" & ch, Str(Me.AreaOmbreggiata_V(i, j)))
                    End If
                    If Me.AreaAlNettoOmbreggiamenti(i, j) <> 0 Then
                        writer.WriteElementString("h" & ch, Str(Me.AreaAlNettoOmbreggiamenti(i, j)))
                    End If
                    If Me.fattoreAccumulo_Irr(i, j) <> 0 Then
                        writer.WriteElementString("i" & ch, Str(Me.fattoreAccumulo_Irr(i, j)))
                    End If
                    If Me.Fi_Irr(i, j) <> 0 Then
                        writer.WriteElementString("l" & ch, Str(Me.Fi_Irr(i, j)))
                    End If
                Next
            Next
            ' The corrections go last, after every grid element, in the order ReadXml tests them.
            If Me.correzioneColore <> 0 Then
                writer.WriteElementString("c1", Str(Me.correzioneColore))
            End If
            If Me.correzioneLatitudine <> 0 Then
                writer.WriteElementString("c2", Str(Me.correzioneLatitudine))
            End If
            If Me.correzioneEscursione <> 0 Then
                writer.WriteElementString("c3", Str(Me.correzioneEscursione))
            End If
            ' Under On Error Resume Next, a write call that fails is skipped and the method goes
            ' on with the next one.
            writer.WriteEndElement()
        End Sub


    End Class

    ''' <summary>
    ''' Holds eight grids with the same 31 × 24 bounds, and its default indexer maps obj(i, j) to
    ''' CosTeta. Unlike clDispersione_OUTPUT_PRO_C, it writes every cell, zeros included, inside an
    ''' element named after the class.
    ''' </summary>
    <Serializable()>
    Public Class clDispersione_OUTPUT_PRO_C_Irr
        Public pCosTeta(30, 23) As Single
        Public pRb(30, 23) As Single
        Public pa(30, 23) As Single
        Public pIib(30, 23) As Single
        Public pIid_sky(30, 23) As Single
        Public pIid_g(30, 23) As Single
        Public pIid(30, 23) As Single
        Public pIi(30, 23) As Single

        <Xml.Serialization.XmlIgnore()>
        Default Public Property CosTeta(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pCosTeta(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pCosTeta(giorno, ora) = value
            End Set
        End Property


        Public Property Rb(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pRb(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pRb(giorno, ora) = value
            End Set
        End Property

        Public Property a(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pa(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pa(giorno, ora) = value
            End Set
        End Property

        Public Property Iib(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pIib(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pIib(giorno, ora) = value
            End Set
        End Property

        Public Property Iid_sky(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pIid_sky(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pIid_sky(giorno, ora) = value
            End Set
        End Property

        Public Property Iid_g(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pIid_g(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pIid_g(giorno, ora) = value
            End Set
        End Property

        Public Property Iid(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pIid(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pIid(giorno, ora) = value
            End Set
        End Property

        Public Property Ii(ByVal giorno As Integer, ByVal ora As Integer) As Single
            Get
                Return Me.pIi(giorno, ora)
            End Get

            Set(ByVal value As Single)
                Me.pIi(giorno, ora) = value
            End Set
        End Property

        Sub ReadXml(reader As XmlReader)
            'su errore di lettura passa oltre
            On Error Resume Next
            If reader.Name = "clDispersione_OUTPUT_PRO_C_Irr" Then
                reader.ReadStartElement("clDispersione_OUTPUT_PRO_C_Irr")
                ' The "s" marker selects the layout in which each name ends with the day and the
                ' hour. Without it, the file holds bare field names, one per field per cell.
                If reader.Name = "s" Then
                    reader.ReadElementString("s")
                    Dim ch As String
                    For i = 0 To 30
                        For j = 0 To 23
                            ' Day and hour are run together here, so day 1 hour 11 and day 11 hour
                            ' 1 both give "CosTeta111". WriteXml emits every cell in this loop's
                            ' order, so each element is still taken by the cell the loop is on
                            ' when it is reached.
                            ch = i.ToString + j.ToString

                            ' Within a cell, fields must come as CosTeta, Rb, a, Iib, Iid_sky,
                            ' Iid_g, Iid, Ii. The test is on the whole name, so "Iid00" does not
                            ' match "Iid_sky00" and "Ii00" does not match "Iib00".
                            If reader.Name = "CosTeta" & ch Then
                                Me.CosTeta(i, j) = Val(reader.ReadElementString("CosTeta" & ch))
                            End If
                            If reader.Name = "Rb" & ch Then
                                Me.Rb(i, j) = Val(reader.ReadElementString("Rb" & ch))
                            End If
                            If reader.Name = "a" & ch Then
                                Me.a(i, j) = Val(reader.ReadElementString("a" & ch))
                            End If
                            If reader.Name = "Iib" & ch Then
                                Me.Iib(i, j) = Val(reader.ReadElementString("Iib" & ch))
                            End If
                            If reader.Name = "Iid_sky" & ch Then
                                Me.Iid_sky(i, j) = Val(reader.ReadElementString("Iid_sky" & ch))
                            End If
                            If reader.Name = "Iid_g" & ch Then
                                Me.Iid_g(i, j) = Val(reader.ReadElementString("Iid_g" & ch))
                            End If
                            If reader.Name = "Iid" & ch Then
                                Me.Iid(i, j) = Val(reader.ReadElementString("Iid" & ch))
                            End If
                            If reader.Name = "Ii" & ch Then
                                Me.Ii(i, j) = Val(reader.ReadElementString("Ii" & ch))
                            End If
                        Next
                    Next
                Else
                    ' In this layout a value's cell is known only from its position. Each cell
                    ' takes the next element of each field in turn, and a cell whose element is
                    ' absent keeps its current value.
                    For i = 0 To 30
                        For j = 0 To 23
                            If reader.Name = "CosTeta" Then
                                Me.CosTeta(i, j) = Val(reader.ReadElementString("CosTeta"))
                            End If
                            If reader.Name = "Rb" Then
                                Me.Rb(i, j) = Val(reader.ReadElementString("Rb"))
                            End If
                            If reader.Name = "a" Then
                                Me.a(i, j) = Val(reader.ReadElementString("a"))
                            End If
                            If reader.Name = "Iib" Then
                                Me.Iib(i, j) = Val(reader.ReadElementString("Iib"))
                            End If
                            If reader.Name = "Iid_sky" Then
                                Me.Iid_sky(i, j) = Val(reader.ReadElementString("Iid_sky"))
                            End If
                            If reader.Name = "Iid_g" Then
                                Me.Iid_g(i, j) = Val(reader.ReadElementString("Iid_g"))
                            End If
                            If reader.Name = "Iid" Then
                                Me.Iid(i, j) = Val(reader.ReadElementString("Iid"))
                            End If
                            If reader.Name = "Ii" Then
                                Me.Ii(i, j) = Val(reader.ReadElementString("Ii"))
                            End If
                        Next
                    Next
                End If
                ' Closes the class element. It throws if the reader is not on that end tag, and On
                ' Error Resume Next passes over the error.
                reader.ReadEndElement()
            End If
        End Sub

        Sub WriteXml(writer As XmlWriter)
            'su errore di lettura passa oltre
            On Error Resume Next
            ' Nothing is skipped, so one call writes the marker plus 31 × 24 × 8 = 5952 value
            ' elements.
            writer.WriteStartElement("clDispersione_OUTPUT_PRO_C_Irr")
            ' Written on every call, so output from this method is read by the suffixed branch of
            ' ReadXml.
            writer.WriteElementString("s", "0")
            Dim ch As String
            For i = 0 To 30
                For j = 0 To 23
                    ' Day 3 hour 14 gives "314", so that cell's first element is "CosTeta314".
                    ch = i.ToString + j.ToString

                    writer.WriteElementString("CosTeta" & ch, Str(Me.CosTeta(i, j)))
                    writer.WriteElementString("Rb" & ch, Str(Me.Rb(i, j)))
                    writer.WriteElementString("a" & ch, Str(Me.a(i, j)))
                    writer.WriteElementString("Iib" & ch, Str(Me.Iib(i, j)))
                    writer.WriteElementString("Iid_sky" & ch, Str(Me.Iid_sky(i, j)))
                    writer.WriteElementString("Iid_g" & ch, Str(Me.Iid_g(i, j)))
                    writer.WriteElementString("Iid" & ch, Str(Me.Iid(i, j)))
                    writer.WriteElementString("Ii" & ch, Str(Me.Ii(i, j)))
                Next
            Next
            writer.WriteEndElement()
        End Sub
    End Class

End Namespace
