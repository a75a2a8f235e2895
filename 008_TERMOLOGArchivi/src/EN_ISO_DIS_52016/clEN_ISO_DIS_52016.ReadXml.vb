' Solves the linear system held in MatA and VecB by Gauss-Jordan elimination with full pivoting,
' makes deep copies of the object, and rebuilds its state from a "MotoreOrario" XML element.
' GaussJordan works in place on MatA, VecB, Eln, Pln and nrHCmodes, and uses swap to reorder its
' index arrays. ReadXml walks the XML strictly in element order, filling scalar settings first and
' then the hourly arrays, structures, results and probe groups, each through the child class's own
' ReadXml. caricaEssenziali opens the zone file named by NomeFileCalcoloZona and pulls out only
' the calculation type and the air-temperature flag.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml

Namespace EN_ISO_DIS_52016
Partial Public Class clEN_ISO_DIS_52016
    Implements System.ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Solves MatA · X = VecB in place, for nrHCmodes right-hand-side columns at once, with 1-based
    ''' indices. Rows and columns are never moved in memory: l and c hold the current row and column
    ''' order, and every access goes through them. Returns False as soon as a zero pivot appears,
    ''' leaving MatA and VecB partly reduced.
    ''' </summary>
    Public Function GaussJordan() As Boolean

        Dim j, i, k, e, ec, r As Integer
        Dim p, pivot As Double
        Dim l(), c() As Integer
        ' One equation plus Pln(i) for each element i; e.g. Eln = 2 with Pln = 3 and 4 gives nrEq
        ' = 8.
        Dim nrEq As Integer = 1

        For i = 1 To Eln
            nrEq = nrEq + Pln(i)
        Next
        ' Index 0 of both arrays is unused; each starts as the identity order 1..nrEq.
        ReDim l(nrEq), c(nrEq)
        For k = 1 To nrEq
            l(k) = k
            c(k) = k
        Next

        ' Forward phase: after step k, column c(k) holds 1 on row l(k) and 0 on every later row.
        For k = 1 To nrEq - 1  '(realizzazione del triangolo)

            e = k
            ec = k
            ''****ricerca elemento pivot
            p = 0

            ' Full pivoting: the largest absolute entry is searched over the rows and columns
            ' from k on.
            For i = k To nrEq
                For j = k To nrEq

                    ' The strict > keeps the first maximum in scan order on ties; if every
                    ' remaining entry is 0, p stays 0 and e, ec stay at k.
                    If (Math.Abs(MatA(l(i), c(j))) > p) Then
                        p = Math.Abs(MatA(l(i), c(j)))
                        e = i
                        ec = j
                    End If
                Next
            Next

            xtest = MatA(2, 2)

            ''****si effettua lo scambio

            ''**Righe

            If (k <> e) Then
                ' Exchanging index entries instead of whole rows makes each swap constant-time.
                swap(l(e), l(k))

            End If

            ''**Colonne
            If (k <> ec) Then
                swap(c(ec), c(k))

            End If

            ' The pivot is the largest remaining absolute value, so a zero here means the whole
            ' remaining submatrix is zero and the system has no unique solution.
            If (MatA(l(k), c(k)) = 0) Then
                GaussJordan = False
                Exit Function
            End If

            ' One reciprocal, then multiplications, instead of a division per entry.
            pivot = 1 / MatA(l(k), c(k))

            ''estrazione elemento corrente di variabile 
            ''solita divisione per il pivot
            For j = k + 1 To nrEq
                MatA(l(k), c(j)) = MatA(l(k), c(j)) * pivot

            Next
            ' Set exactly to 1, which the multiplication would give only up to rounding.
            MatA(l(k), c(k)) = 1

            For r = 1 To nrHCmodes
                VecB(l(k), r) = VecB(l(k), r) * pivot

            Next
            'pag. 7 paragrafo 2.1.1

            ''altri elementi con variabile mancante
            For i = k + 1 To nrEq
                For r = 1 To nrHCmodes
                    ' The multiplier MatA(l(i), c(k)) must still hold its old value here and in
                    ' the row update below, which is why it is cleared only after both and why j
                    ' starts at k + 1.
                    VecB(l(i), r) = VecB(l(i), r) - VecB(l(k), r) * MatA(l(i), c(k))

                Next

                For j = k + 1 To nrEq
                    MatA(l(i), c(j)) = MatA(l(i), c(j)) - MatA(l(k), c(j)) * MatA(l(i), c(k))
                Next

                ' Entries left of c(k) on this row are already zero from earlier steps, so only
                ' c(k) needs clearing.
                MatA(l(i), c(k)) = 0

                ''cancellazione colonna
            Next
        Next

        ' After the loop k holds nrEq, since VB leaves the counter one past the last value, so
        ' this checks and normalises the last pivot, which the loop never reaches; with nrEq = 1
        ' the loop does not run and k is 1.
        If (MatA(l(k), c(k)) = 0) Then
            GaussJordan = False
            Exit Function
        End If

        ' The reciprocal is taken before the diagonal is overwritten with 1.
        pivot = 1 / MatA(l(k), c(k))
        MatA(l(k), c(k)) = 1
        ''***********************************
        ''                                  *
        ''  COMPLETAMENTO TRIANGOLO(r>i)    *
        ''                                  *
        ''***********************************
        For r = 1 To nrHCmodes
            VecB(l(k), r) = VecB(l(k), r) * pivot

        Next

        ' Back substitution runs bottom-up so every VecB(l(k), r) with k > i is already final;
        ' each diagonal is 1, so no division is needed. The value of unknown c(i) ends in
        ' VecB(l(i), r).
        For i = nrEq - 1 To 1 Step -1

            For r = 1 To nrHCmodes

                For k = i + 1 To nrEq
                    VecB(l(i), r) = VecB(l(i), r) - MatA(l(i), c(k)) * VecB(l(k), r)
                Next
            Next

        Next

        Return True

    End Function

    ''' <summary>
    ''' Exchanges two integers through ByRef; GaussJordan uses it on entries of its row and column
    ''' index arrays.
    ''' </summary>
    Public Sub swap(ByRef a As Integer, ByRef b As Integer)


        Dim c As Integer
        c = a
        a = b
        b = c
    End Sub

    ''' <summary>
    ''' Deep copy by serializing the whole object graph into memory and reading it back, so the copy
    ''' shares none of the serialized objects with the original; every reachable type must be
    ''' serializable, or Serialize throws.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim ms As New MemoryStream()
        Dim bf As New BinaryFormatter()
        bf.Serialize(ms, Me)
        ms.Seek(0, SeekOrigin.Begin)
        Dim copia As clEN_ISO_DIS_52016 = DirectCast(bf.Deserialize(ms), clEN_ISO_DIS_52016)
        ms.Close()
        Return copia
    End Function

    ''' <summary>
    ''' No schema is supplied; returning Nothing is the usual IXmlSerializable pattern.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads only two settings from a zone's saved file without building a full object. The
    ''' defaults are set first, so they stand when the file is missing, its root is not
    ''' MotoreOrario, or an element is absent.
    ''' </summary>
    Public Shared Sub caricaEssenziali(guid As String, ByRef TipoDiCalcolo As clEN_ISO_DIS_52016.E_CALCOLO_ORARIO, ByRef usaTempAria As Boolean)
        ' Any runtime error skips the failing statement and execution continues, so a value that
        ' cannot be read or converted leaves the default in place.
        On Error Resume Next
        Dim nomeFile As String = NomeFileCalcoloZona(guid)
        TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
        usaTempAria = False
        Dim sr As StreamReader
        Dim xr As XmlTextReader
        Dim trovatoTipo, trovatoTari As Boolean
        If File.Exists(nomeFile) Then
            sr = New StreamReader(nomeFile)
            xr = New XmlTextReader(sr)
            ' No external resources such as DTDs or entities are resolved while reading.
            xr.XmlResolver = Nothing
            ' A freshly opened reader has no current node and an empty Name; one Read moves it to
            ' the first node.
            If xr.Name = "" Then
                xr.Read()
            End If
            If xr.Name = "MotoreOrario" Then
                xr.ReadStartElement("MotoreOrario")
                ' At most 20 child elements are examined; each pass consumes exactly one element,
                ' by reading it or by Skip, so the reader always advances, and the loop stops
                ' early once both values are found.
                For i As Integer = 1 To 20
                    If xr.Name = "TipoDiCalcolo" Then
                        ' Val takes the leading number of the text, giving 0 when there is none,
                        ' and the result is stored as the enum value.
                        TipoDiCalcolo = Val(xr.ReadElementString("TipoDiCalcolo"))
                        trovatoTipo = True
                    ElseIf xr.Name = "tari" Then
                        ' The element text is converted implicitly to Boolean, e.g. "True" or
                        ' "False".
                        usaTempAria = xr.ReadElementString("tari")
                        trovatoTari = True
                    Else
                        xr.Skip()
                    End If
                    If trovatoTipo AndAlso trovatoTari Then
                        Exit For
                    End If
                Next
            End If
            xr.Close()
            sr.Close()
        End If
    End Sub

    ''' <summary>
    ''' Elements are read in the fixed order they were written; optional ones are recognised by
    ''' checking reader.Name first, mandatory ones are read unconditionally. Several fields get an
    ''' explicit default when their element is absent.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' A failing statement, such as a mandatory element not found where expected, is skipped
        ' and reading continues from wherever the reader stands, so the later Name checks decide
        ' what is read next.
        On Error Resume Next

        If reader.Name = "" Then
            reader.Read()
        End If

        If reader.Name = "MotoreOrario" Then
            reader.ReadStartElement("MotoreOrario")

            GUID = reader.ReadElementString("GUID")
            If reader.Name = "GUID_UI" Then
                'in un periodo appariva non come LCase ma anche fuffa a caso (#ValoreNonDisponibile#) o null
                GUID_UI = reader.ReadElementString("GUID_UI")
            End If
            GUIDZona = reader.ReadElementString("GUIDZona")


            If reader.Name = "GUID_Locale" Then
                LastGUIDLocale = reader.ReadElementString("GUID_Locale")
            Else
                ' Cleared explicitly so no value from earlier state survives when the element is
                ' absent.
                LastGUIDLocale = ""
            End If


            If reader.Name = "CosaCalcolo" Then
                CosaCalcolo = reader.ReadElementString("CosaCalcolo")
            End If
            If reader.Name = "TipoDiCalcolo" Then
                TipoDiCalcolo = Val(reader.ReadElementString("TipoDiCalcolo"))
            Else
                TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
            End If

            Name = reader.ReadElementString("Name")
            Description = reader.ReadElementString("Des")


            ModificaDatiClimatici = reader.ReadElementString("Mod")
            LastZona = reader.ReadElementString("ls")

            If reader.Name = "tari" Then
                usaTempAria = reader.ReadElementString("tari")
            End If

            If reader.Name = "lat" Then
                Longitudine = Val(reader.ReadElementString("lat"))
            End If
            If reader.Name = "long" Then
                latitudine = Val(reader.ReadElementString("long"))
            End If
            If reader.Name = "tz" Then
                TimeZone = reader.ReadElementString("tz")
            End If


            If reader.Name = "ss" Then
                SoleSemplice = reader.ReadElementString("ss")
            Else
                SoleSemplice = True
            End If
            If reader.Name = "sah" Then
                SettatoAshrae = reader.ReadElementString("sah")
            Else
                SettatoAshrae = False
            End If

            If reader.Name = "general" Then
                general = New clEN_ISO_DIS_52016_GeneralData
                ' The child's ReadXml consumes the whole "general" element.
                general.ReadXml(reader)
            End If


            If reader.Name = "climate" Then
                ' Attribute n is the record count; d and h give the day and hour of the first
                ' record.
                Dim n, inizioDay, inizioOra, tot1, tot2 As Integer
                n = reader.GetAttribute("n")
                inizioDay = reader.GetAttribute("d")
                inizioOra = reader.GetAttribute("h")
                reader.ReadStartElement("climate")


                If n > 0 Then
                    ReDim climate(0 To n - 1)
                    For i As Integer = 0 To n - 1
                        climate(i) = New clEN_ISO_DIS_52016_Climate

                        climate(i).ReadXml(reader)
                        ' Week and year carry forward: the first record keeps its own values and a
                        ' later record with 0 inherits the last nonzero one, so weeks 1, 0, 0, 2
                        ' are stored as 1, 1, 1, 2.
                        If i = 0 Or climate(i).week <> 0 Then
                            tot1 = climate(i).week

                        End If
                        If i = 0 Or climate(i).year <> 0 Then
                            tot2 = climate(i).year
                        End If

                        ' Hour and day come from a running counter, hours 1 to 24 and days 1 to 7;
                        ' e.g. d = 7, h = 24 stamps the first record hour 24 day 7 and the next
                        ' hour 1 day 1.
                        climate(i).hour = inizioOra
                        climate(i).day = inizioDay
                        climate(i).week = tot1
                        climate(i).year = tot2
                        inizioOra += 1
                        If inizioOra = 25 Then
                            inizioOra = 1
                            inizioDay += 1
                            If inizioDay = 8 Then
                                inizioDay = 1
                            End If
                        End If
                    Next
                End If
                ' When the element is written empty, ReadStartElement already consumed it and no
                ' end tag exists, so the end tag is read only if the reader is really on it.
                If reader.Name = "climate" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

            If reader.Name = "input_t" Then
                Dim n As Integer
                n = reader.GetAttribute("n")
                reader.ReadStartElement("input_t")


                If n > 0 Then
                    ReDim input_t(0 To n - 1)
                    For i As Integer = 0 To n - 1
                        input_t(i) = New clEN_ISO_DIS_52016_Input_t

                        input_t(i).ReadXml(reader)

                    Next
                End If
                If reader.Name = "input_t" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

            If reader.Name = "output_t" Then
                Dim n As Integer

                n = reader.GetAttribute("n")
                reader.ReadStartElement("output_t")


                If n > 0 Then
                    ReDim output_t(0 To n - 1)
                    For i As Integer = 0 To n - 1
                        output_t(i) = New clEN_ISO_DIS_52016_Output_t

                        output_t(i).ReadXml(reader)

                    Next
                End If
                If reader.Name = "output_t" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

            If reader.Name = "structures" Then
                Dim n As Integer
                n = reader.GetAttribute("n")
                reader.ReadStartElement("structures")

                ' The list is replaced whenever the element is present, so it is empty when n is
                ' 0.
                structures = New List(Of clEN_ISO_DIS_52016_Structure)
                If n > 0 Then
                    For i As Integer = 0 To n - 1
                        Dim [structure] As New clEN_ISO_DIS_52016_Structure
                        [structure].ReadXml(reader)
                        structures.Add([structure])
                    Next
                End If
                If reader.Name = "structures" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If


            If reader.Name = "schedule" Then
                Dim n, inizioDay, inizioOra, tot1, tot2 As Integer
                n = reader.GetAttribute("n")
                inizioDay = reader.GetAttribute("d")
                inizioOra = reader.GetAttribute("h")
                reader.ReadStartElement("schedule")

                If n > 0 Then
                    ReDim schedule(0 To n - 1)
                    For i As Integer = 0 To n - 1
                        schedule(i) = New clEN_ISO_DIS_52016_Schedule

                        schedule(i).ReadXml(reader)

                        If i = 0 Or schedule(i).week <> 0 Then
                            tot1 = schedule(i).week
                        End If
                        If i = 0 Or schedule(i).year <> 0 Then
                            tot2 = schedule(i).year
                        End If
                        schedule(i).hour = inizioOra
                        schedule(i).day = inizioDay
                        schedule(i).week = tot1
                        schedule(i).year = tot2
                        inizioOra += 1
                        If inizioOra = 25 Then
                            inizioOra = 1
                            inizioDay += 1
                            If inizioDay = 8 Then
                                inizioDay = 1
                            End If
                        End If


                    Next
                End If
                If reader.Name = "schedule" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

            If reader.Name = "results" Then
                Dim n As Integer
                n = reader.GetAttribute("n")
                reader.ReadStartElement("results")

                If n > 0 Then
                    ' Values is created only when n > 0; an element with n = 0 leaves Values as it
                    ' was, while an absent element sets it to Nothing.
                    Values = New List(Of clEN_ISO_DIS_52016_VectorValue)
                    For i As Integer = 0 To n - 1
                        Dim str As New clEN_ISO_DIS_52016_VectorValue
                        str.ReadXml(reader)
                        Values.Add(str)
                    Next
                End If
                If reader.Name = "results" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            Else
                Values = Nothing
            End If
            If reader.Name = "climatetailored" Then
                Dim n, inizioDay, inizioOra, tot1, tot2 As Integer
                n = reader.GetAttribute("n")
                inizioDay = reader.GetAttribute("d")
                inizioOra = reader.GetAttribute("h")
                reader.ReadStartElement("climatetailored")


                If n > 0 Then
                    ReDim climateTailored(0 To n - 1)
                    For i As Integer = 0 To n - 1
                        climateTailored(i) = New clEN_ISO_DIS_52016_Climate

                        climateTailored(i).ReadXml(reader)

                        If i = 0 Or climateTailored(i).week <> 0 Then
                            tot1 = climateTailored(i).week
                        End If
                        If i = 0 Or climateTailored(i).year <> 0 Then
                            tot2 = climateTailored(i).year
                        End If
                        climateTailored(i).hour = inizioOra
                        climateTailored(i).day = inizioDay
                        climateTailored(i).week = tot1
                        climateTailored(i).year = tot2
                        inizioOra += 1
                        If inizioOra = 25 Then
                            inizioOra = 1
                            inizioDay += 1
                            If inizioDay = 8 Then
                                inizioDay = 1
                            End If
                        End If
                    Next
                End If
                If reader.Name = "climatetailored" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

            ' The dictionary always starts empty, whether or not a "sonde" element follows.
            Sonde = New Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
            If reader.Name = "sonde" Then
                Dim n As Integer

                n = reader.GetAttribute("n")
                reader.ReadStartElement("sonde")


                If n > 0 Then

                    For i As Integer = 0 To n - 1
                        Dim ns, Nk As Integer
                        ' On each "snd" element, n is its probe count and k its key in Sonde.
                        ns = reader.GetAttribute("n")
                        Nk = reader.GetAttribute("k")
                        reader.ReadStartElement("snd")
                        Dim Props As New clEN_ISO_DIS_52016_Probes
                        For ii As Integer = 0 To ns - 1
                            Dim Prop As New clEN_ISO_DIS_52016_Probe
                            ' MoveToAttribute returns False and stays put when the attribute is
                            ' absent, so that property keeps its default. ReadStartElement below
                            ' first moves to content, which brings the reader back from an
                            ' attribute to its owning "s" element.
                            If reader.MoveToAttribute("a") Then Prop.asoleli = Val(reader.GetAttribute("a"))
                            If reader.MoveToAttribute("e") Then Prop.extraF = Val(reader.GetAttribute("e"))
                            If reader.MoveToAttribute("f1") Then Prop.Fi_int_a = Val(reader.GetAttribute("f1"))
                            If reader.MoveToAttribute("f2") Then Prop.Fi_sol_zi = Val(reader.GetAttribute("f2"))
                            If reader.MoveToAttribute("f3") Then Prop.Fsh = Val(reader.GetAttribute("f3"))
                            If reader.MoveToAttribute("h") Then Prop.Hksol = Val(reader.GetAttribute("h"))
                            If reader.MoveToAttribute("i1") Then Prop.IsoleliDiff = Val(reader.GetAttribute("i1"))
                            If reader.MoveToAttribute("i2") Then Prop.IsoleliDir = Val(reader.GetAttribute("i2"))
                            If reader.MoveToAttribute("p") Then Prop.Passo = Val(reader.GetAttribute("p"))

                            If reader.MoveToAttribute("t1") Then Prop.Teta_nodoEst = Val(reader.GetAttribute("t1"))
                            If reader.MoveToAttribute("t2") Then Prop.T_int_r_mn = Val(reader.GetAttribute("t2"))
                            If reader.MoveToAttribute("w") Then Prop.Wksol = Val(reader.GetAttribute("w"))
                            reader.ReadStartElement("s")
                            If reader.Name = "s" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                                reader.ReadEndElement()
                            End If

                            Props.Add(Prop)
                        Next
                        If reader.Name = "snd" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                            reader.ReadEndElement()
                        End If

                        ' Dictionary.Add throws for a key already present; that statement is then
                        ' skipped and the first group read for that k is kept.
                        Sonde.Add(Nk, Props)
                    Next
                End If
                If reader.Name = "sonde" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If


            If reader.Name = "DataCalcolo" Then
                ' The text is day/month/year, parsed with that fixed order whatever the current
                ' culture; a fixed default is used when the element is absent.
                DataCalcolo = DateTime.ParseExact(reader.ReadElementString("DataCalcolo"), "dd/MM/yyyy H:m", System.Globalization.CultureInfo.InvariantCulture)
            Else
                DataCalcolo = #01/01/2010#
            End If


            ' The root end tag is consumed only if the reader is on it.
            If reader.Name = "MotoreOrario" Then reader.ReadEndElement()

        End If
    End Sub


End Class
End Namespace
