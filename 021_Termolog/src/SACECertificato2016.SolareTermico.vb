' Collects solar data for the 2016 certificate and maps lookup values to numeric ids. The two
' thermal lookups search the building's solar thermal arrays in "STATODIFATTO" state for one
' linked to the chosen heating or hot-water GUID. On a match they load its file into a clSolare
' and hand back the collector id, capture area, list item and loaded object through ByRef
' parameters. The photovoltaic lookup works the same way with clSolarePhv. SolareTermico later
' copies a loaded clSolare into one impianti entry. Every routine runs under On Error Resume Next,
' so a failing step is skipped and the outputs keep their defaults.
Imports System.IO
Imports System.Xml
Imports Termolog.SACE2016
Imports Termolog.Archivi
Imports Termolog.Strumenti

Partial Public Class SACECertificato2016

    ''' <summary>
    ''' Takes the link GUIDs from the first heating and the first hot-water central of r, then
    ''' searches as the overload that receives the GUIDs directly does.
    ''' </summary>
    Private Sub RecuperaDatiPannelloSolareTermico_2013(ByVal progettoCorrente As TERMOLOG.Archivi.clProgetto,
                                                      ByVal Edificio As Edificio.Edificio,
                                                      ByVal folderTemp As String,
                                                      ByVal r As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                                      ByRef IdCollettore As Integer,
                                                      ByRef AreaTotaleCaptazione As Single,
                                                      ByRef pannello As TERMOLOG.Archivi.cl_SolareTermico,
                                                      ByRef SOL As TERMOLOG.Archivi.Solare.clSolare)
        ' If r has no central, Item(0) fails and the GUID stays Nothing. VB compares Nothing as
        ' equal to "", so that branch of the search is skipped instead of aborting.
        On Error Resume Next

        'POSSO AVERE UN SOLO PANNELLO SOLARE ASSOCIATO AL GENERATORI SCELTO
        IdCollettore = 0
        AreaTotaleCaptazione = 0

        ' leggo pannello solare termico a cui sono collegato
        Dim GUID_SI_H As String = Edificio.CentraliTermiche.Find(r.CentraliTermiche_H.Item(0).GUID).GUID_SI_H
        Dim GUID_SI_W As String = Edificio.CentraliTermiche.Find(r.CentraliTermiche_W.Item(0).GUID).GUID_SI_W

        For i As Integer = 0 To Edificio.SolariTermici.Count - 1
            Dim solareCorrente As TERMOLOG.Archivi.cl_SolareTermico = Edificio.SolariTermici.Item(i)
            ' Arrays in any other state are ignored even if their GUIDs match.
            If solareCorrente.Stato <> "STATODIFATTO" Then Continue For
            ' The heating link is tested before the hot-water link. Exit For means the first array
            ' in list order that matches either link wins.
            If GUID_SI_H <> "" Then
                If solareCorrente.GUID_SI_H = GUID_SI_H Then
                    ' The .slrX file in folderTemp is loaded with Carica before IdCollettore and
                    ' AreaTotaleCaptazione are read, so the outputs come from the file and not
                    ' from the list item.
                    SOL = New TERMOLOG.Archivi.Solare.clSolare(solareCorrente.nomeFileSlrX(folderTemp), "", folderTemp, True, False, False, True)
                    SOL.Carica(True)
                    IdCollettore = SOL.IdCollettore   'NOMINALE
                    AreaTotaleCaptazione = SOL.AreaTotaleCaptazione
                    ' pannello refers to the list item itself, not to a copy built here.
                    pannello = Edificio.SolariTermici.Item(i)
                    Exit For
                End If
            End If
            If GUID_SI_W <> "" Then
                If solareCorrente.GUID_SI_W = GUID_SI_W Then
                    SOL = New TERMOLOG.Archivi.Solare.clSolare(solareCorrente.nomeFileSlrX(folderTemp), "", folderTemp, True, False, False, True)
                    SOL.Carica(True)
                    IdCollettore = SOL.IdCollettore   'NOMINALE
                    AreaTotaleCaptazione = SOL.AreaTotaleCaptazione
                    pannello = Edificio.SolariTermici.Item(i)
                    Exit For
                End If
            End If
            solareCorrente = Nothing
        Next


    End Sub

    ''' <summary>
    ''' Same search as the other overload, for callers that already hold the heating and hot-water
    ''' GUIDs; an empty GUID disables its branch.
    ''' </summary>
    Private Sub RecuperaDatiPannelloSolareTermico_2013(ByVal progettoCorrente As TERMOLOG.Archivi.clProgetto,
                                                      ByVal Edificio As Edificio.Edificio,
                                                      ByVal folderTemp As String,
                                                      ByVal GUID_SI_H As String, ByVal GUID_SI_W As String,
                                                      ByRef IdCollettore As Integer,
                                                      ByRef AreaTotaleCaptazione As Single,
                                                      ByRef pannello As TERMOLOG.Archivi.cl_SolareTermico,
                                                      ByRef SOL As TERMOLOG.Archivi.Solare.clSolare)
        On Error Resume Next

        'POSSO AVERE UN SOLO PANNELLO SOLARE ASSOCIATO AL GENERATORI SCELTO
        IdCollettore = 0
        AreaTotaleCaptazione = 0

        For i As Integer = 0 To Edificio.SolariTermici.Count - 1
            Dim solareCorrente As TERMOLOG.Archivi.cl_SolareTermico = Edificio.SolariTermici.Item(i)
            If solareCorrente.Stato <> "STATODIFATTO" Then Continue For
            If GUID_SI_H <> "" Then
                If solareCorrente.GUID_SI_H = GUID_SI_H Then
                    SOL = New TERMOLOG.Archivi.Solare.clSolare(solareCorrente.nomeFileSlrX(folderTemp), "", folderTemp, True, False, False, True)
                    SOL.Carica(True)
                    IdCollettore = SOL.IdCollettore   'NOMINALE
                    AreaTotaleCaptazione = SOL.AreaTotaleCaptazione
                    pannello = Edificio.SolariTermici.Item(i)
                    Exit For
                End If
            End If
            If GUID_SI_W <> "" Then
                If solareCorrente.GUID_SI_W = GUID_SI_W Then
                    SOL = New TERMOLOG.Archivi.Solare.clSolare(solareCorrente.nomeFileSlrX(folderTemp), "", folderTemp, True, False, False, True)
                    SOL.Carica(True)
                    IdCollettore = SOL.IdCollettore   'NOMINALE
                    AreaTotaleCaptazione = SOL.AreaTotaleCaptazione
                    pannello = Edificio.SolariTermici.Item(i)
                    Exit For
                End If
            End If
            solareCorrente = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Selects photovoltaic arrays in "STATODIFATTO" state. An array qualifies when the building
    ''' itself is the certified unit or when the array serves that unit.
    ''' </summary>
    Private Sub RecuperaDatiPannelloSolareFotovoltaico_2013(
            ByVal Edificio As Edificio.Edificio, ByVal folderTemp As String, ByVal r As TERMOLOG.Archivi.clCertificazione_OUTPUT,
            ByRef IdCollettore As Integer, ByRef WPicco As Single, ByRef pannello As TERMOLOG.Archivi.cl_SolareFotovoltaico, ByRef PHV As TERMOLOG.Archivi.Solare.clSolarePhv)
        On Error Resume Next
        ' Zero is returned when no array qualifies; pannello and PHV are then left unchanged.
        IdCollettore = 0
        WPicco = 0

        ' There is no Exit For, so every qualifying array is loaded in turn and the last one in
        ' the list sets all four outputs.
        For i As Integer = 0 To Edificio.SolariFotovoltaici.Count - 1
            Dim fotovoltaicoCorrente As TERMOLOG.Archivi.cl_SolareFotovoltaico = Edificio.SolariFotovoltaici.Item(i)
            If fotovoltaicoCorrente.Stato <> "STATODIFATTO" Then Continue For
            If Edificio.GUID = r.GUID_Certificazione OrElse
                    fotovoltaicoCorrente.ServeUI(r.GUID_Certificazione) Then
                ' The .slrY file is loaded before WPicco and IdCollettore are read from it.
                PHV = New TERMOLOG.Archivi.Solare.clSolarePhv(fotovoltaicoCorrente.nomeFileSlrY(folderTemp), "", folderTemp, False, True)
                PHV.Carica()
                WPicco = PHV.WPicco    'NOMINALE
                IdCollettore = PHV.IdCollettore
                pannello = Edificio.SolariFotovoltaici.Item(i)
            End If
            fotovoltaicoCorrente = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Maps an energy class to consecutive codes, from A4 = 18 up to G = 27; for example "A1" gives
    ''' 21. Matching is case-sensitive, and any other text returns the Integer default of 0.
    ''' </summary>
    Private Function function_ClasseEnergeticaNaevlarix(ByVal classe As String) As Integer
        On Error Resume Next
        Select Case classe
            Case "A4"
                Return 18
            Case "A3"
                Return 19
            Case "A2"
                Return 20
            Case "A1"
                Return 21
            Case "B"
                Return 22
            Case "C"
                Return 23
            Case "D"
                Return 24
            Case "E"
                Return 25
            Case "F"
                Return 26
            Case "G"
                Return 27

        End Select

    End Function

    ''' <summary>
    ''' Returns a professional-title id as a string. Both sides are lowercased, so "GEOM." and
    ''' "geom." both give "10". Unknown titles give "0".
    ''' </summary>
    Public Function GetTitolo(ByVal nome As String) As String
        On Error Resume Next
        'Restituisco l'ID del titolo
        Select Case nome.ToLower
            Case "Agr.".ToLower : Return "42"
            Case "Agr.Dott.".ToLower : Return "43"
            Case "Arch.".ToLower : Return "1"
            Case "Arch.Junior".ToLower : Return "35"
            Case "Dott.".ToLower : Return "8"
            Case "Dott.Agr.".ToLower : Return "36"
            Case "Dott.Amb.".ToLower : Return "37"
            Case "Dott.Arch.".ToLower : Return "27"
            Case "Dott.Arch.Jr".ToLower : Return "41"
            Case "Dott.For".ToLower : Return "38"
            Case "Dott.Ing.".ToLower : Return "28"
            Case "Dott.Ing.Jr.".ToLower : Return "39"
            Case "Dott.Prof.".ToLower : Return "29"
            Case "Dott.ssa.".ToLower : Return "9"
            Case "Geom.".ToLower : Return "10"
            Case "Ing.".ToLower : Return "12"
            Case "Ing.Junior".ToLower : Return "40"
            Case "Per.Agr.".ToLower : Return "24"
            Case "Per.Ed.".ToLower : Return "33"
            Case "Per.Ind.".ToLower : Return "15"
            Case "Prof.".ToLower : Return "16"
            Case "Prof.ssa".ToLower : Return "17"
            Case "Sig.".ToLower : Return "21"
            Case "Sig.ra".ToLower : Return "22"
            Case Else : Return "0"
        End Select
    End Function

    ''' <summary>
    ''' Scans SaCeLookups.xml beside the executable for the municipality and returns its ID, or 0
    ''' when the file is missing or no record matches.
    ''' </summary>
    Private Function function_IDCodiceCatastale(ByVal comune As String) As Integer
        On Error Resume Next
        Dim localPath As String = Path.Combine(My.Application.Info.DirectoryPath, "SaCeLookups.xml")
        If Not File.Exists(localPath) Then Exit Function

        ' The name is normalised the same way as the file's Comune values are compared: display
        ' cleanup, accent replacement, then uppercase.
        comune = Replace_Comune(ControlliStringhe.controlloStringaDaVisualizzare(comune)).ToUpper
        Dim sr = New StreamReader(localPath)
        Dim xmlReader As XmlTextReader = New XmlTextReader(sr)
        ' With no resolver set, the reader does not fetch external DTDs or entities named in the
        ' file.
        xmlReader.XmlResolver = Nothing
        ' Expects the root Lookups followed by an xs:schema element. If either is absent, the call
        ' fails and execution simply continues.
        xmlReader.ReadStartElement("Lookups")
        xmlReader.ReadStartElement("xs:schema")

        While (xmlReader.Read())
            If xmlReader.Name = "CodiciCatastali" Then
                'Passaggio da 2 tag <CodiciCatastali> a Numero processamento
                xmlReader.Read()
                xmlReader.Read()
                If xmlReader.Name = "ID" Then
                    ' The ID is stored in the return value before the name is compared. A match
                    ' therefore leaves this record's ID as the result.
                    function_IDCodiceCatastale = CInt(Val(xmlReader.ReadElementString("ID")))
                End If
                xmlReader.Read()
                If xmlReader.Name = "Descrizione" Then
                    ' The value is read only to advance the reader past the element; it is
                    ' discarded.
                    Dim valore As String = xmlReader.ReadElementString("Descrizione")
                End If
                xmlReader.Read()
                Dim compare As String = ""
                If xmlReader.Name = "Comune" Then
                    compare = xmlReader.ReadElementString("Comune").ToUpper
                End If
                ' On a match the jump skips the reset to 0 below and goes straight to closing the
                ' reader.
                If compare = comune Then
                    GoTo Chiusura
                Else
                    ' The remaining fields of a non-matching record are consumed the same way, so
                    ' the next pass starts near the following record.
                    xmlReader.Read()
                    If xmlReader.Name = "IDProvincia" Then
                        Dim valore As String = xmlReader.ReadElementString("IDProvincia")
                    End If
                    xmlReader.Read()
                    If xmlReader.Name = "Attivo" Then
                        Dim valore As String = xmlReader.ReadElementString("Attivo")
                    End If
                    xmlReader.Read()
                    If xmlReader.Name = "ZonaClimatica" Then
                        Dim valore As String = xmlReader.ReadElementString("ZonaClimatica")
                    End If
                    xmlReader.Read()
                    If xmlReader.Name = "GradiGiorno" Then
                        Dim valore As String = xmlReader.ReadElementString("GradiGiorno")
                    End If
                End If
            End If
            'Passo dalla chiusura tra </ID> </Descrizione> </Attivo> 
            xmlReader.Read()
            xmlReader.Read()
        End While
        ' Reached only after the whole file is read without a match, and clears any ID kept from
        ' the last record tested.
        function_IDCodiceCatastale = 0
        xmlReader.ReadEndElement()
        xmlReader.ReadEndElement()

Chiusura:
        ' Both the match and no-match paths end here. The missing-file exit returns before any
        ' reader is opened.
        xmlReader.Close()
    End Function

    ''' <summary>
    ''' Rewrites lowercase accented vowels as vowel plus apostrophe, so "Forlì" becomes "Forli'".
    ''' Replace is case-sensitive here, so uppercase accented letters are kept.
    ''' </summary>
    Private Function Replace_Comune(ByVal comune As String) As String
        On Error Resume Next
        Dim replaceComune As String = Replace(comune, "à", "a'")
        replaceComune = Replace(replaceComune, "è", "e'")
        replaceComune = Replace(replaceComune, "ì", "i'")
        replaceComune = Replace(replaceComune, "ò", "o'")
        replaceComune = Replace(replaceComune, "ù", "u'")
        ' This single name is mapped to a hyphenated spelling; the result is already uppercase.
        If replaceComune.ToLower = "Bellaria Igea Marina".ToLower Then
            replaceComune = "BELLARIA-IGEA MARINA"
        End If
        Return replaceComune
    End Function

    ''' <summary>
    ''' Fills impianti(i).solareTermico from a loaded clSolare. When SOL is Nothing, the entry is
    ''' left untouched.
    ''' </summary>
    Private Sub SolareTermico(ByVal SOL As Archivi.Solare.clSolare, ByVal i As Integer, ByRef impianti() As Cert2016DatiCalcoloImpianto)
        On Error Resume Next
        If Not SOL Is Nothing Then
            ' A new block replaces whatever solar data the entry held before.
            impianti(i).solareTermico = New typeSolareTermico

            ' Tilt and azimuth come only from the first panel in Pannelli.
            impianti(i).solareTermico.inclinazioneCollettori = SOL.Pannelli(0).Inclinazione
            impianti(i).solareTermico.superficieCollettori = SOL.AreaTotaleCaptazione

            ' Azimuth 0 is south and negative values are east. The codes run N = 0, NE = 1, E = 2,
            ' SE = 3, S = 4, SO = 5, O = 6, NO = 7. For example, -90 gives 2.
            Select Case SOL.Pannelli(0).Azimut
                Case 0
                    ' A flat panel has no direction: azimuth 0 with tilt 0 gives 8, while azimuth
                    ' 0 with tilt 30 gives 4.
                    If SOL.Pannelli(0).Inclinazione = 0 Then
                        impianti(i).solareTermico.orientamentoCollettori = 8    'non orientato
                    Else
                        impianti(i).solareTermico.orientamentoCollettori = 4    'S
                    End If
                Case 45 : impianti(i).solareTermico.orientamentoCollettori = 5  'SO
                Case 90 : impianti(i).solareTermico.orientamentoCollettori = 6  'O
                Case 135 : impianti(i).solareTermico.orientamentoCollettori = 7 'NO
                Case 180 : impianti(i).solareTermico.orientamentoCollettori = 0 'N
                Case -135 : impianti(i).solareTermico.orientamentoCollettori = 1 'NE
                Case -90 : impianti(i).solareTermico.orientamentoCollettori = 2  'E
                Case -45 : impianti(i).solareTermico.orientamentoCollettori = 3  'SE
                ' Azimuths that are not multiples of 45 are converted by the panel's own
                ' GetOrientamentoAPE.
                Case Else : impianti(i).solareTermico.orientamentoCollettori = SOL.Pannelli(0).GetOrientamentoAPE
            End Select

            ' Natural circulation is coded 0 and forced circulation 1.
            If SOL.Aus_RadioNaturale Then
                impianti(i).solareTermico.circolazione = 0
            Else
                impianti(i).solareTermico.circolazione = 1
            End If
            impianti(i).solareTermico.volumeAccumulo = SOL.Acc_Vnom

            ' The collector type is chosen by exact name text; any other name, including a case
            ' difference, gives 4.
            Select Case SOL.NomeCollettore
                Case "Collettore a tubi sottovuoto con assorbitore piano" : impianti(i).solareTermico.tipoCollettori = 0
                Case "Collettore a tubi sottovuoto con assorbitore circolare" : impianti(i).solareTermico.tipoCollettori = 1
                Case "Collettore piano vetrato" : impianti(i).solareTermico.tipoCollettori = 2
                Case "Collettore piano non vetrato" : impianti(i).solareTermico.tipoCollettori = 3
                Case Else : impianti(i).solareTermico.tipoCollettori = 4
            End Select
        End If

    End Sub

End Class
