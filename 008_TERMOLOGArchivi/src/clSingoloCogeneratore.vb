#Region "Classe cogeneratore - classe aggiuntiva utilizzata in passato e sostituita da clGeneratoreBase_XML"

'- 04/07/2014 10:38
<Serializable()> _
Public Class clSingoloCogeneratore
    Inherits clGeneratoreBase_XML

    Public Pwh() As Double = {2.5, 2.8, 2.8, 0, 0, 0, 13.9, 13.9, 13.9, 2.8, 2.8, 2.8, 2.8, 0.7, 0.7, 0.7, 0.7, 13.9, 13.9, 2.8, 2.8, 2.8, 0, 0}

    ''' <summary>
    ''' Builds a generator through the base constructor, then sets its name, its category and four
    ''' empty performance curves. On Error Resume Next makes any statement that fails be skipped, so
    ''' construction always finishes, even with some fields left unset.
    ''' </summary>
    Public Sub New(ByVal _folderTemp As String, ByVal _GUID_appartenenza As String, ByVal _ServizioServito As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)
        'crea genratore termico generico
        MyBase.New(_folderTemp, _GUID_appartenenza, _ServizioServito)

        '24/07/2015
        On Error Resume Next

        '- inizializza
        NomeGeneratore = "Cogenerazione"
        categoria = E_CATEGORIA_GENERATORE.COGENERAZIONE

        '- curve prestazionali
        ReDim CurvaEl(9)
        ReDim CurvaElL(9)
        ReDim CurvaH(9)
        ReDim CurvaL(9)

    End Sub

    ''' <summary>
    ''' Rated thermal efficiency, chosen by TipoCurvePrestazionali. For Normalizzate it is the
    ''' single value eta_ter. For Carico_Variabile it is the peak of the CurvaH load curve. Any
    ''' other enum value reaches End Function without a Return, so the Double default 0 comes back.
    ''' </summary>
    Public Overrides Function Eta100() As Double
        '20/02/2014


        On Error Resume Next

        Select Case TipoCurvePrestazionali
            Case clSingoloCogeneratore.E_TipoCurvePrestazionali.Normalizzate
                '- cogeneratore non modulante
                Return eta_ter

                '5 10 20 30 60 70 80 90 100 115
            Case clSingoloCogeneratore.E_TipoCurvePrestazionali.Carico_Variabile
                '- cogeneratore modulante

                Dim value As Double = 0.0

                ' Fixed bound of 9. If CurvaH is shorter, as after a load that found no CurvaH
                ' element, each out-of-range read raises an error that On Error Resume Next skips,
                ' so only the existing entries count.
                For i As Integer = 0 To 9

                    ' Running maximum that starts at 0, so a curve of all zeros or all negatives
                    ' gives 0. Example: CurvaH = {80, 92, 88, 0, ...} gives 92.
                    If CurvaH(i) > value Then value = CurvaH(i)

                Next
                Return value

        End Select

    End Function
#Region "Indici Coefficienti Temperature"
    'CurvaH(0) = efficienza alla frazione di carico piu bassa (in percentuale)
    'CurvaH(1) = efficienza alla seconda frazione di carico analizzato (in percentuale)
    'CurvaH(2) = efficienza alla terza frazione di carico in partenza da zero 
    'CurvaH(3) = efficienza 60%
    'CurvaH(4) = efficienza 70%
    'CurvaH(5) = efficienza 80%
    'CurvaH(6) = efficienza 90%
    'CurvaH(7) = efficienza 100%
    'CurvaH(8) = efficienza 115%
    'CurvaH(9) = efficienza 115%


    'CurvaEl(0) = efficienza alla frazione di carico piu bassa (in percentuale)
    'CurvaEl(1) = efficienza alla seconda frazione di carico analizzato (in percentuale)
    'CurvaEl(2) = efficienza alla terza frazione di carico in partenza da zero 
    'CurvaEl(3) = efficienza 60%
    'CurvaEl(4) = efficienza 70%
    'CurvaEl(5) = efficienza 80%
    'CurvaEl(6) = efficienza 90%
    'CurvaEl(7) = efficienza 100%
    'CurvaEl(8) = efficienza 115%
    'CurvaEl(9) = efficienza 115%
#End Region
    ''' <summary>
    ''' Reports the auxiliary electric power as the stored Fi_aux value, with no calculation.
    ''' </summary>
    Public Overrides Function PotenzaAusiliariElettrici() As Double
        'ritorna la potenzia elettrica
        '12/10/2013


        On Error Resume Next

        Return Fi_aux

    End Function

    ''' <summary>
    ''' Both optional flags are ignored; the result is always Fi_CG_ter_out_nom. SetPn writes the
    ''' same property, so SetPn(x) followed by Pn() returns x.
    ''' </summary>
    Public Overrides Function Pn(Optional PnMINIMO As Boolean = False, Optional PNdigenRISCperCOMB_AUT As Boolean = False) As Double
        '17/03/2014


        On Error Resume Next

        Return Fi_CG_ter_out_nom

    End Function

    ''' <summary>
    ''' Stores the nominal thermal output read by Pn. Both optional flags are ignored.
    ''' </summary>
    Public Overrides Sub SetPn(ByVal potenza As Double, Optional PnMINIMO As Boolean = False, Optional PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)
        '17/03/2014

        Fi_CG_ter_out_nom = potenza

    End Sub
    ''' <summary>
    ''' Selects how Eta100 derives efficiency. It is saved as its integer value, so renumbering the
    ''' enum changes the meaning of files already written.
    ''' </summary>
    Public Property TipoCurvePrestazionali As E_TipoCurvePrestazionali
    ''' <summary>
    ''' TH and TL are written to XML only when non-zero. A stored zero therefore reloads as whatever
    ''' value the object already holds, which on a new object is 65 or 35.
    ''' </summary>
    Public Property TH As Double = 65.0
    Public Property TL As Double = 35.0

    ''' <summary>
    ''' Each curve is saved as an upper bound "cn" plus one "v" element per entry, and reloaded to
    ''' the same length.
    ''' </summary>
    Public CurvaH() As Double 'ampiezza curva termica espressa in %
    '24/07/2015
    Public Property InstallazioneEsterna As Boolean
    Public Property ThetaFumi As Boolean

    Public CurvaL() As Double

    Public CurvaEl() As Double 'ampiezza curva elettrica espressa in % 
    Public CurvaElL() As Double

    Public Property TipoMotore As E_TipoMotore
    Public Property ModoFunzionamento As E_ModoFunzionamento
    Public Property TipoAccumulo As E_TipoAccumulo
    ''' <summary>
    ''' Defaults to one unit. It is always written to XML and read back with CInt.
    ''' </summary>
    Public Property NumeroUnità As Integer = 1

    Public Property thetafdes() As Double
    Public Property Theta_d_out_avg_h() As Double

    Public Property Fi_CG_ter_out_nom As Double
    Public Property Q_CG_s() As Double
    ''' <summary>
    ''' Not written by WriteXml and not read by ReadXml, so after a load it keeps the object's
    ''' current value, 987 on a new instance.
    ''' </summary>
    Public Property ro As Double = 987.0
    Public Property cp As Double = 4.186
    Public Property V As Double = 1.0
    Public Property T_CG_out_max() As Double
    Public Property T_d_out_avg() As Double
    ''' <summary>
    ''' Defaults to 1.0 and is written only when non-zero. Saving a 0 therefore omits the tag, and
    ''' reloading into a new object gives 1.0 again.
    ''' </summary>
    Public Property X_HR_ass_in As Double = 1.0
    Public Property X_C_ass_out As Double

    Public Property eta_ter As Double
    Public Property eta_el As Double
    Public Property eta_ass As Double

    Public Property Q_CG_aux_el As Double
    Public Property FC_min As Double
    Public Property Fi_el_nom As Double
    Public Property Fi_aux As Double

    ''' <summary>
    ''' Each result array has upper bound 11, so twelve entries, indices 0 to 11. All the loops in
    ''' WriteXml, ReadXml and hoRisultati run over those same twelve positions.
    ''' </summary>
    Public outBeta(11) As Double
    Public outX_H_W_CG(11) As Double

    Public outQ_CG_ter_out(11) As Double
    Public outQ_CG_p_in(11) As Double
    ''' <summary>
    ''' outQ_CG_p_in_th and outQ_CG_p_in_el are not among the arrays that WriteXml writes or ReadXml
    ''' reads.
    ''' </summary>
    Public outQ_CG_p_in_th(11) As Double
    Public outQ_CG_p_in_el(11) As Double
    Public outQ_CG_el_out(11) As Double
    Public outQ_GN_npref_out(11) As Double
    Public outFC_term(11) As Double
    Public outQ_CG_aux_el_mese(11) As Double


    ''' <summary>
    ''' Maps TipoAccumulo to its display label. A value outside the three cases leaves the String
    ''' return value at Nothing.
    ''' </summary>
    Public Function Stampa_TipoAccumulo() As String

        On Error Resume Next

        Select Case TipoAccumulo
            Case E_TipoAccumulo.Assente
                Stampa_TipoAccumulo = "Assente"
            Case E_TipoAccumulo.Esterno
                Stampa_TipoAccumulo = "Esterno"
            Case E_TipoAccumulo.Interno
                Stampa_TipoAccumulo = "Interno"
        End Select

    End Function
    ''' <summary>
    ''' Maps ModoFunzionamento to a label. SINGOLO_COMPONENTE has no case here, so it returns
    ''' Nothing.
    ''' </summary>
    Public Function Stampa_Funzionamento() As String

        On Error Resume Next

        Select Case ModoFunzionamento
            Case E_ModoFunzionamento.Modulante
                Stampa_Funzionamento = "Modulante"
                Exit Function
            Case E_ModoFunzionamento.OnOff
                Stampa_Funzionamento = "On-Off"
                Exit Function
        End Select
    End Function
    ''' <summary>
    ''' Maps TipoMotore to a display label. Any unmatched value returns Nothing.
    ''' </summary>
    Public Function Stampa_TipoDiMotore() As String

        On Error Resume Next

        Select Case TipoMotore
            Case E_TipoMotore.CombustioneInterna
                Stampa_TipoDiMotore = "Combustione interna"
            Case E_TipoMotore.TurbinaGas
                Stampa_TipoDiMotore = "Turbina a Gas"
            Case E_TipoMotore.Stirling
                Stampa_TipoDiMotore = "Stirling"
            Case E_TipoMotore.Altro
                Stampa_TipoDiMotore = "Altro"
        End Select

    End Function
    '17/03/2014
    Public Overrides Sub SalvaXML(ByVal GUID_XML As String)
        '14/04/2014

        On Error Resume Next

        ' The base class saves its own data first. This class then writes its full document,
        ' including the base section through WriteXml, to the file path it derives.
        MyBase.SalvaXML(GUID_XML)

        ' The file name comes from the temp folder and the given identifier. StreamWriter replaces
        ' any existing file at that path.
        Dim path As String = NomeFileXMLGeneratore(folderTemp, GUID_XML)
        Dim writer As New IO.StreamWriter(path)
        Dim xmlW As New System.Xml.XmlTextWriter(writer)
        WriteXml(xmlW)
        ' The XmlTextWriter is closed before the underlying StreamWriter so that its buffered
        ' output is flushed into the stream first.
        xmlW.Close()
        writer.Close()

    End Sub

    ''' <summary>
    ''' Same output as SalvaXML, but written straight to the given file name without the base class
    ''' save or the derived path.
    ''' </summary>
    Public Sub SalvaXMLNew(ByVal nomeFile As String)
        '25/07/2015

        On Error Resume Next

        Dim writer As New IO.StreamWriter(nomeFile)
        Dim xmlW As New System.Xml.XmlTextWriter(writer)
        WriteXml(xmlW)
        xmlW.Close()
        writer.Close()

    End Sub

    '04/07/2014
    Public Function GetXML() As String
        'non aggiorna XML in Temp

        On Error Resume Next

        '04/07/2014 11:08 nuovo; crea file xml SCADA nella cartella Temp
        Dim nomeCompleto As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "CogeneratoreBase.xml")

        ' Deleting first means the Exists check below can only see a file written by this call.
        ' The fixed file name is shared with GetXMLNew and FromXMLNew, so these calls must not
        ' overlap.
        IO.File.Delete(nomeCompleto)

        '- lo salva nella temp
        SalvaXML(nomeCompleto)

        '- e verifica se esiste (può essere già in GUID_XML o solo appena creato)
        If IO.File.Exists(nomeCompleto) Then

            ' Returns the whole XML text. If the check fails, an empty string comes back instead
            ' of an error.
            Return IO.File.ReadAllText(nomeCompleto)

        Else
            'errore....
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Produces the XML as a string by writing it to the fixed temp file through SalvaXMLNew and
    ''' reading it back. The file stays on disk afterwards.
    ''' </summary>
    Public Function GetXMLNew() As String
        'non aggiorna XML in Temp
        '25/07/2015

        On Error Resume Next

        '04/07/2014 11:08 nuovo; crea file xml SCADA nella cartella Temp
        Dim nomeCompleto As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "CogeneratoreBase.xml")

        ' Removes any file left by an earlier call so that stale content cannot be returned.
        IO.File.Delete(nomeCompleto)

        '- lo salva nella temp
        SalvaXMLNew(nomeCompleto)

        '- e verifica se esiste (può essere già in GUID_XML o solo appena creato)
        If IO.File.Exists(nomeCompleto) Then

            Return IO.File.ReadAllText(nomeCompleto)

        Else
            'errore....
            Return ""
        End If

    End Function

    '04/07/2014
    Public Sub FromXMLNew(ByVal stringaxml As String)
        '25/07/2015


        On Error Resume Next


        '04/07/2014 11: 00 nuovo; legge un file xml SCADA
        Dim nomefile As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "CogeneratoreBase.xml")

        '- se esiste lo cancella
        If IO.File.Exists(nomefile) Then IO.File.Delete(nomefile)

        '- scrive il file xml nella cartella temp
        IO.File.WriteAllText(nomefile, stringaxml)

        '- provo a caricare
        If IO.File.Exists(nomefile) Then

            ' Parses the temp file into this instance. Only fields whose tags are present change;
            ' every other field keeps its current value.
            CaricaDaXMLNew(nomefile)

            ' Deletes the temp copy only after loading, since the string reaches the reader only
            ' through this file.
            IO.File.Delete(nomefile)

        End If


    End Sub

    '04/07/2014 10:52
    Public Overloads Sub WriteXml(ByVal writer As System.Xml.XmlWriter, Optional ByVal NuovoDoc As Boolean = True)
        'scrive le variabili nel file xml

        '14/04/2014 (errore in uscita solo su CartellaProgetto)ok
        On Error Resume Next

        ' When true, writes the XML declaration so the element is the document root. Passing False
        ' lets the element be embedded in a larger document being written.
        If NuovoDoc Then
            ' se il tag in argomento è il primo tag!!Begin XML document 
            writer.WriteStartDocument()
        End If

        'scrive tutte le variabili che hanno un valore
        writer.WriteStartElement("CogeneratoreBase")

        '13/01/2013 eliminato l'uso della tabella (in comune con la scrittura sull'archivio)
        MyBase.WriteXml(writer)

        ' Short tag names are reused: "n", "c", "t" and "v" also appear further down for other
        ' fields. ReadXml tells them apart only by their position, so the order of writes here
        ' must match the order of reads there.
        writer.WriteElementString("n", NomeGeneratore)
        writer.WriteElementString("c", Combustibile)

        ' Written with no zero check and no name check on read. ReadXml takes the next element,
        ' whatever its name, as this value.
        writer.WriteElementString("t", Str(TipoCurvePrestazionali))

        ' Str formats with a '.' decimal separator whatever the culture and puts a leading space
        ' before non-negative numbers (65.0 becomes " 65"). Val reads this back, ignoring the
        ' space.
        If TL <> 0 Then
            writer.WriteElementString("TL", Str(TL))
        End If
        If TH <> 0 Then
            writer.WriteElementString("TH", Str(TH))
        End If

        '26/04/2014
        If Not CurvaH Is Nothing Then
            '16/02/2014
            writer.WriteStartElement("CurvaH")
            ' "cn" holds the upper bound, not the count. A ten-entry curve writes " 9" and ten "v"
            ' elements, and ReadXml's ReDim(9) restores ten slots. An empty array writes "-1" and
            ' no values.
            writer.WriteElementString("cn", Str(CurvaH.Length - 1))
            If CurvaH.Length > 0 Then
                For indice As Integer = 0 To CurvaH.Length - 1

                    writer.WriteElementString("v", Str(CurvaH(indice)).Trim)
                Next
            End If
            writer.WriteEndElement()
        End If

        '12/10/2013
        If Not CurvaL Is Nothing Then
            '16/02/2014
            writer.WriteStartElement("CurvaL")
            writer.WriteElementString("cn", Str(CurvaL.Length - 1))
            If CurvaL.Length > 0 Then
                For indice As Integer = 0 To CurvaL.Length - 1

                    writer.WriteElementString("v", Str(CurvaL(indice)).Trim)
                Next
            End If
            writer.WriteEndElement()
        End If


        If Not CurvaEl Is Nothing Then
            '16/02/2014
            writer.WriteStartElement("CurvaEl")
            writer.WriteElementString("cn", Str(CurvaEl.Length - 1))
            If CurvaEl.Length > 0 Then
                For indice As Integer = 0 To CurvaEl.Length - 1

                    writer.WriteElementString("v", Str(CurvaEl(indice)).Trim)
                Next
            End If
            writer.WriteEndElement()
        End If
        If Not CurvaElL Is Nothing Then
            'aggiornato controllo non era correttro 16/02 !!OLD(CurvaElL<>nothing)
            writer.WriteStartElement("CurvaElL")
            writer.WriteElementString("cn", Str(CurvaElL.Length - 1))
            If CurvaElL.Length > 0 Then
                For indice As Integer = 0 To CurvaElL.Length - 1

                    writer.WriteElementString("v", Str(CurvaElL(indice)).Trim)
                Next
            End If
            writer.WriteEndElement()
        End If

        ' The two flags are written only when True. On reload, a missing tag leaves the property
        ' at its current value rather than setting it to False.
        If InstallazioneEsterna = True Then
            writer.WriteElementString("a", Str(InstallazioneEsterna))
        End If
        If ThetaFumi = True Then
            writer.WriteElementString("b", Str(ThetaFumi))
        End If
        ' The three enums and the unit count are always written, as integers formatted by Str.
        writer.WriteElementString("c", Str(TipoMotore))
        writer.WriteElementString("d", Str(ModoFunzionamento))
        writer.WriteElementString("e", Str(TipoAccumulo))
        writer.WriteElementString("f", Str(NumeroUnità))

        ' From here on each value is written only when non-zero, so a zero is the same as an
        ' absent tag when the data is read back.
        If thetafdes <> 0 Then
            writer.WriteElementString("g", Str(thetafdes))
        End If
        If Theta_d_out_avg_h <> 0 Then
            writer.WriteElementString("h", Str(Theta_d_out_avg_h))
        End If
        If Fi_CG_ter_out_nom <> 0 Then
            writer.WriteElementString("i", Str(Fi_CG_ter_out_nom))
        End If
        If Q_CG_s <> 0 Then
            writer.WriteElementString("j", Str(Q_CG_s))
        End If
        If cp <> 0 Then
            writer.WriteElementString("k", Str(cp))
        End If
        If V <> 0 Then
            writer.WriteElementString("l", Str(V))
        End If
        If T_CG_out_max <> 0 Then
            writer.WriteElementString("m", Str(T_CG_out_max))
        End If
        If T_d_out_avg <> 0 Then
            writer.WriteElementString("n", Str(T_d_out_avg))
        End If
        If X_HR_ass_in <> 0 Then
            writer.WriteElementString("o", Str(X_HR_ass_in))
        End If
        If X_C_ass_out <> 0 Then
            writer.WriteElementString("p", Str(X_C_ass_out))
        End If
        If eta_ter <> 0 Then
            writer.WriteElementString("q", Str(eta_ter))
        End If
        If eta_el <> 0 Then
            writer.WriteElementString("r", Str(eta_el))
        End If
        If eta_ass <> 0 Then
            writer.WriteElementString("s", Str(eta_ass))
        End If
        If Q_CG_aux_el <> 0 Then
            writer.WriteElementString("t", Str(Q_CG_aux_el))
        End If
        If FC_min <> 0 Then
            writer.WriteElementString("u", Str(FC_min))
        End If
        If Fi_el_nom <> 0 Then
            writer.WriteElementString("v", Str(Fi_el_nom))
        End If
        If Fi_aux <> 0 Then
            writer.WriteElementString("w", Str(Fi_aux))
        End If

        '25/07/2015
        'lo scrive sempre
        '14/04/2014
        '- guid_xml salva il Guid in modo da poter recuperare successivamente il geometry
        writer.WriteElementString("GUID_XML", GUID_XML)

        ' The monthly results block is written only if some result is non-zero, which keeps
        ' documents for uncalculated generators shorter.
        If hoRisultati() Then

            For m As Integer = 0 To 11

                ' These Doubles become strings through implicit conversion with the current
                ' culture, unlike the Str/Val pair used above. ReadXml converts them back the same
                ' way.
                writer.WriteElementString("outBeta", outBeta(m))
                writer.WriteElementString("outX_H_W_CG", outX_H_W_CG(m))

                writer.WriteElementString("outQ_CG_ter_out", outQ_CG_ter_out(m))
                writer.WriteElementString("outQ_CG_p_in", outQ_CG_p_in(m))
                writer.WriteElementString("outQ_CG_el_out", outQ_CG_el_out(m))
                writer.WriteElementString("outQ_GN_npref_out", outQ_GN_npref_out(m))
                writer.WriteElementString("outFC_term", outFC_term(m))
                writer.WriteElementString("outQ_CG_aux_el_mese", outQ_CG_aux_el_mese(m))

            Next

        End If

        '-chiude
        writer.WriteEndElement()

    End Sub



    ''' <summary>
    ''' Tells whether any results are present by summing absolute values over all twelve positions.
    ''' Abs keeps a +5 and a -5 from cancelling to zero. The result is False only when every checked
    ''' entry is 0.
    ''' </summary>
    Private Function hoRisultati() As Boolean

        Dim somma As Double = 0

        For anno = 0 To 11

            somma += Math.Abs(outBeta(anno))
            somma += Math.Abs(outBeta(anno))
            somma += Math.Abs(outX_H_W_CG(anno))

            somma += Math.Abs(outQ_CG_ter_out(anno))
            somma += Math.Abs(outQ_CG_p_in(anno))
            somma += Math.Abs(outQ_CG_el_out(anno))
            somma += Math.Abs(outQ_GN_npref_out(anno))
            somma += Math.Abs(outFC_term(anno))
            somma += Math.Abs(outQ_CG_aux_el_mese(anno))

        Next

        ' Example: all entries 0 gives a sum of 0 and returns False, so WriteXml omits every out
        ' element.
        Return somma > 0

        '0	outBeta
        '1	outX_H_W_CG
        '2	outQ_CG_ter_out
        '3	outQ_CG_p_in
        '4	outQ_CG_el_out
        '5	outQ_GN_npref_out
        '6	outFC_term
        '7	outQ_CG_aux_el_mese

    End Function


    '25/07/2015
    Public Sub CaricaDaXMLNew(ByVal nomeFile As String)
        'legge da filexml singolo cogeneratore
        On Error Resume Next

        '25/07/2015 legge da un file xml

        Dim reader As New IO.StreamReader(nomeFile)
        ' The XmlTextReader wraps the StreamReader. Both are closed in reverse order after
        ' ReadXml.
        Dim xmlr As New System.Xml.XmlTextReader(reader)
        ' With DtdProcessing set to Prohibit, a document that contains a DOCTYPE raises an error
        ' in the reader instead of being processed.
        xmlr.DtdProcessing = System.Xml.DtdProcessing.Prohibit

        ' Expects the "CogeneratoreBase" root that WriteXml produces. Errors inside ReadXml are
        ' skipped statement by statement, so a malformed file can leave the object partly loaded.
        ReadXml(xmlr)

        xmlr.Close()
        reader.Close()

    End Sub
    ''' <summary>
    ''' Reads the layout written by WriteXml strictly in order. Each optional field is taken only if
    ''' the current element has its short tag or its long legacy name, so missing tags leave fields
    ''' unchanged. Because tags such as "c" and "n" repeat, a field is only recognised at its own
    ''' position in the sequence.
    ''' </summary>
    Public Overloads Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        'legge da filexml singolo generatore
        '17/03/2014

        On Error Resume Next

        ' Fails unless the reader is positioned on the "CogeneratoreBase" start element. The base
        ' class section must follow it immediately.
        reader.ReadStartElement("CogeneratoreBase")

        '13/01/2013 eliminato l'uso della tabella (in comune con la lettura sull'archivio)
        MyBase.ReadXml(reader)

        '19/11/2014
        If (reader.Name = "n") OrElse (reader.Name = "NomeGeneratore") Then NomeGeneratore = reader.ReadElementString()

        ' Here "c" is the fuel, the first "c" written. The later "c" check for TipoMotore only
        ' runs after the curves have been passed.
        If (reader.Name = "c") OrElse (reader.Name = "Combustibile") Then Combustibile = reader.ReadElementString()

        ' Consumes the next element unconditionally as the curve type. Val then turns " 1" into 1,
        ' which becomes Carico_Variabile.
        TipoCurvePrestazionali = Val(reader.ReadElementString())

        If reader.Name = "TL" Then TL = Val(reader.ReadElementString("TL"))
        If reader.Name = "TH" Then TH = Val(reader.ReadElementString("TH"))

        ' The curve is reset to one zeroed slot before the tag check. A document without CurvaH
        ' therefore replaces the constructor's ten slots with a single 0.
        ReDim CurvaH(0)
        Dim indice As Integer

        If ((reader.Name = "CurvaH")) Then
            reader.ReadStartElement("CurvaH")
            ' The "cn" upper bound sizes the array. For example, "-1" yields an empty array and a
            ' loop that does not run.
            indice = Val(reader.ReadElementString())
            ReDim CurvaH(indice)
            For i As Integer = 0 To indice
                CurvaH(i) = Val(reader.ReadElementString())
            Next
            reader.ReadEndElement()
        End If

        ReDim CurvaL(0)
        If ((reader.Name = "CurvaL")) Then
            reader.ReadStartElement("CurvaL")
            indice = Val(reader.ReadElementString())
            ReDim CurvaL(indice)
            For i As Integer = 0 To indice
                CurvaL(i) = Val(reader.ReadElementString())
            Next
            reader.ReadEndElement()
        End If

        ReDim CurvaEl(0)
        If ((reader.Name = "CurvaEl")) Then
            reader.ReadStartElement("CurvaEl")
            indice = Val(reader.ReadElementString())
            ReDim CurvaEl(indice)
            For i As Integer = 0 To indice
                CurvaEl(i) = Val(reader.ReadElementString())
            Next
            reader.ReadEndElement()
        End If

        ReDim CurvaElL(0)
        If ((reader.Name = "CurvaElL")) Then
            reader.ReadStartElement("CurvaElL")
            indice = Val(reader.ReadElementString())
            ReDim CurvaElL(indice)
            For i As Integer = 0 To indice
                CurvaElL(i) = Val(reader.ReadElementString())
            Next
            reader.ReadEndElement()
        End If

        '14/04/2014
        If (reader.Name = "a") OrElse (reader.Name = "InstallazioneEsterna") Then InstallazioneEsterna = reader.ReadElementString()
        ' Boolean tags hold text such as "True", which the implicit conversion turns into the
        ' property value.
        If (reader.Name = "b") OrElse (reader.Name = "ThetaFumi") Then ThetaFumi = reader.ReadElementString()
        ' The enums are parsed with CInt, not Val, so a non-integer text raises an error, which is
        ' then skipped, leaving the old value.
        If (reader.Name = "c") OrElse (reader.Name = "TipoMotore") Then TipoMotore = CInt(reader.ReadElementString())
        If (reader.Name = "d") OrElse (reader.Name = "ModoFunzionamento") Then ModoFunzionamento = CInt(reader.ReadElementString())
        If (reader.Name = "e") OrElse (reader.Name = "TipoAccumulo") Then TipoAccumulo = CInt(reader.ReadElementString())
        If (reader.Name = "f") OrElse (reader.Name = "NumeroUnità") Then NumeroUnità = CInt(reader.ReadElementString())

        ' Tags like this one are consumed and discarded so that the fields after them are still
        ' found in order.
        If (reader.Name = "RendimentiNominali") Then reader.ReadElementString()

        ' Each measured value accepts its short tag or its long name. Val returns 0 for text that
        ' is not numeric instead of failing.
        If (reader.Name = "g") OrElse (reader.Name = "thetafdes") Then thetafdes = Val(reader.ReadElementString())
        If (reader.Name = "h") OrElse (reader.Name = "Theta_d_out_avg_h") Then Theta_d_out_avg_h = Val(reader.ReadElementString())
        If (reader.Name = "i") OrElse (reader.Name = "Fi_CG_ter_out_nom") Then Fi_CG_ter_out_nom = Val(reader.ReadElementString())
        If (reader.Name = "j") OrElse (reader.Name = "Q_CG_s") Then Q_CG_s = Val(reader.ReadElementString())
        If (reader.Name = "k") OrElse (reader.Name = "cp") Then cp = Val(reader.ReadElementString())
        If (reader.Name = "l") OrElse (reader.Name = "V") Then V = Val(reader.ReadElementString())
        If (reader.Name = "m") OrElse (reader.Name = "T_CG_out_max") Then T_CG_out_max = Val(reader.ReadElementString())
        If (reader.Name = "n") OrElse (reader.Name = "T_d_out_avg") Then T_d_out_avg = Val(reader.ReadElementString())
        If (reader.Name = "o") OrElse (reader.Name = "X_HR_ass_in") Then X_HR_ass_in = Val(reader.ReadElementString())
        If (reader.Name = "p") OrElse (reader.Name = "X_C_ass_out") Then X_C_ass_out = Val(reader.ReadElementString())
        If (reader.Name = "q") OrElse (reader.Name = "eta_ter") Then eta_ter = Val(reader.ReadElementString())
        If (reader.Name = "r") OrElse (reader.Name = "eta_el") Then eta_el = Val(reader.ReadElementString())
        If (reader.Name = "s") OrElse (reader.Name = "eta_ass") Then eta_ass = Val(reader.ReadElementString())
        If (reader.Name = "t") OrElse (reader.Name = "Q_CG_aux_el") Then Q_CG_aux_el = Val(reader.ReadElementString())
        If (reader.Name = "u") OrElse (reader.Name = "FC_min") Then FC_min = Val(reader.ReadElementString())
        If (reader.Name = "v") OrElse (reader.Name = "Fi_el_nom") Then Fi_el_nom = Val(reader.ReadElementString())
        If (reader.Name = "w") OrElse (reader.Name = "Fi_aux") Then Fi_aux = Val(reader.ReadElementString())

        ' These four tags, if present, are read past without being stored, keeping the reader
        ' aligned for GUID_XML.
        If (reader.Name = "Aux_FluidoTermovettoreAria") Then reader.ReadElementString()
        If (reader.Name = "Aux_Tipo") Then reader.ReadElementString()
        If (reader.Name = "Aux_Tempo") Then reader.ReadElementString()
        If (reader.Name = "Aux_Wauxd") Then reader.ReadElementString()

        '25/07/2015
        '14/04/2014
        If (reader.Name = "GUID_XML") Then GUID_XML = reader.ReadElementString("GUID_XML")

        ' The results loop is entered only if the first result tag is present, mirroring the
        ' hoRisultati check in WriteXml.
        If reader.Name = "outBeta" Then

            For anno = 0 To 11

                ' Each of the twelve passes consumes one element per array, in the order they were
                ' written. An array whose tag is missing at that position keeps its old entry.
                If reader.Name = "outBeta" Then outBeta(anno) = reader.ReadElementString("outBeta")
                If reader.Name = "outX_H_W_CG" Then outX_H_W_CG(anno) = reader.ReadElementString("outX_H_W_CG")

                If reader.Name = "outQ_CG_ter_out" Then outQ_CG_ter_out(anno) = reader.ReadElementString("outQ_CG_ter_out")
                If reader.Name = "outQ_CG_p_in" Then outQ_CG_p_in(anno) = reader.ReadElementString("outQ_CG_p_in")
                If reader.Name = "outQ_CG_el_out" Then outQ_CG_el_out(anno) = reader.ReadElementString("outQ_CG_el_out")
                If reader.Name = "outQ_GN_npref_out" Then outQ_GN_npref_out(anno) = reader.ReadElementString("outQ_GN_npref_out")
                If reader.Name = "outFC_term" Then outFC_term(anno) = reader.ReadElementString("outFC_term")
                If reader.Name = "outQ_CG_aux_el_mese" Then outQ_CG_aux_el_mese(anno) = reader.ReadElementString("outQ_CG_aux_el_mese")

            Next

        End If

        ' Consumes the closing CogeneratoreBase tag. This succeeds only if every element before it
        ' was read or skipped.
        reader.ReadEndElement()

    End Sub

    ''' <summary>
    ''' Values are stored as integers in XML, so existing numbers must not change.
    ''' </summary>
    Public Enum E_ModoFunzionamento As Integer
        OnOff = 0
        Modulante = 1
        ' named by 021's UNI/TS 11300 calculation
        SINGOLO_COMPONENTE = 2
    End Enum

    ''' <summary>
    ''' Its integer value is saved in XML; Stampa_TipoAccumulo maps it to a label.
    ''' </summary>
    Public Enum E_TipoAccumulo As Integer
        Assente = 0
        Esterno = 1
        Interno = 2
    End Enum

    ''' <summary>
    ''' Chooses the Eta100 branch: 0 uses eta_ter, 1 uses the peak of CurvaH.
    ''' </summary>
    Public Enum E_TipoCurvePrestazionali As Integer
        Normalizzate = 0
        Carico_Variabile = 1
    End Enum

    ''' <summary>
    ''' Saved as an integer under tag "c"; Stampa_TipoDiMotore gives the label.
    ''' </summary>
    Public Enum E_TipoMotore As Integer
        CombustioneInterna = 0
        TurbinaGas = 1
        Stirling = 2
        Altro = 3
    End Enum

End Class

#End Region
