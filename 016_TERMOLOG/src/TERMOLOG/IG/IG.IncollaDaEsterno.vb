' Pastes building structures that were saved as XML clipboard files in the INI folder into the
' current model, after asking the user. appunti.xml holds the structures. Optional side files hold
' the opaque, precalculated, thermal-bridge, window and floor elements those structures point to.
' Each side element is matched by GUID against the elements already in the relation database in
' the temporary folder. Missing ones are written there with Id reset to 0, and each structure's
' idDb is then switched from the source Id to the local Id of the same GUID. Windows come after
' opaque, precalculated and bridge elements because their associations are remapped through those
' three maps, and every clipboard file is deleted once read or when the user declines.
Imports TERMOLOG.Archivi.Elementi.Finestra
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Xml

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

#Region " Declare "
#Region "Eventi custom"

#End Region

#Region "private"
#End Region

#Region "Proprieta pubbliche"
    ''' <summary>
    ''' Returns True only when the user accepts the paste and the method reaches its end. Returns
    ''' False when appunti.xml is absent or the user answers No.
    ''' </summary>
    Public Function incolla_DaEsterno() As Boolean
        ' With On Error Resume Next, a statement that raises a runtime error is skipped and
        ' execution continues with the next one. Later steps then work with whatever state was
        ' left, rather than the whole paste stopping.
        On Error Resume Next
        Dim fileAppunti As String
        'Decido se è il caso di chiedere se abbiamo degli appunti
        fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti.xml")
        ' The main structures file gates everything: if it is absent, existing side files are
        ' neither read nor deleted by this call.
        If File.Exists(fileAppunti) Then
            If MsgBox("Vuoi aggiungere le strutture presenti negli appunti?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Dim arch As Archivi.ElementiGrafici.Strutture
                Dim reader As StreamReader
                Dim lettoreXml As XmlTextReader

                'Prima cancello gli appunti negli appunti :-)
                Clipboard.Clear()

                ' The undo state is pushed before any structure, database row or file is touched,
                ' so it reflects the model as it was before the paste.
                Call Undo_Push(True)

                arch = New Archivi.ElementiGrafici.Strutture
                reader = New StreamReader(fileAppunti)
                lettoreXml = New XmlTextReader(reader)
                lettoreXml.XmlResolver = Nothing
                ' Before the first Read an XmlTextReader sits on no node. Advancing once here lets
                ' ReadXml start from the first node of the file.
                If lettoreXml.Name = "" Then lettoreXml.Read()
                arch.ReadXml(lettoreXml)
                lettoreXml.Close()
                reader.Close()
                ' Deleting the file after loading means the next call finds no appunti.xml and
                ' will not offer the same paste again.
                IO.File.Delete(fileAppunti)

                'Gestisco i cambiamenti degli elementi collegati alle strutture
                Dim nomeDBRelCopiato As String = Strumenti.Programma.Nome_dbRelazioneCorrente(Archivi.ClGlobal.folderTemp)
                ' These collections, loaded from the relation database copy in the temporary
                ' folder, are the local elements that clipboard GUIDs are checked against. Each
                ' one also receives the newly added elements, so Find returns their local Id
                ' afterwards.
                Dim collFinestre As New Archivi.Elementi.clCollezioneFinestre(IO.Path.GetDirectoryName(nomeDBRelCopiato))
                collFinestre.RetrieveFromDB(nomeDBRelCopiato, Archivi.ClGlobal.prog, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.ID_incr, "", False, False)
                Dim collOpache As New Archivi.Elementi.clCollezioneOpache
                collOpache.RetrieveFromDB(nomeDBRelCopiato, Archivi.ClGlobal.prog, False, False)
                Dim collPrecal As New Archivi.Elementi.clCollezionePrecalcolate
                collPrecal.RetrieveFromDB(nomeDBRelCopiato, Archivi.ClGlobal.prog, IO.Path.GetDirectoryName(nomeDBRelCopiato), Archivi.Elementi.clCollezionePrecalcolate.E_ORDINA_PRECAL.ID_incr, "", False, False)
                Dim collPonti As New Archivi.Elementi.clCollezionePontiTermici
                collPonti.RetrieveFromDB(nomeDBRelCopiato, Archivi.Elementi.clCollezionePontiTermici.E_ORDINA_PONTI.ID_incr, "", False, False, False)
                Dim collPavi As New Archivi.Elementi.clCollezionePavimenti(Archivi.ClGlobal.folderTemp)
                collPavi.RetrieveFromDB(nomeDBRelCopiato, Archivi.ClGlobal.prog, Archivi.Elementi.clCollezionePavimenti.E_ORDINA_PAVI.ID_incr, "")
                ' One write connection is shared by the precalculated, thermal bridge and window
                ' writes below and is closed only after all of them. The opaque injection and
                ' floor writes do not receive it.
                Dim cn As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDBRelCopiato)

                ' Maps each clipboard opaque element's source Id to its GUID, including elements
                ' that already exist locally, so structures pointing to existing ones are remapped
                ' too. A repeated Id makes Add raise an error, which the error handler skips,
                ' keeping the first GUID.
                Dim idOpacheOriginal As New Dictionary(Of Integer, String)
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_opache.xml")
                If File.Exists(fileAppunti) Then
                    Dim collAppuntiOpache As New Archivi.Elementi.clCollezioneOpache
                    reader = New StreamReader(fileAppunti)
                    lettoreXml = New XmlTextReader(reader)
                    lettoreXml.XmlResolver = Nothing
                    collAppuntiOpache.ReadXml(lettoreXml)
                    lettoreXml.Close()
                    reader.Close()
                    IO.File.Delete(fileAppunti)
                    For idx = 0 To collAppuntiOpache.Count - 1
                        idOpacheOriginal.Add(collAppuntiOpache(idx).Id, collAppuntiOpache(idx).GUID)
                        If Not collOpache.Contains(collAppuntiOpache(idx).GUID) Then
                            'questa opaca non esiste, la devo aggiungere (N.B. idem i pavimenti)
                            collAppuntiOpache(idx).Id = 0
                            ' Id is zeroed first. The Id read later through collOpache.Find is
                            ' whatever the element holds after this call and the Add on the next
                            ' line.
                            Archivi.Elementi.clCollezioneOpache.IniettaElemento(collAppuntiOpache(idx), nomeDBRel, True, 0, "")
                            collOpache.Add(collAppuntiOpache(idx))
                        End If
                    Next

                    'A questo punto devo aggiornare i riferimenti delle opache
                    For idx = 0 To arch.Count - 1
                        ' Only structures whose TabellaDB is KS or KA point into the opaque
                        ' collection, so only their idDb is remapped here.
                        If arch(idx).TabellaDB = "KS" OrElse arch(idx).TabellaDB = "KA" Then
                            If idOpacheOriginal.ContainsKey(arch(idx).idDb) Then
                                ' Example: a clipboard opaque element with Id 12 and GUID g exists
                                ' locally as Id 40. A KS structure with idDb 12 becomes 40.
                                ' RicavaTipologia is called after the change so it works from the
                                ' new idDb.
                                arch(idx).idDb = collOpache.Find(idOpacheOriginal(arch(idx).idDb)).Id
                                arch(idx).RicavaTipologia()
                            End If
                        End If
                    Next
                End If
                'Adesso vedo i precalcolati
                Dim idPrecalOriginal As New Dictionary(Of Integer, String)
                ' Same pattern as the opaque block: record source Id to GUID, add GUIDs not found
                ' locally, then remap the structures that use them, here those with TabellaDB KZ.
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_precalcolate.xml")
                If File.Exists(fileAppunti) Then
                    Dim collAppuntiPrecal As New Archivi.Elementi.clCollezionePrecalcolate
                    reader = New StreamReader(fileAppunti)
                    lettoreXml = New XmlTextReader(reader)
                    lettoreXml.XmlResolver = Nothing
                    collAppuntiPrecal.ReadXml(lettoreXml)
                    lettoreXml.Close()
                    reader.Close()
                    IO.File.Delete(fileAppunti)
                    For idx = 0 To collAppuntiPrecal.Count - 1
                        idPrecalOriginal.Add(collAppuntiPrecal(idx).Id, collAppuntiPrecal(idx).GUID)
                        If Not collPrecal.Contains(collAppuntiPrecal(idx).GUID) Then
                            'questa precalcolata non esiste, la devo aggiungere
                            collAppuntiPrecal(idx).Id = 0
                            ' Written through the shared connection cn opened above, before being
                            ' added to the local collection used for Find.
                            collAppuntiPrecal(idx).writeOnDB(nomeDBRel, False, False, cn)
                            collPrecal.Add(collAppuntiPrecal(idx))
                        End If
                    Next

                    'A questo punto devo aggiornare i riferimenti delle precalcolate
                    For idx = 0 To arch.Count - 1
                        If arch(idx).TabellaDB = "KZ" Then
                            If idPrecalOriginal.ContainsKey(arch(idx).idDb) Then
                                arch(idx).idDb = collPrecal.Find(idPrecalOriginal(arch(idx).idDb)).Id
                                arch(idx).RicavaTipologia()
                            End If
                        End If
                    Next
                End If

                'Poi i ponti termici
                Dim idPontiOriginal As New Dictionary(Of Integer, String)
                ' Thermal bridges follow the same pattern. Their lookup uses FindGUID instead of
                ' Find, and bridges being added may also carry a companion file.
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_ponti.xml")
                If File.Exists(fileAppunti) Then
                    Dim collAppuntiPonti As New Archivi.Elementi.clCollezionePontiTermici
                    reader = New StreamReader(fileAppunti)
                    lettoreXml = New XmlTextReader(reader)
                    lettoreXml.XmlResolver = Nothing
                    collAppuntiPonti.ReadXml(lettoreXml)
                    lettoreXml.Close()
                    reader.Close()
                    IO.File.Delete(fileAppunti)
                    For idx = 0 To collAppuntiPonti.Count - 1
                        idPontiOriginal.Add(collAppuntiPonti(idx).Id, collAppuntiPonti(idx).GUID)
                        If Not collPonti.Contains(collAppuntiPonti(idx).GUID) Then
                            'questo ponte termico non esiste, lo devo aggiungere
                            collAppuntiPonti(idx).Id = 0
                            ' For a FEM bridge being added, the companion file was saved as
                            ' appunti_fem_ plus its file name. It is copied into the temporary
                            ' folder under its plain name, overwriting any file already there, and
                            ' then removed from the INI folder. Bridges already present locally
                            ' leave their companion file untouched.
                            If collAppuntiPonti(idx).FEM Then
                                'Devo copiare il file
                                Dim fileFem As String
                                fileFem = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_fem_" & Path.GetFileName(collAppuntiPonti(idx).FEM_nomeFile))
                                If IO.File.Exists(fileFem) Then
                                    IO.File.Copy(fileFem, Path.Combine(Archivi.ClGlobal.folderTemp, Path.GetFileName(collAppuntiPonti(idx).FEM_nomeFile)), True)
                                    IO.File.Delete(fileFem)
                                End If
                            End If
                            collAppuntiPonti(idx).writeOnDB(nomeDBRel, False, 0, False, cn)
                            collPonti.Add(collAppuntiPonti(idx))
                        End If
                    Next

                    'A questo punto devo aggiornare i riferimenti dei ponti termici
                    For idx = 0 To arch.Count - 1
                        If arch(idx).TabellaDB = "KT" Then
                            If idPontiOriginal.ContainsKey(arch(idx).idDb) Then
                                arch(idx).idDb = collPonti.FindGUID(idPontiOriginal(arch(idx).idDb)).Id
                                arch(idx).RicavaTipologia()
                            End If
                        End If
                    Next
                End If

                ' This block must run after the opaque, precalculated and bridge blocks, because
                ' each association is remapped through their dictionaries. If one of those side
                ' files was absent, its dictionary stays empty.
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_finestre.xml")
                If File.Exists(fileAppunti) Then
                    Dim collAppuntiFinestre As New Archivi.Elementi.clCollezioneFinestre(Archivi.ClGlobal.folderTemp)
                    reader = New StreamReader(fileAppunti)
                    lettoreXml = New XmlTextReader(reader)
                    lettoreXml.XmlResolver = Nothing
                    collAppuntiFinestre.ReadXml(lettoreXml)
                    lettoreXml.Close()
                    reader.Close()
                    IO.File.Delete(fileAppunti)
                    Dim idFinestreOriginal As New Dictionary(Of Integer, String)
                    For idx = 0 To collAppuntiFinestre.Count - 1
                        idFinestreOriginal.Add(collAppuntiFinestre(idx).Id, collAppuntiFinestre(idx).GUID)
                        If Not collFinestre.Contains(collAppuntiFinestre(idx).GUID) Then
                            'questa finestra non esiste, la devo aggiungere
                            collAppuntiFinestre(idx).Id = 0
                            'Gestisco i cambiamenti degli elementi collegati alle finestre
                            Dim arrAss As New List(Of E_ASSOCIAZIONE)
                            ' The association list of each new window is rebuilt. Structure,
                            ' precalculated and bridge associations are kept only if their
                            ' IDStruttura is a source Id in the matching dictionary, and they get
                            ' the local Id. Any other association type is kept unchanged.
                            For id1 = 0 To collAppuntiFinestre(idx).Finestre_Associazioni.Count - 1
                                Select Case collAppuntiFinestre(idx).Finestre_Associazioni(id1).Tipo
                                    Case E_ASSOCIAZIONE.ElementoTipo.Struttura
                                        If idOpacheOriginal.ContainsKey(collAppuntiFinestre(idx).Finestre_Associazioni(id1).IDStruttura) Then
                                            Dim item = collAppuntiFinestre(idx).Finestre_Associazioni(id1)
                                            ' Example: an association to opaque source Id 12,
                                            ' whose GUID is local Id 40, is set to 40 before being
                                            ' kept.
                                            item.SetId(collOpache.Find(idOpacheOriginal(collAppuntiFinestre(idx).Finestre_Associazioni(id1).IDStruttura)).Id)
                                            arrAss.Add(item)
                                        End If
                                    Case E_ASSOCIAZIONE.ElementoTipo.Precalcolata
                                        If idPrecalOriginal.ContainsKey(collAppuntiFinestre(idx).Finestre_Associazioni(id1).IDStruttura) Then
                                            Dim item = collAppuntiFinestre(idx).Finestre_Associazioni(id1)
                                            item.SetId(collPrecal.Find(idPrecalOriginal(collAppuntiFinestre(idx).Finestre_Associazioni(id1).IDStruttura)).Id)
                                            arrAss.Add(item)
                                        End If
                                    Case E_ASSOCIAZIONE.ElementoTipo.PonteTermico
                                        If idPontiOriginal.ContainsKey(collAppuntiFinestre(idx).Finestre_Associazioni(id1).IDStruttura) Then
                                            Dim item = collAppuntiFinestre(idx).Finestre_Associazioni(id1)
                                            item.SetId(collPonti.FindGUID(idPontiOriginal(collAppuntiFinestre(idx).Finestre_Associazioni(id1).IDStruttura)).Id)
                                            arrAss.Add(item)
                                        End If
                                    Case Else
                                        arrAss.Add(collAppuntiFinestre(idx).Finestre_Associazioni(id1))
                                End Select
                            Next
                            ' The original associations are replaced by the rebuilt list. Kept
                            ' entries stay in their original order, while left-out ones are gone
                            ' before the window is written.
                            collAppuntiFinestre(idx).Finestre_Associazioni.Clear()
                            collAppuntiFinestre(idx).Finestre_Associazioni.AddRange(arrAss)

                            ' The window is written with its remapped associations through the
                            ' shared connection, then added so the KF remap below can find it.
                            collAppuntiFinestre(idx).writeOnDB(nomeDBRel, False, False, False, cn)
                            collFinestre.Add(collAppuntiFinestre(idx))
                        End If
                    Next

                    'A questo punto devo aggiornare i riferimenti delle finestre
                    For idx = 0 To arch.Count - 1
                        ' Only structures with TabellaDB KF refer to windows.
                        If arch(idx).TabellaDB = "KF" Then
                            If idFinestreOriginal.ContainsKey(arch(idx).idDb) Then
                                arch(idx).idDb = collFinestre.Find(idFinestreOriginal(arch(idx).idDb)).Id
                                arch(idx).RicavaTipologia()
                            End If
                        End If
                    Next
                End If

                ' Floors use the same pattern, read from appunti_terreno.xml. They are written
                ' without the shared connection, and structures with TabellaDB KP are remapped.
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_terreno.xml")
                If File.Exists(fileAppunti) Then
                    Dim collAppuntiPavimenti As New Archivi.Elementi.clCollezionePavimenti(Archivi.ClGlobal.folderTemp)
                    reader = New StreamReader(fileAppunti)
                    lettoreXml = New XmlTextReader(reader)
                    lettoreXml.XmlResolver = Nothing
                    collAppuntiPavimenti.ReadXml(lettoreXml)
                    lettoreXml.Close()
                    reader.Close()
                    IO.File.Delete(fileAppunti)
                    Dim idPaviOriginal As New Dictionary(Of Integer, String)
                    For idx = 0 To collAppuntiPavimenti.Count - 1
                        idPaviOriginal.Add(collAppuntiPavimenti(idx).Id, collAppuntiPavimenti(idx).GUID)
                        If Not collPavi.Contains(collAppuntiPavimenti(idx).GUID) Then
                            'questo pavimento non esiste, lo devo aggiungere
                            collAppuntiPavimenti(idx).Id = 0
                            collAppuntiPavimenti(idx).WriteOnDB(nomeDBRel, False)
                            collPavi.Add(collAppuntiPavimenti(idx))
                        End If
                    Next

                    'A questo punto devo aggiornare i riferimenti dei pavimenti
                    For idx = 0 To arch.Count - 1
                        If arch(idx).TabellaDB = "KP" Then
                            If idPaviOriginal.ContainsKey(arch(idx).idDb) Then
                                arch(idx).idDb = collPavi.Find(idPaviOriginal(arch(idx).idDb)).Id
                                arch(idx).RicavaTipologia()
                            End If
                        End If
                    Next
                End If

                ' The shared connection is closed only after every write that used it is done.
                cn.Close()

                ' The structures are added only now, after every idDb has been remapped to a local
                ' Id.
                Call Selezione_AggiungeStruttureCopiate(arch)

                ' The archive harmonisation event is raised only when pSostenibilita is set.
                If pSostenibilita Then RaiseEvent ArmonizzaArchivio(Me, New EventArgs())

                ' Listeners are notified of the changed structures before losses are recalculated
                ' and the view is refreshed.
                RaiseEvent AggiornaStrutture()
                RaiseEvent AggiornaStrutture2()

                ' Losses are recomputed with the pasted structures, then the model view and its
                ' levels are refreshed.
                Call Dispersioni_Calcola()
                Aggiorna(False)
                Edificio_Mostra()
                Edificio_MostraLivelli()
                Return True
            Else
                'Cancello comunque il fileAppunti
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti.xml")
                If File.Exists(fileAppunti) Then
                    File.Delete(fileAppunti)
                End If
                'idem per le opache/precal/ponti/finestre dell'eventuale copia annullata
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_opache.xml")
                If File.Exists(fileAppunti) Then
                    File.Delete(fileAppunti)
                End If
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_precalcolate.xml")
                If File.Exists(fileAppunti) Then
                    File.Delete(fileAppunti)
                End If
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_ponti.xml")
                If File.Exists(fileAppunti) Then
                    File.Delete(fileAppunti)
                End If
                ' FEM companion files are matched by the pattern appunti_fem_*.xml in the INI
                ' folder.
                For Each filePonte In Directory.GetFiles(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_fem_*.xml")
                    File.Delete(filePonte)
                Next
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_finestre.xml")
                If File.Exists(fileAppunti) Then
                    File.Delete(fileAppunti)
                End If
                fileAppunti = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "appunti_terreno.xml")
                If File.Exists(fileAppunti) Then
                    File.Delete(fileAppunti)
                End If
            End If
        End If
        ' Reached when appunti.xml is absent or the user declined the paste.
        Return False
    End Function
    ''' <summary>
    ''' Stores the given GUID in pGUIDPrimaStrutturaSelezionata.
    ''' </summary>
    Public Sub selezione_SetPrimaSelezionata(guid As String)
        pGUIDPrimaStrutturaSelezionata = guid
    End Sub

#End Region

#End Region
End Class
End Namespace
