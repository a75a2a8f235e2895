' Holds the building and calculation-method inputs gathered in three steps and saves or loads them
' as one XML file, whose path comes from the temp folder and GUID given to the constructor.
' SalvaXML and CaricaDaXML both rebuild that path first, then hand a writer or reader to WriteXml
' or ReadXml, which walk the fields in one fixed element order under a DatiInput root. The Output_
' functions turn stored integer codes into display text, and the shared RiempiCombo methods fill
' combo boxes with option lists. In some lists the item at index n-1 has the same text that code n
' maps to. Most methods use On Error Resume Next, so a failing statement is skipped and execution
' continues.
Imports System.IO
Imports System.Xml

Public Class clXMLSACEDatiInput_ER_2015

    ''' <summary>
    ''' Folder and GUID are only combined by RecuperaNomeXML; they are never changed after the
    ''' constructor.
    ''' </summary>
    Private folderTemp As String = ""
    Private GUID As String = ""
    ''' <summary>
    ''' Empty until RecuperaNomeXML runs, which is why SalvaXML and CaricaDaXML call it before
    ''' touching the file.
    ''' </summary>
    Private p_nomeFileXML As String = ""

    'Step 1
    Public RblTipoInterventoEdilizio As Integer = 1
    ''' <summary>
    ''' Defaults to 3 and keeps that value after loading unless the file has this element;
    ''' Output_TipoMetodologiaCalcolo treats 1 like 3 and 2 like 4.
    ''' </summary>
    Public IDTipoMetodologiaCalcolo As Integer = 3 '1=Calcolo progetto; 2=Rilievo sull'edificio; 3=calcolo progetto standardizzato; 4=Rilievo semplificato

    'Step 2 
    Public IDSottoTipoMetodologiaCalcolo As Integer '1=Metodo semplificato; 2=Rilievo in sito, metodo analitico e per analogia costruttiva
    ''' <summary>
    ''' ID fields start at 0, a value every Output_ function maps to "-".
    ''' </summary>
    Public IDOrigineDati As Integer
    ''' <summary>
    ''' The Altro strings hold free text, shown in place of a fixed label when the matching ID is 1,
    ''' as Output_CaratteristicheEdilizie and Output_TipologiaEdilizia do.
    ''' </summary>
    Public AltroOrigineDati As String = ""
    Public IDTipologiaEdilizia As Integer
    Public AltroTipologiaEdilizia As String = ""
    Public IDCaratteristicheEdilizie As Integer
    Public AltroCaratteristicheEdilizie As String = ""
    Public IDChiusureVerticaliOpache As Integer
    Public AltroChiusureVerticaliOpache As String = ""
    Public IDChiusureCoperturaOpache As Integer
    Public AltroChiusureCoperturaOpache As String = ""
    Public IDChiusureBasamento As Integer
    Public AltroChiusureBasamento As String = ""
    Public IDChiusureTrasparenti As Integer
    Public AltroChiusureTrasparenti As String = ""
    Public IDSistemaDiDistribuzioneInvernale As Integer
    Public IDSistemaDiDistribuzioneEstivo As Integer
    Public AltroSistemaDiDistribuzioneInvernale As String = ""
    Public AltroSistemaDiDistribuzioneEstivo As String = ""

    'Step 3
    Public IDInterventoEdilizio As Integer
    ''' <summary>
    ''' ReadXml fills these two year fields by implicit string-to-Integer conversion; if that
    ''' conversion fails, the error is skipped, the field keeps its previous value and the reader
    ''' has already moved past the element.
    ''' </summary>
    Public AnnoInstallazioneFontiRinnovabili As Integer
    Public AnnoInstallazioneFV As Integer
    ''' <summary>
    ''' Unlike the Altro strings, the Descrizione fields have no initializer and start as Nothing.
    ''' </summary>
    Public DescrizioneVent As String
    Public DescrizioneIll As String
    Public DescrizioneNZEB As String
    Public DescrizioneInvolucro As String
    Public DescrizioneImpianti As String
    Public DescrizioneBACS As String
    ''' <summary>
    ''' Written as "True" or "False" by implicit conversion and read back the same way.
    ''' </summary>
    Public AltriImpianti As Boolean
    Public AltriDispositiviEUsiEnergetici As String = "" 'stringa
    Public Ruolo As String = ""


    ''' <summary>
    ''' Only stores the path parts; no file is touched until SalvaXML or CaricaDaXML is called.
    ''' </summary>
    Sub New(ByVal _folderTemp As String, _GUID As String)
        folderTemp = _folderTemp
        GUID = _GUID
    End Sub

    Private Sub RecuperaNomeXML()
        On Error Resume Next
        ' Example: folder C:\Temp and GUID X give C:\Temp\DatiInputSACEX.xml, the same path for
        ' saving and loading.
        p_nomeFileXML = Path.Combine(folderTemp, String.Concat("DatiInputSACE", GUID, ".xml"))
    End Sub


    Public Sub SalvaXML()
        On Error Resume Next

        'Riconosco il nome del file XML
        RecuperaNomeXML()

        ' This StreamWriter constructor creates the file or overwrites an existing one, so each
        ' save replaces the previous content.
        Dim sw As New System.IO.StreamWriter(p_nomeFileXML)
        Dim writer As New System.Xml.XmlTextWriter(sw)
        WriteXml(writer)
        ' The XML writer is closed before its stream so its buffered output reaches the file
        ' first.
        writer.Close()
        sw.Close()
    End Sub

    Public Sub CaricaDaXML()
        On Error Resume Next

        'Riconosco il nome del file XML
        RecuperaNomeXML()

        Dim fi As New System.IO.FileInfo(p_nomeFileXML)
        ' With no file on disk the fields keep their current values, such as the defaults set at
        ' construction.
        If Not fi.Exists Then Exit Sub

        Dim sr As New System.IO.StreamReader(p_nomeFileXML)
        Dim reader As New System.Xml.XmlTextReader(sr)
        ' A document with a DTD raises an error here, which On Error Resume Next swallows, so
        ' fields that were not read keep their earlier values.
        reader.DtdProcessing = DtdProcessing.Prohibit
        ReadXml(reader)
        reader.Close()
        sr.Close()

    End Sub

    ''' <summary>
    ''' Code 1 returns the user's own text, codes 2 to 5 return fixed labels equal to the
    ''' RiempiComboCaratteristicheEdilizie item at index code-1, and anything else, including the
    ''' default 0, gives "-".
    ''' </summary>
    Function Output_CaratteristicheEdilizie() As String
        On Error Resume Next

        Select Case IDCaratteristicheEdilizie
            Case 1 : Return AltroCaratteristicheEdilizie
            Case 2 : Return "Muratura portante"
            Case 3 : Return "Telaio CA + tamponamento"
            Case 4 : Return "Struttura in acciaio"
            Case 5 : Return "Struttura in legno"
            Case Else : Return "-"
        End Select
    End Function

    ''' <summary>
    ''' Same scheme as Output_CaratteristicheEdilizie: for example code 3 returns "Edificio a
    ''' schiera", the item at index 2 of RiempiComboTipologieEdilizie, while 0 or 10 return "-".
    ''' </summary>
    Function Output_TipologiaEdilizia() As String
        On Error Resume Next

        Select Case IDTipologiaEdilizia
            Case 1 : Return AltroTipologiaEdilizia
            Case 2 : Return "Costruzione isolata - Villetta mono/bi/plurifamiliare"
            Case 3 : Return "Edificio a schiera"
            Case 4 : Return "Edificio in linea (oltre 20m di lunghezza)"
            Case 5 : Return "Edificio a torre (oltre 10 piani)"
            Case 6 : Return "Edificio a blocco - fino a 12 U.I."
            Case 7 : Return "Edificio a blocco - fino a 32 U.I."
            Case 8 : Return "Edificio a blocco - oltre 32 U.I."
            Case 9 : Return "Edificio industriale - Capannone o simile"
            Case Else : Return "-"
        End Select
    End Function

    ''' <summary>
    ''' Codes 1 and 3 share one label. Codes 2 and 4 build their text by assigning to the function
    ''' name instead of returning, so the sub-type can be appended. Example: 4 with sub-type 1
    ''' returns the survey label followed by " Metodo semplificato (all. A-3 punto 4.2.b)". A
    ''' sub-type other than 1 or 2 leaves only the base label.
    ''' </summary>
    Function Output_TipoMetodologiaCalcolo() As String
        On Error Resume Next

        Select Case IDTipoMetodologiaCalcolo
            Case 1, 3
                Return "Procedura e metodo di calcolo di progetto o di calcolo standardizzato (all. A-3 punto 3.1, 4.1)"
            Case 2, 4
                Output_TipoMetodologiaCalcolo = "Procedura e metodi di calcolo da rilievo sull'edificio (all. A-3 punto 3.2, 4.2)"
                Select Case IDSottoTipoMetodologiaCalcolo
                    Case 1 : Output_TipoMetodologiaCalcolo &= " Metodo semplificato (all. A-3 punto 4.2.b)"
                    Case 2 : Output_TipoMetodologiaCalcolo &= " Rilievo in sito, metodo analitico e per analogia costruttiva (all. A-3 punto 4.2.a)"
                End Select
            Case Else
                Return "-"
        End Select
    End Function

    ''' <summary>
    ''' Each line reads an element only when the reader is on it, so elements missing from the file
    ''' are skipped and their fields keep their values. The reader only moves forward, though, so
    ''' elements must come in the order WriteXml uses. One element out of place makes every later
    ''' check fail, leaving the remaining fields unread.
    ''' </summary>
    Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        ' Moves past the XML declaration to the DatiInput root and consumes its start tag, leaving
        ' the reader on the first child.
        reader.ReadStartElement("DatiInput")

        ' Val reads the leading number and ignores the space Str writes, so " 1" becomes 1; its
        ' Double result is narrowed to Integer.
        If reader.Name = "RblTipoInterventoEdilizio" Then RblTipoInterventoEdilizio = Val(reader.ReadElementString("RblTipoInterventoEdilizio"))

        If reader.Name = "IDTipoMetodologiaCalcolo" Then IDTipoMetodologiaCalcolo = Val(reader.ReadElementString("IDTipoMetodologiaCalcolo"))
        If reader.Name = "IDSottoTipoMetodologiaCalcolo" Then IDSottoTipoMetodologiaCalcolo = Val(reader.ReadElementString("IDSottoTipoMetodologiaCalcolo"))

        If reader.Name = "IDOrigineDati" Then IDOrigineDati = Val(reader.ReadElementString("IDOrigineDati"))
        ' Read straight after IDOrigineDati because WriteXml writes them as a pair there.
        If reader.Name = "AltroOrigineDati" Then AltroOrigineDati = reader.ReadElementString("AltroOrigineDati")

        If reader.Name = "IDTipologiaEdilizia" Then IDTipologiaEdilizia = Val(reader.ReadElementString("IDTipologiaEdilizia"))
        If reader.Name = "IDCaratteristicheEdilizie" Then IDCaratteristicheEdilizie = Val(reader.ReadElementString("IDCaratteristicheEdilizie"))
        If reader.Name = "IDChiusureVerticaliOpache" Then IDChiusureVerticaliOpache = Val(reader.ReadElementString("IDChiusureVerticaliOpache"))
        If reader.Name = "IDChiusureCoperturaOpache" Then IDChiusureCoperturaOpache = Val(reader.ReadElementString("IDChiusureCoperturaOpache"))
        If reader.Name = "IDChiusureBasamento" Then IDChiusureBasamento = Val(reader.ReadElementString("IDChiusureBasamento"))
        If reader.Name = "IDChiusureTrasparenti" Then IDChiusureTrasparenti = Val(reader.ReadElementString("IDChiusureTrasparenti"))
        If reader.Name = "IDSistemaDiDistribuzioneInvernale" Then IDSistemaDiDistribuzioneInvernale = Val(reader.ReadElementString("IDSistemaDiDistribuzioneInvernale"))
        If reader.Name = "IDSistemaDiDistribuzioneEstivo" Then IDSistemaDiDistribuzioneEstivo = Val(reader.ReadElementString("IDSistemaDiDistribuzioneEstivo"))

        If reader.Name = "IDInterventoEdilizio" Then IDInterventoEdilizio = Val(reader.ReadElementString("IDInterventoEdilizio"))

        ' The other Altro strings come after IDInterventoEdilizio, matching WriteXml's order
        ' rather than the order the fields are declared.
        If reader.Name = "AltroTipologiaEdilizia" Then AltroTipologiaEdilizia = reader.ReadElementString("AltroTipologiaEdilizia")
        If reader.Name = "AltroCaratteristicheEdilizie" Then AltroCaratteristicheEdilizie = reader.ReadElementString("AltroCaratteristicheEdilizie")
        If reader.Name = "AltroChiusureVerticaliOpache" Then AltroChiusureVerticaliOpache = reader.ReadElementString("AltroChiusureVerticaliOpache")
        If reader.Name = "AltroChiusureCoperturaOpache" Then AltroChiusureCoperturaOpache = reader.ReadElementString("AltroChiusureCoperturaOpache")
        If reader.Name = "AltroChiusureBasamento" Then AltroChiusureBasamento = reader.ReadElementString("AltroChiusureBasamento")
        If reader.Name = "AltroChiusureTrasparenti" Then AltroChiusureTrasparenti = reader.ReadElementString("AltroChiusureTrasparenti")
        If reader.Name = "AltroSistemaDiDistribuzioneInvernale" Then AltroSistemaDiDistribuzioneInvernale = reader.ReadElementString("AltroSistemaDiDistribuzioneInvernale")
        If reader.Name = "AltroSistemaDiDistribuzioneEstivo" Then AltroSistemaDiDistribuzioneEstivo = reader.ReadElementString("AltroSistemaDiDistribuzioneEstivo")
        If reader.Name = "AltriDispositiviEUsiEnergetici" Then AltriDispositiviEUsiEnergetici = reader.ReadElementString("AltriDispositiviEUsiEnergetici")


        ' Read without Val, relying on implicit conversion, which fails on text that is not a
        ' whole number.
        If reader.Name = "AnnoInstallazioneFontiRinnovabili" Then AnnoInstallazioneFontiRinnovabili = reader.ReadElementString("AnnoInstallazioneFontiRinnovabili")
        If reader.Name = "AnnoInstallazioneFV" Then AnnoInstallazioneFV = reader.ReadElementString("AnnoInstallazioneFV")
        If reader.Name = "DescrizioneBACS" Then DescrizioneBACS = reader.ReadElementString("DescrizioneBACS")
        If reader.Name = "DescrizioneImpianti" Then DescrizioneImpianti = reader.ReadElementString("DescrizioneImpianti")
        If reader.Name = "DescrizioneInvolucro" Then DescrizioneInvolucro = reader.ReadElementString("DescrizioneInvolucro")
        If reader.Name = "DescrizioneNZEB" Then DescrizioneNZEB = reader.ReadElementString("DescrizioneNZEB")
        ' Implicit string-to-Boolean conversion of the "True" or "False" text WriteXml produced.
        If reader.Name = "AltriImpianti" Then AltriImpianti = reader.ReadElementString("AltriImpianti")
        If reader.Name = "DescrizioneVent" Then DescrizioneVent = reader.ReadElementString("DescrizioneVent")
        If reader.Name = "DescrizioneIll" Then DescrizioneIll = reader.ReadElementString("DescrizioneIll")
        If reader.Name = "Ruolo" Then Ruolo = reader.ReadElementString("Ruolo")


        ' Consumes the closing DatiInput tag; it can only match if every child before it was read
        ' in sequence.
        reader.ReadEndElement()
    End Sub

    ''' <summary>
    ''' The element order here is the order ReadXml expects, so adding or moving a field means
    ''' changing both methods at the same position.
    ''' </summary>
    Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next

        ' Emits the XML declaration that ReadStartElement later skips.
        writer.WriteStartDocument()

        writer.WriteStartElement("DatiInput")

        ' Str puts a leading space before non-negative numbers, so 1 is written as " 1"; Val on
        ' load tolerates it.
        writer.WriteElementString("RblTipoInterventoEdilizio", Str(RblTipoInterventoEdilizio))

        writer.WriteElementString("IDTipoMetodologiaCalcolo", Str(IDTipoMetodologiaCalcolo))
        writer.WriteElementString("IDSottoTipoMetodologiaCalcolo", Str(IDSottoTipoMetodologiaCalcolo))

        writer.WriteElementString("IDOrigineDati", Str(IDOrigineDati))
        writer.WriteElementString("AltroOrigineDati", AltroOrigineDati)
        writer.WriteElementString("IDTipologiaEdilizia", Str(IDTipologiaEdilizia))
        writer.WriteElementString("IDCaratteristicheEdilizie", Str(IDCaratteristicheEdilizie))
        writer.WriteElementString("IDChiusureVerticaliOpache", Str(IDChiusureVerticaliOpache))
        writer.WriteElementString("IDChiusureCoperturaOpache", Str(IDChiusureCoperturaOpache))
        writer.WriteElementString("IDChiusureBasamento", Str(IDChiusureBasamento))
        writer.WriteElementString("IDChiusureTrasparenti", Str(IDChiusureTrasparenti))
        writer.WriteElementString("IDSistemaDiDistribuzioneInvernale", Str(IDSistemaDiDistribuzioneInvernale))
        writer.WriteElementString("IDSistemaDiDistribuzioneEstivo", Str(IDSistemaDiDistribuzioneEstivo))

        writer.WriteElementString("IDInterventoEdilizio", Str(IDInterventoEdilizio))

        writer.WriteElementString("AltroTipologiaEdilizia", AltroTipologiaEdilizia)
        writer.WriteElementString("AltroCaratteristicheEdilizie", AltroCaratteristicheEdilizie)
        writer.WriteElementString("AltroChiusureVerticaliOpache", AltroChiusureVerticaliOpache)
        writer.WriteElementString("AltroChiusureCoperturaOpache", AltroChiusureCoperturaOpache)
        writer.WriteElementString("AltroChiusureBasamento", AltroChiusureBasamento)
        writer.WriteElementString("AltroChiusureTrasparenti", AltroChiusureTrasparenti)
        writer.WriteElementString("AltroSistemaDiDistribuzioneInvernale", AltroSistemaDiDistribuzioneInvernale)
        writer.WriteElementString("AltroSistemaDiDistribuzioneEstivo", AltroSistemaDiDistribuzioneEstivo)
        writer.WriteElementString("AltriDispositiviEUsiEnergetici", AltriDispositiviEUsiEnergetici)

        ' These Integers go through implicit conversion instead of Str, so they are written
        ' without the leading space.
        writer.WriteElementString("AnnoInstallazioneFontiRinnovabili", AnnoInstallazioneFontiRinnovabili)
        writer.WriteElementString("AnnoInstallazioneFV", AnnoInstallazioneFV)
        writer.WriteElementString("DescrizioneBACS", DescrizioneBACS)
        writer.WriteElementString("DescrizioneImpianti", DescrizioneImpianti)
        writer.WriteElementString("DescrizioneInvolucro", DescrizioneInvolucro)
        writer.WriteElementString("DescrizioneNZEB", DescrizioneNZEB)
        ' Boolean becomes "True" or "False" through implicit conversion.
        writer.WriteElementString("AltriImpianti", AltriImpianti)
        writer.WriteElementString("DescrizioneVent", DescrizioneVent)
        writer.WriteElementString("DescrizioneIll", DescrizioneIll)
        writer.WriteElementString("Ruolo", Ruolo)

        ' Closes DatiInput; the file is completed when SalvaXML closes the writer.
        writer.WriteEndElement()

    End Sub


    ''' <summary>
    ''' Clears first so repeated calls do not duplicate entries. The item at index i matches code
    ''' i+1 in Output_TipologiaEdilizia: "Altro" at index 0 matches code 1.
    ''' </summary>
    Public Shared Sub RiempiComboTipologieEdilizie(ByVal combo As System.Windows.Forms.ComboBox)
        On Error Resume Next

        combo.Items.Clear()
        combo.Items.Add("Altro")
        combo.Items.Add("Costruzione isolata - Villetta mono/bi/plurifamiliare")
        combo.Items.Add("Edificio a schiera")
        combo.Items.Add("Edificio in linea (oltre 20m di lunghezza)")
        combo.Items.Add("Edificio a torre (oltre 10 piani)")
        combo.Items.Add("Edificio a blocco - fino a 12 U.I.")
        combo.Items.Add("Edificio a blocco - fino a 32 U.I.")
        combo.Items.Add("Edificio a blocco - oltre 32 U.I.")
        combo.Items.Add("Edificio industriale - Capannone o simile")

    End Sub

    ''' <summary>
    ''' Same Altro-first layout, but no Output_ function in this class turns
    ''' IDChiusureVerticaliOpache back into this text.
    ''' </summary>
    Public Shared Sub RiempiComboChiusureVerticaliOpache(ByVal combo As System.Windows.Forms.ComboBox)
        On Error Resume Next

        combo.Items.Clear()
        combo.Items.Add("Altro")
        combo.Items.Add("Struttura prefabbricata")
        combo.Items.Add("Pannelli sandwich")
        combo.Items.Add("Muratura in mattoni pieni")
        combo.Items.Add("Muratura in mattoni semipieni o tufo")
        combo.Items.Add("Muratura in blocchi forati")
        combo.Items.Add("Muratura con intercapedine d'aria non ventilata")
        combo.Items.Add("Muratura con isolamento termico")

    End Sub

    ''' <summary>
    ''' Altro-first list of roof closures; no Output_ function in this class reads it back.
    ''' </summary>
    Public Shared Sub RiempiComboChiusureCopertureOpache(ByVal combo As System.Windows.Forms.ComboBox)
        On Error Resume Next

        combo.Items.Clear()
        combo.Items.Add("Altro")
        combo.Items.Add("Solaio in laterocemento")
        combo.Items.Add("Tetto in legno")
        combo.Items.Add("Tetto ventilato")
        combo.Items.Add("Struttura prefabbricata")
        combo.Items.Add("Verso ambiente riscaldato")

    End Sub


    ''' <summary>
    ''' Has no On Error Resume Next, so an error such as a Nothing combo reaches the caller instead
    ''' of being skipped.
    ''' </summary>
    Public Shared Sub RiempiComboOrigineDati(ByVal combo As System.Windows.Forms.ComboBox)

        combo.Items.Clear()
        combo.Items.Add("Altro")
        combo.Items.Add("Attestato di Qualificazione Energetica")
        combo.Items.Add("Relazione L.10/1991")
        combo.Items.Add("Relazione L.373/1976")
        combo.Items.Add("Permesso di costruire")

        combo.Items.Add("Denuncia di Inizio Attività")
        combo.Items.Add("Licenza di Costruire/Licenza Edilizia")
        combo.Items.Add("Licenza in sanatoria/condono")
        combo.Items.Add("Planimetria catastale")
        combo.Items.Add("Libretto d’impianto")
        combo.Items.Add("Rilievo in sito")

    End Sub

    ''' <summary>
    ''' Altro-first list of basement closures, with no matching Output_ function in this class.
    ''' </summary>
    Public Shared Sub RiempiComboChiusureBasamento(ByVal combo As System.Windows.Forms.ComboBox)
        On Error Resume Next

        combo.Items.Clear()
        combo.Items.Add("Altro")
        combo.Items.Add("Solaio in laterocemento")
        combo.Items.Add("Struttura prefabbricata")
        combo.Items.Add("Verso ambiente riscaldato")
        combo.Items.Add("Solaio in cemento")

    End Sub

    ''' <summary>
    ''' Altro-first list of window frame and glazing combinations, with no matching Output_ function
    ''' in this class.
    ''' </summary>
    Public Shared Sub RiempiComboChiusureTrasparenti(ByVal combo As System.Windows.Forms.ComboBox)
        On Error Resume Next

        combo.Items.Clear()
        combo.Items.Add("Altro")
        combo.Items.Add("Metallo + vetrosingolo")
        combo.Items.Add("Metallo + vetrocamera")
        combo.Items.Add("Metallo Taglio Termico+ vetrocamera")
        combo.Items.Add("Metallo Taglio Termico+ vetrobassoemissivo")
        combo.Items.Add("Legno+ vetrosingolo")
        combo.Items.Add("Legno+ vetrocamera")
        combo.Items.Add("Legno+ vetrobassoemissivo")
        combo.Items.Add("PVC+ vetrosingolo")
        combo.Items.Add("PVC+ vetrocamera")
        combo.Items.Add("PVC+ vetrobassoemissivo")

    End Sub

    ''' <summary>
    ''' Index i matches code i+1 in Output_CaratteristicheEdilizie, for example index 2 and code 3,
    ''' "Telaio CA + tamponamento".
    ''' </summary>
    Public Shared Sub RiempiComboCaratteristicheEdilizie(ByVal combo As System.Windows.Forms.ComboBox)
        On Error Resume Next


        combo.Items.Clear()
        combo.Items.Add("Altro")
        combo.Items.Add("Muratura portante")
        combo.Items.Add("Telaio CA + tamponamento")
        combo.Items.Add("Struttura in acciaio")
        combo.Items.Add("Struttura in legno")

    End Sub

    ''' <summary>
    ''' Altro-first list of heating distribution systems; without error handling, failures reach the
    ''' caller.
    ''' </summary>
    Public Shared Sub RiempiComboDistribuzione2016(ByVal combo As System.Windows.Forms.ComboBox)
        combo.Items.Clear()
        combo.Items.Add("Altro")
        combo.Items.Add("Impianti di riscaldamento autonomi con generatore unifamiliare in edificio condominiale")
        combo.Items.Add("Impianti di riscaldamento autonomi in edificio singolo")
        combo.Items.Add("Impianti di riscaldamento a zone con distribuzione orizzontale, alimentati da montanti verticali")
        combo.Items.Add("Impianti di riscaldamento centralizzati tradizionali a montanti alimentati da distribuzione orizzontale")
    End Sub

    ''' <summary>
    ''' Unlike the other lists, this one has no "Altro" entry, so index 0 is already a real
    ''' intervention type; it also has no error handling.
    ''' </summary>
    Public Shared Sub RiempiComboInterventoEdilizio(ByVal combo As System.Windows.Forms.ComboBox)

        combo.Items.Clear()
        combo.Items.Add("Interventi di manutenzione ordinaria")
        combo.Items.Add("Interventi di manutenzione straordinaria")
        combo.Items.Add("Restauro scientifico")
        combo.Items.Add("Interventi di restauro e risanamento conservativo")
        combo.Items.Add("Ripristino tipologico")
        combo.Items.Add("Interventi di nuova costruzione")
        combo.Items.Add("Ristrutturazione edilizia totale")
        combo.Items.Add("Demolizione e totale ricostruzione")
        combo.Items.Add("Ristrutturazione edilizia parziale")

    End Sub

End Class
