' Persists the certificate's input data to a per-instance XML file in the temp folder, and holds
' helpers that pick integer codes, format transmittance values and total seasonal generator
' energies for one central plant. SalvaXML and CaricaDaXML both resolve the file path through
' RecuperaNomeXML, then hand the stream to WriteXml or ReadXml. The reader walks elements strictly
' in the order the writer emits them, so the two methods must change together. Dictionaries are
' written as key/value element pairs and rebuilt by Leggi. The energy helpers scan the plant list,
' keep only the plant whose GUID matches, and divide the sum by 3.6.
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.clsMeteo
Imports TERMOLOG.clSuolo
Imports TERMOLOG.IG
Imports System.Web

Partial Public Class SACECertificato2016

#Region "VariabiliGeometria"

#End Region

    ''' <summary>
    ''' Maps the branch's summer emission terminal type to a fixed integer code; the floor and
    ''' ceiling embedded panel types share the code 48.
    ''' </summary>
    Private Function function_Emissione_Estivo(ByVal rama As cl_Ramificazione_C) As Integer
        On Error Resume Next

        Select Case rama.cmbTerminaleErogazione
            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette : Return 52
            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici : Return 44
            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Terminali_ad_espansione_diretta : Return 40
            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Terminali_ad_espansione_diretta : Return 42
            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento, cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto : Return 48
            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Armadi_autonomi : Return 35

            Case Else : Return ""
        End Select


    End Function

    ''' <summary>
    ''' Maps the control-system combo index 0 to 3 onto the codes 19, 20, 21 and 18, so index 3 gets
    ''' a lower code than index 0. Any other index, including a negative one, yields 0.
    ''' </summary>
    Private Function function_Regolazione_Estiva(ByVal rama As cl_Ramificazione_C) As Integer


        Select Case rama.cmbSistemaControllo
            Case 0 : Return 19
            Case 1 : Return 20
            Case 2 : Return 21
            Case 3 : Return 18

            Case Else : Return 0
        End Select


    End Function

    ''' <summary>
    ''' Builds the one path used by both save and load: the temp folder plus a name carrying
    ''' GUID_UI. Instances with different GUID_UI values therefore keep separate files, and a save
    ''' followed by a load on the same instance uses the same file.
    ''' </summary>
    Private Sub RecuperaNomeXML()

        On Error Resume Next

        p_nomeFileXML = System.IO.Path.Combine(foldertemp, "DatiInputSACE" & GUID_UI & ".xml")


    End Sub


    ''' <summary>
    ''' Creating the StreamWriter overwrites any earlier file with this name. Errors raise to the
    ''' caller, and the stream is closed either way.
    ''' </summary>
    Public Sub SalvaXML()


        ' The name is recomputed on every save, so it reflects the current foldertemp and GUID_UI.
        RecuperaNomeXML()
        Dim StreamWrite As New System.IO.StreamWriter(p_nomeFileXML)
        Try
            Dim xmlWriter As New System.Xml.XmlTextWriter(StreamWrite)
            WriteXml(xmlWriter)
            ' Closing the XML writer flushes its buffered output into the stream before the
            ' Finally block closes the stream.
            xmlWriter.Close()
        Finally
            StreamWrite.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Loads state from the file written by SalvaXML. A missing file returns with every property
    ''' untouched. Under On Error Resume Next a failing statement is skipped and the next one runs,
    ''' so errors never reach the caller and the close calls still execute.
    ''' </summary>
    Public Sub CaricaDaXML()

        On Error Resume Next
        RecuperaNomeXML()
        Dim FJ As New System.IO.FileInfo(p_nomeFileXML)
        If FJ.Exists = False Then Exit Sub
        Dim StreamRead As New System.IO.StreamReader(p_nomeFileXML)
        Dim xmlReader As New System.Xml.XmlTextReader(StreamRead)
        ReadXml(xmlReader)
        xmlReader.Close()
        StreamRead.Close()


    End Sub
    ''' <summary>
    ''' Reads the DatiInput root produced by WriteXml. Each scalar element is optional: it is read
    ''' only when the reader is positioned on it, and otherwise the property keeps its current
    ''' value. The reader only moves forward, so these checks must stay in the same order as the
    ''' writes. An unexpected element stays under the cursor, every later check then fails, and the
    ''' remaining properties stay untouched.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        On Error Resume Next

        ' If the root is missing or has another name, ReadStartElement raises and Resume Next
        ' carries on from the current position.
        reader.ReadStartElement("DatiInput")


        If reader.Name = "IDTipoMetodologiaCalcolo" Then
            ' Val undoes the leading space that Str adds: Str(7) writes " 7" and Val(" 7") returns
            ' 7. Text that does not start with a number gives 0 rather than an error.
            Me.IDTipoMetodologiaCalcolo = Val(reader.ReadElementString("IDTipoMetodologiaCalcolo"))
        End If


        If reader.Name = "IDSottoTipoMetodologiaCalcolo" Then
            Me.IDSottoTipoMetodologiaCalcolo = Val(reader.ReadElementString("IDSottoTipoMetodologiaCalcolo"))
        End If

        If reader.Name = "IDOrigineDati" Then
            Me.IDOrigineDati = Val(reader.ReadElementString("IDOrigineDati"))
        End If

        If reader.Name = "AltroOrigineDati" Then
            Me.AltroOrigineDati = reader.ReadElementString("AltroOrigineDati")
        End If

        If reader.Name = "IDTipologiaEdilizia" Then
            Me.IDTipologiaEdilizia = Val(reader.ReadElementString("IDTipologiaEdilizia"))
        End If

        If reader.Name = "IDCaratteristicheEdilizie" Then
            Me.IDCaratteristicheEdilizie = Val(reader.ReadElementString("IDCaratteristicheEdilizie"))
        End If

        If reader.Name = "IDChiusureVerticaliOpache" Then
            Me.IDChiusureVerticaliOpache = Val(reader.ReadElementString("IDChiusureVerticaliOpache"))
        End If
        If reader.Name = "IDChiusureCoperturaOpache" Then
            Me.IDChiusureCoperturaOpache = Val(reader.ReadElementString("IDChiusureCoperturaOpache"))
        End If
        If reader.Name = "IDChiusureBasamento" Then
            Me.IDChiusureBasamento = Val(reader.ReadElementString("IDChiusureBasamento"))
        End If

        If reader.Name = "IDChiusureTrasparenti" Then
            Me.IDChiusureTrasparenti = Val(reader.ReadElementString("IDChiusureTrasparenti"))
        End If

        If reader.Name = "IDSistemaDiDistribuzioneInvernale" Then
            Me.IDSistemaDiDistribuzioneInvernale = Val(reader.ReadElementString("IDSistemaDiDistribuzioneInvernale"))
        End If

        If reader.Name = "IDSistemaDiDistribuzioneEstivo" Then
            Me.IDSistemaDiDistribuzioneEstivo = Val(reader.ReadElementString("IDSistemaDiDistribuzioneEstivo"))
        End If

        If reader.Name = "IDInterventoEdilizio" Then
            Me.IDInterventoEdilizio = Val(reader.ReadElementString("IDInterventoEdilizio"))
        End If

        If reader.Name = "AltroTipologiaEdilizia" Then
            Me.AltroTipologiaEdilizia = reader.ReadElementString("AltroTipologiaEdilizia")
        End If

        If reader.Name = "AltroCaratteristicheEdilizie" Then
            Me.AltroCaratteristicheEdilizie = reader.ReadElementString("AltroCaratteristicheEdilizie")
        End If

        If reader.Name = "AltroChiusureVerticaliOpache" Then
            Me.AltroChiusureVerticaliOpache = reader.ReadElementString("AltroChiusureVerticaliOpache")
        End If

        If reader.Name = "AltroChiusureCoperturaOpache" Then
            Me.AltroChiusureCoperturaOpache = reader.ReadElementString("AltroChiusureCoperturaOpache")
        End If
        If reader.Name = "AltroChiusureBasamento" Then
            Me.AltroChiusureBasamento = reader.ReadElementString("AltroChiusureBasamento")
        End If
        If reader.Name = "AltroChiusureTrasparenti" Then
            Me.AltroChiusureTrasparenti = reader.ReadElementString("AltroChiusureTrasparenti")
        End If

        If reader.Name = "AltroSistemaDiDistribuzioneInvernale" Then
            Me.AltroSistemaDiDistribuzioneInvernale = reader.ReadElementString("AltroSistemaDiDistribuzioneInvernale")
        End If

        If reader.Name = "AnnoInstallazioneFontiRinnovabili" Then
            ' Unlike the Val lines, CInt raises on empty or non-numeric text. The element has
            ' already been consumed by then, so the error only skips the assignment and reading
            ' goes on with the next element.
            Me.AnnoInstallazioneFontiRinnovabili = CInt(reader.ReadElementString("AnnoInstallazioneFontiRinnovabili"))
        End If

        If reader.Name = "DescrizioneBACS" Then
            Me.DescrizioneBACS = reader.ReadElementString("DescrizioneBACS")
        End If

        If reader.Name = "DescrizioneImpianti" Then
            Me.DescrizioneImpianti = reader.ReadElementString("DescrizioneImpianti")
        End If

        If reader.Name = "DescrizioneInvolucro" Then
            Me.DescrizioneInvolucro = reader.ReadElementString("DescrizioneInvolucro")
        End If

        If reader.Name = "DescrizioneNZEB" Then
            Me.DescrizioneNZEB = reader.ReadElementString("DescrizioneNZEB")
        End If

        If reader.Name = "AltriImpianti" Then
            Me.AltriImpianti = reader.ReadElementString("AltriImpianti")
        End If

        If reader.Name = "DescrizioneVent" Then
            Me.DescrizioneVent = reader.ReadElementString("DescrizioneVent")
        End If

        If reader.Name = "DescrizioneIll" Then
            Me.DescrizioneIll = reader.ReadElementString("DescrizioneIll")
        End If

        ' The eight dictionaries come last, in the order WriteXml emits them. Leggi clears each
        ' one first, so a dictionary whose element is absent ends up empty instead of keeping its
        ' earlier entries.
        Leggi(reader, "IDComboOpacheVerticali", Me.IDComboOpacheVerticali)
        Leggi(reader, "IDComboOpacheVerticaliAltro", Me.IDComboOpacheVerticaliAltro)
        Leggi(reader, "IDComboOpacheBasamento", Me.IDComboOpacheBasamento)
        Leggi(reader, "IDComboOpacheBasamentoAltro", Me.IDComboOpacheBasamentoAltro)
        Leggi(reader, "IDComboOpacheCoperture", Me.IDComboOpacheCoperture)
        Leggi(reader, "IDComboOpacheCopertureAltro", Me.IDComboOpacheCopertureAltro)
        Leggi(reader, "IDComboSerramenti", Me.IDComboSerramenti)
        Leggi(reader, "IDComboSerramentiAltro", Me.IDComboSerramentiAltro)
        ' Closes the DatiInput root. This raises if elements remain unread, and Resume Next
        ' ignores the error.
        reader.ReadEndElement()

    End Sub

    ''' <summary>
    ''' Reads a container element named radice, holding alternating radice_key and radice_value
    ''' children, into dizionario and replaces its contents. Pairs are read until the next element
    ''' is not a key. A key not followed by its value element, or a key already present, makes a
    ''' call raise; this method has no handler, so the error goes straight back to the caller's
    ''' error handling.
    ''' </summary>
    Private Sub Leggi(ByVal reader As System.Xml.XmlReader, ByVal radice As String, ByVal dizionario As Dictionary(Of Integer, String))

        dizionario.Clear()

        If reader.Name = radice Then
            reader.ReadStartElement(radice)

            While True
                If reader.Name = radice & "_key" Then
                    ' CInt reverses the implicit Integer-to-String conversion WriteXml uses for
                    ' keys, so "12" becomes 12.
                    Dim k As Integer = CInt(reader.ReadElementString(radice & "_key"))
                    Dim v As String = reader.ReadElementString(radice & "_value")
                    dizionario.Add(k, v)
                Else
                    Exit While
                End If
            End While

            reader.ReadEndElement()
        End If

    End Sub

    ''' <summary>
    ''' Serialises state as an XML document with root DatiInput: scalar properties first as simple
    ''' elements, then each dictionary as a container of key/value element pairs. The element order
    ''' is the contract with ReadXml. Under On Error Resume Next a failing write is skipped and the
    ''' remaining writes are still attempted. ReadXml treats each element as optional, so a skipped
    ''' element leaves that property at its previous value on load.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        On Error Resume Next

        writer.WriteStartDocument()
        writer.WriteStartElement("DatiInput")

        ' Str puts a leading space before non-negative numbers, so 3 becomes " 3"; ReadXml reads
        ' these back with Val, which ignores the space.
        writer.WriteElementString("IDTipoMetodologiaCalcolo", Str(Me.IDTipoMetodologiaCalcolo))
        writer.WriteElementString("IDSottoTipoMetodologiaCalcolo", Str(Me.IDSottoTipoMetodologiaCalcolo))
        writer.WriteElementString("IDOrigineDati", Str(Me.IDOrigineDati))
        writer.WriteElementString("AltroOrigineDati", Me.AltroOrigineDati)
        writer.WriteElementString("IDTipologiaEdilizia", Str(Me.IDTipologiaEdilizia))

        writer.WriteElementString("IDCaratteristicheEdilizie", Str(Me.IDCaratteristicheEdilizie))

        writer.WriteElementString("IDChiusureVerticaliOpache", Str(Me.IDChiusureVerticaliOpache))
        writer.WriteElementString("IDChiusureCoperturaOpache", Str(Me.IDChiusureCoperturaOpache))
        writer.WriteElementString("IDChiusureBasamento", Str(Me.IDChiusureBasamento))
        writer.WriteElementString("IDChiusureTrasparenti", Str(Me.IDChiusureTrasparenti))
        writer.WriteElementString("IDSistemaDiDistribuzioneInvernale", Str(Me.IDSistemaDiDistribuzioneInvernale))
        writer.WriteElementString("IDSistemaDiDistribuzioneEstivo", Str(Me.IDSistemaDiDistribuzioneEstivo))
        writer.WriteElementString("IDInterventoEdilizio", Str(Me.IDInterventoEdilizio))
        writer.WriteElementString("AltroTipologiaEdilizia", Me.AltroTipologiaEdilizia)
        writer.WriteElementString("AltroCaratteristicheEdilizie", Me.AltroCaratteristicheEdilizie)
        writer.WriteElementString("AltroChiusureVerticaliOpache", Me.AltroChiusureVerticaliOpache)
        writer.WriteElementString("AltroChiusureCoperturaOpache", Me.AltroChiusureCoperturaOpache)
        writer.WriteElementString("AltroChiusureBasamento", Me.AltroChiusureBasamento)
        writer.WriteElementString("AltroChiusureTrasparenti", Me.AltroChiusureTrasparenti)
        writer.WriteElementString("AltroSistemaDiDistribuzioneInvernale", Me.AltroSistemaDiDistribuzioneInvernale)
        ' The year is converted to text implicitly here; ReadXml reads it back with CInt, which
        ' raises on empty text.
        writer.WriteElementString("AnnoInstallazioneFontiRinnovabili", Me.AnnoInstallazioneFontiRinnovabili)
        writer.WriteElementString("DescrizioneBACS", Me.DescrizioneBACS)
        writer.WriteElementString("DescrizioneImpianti", Me.DescrizioneImpianti)
        writer.WriteElementString("DescrizioneInvolucro", Me.DescrizioneInvolucro)
        writer.WriteElementString("DescrizioneNZEB", Me.DescrizioneNZEB)
        writer.WriteElementString("AltriImpianti", Me.AltriImpianti)
        writer.WriteElementString("DescrizioneVent", Me.DescrizioneVent)
        writer.WriteElementString("DescrizioneIll", Me.DescrizioneIll)

        ' Each dictionary becomes a container whose pairs are written key first, then value, in
        ' enumeration order, so a pair is never split. Leggi relies on that alternation to rebuild
        ' the entries.
        writer.WriteStartElement("IDComboOpacheVerticali")
        For Each kvp As KeyValuePair(Of Integer, String) In Me.IDComboOpacheVerticali
            writer.WriteElementString("IDComboOpacheVerticali_key", kvp.Key)
            writer.WriteElementString("IDComboOpacheVerticali_value", kvp.Value)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("IDComboOpacheVerticaliAltro")
        For Each kvp As KeyValuePair(Of Integer, String) In Me.IDComboOpacheVerticaliAltro
            writer.WriteElementString("IDComboOpacheVerticaliAltro_key", kvp.Key)
            writer.WriteElementString("IDComboOpacheVerticaliAltro_value", kvp.Value)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("IDComboOpacheBasamento")
        For Each kvp As KeyValuePair(Of Integer, String) In Me.IDComboOpacheBasamento
            writer.WriteElementString("IDComboOpacheBasamento_key", kvp.Key)
            writer.WriteElementString("IDComboOpacheBasamento_value", kvp.Value)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("IDComboOpacheBasamentoAltro")
        For Each kvp As KeyValuePair(Of Integer, String) In Me.IDComboOpacheBasamentoAltro
            writer.WriteElementString("IDComboOpacheBasamentoAltro_key", kvp.Key)
            writer.WriteElementString("IDComboOpacheBasamentoAltro_value", kvp.Value)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("IDComboOpacheCoperture")
        For Each kvp As KeyValuePair(Of Integer, String) In Me.IDComboOpacheCoperture
            writer.WriteElementString("IDComboOpacheCoperture_key", kvp.Key)
            writer.WriteElementString("IDComboOpacheCoperture_value", kvp.Value)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("IDComboOpacheCopertureAltro")
        For Each kvp As KeyValuePair(Of Integer, String) In Me.IDComboOpacheCopertureAltro
            writer.WriteElementString("IDComboOpacheCopertureAltro_key", kvp.Key)
            writer.WriteElementString("IDComboOpacheCopertureAltro_value", kvp.Value)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("IDComboSerramenti")
        For Each kvp As KeyValuePair(Of Integer, String) In Me.IDComboSerramenti
            writer.WriteElementString("IDComboSerramenti_key", kvp.Key)
            writer.WriteElementString("IDComboSerramenti_value", kvp.Value)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("IDComboSerramentiAltro")
        For Each kvp As KeyValuePair(Of Integer, String) In Me.IDComboSerramentiAltro
            writer.WriteElementString("IDComboSerramentiAltro_key", kvp.Key)
            writer.WriteElementString("IDComboSerramentiAltro_value", kvp.Value)
        Next
        writer.WriteEndElement()

        ' Closes DatiInput; closing the writer in the caller completes the document.
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Formats a transmittance with four decimals and group separators in the current culture.
    ''' Under an English culture 0.35 becomes "0.3500" and 1234.5 becomes "1,234.5000"; an Italian
    ''' culture uses a comma for decimals instead.
    ''' </summary>
    Private Function GetCampoTrasmittanza(ByVal trasmittanza As Double) As String

        On Error Resume Next
        Return trasmittanza.ToString("N4")

    End Function

    ''' <summary>
    ''' Returns the seasonal output energy of generator ngen in the central plant whose GUID matches
    ''' cen, divided by 3.6. Every plant in DettagliImpianto.CentraliTermiche is scanned and
    ''' non-matching ones are skipped, so no match gives 0 and plants sharing the GUID are summed.
    ''' For HW, outH 18 and outW 18 give 36 / 3.6 = 10. Services other than H, W, C and HW give 0.
    ''' An ngen outside generatori_CALCOLO raises to the caller, because this method has no handler.
    ''' </summary>
    Private Function getQgnOUTTotPerVettoreServizio(ByVal combustibile As String, ByVal servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, ByVal cen As cl_CentraleTermica, ByVal ngen As Integer, ByVal elettrico As Boolean, Optional ByVal forzaHW As Boolean = False) As Double

        Dim Qphw As Double = 0
        Dim Qpcw As Double = 0
        Dim Qpcfl As Double = 0

        Dim Qpcc As Double = 0

        For Each c As cl_CentraleTermica In Me.DettagliImpianto.CentraliTermiche
            If c.GUID <> cen.GUID Then
                Continue For
            End If

            Select Case servizio
                ' HW draws on both outH and outW of the same generator, unlike the single-service
                ' cases that each read one block.
                Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    Qpcfl += c.generatori_CALCOLO(ngen).outH.Qgn_out_Stagionale

                    Qpcfl += c.generatori_CALCOLO(ngen).outW.Qgn_out_Stagionale

                Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    Qphw += c.generatori_CALCOLO(ngen).outH.Qgn_out_Stagionale

                Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    Qpcw += c.generatori_CALCOLO(ngen).outW.Qgn_out_Stagionale

                Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    Qpcc += c.generatori_CALCOLO(ngen).outC.Qgn_out_Stagionale

            End Select


        Next

        ' Only the accumulator that matches servizio was filled in the loop, so this selection
        ' returns that one, scaled.
        Select Case servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Return Qphw / 3.6
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Return Qpcw / 3.6
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Return Qpcc / 3.6
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                Return Qpcfl / 3.6
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Uses the same scan, matching and scaling as the output version but sums generator input
    ''' energy. elettrico picks the field for every service: true reads
    ''' Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale and false reads Qgn_in_Stagionale.
    ''' For example, W with an outW input of 7.2 returns 7.2 / 3.6 = 2.
    ''' </summary>
    Private Function getQgnINTotPerVettoreServizio(ByVal combustibile As String, ByVal servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, ByVal cen As cl_CentraleTermica, ByVal ngen As Integer, ByVal elettrico As Boolean) As Double

        Dim Qhw As Double = 0
        Dim Qcw As Double = 0
        Dim Qcfl As Double = 0
        Dim Qcc As Double = 0
        For Each c As cl_CentraleTermica In Me.DettagliImpianto.CentraliTermiche
            If c.GUID <> cen.GUID Then
                Continue For
            End If


            If elettrico Then
                Select Case servizio
                    Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        Qcfl += c.generatori_CALCOLO(ngen).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale

                        Qcfl += c.generatori_CALCOLO(ngen).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale

                    Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        Qhw += c.generatori_CALCOLO(ngen).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale

                    Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Qcw += c.generatori_CALCOLO(ngen).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale

                    Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        Qcc += c.generatori_CALCOLO(ngen).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale

                End Select
            Else
                Select Case servizio
                    Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        Qcfl += c.generatori_CALCOLO(ngen).outH.Qgn_in_Stagionale

                        Qcfl += c.generatori_CALCOLO(ngen).outW.Qgn_in_Stagionale

                    Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        Qhw += c.generatori_CALCOLO(ngen).outH.Qgn_in_Stagionale

                    Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Qcw += c.generatori_CALCOLO(ngen).outW.Qgn_in_Stagionale

                    Case = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        Qcc += c.generatori_CALCOLO(ngen).outC.Qgn_in_Stagionale

                End Select
            End If


        Next

        ' The divisor 3.6 is the same as in getQgnOUTTotPerVettoreServizio, so input and output
        ' totals share units and can be compared directly.
        Select Case servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Return Qhw / 3.6
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Return Qcw / 3.6
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Return Qcc / 3.6
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                Return Qcfl / 3.6
            Case Else
                Return 0
        End Select

    End Function

End Class
