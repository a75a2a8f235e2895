' Turns an XML energy-performance document into flat lists of the program's own objects and writes
' several of them out as JSON files. generaXMLFiltrato makes a patched temporary copy of a source
' file, and importa deserialises a file into the shared documento field APEv5A2. Every estrai
' method then reads only that field, so importa must succeed before any extraction gives
' meaningful data. Several extractors walk the same building tree: sub-buildings, then rooms, then
' each boundary kind under trasmissione. They remove duplicates through a Dictionary keyed by
' description or id, and all of them except estraiUTA and estraiRisultati run under On Error
' Resume Next, so a missing node skips one statement instead of stopping the walk.
' salvaTuttoSuFile chains a subset of the extractors and writes one JSON file for each non-empty
' result.
Imports ImportatoreXMLV5.APEV5
Imports System.Xml
Imports System.Xml.Serialization
Imports Newtonsoft.Json

''' <summary>
''' Holds state: one instance wraps one loaded document, and its extract methods can be called in
''' any order and any number of times after importa, because none of them changes APEv5A2.
''' </summary>
Public Class importaEstesoV5
    ''' <summary>
    ''' The deserialised document that every estrai method reads. It starts as a freshly constructed
    ''' documento and is replaced only when importa deserialises successfully. After a failed
    ''' importa it keeps whatever it held before, so data from an earlier file can still be
    ''' extracted.
    ''' </summary>
    Dim APEv5A2 As New documento
    ''' <summary>
    ''' Deserialises the XML at nomefile into APEv5A2 and returns True on success. Any exception
    ''' from opening, reading or deserialising is caught and turned into False, and the field is
    ''' left unchanged because the assignment never runs. A copy patched by generaXMLFiltrato can be
    ''' passed here through the path that method returns.
    ''' </summary>
    Public Function importa(ByVal nomefile As String) As Boolean
        Dim retVal As Boolean = True
        Try
            ' The serializer is built for documento, so the root element and its namespace must
            ' match that type's XML mapping. If they do not, Deserialize throws
            ' InvalidOperationException, which lands in the Catch below.
            Dim serializer As New XmlSerializer(GetType(documento))
            ' Using closes the reader even when Deserialize throws, so the file handle is released
            ' before the Catch runs.
            Using reader As System.Xml.XmlReader = XmlReader.Create(nomefile)

            ' The field is overwritten only after deserialisation has finished completely, so a
            ' partly read document never replaces a good one. CType checks that the returned
            ' Object is a documento.
            APEv5A2 = CType(serializer.Deserialize(reader), documento)
            End Using
        Catch ex As Exception
            'deserialize ha dato eccezione non posso utilizzare i dati
            retVal = False
        End Try

        ' True unless the Try block raised. Callers should check this before calling any estrai
        ' method.
        Return retVal
    End Function
    ''' <summary>
    ''' Makes a patched copy of nomeFile inside the temp folder and returns its full path. It
    ''' returns an empty string when the source does not exist or when any step fails. The source
    ''' file is never modified. The copy stays in temp and is owned by the caller, who must delete
    ''' it.
    ''' </summary>
    Public Shared Function generaXMLFiltrato(ByVal nomeFile As String, ByVal temp As String) As String
        ' A missing source skips straight to the final Return, so no exception is raised or logged
        ' in that case.
        If System.IO.File.Exists(nomeFile) Then
            Try
                ' A GUID file name avoids collisions when several files are filtered into the same
                ' temp folder, which matters because File.Copy throws if the target already
                ' exists. temp must be an existing folder, or the copy fails and the method
                ' returns the empty string.
                Dim nuovoFIle = System.IO.Path.Combine(temp, Guid.NewGuid.ToString & ".xml")
                System.IO.File.Copy(nomeFile, nuovoFIle)
                ' The whole text is read into memory from the copy, so the edits below change only
                ' the copy and the original stays intact.
                Dim testoXML As String = System.IO.File.ReadAllText(nuovoFIle)
                ' Removes the default namespace declaration from the text so elements are read
                ' without that namespace. The match is literal, quotes included, so a declaration
                ' written with single quotes or different spacing is left in place.
                testoXML = testoXML.Replace("xmlns=""http://www.csi.it/sicee/siceeweb/xml/xmlapecompleto2015/data""", "")
                ' Replaces the all-zero date placeholder with the earliest date a .NET DateTime
                ' can hold, because a year, month and day of zero cannot be parsed into a
                ' DateTime. The replacement is plain text and applies anywhere in the file, not
                ' only inside date elements.
                testoXML = testoXML.Replace("0000-00-00", "0001-01-01")
                ' Overwrites the copy in place with the patched text, so the returned path points
                ' to the edited version.
                System.IO.File.WriteAllText(nuovoFIle, testoXML)
                Return nuovoFIle
            Catch ex As Exception
                ' The error goes only to the debug output. The caller sees just the empty return
                ' value and cannot tell a copy failure from a missing source.
                System.Diagnostics.Debug.WriteLine(ex.Message)
            End Try
        End If
        ' Reached both when the source is missing and when the Try failed. A copy made before a
        ' later step failed stays in temp under its GUID name.
        Return ""
    End Function
    ''' <summary>
    ''' Collects one materiale for each distinct layer description across every stratigraphy in the
    ''' component library, whether or not any surface uses it. The first layer with a given
    ''' description wins, and later layers with the same description but other properties are
    ''' dropped. Example: two stratigraphies each holding a layer called 'Intonaco', with spessore
    ''' 0.015 and 0.02, yield one material with spessore 15.
    ''' </summary>
    Function estraiMateriali() As List(Of materiale)
        ' Any exception, such as a Nothing list or a Nothing description used as a dictionary key,
        ' skips only the failing statement, and the loops carry on with the next layer.
        On Error Resume Next

        ' This is the only check that a document has been loaded. A missing ape2015 section makes
        ' the method return Nothing rather than an empty list, so callers must handle both cases.
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        ' Keyed by layer description, which is what makes the result unique by name. ContainsKey
        ' below keeps Add from meeting a duplicate key.
        Dim materialiSalvati As New Dictionary(Of String, materiale)
        Dim nuovoMat As materiale
        If Not IsNothing(APEv5A2.datiCalcolo.componenti.listaStratigrafie) Then
            ' Stratigraphies and their layers are visited in file order, and that order decides
            ' which duplicate is kept.
            For i = 0 To APEv5A2.datiCalcolo.componenti.listaStratigrafie.Count - 1
                For j = 0 To APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati.Count - 1
                    With APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j)
                        ' The With target is used only for this ContainsKey test. The assignments
                        ' below repeat the full path and read the same layer.
                        If Not materialiSalvati.ContainsKey(.descrizione) Then
                            nuovoMat = New materiale
                            nuovoMat.nome = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).descrizione
                            ' Thickness is multiplied by 1000, so 0.3 becomes 300. estraiOpache
                            ' applies the same scaling, but estraiOpache2 copies the raw value.
                            nuovoMat.spessore = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).spessore * 1000
                            nuovoMat.conduttivitaTermica = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).conduttivitaTermica
                            ' Specific heat is divided by 1000, so 1000 becomes 1. estraiOpache2
                            ' copies it unscaled.
                            nuovoMat.caloreSpecifico = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).caloreSpecifico / 1000
                            nuovoMat.densita = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).densita
                            nuovoMat.tipoStrato = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).tipoStrato
                            nuovoMat.resistenzaTermica = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).resistenzaTermica
                            ' The key is the name just copied, the same value ContainsKey tested,
                            ' so this Add cannot throw for a duplicate.
                            materialiSalvati.Add(nuovoMat.nome, nuovoMat)
                        End If
                    End With
                Next
            Next
        End If
        ' Values.ToList copies the dictionary contents into a new list. A library with no
        ' stratigraphies returns an empty list, unlike the Nothing returned when ape2015 is
        ' missing.
        Return materialiSalvati.Values.ToList

    End Function
    ''' <summary>
    ''' Builds one opaca for each stratigraphy in the component library, in library order, with its
    ''' layers converted the same way as in estraiMateriali. Nothing is removed as a duplicate: two
    ''' stratigraphies with the same description give two entries. Only name and layers are filled,
    ''' with no transmittance, boundary or surface data.
    ''' </summary>
    Function estraiOpache() As List(Of opaca)

        ' A failure while reading one layer skips that assignment only, so the layer is still
        ' stored with the fields read so far.
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        Dim opaqueSalvate As New List(Of opaca)
        Dim nuovaOpaca As opaca
        Dim nuovoMat As materiale
        If Not IsNothing(APEv5A2.datiCalcolo.componenti.listaStratigrafie) Then
            For i = 0 To APEv5A2.datiCalcolo.componenti.listaStratigrafie.Count - 1
                nuovaOpaca = New opaca
                ' The name comes from the stratigraphy's identificativo. The id is not copied
                ' here, unlike in estraiOpache2.
                nuovaOpaca.nome = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).identificativo.descrizione
                ' Sizes the layer array from the layer count. A stratigraphy with no layers gets
                ' ReDim to upper bound -1, which in VB is a zero-length array, so strati is empty
                ' rather than Nothing.
                ReDim nuovaOpaca.strati(APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati.Count - 1)
                For j = 0 To APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati.Count - 1
                    ' A fresh materiale for every layer, so identical layers in two stratigraphies
                    ' are separate objects, and changing one does not affect the other.
                    nuovoMat = New materiale
                    With APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j)
                        nuovoMat.nome = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).descrizione
                        nuovoMat.spessore = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).spessore * 1000
                        nuovoMat.conduttivitaTermica = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).conduttivitaTermica
                        nuovoMat.caloreSpecifico = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).caloreSpecifico / 1000
                        nuovoMat.densita = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).densita
                        nuovoMat.tipoStrato = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).tipoStrato
                        nuovoMat.resistenzaTermica = APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).listaStrati(j).resistenzaTermica
                    End With
                    ' Layers keep the order of listaStrati, index for index.
                    nuovaOpaca.strati(j) = nuovoMat
                Next
                opaqueSalvate.Add(nuovaOpaca)
            Next
        End If
        ' Empty when the library has no stratigraphies, and Nothing only when ape2015 is missing.
        Return opaqueSalvate
    End Function
    ''' <summary>
    ''' Builds the list of opaque elements the building actually uses. For every room it walks the
    ''' opaque surfaces on five boundary kinds: outside, rooms inside the zone, ground, adjacent
    ''' conditioned spaces and adjacent unconditioned spaces. It resolves each surface's
    ''' stratigraphy and keeps one opaca per stratigraphy description. Surface data such as type and
    ''' transmittance come from the first surface found for that stratigraphy, so the walk order
    ''' decides which surface stands for it. This is the opaque list that salvaTuttoSuFile writes to
    ''' JSON.
    ''' </summary>
    Function estraiOpache2() As List(Of opaca)

        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        ' Keyed by stratigraphy description, not by surface, so many walls built the same way
        ' collapse into one entry.
        Dim opaqueSalvate As New Dictionary(Of String, opaca)
        Dim nuovaOpaca As opaca
        Dim nuovoMat As materiale
        ' Holds the stratigraphy resolved for the current surface. It is reset to Nothing before
        ' each lookup.
        Dim stratigrafiaRichiamata As documentoDatiCalcoloComponentiStratigrafia
        Dim idStrati As String
        Dim descrizioneStrati As String
        ' Two lookups over the same library. The id lookup is tried first, and the description
        ' lookup is used when the surface has no id or an id not in the library. Both keep the
        ' first stratigraphy for a repeated key.
        Dim sCollegiID As New Dictionary(Of String, documentoDatiCalcoloComponentiStratigrafia)
        Dim sCollegiDescrizione As New Dictionary(Of String, documentoDatiCalcoloComponentiStratigrafia)

        'riempio i dizionari con le stratigrafie, casomai
        'non fossero collegate correttamente nei fabbricati
        For i = 0 To APEv5A2.datiCalcolo.componenti.listaStratigrafie.Count - 1
            ' ContainsKey guards Add, which would throw on a duplicate id. A stratigraphy whose id
            ' is Nothing makes these calls throw, and under On Error Resume Next it is simply left
            ' out of the id lookup.
            If Not sCollegiID.ContainsKey(APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).identificativo.id) Then
                sCollegiID.Add(APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).identificativo.id, APEv5A2.datiCalcolo.componenti.listaStratigrafie(i))
            End If
            ' The description lookup is filled in the same pass, so a stratigraphy can still be
            ' found by name when its id is absent from the surface.
            If Not sCollegiDescrizione.ContainsKey(APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).identificativo.descrizione) Then
                sCollegiDescrizione.Add(APEv5A2.datiCalcolo.componenti.listaStratigrafie(i).identificativo.descrizione, APEv5A2.datiCalcolo.componenti.listaStratigrafie(i))
            End If
        Next
        ' Walk order is sub-buildings, then rooms, then the boundary kinds in the order below.
        ' Because the first match is kept, a stratigraphy used both outside and against the ground
        ' is reported with verso Esterno.
        For i2 = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio.Count - 1
            For j = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali.Count - 1
                'CONFINI NON TRAPASSANTI RISCALDATI - COMPONENTI OPACHE 

                'AMBIENTE ESTERNO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieOpaca) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieOpaca.Count - 1
                        ' The surface names its stratigraphy by id and by description. Both are
                        ' read so the fallback below has something to use.
                        idStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieOpaca(k).idComponenteStratigrafia
                        descrizioneStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieOpaca(k).descrizione
                        nuovaOpaca = New opaca
                        ' Reset before the lookup so a failed lookup cannot leave the previous
                        ' surface's stratigraphy in place. If Item throws for an unknown
                        ' description, On Error Resume Next skips the assignment and the variable
                        ' stays Nothing.
                        stratigrafiaRichiamata = Nothing
                        'stratigrafia cercata prima per id - se vuoto o nullo per descrizione
                        If Not IsNothing(idStrati) AndAlso sCollegiID.ContainsKey(idStrati) Then
                            stratigrafiaRichiamata = sCollegiID.Item(idStrati)
                        Else
                            ' Description fallback. Item throws when the description is not in the
                            ' library, and the surface then goes on with stratigrafiaRichiamata
                            ' left at Nothing.
                            stratigrafiaRichiamata = sCollegiDescrizione.Item(descrizioneStrati)
                        End If
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieOpaca(k)
                            ' Removes duplicates by stratigraphy description. A stored entry is
                            ' replaced only when it has no layers and a stratigraphy was found for
                            ' the current surface. Otherwise Continue For moves to the next
                            ' surface and the first one is kept. Example: a stratigraphy found by
                            ' id with an empty layer list stored an opaca with zero layers. A
                            ' later surface that resolves to another stratigraphy with the same
                            ' description and three layers replaces it.
                            If opaqueSalvate.ContainsKey(stratigrafiaRichiamata.identificativo.descrizione) Then
                                If (IsNothing(opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati) OrElse opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati.Count = 0) AndAlso Not IsNothing(stratigrafiaRichiamata) Then
                                    opaqueSalvate.Remove(stratigrafiaRichiamata.identificativo.descrizione)
                                Else
                                    ' Continue For inside With targets the innermost For, so only
                                    ' this surface is skipped, not the whole room.
                                    Continue For
                                End If
                            End If
                            ' Name and id come from the library stratigraphy, not from the
                            ' surface, so the surface's own description does not appear in the
                            ' result.
                            nuovaOpaca.nome = stratigrafiaRichiamata.identificativo.descrizione
                            nuovaOpaca.id = stratigrafiaRichiamata.identificativo.id
                            ' Type, transmittance and the following thermal values come from this
                            ' surface, so they describe the first surface that used the
                            ' stratigraphy.
                            nuovaOpaca.tipo = .tipo
                            nuovaOpaca.trasmittanza = .trasmittanza
                            nuovaOpaca.fonteTrasmittanza = .fonteTrasmittanza
                            ' Colour, exposure and diffuse shading are filled only for outside
                            ' surfaces. The other boundary kinds below leave them at their
                            ' defaults.
                            nuovaOpaca.colore = .colore
                            nuovaOpaca.espozione = .esposizione
                            nuovaOpaca.inclinazione = .inclinazione
                            nuovaOpaca.capacitàTermica = .capacitaTermica
                            nuovaOpaca.fattoreOmbreggiaturaDiffusa = .fattoreOmbreggiaturaDiffusa
                            ' Copies the shading factors element by element into an array of the
                            ' same length. An empty source gives a zero-length array through ReDim
                            ' to -1.
                            ReDim nuovaOpaca.fattoreOmbreggiatura(.fattoreOmbreggiatura.Count - 1)
                            For fOI = 0 To .fattoreOmbreggiatura.Count - 1
                                nuovaOpaca.fattoreOmbreggiatura(fOI) = .fattoreOmbreggiatura(fOI)
                            Next
                            ' extraFlusso and apportiSolari are copied the same way. Only this
                            ' branch and the unconditioned branch fill them.
                            ReDim nuovaOpaca.extraFlusso(.extraFlusso.Count - 1)
                            For fOI = 0 To .extraFlusso.Count - 1
                                nuovaOpaca.extraFlusso(fOI) = .extraFlusso(fOI)
                            Next
                            ReDim nuovaOpaca.apportiSolari(.apportiSolari.Count - 1)
                            For q = 0 To .apportiSolari.Count - 1
                                nuovaOpaca.apportiSolari(q) = .apportiSolari(q)
                            Next
                        End With
                        If Not IsNothing(stratigrafiaRichiamata) Then
                            ' Layers are copied as stored, without the scaling that
                            ' estraiMateriali and estraiOpache apply, so a thickness of 0.3 stays
                            ' 0.3 here.
                            ReDim nuovaOpaca.strati(stratigrafiaRichiamata.listaStrati.Count - 1)
                            For l = 0 To stratigrafiaRichiamata.listaStrati.Count - 1
                                nuovoMat = New materiale
                                nuovoMat.nome = stratigrafiaRichiamata.listaStrati(l).descrizione
                                nuovoMat.spessore = stratigrafiaRichiamata.listaStrati(l).spessore
                                nuovoMat.conduttivitaTermica = stratigrafiaRichiamata.listaStrati(l).conduttivitaTermica
                                nuovoMat.caloreSpecifico = stratigrafiaRichiamata.listaStrati(l).caloreSpecifico
                                nuovoMat.densita = stratigrafiaRichiamata.listaStrati(l).densita
                                nuovoMat.tipoStrato = stratigrafiaRichiamata.listaStrati(l).tipoStrato
                                nuovoMat.resistenzaTermica = stratigrafiaRichiamata.listaStrati(l).resistenzaTermica
                                nuovaOpaca.strati(l) = nuovoMat
                            Next
                        End If
                        ' verso records the boundary kind. estraiDispersioni writes the same five
                        ' labels for the matching loss entries.
                        nuovaOpaca.verso = "Esterno"
                        ' The key was either absent or removed just above, so this Add does not
                        ' meet an existing key.
                        opaqueSalvate.Add(nuovaOpaca.nome, nuovaOpaca)
                    Next
                End If
                'CONFINI TRAPASSANTI RISCALDATI - COMPONENTI OPACHE
                'AMBIENTE INTERNO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineInterno) Then
                    For inti = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineInterno.Count - 1
                        idStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineInterno(inti).idComponenteStratigrafia
                        descrizioneStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineInterno(inti).descrizione
                        nuovaOpaca = New opaca
                        stratigrafiaRichiamata = Nothing
                        'stratigrafia cercata prima per id - se vuoto o nullo per descrizione
                        If Not IsNothing(idStrati) AndAlso sCollegiID.ContainsKey(idStrati) Then
                            stratigrafiaRichiamata = sCollegiID.Item(idStrati)
                        Else
                            stratigrafiaRichiamata = sCollegiDescrizione.Item(descrizioneStrati)
                        End If

                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineInterno(inti)
                            ' Same replace-or-skip rule as the outside branch. A stratigraphy
                            ' already stored from an outside surface keeps its outside data.
                            If opaqueSalvate.ContainsKey(stratigrafiaRichiamata.identificativo.descrizione) Then
                                If (IsNothing(opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati) OrElse opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati.Count = 0) AndAlso Not IsNothing(stratigrafiaRichiamata) Then
                                    opaqueSalvate.Remove(stratigrafiaRichiamata.identificativo.descrizione)
                                Else
                                    Continue For
                                End If
                            End If


                            nuovaOpaca.nome = stratigrafiaRichiamata.identificativo.descrizione
                            nuovaOpaca.id = stratigrafiaRichiamata.identificativo.id
                            ' Interior surfaces copy only type, transmittance, its source, tilt
                            ' and heat capacity. Colour, exposure, shading and solar terms stay
                            ' unset.
                            nuovaOpaca.tipo = .tipo
                            nuovaOpaca.trasmittanza = .trasmittanza
                            nuovaOpaca.fonteTrasmittanza = .fonteTrasmittanza
                            nuovaOpaca.inclinazione = .inclinazione
                            nuovaOpaca.capacitàTermica = .capacitaTermica
                        End With
                        If Not IsNothing(stratigrafiaRichiamata) Then
                            ' Layers are copied unscaled, as in the other branches of this method.
                            ReDim nuovaOpaca.strati(stratigrafiaRichiamata.listaStrati.Count - 1)
                            For l = 0 To stratigrafiaRichiamata.listaStrati.Count - 1
                                nuovoMat = New materiale
                                nuovoMat.nome = stratigrafiaRichiamata.listaStrati(l).descrizione
                                nuovoMat.spessore = stratigrafiaRichiamata.listaStrati(l).spessore
                                nuovoMat.conduttivitaTermica = stratigrafiaRichiamata.listaStrati(l).conduttivitaTermica
                                nuovoMat.caloreSpecifico = stratigrafiaRichiamata.listaStrati(l).caloreSpecifico
                                nuovoMat.densita = stratigrafiaRichiamata.listaStrati(l).densita
                                nuovoMat.tipoStrato = stratigrafiaRichiamata.listaStrati(l).tipoStrato
                                nuovoMat.resistenzaTermica = stratigrafiaRichiamata.listaStrati(l).resistenzaTermica
                                nuovaOpaca.strati(l) = nuovoMat
                            Next
                        End If

                        ' Label for surfaces between rooms of the same zone.
                        nuovaOpaca.verso = "Locale interno alla zona"

                        opaqueSalvate.Add(nuovaOpaca.nome, nuovaOpaca)
                    Next
                End If
                'TERRENO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.superficieOpaca) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.superficieOpaca.Count - 1
                        idStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.superficieOpaca(k).idComponenteStratigrafia
                        descrizioneStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.superficieOpaca(k).descrizione
                        nuovaOpaca = New opaca
                        stratigrafiaRichiamata = Nothing
                        'stratigrafia cercata prima per id - se vuoto o nullo per descrizione
                        If Not IsNothing(idStrati) AndAlso sCollegiID.ContainsKey(idStrati) Then
                            stratigrafiaRichiamata = sCollegiID.Item(idStrati)
                        Else
                            stratigrafiaRichiamata = sCollegiDescrizione.Item(descrizioneStrati)
                        End If

                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.superficieOpaca(k)
                            ' A stratigraphy already met outside or inside is skipped here unless
                            ' its stored entry has no layers.
                            If opaqueSalvate.ContainsKey(stratigrafiaRichiamata.identificativo.descrizione) Then
                                If (IsNothing(opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati) OrElse opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati.Count = 0) AndAlso Not IsNothing(stratigrafiaRichiamata) Then
                                    opaqueSalvate.Remove(stratigrafiaRichiamata.identificativo.descrizione)
                                Else
                                    Continue For
                                End If
                            End If


                            nuovaOpaca.nome = stratigrafiaRichiamata.identificativo.descrizione
                            nuovaOpaca.id = stratigrafiaRichiamata.identificativo.id
                            nuovaOpaca.tipo = .tipo
                            nuovaOpaca.trasmittanza = .trasmittanza
                            nuovaOpaca.fonteTrasmittanza = .fonteTrasmittanza
                            nuovaOpaca.inclinazione = .inclinazione
                            nuovaOpaca.capacitàTermica = .capacitaTermica
                        End With
                        If Not IsNothing(stratigrafiaRichiamata) Then
                            ReDim nuovaOpaca.strati(stratigrafiaRichiamata.listaStrati.Count - 1)
                            For l = 0 To stratigrafiaRichiamata.listaStrati.Count - 1
                                nuovoMat = New materiale
                                nuovoMat.nome = stratigrafiaRichiamata.listaStrati(l).descrizione
                                nuovoMat.spessore = stratigrafiaRichiamata.listaStrati(l).spessore
                                nuovoMat.conduttivitaTermica = stratigrafiaRichiamata.listaStrati(l).conduttivitaTermica
                                nuovoMat.caloreSpecifico = stratigrafiaRichiamata.listaStrati(l).caloreSpecifico
                                nuovoMat.densita = stratigrafiaRichiamata.listaStrati(l).densita
                                nuovoMat.tipoStrato = stratigrafiaRichiamata.listaStrati(l).tipoStrato
                                nuovoMat.resistenzaTermica = stratigrafiaRichiamata.listaStrati(l).resistenzaTermica
                                nuovaOpaca.strati(l) = nuovoMat
                            Next
                        End If
                        ' Label shared with the ground entries of estraiDispersioni.
                        nuovaOpaca.verso = "Terreno"
                        opaqueSalvate.Add(nuovaOpaca.nome, nuovaOpaca)
                    Next
                End If
                'AMBIENTE CONFINANTE RISCALDATO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieOpaca) Then
                    For inti = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieOpaca.Count - 1
                        idStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieOpaca(inti).idComponenteStratigrafia
                        descrizioneStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieOpaca(inti).descrizione
                        nuovaOpaca = New opaca
                        stratigrafiaRichiamata = Nothing
                        'stratigrafia cercata prima per id - se vuoto o nullo per descrizione
                        If Not IsNothing(idStrati) AndAlso sCollegiID.ContainsKey(idStrati) Then
                            stratigrafiaRichiamata = sCollegiID.Item(idStrati)
                        Else
                            stratigrafiaRichiamata = sCollegiDescrizione.Item(descrizioneStrati)
                        End If

                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieOpaca(inti)
                            If opaqueSalvate.ContainsKey(stratigrafiaRichiamata.identificativo.descrizione) Then
                                If (IsNothing(opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati) OrElse opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati.Count = 0) AndAlso Not IsNothing(stratigrafiaRichiamata) Then
                                    opaqueSalvate.Remove(stratigrafiaRichiamata.identificativo.descrizione)
                                Else
                                    Continue For
                                End If
                            End If


                            nuovaOpaca.nome = stratigrafiaRichiamata.identificativo.descrizione
                            nuovaOpaca.id = stratigrafiaRichiamata.identificativo.id
                            nuovaOpaca.tipo = .tipo
                            nuovaOpaca.trasmittanza = .trasmittanza
                            nuovaOpaca.fonteTrasmittanza = .fonteTrasmittanza
                            nuovaOpaca.inclinazione = .inclinazione
                            nuovaOpaca.capacitàTermica = .capacitaTermica
                        End With
                        If Not IsNothing(stratigrafiaRichiamata) Then
                            ReDim nuovaOpaca.strati(stratigrafiaRichiamata.listaStrati.Count - 1)
                            For l = 0 To stratigrafiaRichiamata.listaStrati.Count - 1
                                nuovoMat = New materiale
                                nuovoMat.nome = stratigrafiaRichiamata.listaStrati(l).descrizione
                                nuovoMat.spessore = stratigrafiaRichiamata.listaStrati(l).spessore
                                nuovoMat.conduttivitaTermica = stratigrafiaRichiamata.listaStrati(l).conduttivitaTermica
                                nuovoMat.caloreSpecifico = stratigrafiaRichiamata.listaStrati(l).caloreSpecifico
                                nuovoMat.densita = stratigrafiaRichiamata.listaStrati(l).densita
                                nuovoMat.tipoStrato = stratigrafiaRichiamata.listaStrati(l).tipoStrato
                                nuovoMat.resistenzaTermica = stratigrafiaRichiamata.listaStrati(l).resistenzaTermica
                                nuovaOpaca.strati(l) = nuovoMat
                            Next
                        End If
                        ' Label for surfaces facing a neighbouring heated building.
                        nuovaOpaca.verso = "Edificio confinante riscaldato"
                        opaqueSalvate.Add(nuovaOpaca.nome, nuovaOpaca)
                    Next
                End If
                'AMBIENTO CONFINANTE NON CLIMATIZZATO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieOpaca) Then
                    For inti = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieOpaca.Count - 1
                        idStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieOpaca(inti).idComponenteStratigrafia
                        descrizioneStrati = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieOpaca(inti).descrizione
                        nuovaOpaca = New opaca
                        stratigrafiaRichiamata = Nothing
                        'stratigrafia cercata prima per id - se vuoto o nullo per descrizione
                        If Not IsNothing(idStrati) AndAlso sCollegiID.ContainsKey(idStrati) Then
                            stratigrafiaRichiamata = sCollegiID.Item(idStrati)
                        Else
                            stratigrafiaRichiamata = sCollegiDescrizione.Item(descrizioneStrati)
                        End If

                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieOpaca(inti)
                            If opaqueSalvate.ContainsKey(stratigrafiaRichiamata.identificativo.descrizione) Then
                                If (IsNothing(opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati) OrElse opaqueSalvate.Item(stratigrafiaRichiamata.identificativo.descrizione).strati.Count = 0) AndAlso Not IsNothing(stratigrafiaRichiamata) Then
                                    opaqueSalvate.Remove(stratigrafiaRichiamata.identificativo.descrizione)
                                Else
                                    Continue For
                                End If
                            End If


                            nuovaOpaca.nome = stratigrafiaRichiamata.identificativo.descrizione
                            nuovaOpaca.id = stratigrafiaRichiamata.identificativo.id
                            nuovaOpaca.tipo = .tipo
                            nuovaOpaca.trasmittanza = .trasmittanza
                            nuovaOpaca.fonteTrasmittanza = .fonteTrasmittanza
                            nuovaOpaca.inclinazione = .inclinazione
                            nuovaOpaca.capacitàTermica = .capacitaTermica
                            ' Copies the extra flows element by element, with an empty source
                            ' giving a zero-length array.
                            ReDim nuovaOpaca.extraFlusso(.extraFlusso.Count - 1)
                            For fOI = 0 To .extraFlusso.Count - 1
                                nuovaOpaca.extraFlusso(fOI) = .extraFlusso(fOI)
                            Next
                            ReDim nuovaOpaca.apportiSolari(.apportiSolari.Count - 1)
                            For q = 0 To .apportiSolari.Count - 1
                                nuovaOpaca.apportiSolari(q) = .apportiSolari(q)
                            Next
                        End With
                        If Not IsNothing(stratigrafiaRichiamata) Then
                            ReDim nuovaOpaca.strati(stratigrafiaRichiamata.listaStrati.Count - 1)
                            For l = 0 To stratigrafiaRichiamata.listaStrati.Count - 1
                                nuovoMat = New materiale
                                nuovoMat.nome = stratigrafiaRichiamata.listaStrati(l).descrizione
                                nuovoMat.spessore = stratigrafiaRichiamata.listaStrati(l).spessore
                                nuovoMat.conduttivitaTermica = stratigrafiaRichiamata.listaStrati(l).conduttivitaTermica
                                nuovoMat.caloreSpecifico = stratigrafiaRichiamata.listaStrati(l).caloreSpecifico
                                nuovoMat.densita = stratigrafiaRichiamata.listaStrati(l).densita
                                nuovoMat.tipoStrato = stratigrafiaRichiamata.listaStrati(l).tipoStrato
                                nuovoMat.resistenzaTermica = stratigrafiaRichiamata.listaStrati(l).resistenzaTermica
                                nuovaOpaca.strati(l) = nuovoMat
                            Next
                        End If
                        ' Label shared with the unconditioned entries of estraiDispersioni.
                        nuovaOpaca.verso = "Zona non riscaldata"
                        opaqueSalvate.Add(nuovaOpaca.nome, nuovaOpaca)
                    Next
                End If
            Next
        Next
        ' One entry for each stratigraphy description that at least one surface referenced.
        ' Library stratigraphies that no surface uses are absent, unlike in estraiOpache.
        Return opaqueSalvate.Values.ToList
    End Function
    ''' <summary>
    ''' Collects one serramento for each distinct window description on the outside, adjacent
    ''' conditioned and adjacent unconditioned boundaries of every room. Each window is joined to
    ''' its glazing component from the library for glass and frame data. Unlike estraiOpache2, the
    ''' key is the surface description rather than the component, so two windows with different
    ''' names and the same component are both kept.
    ''' </summary>
    Function estraiSerramenti() As List(Of serramento)
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing

        ' Keyed by the window surface description, checked before each Add.
        Dim serramentiSalvati As New Dictionary(Of String, serramento)
        Dim nuovoSerr As serramento
        ' Id and description lookups over the glazing library, built the same way as the
        ' stratigraphy lookups in estraiOpache2, with the first entry kept for a repeated key.
        Dim sCollegiID As New Dictionary(Of String, typeComponentiVetrata)
        Dim sCollegiDescrizione As New Dictionary(Of String, typeComponentiVetrata)
        Dim componenteVetrataRichiamata As typeComponentiVetrata
        Dim idVetrate As String
        Dim descrizioneVetrate As String
        For i = 0 To APEv5A2.datiCalcolo.componenti.listaVetrate.Count - 1
            If Not sCollegiID.ContainsKey(APEv5A2.datiCalcolo.componenti.listaVetrate(i).identificativo.id) Then
                sCollegiID.Add(APEv5A2.datiCalcolo.componenti.listaVetrate(i).identificativo.id, APEv5A2.datiCalcolo.componenti.listaVetrate(i))
            End If
            If Not sCollegiDescrizione.ContainsKey(APEv5A2.datiCalcolo.componenti.listaVetrate(i).identificativo.descrizione) Then
                sCollegiDescrizione.Add(APEv5A2.datiCalcolo.componenti.listaVetrate(i).identificativo.descrizione, APEv5A2.datiCalcolo.componenti.listaVetrate(i))
            End If
        Next
        ' Walk order is sub-buildings, rooms, then outside, conditioned and unconditioned
        ' boundaries. Interior and ground boundaries are not searched for windows.
        For i2 = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio.Count - 1
            ' Sub-buildings without rooms are skipped explicitly here. estraiOpache2 and
            ' estraiPontiTermici have no such check and rely on On Error Resume Next instead.
            If IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali) Then Continue For
            For j = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali.Count - 1
                'AMBIENTE ESTERNO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieVetrata) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieVetrata.Count - 1
                        idVetrate = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieVetrata(k).idComponenteVetrata
                        descrizioneVetrate = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieVetrata(k).descrizione
                        nuovoSerr = New serramento
                        ' Reset so a failed description lookup cannot carry the previous window's
                        ' glass and frame into this one.
                        componenteVetrataRichiamata = Nothing
                        'stratigrafia cercata prima per id - se vuoto o nullo per descrizione
                        If Not IsNothing(idVetrate) AndAlso sCollegiID.ContainsKey(idVetrate) Then
                            componenteVetrataRichiamata = sCollegiID.Item(idVetrate)
                        Else
                            componenteVetrataRichiamata = sCollegiDescrizione.Item(descrizioneVetrate)
                        End If

                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieVetrata(k)
                            ' A repeated window description keeps its first occurrence. The
                            ' component lookup already done for the skipped window is discarded.
                            If serramentiSalvati.ContainsKey(.descrizione) Then Continue For
                            nuovoSerr.nome = .descrizione
                            nuovoSerr.superficieDisperdente = .superficieDisperdente
                            nuovoSerr.areaVetro = .areaVetro
                            nuovoSerr.perimetroVetro = .perimetroVetro
                            nuovoSerr.areaTelaio = .areaTelaio
                            ' trasmittanza holds the whole-window value. The corrected value and
                            ' deltaR are kept next to it.
                            nuovoSerr.trasmittanza = .trasmittanzaInfisso
                            nuovoSerr.trasmittanzaCorretta = .trasmittanzaInfissoCorretta
                            nuovoSerr.deltaR = .deltaR
                            ' The Specified flag follows the XmlSerializer convention for an
                            ' optional value-type element. When the element was absent,
                            ' esposizione keeps its default instead of taking a zero read from
                            ' nothing.
                            If .esposizioneSpecified Then nuovoSerr.esposizione = .esposizione
                            nuovoSerr.inclinazione = .inclinazione
                            ' Glass and frame data come only from the library component. A window
                            ' without a resolved component keeps just its geometry and
                            ' transmittance.
                            If Not IsNothing(componenteVetrataRichiamata) Then
                                nuovoSerr.nomeVetro = componenteVetrataRichiamata.vetro.descrizione

                                ' Spacer transmittance is likewise copied only when the file
                                ' carries it.
                                If componenteVetrataRichiamata.vetro.trasmittanzaDistanziatoreSpecified Then nuovoSerr.trasmittanzaDistanziatore = componenteVetrataRichiamata.vetro.trasmittanzaDistanziatore
                                nuovoSerr.tipoVetro = componenteVetrataRichiamata.vetro.tipoVetro
                                nuovoSerr.nomeTelaio = componenteVetrataRichiamata.telaio.descrizione
                                nuovoSerr.tipoTelaio = componenteVetrataRichiamata.telaio.tipoTelaio
                                nuovoSerr.trasmittanzaTelaio = componenteVetrataRichiamata.telaio.trasmittanza
                                ' Glass transmittance is filled only for outside windows. The two
                                ' other boundary branches leave it unset.
                                nuovoSerr.trasmittanzaVetro = componenteVetrataRichiamata.vetro.trasmittanzaVetro
                            End If

                            ' A second frame is stored as a nested serramento with geometry and
                            ' whole-window transmittance only. It has no corrected transmittance,
                            ' deltaR, exposure or tilt.
                            If Not IsNothing(.secondoInfisso) Then
                                nuovoSerr.secondoInfisso = New serramento
                                nuovoSerr.secondoInfisso.nome = .secondoInfisso.descrizione
                                nuovoSerr.secondoInfisso.superficieDisperdente = .secondoInfisso.superficieDisperdente
                                nuovoSerr.secondoInfisso.areaVetro = .secondoInfisso.areaVetro
                                nuovoSerr.secondoInfisso.perimetroVetro = .secondoInfisso.perimetroVetro
                                nuovoSerr.secondoInfisso.areaTelaio = .secondoInfisso.areaTelaio
                                nuovoSerr.secondoInfisso.trasmittanza = .secondoInfisso.trasmittanzaInfisso
                                ' The reset keeps the primary window's component from leaking into
                                ' the second frame. The lookup below is by id only, and Item
                                ' throws for an unknown or Nothing id. On Error Resume Next then
                                ' skips the assignment, and the Nothing check drops the glass and
                                ' frame fields.
                                componenteVetrataRichiamata = Nothing
                                componenteVetrataRichiamata = sCollegiID.Item(.secondoInfisso.idComponenteVetrata)
                                If Not IsNothing(componenteVetrataRichiamata) Then
                                    nuovoSerr.secondoInfisso.nomeVetro = componenteVetrataRichiamata.vetro.descrizione

                                    If componenteVetrataRichiamata.vetro.trasmittanzaDistanziatoreSpecified Then nuovoSerr.secondoInfisso.trasmittanzaDistanziatore = componenteVetrataRichiamata.vetro.trasmittanzaDistanziatore
                                    nuovoSerr.secondoInfisso.tipoVetro = componenteVetrataRichiamata.vetro.tipoVetro
                                    nuovoSerr.secondoInfisso.nomeTelaio = componenteVetrataRichiamata.telaio.descrizione
                                    nuovoSerr.secondoInfisso.tipoTelaio = componenteVetrataRichiamata.telaio.tipoTelaio
                                    nuovoSerr.secondoInfisso.trasmittanzaTelaio = componenteVetrataRichiamata.telaio.trasmittanza
                                    nuovoSerr.secondoInfisso.trasmittanzaVetro = componenteVetrataRichiamata.vetro.trasmittanzaVetro
                                End If
                            End If
                            ' Continue For above keeps a repeated key from reaching this Add.
                            serramentiSalvati.Add(nuovoSerr.nome, nuovoSerr)
                        End With
                    Next
                End If
                'CONFINI TRAPASSANTI RISCALDATI - COMPONENTI SERRAMENTI
                'AMBITE CONFINANTE RISCALDATO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieVetrata) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieVetrata.Count - 1
                        idVetrate = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieVetrata(k).idComponenteVetrata
                        descrizioneVetrate = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieVetrata(k).descrizione
                        nuovoSerr = New serramento
                        componenteVetrataRichiamata = Nothing
                        'stratigrafia cercata prima per id - se vuoto o nullo per descrizione
                        If Not IsNothing(idVetrate) AndAlso sCollegiID.ContainsKey(idVetrate) Then
                            componenteVetrataRichiamata = sCollegiID.Item(idVetrate)
                        Else
                            componenteVetrataRichiamata = sCollegiDescrizione.Item(descrizioneVetrate)
                        End If

                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieVetrata(k)
                            ' A window already stored from an outside boundary is not taken again
                            ' here.
                            If serramentiSalvati.ContainsKey(.descrizione) Then Continue For
                            nuovoSerr.nome = .descrizione
                            nuovoSerr.superficieDisperdente = .superficieDisperdente
                            nuovoSerr.areaVetro = .areaVetro
                            nuovoSerr.perimetroVetro = .perimetroVetro
                            nuovoSerr.areaTelaio = .areaTelaio
                            nuovoSerr.trasmittanza = .trasmittanzaInfisso
                            nuovoSerr.trasmittanzaCorretta = .trasmittanzaInfissoCorretta
                            nuovoSerr.deltaR = .deltaR
                            nuovoSerr.inclinazione = .inclinazione
                            If Not IsNothing(componenteVetrataRichiamata) Then
                                nuovoSerr.nomeVetro = componenteVetrataRichiamata.vetro.descrizione

                                If componenteVetrataRichiamata.vetro.trasmittanzaDistanziatoreSpecified Then nuovoSerr.trasmittanzaDistanziatore = componenteVetrataRichiamata.vetro.trasmittanzaDistanziatore
                                nuovoSerr.tipoVetro = componenteVetrataRichiamata.vetro.tipoVetro
                                nuovoSerr.nomeTelaio = componenteVetrataRichiamata.telaio.descrizione
                                nuovoSerr.tipoTelaio = componenteVetrataRichiamata.telaio.tipoTelaio
                                nuovoSerr.trasmittanzaTelaio = componenteVetrataRichiamata.telaio.trasmittanza
                            End If
                            serramentiSalvati.Add(nuovoSerr.nome, nuovoSerr)
                        End With
                    Next
                End If
                'AMBIENTE NON CLIMATIZZATO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieVetrata) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieVetrata.Count - 1
                        idVetrate = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieVetrata(k).idComponenteVetrata
                        descrizioneVetrate = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieVetrata(k).descrizione
                        nuovoSerr = New serramento
                        componenteVetrataRichiamata = Nothing
                        'stratigrafia cercata prima per id - se vuoto o nullo per descrizione
                        If Not IsNothing(idVetrate) AndAlso sCollegiID.ContainsKey(idVetrate) Then
                            componenteVetrataRichiamata = sCollegiID.Item(idVetrate)
                        Else
                            componenteVetrataRichiamata = sCollegiDescrizione.Item(descrizioneVetrate)
                        End If

                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieVetrata(k)
                            If serramentiSalvati.ContainsKey(.descrizione) Then Continue For
                            nuovoSerr.nome = .descrizione
                            nuovoSerr.superficieDisperdente = .superficieDisperdente
                            nuovoSerr.areaVetro = .areaVetro
                            nuovoSerr.perimetroVetro = .perimetroVetro
                            nuovoSerr.areaTelaio = .areaTelaio
                            nuovoSerr.trasmittanza = .trasmittanzaInfisso
                            nuovoSerr.trasmittanzaCorretta = .trasmittanzaInfissoCorretta
                            nuovoSerr.deltaR = .deltaR
                            nuovoSerr.inclinazione = .inclinazione
                            If Not IsNothing(componenteVetrataRichiamata) Then
                                nuovoSerr.nomeVetro = componenteVetrataRichiamata.vetro.descrizione

                                If componenteVetrataRichiamata.vetro.trasmittanzaDistanziatoreSpecified Then nuovoSerr.trasmittanzaDistanziatore = componenteVetrataRichiamata.vetro.trasmittanzaDistanziatore
                                nuovoSerr.tipoVetro = componenteVetrataRichiamata.vetro.tipoVetro
                                nuovoSerr.nomeTelaio = componenteVetrataRichiamata.telaio.descrizione
                                nuovoSerr.tipoTelaio = componenteVetrataRichiamata.telaio.tipoTelaio
                                nuovoSerr.trasmittanzaTelaio = componenteVetrataRichiamata.telaio.trasmittanza
                            End If
                            serramentiSalvati.Add(nuovoSerr.nome, nuovoSerr)
                        End With
                    Next
                End If
            Next
        Next
        ' Empty when no room has windows on the searched boundaries. Nothing only when ape2015 is
        ' missing.
        Return serramentiSalvati.Values.ToList
    End Function
    ''' <summary>
    ''' Collects one ponteTermico for each distinct description from the outside, ground, adjacent
    ''' conditioned and adjacent unconditioned boundaries of every room, in that order. Interior
    ''' boundaries are not searched. The first occurrence supplies category, linear transmittance
    ''' and length, so the length is that of one bridge, not a sum over rooms. Example: a bridge
    ''' 'Balcone' 3 long in one room and 5 long in another is returned once with length 3.
    ''' </summary>
    Function estraiPontiTermici() As List(Of ponteTermico)

        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        ' Keyed by bridge description, checked before each Add.
        Dim ponti As New Dictionary(Of String, ponteTermico)
        Dim nuovoPonte As ponteTermico
        For i2 = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio.Count - 1
            ' No check for a Nothing room list. If it is missing, the error skips the loop header
            ' and the walk moves on.
            For j = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali.Count - 1
                'AMBIENTE ESTERNO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.PonteTermico) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.PonteTermico.Count - 1
                        nuovoPonte = New ponteTermico
                        If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.PonteTermico) Then
                            With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.PonteTermico(k)
                                ' Continue For skips only this bridge, and the room loop goes on.
                                If ponti.ContainsKey(.descrizione) Then Continue For
                                nuovoPonte.descrizione = .descrizione
                                nuovoPonte.categoria = .categoria
                                nuovoPonte.trasmittanzaLineare = .trasmittanzaLineare
                                nuovoPonte.lunghezza = .lunghezza
                                ponti.Add(nuovoPonte.descrizione, nuovoPonte)
                            End With
                        End If
                    Next
                End If
                'CONFINI NON TRAPASSANTI RISCALDATI - COMPONENTI PONTI TERMICI
                'TERRENO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.PonteTermico) Then
                    If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.PonteTermico) Then
                        For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.PonteTermico.Count - 1
                            nuovoPonte = New ponteTermico
                            With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.PonteTermico(k)
                                If ponti.ContainsKey(.descrizione) Then Continue For
                                nuovoPonte.descrizione = .descrizione
                                nuovoPonte.categoria = .categoria
                                nuovoPonte.trasmittanzaLineare = .trasmittanzaLineare
                                nuovoPonte.lunghezza = .lunghezza
                                ponti.Add(nuovoPonte.descrizione, nuovoPonte)
                            End With
                        Next
                    End If
                End If
                'CONFINI TRAPASSANTI NON RISCALDATI - COMPONENTI PONTI TERMICI
                'AMBIENTE CONFINANTE RISCALDATO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.PonteTermico) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.PonteTermico.Count - 1
                        nuovoPonte = New ponteTermico
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.PonteTermico(k)
                            If ponti.ContainsKey(.descrizione) Then Continue For
                            nuovoPonte.descrizione = .descrizione
                            nuovoPonte.categoria = .categoria
                            nuovoPonte.trasmittanzaLineare = .trasmittanzaLineare
                            nuovoPonte.lunghezza = .lunghezza
                            ponti.Add(nuovoPonte.descrizione, nuovoPonte)
                        End With
                    Next
                End If
                'AMBIENTE CONFINANTE NON CLIMATIZZATO
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.PonteTermico) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.PonteTermico.Count - 1
                        nuovoPonte = New ponteTermico
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.PonteTermico(k)
                            If ponti.ContainsKey(.descrizione) Then Continue For
                            nuovoPonte.descrizione = .descrizione
                            nuovoPonte.categoria = .categoria
                            nuovoPonte.trasmittanzaLineare = .trasmittanzaLineare
                            nuovoPonte.lunghezza = .lunghezza
                            ponti.Add(nuovoPonte.descrizione, nuovoPonte)
                        End With
                    Next
                End If
            Next
        Next
        ' Empty when no room has bridges. Nothing only when ape2015 is missing.
        Return ponti.Values.ToList
    End Function
    ''' <summary>
    ''' Lists one generatore for each distinct description across all plants. For each plant it
    ''' first scans the service items to learn which of heating, hot water and cooling the plant
    ''' serves. Then, for each generation group, it reads the first generator and tags it with those
    ''' plant-wide flags. It looks up the registry code and installation year in the certificate's
    ''' plant sections by matching description, then fills the one detail object that matches the
    ''' generator's concrete type.
    ''' </summary>
    Function estraiGeneratori() As List(Of generatore)

        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        ' Keyed by generator description. Add throws on a repeat, which On Error Resume Next turns
        ' into a skip.
        Dim generatoriSalvati As New Dictionary(Of String, generatore)
        Dim nuovoGeneratore As generatore
        ' The flags belong to the plant. Every generator of a plant gets the same three values,
        ' whatever it actually supplies.
        Dim servizioH As Boolean, servizioW As Boolean, servizioC As Boolean
        For i = 0 To APEv5A2.datiCalcolo.impianti.Count - 1
            ' Reset for each plant so one plant's services do not carry over to the next.
            servizioH = False
            servizioW = False
            servizioC = False
            ' Select Case True with TypeOf tests picks the branch for the runtime class of each
            ' service item. Items of any other class leave the flags unchanged. A plant that lists
            ' heating and hot water sets H and W and leaves C False.
            For j = 0 To APEv5A2.datiCalcolo.impianti(i).servizio.Items.Count - 1
                Select Case True
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioRiscaldamento
                        servizioH = True
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioAcs
                        servizioW = True
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioRaffrescamento
                        servizioC = True
                End Select
            Next
            ' generazione is an array of arrays, and only element (0) of each group is read, so
            ' further generators in the same group are not listed.
            For k = 0 To APEv5A2.datiCalcolo.impianti(i).generazione.Count - 1

                nuovoGeneratore = New generatore
                ' Descriptive data come from datiGeneratore. The type-specific data are read from
                ' Item further down.
                nuovoGeneratore.descrizione = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.descrizione
                nuovoGeneratore.potenzaNominale = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.potenzaNominale
                nuovoGeneratore.combustibile = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.combustibile
                nuovoGeneratore.ubicazione = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.ubicazione
                nuovoGeneratore.fluidoTermovettore = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.fluidoTermovettore
                nuovoGeneratore.serveH = servizioH
                nuovoGeneratore.serveW = servizioW
                nuovoGeneratore.serveC = servizioC
                ' The three lookups run in the order heating, cooling, hot water, and each one
                ' overwrites codiceCatasto and annoInstallazione on a match. When a description
                ' appears in several sections, the last matching section wins, while Exit For
                ' keeps the first match within one section. A generator with no match keeps both
                ' fields at their defaults.
                If servizioH Then
                    For o = 0 To APEv5A2.ape2015.datiImpianti.climatizzazioneInvernale.Items.Count - 1
                        If APEv5A2.ape2015.datiImpianti.climatizzazioneInvernale.Items(o).descrizioneImpianto = nuovoGeneratore.descrizione Then
                            nuovoGeneratore.codiceCatasto = APEv5A2.ape2015.datiImpianti.climatizzazioneInvernale.Items(o).codiceCatastoRegionaleImpiantiTermici
                            nuovoGeneratore.annoInstallazione = APEv5A2.ape2015.datiImpianti.climatizzazioneInvernale.Items(o).annoInstallazione
                            Exit For
                        End If
                    Next
                End If
                ' Cooling plants are matched against climatizzazioneEstiva.impianto. The other two
                ' sections are read through Items.
                If servizioC Then
                    For p = 0 To APEv5A2.ape2015.datiImpianti.climatizzazioneEstiva.impianto.Count - 1
                        If APEv5A2.ape2015.datiImpianti.climatizzazioneEstiva.impianto(p).descrizioneImpianto = nuovoGeneratore.descrizione Then
                            nuovoGeneratore.codiceCatasto = APEv5A2.ape2015.datiImpianti.climatizzazioneEstiva.impianto(p).codiceCatastoRegionaleImpiantiTermici
                            nuovoGeneratore.annoInstallazione = APEv5A2.ape2015.datiImpianti.climatizzazioneEstiva.impianto(p).annoInstallazione
                            Exit For
                        End If
                    Next
                End If
                If servizioW Then
                    For o = 0 To APEv5A2.ape2015.datiImpianti.produzioneACS.Items.Count - 1
                        If APEv5A2.ape2015.datiImpianti.produzioneACS.Items(o).descrizioneImpianto = nuovoGeneratore.descrizione Then
                            nuovoGeneratore.codiceCatasto = APEv5A2.ape2015.datiImpianti.produzioneACS.Items(o).codiceCatastoRegionaleImpiantiTermici
                            nuovoGeneratore.annoInstallazione = APEv5A2.ape2015.datiImpianti.produzioneACS.Items(o).annoInstallazione
                            Exit For
                        End If
                    Next
                End If

                ' Only the first matching TypeOf branch runs, so a known type gets exactly one
                ' detail object and an unknown type gets none. The other detail properties stay
                ' Nothing and are left out of the JSON by NullValueHandling.Ignore in
                ' salvaTuttoSuFile.
                Select Case True
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeBollitoreElettrico
                        nuovoGeneratore.bollitoreElettrico = New bollitoreElettrico
                        ' Each branch casts Item again to the type just tested, so the cast cannot
                        ' fail here.
                        nuovoGeneratore.bollitoreElettrico.potenzaElettrica = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeBollitoreElettrico).potenzaElettrica
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeCaldaiaElettrica
                        nuovoGeneratore.caldaiaElettrica = New caldaiaElettrica
                        nuovoGeneratore.caldaiaElettrica.fattoreDiPerdita = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCaldaiaElettrica).fattoreDiPerdita
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeCogeneratore
                        ' Cogenerators carry both thermal and electrical nominal efficiencies as
                        ' well as the number of units and the engine type.
                        nuovoGeneratore.cogeneratore = New cogeneratore
                        nuovoGeneratore.cogeneratore.numeroUnitaCogenerative = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).numeroUnitaCogenerative
                        nuovoGeneratore.cogeneratore.tipoMotore = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).tipoMotore
                        nuovoGeneratore.cogeneratore.rendimentoTermicoNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).rendimentoTermicoNominale
                        nuovoGeneratore.cogeneratore.rendimentoElettricoNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).rendimentoElettricoNominale
                        nuovoGeneratore.cogeneratore.potenzaElettricaNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).potenzaElettricaNominale
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeGeneratoreCombustione
                        nuovoGeneratore.generatoreCombustione = New generatoreCombustione
                        nuovoGeneratore.generatoreCombustione.rendimentoTermicoNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeGeneratoreCombustione).rendimentoTermicoNominale
                        nuovoGeneratore.generatoreCombustione.fonteRendimento = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeGeneratoreCombustione).fonteRendimento
                        nuovoGeneratore.generatoreCombustione.potenzaAusiliariCaricoNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeGeneratoreCombustione).potenzaAusiliariCaricoNominale
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeMacchinaFrigorifera
                        nuovoGeneratore.macchinaFrigorifera = New macchinaFrigorifera
                        nuovoGeneratore.macchinaFrigorifera.eer = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).eer
                        nuovoGeneratore.macchinaFrigorifera.tipologia = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).tipologia
                        ' The seven eta correction factors are copied one by one from
                        ' fattoriCorrezione. If fattoriCorrezione is Nothing, each line fails on
                        ' its own under On Error Resume Next, so eta1 to eta7 keep their defaults
                        ' while eer and tipologia are kept.
                        nuovoGeneratore.macchinaFrigorifera.eta1 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta1
                        nuovoGeneratore.macchinaFrigorifera.eta2 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta2
                        nuovoGeneratore.macchinaFrigorifera.eta3 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta3
                        nuovoGeneratore.macchinaFrigorifera.eta4 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta4
                        nuovoGeneratore.macchinaFrigorifera.eta5 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta5
                        nuovoGeneratore.macchinaFrigorifera.eta6 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta6
                        nuovoGeneratore.macchinaFrigorifera.eta7 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta7
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typePompaDiCalore
                        nuovoGeneratore.pompaDiCalore = New pompaDiCalore
                        nuovoGeneratore.pompaDiCalore.copNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).copNominale
                        nuovoGeneratore.pompaDiCalore.fonteEnergetica = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).fonteEnergetica
                        nuovoGeneratore.pompaDiCalore.tipologia = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).tipologia
                        nuovoGeneratore.pompaDiCalore.temperaturaCutOff = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).temperaturaCutOff
                        ' Sink and source temperatures are assigned as whole values, so the
                        ' generator refers to the same objects the document holds rather than to
                        ' copies.
                        nuovoGeneratore.pompaDiCalore.temperaturePozzo = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).temperaturePozzo
                        nuovoGeneratore.pompaDiCalore.temperatureSorgente = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).temperatureSorgente
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeResistenzaElettrica
                        nuovoGeneratore.resistenzaElettrica = New resistenzaElettrica
                        nuovoGeneratore.resistenzaElettrica.potenzaElettrica = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeResistenzaElettrica).potenzaElettrica
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeScaldaAcquaGas
                        nuovoGeneratore.scaldaacquaGas = New scaldaacquaGas
                        nuovoGeneratore.scaldaacquaGas.potenzaAusiliari = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeScaldaAcquaGas).potenzaAusiliari
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeTeleriscaldamento
                        nuovoGeneratore.teleriscaldamento = New teleriscaldamento
                        nuovoGeneratore.teleriscaldamento.fattoreDiPerdita = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeTeleriscaldamento).fattoreDiPerdita
                End Select
                ' A second generator with a description already stored makes Add throw, and On
                ' Error Resume Next skips it. The first generator with that name wins, even if it
                ' belongs to another plant.
                generatoriSalvati.Add(nuovoGeneratore.descrizione, nuovoGeneratore)
            Next
        Next
        ' estraiCentrali builds the same generator data per plant without removing duplicates.
        Return generatoriSalvati.Values.ToList
    End Function
    ''' <summary>
    ''' Lists every air handling unit of every plant in order, with no removal of duplicates. There
    ''' is no ape2015 guard and no On Error Resume Next, so a missing impianti or UTA collection
    ''' raises an exception to the caller instead of returning a partial list.
    ''' </summary>
    Function estraiUTA() As List(Of uta)
        Dim uteSalvate As New List(Of uta)
        Dim nuovoUTA As uta
        For i = 0 To APEv5A2.datiCalcolo.impianti.Count - 1
            For j = 0 To APEv5A2.datiCalcolo.impianti(i).UTA.Count - 1
                nuovoUTA = New uta
                nuovoUTA.descrizione = APEv5A2.datiCalcolo.impianti(i).UTA(j).descrizione
                nuovoUTA.recuperatore = APEv5A2.datiCalcolo.impianti(i).UTA(j).recuperatore
                nuovoUTA.efficienzaRecuperatore = APEv5A2.datiCalcolo.impianti(i).UTA(j).efficienzaRecuperatore
                nuovoUTA.umidificatore = APEv5A2.datiCalcolo.impianti(i).UTA(j).umidificatore
                nuovoUTA.deumidificatore = APEv5A2.datiCalcolo.impianti(i).UTA(j).deumidificatore
                ' A fresh uta for every unit, so two plants sharing a description both appear.
                uteSalvate.Add(nuovoUTA)
            Next
        Next
        Return uteSalvate
    End Function
    ''' <summary>
    ''' Builds zones of five kinds, keyed by zone id, from the heating, cooling, hot water,
    ''' ventilation and lighting lists in that order. An id already taken by an earlier kind is not
    ''' added again. Heating and cooling zones also receive emission data, control data and a list
    ''' of rooms. The rooms are collected once from all sub-buildings and then attached to zones by
    ''' the rule explained below.
    ''' </summary>
    Function estraiZoneLocali() As List(Of zona)
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing

        Dim zoneSalvate As New Dictionary(Of String, zona)
        ' All rooms of the building, keyed by room id and filled before any zone is built, because
        ' the room rule needs the complete set.
        Dim localiSalvati As New Dictionary(Of String, locale)
        ' Maps each room id to the id of the sub-building it was found in. Rooms are attached to
        ' zones by comparing a zone's id with these sub-building ids.
        Dim collegiLocaliZone As New Dictionary(Of String, String)
        Dim nuovoLocale As locale
        Dim nuovoArrayLocali As List(Of locale)
        For i = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio.Count - 1
            For j = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali.Count - 1
                ' A room id already seen in an earlier sub-building is ignored, so a room stays
                ' linked to the first sub-building that lists it.
                If Not localiSalvati.ContainsKey(APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali(j).identificativo.id) Then
                    nuovoLocale = New locale
                    nuovoLocale.descrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali(j).identificativo.descrizione
                    nuovoLocale.id = APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali(j).identificativo.id
                    nuovoLocale.superficieNetta = APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali(j).superficieNetta
                    nuovoLocale.volumeNetto = APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali(j).volumeNetto
                    nuovoLocale.altezzaNettaMedia = APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali(j).altezzaNettaMedia
                    localiSalvati.Add(nuovoLocale.id, nuovoLocale)
                    collegiLocaliZone.Add(nuovoLocale.id, APEv5A2.datiCalcolo.fabbricato.subEdificio(i).identificativo.id)
                End If
            Next
        Next
        Dim nuovaZona As zona
        ' Heating zones come first. Their ids block cooling, hot water, ventilation and lighting
        ' zones with the same id.
        For i = 0 To APEv5A2.datiCalcolo.zone.zoneHeating.Count - 1
            With APEv5A2.datiCalcolo.zone.zoneHeating(i)
                If zoneSalvate.ContainsKey(.identificativo.id) Then Continue For
                nuovaZona = New zona
                nuovaZona.tipoZona = zona.e_tipo_zona.HEATING
                nuovaZona.id = .identificativo.id
                nuovaZona.descrizione = .identificativo.descrizione
                nuovaZona.superficieNetta = .superficieNetta
                nuovaZona.volumeNetto = .volumeNetto
                nuovaZona.altezzaNettaMedia = .altezzaNettaMedia

                ' A fresh emission object per zone, filled from the zone's own emission node.
                nuovaZona.emissione = New emissione
                nuovaZona.emissione.potenzaTermica = .emissione.potenzaTermica
                nuovaZona.emissione.potenzaElettrica = .emissione.potenzaElettrica
                nuovaZona.emissione.tipoEmettitore = .emissione.tipoEmettitore

                ' Control type and characteristics are copied the same way.
                nuovaZona.regolazione = New regolazione
                nuovaZona.regolazione.tipoRegolazione = .regolazione.tipoRegolazione
                nuovaZona.regolazione.caratteristiche = .regolazione.caratteristiche

                nuovoArrayLocali = New List(Of locale)
                For Each loc As KeyValuePair(Of String, locale) In localiSalvati
                    ' Rooms are attached in one of two modes. If no room is mapped to a
                    ' sub-building whose id equals this zone's id, a room is attached when its id
                    ' contains the zone description as a case-sensitive substring. Otherwise a
                    ' room is attached when it is mapped to exactly this zone id. Example: zone
                    ' 'Z1' described 'Piano' with no sub-building 'Z1' collects rooms whose id
                    ' contains 'Piano'. With a sub-building 'Z1', it collects that sub-building's
                    ' rooms.
                    If Not collegiLocaliZone.ContainsValue(nuovaZona.id) AndAlso loc.Key.Contains(nuovaZona.descrizione) Then
                        nuovoArrayLocali.Add(loc.Value)
                    Else
                        ' Linear search through the map for the pair whose key is this room and
                        ' whose value is this zone. Exit For stops after the first match, so a
                        ' room is added at most once per zone.
                        For Each colleg In collegiLocaliZone
                            If colleg.Value = nuovaZona.id AndAlso colleg.Key = loc.Key Then
                                nuovoArrayLocali.Add(loc.Value)
                                Exit For
                            End If
                        Next
                    End If
                Next
                ' The same locale objects are shared by every zone they match, so a room can
                ' appear under both a heating and a cooling zone.
                nuovaZona.locali = nuovoArrayLocali.ToArray
                zoneSalvate.Add(nuovaZona.id, nuovaZona)
            End With
        Next
        For i = 0 To APEv5A2.datiCalcolo.zone.zoneCooling.Count - 1
            With APEv5A2.datiCalcolo.zone.zoneCooling(i)
                ' Cooling zones with an id already used by a heating zone are skipped entirely. A
                ' zone listed for both keeps only its heating data and tipoZona HEATING.
                If zoneSalvate.ContainsKey(.identificativo.id) Then Continue For
                nuovaZona = New zona
                nuovaZona.tipoZona = zona.e_tipo_zona.COOLING
                nuovaZona.id = .identificativo.id
                nuovaZona.descrizione = .identificativo.descrizione
                nuovaZona.superficieNetta = .superficieNetta
                nuovaZona.volumeNetto = .volumeNetto
                nuovaZona.altezzaNettaMedia = .altezzaNettaMedia
                nuovaZona.emissione = New emissione
                nuovaZona.emissione.potenzaTermica = .emissione.potenzaTermica
                nuovaZona.emissione.potenzaElettrica = .emissione.potenzaElettrica
                nuovaZona.emissione.tipoEmettitore = .emissione.tipoEmettitore

                nuovaZona.regolazione = New regolazione
                nuovaZona.regolazione.tipoRegolazione = .regolazione.tipoRegolazione
                nuovaZona.regolazione.caratteristiche = .regolazione.caratteristiche
                nuovoArrayLocali = New List(Of locale)
                ' Same room rule as for heating zones.
                For Each loc As KeyValuePair(Of String, locale) In localiSalvati
                    If Not collegiLocaliZone.ContainsValue(nuovaZona.id) AndAlso loc.Key.Contains(nuovaZona.descrizione) Then
                        nuovoArrayLocali.Add(loc.Value)
                    Else
                        For Each colleg In collegiLocaliZone
                            If colleg.Value = nuovaZona.id AndAlso colleg.Key = loc.Key Then
                                nuovoArrayLocali.Add(loc.Value)
                                Exit For
                            End If
                        Next
                    End If
                Next
                nuovaZona.locali = nuovoArrayLocali.ToArray

                zoneSalvate.Add(nuovaZona.id, nuovaZona)
            End With
        Next
        ' Hot water zones carry only id, description and type, with no rooms or emission data.
        For i = 0 To APEv5A2.datiCalcolo.zone.zoneWater.Count - 1
            With APEv5A2.datiCalcolo.zone.zoneWater(i)
                If zoneSalvate.ContainsKey(.identificativo.id) Then Continue For
                nuovaZona = New zona
                nuovaZona.tipoZona = zona.e_tipo_zona.ACS
                nuovaZona.id = .identificativo.id
                nuovaZona.descrizione = .identificativo.descrizione
                zoneSalvate.Add(nuovaZona.id, nuovaZona)
            End With
        Next
        ' Ventilation zones carry their airflow and envelope data in a ventilazione object instead
        ' of emission or control data.
        For i = 0 To APEv5A2.datiCalcolo.zone.zoneVentilation.Count - 1
            With APEv5A2.datiCalcolo.zone.zoneVentilation(i)
                If zoneSalvate.ContainsKey(.identificativo.id) Then Continue For
                nuovaZona = New zona
                nuovaZona.tipoZona = zona.e_tipo_zona.VENTILATION
                nuovaZona.id = .identificativo.id
                nuovaZona.descrizione = .identificativo.descrizione
                nuovaZona.ventilazione = New ventilazione
                nuovaZona.ventilazione.meccanica = .meccanica
                nuovaZona.ventilazione.portataImmissione = .portataAriaImmissione
                nuovaZona.ventilazione.portataEstrazione = .portataAriaEstrazione
                ' Only the first supply temperature is kept. A Nothing or empty array makes this
                ' line alone fail and leaves the field at its default.
                nuovaZona.ventilazione.temperaturaImmissione = .temperaturaImmissione(0)
                nuovaZona.ventilazione.facciateEsposte = .facciateEsposte
                nuovaZona.ventilazione.permeabilitaInvolucro = .permeabilitaInvolucro
                zoneSalvate.Add(nuovaZona.id, nuovaZona)
            End With
        Next
        ' Lighting zones keep lamp type and lux level.
        For i = 0 To APEv5A2.datiCalcolo.zone.zoneLighting.Count - 1
            With APEv5A2.datiCalcolo.zone.zoneLighting(i)
                If zoneSalvate.ContainsKey(.identificativo.id) Then Continue For
                nuovaZona = New zona
                nuovaZona.tipoZona = zona.e_tipo_zona.LIGHTING
                nuovaZona.id = .identificativo.id
                nuovaZona.descrizione = .identificativo.descrizione
                nuovaZona.illuminazione = New illuminazione
                nuovaZona.illuminazione.tipoLampada = .tipoLampada
                nuovaZona.illuminazione.lux = .lux
                zoneSalvate.Add(nuovaZona.id, nuovaZona)
            End With
        Next
        ' One entry per distinct zone id across all five kinds.
        Return zoneSalvate.Values.ToList
    End Function

    ''' <summary>
    ''' Gives another view of zones: one zona per sub-building, keyed by description. Each zona
    ''' holds all of its rooms, and each room holds the ids of the heating, hot water, cooling and
    ''' ventilation zones it belongs to. Unlike estraiZoneLocali, it needs no matching rule because
    ''' rooms come straight from their sub-building. It also sets no tipoZona.
    ''' </summary>
    Function estraiZoneLocali2() As List(Of zona)
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing

        Dim zoneSalvate As New Dictionary(Of String, zona)


        Dim nuovaZona As zona
        Dim nuovoArrayLocali As List(Of locale)

        For i = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio.Count - 1
            With APEv5A2.datiCalcolo.fabbricato.subEdificio(i)
                ' A second sub-building with the same description is skipped together with all its
                ' rooms.
                If zoneSalvate.ContainsKey(.identificativo.descrizione) Then Continue For
                nuovaZona = New zona
                nuovaZona.descrizione = .identificativo.descrizione
                nuovaZona.id = .identificativo.id
                nuovaZona.superficieNetta = .superficieNetta
                nuovaZona.volumeNetto = .volumeNetto
                ' The mean height is derived rather than read: volume divided by area, so 750 /
                ' 250 gives 3. The room heights below are read as stored.
                nuovaZona.altezzaNettaMedia = .volumeNetto / .superficieNetta
                ' The sub-building's classificazioneDPR412 is carried into the zone.
                ' estraiZoneLocali does not set it.
                nuovaZona.classificazioneDPR412 = .classificazioneDPR412

                ' A new list per sub-building, so rooms never mix between zones.
                nuovoArrayLocali = New List(Of locale)
                Dim nuovoLocale As locale
                For j = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali.Count - 1
                    With APEv5A2.datiCalcolo.fabbricato.subEdificio(i).listaLocali(j)
                        nuovoLocale = New locale
                        nuovoLocale.descrizione = .identificativo.descrizione
                        nuovoLocale.id = .identificativo.id
                        nuovoLocale.superficieNetta = .superficieNetta
                        nuovoLocale.volumeNetto = .volumeNetto
                        nuovoLocale.altezzaNettaMedia = .altezzaNettaMedia
                        ' Each zone link in a room is optional. The Nothing checks leave the
                        ' matching id unset when the room does not belong to that zone kind.
                        If Not IsNothing(.zone.zoneH) Then nuovoLocale.idZonaH = .zone.zoneH.idZonaH
                        If Not IsNothing(.zone.zoneW) Then nuovoLocale.idZonaW = .zone.zoneW.idZonaW
                        If Not IsNothing(.zone.zoneC) Then nuovoLocale.idZonaC = .zone.zoneC.idZonaC
                        If Not IsNothing(.zone.zoneV) Then nuovoLocale.idZonaV = .zone.zoneV.idZonaV
                        nuovoArrayLocali.Add(nuovoLocale)
                    End With
                Next
                nuovaZona.locali = nuovoArrayLocali.ToArray
                ' Keyed by description, the same value tested at the top of the loop.
                zoneSalvate.Add(nuovaZona.descrizione, nuovaZona)
            End With
        Next

        Return zoneSalvate.Values.ToList
    End Function

    ''' <summary>
    ''' Lists the spaces next to the building: unconditioned first, then conditioned. The key is the
    ''' description across both lists, so a conditioned space named like an earlier unconditioned
    ''' one is dropped. Unconditioned entries carry the serra flag and btr. Conditioned entries
    ''' carry classificazioneDPR412 and the winter and summer temperatures.
    ''' </summary>
    Function estraiZoneNonRiscaldate() As List(Of zonaNonRiscaldata)
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        Dim zoneSalvate As New Dictionary(Of String, zonaNonRiscaldata)
        Dim nuovaZona As zonaNonRiscaldata
        For i = 0 To APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiNonClimatizzati.Count - 1
            If Not zoneSalvate.ContainsKey(APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiNonClimatizzati(i).identificativo.descrizione) Then
                nuovaZona = New zonaNonRiscaldata
                nuovaZona.tipo = zonaNonRiscaldata.e_tipoZonaNonRiscaldata.NON_CLIMATIZZATA
                nuovaZona.id = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiNonClimatizzati(i).identificativo.id
                nuovaZona.descrizione = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiNonClimatizzati(i).identificativo.descrizione
                nuovaZona.serra = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiNonClimatizzati(i).serra
                nuovaZona.btr = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiNonClimatizzati(i).btr

                zoneSalvate.Add(nuovaZona.descrizione, nuovaZona)
            End If
        Next
        ' Runs after the unconditioned list, which is why an unconditioned space takes precedence
        ' on a shared description.
        For i = 0 To APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiClimatizzati.Count - 1
            If Not zoneSalvate.ContainsKey(APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiClimatizzati(i).identificativo.descrizione) Then
                nuovaZona = New zonaNonRiscaldata
                nuovaZona.tipo = zonaNonRiscaldata.e_tipoZonaNonRiscaldata.CLIMATIZZATA
                nuovaZona.id = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiClimatizzati(i).identificativo.id
                nuovaZona.descrizione = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiClimatizzati(i).identificativo.descrizione
                nuovaZona.classificazioneDPR412 = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiClimatizzati(i).classificazioneDPR412
                nuovaZona.Tinv = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiClimatizzati(i).temperature.invernale
                nuovaZona.Test = APEv5A2.datiCalcolo.altriAmbientiConfinanti.ambientiClimatizzati(i).temperature.estiva
                zoneSalvate.Add(nuovaZona.descrizione, nuovaZona)
            End If
        Next
        ' Empty when the document lists no adjacent spaces.
        Return zoneSalvate.Values.ToList
    End Function
    ''' <summary>
    ''' Builds one sistemaImpiantistico per plant description, recording for each service present
    ''' the zones it covers. A service class that appears twice in one plant overwrites the earlier
    ''' zone list. A second plant with the same description makes Add throw and is skipped under On
    ''' Error Resume Next.
    ''' </summary>
    Function estraiSistemiImpiantistici() As List(Of sistemaImpiantistico)
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        Dim SistemiImpiantisticiSalvati As New Dictionary(Of String, sistemaImpiantistico)
        Dim nuovoSistema As sistemaImpiantistico
        For i = 0 To APEv5A2.datiCalcolo.impianti.Count - 1
            nuovoSistema = New sistemaImpiantistico
            nuovoSistema.descrizione = APEv5A2.datiCalcolo.impianti(i).descrizione
            ' Same Select Case True dispatch on the runtime class of each service item as in
            ' estraiGeneratori. A service absent from the plant leaves its property Nothing.
            For j = 0 To APEv5A2.datiCalcolo.impianti(i).servizio.Items.Count - 1
                Select Case True
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioRiscaldamento
                        nuovoSistema.riscaldamento = New dettaglioSI
                        ' The zone list is assigned as is, so the result refers to the document's
                        ' own collection.
                        nuovoSistema.riscaldamento.listaZone = CType(APEv5A2.datiCalcolo.impianti(i).servizio.Items(j), documentoDatiCalcoloImpiantoServizioRiscaldamento).listaZone
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioAcs
                        nuovoSistema.acs = New dettaglioSI
                        nuovoSistema.acs.listaZone = CType(APEv5A2.datiCalcolo.impianti(i).servizio.Items(j), documentoDatiCalcoloImpiantoServizioAcs).listaZone
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioRaffrescamento
                        nuovoSistema.raffrescamento = New dettaglioSI
                        nuovoSistema.raffrescamento.listaZone = CType(APEv5A2.datiCalcolo.impianti(i).servizio.Items(j), documentoDatiCalcoloImpiantoServizioRaffrescamento).listaZone
                End Select
            Next
            ' Ventilation is a separate property of servizio rather than an entry of Items, so it
            ' is checked on its own.
            If Not IsNothing(APEv5A2.datiCalcolo.impianti(i).servizio.ventilazione) Then
                nuovoSistema.ventilazione = New dettaglioSI
                nuovoSistema.ventilazione.listaZone = APEv5A2.datiCalcolo.impianti(i).servizio.ventilazione.listaZone
            End If
            SistemiImpiantisticiSalvati.Add(nuovoSistema.descrizione, nuovoSistema)
        Next

        Return SistemiImpiantisticiSalvati.Values.ToList
    End Function
    ''' <summary>
    ''' Builds one centrale per plant, in plant order and without removing duplicates. Each combines
    ''' service flags and zone lists, generators, storage tanks, solar thermal data, distribution
    ''' circuits and air handling units. Generators are built as in estraiGeneratori but are kept
    ''' per plant, so a generator name shared by two plants appears in both.
    ''' </summary>
    Function estraiCentrali() As List(Of centrale)
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        Dim centraliSalvate As New List(Of centrale)
        Dim nuovoCentrale As centrale
        Dim generatoriSalvati As New List(Of generatore)
        Dim nuovoGeneratore As generatore
        Dim circuitiSalvati As New List(Of circuito)
        Dim utaSalvate As New List(Of uta)
        Dim nuovoCircuito As circuito
        Dim nuovoUta As uta
        For i = 0 To APEv5A2.datiCalcolo.impianti.Count - 1
            nuovoCentrale = New centrale
            nuovoCentrale.descrizione = APEv5A2.datiCalcolo.impianti(i).descrizione
            ' The three working lists are shared across plants and cleared at the start of each
            ' one. This works because each list is copied with ToArray before the next plant
            ' clears it, and ToArray creates a new array that is independent of the list.
            circuitiSalvati.Clear()
            generatoriSalvati.Clear()
            utaSalvate.Clear()
            For j = 0 To APEv5A2.datiCalcolo.impianti(i).servizio.Items.Count - 1
                Select Case True
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioRiscaldamento
                        ' serveH, serveW and serveC are only ever set to True here. A new centrale
                        ' starts with them at their default False.
                        nuovoCentrale.serveH = True
                        nuovoCentrale.listaZoneH = CType(APEv5A2.datiCalcolo.impianti(i).servizio.Items(j), documentoDatiCalcoloImpiantoServizioRiscaldamento).listaZone
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioAcs
                        nuovoCentrale.serveW = True
                        nuovoCentrale.listaZoneW = CType(APEv5A2.datiCalcolo.impianti(i).servizio.Items(j), documentoDatiCalcoloImpiantoServizioAcs).listaZone
                    Case TypeOf APEv5A2.datiCalcolo.impianti(i).servizio.Items(j) Is documentoDatiCalcoloImpiantoServizioRaffrescamento
                        nuovoCentrale.serveC = True
                        nuovoCentrale.listaZoneC = CType(APEv5A2.datiCalcolo.impianti(i).servizio.Items(j), documentoDatiCalcoloImpiantoServizioRaffrescamento).listaZone
                End Select
            Next
            ' Ventilation zones are recorded without a serveV flag, since ventilation is read
            ' outside the Items dispatch.
            If Not IsNothing(APEv5A2.datiCalcolo.impianti(i).servizio.ventilazione) Then
                nuovoCentrale.listaZoneV = APEv5A2.datiCalcolo.impianti(i).servizio.ventilazione.listaZone
            End If
            ' Unlike estraiGeneratori, generators are not keyed by description, so every group of
            ' every plant contributes one entry.
            If Not IsNothing(APEv5A2.datiCalcolo.impianti(i).generazione) Then
                ' Only element (0) of each generation group is read, as in estraiGeneratori.
                For k = 0 To APEv5A2.datiCalcolo.impianti(i).generazione.Count - 1
                    nuovoGeneratore = New generatore
                    nuovoGeneratore.descrizione = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.descrizione
                    nuovoGeneratore.potenzaNominale = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.potenzaNominale
                    nuovoGeneratore.combustibile = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.combustibile
                    nuovoGeneratore.ubicazione = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.ubicazione
                    nuovoGeneratore.fluidoTermovettore = APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).datiGeneratore.fluidoTermovettore
                    ' The generator takes its flags from the plant, so they match the centrale it
                    ' belongs to.
                    nuovoGeneratore.serveH = nuovoCentrale.serveH
                    nuovoGeneratore.serveW = nuovoCentrale.serveW
                    nuovoGeneratore.serveC = nuovoCentrale.serveC
                    ' Registry code and installation year are looked up by description in the
                    ' order heating, cooling, hot water. The last section with a match wins, as in
                    ' estraiGeneratori.
                    If nuovoGeneratore.serveH Then
                        For o = 0 To APEv5A2.ape2015.datiImpianti.climatizzazioneInvernale.Items.Count - 1
                            If APEv5A2.ape2015.datiImpianti.climatizzazioneInvernale.Items(o).descrizioneImpianto = nuovoGeneratore.descrizione Then
                                nuovoGeneratore.codiceCatasto = APEv5A2.ape2015.datiImpianti.climatizzazioneInvernale.Items(o).codiceCatastoRegionaleImpiantiTermici
                                nuovoGeneratore.annoInstallazione = APEv5A2.ape2015.datiImpianti.climatizzazioneInvernale.Items(o).annoInstallazione
                                Exit For
                            End If
                        Next
                    End If
                    If nuovoGeneratore.serveC Then
                        For p = 0 To APEv5A2.ape2015.datiImpianti.climatizzazioneEstiva.impianto.Count - 1
                            If APEv5A2.ape2015.datiImpianti.climatizzazioneEstiva.impianto(p).descrizioneImpianto = nuovoGeneratore.descrizione Then
                                nuovoGeneratore.codiceCatasto = APEv5A2.ape2015.datiImpianti.climatizzazioneEstiva.impianto(p).codiceCatastoRegionaleImpiantiTermici
                                nuovoGeneratore.annoInstallazione = APEv5A2.ape2015.datiImpianti.climatizzazioneEstiva.impianto(p).annoInstallazione
                                Exit For
                            End If
                        Next
                    End If
                    If nuovoGeneratore.serveW Then
                        For o = 0 To APEv5A2.ape2015.datiImpianti.produzioneACS.Items.Count - 1
                            If APEv5A2.ape2015.datiImpianti.produzioneACS.Items(o).descrizioneImpianto = nuovoGeneratore.descrizione Then
                                nuovoGeneratore.codiceCatasto = APEv5A2.ape2015.datiImpianti.produzioneACS.Items(o).codiceCatastoRegionaleImpiantiTermici
                                nuovoGeneratore.annoInstallazione = APEv5A2.ape2015.datiImpianti.produzioneACS.Items(o).annoInstallazione
                                Exit For
                            End If
                        Next
                    End If

                    ' Exactly one detail object for a known generator class and none for any
                    ' other, the same dispatch as in estraiGeneratori.
                    Select Case True
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeBollitoreElettrico
                            nuovoGeneratore.bollitoreElettrico = New bollitoreElettrico
                            nuovoGeneratore.bollitoreElettrico.potenzaElettrica = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeBollitoreElettrico).potenzaElettrica
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeCaldaiaElettrica
                            nuovoGeneratore.caldaiaElettrica = New caldaiaElettrica
                            nuovoGeneratore.caldaiaElettrica.fattoreDiPerdita = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCaldaiaElettrica).fattoreDiPerdita
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeCogeneratore
                            nuovoGeneratore.cogeneratore = New cogeneratore
                            nuovoGeneratore.cogeneratore.numeroUnitaCogenerative = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).numeroUnitaCogenerative
                            nuovoGeneratore.cogeneratore.tipoMotore = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).tipoMotore
                            nuovoGeneratore.cogeneratore.rendimentoTermicoNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).rendimentoTermicoNominale
                            nuovoGeneratore.cogeneratore.rendimentoElettricoNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).rendimentoElettricoNominale
                            nuovoGeneratore.cogeneratore.potenzaElettricaNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeCogeneratore).potenzaElettricaNominale
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeGeneratoreCombustione
                            nuovoGeneratore.generatoreCombustione = New generatoreCombustione
                            nuovoGeneratore.generatoreCombustione.rendimentoTermicoNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeGeneratoreCombustione).rendimentoTermicoNominale
                            nuovoGeneratore.generatoreCombustione.fonteRendimento = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeGeneratoreCombustione).fonteRendimento
                            nuovoGeneratore.generatoreCombustione.potenzaAusiliariCaricoNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeGeneratoreCombustione).potenzaAusiliariCaricoNominale
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeMacchinaFrigorifera
                            nuovoGeneratore.macchinaFrigorifera = New macchinaFrigorifera
                            nuovoGeneratore.macchinaFrigorifera.eer = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).eer
                            nuovoGeneratore.macchinaFrigorifera.tipologia = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).tipologia
                            nuovoGeneratore.macchinaFrigorifera.eta1 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta1
                            nuovoGeneratore.macchinaFrigorifera.eta2 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta2
                            nuovoGeneratore.macchinaFrigorifera.eta3 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta3
                            nuovoGeneratore.macchinaFrigorifera.eta4 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta4
                            nuovoGeneratore.macchinaFrigorifera.eta5 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta5
                            nuovoGeneratore.macchinaFrigorifera.eta6 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta6
                            nuovoGeneratore.macchinaFrigorifera.eta7 = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeMacchinaFrigorifera).fattoriCorrezione.eta7
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typePompaDiCalore
                            nuovoGeneratore.pompaDiCalore = New pompaDiCalore
                            nuovoGeneratore.pompaDiCalore.copNominale = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).copNominale
                            nuovoGeneratore.pompaDiCalore.fonteEnergetica = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).fonteEnergetica
                            nuovoGeneratore.pompaDiCalore.tipologia = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).tipologia
                            nuovoGeneratore.pompaDiCalore.temperaturaCutOff = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).temperaturaCutOff
                            nuovoGeneratore.pompaDiCalore.temperaturePozzo = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).temperaturePozzo
                            nuovoGeneratore.pompaDiCalore.temperatureSorgente = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typePompaDiCalore).temperatureSorgente
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeResistenzaElettrica
                            nuovoGeneratore.resistenzaElettrica = New resistenzaElettrica
                            nuovoGeneratore.resistenzaElettrica.potenzaElettrica = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeResistenzaElettrica).potenzaElettrica
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeScaldaAcquaGas
                            nuovoGeneratore.scaldaacquaGas = New scaldaacquaGas
                            nuovoGeneratore.scaldaacquaGas.potenzaAusiliari = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeScaldaAcquaGas).potenzaAusiliari
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item Is typeTeleriscaldamento
                            nuovoGeneratore.teleriscaldamento = New teleriscaldamento
                            nuovoGeneratore.teleriscaldamento.fattoreDiPerdita = CType(APEv5A2.datiCalcolo.impianti(i).generazione(k)(0).Item, typeTeleriscaldamento).fattoreDiPerdita
                    End Select
                    ' Added without a key check, so repeated descriptions within one plant are all
                    ' kept.
                    generatoriSalvati.Add(nuovoGeneratore)
                Next
            End If
            ' Snapshot of this plant's generators, taken before the list is cleared for the next
            ' plant.
            nuovoCentrale.generatori = generatoriSalvati.ToArray

            ' alcuni file vengono importati senza i dati serbatoi tipo 14937.xml
            If Not IsNothing(APEv5A2.datiCalcolo.impianti(i).accumulo) Then
                ' The tank array grows by one slot per tank. The first ReDim creates index 0, and
                ' each ReDim Preserve to the current Length adds one slot while keeping the
                ' existing entries. Example: three tanks give Length 1, 2, 3, and each new tank is
                ' written at Length - 1, the last slot.
                For H = 0 To APEv5A2.datiCalcolo.impianti(i).accumulo.Count - 1
                    If IsNothing(nuovoCentrale.accumulo) Then
                        ReDim nuovoCentrale.accumulo(0)
                    Else
                        ReDim Preserve nuovoCentrale.accumulo(nuovoCentrale.accumulo.Length)
                    End If
                    ' A fresh accumulo in the new last slot, filled from the tank at index H.
                    nuovoCentrale.accumulo(nuovoCentrale.accumulo.Length - 1) = New accumulo
                    nuovoCentrale.accumulo(nuovoCentrale.accumulo.Length - 1).dispersioneTermica = APEv5A2.datiCalcolo.impianti(i).accumulo(H).dispersioneTermica
                    nuovoCentrale.accumulo(nuovoCentrale.accumulo.Length - 1).temperaturaMedia = APEv5A2.datiCalcolo.impianti(i).accumulo(H).temperaturaMedia
                    nuovoCentrale.accumulo(nuovoCentrale.accumulo.Length - 1).volume = APEv5A2.datiCalcolo.impianti(i).accumulo(H).volume
                    nuovoCentrale.accumulo(nuovoCentrale.accumulo.Length - 1).ubicazione = APEv5A2.datiCalcolo.impianti(i).accumulo(H).ubicazione
                Next
            End If
            ' Solar thermal data are optional per plant. Without them, solareTermico stays Nothing
            ' and is left out of the JSON.
            If Not IsNothing(APEv5A2.datiCalcolo.impianti(i).solareTermico) Then
                nuovoCentrale.solareTermico = New solareTermico
                nuovoCentrale.solareTermico.tipoCollettori = APEv5A2.datiCalcolo.impianti(i).solareTermico.tipoCollettori
                nuovoCentrale.solareTermico.superficieCollettori = APEv5A2.datiCalcolo.impianti(i).solareTermico.superficieCollettori
                nuovoCentrale.solareTermico.inclinazioneCollettori = APEv5A2.datiCalcolo.impianti(i).solareTermico.inclinazioneCollettori
                nuovoCentrale.solareTermico.orientamentoCollettori = APEv5A2.datiCalcolo.impianti(i).solareTermico.orientamentoCollettori
                nuovoCentrale.solareTermico.circolazione = APEv5A2.datiCalcolo.impianti(i).solareTermico.circolazione
                nuovoCentrale.solareTermico.volumeAccumulo = APEv5A2.datiCalcolo.impianti(i).solareTermico.volumeAccumulo
                ' A solar system counts as serving heating only when the annual useful heating
                ' energy is present in the file and positive, so 0 or a missing value gives False.
                ' Hot water is derived the same way on the next line.
                nuovoCentrale.solareTermico.serveH = APEv5A2.datiCalcolo.impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileHSpecified AndAlso APEv5A2.datiCalcolo.impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileH > 0
                nuovoCentrale.solareTermico.serveW = APEv5A2.datiCalcolo.impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileWSpecified AndAlso APEv5A2.datiCalcolo.impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileW > 0
            End If
            If Not IsNothing(APEv5A2.datiCalcolo.impianti(i).distribuzione) Then
                For j = 0 To APEv5A2.datiCalcolo.impianti(i).distribuzione.Count - 1
                    nuovoCircuito = New circuito
                    ' The circuit type follows the runtime class of the distribution item. An item
                    ' of another class leaves tipologia at its default but still takes its
                    ' description.
                    Select Case True
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).distribuzione(j).Item Is typeCircuitoIdraulico
                            nuovoCircuito.tipologia = circuito.e_tipo_circuito.IDRONICO
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).distribuzione(j).Item Is typeCircuitoACS
                            nuovoCircuito.tipologia = circuito.e_tipo_circuito.ACS
                        Case TypeOf APEv5A2.datiCalcolo.impianti(i).distribuzione(j).Item Is typeCircuitoAeraulico
                            nuovoCircuito.tipologia = circuito.e_tipo_circuito.AERAULICO
                    End Select
                    ' descrizione is read through the base type of Item, so it works for any
                    ' circuit class.
                    nuovoCircuito.descrizione = APEv5A2.datiCalcolo.impianti(i).distribuzione(j).Item.descrizione
                    circuitiSalvati.Add(nuovoCircuito)
                Next
            End If

            ' Snapshot of the circuits, taken before the list is cleared for the next plant.
            nuovoCentrale.distribuzione = circuitiSalvati.ToArray

            ' Units are copied per plant with the same fields as estraiUTA, but here under the
            ' error handler.
            If Not IsNothing(APEv5A2.datiCalcolo.impianti(i).UTA) Then
                For j = 0 To APEv5A2.datiCalcolo.impianti(i).UTA.Count - 1
                    nuovoUta = New uta
                    nuovoUta.descrizione = APEv5A2.datiCalcolo.impianti(i).UTA(j).descrizione
                    nuovoUta.recuperatore = APEv5A2.datiCalcolo.impianti(i).UTA(j).recuperatore
                    nuovoUta.efficienzaRecuperatore = APEv5A2.datiCalcolo.impianti(i).UTA(j).efficienzaRecuperatore
                    nuovoUta.umidificatore = APEv5A2.datiCalcolo.impianti(i).UTA(j).umidificatore
                    nuovoUta.deumidificatore = APEv5A2.datiCalcolo.impianti(i).UTA(j).deumidificatore
                    utaSalvate.Add(nuovoUta)
                Next
            End If

            nuovoCentrale.uta = utaSalvate.ToArray

            ' Each plant adds one centrale, even one with no generators, tanks or circuits.
            centraliSalvate.Add(nuovoCentrale)
        Next

        ' ToList returns a copy of the list, not the list itself.
        Return centraliSalvate.ToList
    End Function
    ''' <summary>
    ''' Flattens every heat-loss element of every room into one dispersione record, with no removal
    ''' of duplicates, so a wall type used in several rooms appears once per surface. Each record
    ''' carries its room, the sub-building id and description as zone, a verso label for the
    ''' boundary kind and a tipo of opaca, finestra or pontetermico.
    ''' </summary>
    Function estraiDispersioni() As List(Of dispersione)
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing

        Dim dispersioniSalvate As New List(Of dispersione)
        Dim nuovaDispersione As dispersione
        ' Walk order is sub-buildings, rooms, then for each boundary kind its opaque surfaces,
        ' windows and bridges. The list keeps that order.
        For i2 = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio.Count - 1
            For j = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali.Count - 1
                'CONFINI NON TRAPSSANTI RISCALDATI

                'AMBIENTE ESTERNO - OPACHE
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieOpaca) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieOpaca.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieOpaca(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            ' superficie holds the dispersing area of the surface.
                            nuovaDispersione.superficie = .superficieDisperdente
                            nuovaDispersione.trasmittanza = .trasmittanza
                            ' Exposure is recorded only for outside surfaces and windows. The
                            ' other boundary kinds leave esposizone unset.
                            nuovaDispersione.esposizone = .esposizione
                            nuovaDispersione.inclinazione = .inclinazione
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.verso = "Esterno"
                            nuovaDispersione.tipo = "opaca"
                            ' The zone fields come from the sub-building that contains the room,
                            ' not from the heating or cooling zone lists.
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            ' Links the loss record to the stratigraphy, and so to the entries of
                            ' estraiOpache2 by id.
                            nuovaDispersione.idComponenteStratigrafia = .idComponenteStratigrafia
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'AMBIENTE ESTERNO - VETRATE
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieVetrata) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieVetrata.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.superficieVetrata(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .superficieDisperdente
                            ' Windows report the whole-window transmittance, not the corrected
                            ' value that estraiSerramenti also keeps.
                            nuovaDispersione.trasmittanza = .trasmittanzaInfisso
                            nuovaDispersione.esposizone = .esposizione
                            nuovaDispersione.inclinazione = .inclinazione
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.verso = "Esterno"
                            nuovaDispersione.tipo = "finestra"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            ' For windows, the field named idComponenteStratigrafia holds the
                            ' glazing component id, so it refers to the glazing library, not to
                            ' the stratigraphies.
                            nuovaDispersione.idComponenteStratigrafia = .idComponenteVetrata
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'AMBIENTE ESTERNO - PONTI 
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.PonteTermico) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.PonteTermico.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineEsterno.PonteTermico(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            ' For thermal bridges, superficie holds the bridge length and
                            ' trasmittanza the linear transmittance. Multiplying them gives the
                            ' bridge's loss coefficient, just as area times transmittance does for
                            ' surfaces.
                            nuovaDispersione.superficie = .lunghezza
                            nuovaDispersione.trasmittanza = .trasmittanzaLineare
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.verso = "Esterno"
                            ' Bridges carry no component id, so idComponenteStratigrafia stays
                            ' unset.
                            nuovaDispersione.tipo = "pontetermico"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'CONFINI TRAPASSANTI RISCALDATI
                'AMBIENTE INTERNO - OPACHE
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineInterno) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineInterno.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineInterno(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .superficieDisperdente
                            nuovaDispersione.trasmittanza = .trasmittanza
                            nuovaDispersione.inclinazione = .inclinazione
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            ' Interior surfaces use the same label as the interior branch of
                            ' estraiOpache2.
                            nuovaDispersione.verso = "Locale interno alla zona"
                            nuovaDispersione.tipo = "opaca"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            nuovaDispersione.idComponenteStratigrafia = .idComponenteStratigrafia
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'TERRENO - OPACHE
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.superficieOpaca) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.superficieOpaca.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.superficieOpaca(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .superficieDisperdente
                            nuovaDispersione.trasmittanza = .trasmittanza
                            nuovaDispersione.inclinazione = .inclinazione
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.verso = "Terreno"
                            nuovaDispersione.tipo = "opaca"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            nuovaDispersione.idComponenteStratigrafia = .idComponenteStratigrafia
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'TERRENO - PONTI
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.PonteTermico) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.PonteTermico.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineTerreno.PonteTermico(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .lunghezza
                            nuovaDispersione.trasmittanza = .trasmittanzaLineare
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.verso = "Terreno"
                            nuovaDispersione.tipo = "pontetermico"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'AMBIENTE CONFINANTE RISCALDATO - OPACHE
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieOpaca) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieOpaca.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieOpaca(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .superficieDisperdente
                            nuovaDispersione.trasmittanza = .trasmittanza
                            nuovaDispersione.inclinazione = .inclinazione
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            ' Only the adjacent-space boundaries record which neighbouring space
                            ' they face, through idAmbienteConfinante, which can be matched
                            ' against the ids from estraiZoneNonRiscaldate.
                            nuovaDispersione.idAmbienteConfinante = .idAmbienteConfinante
                            nuovaDispersione.verso = "Edificio confinante riscaldato"
                            nuovaDispersione.tipo = "opaca"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            nuovaDispersione.idComponenteStratigrafia = .idComponenteStratigrafia
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'AMBIENTE CONFINANTE RISCALDATO - VETRATE
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieVetrata) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieVetrata.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.superficieVetrata(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .superficieDisperdente
                            nuovaDispersione.trasmittanza = .trasmittanzaInfisso
                            nuovaDispersione.inclinazione = .inclinazione
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.idAmbienteConfinante = .idAmbienteConfinante
                            nuovaDispersione.verso = "Edificio confinante riscaldato"
                            nuovaDispersione.tipo = "finestra"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            nuovaDispersione.idComponenteStratigrafia = .idComponenteVetrata
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'AMBIENTE CONFINANTE RISCALDATO - PONTI
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.PonteTermico) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.PonteTermico.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteClimatizzato.PonteTermico(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .lunghezza
                            nuovaDispersione.trasmittanza = .trasmittanzaLineare
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.idAmbienteConfinante = .idAmbienteConfinante
                            nuovaDispersione.verso = "Edificio confinante riscaldato"
                            nuovaDispersione.tipo = "pontetermico"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'AMBIENTE CONFINANTE NON RISCALDATO - OPACHE
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieOpaca) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieOpaca.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieOpaca(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .superficieDisperdente
                            nuovaDispersione.trasmittanza = .trasmittanza
                            nuovaDispersione.inclinazione = .inclinazione
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.idAmbienteConfinante = .idAmbienteConfinante
                            nuovaDispersione.verso = "Zona non riscaldata"
                            nuovaDispersione.tipo = "opaca"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            nuovaDispersione.idComponenteStratigrafia = .idComponenteStratigrafia
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'AMBIENTE CONFINANTE NON RISCALDATO - VETRATE
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieVetrata) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieVetrata.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.superficieVetrata(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .superficieDisperdente
                            nuovaDispersione.trasmittanza = .trasmittanzaInfisso
                            nuovaDispersione.inclinazione = .inclinazione
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.idAmbienteConfinante = .idAmbienteConfinante
                            nuovaDispersione.verso = "Zona non riscaldata"
                            nuovaDispersione.tipo = "finestra"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            nuovaDispersione.idComponenteStratigrafia = .idComponenteVetrata
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If
                'AMBIENTE CONFINANTE NON RISCALDATO - PONTI
                If Not IsNothing(APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.PonteTermico) Then
                    For k = 0 To APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.PonteTermico.Count - 1
                        With APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).trasmissione.confineAmbienteNonClimatizzato.PonteTermico(k)
                            nuovaDispersione = New dispersione
                            nuovaDispersione.descrizione = .descrizione
                            nuovaDispersione.superficie = .lunghezza
                            nuovaDispersione.trasmittanza = .trasmittanzaLineare
                            nuovaDispersione.locale = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).listaLocali(j).identificativo.descrizione
                            nuovaDispersione.idAmbienteConfinante = .idAmbienteConfinante
                            nuovaDispersione.verso = "Zona non riscaldata"
                            nuovaDispersione.tipo = "pontetermico"
                            nuovaDispersione.zonaID = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.id
                            nuovaDispersione.zonaDescrizione = APEv5A2.datiCalcolo.fabbricato.subEdificio(i2).identificativo.descrizione
                            dispersioniSalvate.Add(nuovaDispersione)
                        End With
                    Next
                End If


            Next
        Next
        ' Returned as the working list itself, not a copy.
        Return dispersioniSalvate

    End Function
    ''' <summary>
    ''' Gathers the building's identity and general data into one datiGenerali object. Nearly all of
    ''' it comes from the ape2015 section, with the street number and intervention type taken from
    ''' datiCalcolo. Under On Error Resume Next, a missing node leaves only the affected fields at
    ''' their defaults.
    ''' </summary>
    Function estraiDatiGenerali() As datiGenerali

        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        Dim datiGenerali As New datiGenerali
        datiGenerali.codiceISTATRegione = APEv5A2.ape2015.datiAttestato.codiceISTATRegione
        ' Both the image and its format are copied only when a building photo exists.
        If Not IsNothing(APEv5A2.ape2015.datiGenerali.datiIdentificativi.fotoEdificio) Then
            datiGenerali.immagine = APEv5A2.ape2015.datiGenerali.datiIdentificativi.fotoEdificio.immagine
            datiGenerali.formatoImmagine = APEv5A2.ape2015.datiGenerali.datiIdentificativi.fotoEdificio.formatoImmagine
        End If
        datiGenerali.codiceISTAT = APEv5A2.ape2015.datiGenerali.datiIdentificativi.codiceISTAT
        datiGenerali.indirizzo = APEv5A2.ape2015.datiGenerali.datiIdentificativi.indirizzo
        ' The street number and, further down, tipologiaIntervento come from datiCalcolo. The
        ' other fields come from ape2015.
        datiGenerali.civico = APEv5A2.datiCalcolo.datiGenerali.civico
        datiGenerali.latitudineGIS = APEv5A2.ape2015.datiGenerali.datiIdentificativi.LatitudineGIS
        datiGenerali.longitudineGIS = APEv5A2.ape2015.datiGenerali.datiIdentificativi.LongitudineGIS
        datiGenerali.annoCostruzione = APEv5A2.ape2015.datiGenerali.datiIdentificativi.annoCostruzione
        datiGenerali.climatizzazioneInvernale = APEv5A2.ape2015.datiGenerali.serviziEnergeticiPresenti.climatizzazioneInvernale
        datiGenerali.climatizzazioneEstiva = APEv5A2.ape2015.datiGenerali.serviziEnergeticiPresenti.climatizzazioneEstiva
        datiGenerali.ventilazioneMeccanica = APEv5A2.ape2015.datiGenerali.serviziEnergeticiPresenti.ventilazioneMeccanica
        datiGenerali.produzioneAcquaCaldaSanitaria = APEv5A2.ape2015.datiGenerali.serviziEnergeticiPresenti.produzioneAcquaCaldaSanitaria
        datiGenerali.illuminazione = APEv5A2.ape2015.datiGenerali.serviziEnergeticiPresenti.illuminazione
        datiGenerali.trasportoPersoneCose = APEv5A2.ape2015.datiGenerali.serviziEnergeticiPresenti.trasportoPersoneCose
        datiGenerali.datiCatastali = New datiCatastali
        ' Only the first cadastral entry is read, and any further entries in catasto are ignored.
        datiGenerali.datiCatastali.codiceCatastale = APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).codiceCatastale
        datiGenerali.datiCatastali.comuneCatastale = APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).comuneCatastale
        datiGenerali.datiCatastali.tipoCatasto = APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).tipoCatasto
        datiGenerali.datiCatastali.sezione = APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).sezione
        datiGenerali.datiCatastali.foglio = APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).foglio
        datiGenerali.datiCatastali.particella = APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).particella
        ' subalterni is always created, so it is never Nothing in the result even when the file
        ' has no subalterni. Its range fields then stay at their defaults.
        datiGenerali.datiCatastali.subalterni = New subalterni
        If Not IsNothing(APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).subalterni) Then
            datiGenerali.datiCatastali.subalterni.subDA = APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).subalterni.subDA
            datiGenerali.datiCatastali.subalterni.subA = APEv5A2.ape2015.datiGenerali.datiIdentificativi.catasto(0).subalterni.subA
        End If
        datiGenerali.piano = APEv5A2.ape2015.datiGenerali.datiIdentificativi.piano
        datiGenerali.interno = APEv5A2.ape2015.datiGenerali.datiIdentificativi.interno
        datiGenerali.zonaClimatica = APEv5A2.ape2015.datiGenerali.datiIdentificativi.zonaClimatica
        ' Val reads the leading number with a period as decimal separator, whatever the culture,
        ' and stops at the first character it cannot use. So '85.5' gives 85.5 and '120,5' gives
        ' 120.
        datiGenerali.superficieUtileRisc = Val(APEv5A2.ape2015.datiGenerali.datiIdentificativi.superficieUtileRiscaldata)
        datiGenerali.superficieUtileRaff = Val(APEv5A2.ape2015.datiGenerali.datiIdentificativi.superficieUtileRaffrescata)
        datiGenerali.volumeLordoRisc = Val(APEv5A2.ape2015.datiGenerali.datiIdentificativi.volumeLordoRiscaldato)
        datiGenerali.volumeLordoRaff = Val(APEv5A2.ape2015.datiGenerali.datiIdentificativi.volumeLordoRaffrescato)
        datiGenerali.destinazioneUso = APEv5A2.ape2015.datiGenerali.destinazioneUso
        datiGenerali.softwareUtilizzato = APEv5A2.ape2015.datiExtra.softwareUtilizzato
        datiGenerali.classificazioneDPR412 = APEv5A2.ape2015.datiGenerali.classificazioneDPR412
        datiGenerali.tipologiaIntervento = APEv5A2.datiCalcolo.datiGenerali.tipologiaIntervento
        datiGenerali.motivazione = APEv5A2.ape2015.datiGenerali.motivazione
        Return datiGenerali
    End Function
    ''' <summary>
    ''' Copies the EPnr indices for the letters H, W, C, V, L and T from the real building and from
    ''' edificioRiferimentoCL. It adds envelope values from datiFabbricato and datiExtra. There is
    ''' no guard and no error handler, so any missing node raises an exception to the caller.
    ''' </summary>
    Function estraiRisultati() As risultati
        Dim nuoviRisultati As New risultati
        ' Values for the real building come from indiciPrestazione.
        nuoviRisultati.Ep_H_nren = APEv5A2.datiCalcolo.risultatiCalcolo.edificioReale.indiciPrestazione.EP.EPnr.EPh
        nuoviRisultati.Ep_W_nren = APEv5A2.datiCalcolo.risultatiCalcolo.edificioReale.indiciPrestazione.EP.EPnr.EPw
        nuoviRisultati.Ep_C_nren = APEv5A2.datiCalcolo.risultatiCalcolo.edificioReale.indiciPrestazione.EP.EPnr.EPc
        nuoviRisultati.Ep_V_nren = APEv5A2.datiCalcolo.risultatiCalcolo.edificioReale.indiciPrestazione.EP.EPnr.EPv
        nuoviRisultati.Ep_L_nren = APEv5A2.datiCalcolo.risultatiCalcolo.edificioReale.indiciPrestazione.EP.EPnr.EPl
        nuoviRisultati.Ep_T_nren = APEv5A2.datiCalcolo.risultatiCalcolo.edificioReale.indiciPrestazione.EP.EPnr.EPt

        ' The reference values sit directly under EP of edificioRiferimentoCL, with no
        ' indiciPrestazione level.
        nuoviRisultati.Ep_H_Limite_nren_CER = APEv5A2.datiCalcolo.risultatiCalcolo.edificioRiferimentoCL.EP.EPnr.EPh
        nuoviRisultati.Ep_W_Limite_nren_CER = APEv5A2.datiCalcolo.risultatiCalcolo.edificioRiferimentoCL.EP.EPnr.EPw
        nuoviRisultati.Ep_C_Limite_nren_CER = APEv5A2.datiCalcolo.risultatiCalcolo.edificioRiferimentoCL.EP.EPnr.EPc
        nuoviRisultati.Ep_V_Limite_nren_CER = APEv5A2.datiCalcolo.risultatiCalcolo.edificioRiferimentoCL.EP.EPnr.EPv
        nuoviRisultati.Ep_L_Limite_nren_CER = APEv5A2.datiCalcolo.risultatiCalcolo.edificioRiferimentoCL.EP.EPnr.EPl
        nuoviRisultati.Ep_T_limite_nren_CER = APEv5A2.datiCalcolo.risultatiCalcolo.edificioRiferimentoCL.EP.EPnr.EPt

        ' The envelope index and its limit come from two different sections of ape2015.
        nuoviRisultati.Ep_invol_H = APEv5A2.ape2015.datiFabbricato.ephnd
        nuoviRisultati.Ep_invol_H_limite_CER = APEv5A2.ape2015.datiExtra.ephndLim


        nuoviRisultati.Yie = APEv5A2.ape2015.datiFabbricato.yie
        nuoviRisultati.ASolEst_ASupUtile = APEv5A2.ape2015.datiFabbricato.rapportoAsolAsupUtile
        nuoviRisultati.Sdisperdente = APEv5A2.ape2015.datiFabbricato.superficieDisperdente
        nuoviRisultati.SV = APEv5A2.ape2015.datiFabbricato.rapportoSV
        Return nuoviRisultati
    End Function
    ''' <summary>
    ''' Returns the PV panels as a fotovoltaico with one pannello for each listed panel group, in
    ''' file order.
    ''' </summary>
    Function estraiFotovoltaico() As fotovoltaico
        On Error Resume Next
        If IsNothing(APEv5A2.ape2015) Then Return Nothing
        Dim fotovoltaico As New fotovoltaico
        ' Returns Nothing, not an empty object, when there is no PV section or no panel list.
        If IsNothing(APEv5A2.datiCalcolo.fabbricato.fotovoltaico) OrElse IsNothing(APEv5A2.datiCalcolo.fabbricato.fotovoltaico.listaPannelli) Then Return Nothing
        ' The array is sized to the panel count, so an empty list gives a zero-length array.
        ReDim fotovoltaico.pannelli(APEv5A2.datiCalcolo.fabbricato.fotovoltaico.listaPannelli.Count - 1)
        For it = 0 To APEv5A2.datiCalcolo.fabbricato.fotovoltaico.listaPannelli.Count - 1
            fotovoltaico.pannelli(it) = New pannello
            fotovoltaico.pannelli(it).superficie = APEv5A2.datiCalcolo.fabbricato.fotovoltaico.listaPannelli(it).superficiePannelli
            fotovoltaico.pannelli(it).inclinazione = APEv5A2.datiCalcolo.fabbricato.fotovoltaico.listaPannelli(it).inclinazionePannelli
            fotovoltaico.pannelli(it).orientamento = APEv5A2.datiCalcolo.fabbricato.fotovoltaico.listaPannelli(it).orientamentoPannelli
            fotovoltaico.pannelli(it).tipologia = APEv5A2.datiCalcolo.fabbricato.fotovoltaico.listaPannelli(it).tipologia
        Next
        Return fotovoltaico
    End Function
    ''' <summary>
    ''' Copies the certifier block of ape2015 into an anagrafica, field by field.
    ''' </summary>
    Function estraiCertificatore() As anagrafica
        On Error Resume Next
        ' Also returns Nothing when the certifier block alone is missing, so callers cannot tell
        ' that case from a document that was not loaded.
        If IsNothing(APEv5A2.ape2015) OrElse IsNothing(APEv5A2.ape2015.soggettoCertificatore) Then Return Nothing

        Dim certificatore As New anagrafica
        certificatore.tipoSoggettoCertificatore = APEv5A2.ape2015.soggettoCertificatore.tipoSoggettoCertificatore
        certificatore.nome = APEv5A2.ape2015.soggettoCertificatore.nome
        certificatore.cognome = APEv5A2.ape2015.soggettoCertificatore.cognome
        certificatore.denominazione = APEv5A2.ape2015.soggettoCertificatore.denominazione
        certificatore.indirizzo = APEv5A2.ape2015.soggettoCertificatore.indirizzo
        certificatore.email = APEv5A2.ape2015.soggettoCertificatore.email
        certificatore.telefono = APEv5A2.ape2015.soggettoCertificatore.telefono
        certificatore.titolo = APEv5A2.ape2015.soggettoCertificatore.titolo
        certificatore.ordineIscrizione = APEv5A2.ape2015.soggettoCertificatore.ordineIscrizione
        certificatore.dichiarazioneIndipendenza = APEv5A2.ape2015.soggettoCertificatore.dichiarazioneIndipendenza
        certificatore.informazioniAggiuntive = APEv5A2.ape2015.soggettoCertificatore.informazioniAggiuntive
        Return certificatore
    End Function
    ''' <summary>
    ''' Runs extractors one after another and writes each non-empty result as JSON into directory,
    ''' under fixed file names that are overwritten on every call. A result that is Nothing or empty
    ''' produces no file, so a file left by an earlier call with another document is not removed.
    ''' Only opaque elements, windows, bridges, generators, zones, plant systems, plants, losses and
    ''' general data are written.
    ''' </summary>
    Sub salvaTuttoSuFile(directory As String)
        ' A failing extractor or write, such as a missing directory, skips that single statement,
        ' and the remaining files are still attempted.
        On Error Resume Next
        ' The opaque list comes from estraiOpache2, so only stratigraphies that surfaces use reach
        ' opache.json.
        Dim nuovoOpache = estraiOpache2()

        Dim settings As New JsonSerializerSettings
        ' Null properties are left out of the JSON, which keeps unused generator detail objects
        ' and unset optional fields out of the output.
        settings.NullValueHandling = NullValueHandling.Ignore
        ' Nothing and empty results are both skipped, so no empty array is ever written.
        If Not IsNothing(nuovoOpache) AndAlso nuovoOpache.Count > 0 Then
            Dim jsonString = JsonConvert.SerializeObject(nuovoOpache, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "opache.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

        ' Windows are written from estraiSerramenti, one entry per window description.
        Dim nuovoSerramenti = estraiSerramenti()
        If Not IsNothing(nuovoSerramenti) AndAlso nuovoSerramenti.Count > 0 Then
            Dim jsonString = JsonConvert.SerializeObject(nuovoSerramenti, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "serramenti.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

        ' Thermal bridges, one entry per description.
        Dim nuovoPonti = estraiPontiTermici()
        If Not IsNothing(nuovoPonti) AndAlso nuovoPonti.Count > 0 Then
            Dim jsonString = JsonConvert.SerializeObject(nuovoPonti, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "pontiTermici.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

        ' Generators come from estraiGeneratori, one per description across all plants.
        Dim nuovoGeneratori = estraiGeneratori()
        If Not IsNothing(nuovoGeneratori) AndAlso nuovoGeneratori.Count > 0 Then
            Dim jsonString = JsonConvert.SerializeObject(nuovoGeneratori, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "generatori.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

        ' The zone list goes to a file named locali.json and holds the estraiZoneLocali zones,
        ' each with its rooms.
        Dim nuovoZone = estraiZoneLocali()
        If Not IsNothing(nuovoZone) AndAlso nuovoZone.Count > 0 Then
            Dim jsonString = JsonConvert.SerializeObject(nuovoZone, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "locali.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

        ' Plant systems, one per plant description.
        Dim nuovoSistemaImpiantistico = estraiSistemiImpiantistici()
        If Not IsNothing(nuovoSistemaImpiantistico) AndAlso nuovoSistemaImpiantistico.Count > 0 Then
            Dim jsonString = JsonConvert.SerializeObject(nuovoSistemaImpiantistico, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "sistemiImpiantistici.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

        ' Plants come from estraiCentrali, one per plant, with generators kept per plant.
        Dim nuovaCentrale = estraiCentrali()
        If Not IsNothing(nuovaCentrale) AndAlso nuovaCentrale.Count > 0 Then
            Dim jsonString = JsonConvert.SerializeObject(nuovaCentrale, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "centrali.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

        ' The loss records, one for each surface, window and bridge of every room.
        Dim nuovaDispersione = estraiDispersioni()

        If Not IsNothing(nuovaDispersione) AndAlso nuovaDispersione.Count > 0 Then
            Dim jsonString = JsonConvert.SerializeObject(nuovaDispersione, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "dispersioni.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

        ' datiGen is written whenever it is not Nothing, with no test for empty content.
        Dim datiGen = estraiDatiGenerali()
        If Not IsNothing(datiGen) Then
            Dim jsonString = JsonConvert.SerializeObject(datiGen, settings)
            Dim nomeFile = System.IO.Path.Combine(directory, "datiGen.json")
            System.IO.File.WriteAllText(nomeFile, jsonString)
        End If

    End Sub

End Class
