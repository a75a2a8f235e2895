' Builds Word reports of the project's building structures. Each single Stampa_ method prints one
' structure by id into a uniquely named .doc in the temporary folder, adds page numbers, applies
' the style and returns that path. The _Tutte methods walk
' prog.IstanzaProprieta.DizionarioStrutture behind a cancellable progress form and call the single
' methods for the matching entries. StampaAlternativa then merges the returned files into one
' document and deletes them, and the result is saved under a name from RicavaNome or
' NomeProgressivo. Every public entry point stops early in the demo version. The two batch paths
' that print opaque structures switch 3D images off and put the previous setting back before they
' return.
Imports System.Data.SqlServerCe
Imports Syncfusion.DocIO.DLS
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports SD = System.Drawing

Public Class clStampaStrutture
    ''' <summary>
    ''' Status text shown on the progress form while the collected files are merged and saved.
    ''' </summary>
    Const assem As String = "Assemblo il documento finale"

    ''' <summary>
    ''' Gate shared by the print entry points: in the demo version it shows the demo message and
    ''' returns False, so callers return an empty string without producing a file.
    ''' </summary>
    Private Shared Function PossoStampare() As Boolean
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Return False
        End If

        Return True
    End Function

    Shared Function Stampa_Strutture_Tutte() As String
        ' With On Error Resume Next a failing statement is skipped and execution continues, so an
        ' error does not stop the batch and the method still returns whatever name it has built.
        On Error Resume Next

        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The current 3D setting is saved and forced off for the batch so Stampa_Opaca takes its
        ' Stampa(False) branch; the saved value is restored on each of the three return paths
        ' below.
        Dim _Immagini3D As Boolean = Immagini3D()

        Call Set_Immagini3D(False)

        ' The selection dialog supplies StrutturaDaStampare, a lookup from structure type to the
        ' chosen ids; cancelling it restores the cursor and the 3D setting and returns an empty
        ' string.
        Dim X As New frmStampa_SelezioneStrutture(False)
        If X.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            X.Dispose()
            Call Set_Immagini3D(_Immagini3D)
            Windows.Forms.Cursor.Current = Cursors.Default
            Return String.Empty
        End If

        Dim Prima As String = ""
        ' One list per structure type, so the merged document groups structures in a fixed order
        ' (opaque, precalculated, windows, ground, thermal bridges) whatever the dictionary order.
        Dim Totale_Lista As New List(Of String)
        Dim Lista_Opache As New List(Of String)
        Dim Lista_Precalcolate As New List(Of String)
        Dim Lista_Finestre As New List(Of String)
        Dim Lista_VsTerreno As New List(Of String)
        Dim Lista_Ponti As New List(Of String)

        ' With no structures at all the progress form is skipped and Prima stays empty, which
        ' becomes the return value.
        If prog.IstanzaProprieta.DizionarioStrutture.Count > 0 Then

            Dim pre_Stato As String = String.Empty
            Using fst As New frmStatus
                ' One progress step per dictionary entry plus one for the final assembly.
                fst.Maximum = prog.IstanzaProprieta.DizionarioStrutture.Count + 1
                fst.Value = 0
                fst.StatoVisibile = True
                fst.Text = My.Resources.Stampa_strutture_della_relazio
                fst.Stato = My.Resources.Creazione_documento_in_corso
                fst.Show()
                Windows.Forms.Application.DoEvents()
                For Each kvp As KeyValuePair(Of String, STRUTTURA_STRUTTURE) In prog.IstanzaProprieta.DizionarioStrutture
                    fst.Stato = kvp.Value.Nome
                    fst.Avanza(1)
                    ' Cancelling stops the loop; the check after the loop then returns an empty
                    ' string instead of merging.
                    If fst.Annullato Then
                        Exit For
                    End If
                    ' An entry is printed only when its type is in the selection and its id is
                    ' among the ids chosen for that type.
                    If X.StrutturaDaStampare.ContainsKey(kvp.Value.Tipo) Then
                        If X.StrutturaDaStampare(kvp.Value.Tipo).Contains(kvp.Value.id) Then
                            Select Case kvp.Value.Tipo
                                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA,
                                     E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                                    Lista_Opache.Add(Stampa_Opaca(kvp.Value.id))

                                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                    Lista_Precalcolate.Add(Stampa_Precalcolata(kvp.Value.id))

                                Case E_TIPO_STRUTTURA.FINESTRA
                                    Lista_Finestre.Add(Stampa_Finestra(kvp.Value.id))

                                Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                                    Lista_VsTerreno.Add(Stampa_StrutturaVersoTerreno(kvp.Value.id))

                                Case E_TIPO_STRUTTURA.PONTE
                                    Lista_Ponti.Add(Stampa_PontiTermici(kvp.Value.id))
                            End Select
                            ' Keeps the last printed name, used in the output name when exactly
                            ' one file was collected.
                            pre_Stato = kvp.Value.Nome
                            Windows.Forms.Application.DoEvents()
                        End If
                    End If
                Next

                ' The type lists are concatenated in this order, which is the section order of the
                ' final document.
                Totale_Lista.AddRange(Lista_Opache.ToArray)
                Totale_Lista.AddRange(Lista_Precalcolate.ToArray)
                Totale_Lista.AddRange(Lista_Finestre.ToArray)
                Totale_Lista.AddRange(Lista_VsTerreno.ToArray)
                Totale_Lista.AddRange(Lista_Ponti.ToArray)

                If fst.Annullato Then
                    X.Dispose()
                    Call Set_Immagini3D(_Immagini3D)
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Return String.Empty
                End If

                fst.Stato = assem
                Dim DEP As WordDocument = StampaAlternativa(Totale_Lista)
                ' Example: with one printed structure named W1, Prima becomes StampaStrutture_W1
                ' before NomeProgressivo turns it into a .doc path in the temporary folder; with
                ' several it stays StampaStrutture.
                Prima = "{0}"
                Prima = String.Format(Prima, "StampaStrutture")
                If Totale_Lista.Count = 1 Then Prima &= String.Format("_{0}", pre_Stato)
                Prima = Programma.NomeProgressivo(ClGlobal.folderTemp, Prima & ".doc")
                ' Any file already at the chosen path is removed before saving in Doc format.
                If File.Exists(Prima) Then File.Delete(Prima)
                DEP.Save(Prima, Syncfusion.DocIO.FormatType.Doc)
                DEP = Nothing
                fst.Avanza(1)
                fst.Close()
                fst.Hide()
            End Using
        End If

        X.Dispose()
        Call Set_Immagini3D(_Immagini3D)
        Windows.Forms.Cursor.Current = Cursors.Default
        ' Returns the path of the merged document, or an empty string when the dictionary holds no
        ' structures.
        Stampa_Strutture_Tutte = Prima
    End Function

    ''' <summary>
    ''' Prints one window: the window report, then the opaque-structure report for the material
    ''' named by its first glass and, for a double window, by its second, merged into one file that
    ''' then gets the style and, after saving, page numbers.
    ''' </summary>
    Shared Function Stampa_Finestra(ByVal ID As Short) As String
        On Error Resume Next
        Dim nomeFile As String

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")

            Return String.Empty
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim FinestraNome As String = ""
        Dim OpacaNome As String = ""
        Dim Lista As New List(Of String)

        ' FinestraPerStampa writes its own part file (NomeFileFinale); the glass material names
        ' are read from it before it is released.
        Dim X As New FinestraPerStampa(ID, File_DB, prog, False, ClGlobal.folderTemp)
        X.stampa(Nothing)
        Lista.Add(X.NomeFileFinale)
        nomeFile = RicavaNomeFileSingolo(X.Nome)
        FinestraNome = X.primoVetro.NomeOpaca_Vetro
        If X.Doppio Then OpacaNome = X.secondoVetro.NomeOpaca_Vetro
        X = Nothing

        Dim MT As New Materiale
        ' The material is looked up by name; an Id of 0 means no match and that extra report is
        ' skipped.
        MT.RetrieveFromName(File_DB, FinestraNome, "", Nothing)

        If MT.Id <> 0 Then
            Dim MAC = New OpacaPerStampa(MT.Id, File_DB, prog, True, True, ClGlobal.folderTemp)
            MAC.Stampa(False)
            Lista.Add(MAC.NomeFileFinale)
            MAC = Nothing
        End If

        If OpacaNome <> "" Then
            Dim MT1 As New Materiale
            MT1.RetrieveFromName(File_DB, OpacaNome, "", Nothing)
            ' The second material is skipped when it resolves to the same Id as the first, so a
            ' material shared by both glasses is printed once.
            If MT1.Id <> 0 And MT1.Id <> MT.Id Then
                Dim MAC = New OpacaPerStampa(MT1.Id, File_DB, prog, True, True, ClGlobal.folderTemp)
                MAC.Stampa(False)
                Lista.Add(MAC.NomeFileFinale)
                MAC = Nothing
            End If
        End If

        ' StampaAlternativa merges the parts in list order and deletes them, leaving only
        ' nomeFile.
        Dim docum As WordDocument = StampaAlternativa(Lista)
        Lista = Nothing
        GestoreSyncfusion.ApplicaStile(docum)
        docum.Save(nomeFile)
        AggiungiNumeroPagina(nomeFile)
        Windows.Forms.Cursor.Current = Cursors.Arrow
        Return nomeFile
    End Function

    ''' <summary>
    ''' Prints every window structure into one document; unlike Stampa_Strutture_Tutte there is no
    ''' selection dialog, only the type filter.
    ''' </summary>
    Shared Function Stampa_Finestra_Tutte() As String
        On Error Resume Next

        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Lista As New List(Of String)
        Dim Prima As String = ""

        If prog.IstanzaProprieta.ContaFinestre > 0 Then
            Dim pre_Stato As String = String.Empty
            Using fst As New frmStatus
                fst.Maximum = prog.IstanzaProprieta.DizionarioStrutture.Count + 1
                fst.Value = 0
                fst.StatoVisibile = True
                fst.Text = My.Resources.Stampa_strutture_serramento_de
                fst.Stato = My.Resources.Creazione_documento_in_corso
                fst.Show()
                Windows.Forms.Application.DoEvents()
                For Each kvp As KeyValuePair(Of String, STRUTTURA_STRUTTURE) In prog.IstanzaProprieta.DizionarioStrutture
                    fst.Stato = kvp.Value.Nome
                    fst.Avanza(1)
                    If fst.Annullato Then
                        Exit For
                    End If
                    If kvp.Value.Tipo = E_TIPO_STRUTTURA.FINESTRA Then
                        Lista.Add(Stampa_Finestra(kvp.Value.id))
                        fst.Stato = kvp.Value.Nome
                        fst.Avanza(1)
                        pre_Stato = kvp.Value.Nome
                    End If
                Next

                ' On cancel nothing is merged or saved and an empty string is returned.
                If fst.Annullato Then
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Return String.Empty
                End If

                fst.Stato = assem
                Dim DEP As WordDocument = StampaAlternativa(Lista)
                ' Example: a single window named F1 gives StampaStrutture_F1, several give
                ' StampaStrutture_Serramenti, each made unique by NomeProgressivo.
                Prima = RicavaNome("Serramenti", (Lista.Count = 1), pre_Stato)
                If File.Exists(Prima) Then File.Delete(Prima)
                GestoreSyncfusion.ApplicaStile(DEP)
                DEP.Save(Prima, Syncfusion.DocIO.FormatType.Doc)
                DEP = Nothing
                fst.Avanza(1)
                fst.Close()
                fst.Hide()
            End Using
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
        Return Prima
    End Function

    ''' <summary>
    ''' Merges the listed files in order into one WordDocument, deleting each source once it has
    ''' been appended. Paths that do not exist, including empty strings returned by a blocked print,
    ''' are skipped. The document starts as Nothing and is handed to AccodaFile with each file, so
    ''' if no listed file exists the result is Nothing.
    ''' </summary>
    Private Shared Function StampaAlternativa(ByVal listaDocs As List(Of String)) As WordDocument
        On Error Resume Next
        Dim DocumentoFinale As WordDocument = Nothing

        For Each eee As String In listaDocs
            If File.Exists(eee) Then
                GestoreSyncfusion.AccodaFile(DocumentoFinale, eee, False)
                File.Delete(eee)
            End If
        Next
        Return DocumentoFinale
    End Function

    ''' <summary>
    ''' Builds StampaStrutture_&lt;postFisso&gt;, replacing postFisso with lastname when singolo is
    ''' True, then NomeProgressivo places it in the temporary folder with a .doc extension.
    ''' </summary>
    Private Shared Function RicavaNome(ByVal postFisso As String, ByVal singolo As Boolean, ByVal lastname As String) As String
        On Error Resume Next
        Dim nomeFile As String = "{0}_{1}"

        If singolo Then
            postFisso = lastname
        End If

        nomeFile = String.Format(nomeFile, "StampaStrutture", postFisso)

        nomeFile = Programma.NomeProgressivo(ClGlobal.folderTemp, nomeFile & ".doc")
        Return nomeFile
    End Function

    ''' <summary>
    ''' Prints one precalculated structure. The file name is chosen from the structure name before
    ''' Stampa, so the printer writes straight to it; page numbers are added to the saved file, then
    ''' the style is applied to it.
    ''' </summary>
    Shared Function Stampa_Precalcolata(ByVal ID As Short) As String
        On Error Resume Next
        Dim nomeFile As String

        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim X As New PrecalcolataPerStampa(prog.SoloCERTIFICAZIONE, ID, File_DB, prog, ClGlobal.folderTemp)
        nomeFile = RicavaNomeFileSingolo(X.Nome)
        X.NomeFileFinale = nomeFile
        X.Stampa()
        X = Nothing
        AggiungiNumeroPagina(nomeFile)
        Call GestoreSyncfusion.ApplicaStile(nomeFile)

        Windows.Forms.Cursor.Current = Cursors.Arrow
        Return nomeFile
    End Function

    ''' <summary>
    ''' Prints every precalculated structure into one document, following the same loop, cancel and
    ''' merge steps as Stampa_Finestra_Tutte.
    ''' </summary>
    Shared Function Stampa_Precalcolata_Tutte() As String
        On Error Resume Next
        Dim Lista As New List(Of String)
        Dim Prima As String = ""

        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If prog.IstanzaProprieta.ContaPrecalcolate > 0 Then
            Using fst As New frmStatus
                fst.Maximum = prog.IstanzaProprieta.DizionarioStrutture.Count + 1
                fst.Value = 0
                fst.StatoVisibile = True
                fst.Text = My.Resources.Stampa_strutture_precalcolate_
                fst.Stato = My.Resources.Creazione_documento_in_corso
                fst.Show()
                Windows.Forms.Application.DoEvents()
                Dim pre_Stato As String = String.Empty

                For Each kvp As KeyValuePair(Of String, STRUTTURA_STRUTTURE) In prog.IstanzaProprieta.DizionarioStrutture
                    fst.Stato = kvp.Value.Nome
                    fst.Avanza(1)
                    If fst.Annullato Then
                        Exit For
                    End If

                    If kvp.Value.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                        Lista.Add(Stampa_Precalcolata(kvp.Value.id))
                        fst.Stato = kvp.Value.Nome
                        fst.Avanza(1)
                        pre_Stato = kvp.Value.Nome
                    End If
                Next

                If fst.Annullato Then
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Return String.Empty
                End If

                fst.Stato = assem
                Dim DEP As WordDocument = StampaAlternativa(Lista)
                ' With several files the name ends in Precacolate; with one, in that structure's
                ' name.
                Prima = RicavaNome("Precacolate", (Lista.Count = 1), pre_Stato)
                If File.Exists(Prima) Then File.Delete(Prima)
                GestoreSyncfusion.ApplicaStile(DEP)
                DEP.Save(Prima, Syncfusion.DocIO.FormatType.Doc)
                DEP = Nothing
                fst.Avanza(1)
                fst.Close()
                fst.Hide()
            End Using
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
        Return Prima
    End Function

    ''' <summary>
    ''' Turns a structure name into StampaStrutture_&lt;name&gt;.doc after passing the name through
    ''' ClGlobal.pulisciStringa with "_", then NomeProgressivo gives a path in the temporary folder;
    ''' the single print methods write to this path and return it for merging.
    ''' </summary>
    Private Shared Function RicavaNomeFileSingolo(ByVal nome As String) As String
        On Error Resume Next
        Dim NomeFile As String = String.Format("StampaStrutture_{0}.doc", ClGlobal.pulisciStringa(nome, "_"))

        NomeFile = Programma.NomeProgressivo(ClGlobal.folderTemp, NomeFile)

        Return NomeFile
    End Function

    ''' <summary>
    ''' Same flow as Stampa_Precalcolata for a structure toward the ground; PavimentoPerStampa
    ''' receives the id as a string.
    ''' </summary>
    Shared Function Stampa_StrutturaVersoTerreno(ByVal ID As Short) As String
        On Error Resume Next
        Dim NomeFile As String

        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim p As New PavimentoPerStampa(prog.SoloCERTIFICAZIONE, prog, CStr(ID), ClGlobal.folderTemp)
        NomeFile = RicavaNomeFileSingolo(p.Nome)
        p.NomeFileFinale = NomeFile
        p.Stampa()
        p = Nothing
        AggiungiNumeroPagina(NomeFile)
        GestoreSyncfusion.ApplicaStile(NomeFile)
        Windows.Forms.Cursor.Current = Cursors.Arrow
        Return NomeFile
    End Function

    ''' <summary>
    ''' Same flow as Stampa_Precalcolata for a thermal bridge, which PonteTermicoPerStampa reads by
    ''' id from File_DB.
    ''' </summary>
    Shared Function Stampa_PontiTermici(ByVal ID As Short) As String
        On Error Resume Next
        Dim NomeFile As String

        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim PT As New PonteTermicoPerStampa(ID, File_DB, prog, ClGlobal.folderTemp)
        NomeFile = RicavaNomeFileSingolo(PT.Nome)
        PT.NomeFileFinale = NomeFile
        PT.Stampa()
        PT = Nothing
        AggiungiNumeroPagina(NomeFile)
        GestoreSyncfusion.ApplicaStile(NomeFile)
        Windows.Forms.Cursor.Current = Cursors.Arrow
        Return NomeFile
    End Function

    ''' <summary>
    ''' Loads the saved file into a TX Text Control instance, adds page numbers and saves it back
    ''' under the same name, so it must run after the file has been written; the control is created
    ''' and disposed within the call.
    ''' </summary>
    Private Shared Sub AggiungiNumeroPagina(ByVal nomeFile As String)
        On Error Resume Next
        Dim gtc As New TXTextControl.TextControl
        gtc.CreateControl()
        GestoreTxtControl.CaricaFile(gtc, nomeFile, True)
        GestoreTxtControl.aggiungiNumeroDiPagina(gtc)
        GestoreTxtControl.SalvaFile(gtc, nomeFile)
        gtc.Dispose()
    End Sub

    ''' <summary>
    ''' Prints every structure toward the ground into one document, named StampaStrutture_vsTerreno
    ''' unless only one structure was printed.
    ''' </summary>
    Shared Function Stampa_StrutturaVersoTerreno_Tutte() As String
        On Error Resume Next

        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Lista As New List(Of String)
        Dim Prima As String = ""

        If prog.IstanzaProprieta.ContaStruttureVersoTerreno > 0 Then
            Using fst As New frmStatus
                fst.Maximum = prog.IstanzaProprieta.DizionarioStrutture.Count + 1
                fst.Value = 0
                fst.StatoVisibile = True
                fst.Text = My.Resources.Stampa_Stru_vs_terreno_della_r
                fst.Stato = My.Resources.Creazione_documento_in_corso
                fst.Show()
                Windows.Forms.Application.DoEvents()
                Dim pre_Stato As String = String.Empty
                For Each kvp As KeyValuePair(Of String, STRUTTURA_STRUTTURE) In prog.IstanzaProprieta.DizionarioStrutture
                    fst.Stato = kvp.Value.Nome
                    fst.Avanza(1)
                    If fst.Annullato Then
                        Exit For
                    End If
                    If kvp.Value.Tipo = E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
                        Lista.Add(Stampa_StrutturaVersoTerreno(kvp.Value.id))
                        fst.Stato = kvp.Value.Nome
                        fst.Avanza(1)
                        pre_Stato = kvp.Value.Nome
                    End If
                Next
                If fst.Annullato Then
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Return String.Empty
                End If
                fst.Stato = assem
                Dim DEP As WordDocument = StampaAlternativa(Lista)
                Prima = RicavaNome("vsTerreno", (Lista.Count = 1), pre_Stato)
                If File.Exists(Prima) Then File.Delete(Prima)
                GestoreSyncfusion.ApplicaStile(DEP)
                DEP.Save(Prima, Syncfusion.DocIO.FormatType.Doc)
                DEP = Nothing
                fst.Avanza(1)
                fst.Close()
                fst.Hide()
            End Using
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
        Return Prima
    End Function

    ''' <summary>
    ''' Prints one opaque structure, choosing which sections to include from the project mode and
    ''' the structure's own flags, and uses the 3D printer only when Immagini3D is on.
    ''' </summary>
    Shared Function Stampa_Opaca(ByVal ID As Short) As String
        On Error Resume Next
        Dim NomeFile As String

        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Opa As New OpacaPerStampa(ID, File_DB, prog, False, True, ClGlobal.folderTemp)

        ' Stratigraphy is always printed; the other three sections are off for certification-only
        ' projects and otherwise follow the structure's siTrasm, siGlaser and siSfasa flags.
        Opa.boolStampa_Stratigrafia = True
        If prog.SoloCERTIFICAZIONE Then
            Opa.boolStampa_Struttura_Verifica = False
            Opa.boolStampa_Struttura_vapore = False
            Opa.boolStampa_Struttura_Inerzia = False
        Else
            Opa.boolStampa_Struttura_Verifica = Opa.opaca.siTrasm
            Opa.boolStampa_Struttura_vapore = Opa.opaca.siGlaser
            Opa.boolStampa_Struttura_Inerzia = Opa.opaca.siSfasa
        End If
        ' Checked last, so bonus projects always print all three sections, even when
        ' SoloCERTIFICAZIONE had cleared them.
        If prog.SoloBonusFiscali OrElse prog.SuperBonus Then
            Opa.boolStampa_Struttura_Verifica = True
            Opa.boolStampa_Struttura_vapore = True
            Opa.boolStampa_Struttura_Inerzia = True
        End If

        NomeFile = RicavaNomeFileSingolo(Opa.opaca.Nome)
        Opa.NomeFileFinale = NomeFile
        ' Stampa_Strutture_Tutte and Stampa_Opaca_Tutte turn Immagini3D off before calling here,
        ' so their batches take Stampa(False).
        If Immagini3D() Then
            Opa.Stampa3D()
        Else
            Opa.Stampa(False)
        End If
        Opa = Nothing
        AggiungiNumeroPagina(NomeFile)
        GestoreSyncfusion.ApplicaStile(NomeFile)
        Windows.Forms.Cursor.Current = Cursors.Arrow
        Return NomeFile
    End Function

    ''' <summary>
    ''' Prints all opaque structures of one E_TIPO_OPACA into one document, with 3D images off for
    ''' the batch and the previous setting restored on cancel and at the end.
    ''' </summary>
    Shared Function Stampa_Opaca_Tutte(ByVal tipoopaca As E_TIPO_OPACA) As String
        On Error Resume Next
        If PossoStampare() = False Then Return String.Empty

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim _immagini As Boolean = Immagini3D()
        Call Set_Immagini3D(False)
        Dim Lista As New List(Of String)

        Dim Prima As String = ""
        If prog.IstanzaProprieta.ContaOpache > 0 Then
            Using fst As New frmStatus
                fst.Maximum = prog.IstanzaProprieta.DizionarioStrutture.Count + 1
                fst.Value = 0
                fst.StatoVisibile = True
                fst.Text = My.Resources.Stampa_strutture_opache_della_
                fst.Stato = My.Resources.Creazione_documento_in_corso
                fst.Show()
                Windows.Forms.Application.DoEvents()
                Dim pre_Stato As String = String.Empty
                For Each kvp As KeyValuePair(Of String, STRUTTURA_STRUTTURE) In prog.IstanzaProprieta.DizionarioStrutture
                    fst.Stato = kvp.Value.Nome
                    fst.Avanza(1)
                    If fst.Annullato Then
                        Exit For
                    End If
                    ' An entry must match both the requested opaque kind and one of the two opaque
                    ' structure types.
                    If kvp.Value.TipoOpaca = tipoopaca Then
                        If kvp.Value.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse kvp.Value.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                            Lista.Add(Stampa_Opaca(kvp.Value.id))
                            pre_Stato = kvp.Value.Nome
                        End If
                    End If
                    fst.Stato = kvp.Value.Nome
                    fst.Avanza(1)
                Next
                If fst.Annullato Then
                    Call Set_Immagini3D(_immagini)
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Return String.Empty
                End If
                fst.Stato = assem
                Dim DEP As WordDocument = StampaAlternativa(Lista)
                ' Choose is 1-based, so opaque kind 0 maps to Pareti and 5 to Cassonetti; when
                ' only one structure was printed its name replaces the kind in the file name.
                Prima = RicavaNome(CStr(Choose(tipoopaca + 1, "Pareti", "Porte", "Coperture", "Pavimenti_Soffitti", "Elementi trasparenti", "Cassonetti")), (Lista.Count = 1), pre_Stato)
                If File.Exists(Prima) Then File.Delete(Prima)
                GestoreSyncfusion.ApplicaStile(DEP)
                DEP.Save(Prima, Syncfusion.DocIO.FormatType.Doc)
                If DEP Is Nothing Then Prima = String.Empty
                DEP = Nothing
                fst.Avanza(1)
                fst.Close()
                fst.Hide()
            End Using
        End If
        Call Set_Immagini3D(_immagini)
        Windows.Forms.Cursor.Current = Cursors.Default
        Return Prima
    End Function

End Class
