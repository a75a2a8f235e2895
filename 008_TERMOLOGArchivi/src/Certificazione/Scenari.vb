' Holds the scenarios of energy-improvement measures for one building unit, or for the whole
' building, and saves or loads them as XML files in a working folder. Salva and Carica build the
' file name with dammiNomeFile from the GUID and folder given to the constructor, then go through
' WriteXml and ReadXml. The shared generators read the comparison list, map each entry to an
' "improved" structure record in the database and save one archive per unit. The shared folder
' helpers scan, merge or delete those archives. The paired ApplicoSostituzioni_ and RimettoAPosto_
' routines change the states of building plants, parking the previous value in Tag so that the
' matching RimettoAPosto_ routine can restore it. Almost every method runs under On Error Resume
' Next, so a failing step is skipped silently and the method carries on.
Imports System.Xml.Serialization
Imports System.Data.SqlServerCe
Imports System.Xml
Imports TERMOLOG.Archivi.Elementi

Namespace Certificazione

    ''' <summary>
    ''' 17-04-18 estende List(Of Scenario)
    ''' </summary>
    Public Class Scenari
        Inherits List(Of Scenario)
        Implements IXmlSerializable

        ''' <summary>
        ''' GUID of the unit or building that owns this list. It forms part of the archive file name
        ''' and is handed to every Scenario created while reading XML.
        ''' </summary>
        Private GUID As String = ""
        ''' <summary>
        ''' Working folder where Salva and Carica look for the archive. Like GUID, it is passed to
        ''' each Scenario built in ReadXml.
        ''' </summary>
        Private folderTemp As String = ""

        ''' <summary>
        ''' Types with no description here, such as COLLETTIVO, return an empty
        ''' string.
        ''' </summary>
        Public ReadOnly Property Get_DescrizioneDefault_REN_Legge90(tipoREN As Scenario.E_TIPO_REN) As String
            Get
                ' Fixed Italian labels for REN1 to REN6, DINAMICO and PROGETTO. The lookup never
                ' reads the list contents, so it gives the same result on an empty collection.
                Select Case tipoREN
                    Case Scenario.E_TIPO_REN.REN1
                        Return "Fabbricato - involucro opaco"
                    Case Scenario.E_TIPO_REN.REN2
                        Return "Fabbricato - involucro trasparente"
                    Case Scenario.E_TIPO_REN.REN3
                        Return "Impianto climatizzazione - inverno"
                    Case Scenario.E_TIPO_REN.REN4
                        Return "Impianto climatizzazione - estate"
                    Case Scenario.E_TIPO_REN.REN5
                        Return "Altri impianti"
                    Case Scenario.E_TIPO_REN.REN6
                        Return "Fonti rinnovabili"
                    Case Scenario.E_TIPO_REN.DINAMICO
                        Return "Profili di utilizzo"
                    Case Scenario.E_TIPO_REN.PROGETTO
                        Return "Studio avanzato di progetto"
                    Case Else
                End Select

                Return String.Empty

            End Get
        End Property

        ''' <summary>
        ''' 09-01-20
        ''' a seconda del parametro Legge90 salva il file in formato standard o legge 90
        ''' </summary>
        Public Sub Salva(Legge90 As Boolean)

            ' Errors are swallowed. If the file cannot be opened, sw stays Nothing, the following
            ' calls fail silently as well, and the caller gets no sign that nothing was written.
            On Error Resume Next

            ' For example, GUID "abc" with Legge90 True resolves to
            ' folderTemp\ArchivioInterventi_Legge90_abc.xml, and with Legge90 False to
            ' folderTemp\ArchivioInterventi abc.xml written without the space.
            Dim nomeDato As String = dammiNomeFile(folderTemp, GUID, Legge90)

            ' The StreamWriter creates or overwrites the file, so the whole list is rewritten on
            ' every save and nothing is appended.
            Dim sw As New IO.StreamWriter(nomeDato)
            Dim xmlWriter As New System.Xml.XmlTextWriter(sw)
            WriteXml(xmlWriter)
            ' The XML writer is closed before the stream so that its buffered output is flushed
            ' into the file before the stream is released.
            xmlWriter.Close()
            sw.Close()

        End Sub

        ''' <summary>
        ''' 09-01-20
        ''' a seconda del parametro  Legge90 carica il file in formato standard o legge 90
        ''' </summary>
        Public Sub Carica(Legge90 As Boolean, Optional nomeDato As String = "")

            ' Errors are swallowed. A malformed file can leave the list only partly filled,
            ' because ReadXml adds each scenario as soon as it has been read.
            On Error Resume Next
            Dim strNomeFile As String

            ' An explicit path takes precedence over the computed one. The shared folder scanners
            ' rely on this: they build a Scenari with an empty GUID and folder and pass each file
            ' they find.
            If nomeDato <> "" Then
                strNomeFile = nomeDato
            Else
                strNomeFile = dammiNomeFile(folderTemp, GUID, Legge90)
            End If

            Dim FI As New IO.FileInfo(strNomeFile)
            ' When the file is missing the method returns before ReadXml runs, so the list keeps
            ' whatever it already held and is not cleared.
            If FI.Exists = False Then Exit Sub

            Dim sw As New IO.StreamReader(strNomeFile)
            Dim xmlReader As New System.Xml.XmlTextReader(sw)
            ' ReadXml clears the list first, so a successful load replaces the current contents
            ' instead of appending to them.
            ReadXml(xmlReader)
            xmlReader.Close()
            sw.Close()

        End Sub

        ''' <summary>
        ''' Linear search that returns the first scenario whose GUID matches, or Nothing when none
        ''' does. The parameter hides the GUID field inside this method.
        ''' </summary>
        Public Function Find(GUID As String) As Scenario
            For I = 0 To Me.Count - 1
                If Me.Item(I).GUID = GUID Then Return Item(I)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Overload that sits beside List.Remove(Scenario) and removes by GUID. Only the first
        ''' match is removed, and a missing GUID leaves the list unchanged. The loop exits right
        ''' after RemoveAt, so the index shift caused by the removal never affects it.
        ''' </summary>
        Public Overloads Sub Remove(GUID As String)
            For I = 0 To Me.Count - 1
                If Me.Item(I).GUID = GUID Then
                    Me.RemoveAt(I)
                    Exit Sub
                End If
            Next
        End Sub

        ''' <summary>
        ''' 17-07-2018
        ''' </summary>
        Public ReadOnly Property HaScenarioCollettivo As Boolean
            Get
                ' Returns True at the first COLLETTIVO scenario, whether or not that scenario is
                ' flagged as included.
                For Each sist As Scenario In Me
                    If sist.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO Then Return True
                Next

                Return False
            End Get

        End Property

        ''' <summary>
        ''' 12-07-2018
        ''' 17-07-2018
        ''' estrae lo scenario collettivo , che nasce come somma degli scenari, 
        ''' </summary>
        Public Function GetScenarioCollettivo(_guid As String, _folderTemp As String) As Scenario

            ' Errors are swallowed. A failure part-way through returns the collective scenario
            ' with the replacements gathered up to that point.
            On Error Resume Next

            ' The collective scenario is built but not added to this list. CreaScenari_Prova adds
            ' it itself after removing any collective scenario already present.
            Dim scenarioCollettivo As New Scenario(_guid, _folderTemp)
            ' It is flagged as included, so a later GetScenarioPerTipologiaREN(COLLETTIVO) can
            ' find it.
            scenarioCollettivo.ScenarioScelto192_IncludiAPE90 = True

            scenarioCollettivo.Descrizione = "Scenario collettivo"
            scenarioCollettivo.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO

            For Each scen As Scenario In Me

                ' Only included scenarios contribute. Collective and PROGETTO scenarios are
                ' skipped, so a previous collective scenario is never summed into the new one.
                If Not scen.ScenarioScelto192_IncludiAPE90 Then Continue For
                If scen.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO Then Continue For
                If scen.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then Continue For

                ' A scenario contributes only when its Dinamico flag matches the program's
                ' isDinamico. For example, in a dynamic program only scenarios with Dinamico =
                ' True are merged, and in a non-dynamic one only those with Dinamico = False.
                If Not ClGlobal.prog.isDinamico AndAlso scen.Dinamico Then
                    Continue For
                ElseIf (ClGlobal.prog.isDinamico AndAlso scen.Dinamico = False) Then
                    Continue For
                End If

                For Each sost As Sostituzione In scen.Sostituzioni
                    ' Each replacement is cloned so that the collective scenario does not share
                    ' Sostituzione objects with its source scenarios. Clone returns Object, which
                    ' is why CType is needed.
                    scenarioCollettivo.Sostituzioni.Add(CType(sost.Clone, Certificazione.Sostituzione))
                Next

            Next

            Return scenarioCollettivo

        End Function

        ''' <summary>
        ''' 01-03-21
        ''' 
        ''' </summary>
        Public Function GetScenarioPerTipologiaREN(TipologiaREN As Scenario.E_TIPO_REN) As Scenario
            On Error Resume Next

            For Each scen As Scenario In Me
                ' Returns the first scenario of the requested type that is also flagged as
                ' included. A matching type on an excluded scenario is ignored, and Nothing is
                ' returned when no scenario qualifies.
                If scen.TipoDiIntervento = TipologiaREN And scen.ScenarioScelto192_IncludiAPE90 Then Return scen
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' 12-07-2019
        ''' restituisce true se almeno uno dei risultati di scenari ha sostituzioni
        ''' </summary>
        Public ReadOnly Property HaInterventi As Boolean
            Get

                ' An empty list returns False at once; the loop below would give the same answer.
                If Count = 0 Then Return False

                For Each sist As Scenario In Me
                    If sist.Sostituzioni.Count > 0 Then Return True
                Next

                Return False

            End Get
        End Property

        ''' <summary>
        ''' Loads every Legge 90 archive in the folder into a throwaway Scenari and groups the
        ''' (IdPrima, IdDopo) pairs of their replacements by TipoStruttura. The same pair found in
        ''' several files is added once per occurrence, and an empty folder returns an empty
        ''' dictionary.
        ''' </summary>
        Public Shared Function EstraiUsoStrutture(folder As String) _
            As Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, List(Of Tuple(Of Integer, Integer)))

            On Error Resume Next

            Dim dic As New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, List(Of Tuple(Of Integer, Integer)))

            ' EnumerateFiles searches only the top level of the folder, so archives in subfolders
            ' are not read.
            For Each f As String In IO.Directory.EnumerateFiles(folder, "ArchivioInterventi_Legge90*.xml")
                ' GUID and folder are left empty because Carica receives the full path as an
                ' explicit argument.
                Dim R As New Certificazione.Scenari("", "")
                R.Carica(True, f)

                For Each sc As Certificazione.Scenario In R
                    For Each sos As Certificazione.Sostituzione In sc.Sostituzioni

                        '03-04-19
                        If sos.Tipo = Nothing OrElse sos.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then

                            ' The list for a structure type is created the first time that type
                            ' appears, so every key in the result has at least one pair.
                            If Not dic.ContainsKey(sos.TipoStruttura) Then dic.Add(sos.TipoStruttura, New List(Of Tuple(Of Integer, Integer)))
                            ' For example, a wall replacement with IdPrima 12 and IdDopo 40 adds
                            ' (12, 40) under E_PARETE, next to any wall pairs already collected
                            ' from other files.
                            dic(sos.TipoStruttura).Add(New Tuple(Of Integer, Integer)(sos.IdPrima, sos.IdDopo))

                        End If


                    Next
                Next
            Next

            Return dic
        End Function

        ''' <summary>
        ''' Same scan as EstraiUsoStrutture, but it keeps only the id of the improved structure
        ''' (IdDopo) for each structure type, with the same filter on Tipo.
        ''' </summary>
        Public Shared Function EstraiStruttureMigliorate(folder As String) As Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, List(Of Integer))

            On Error Resume Next

            Dim dic As New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, List(Of Integer))

            For Each f As String In IO.Directory.EnumerateFiles(folder, "ArchivioInterventi_Legge90*.xml")
                Dim R As New Certificazione.Scenari("", "")
                R.Carica(True, f)

                For Each sc As Certificazione.Scenario In R
                    For Each sos As Certificazione.Sostituzione In sc.Sostituzioni

                        '03-04-19
                        If sos.Tipo = Nothing OrElse sos.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then

                            If Not dic.ContainsKey(sos.TipoStruttura) Then dic.Add(sos.TipoStruttura, New List(Of Integer))
                            ' Duplicates are kept, so an improved structure used in several
                            ' archives appears once for each use.
                            dic(sos.TipoStruttura).Add(sos.IdDopo)

                        End If


                    Next
                Next
            Next

            Return dic

        End Function

        ''' <summary>
        ''' 01-12-2021
        ''' </summary>
        Public Shared Function ArmonizzaFileScenariEliminaOrfani(folder As String) As Boolean

            On Error Resume Next

            ' The allowed names are the building GUID and the GUID of each of its units. These are
            ' the only owners an archive may have.
            Dim nomiConcessi As New List(Of String)
            nomiConcessi.Add(ClGlobal.edificio.GUID)
            For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                nomiConcessi.Add(ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID)
            Next

            Dim nomi_No_MigliorAccettabile As New List(Of String)

            For Each f As String In IO.Directory.EnumerateFiles(folder, "ArchivioInterventi_Legge90*.xml")

                ' The name is lowercased before the prefix is stripped. For example,
                ' "ArchivioInterventi_Legge90_AB12.xml" becomes "ab12", which is then compared
                ' with the allowed GUIDs exactly as they are stored.
                Dim nomeF As String = IO.Path.GetFileNameWithoutExtension(f).ToLower
                nomeF = nomeF.Replace("archiviointerventi_legge90_", "")

                If Not nomiConcessi.Contains(nomeF) Then
                    nomi_No_MigliorAccettabile.Add(nomeF)
                    ' An archive whose owner is neither the building nor one of its units is
                    ' deleted immediately, and its GUID is remembered so its derived files can be
                    ' removed below.
                    IO.File.Delete(f)
                End If


            Next

            ' For each orphan GUID, the scenario, calculation-detail and improved-envelope result
            ' files whose names start with the matching prefix followed by that GUID are deleted
            ' as well.
            For Each guid As String In nomi_No_MigliorAccettabile

                For Each f As String In IO.Directory.EnumerateFiles(folder, "ScenarioCalcolato" & guid & "*.xml")
                    IO.File.Delete(f)
                    Console.WriteLine("Eliminato file scenario: " & f)
                Next

                For Each f As String In IO.Directory.EnumerateFiles(folder, "DettagliCalcolo_MIGLIORATO" & guid & "*.xml")
                    IO.File.Delete(f)
                    Console.WriteLine("Eliminato file risultato calcolo: " & f)
                Next

                For Each f As String In IO.Directory.EnumerateFiles(folder, "Risultati_INVOLUCRO_MIGLIORATO" & guid & "*.xml")
                    IO.File.Delete(f)
                    Console.WriteLine("Eliminato file risultato calcolo: " & f)
                Next

            Next


            ' True when at least one orphan archive was found, which tells the caller that files
            ' were removed.
            Return nomi_No_MigliorAccettabile.Count > 0


        End Function

        ''' <summary>
        ''' Full reset of the scenario files. It runs only when HaScenari finds at least one
        ''' replacement. The pattern "ArchivioInterventi*.xml" matches both the standard and the
        ''' Legge 90 archives, so both are deleted together with every derived result file.
        ''' </summary>
        Public Shared Function ArmonizzaFileScenari(folder As String) As Boolean

            On Error Resume Next

            ' With no replacements in any Legge 90 archive, nothing is deleted and False is
            ' returned.
            If HaScenari(folder) = False Then Return False

            For Each f As String In IO.Directory.EnumerateFiles(folder, "ArchivioInterventi*.xml")
                IO.File.Delete(f)
                Console.WriteLine("Eliminato archivio interventi: " & f)
            Next

            For Each f As String In IO.Directory.EnumerateFiles(folder, "ScenarioCalcolato*.xml")
                IO.File.Delete(f)
                Console.WriteLine("Eliminato file scenario: " & f)
            Next

            For Each f As String In IO.Directory.EnumerateFiles(folder, "DettagliCalcolo_MIGLIORATO*.xml")
                IO.File.Delete(f)
                Console.WriteLine("Eliminato file risultato calcolo: " & f)
            Next

            For Each f As String In IO.Directory.EnumerateFiles(folder, "Risultati_INVOLUCRO_MIGLIORATO*.xml")
                IO.File.Delete(f)
                Console.WriteLine("Eliminato file risultato calcolo: " & f)
            Next

            Return True

        End Function

        ''' <summary>
        ''' 25/01/2018
        ''' 
        ''' </summary>
        Public Shared Function HaScenari(folder As String) As Boolean

            On Error Resume Next

            ' Only the top level is searched. The pattern requires the underscore after "Legge90",
            ' matching the names dammiNomeFile builds.
            Dim contenutoDI_RIFERIMENTO As System.Collections.ObjectModel.ReadOnlyCollection(Of String) =
                My.Computer.FileSystem.GetFiles(folder,
                        FileIO.SearchOption.SearchTopLevelOnly, "ArchivioInterventi_Legge90_*.xml")

            Dim _ret As Boolean

            If contenutoDI_RIFERIMENTO.Count > 0 Then

                For I = 0 To contenutoDI_RIFERIMENTO.Count - 1

                    Dim Interventi As New Certificazione.Scenari("", "")
                    ' Each archive is loaded into a separate Scenari through its explicit path.
                    Interventi.Carica(True, contenutoDI_RIFERIMENTO.Item(I))

                    For scen = 0 To Interventi.Count - 1
                        If Interventi.Item(scen).Sostituzioni.Count > 0 Then
                            ' Returns True as soon as any scenario in any file holds at least one
                            ' replacement; the remaining files are not read.
                            Return True
                        End If
                    Next

                Next

            Else

                Return False

            End If


            ' Reached when archives exist but none holds a replacement. _ret is never assigned, so
            ' the Boolean default False is returned.
            Return _ret

        End Function

        ''' <summary>
        ''' 09-01-20
        ''' restituisce il nome del file ArchivioInterventi se il file è parametrico Legge 90
        ''' </summary>
        Public Shared Function dammiNomeFile(folderTemp As String, GUID As String, Legge90 As Boolean) As String

            On Error Resume Next
            Dim _nomeFile As String

            ' The Legge 90 name puts "_Legge90_" between prefix and GUID, while the standard name
            ' appends the GUID directly after "ArchivioInterventi".
            If Legge90 Then
                _nomeFile = IO.Path.Combine(folderTemp, "ArchivioInterventi_Legge90_" & GUID & ".xml")
            Else
                _nomeFile = IO.Path.Combine(folderTemp, "ArchivioInterventi" & GUID & ".xml")
            End If

            Return _nomeFile
        End Function

        ''' <summary>
        ''' 02-02-2018 funzione principale
        ''' </summary>
        Public Shared Sub CreaScenari_BonusFiscali()

            On Error Resume Next

            ' One archive is generated and saved for each unit, named after the unit's GUID.
            For I = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

                Dim SCENARI As Certificazione.Scenari = CreaScenari_BonusFiscali(
                    ClGlobal.edificio.UnitàImmobiliari.Item(I).GUID)
                SCENARI.Salva(True)

            Next

            ' A building-level archive, named after the building GUID, is added only when there is
            ' more than one unit. A single-unit building gets only its unit archive.
            If ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
                Dim SCENARI As Certificazione.Scenari = CreaScenari_BonusFiscali(
                    ClGlobal.edificio.GUID)
                SCENARI.Salva(True)
            End If


        End Sub

        ''' <summary>
        ''' Builds up to two scenarios for one owner: REN1 for opaque structures and REN2 for
        ''' windows. Each entry of the comparison list is pointed at a "... MIGLIORATA" copy of its
        ''' structure in the database.
        ''' </summary>
        Private Shared Function CreaScenari_BonusFiscali(GUID_UI As String) As Scenari

            On Error Resume Next

            ' The new list carries the owner GUID and the global working folder, so its later
            ' Salva(True) writes that owner's Legge 90 archive.
            Dim SCENARI As New Certificazione.Scenari(GUID_UI, ClGlobal.folderTemp)

            ' When GUID_UI is the building GUID, an empty string is passed as the last argument; a
            ' unit GUID is passed as it is.
            Dim Sostituzioni_ = Archivi.Edificio.clCollezioneDispersioni_11300.GetElencoPerConfronta(
                ClGlobal.File_DB, True, True, False, If(GUID_UI = ClGlobal.edificio.GUID, "", GUID_UI))

            '----------------------------
            ' OPACHE 
            '----------------------------
            Dim sc As New Certificazione.Scenario(GUID_UI, ClGlobal.folderTemp)
            sc.Descrizione = My.Resources.Intervento_sulle_strutture_opa
            sc.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN1
            sc.ScenarioScelto192_IncludiAPE90 = True

            For Each sost In Sostituzioni_

                ' The structure is looked up with the absolute value of IdPrima, so a negative id
                ' finds the same record as its positive counterpart.
                Dim Struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(sost.Value.TipoStru, Math.Abs(sost.Value.IdPrima), False)

                ' Entries whose structure is not opaque are skipped in this pass; the window pass
                ' below handles FINESTRA structures.
                If Struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then Continue For

                ' Only walls, floors, ceilings and roofs are mapped. Any other opaque subtype is
                ' skipped without being added to the scenario.
                Select Case Struttura.TipoOpaca

                    Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                        sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE

                    Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                        sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO

                    Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                        sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO

                    Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                        sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA

                    Case Else
                        Continue For
                End Select

                ' The improved record is found by name. For example, an original structure "Muro"
                ' maps to "Muro MIGLIORATA", so every entry that uses the same original shares one
                ' improved record.
                Dim nome As String = Struttura.Nome & " MIGLIORATA"

                Dim id As Integer

                Dim STRUTTURACalcolo As Opaca

                ' When no record with that name exists, the original is loaded, given a new GUID
                ' and Id 0 and written as a new record under the new name. Otherwise the existing
                ' record is loaded through the id filled by EsisteElemento.
                If Archivi.Elementi.clCollezioneOpache.EsisteElemento(ClGlobal.File_DB, nome, id) = False Then
                    STRUTTURACalcolo = New Opaca
                    STRUTTURACalcolo.RetrieveFromId(ClGlobal.File_DB, Struttura.id)
                    STRUTTURACalcolo.GUID = System.Guid.NewGuid.ToString
                    STRUTTURACalcolo.Id = 0
                    STRUTTURACalcolo.Nome = nome
                    STRUTTURACalcolo.Percorso = Strumenti.Programma.Get_PercorsoStruttureConfronta.ToString
                    STRUTTURACalcolo.writeOnDB(ClGlobal.File_DB, True)
                Else
                    STRUTTURACalcolo = New Opaca
                    STRUTTURACalcolo.RetrieveFromId(ClGlobal.File_DB, id)

                End If

                ' The Sostituzione object from the comparison list is updated in place with the
                ' improved record's Id and name, then added to the scenario.
                sost.Value.IdDopo = STRUTTURACalcolo.Id
                sost.Value.DescDopo = nome

                sc.Sostituzioni.Add(sost.Value)

            Next

            ' A scenario that received no replacements is not added, so the archive can hold zero,
            ' one or two scenarios.
            If sc.Sostituzioni.Count > 0 Then SCENARI.Add(sc)

            '----------------------------
            ' FINESTRE
            '----------------------------
            sc = New Certificazione.Scenario(GUID_UI, ClGlobal.folderTemp)
            sc.Descrizione = My.Resources.Intervento_sui_serramenti
            sc.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN2
            sc.ScenarioScelto192_IncludiAPE90 = True
            For Each sost In Sostituzioni_

                ' Unlike the opaque pass, IdPrima is passed here without Math.Abs.
                Dim Struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(sost.Value.TipoStru, sost.Value.IdPrima, False)

                If Struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For

                ' Every window entry that gets past the type check is classed as E_FINESTRA; there
                ' is no subtype mapping.
                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                Dim nome As String = Struttura.Nome & " MIGLIORATA"

                Dim id As Integer

                Dim STRUTTURACalcolo As Finestra

                ' Same find-or-create rule as for opaque structures, this time on the window
                ' collection. The copy is renamed by appending the suffix to the name it was
                ' loaded with.
                If Archivi.Elementi.clCollezioneFinestre.EsisteElemento(ClGlobal.File_DB, nome, id) = False Then
                    STRUTTURACalcolo = New Finestra
                    STRUTTURACalcolo.RetrieveFromId(ClGlobal.File_DB, Struttura.id)
                    STRUTTURACalcolo.GUID = System.Guid.NewGuid.ToString
                    STRUTTURACalcolo.Id = 0
                    STRUTTURACalcolo.Nome &= " MIGLIORATA"
                    STRUTTURACalcolo.Percorso = Strumenti.Programma.Get_PercorsoStruttureConfronta.ToString
                    STRUTTURACalcolo.writeOnDB(ClGlobal.File_DB)
                Else
                    STRUTTURACalcolo = New Finestra
                    STRUTTURACalcolo.RetrieveFromId(ClGlobal.File_DB, id)
                End If

                ' IdDopo and DescDopo are set on the shared Sostituzione object before it is added
                ' to the REN2 scenario.
                sost.Value.IdDopo = STRUTTURACalcolo.Id
                sost.Value.DescDopo = nome

                sc.Sostituzioni.Add(sost.Value)

            Next

            ' As in the opaque pass, an empty window scenario is dropped.
            If sc.Sostituzioni.Count > 0 Then SCENARI.Add(sc)

            ' aggiorna i dati dopo la modifica   12/01/2018
            clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

            ' The returned list has not been saved yet; the public overload calls Salva(True) on
            ' it.
            Return SCENARI

        End Function


        ''' <summary>
        ''' 02-02-2018 funzione principale
        ''' 11-08-2021
        ''' lo scopo è non avere scenari collettivi che saranno presenti comunque negli scenari salvati 
        ''' non devono essere spiati  quelle strutture che non hanno E_isOK_160 diversa da false
        ''' </summary>
        Public Shared Sub CreaScenari_Prova()

            On Error Resume Next


            ' Only unit archives are produced here. Unlike CreaScenari_BonusFiscali, no
            ' building-level archive is written.
            For I = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

                Dim scenarioCollettivo As Scenari = CreaScenari_Prova(ClGlobal.edificio.UnitàImmobiliari.Item(I).GUID)

                ' Any included collective scenario is removed before a new one is computed, so the
                ' saved archive never holds two collective scenarios. Passing a Scenario calls the
                ' base List.Remove.
                If scenarioCollettivo.HaScenarioCollettivo Then
                    scenarioCollettivo.Remove(scenarioCollettivo.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.COLLETTIVO))
                End If

                ' The collective scenario is built from this unit's freshly generated scenarios,
                ' appended, and the whole list is then saved as the unit's Legge 90 archive.
                Dim scenarioCollettivo_ As Scenario = scenarioCollettivo.GetScenarioCollettivo(ClGlobal.edificio.UnitàImmobiliari.Item(I).GUID, ClGlobal.folderTemp)
                scenarioCollettivo.Add(scenarioCollettivo_)
                scenarioCollettivo.Salva(True)

            Next


        End Sub

        ''' <summary>
        ''' 05/01/2022 corretta per aggiungere l'informazione U corrente
        ''' 07/04/23 corretto comportamento per omologare alla qualifica di Serr1
        ''' </summary>
        Private Shared Function CreaScenari_Prova(GUID_UI As String) As Scenari

            On Error Resume Next

            Dim SCENARI As New Certificazione.Scenari(GUID_UI, ClGlobal.folderTemp)

            ' The unit GUID is passed unchanged as the last argument; there is no building-GUID
            ' translation here.
            Dim Sostituzioni_ = Archivi.Edificio.clCollezioneDispersioni_11300.GetElencoPerConfronta(
                ClGlobal.File_DB, True, True, False, GUID_UI)

            '----------------------------
            ' OPACHE 
            '----------------------------
            Dim sc11300 As New Certificazione.Scenario(GUID_UI, ClGlobal.folderTemp)
            sc11300.Descrizione = My.Resources.Intervento_sulle_strutture_opa
            sc11300.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN1
            sc11300.ScenarioScelto192_IncludiAPE90 = True

            For Each sost In Sostituzioni_

                Dim Struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(sost.Value.TipoStru, Math.Abs(sost.Value.IdPrima), False)

                ' A limit-value calculator is created for each entry. Its category and direction
                ' are set below, before CalcolaULimite_Struttura is called.
                Dim u As New ULimiteStruttura(ClGlobal.folderTemp)

                ' Entries with TipoStru 2 are left to the window pass below, which selects exactly
                ' those. Entries with TipoStru 4 are used by neither pass.
                If sost.Value.TipoStru = 2 Or sost.Value.TipoStru = 4 Then Continue For

                ' Assigning Nothing to an enum gives its default value. Code 7 keeps that value
                ' all the way to Precalcolata.Crea.
                Dim tipoTermolog As Precalcolata.E_TIPO_PRECALCOLATA = Nothing

                ' Code 7 skips the structure-type mapping. tipoTermolog keeps its default value on
                ' this path.
                If sost.Value.TipoStru = 7 Then
                    sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                    u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento

                Else

                    ' Precalculated and layered opaque structures are mapped the same way: six
                    ' subtypes, each with its replacement type, its precalculated type and its
                    ' limit-value category. Any other subtype skips the entry.
                    If Struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then

                        Select Case Struttura.TipoPrecalcolata

                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale

                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento

                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto

                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta

                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura

                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto

                            Case Else
                                Continue For
                        End Select

                    Else

                        '  ENUMERAZIONE DELL'OPACO
                        Select Case Struttura.TipoOpaca
                            Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale

                            Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento

                            Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto

                            Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta

                            Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura

                            Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                                tipoTermolog = Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto

                            Case Else
                                Continue For
                        End Select

                    End If
                End If


                ' The limit U is computed for an exterior-facing element. The reference date is a
                ' fixed one set in code when the program is certification-only and not SuperBonus;
                ' otherwise it is the project's DataDIA.
                u.Verso = ClGlobal.E_VERSO.ESTERNO
                Dim da As New Date(2021, 1, 1)
                If ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Not ClGlobal.prog.SuperBonus Then
                    u.E_UnaStruttura_Relazione(ClGlobal.prog, da)
                Else
                    u.E_UnaStruttura_Relazione(ClGlobal.prog, ClGlobal.prog.DataDIA)
                End If

                ' The limit for the current-state Legge 90 calculation becomes the U value of the
                ' improved structure.
                Dim ULimite = u.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                Dim nomestrutturamigliorata As String
                ' The U value is put in the name. For example, if FormatU renders 0.26 as "0.26",
                ' "Muro" becomes "Muro (U=0.26)", so structures with different limits get separate
                ' records.
                nomestrutturamigliorata = " (U=" & ULimite.ToString(Strumenti.Formattazione.FormatU) & ")"
                nomestrutturamigliorata = Struttura.Nome & nomestrutturamigliorata

                Dim id As Integer

                ' The return value is ignored. id keeps its default 0 when no record has this
                ' name, and that 0 is what selects the creation branch below.
                Archivi.Elementi.clCollezionePrecalcolate.EsisteElemento(ClGlobal.File_DB, nomestrutturamigliorata, id)

                Dim STRUTTURACalcolo As Precalcolata
                If id = 0 Then
                    ' A new precalculated record is created from the original's thickness, C and
                    ' Yie together with the limit U. Height and base are copied, followed by one
                    ' more database write, only when either of them is non-zero.
                    STRUTTURACalcolo = Precalcolata.Crea(nomestrutturamigliorata, Struttura.spessore, ULimite, Struttura.C, Struttura.Yie, tipoTermolog, Strumenti.Programma.Get_PercorsoStruttureConfronta.ToString, True)

                    If Struttura.altezza <> 0 Or Struttura.base <> 0 Then
                        STRUTTURACalcolo.H = Struttura.altezza
                        STRUTTURACalcolo.L = Struttura.base
                        STRUTTURACalcolo.writeOnDB(ClGlobal.File_DB)
                    End If
                Else
                    STRUTTURACalcolo = New Precalcolata()
                    STRUTTURACalcolo.RetrieveFromId(ClGlobal.File_DB, id)
                End If

                ' The precalculated record's Id is stored negated. For example, record 15 gives
                ' IdDopo -15, which is why the opaque lookups take Math.Abs of ids from this list.
                sost.Value.IdDopo = -STRUTTURACalcolo.Id

                ' Udopo holds the computed limit, as does the "(U=...)" part of the name.
                sost.Value.Udopo = ULimite
                sost.Value.DescDopo = nomestrutturamigliorata

                ' Every opaque entry gets the same generic replacement description from the
                ' resources.
                sost.Value.Descrizione = My.Resources.Sostituzione_di_struttura_con_

                sc11300.Sostituzioni.Add(sost.Value)

            Next

            If sc11300.Sostituzioni.Count > 0 Then SCENARI.Add(sc11300)

            '----------------------------
            ' FINESTRE
            '----------------------------
            sc11300 = New Certificazione.Scenario(GUID_UI, ClGlobal.folderTemp)
            sc11300.Descrizione = My.Resources.Intervento_sui_serramenti
            sc11300.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN2
            sc11300.ScenarioScelto192_IncludiAPE90 = True
            For Each sost In Sostituzioni_

                ' The window pass takes exactly the TipoStru 2 entries that the opaque pass
                ' skipped.
                If sost.Value.TipoStru <> 2 Then Continue For

                sost.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                Dim Struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(sost.Value.TipoStru, sost.Value.IdPrima, False)

                Dim u As New ULimiteStruttura(ClGlobal.folderTemp)

                u.Verso = ClGlobal.E_VERSO.ESTERNO
                ' Windows always use DataDIA as the reference date, with no certification-only
                ' branch.
                u.E_UnaStruttura_Relazione(ClGlobal.prog, ClGlobal.prog.DataDIA)
                Dim ULimite = u.CalcolaULimite_Finestra(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                Dim nomestrutturamigliorata As String
                nomestrutturamigliorata = " (U=" & ULimite.ToString(Strumenti.Formattazione.FormatU) & ")"
                nomestrutturamigliorata = Struttura.Nome & nomestrutturamigliorata


                Dim id As Integer

                ' As for opaque structures, the return value is ignored and id stays 0 when no
                ' window has this name.
                Archivi.Elementi.clCollezioneFinestre.EsisteElemento(ClGlobal.File_DB, nomestrutturamigliorata, id)

                Dim STRUTTURACalcolo As New Finestra
                If id = 0 Then
                    ' A new window is copied from the original IdPrima record with a new GUID and
                    ' Id 0. Its values are flagged as user-given, U and Uw are both set to the
                    ' limit, and the year and exterior direction are set before it is written.
                    STRUTTURACalcolo.RetrieveFromId(ClGlobal.File_DB, sost.Value.IdPrima)
                    STRUTTURACalcolo.Id = 0
                    STRUTTURACalcolo.GUID = System.Guid.NewGuid.ToString
                    STRUTTURACalcolo.IndicatiDallUtenteValoriFinali = True
                    STRUTTURACalcolo.U = ULimite
                    STRUTTURACalcolo.Uw = ULimite
                    STRUTTURACalcolo.Nome = nomestrutturamigliorata
                    STRUTTURACalcolo.Anno_Struttura = ClGlobal.prog.annoDataDIA
                    STRUTTURACalcolo.DisperdeVerso = "Esterno"
                    STRUTTURACalcolo.writeOnDB(ClGlobal.File_DB)
                Else
                    STRUTTURACalcolo.RetrieveFromId(ClGlobal.File_DB, id)
                End If

                sost.Value.IdDopo = STRUTTURACalcolo.Id
                ' Udopo is read from the record rather than from ULimite, so a reused window keeps
                ' the U stored with it.
                sost.Value.Udopo = STRUTTURACalcolo.U
                sost.Value.DescDopo = nomestrutturamigliorata

                sost.Value.Descrizione = My.Resources.Sostituzione_di_serramento_con

                sc11300.Sostituzioni.Add(sost.Value)

            Next

            If sc11300.Sostituzioni.Count > 0 Then SCENARI.Add(sc11300)

            ' aggiorna i dati dopo la modifica   12/01/2018
            clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

            Return SCENARI

        End Function

        ''' <summary>
        ''' Reverses ApplicoSostituzioni_HoSostituitoGeneratori_2013: the replaced plant goes back
        ''' to STATODIFATTO and the new one to an empty state. Storages then recover the Stato
        ''' parked in their Tag and their link to the replaced plant.
        ''' </summary>
        Public Shared Sub RimettoAPosto_HoSostituitoGeneratori_2013(pEdificio As Archivi.Edificio.Edificio, GUIDCentraleDaSostituire As String, GUIDCentraleNuova As String, STATOGeneratori As String, STATOImpianto As String)

            On Error Resume Next

            For i = 0 To pEdificio.CentraliTermiche.Count - 1
                If pEdificio.CentraliTermiche.Item(i).GUID = GUIDCentraleDaSostituire Then pEdificio.CentraliTermiche.Item(i).Stato = "STATODIFATTO"
                If pEdificio.CentraliTermiche.Item(i).GUID = GUIDCentraleNuova Then pEdificio.CentraliTermiche.Item(i).Stato = ""
            Next

            For i = 0 To pEdificio.Accumuli.Count - 1
                With pEdificio.Accumuli.Item(i)
                    ' Storages that Applico converted carry the original state name in Tag;
                    ' copying it back into Stato returns them to that state.
                    If .Tag = STATOGeneratori OrElse .Tag = STATOImpianto Then
                        .Stato = .Tag
                    End If
                    ' Storages that Applico took out of the replaced plant were tagged
                    ' "STATODIFATTO". They return to that state and their Tag is cleared.
                    If .Tag = "STATODIFATTO" AndAlso .GUIDCentrale = GUIDCentraleDaSostituire Then
                        .Stato = "STATODIFATTO"
                        .Tag = String.Empty
                    End If
                    ' Current-state storages that Applico moved to the new plant are linked back
                    ' to the replaced one.
                    If .Stato = "STATODIFATTO" AndAlso .GUIDCentrale = GUIDCentraleNuova Then
                        .GUIDCentrale = GUIDCentraleDaSostituire
                    End If
                End With

            Next


        End Sub

        ''' <summary>
        ''' Makes the new plant the current state in place of the replaced one and copies the
        ''' replaced plant's system links, UTA link and service onto it. Storages are then
        ''' converted, removed or moved as recorded in their Tag, which
        ''' RimettoAPosto_HoSostituitoGeneratori_2013 reads back.
        ''' </summary>
        Public Shared Sub ApplicoSostituzioni_HoSostituitoGeneratori_2013(pEdificio As Archivi.Edificio.Edificio, GUIDCentraleDaSostituire As String, GUIDCentraleNuova As String, STATOGeneratori As String, STATOImpianto As String)

            On Error Resume Next

            ' pCentrale stays Nothing when no plant has the GUID to be replaced.
            Dim pCentrale As cl_CentraleTermica

            For i = 0 To pEdificio.CentraliTermiche.Count - 1
                If pEdificio.CentraliTermiche.Item(i).GUID = GUIDCentraleDaSostituire Then
                    pEdificio.CentraliTermiche.Item(i).Stato = ""
                    pCentrale = pEdificio.CentraliTermiche.Item(i)
                End If
            Next

            For i = 0 To pEdificio.CentraliTermiche.Count - 1
                If pEdificio.CentraliTermiche.Item(i).GUID = GUIDCentraleNuova Then
                    pEdificio.CentraliTermiche.Item(i).Stato = "STATODIFATTO"
                    ' pCentrale is set by the loop above, wherever the replaced plant sits in
                    ' CentraliTermiche. If it is not found, the new plant keeps its own links and
                    ' service.
                    If pCentrale IsNot Nothing Then
                        pEdificio.CentraliTermiche.Item(i).boolUTA = pCentrale.boolUTA
                        pEdificio.CentraliTermiche.Item(i).CombinataHW_ConPrioritaW = pCentrale.CombinataHW_ConPrioritaW
                        pEdificio.CentraliTermiche.Item(i).GUID_SI_C = pCentrale.GUID_SI_C
                        pEdificio.CentraliTermiche.Item(i).GUID_SI_H = pCentrale.GUID_SI_H
                        pEdificio.CentraliTermiche.Item(i).GUID_SI_W = pCentrale.GUID_SI_W
                        pEdificio.CentraliTermiche.Item(i).GUID_UTA = pCentrale.GUID_UTA
                        pEdificio.CentraliTermiche.Item(i).Servizio = pCentrale.Servizio
                    End If

                    ' Only the first plant carrying the new GUID is promoted.
                    Exit For
                End If
            Next

            For i = 0 To pEdificio.Accumuli.Count - 1
                ' convertito is reset for each storage, so the Tag rule below applies only to
                ' storages converted in this iteration.
                Dim convertito As Boolean = False
                With pEdificio.Accumuli.Item(i)
                    ' For example, a storage in state STATOGeneratori linked to the replaced plant
                    ' becomes a current-state Puffer tagged STATOGeneratori. The check below then
                    ' matches it, sets its Stato to "" and leaves its Tag unchanged because it was
                    ' just converted.
                    If .Stato = STATOGeneratori Then
                        .Stato = "STATODIFATTO"
                        .Tag = STATOGeneratori
                        .Tipo = cl_Accumulo.E_TIPO.Puffer
                        convertito = True
                    End If
                    If .Stato = STATOImpianto Then
                        .Stato = "STATODIFATTO"
                        .Tag = STATOImpianto
                        .Tipo = cl_Accumulo.E_TIPO.Centrale
                        convertito = True
                    End If
                    ' Current-state storages of the replaced plant are either taken out (Centrale
                    ' or Puffer, with Stato emptied) or moved to the new plant (any other type).
                    If .Stato = "STATODIFATTO" AndAlso .GUIDCentrale = GUIDCentraleDaSostituire Then
                        If .Tipo = cl_Accumulo.E_TIPO.Centrale OrElse .Tipo = cl_Accumulo.E_TIPO.Puffer Then
                            .Stato = String.Empty
                            If Not convertito Then .Tag = "STATODIFATTO"
                        Else
                            .GUIDCentrale = GUIDCentraleNuova
                        End If

                    End If
                End With
            Next

        End Sub

        ''' <summary>
        ''' Reverses ApplicoSostituzioni_HoSostituitoUTA. The order of the two loops matters: the
        ''' promoted unit must get its own GUID back first, so that the second loop finds the
        ''' original unit as the only one still carrying the replaced GUID.
        ''' </summary>
        Public Shared Sub RimettoAPosto_HoSostituitoUTA(pEdificio As Archivi.Edificio.Edificio, GUIDutaDaSostituire As String, GUIDutaNuova As String)

            On Error Resume Next

            For i = 0 To pEdificio.UTA.Count - 1
                If pEdificio.UTA.Item(i).GUID = GUIDutaDaSostituire AndAlso pEdificio.UTA.Item(i).Stato = "STATODIFATTO" Then
                    pEdificio.UTA.Item(i).GUID = GUIDutaNuova
                    ' Stato is set to the new unit's GUID string itself, not to a named state.
                    pEdificio.UTA.Item(i).Stato = GUIDutaNuova
                    Exit For
                End If
            Next

            For i = 0 To pEdificio.UTA.Count - 1
                If pEdificio.UTA.Item(i).GUID = GUIDutaDaSostituire Then
                    pEdificio.UTA.Item(i).Stato = "STATODIFATTO"
                    Exit For
                End If
            Next


        End Sub

        ''' <summary>
        ''' Promotes the new air-handling unit to the current state under the replaced unit's GUID,
        ''' so existing references to that GUID now point at it. The replaced unit's Stato is
        ''' emptied, and its heating and cooling links and service are copied onto the new unit.
        ''' </summary>
        Public Shared Sub ApplicoSostituzioni_HoSostituitoUTA(pEdificio As Archivi.Edificio.Edificio, GUIDutaDaSostituire As String, GUIDutaNuova As String)

            On Error Resume Next

            Dim pUTA As cl_UTA

            pUTA = pEdificio.Get_UTA_Attive("STATODIFATTO").Find(GUIDutaDaSostituire)
            ' Nothing changes unless the replaced unit is among the active units of the current
            ' state.
            If pUTA Is Nothing Then Exit Sub

            For i = 0 To pEdificio.UTA.Count - 1
                If pEdificio.UTA.Item(i).GUID = GUIDutaDaSostituire Then
                    pEdificio.UTA.Item(i).Stato = ""
                    Exit For
                End If
            Next

            For i = 0 To pEdificio.UTA.Count - 1
                If pEdificio.UTA.Item(i).GUID = GUIDutaNuova Then
                    pEdificio.UTA.Item(i).Stato = "STATODIFATTO"
                    ' After this step two units share the same GUID; RimettoAPosto_HoSostituitoUTA
                    ' tells them apart by Stato.
                    pEdificio.UTA.Item(i).GUID = GUIDutaDaSostituire
                    If pUTA IsNot Nothing Then
                        pEdificio.UTA.Item(i).GUID_SI_C = pUTA.GUID_SI_C
                        pEdificio.UTA.Item(i).GUID_SI_H = pUTA.GUID_SI_H
                        pEdificio.UTA.Item(i).Servizio = pUTA.Servizio
                    End If

                    Exit For
                End If
            Next

        End Sub

        ''' <summary>
        ''' Restores the circulation-pump settings saved by ApplicoSostituzioni_PompeCirc. Tag holds
        ''' "speed|power", for example "2|45.5" gives cmbTipoVelocita 2 and PA_SistemaDistribuzione
        ''' 45.5, and the Tag is then cleared.
        ''' </summary>
        Public Shared Sub RimettoAPosto_PompeCirc(pEdificio As Archivi.Edificio.Edificio)

            On Error Resume Next
            Dim par() As String

            For i = 0 To pEdificio.SistemiImpiantistici_H.Count - 1
                ' Systems with an empty Tag were not changed by Applico and are skipped.
                If String.IsNullOrEmpty(pEdificio.SistemiImpiantistici_H.Item(i).Tag) Then Continue For
                With pEdificio.SistemiImpiantistici_H.Item(i)
                    par = .Tag.Split("|"c)
                    .DistribuzioneIdronica.cmbTipoVelocita = CInt(par(0))
                    .DistribuzioneIdronica.PA_SistemaDistribuzione = CDbl(par(1))
                    .Tag = String.Empty
                End With
            Next

            For i = 0 To pEdificio.SistemiImpiantistici_C.Count - 1
                If String.IsNullOrEmpty(pEdificio.SistemiImpiantistici_C.Item(i).Tag) Then Continue For
                With pEdificio.SistemiImpiantistici_C.Item(i)
                    par = .Tag.Split("|"c)
                    .DistribuzioneIdronica.cmbTipoVelocita = CInt(par(0))
                    .DistribuzioneIdronica.PA_SistemaDistribuzione = CDbl(par(1))
                    .Tag = String.Empty
                End With
            Next

        End Sub


        ''' <summary>
        ''' Saves the current speed and power in Tag, then applies the new values. Heating systems
        ''' are searched first and the method returns at the first match; cooling systems are
        ''' searched only when no heating system has the GUID.
        ''' </summary>
        Public Shared Sub ApplicoSostituzioni_PompeCirc(pEdificio As Archivi.Edificio.Edificio,
                                                            GUIDSIDaSostituire As String,
                                                            funzionamento As Integer, potenza As Double)
            On Error Resume Next

            For i = 0 To pEdificio.SistemiImpiantistici_H.Count - 1
                If pEdificio.SistemiImpiantistici_H.Item(i).GUID = GUIDSIDaSostituire Then
                    With pEdificio.SistemiImpiantistici_H.Item(i)
                        ' The old values must be stored in Tag before they are overwritten,
                        ' otherwise RimettoAPosto_PompeCirc could not restore them.
                        .Tag = .DistribuzioneIdronica.cmbTipoVelocita & "|" &
                            .DistribuzioneIdronica.PA_SistemaDistribuzione
                        .DistribuzioneIdronica.cmbTipoVelocita = funzionamento
                        .DistribuzioneIdronica.PA_SistemaDistribuzione = potenza
                    End With
                    Exit Sub
                End If
            Next

            For i = 0 To pEdificio.SistemiImpiantistici_C.Count - 1
                If pEdificio.SistemiImpiantistici_C.Item(i).GUID = GUIDSIDaSostituire Then
                    With pEdificio.SistemiImpiantistici_C.Item(i)
                        .Tag = .DistribuzioneIdronica.cmbTipoVelocita & "|" &
                            .DistribuzioneIdronica.PA_SistemaDistribuzione
                        .DistribuzioneIdronica.cmbTipoVelocita = funzionamento
                        .DistribuzioneIdronica.PA_SistemaDistribuzione = potenza
                    End With
                    Exit For
                End If
            Next


        End Sub


        ''' <summary>
        ''' Writes the btrx value for the given zone id straight to the project database.
        ''' </summary>
        Public Shared Sub ApplicoSostituzioni_ZNR(idZona As Integer, btrx As Double)
            On Error Resume Next
            Archivi.Edificio.clZonaConfinante.SettaBtrx(ClGlobal.File_DB, idZona, btrx)
        End Sub

        ''' <summary>
        ''' Reverses ApplicoSostituzioni_HoInstallatoTermico_Foto_2013: every solar thermal
        ''' collector, storage and photovoltaic field tagged with StatoImpianto gets that state
        ''' back. The collector and field files are refilled from their STATODIFATTO comparison
        ''' copies.
        ''' </summary>
        Public Shared Sub RimettoAPosto_HoInstallatoTermico_Foto_2013(pEdificio As Archivi.Edificio.Edificio, pFolderTemp As String, StatoImpianto As String)

            On Error Resume Next

            '-----------------------------------------
            'CERCO I SOLARI DA FOTOVOLTAICO CON LO STESSO STATO
            '-----------------------------------------

            For i = 0 To pEdificio.SolariTermici.Count - 1
                If pEdificio.SolariTermici.Item(i).Tag = StatoImpianto Then
                    pEdificio.SolariTermici.Item(i).Stato = StatoImpianto

                    ' The item's own file is removed before the comparison copy is copied back
                    ' under its name.
                    If IO.File.Exists(pEdificio.SolariTermici.Item(i).nomeFileSlrX(pFolderTemp)) Then
                        IO.File.Delete(pEdificio.SolariTermici.Item(i).nomeFileSlrX(pFolderTemp))
                    End If

                    FileCopy(
                                pEdificio.SolariTermici.Item(i).nomeFileSlrX_Confronta(pFolderTemp, "STATODIFATTO"),
                                pEdificio.SolariTermici.Item(i).nomeFileSlrX(pFolderTemp)
                                )

                End If
            Next

            '-----------------------------------------
            'CERCO GLI ACCUMULI COLLEGATI AI SOLARI CON LO STESSO STATO
            '-----------------------------------------

            For i = 0 To pEdificio.Accumuli.Count - 1
                ' Storages follow the same Tag-to-Stato rule as the collectors, with no file to
                ' restore.
                If pEdificio.Accumuli.Item(i).Tag = StatoImpianto Then
                    pEdificio.Accumuli.Item(i).Stato = StatoImpianto
                End If
            Next

            '-----------------------------------------
            'CERCO I PUNTI VENDITA ELETTRICA
            '-----------------------------------------
            For i = 0 To pEdificio.SolariFotovoltaici.Count - 1
                If pEdificio.SolariFotovoltaici.Item(i).Tag = StatoImpianto Then
                    pEdificio.SolariFotovoltaici.Item(i).Stato = StatoImpianto

                    If IO.File.Exists(pEdificio.SolariFotovoltaici.Item(i).nomeFileSlrY(pFolderTemp)) Then
                        IO.File.Delete(pEdificio.SolariFotovoltaici.Item(i).nomeFileSlrY(pFolderTemp))
                    End If

                    FileCopy(
                                pEdificio.SolariFotovoltaici.Item(i).nomeFileSlrY_Confronta(pFolderTemp, "STATODIFATTO"),
                                pEdificio.SolariFotovoltaici.Item(i).nomeFileSlrY(pFolderTemp))
                End If
            Next


        End Sub

        ''' <summary>
        ''' Moves every solar thermal collector, storage and photovoltaic field in state
        ''' StatoImpianto into STATODIFATTO and parks the original state in Tag. Collector and field
        ''' files are first copied to their STATODIFATTO comparison names, which the RimettoAPosto
        ''' routine copies back.
        ''' </summary>
        Public Shared Sub ApplicoSostituzioni_HoInstallatoTermico_Foto_2013(pEdificio As Archivi.Edificio.Edificio,
                                                                                     pFolderTemp As String, StatoImpianto As String)

            On Error Resume Next

            '-----------------------------------------
            ' CERCO I SOLARI DA FOTOVOLTAICO
            '-----------------------------------------
            For i = 0 To pEdificio.SolariTermici.Count - 1
                If pEdificio.SolariTermici.Item(i).Stato = StatoImpianto Then

                    ' The file is copied before Stato changes, so nomeFileSlrX is evaluated while
                    ' the item is still in its original state.
                    FileCopy(
                                    pEdificio.SolariTermici.Item(i).nomeFileSlrX(pFolderTemp),
                                    pEdificio.SolariTermici.Item(i).nomeFileSlrX_Confronta(pFolderTemp, "STATODIFATTO")
                                    )

                    pEdificio.SolariTermici.Item(i).Stato = "STATODIFATTO"
                    pEdificio.SolariTermici.Item(i).Tag = StatoImpianto

                End If
            Next

            '-----------------------------------------
            ' CERCO GLI ACCUMULI COLLEGATI AI SOLARI
            '-----------------------------------------
            For i = 0 To pEdificio.Accumuli.Count - 1
                If pEdificio.Accumuli.Item(i).Stato = StatoImpianto Then
                    pEdificio.Accumuli.Item(i).Stato = "STATODIFATTO"
                    pEdificio.Accumuli.Item(i).Tag = StatoImpianto
                    ' Converted storages are also retyped as solar thermal. The restore routine
                    ' brings back their Stato but not their previous type.
                    pEdificio.Accumuli.Item(i).Tipo = cl_Accumulo.E_TIPO.SolareTermico
                End If
            Next

            '-----------------------------------------
            ' CERCO I PUNTI VENDITA ELETTRICA
            '-----------------------------------------
            For i = 0 To pEdificio.SolariFotovoltaici.Count - 1
                If pEdificio.SolariFotovoltaici.Item(i).Stato = StatoImpianto Then

                    FileCopy(
                                pEdificio.SolariFotovoltaici.Item(i).nomeFileSlrY(pFolderTemp),
                                pEdificio.SolariFotovoltaici.Item(i).nomeFileSlrY_Confronta(pFolderTemp, "STATODIFATTO")
                                )

                    pEdificio.SolariFotovoltaici.Item(i).Stato = "STATODIFATTO"
                    pEdificio.SolariFotovoltaici.Item(i).Tag = StatoImpianto
                End If
            Next


        End Sub


        ''' <summary>
        ''' No schema is supplied; the XML layout is defined only by ReadXml and WriteXml.
        ''' </summary>
        Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads an Interventi root holding one Intervento element per scenario. Each Scenario
        ''' parses its own content, and the loop keeps going while the reader is on an Intervento
        ''' element.
        ''' </summary>
        Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

            On Error Resume Next

            With Me
                ' The list is cleared before parsing, so a load replaces the previous scenarios.
                .Clear()


                reader.ReadStartElement("Interventi")
                While reader.Name = "Intervento"
                    reader.ReadStartElement("Intervento")

                    ' Each scenario read is given this list's GUID and folder.
                    Dim r As New Scenario(GUID, folderTemp)
                    r.ReadXml(reader)

                    .Add(r)
                    reader.ReadEndElement()
                End While
                ' The closing Interventi tag is consumed only when the reader is positioned on it.
                If reader.Name = "Interventi" Then reader.ReadEndElement()

            End With

        End Sub

        ''' <summary>
        ''' Writes the same layout that ReadXml expects, one Intervento element per scenario in list
        ''' order, with the content written by each Scenario.
        ''' </summary>
        Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

            On Error Resume Next

            With Me
                writer.WriteStartElement("Interventi")

                For I = 0 To .Count - 1
                    writer.WriteStartElement("Intervento")
                    Me.Item(I).WriteXml(writer)
                    writer.WriteEndElement()
                Next

                writer.WriteEndElement()

            End With

        End Sub

        ''' <summary>
        ''' The constructor only stores the owner GUID and folder; it does not load anything. Carica
        ''' must be called to read the archive.
        ''' </summary>
        Sub New(_GUID As String, _folderTemp As String)
            On Error Resume Next

            GUID = _GUID
            folderTemp = _folderTemp

        End Sub

    End Class

End Namespace
