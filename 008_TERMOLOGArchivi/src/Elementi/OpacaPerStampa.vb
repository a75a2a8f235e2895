' Produces Word reports for one opaque structure or glazing element, either singly or as a batch
' appended to a TX Text Control document. The constructor loads the structure and its climate data
' and runs every calculation up front: the Glaser vapour check, the temperature factor and the
' drawing setup. Stampa then decides which sections to print, copies a fresh template into the
' working folder, fills it through Syncfusion DocIO mail-merge groups in stampaStrutturaSF or
' stampaVetriSF, and copies the filled file to NomeFileFinale. VerificaCondensaInterstiziale and
' CreaImmagini_Pressione_Temperatura must run before the condensation groups are merged, because
' those groups read the maxima fields and the monthly diagram files that these two methods
' produce. Stampa3D adds a second path: a hidden form renders a 3D preview, the preview is saved
' as a snapshot, and only then is Stampa(True) called.
Imports System.IO
Imports LOGICAL.Archivio
Imports LOGICAL.Strumenti
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.GestoreTxtControl

Namespace Elementi
''' <summary>
''' Each instance serves one structure id. The calculation state built in the constructor is read by
''' Stampa and its helpers, and the per-instance fields (maxima, pPrimoFile, the 3D form) belong to
''' that structure alone.
''' </summary>
Public Class OpacaPerStampa

    ''' <summary>
    ''' The loaded structure. Every merged table reads its values, and its Materiali list sets the
    ''' layer order that the letters, node indexes and diagrams all follow.
    ''' </summary>
    Public Property opaca As Opaca

#Region "Variabili"
    ''' <summary>
    ''' Glaser results, computed once in the constructor. Its arrays are indexed as (month 0..11,
    ''' node), where node 0 is the side labelled "Interno" and node Materiali.Count is the side
    ''' labelled "Esterno". They feed the pressure and temperature tables and the monthly diagrams.
    ''' </summary>
    Private pVerificaDiGlaser As TERMOLOG.Archivi.Glaser.VerificaGlaser
    ''' <summary>
    ''' Drawing helper used by the monthly diagrams. It gets its type, orientation and Materiali
    ''' from opaca in the constructor, and its Materiali.Count bounds the loops of the pressure and
    ''' temperature tables.
    ''' </summary>
    Private pDisegnoOpaca As TERMOLOG.Archivi.Draw.DrawOpaca
    Private progettoCorrente As clProgetto

    ''' <summary>
    ''' Climate data of the municipality named in opaca.ComuneSfasamento. Only the Scheda_inerzia
    ''' row reads it, for the worst month, mean temperature, summer maximum, daily range and peak
    ''' irradiance.
    ''' </summary>
    Private pcomuneSfasamento As Comune

    ''' <summary>
    ''' Outcome text of the interstitial condensation check. VerificaCondensaInterstiziale writes
    ''' it, and it is printed in the EsitoVerCondIntStr column of the conclusion group.
    ''' </summary>
    Private pesitoVerificaCondensaInterstiziale As String


    ''' <summary>
    ''' Scratch value holding the accumulated condensation of the (month, node) being examined; both
    ''' passes of VerificaCondensaInterstiziale reuse it.
    ''' </summary>
    Private Ma As Single
    ''' <summary>
    ''' Largest accumulated condensation found over all months and nodes. As a field it starts at 0,
    ''' so only strictly positive values can become the maximum. While it is 0, the conclusion row
    ''' shows no month and no interface.
    ''' </summary>
    Private Ma_massima As Single
    ''' <summary>
    ''' Node index of Ma_massima. It is declared Single but holds a whole index, which
    ''' EtichettaInterfaccia turns into a label.
    ''' </summary>
    Private NStrato_Ma_massima As Single
    ''' <summary>
    ''' Month name of Ma_massima from MonthName. It is "-" until a positive value is found.
    ''' </summary>
    Private mese_Ma_massima As String
    ''' <summary>
    ''' Interface label for accumulated condensation. It comes either from the first node that fails
    ''' the acceptance test or, when every node passes, from NStrato_Ma_massima.
    ''' </summary>
    Private interfaccia_Ma_massima As String

    ''' <summary>
    ''' Accumulation limit. It is passed with each node to ClGlobal.CondensaAccettabile, and printed
    ''' with four decimals as VapIntMensLim and inside the excessive-condensation message.
    ''' </summary>
    Private MA_limite As Double

    ''' <summary>
    ''' Scratch value holding the monthly condensation formation of the (month, node) being
    ''' examined.
    ''' </summary>
    Private Gc As Single
    ''' <summary>
    ''' Largest monthly formation value. Like Ma_massima it starts at 0, so when nothing forms the
    ''' conclusion prints 0.0000 and no interface.
    ''' </summary>
    Private Gc_massima As Single
    ''' <summary>
    ''' Node index of Gc_massima, turned into a label as soon as a new maximum is recorded.
    ''' </summary>
    Private NStrato_Gc_massima As Single
    ''' <summary>
    ''' Month name of Gc_massima. It is printed after the interface as "&lt;interface&gt; nel mese
    ''' di &lt;month&gt;".
    ''' </summary>
    Private mese_Gc_massima As String
    Private interfaccia_Gc_massima As String
    ''' <summary>
    ''' False until AggiungiFile has loaded its first file. After that, each call appends after a
    ''' page break instead of replacing the content.
    ''' </summary>
    Private pPrimoFile As Boolean = False
    ''' <summary>
    ''' Whether a transmittance check is required for this structure, set in the constructor. It
    ''' affects the U limit and the OK/NO outcome only when printing attachments.
    ''' </summary>
    Private pRichiestaVerifica As Boolean
    ''' <summary>
    ''' Working folder for template copies and the drawing helpers. Outside archive work it also
    ''' holds the final document and the inertia diagram.
    ''' </summary>
    Private pfolderTemp As String
#End Region

#Region "Durante stampa su archivio"
    ''' <summary>
    ''' Hidden 3D preview control, used only during Stampa3D. WithEvents lets disegno3DGenerato
    ''' handle its disegnoCompletato event.
    ''' </summary>
    Private WithEvents ctrDisegnoOpaca3D1 As ctrPreviewStruttura
    ''' <summary>
    ''' Invisible host form, shown modally while the 3D preview renders. disegno3DGenerato closes
    ''' and disposes it.
    ''' </summary>
    Private formrender As Form
#End Region

    ''' <summary>
    ''' Does all the calculation at construction time, so the print methods only format results.
    ''' Because of On Error Resume Next, a failure in any step, such as a missing record, is skipped
    ''' silently. Later steps then run on whatever partial data exists, and the caller gets no
    ''' exception.
    ''' </summary>
    Public Sub New(Id As Integer, nomeDb As String, _progettoCorrente As clProgetto, _StoStampandoAllegati As Boolean, _ScelgoCosaStampare As Boolean, folder As String)
        On Error Resume Next

        ' The folder is stored first because the Opaca and DrawOpaca constructors below both
        ' receive it.
        pfolderTemp = folder
        Me.StoStampandoAllegati = _StoStampandoAllegati
        Me.ScelgoCosaStampare = _ScelgoCosaStampare

        Me.progettoCorrente = _progettoCorrente

        ' Loads the structure row with this Id from nomeDb; everything later in the class reads
        ' this object.
        opaca = New Opaca(progettoCorrente, pfolderTemp)
        opaca.RetrieveFromId(nomeDb, Id, True, Nothing)

        'Calcola costanti climatiche


        pcomuneSfasamento = New Comune
        ' The municipality is looked up in Programma.Nome_db, the program's own database, not in
        ' nomeDb where the structure came from.
        pcomuneSfasamento.RetrieveFromDbSqlCE(opaca.ComuneSfasamento, Programma.Nome_db)

        ' The Glaser check needs both the structure and its climatic conditions assigned before
        ' Calcola. Its result arrays stay on pVerificaDiGlaser for the whole life of the instance.
        pVerificaDiGlaser = New TERMOLOG.Archivi.Glaser.VerificaGlaser
        pVerificaDiGlaser.LaStruttura = opaca
        pVerificaDiGlaser.LeCC = opaca.CC
        pVerificaDiGlaser.Calcola()

        ' Runs after the Glaser calculation, so every computed value is in place before any Stampa
        ' call.
        opaca.CalcolaFattoreTemperatura()

        'inizializzo il disegno
        pDisegnoOpaca = New TERMOLOG.Archivi.Draw.DrawOpaca(progettoCorrente, pfolderTemp)
        ' The drawing gets the same type, orientation and layers as the structure, so the diagrams
        ' in CreaImmagini_Pressione_Temperatura line up with the Glaser nodes.
        pDisegnoOpaca.Tipo = opaca.Tipo
        pDisegnoOpaca.Orientamento = opaca.Orientamento
        pDisegnoOpaca.Materiali = opaca.Materiali

        ' Archive work always requests the check. Otherwise the requirement comes from
        ' md_VerificheDiLegge. Structures dispersing toward an adjacent heated building use the
        ' internal-partition rule, and all others use the general structure rule.
        If opaca.LavoroSuArchivio Then
            pRichiestaVerifica = True
        Else
            ' Both sides are lowered, so the comparison with the enum's text ignores case.
            If opaca.DisperdeVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO).ToLower Then
                pRichiestaVerifica = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_PartizioniInterne
            Else
                pRichiestaVerifica = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
            End If
        End If

    End Sub

    ''' <summary>
    ''' Batch entry that appends every used opaque, non-transparent structure of the project to
    ''' txText. Old Struttura_* documents are deleted first. Each matching structure then gets its
    ''' own OpacaPerStampa with flags taken from the project settings, is printed to a .doc, and is
    ''' appended with AccodaFile. The optional progress bar advances once per structure, and ucredil
    ''' forces the stratigraphy and transmittance sections on.
    ''' </summary>
    Public Shared Sub AllegaTuttiUtilizzati(progettoCorrente As clProgetto, folderTemp As String, txText As TXTextControl.TextControl, Optional pg As ProgressBar = Nothing, Optional ucredil As Boolean = False)
        On Error Resume Next
        ' Number of structures that will be appended. It is decremented before each one, so when
        ' it matches the loop's filter it reaches 0 exactly at the last structure. That
        ' structure's AccodaFile call then gets True as its last argument.
        Dim fileInclusi As Integer = progettoCorrente.IstanzaProprieta.ContaOpacheNonVetro_Utilizzate()

        If fileInclusi > 0 Then
            ' The page break separates earlier content from the structure sheets, and is inserted
            ' only when at least one sheet follows.
            InterruzionePagina(txText)
        End If

        ' Removes Struttura_* files left in the same folder by an earlier run, since Stampa writes
        ' Struttura_<Id>.doc there when not working on the archive.
        For Each f As String In Directory.GetFiles(folderTemp, "Struttura_*" & puntoESTENSIONE_DOC)
            File.Delete(f)
        Next

        ' If none of these three project flags is set, stratigraphy is forced on and written back
        ' to the project, so at least one section is printed. The transmittance flag is not part
        ' of this test.
        If Not progettoCorrente.L10_stampa_OpacheStratigrafia AndAlso Not progettoCorrente.L10_stampa_OpacheVerificaTermoigrometrica AndAlso
        Not progettoCorrente.L10_stampa_OpacheVerificaInerziaTermica Then
            progettoCorrente.L10_stampa_OpacheStratigrafia = True
        End If

        ' Project structures are held 1-based, from 1 to gb_numStrutture.
        For c01 As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            ' Only opaque structures and opaque structures with an opening qualify.
            If progettoCorrente.IstanzaProprieta.gb_Strutture(c01).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse progettoCorrente.IstanzaProprieta.gb_Strutture(c01).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then

                ' Transparent elements are skipped in the batch.
                If Not progettoCorrente.IstanzaProprieta.gb_Strutture(c01).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then

                    ' Unused structures are skipped and leave the counter unchanged.
                    If progettoCorrente.IstanzaProprieta.gb_Strutture(c01).utilizzata Then
                        ' Decremented before printing, so the value passed to AccodaFile below is
                        ' 0 for the last structure.
                        fileInclusi -= 1
                        ' Refresh repaints the bar at once, since the loop keeps the UI thread
                        ' busy until the whole batch ends.
                        If pg IsNot Nothing Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If


                        ' StoStampandoAllegati True makes the sections also depend on each
                        ' structure's own siTrasm, siGlaser and siSfasa. ScelgoCosaStampare True
                        ' keeps the flags set below, instead of letting Stampa overwrite them from
                        ' the structure. The database is the current report database in
                        ' folderTemp.
                        Dim eleStamp As New OpacaPerStampa(progettoCorrente.IstanzaProprieta.gb_Strutture(c01).id, Programma.Nome_dbRelazioneCorrente(folderTemp), progettoCorrente, True, True, folderTemp)
                        ' ucredil turns stratigraphy and transmittance on whatever the project
                        ' flags say. For example, with L10_stampa_OpacheVerificaTrasmittanza False
                        ' and ucredil True, the flag becomes True.
                        eleStamp.boolStampa_Stratigrafia = If(progettoCorrente.L10_stampa_OpacheStratigrafia, True, ucredil)
                        eleStamp.boolStampa_Struttura_Verifica = If(progettoCorrente.L10_stampa_OpacheVerificaTrasmittanza, True, ucredil)
                        ' The vapour and inertia sections follow the project flags only; ucredil
                        ' has no effect on them.
                        eleStamp.boolStampa_Struttura_vapore = progettoCorrente.L10_stampa_OpacheVerificaTermoigrometrica
                        eleStamp.boolStampa_Struttura_Inerzia = progettoCorrente.L10_stampa_OpacheVerificaInerziaTermica
                        ' False means there is no 3D snapshot, so stampaStrutturaSF draws the
                        ' structure image itself with OpacaPerDisegno.
                        eleStamp.Stampa(False)

                        ' Appends the filled document. The last argument is True only when the
                        ' counter has reached 0.
                        AccodaFile(txText, eleStamp.NomeFileFinale, fileInclusi = 0)

                        eleStamp = Nothing
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loads the first file into txText with CaricaFile, and appends every later one after a page
    ''' break, tracked by pPrimoFile. The state is per instance, so a new OpacaPerStampa starts
    ''' again with a load.
    ''' </summary>
    Private Sub AggiungiFile(txText As TXTextControl.TextControl, nomeTemplate As String)
        On Error Resume Next

        If Not pPrimoFile Then
            CaricaFile(txText, nomeTemplate, False)
        Else
            InterruzionePagina(txText)
            AccodaFile(txText, nomeTemplate, True)
        End If
        pPrimoFile = True
    End Sub

    ''' <summary>
    ''' Inserts the Scheda_strutture_verifica template at the current selection. It then empties
    ''' every "fine" marker field inside the inserted part and moves the caret there, so later
    ''' content continues at that point.
    ''' </summary>
    Public Sub Stampa_VerificaU(ByRef txText As TXTextControl.TextControl)
        On Error Resume Next


        On Error Resume Next

        Dim PifNomeTempl As String
        Dim currLen As Integer
        Dim CurrField As TXTextControl.ApplicationField

        PifNomeTempl = Path.Combine(Programma.Folder_Templates, "Scheda_strutture_verifica.doc")
        ' The selection start before loading marks where the inserted template begins; fields
        ' earlier in the document are left untouched.
        currLen = txText.Selection.Start

        Dim lo As TXTextControl.LoadSettings = New TXTextControl.LoadSettings
        ' ApplicationFieldFormat decides which document fields are imported as ApplicationFields.
        ' The loop below can only find the "fine" marker if it is imported that way.
        lo.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)


        ' The stream type follows the template's extension. With the fixed .doc name above, the
        ' MSWord branch is the one taken.
        If PifNomeTempl.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(PifNomeTempl, TXTextControl.StreamType.WordprocessingML, lo)
        Else
            txText.Selection.Load(PifNomeTempl, TXTextControl.StreamType.MSWord, lo)
        End If

        Dim deTemp As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator

        deTemp = txText.ApplicationFields.GetEnumerator

        Do While deTemp.MoveNext()
            CurrField = CType(deTemp.Current, TXTextControl.ApplicationField)
            ' Fields positioned before currLen belong to earlier content and are ignored.
            If CurrField.Start >= currLen Then

                ' The first field parameter names the marker. Both sides are upper-cased, so
                ' "fine", "FINE" and "Fine" all match.
                Select Case CurrField.Parameters(0).ToUpper

                    ' The marker text is cleared and the caret is collapsed at its start. With
                    ' several markers, the caret ends at the last one enumerated.
                    Case "fine".ToUpper
                        CurrField.Text = ""
                        txText.Selection.Start = CurrField.Start
                        txText.Selection.Length = 0

                End Select
            End If
        Loop

    End Sub
    '''<summary>
    ''' Estrae il valore del limite di trasmittanza in base al fatto che si trovi al di sotto di un vano non riscaldato/esterno od altro
    '''</summary>
    '''<remarks></remarks>
    Private Function Yie_limite(copertura As Boolean) As Double
        ' Returns the roof limit when copertura is True and the limit for other structures
        ' otherwise. Callers pass pOrientaStruttura, which is True for a horizontal or inclined
        ' disposition.
        On Error Resume Next

        If copertura Then
            Return ElencoStrutturePerVerifica.Ylimite_Copertura_Legge90
        Else
            Return ElencoStrutturePerVerifica.Ylimite_AltreStrutture_Legge90
        End If
    End Function

    ''' <summary>
    ''' Renders the 3D preview of the structure in an invisible dialog so a snapshot can be taken.
    ''' Struttura must be set before New_Load. The printing itself happens later, in
    ''' disegno3DGenerato, once the control reports that drawing is complete.
    ''' </summary>
    Public Sub Stampa3D()
        ctrDisegnoOpaca3D1 = New ctrPreviewStruttura()
        ctrDisegnoOpaca3D1.Dock = DockStyle.Fill
        formrender = New Form
        formrender.Size = New Size(1019, 574)
        ' Opacity 0 keeps the dialog invisible while the control still gets a real window to
        ' render into.
        formrender.Opacity = 0
        formrender.Controls.Add(ctrDisegnoOpaca3D1)
        ctrDisegnoOpaca3D1.BringToFront()
        ctrDisegnoOpaca3D1.soloStampa = True
        ctrDisegnoOpaca3D1.Struttura = opaca
        ctrDisegnoOpaca3D1.New_Load(opaca.NomeDB)
        ' ShowDialog blocks, so this call returns only after disegno3DGenerato has printed and
        ' closed the form.
        formrender.ShowDialog()

    End Sub

    ''' <summary>
    ''' Runs when the preview finishes drawing: it saves the snapshot, prints, tears down the
    ''' control and form, and raises stampa3DCompletata. The snapshot path, ss&lt;Id&gt;.bmp in
    ''' Folder_Immagini, is the path stampaStrutturaSF reads when immagine3d is True. That is how
    ''' the 3D image reaches the document.
    ''' </summary>
    Private Sub disegno3DGenerato() Handles ctrDisegnoOpaca3D1.disegnoCompletato
        Dim data As String = System.IO.Path.Combine(Programma.Folder_Immagini, "ss" & opaca.Id & ".bmp")
        ctrDisegnoOpaca3D1.scattaAnteprima(data)
        ' Must follow scattaAnteprima so the snapshot file exists. True stops stampaStrutturaSF
        ' from overwriting the snapshot with a 2D drawing.
        Stampa(True)
        ' The control is removed and disposed before the form is closed; Close ends the ShowDialog
        ' call in Stampa3D.
        formrender.Controls.Remove(ctrDisegnoOpaca3D1)
        ctrDisegnoOpaca3D1.Dispose()
        ctrDisegnoOpaca3D1 = Nothing
        formrender.Close()
        formrender.Dispose()
        formrender = Nothing
        ' Raised last, when the document is already written and the form released.
        RaiseEvent stampa3DCompletata()
    End Sub

#Region "Dati per stampa CESSIONE CREDITO"
    ''' <summary>
    ''' Target path of the filled document. When it is left empty, Stampa builds it from the folder,
    ''' a Struttura_ or Vetro_ prefix and the structure Id.
    ''' </summary>
    Public Property NomeFileFinale As String
    ''' <summary>
    ''' When True, the transmittance, Glaser and inertia sections also need the structure's own
    ''' siTrasm, siGlaser and siSfasa, and the U limit and outcome depend on pRichiestaVerifica.
    ''' </summary>
    Public Property StoStampandoAllegati As Boolean
    ''' <summary>
    ''' When False, Stampa replaces the section flags with the structure's own settings. When True,
    ''' it keeps whatever the caller set.
    ''' </summary>
    Public Property ScelgoCosaStampare As Boolean


    ''' <summary>
    ''' Stratigraphy starts True; the other section flags start False.
    ''' </summary>
    Public Property boolStampa_Stratigrafia As Boolean = True
    Public Property boolStampa_Struttura_Verifica As Boolean
    Public Property boolStampa_Struttura_vapore As Boolean

    Public Property boolStampa_Struttura_Inerzia As Boolean
    Public Property boolStampa_Struttura_Acustica As Boolean

    ''' <summary>
    ''' Raised by disegno3DGenerato after the 3D-based print is complete.
    ''' </summary>
    Public Event stampa3DCompletata()
#End Region


    ''' <summary>
    ''' Resolves the section flags, fills a fresh copy of the right template and copies it to
    ''' NomeFileFinale. Every section lives in that one template, so a document is produced only
    ''' when boolStampa_Stratigrafia is True. Otherwise the list stays empty and any existing final
    ''' file is just deleted.
    ''' </summary>
    Public Sub Stampa(Optional immagine3d As Boolean = False)
        On Error Resume Next
        Dim PifNomeTemplDest As String
        Dim listaFileDaAccodare As New List(Of String)

        ' Without a caller choice, the sections follow the structure: siTrasm, siGlaser,
        ' CalcolaAcustica and siSfasa.
        If ScelgoCosaStampare = False Then
            boolStampa_Struttura_Verifica = opaca.siTrasm
            boolStampa_Struttura_vapore = opaca.siGlaser
            boolStampa_Struttura_Acustica = opaca.CalcolaAcustica
            boolStampa_Struttura_Inerzia = opaca.siSfasa
        End If

        ' When AbilitatoProgettista(True) is False and the project is neither SuperBonus nor
        ' SoloBonusFiscali, the three verification sections are switched off, leaving at most
        ' stratigraphy.
        If Not AbilitazioneCache.Cache.AbilitatoProgettista(True) Then
            If Not progettoCorrente.SuperBonus AndAlso Not progettoCorrente.SoloBonusFiscali Then
                boolStampa_Struttura_Verifica = False
                boolStampa_Struttura_vapore = False
                boolStampa_Struttura_Inerzia = False
            End If

        End If

        ' If all four flags end up False, stratigraphy is forced on so the document is never
        ' empty. boolStampa_Struttura_Acustica does not count here.
        If boolStampa_Stratigrafia = False And boolStampa_Struttura_Verifica = False And boolStampa_Struttura_vapore = False And boolStampa_Struttura_Inerzia = False Then
            boolStampa_Stratigrafia = True
        End If

        If boolStampa_Stratigrafia Then

            ' Transparent elements are recognised by their Tipo text, compared without regard to
            ' case.
            If opaca.Tipo.ToLower = "Elemento trasparente".ToLower Then
                ' Ug must be calculated before stampaVetriSF reads VETRO_calcoloUg.
                opaca.Calcola_Vetro_Ug()



                ' The template is copied anew each time because the fill method saves over the
                ' copy. Deleting first and copying with overwrite ensure that no earlier fill
                ' survives.
                PifNomeTemplDest = Path.Combine(pfolderTemp, "Scheda_vetri_sf.doc")
                If File.Exists(PifNomeTemplDest) Then File.Delete(PifNomeTemplDest)
                File.Copy(Path.Combine(Programma.Folder_Templates, "Scheda_vetri_sf.doc"), PifNomeTemplDest, True)

                ' Fills the copy in place; the filled copy is the document to deliver.
                stampaVetriSF(PifNomeTemplDest)
                ' Added only if the copy exists, so a failed copy leaves the list empty.
                If File.Exists(PifNomeTemplDest) Then listaFileDaAccodare.Add(PifNomeTemplDest)

            Else
                PifNomeTemplDest = Path.Combine(pfolderTemp, "Scheda_struttura_strati_SF.doc")
                If File.Exists(PifNomeTemplDest) Then File.Delete(PifNomeTemplDest)
                File.Copy(Path.Combine(Programma.Folder_Templates, "Scheda_struttura_strati_SF.doc"), PifNomeTemplDest, True)

                ' immagine3d tells the filler to keep the 3D snapshot rather than redraw the
                ' structure.
                stampaStrutturaSF(PifNomeTemplDest, immagine3d)

                If File.Exists(PifNomeTemplDest) Then listaFileDaAccodare.Add(PifNomeTemplDest)

            End If
        End If

        ' Default name: archive work writes to Folder_StampeArchivio, otherwise the file goes to
        ' the working folder. For example, an opaque structure with Id 42, not archive work, gives
        ' <working folder>\Struttura_42.doc, the pattern AllegaTuttiUtilizzati cleans up.
        If _NomeFileFinale = "" Then
            Dim foldero As String
            If opaca.LavoroSuArchivio Then
                foldero = Programma.Folder_StampeArchivio
            Else
                foldero = pfolderTemp
            End If
            Dim s02 As String = "Struttura_"

            If opaca.Tipo.ToLower = "Elemento trasparente".ToLower Then
                s02 = "Vetro_"
            End If

            _NomeFileFinale = System.IO.Path.Combine(foldero, s02 & opaca.Id.ToString & ".doc")
        End If
        ' File.Copy below does not overwrite, so any existing final file is removed first.
        If System.IO.File.Exists(_NomeFileFinale) Then System.IO.File.Delete(_NomeFileFinale)
        If listaFileDaAccodare.Count > 0 Then
            ' The list holds at most one file here, and that entry becomes the final document.
            System.IO.File.Copy(listaFileDaAccodare(0), _NomeFileFinale)
        End If
    End Sub

    ''' <summary>
    ''' Fills the opaque-structure template group by group with DocIO mail merge. Each group is a
    ''' DataSet table whose name matches a region of the template. A table without rows makes
    ''' RemoveEmptyGroup drop that region, which is how disabled sections disappear. Order matters:
    ''' the grids are filled first and, for vapour printing, the diagrams and condensation maxima
    ''' are computed before the groups that read them. The result is saved over the template copy.
    ''' </summary>
    Private Sub stampaStrutturaSF(template As String, immagine3d As Boolean)
        On Error Resume Next

        ' These grids must be filled before the condensation tables read grigliaCondInterstiziale,
        ' its comment and grigliaCondSuperficiale.
        opaca.Riempi_grigliaRiepilogoStruttura()
        opaca.Riempi_grigliaCondInterstiziale()
        opaca.Riempi_grigliaCondSuperficiale()


        ' The twelve monthly diagrams and the condensation maxima are computed only when the
        ' vapour section is printed; the Glaser groups below read both.
        If boolStampa_Struttura_vapore Then
            'creo le immagini per sfondare il limite delle 10 sezioni in word
            CreaImmagini_Pressione_Temperatura()
            VerificaCondensaInterstiziale()
        End If

        ' CCGlaserOLD holds "|"-separated values for the Scheda_glaser row, which reads indexes 0
        ' to 7.
        Dim pRecord As Object = Split(opaca.CCGlaserOLD, "|")
        ' ReDim without Preserve replaces the array. A string with fewer than eight parts
        ' therefore prints all eight cells blank rather than partial values.
        If UBound(pRecord) < 7 Then ReDim pRecord(7)
        ' True for a horizontal or inclined disposition; it selects the roof limit in Yie_limite.
        Dim pOrientaStruttura = ((opaca.Disposizione.ToLower = "orizzontale") Or (opaca.Disposizione.ToLower = "inclinata"))

        Dim myDocument As Syncfusion.DocIO.DLS.WordDocument
        myDocument = New Syncfusion.DocIO.DLS.WordDocument
        myDocument.Open(template, Syncfusion.DocIO.FormatType.Doc)
        ' Empty groups and paragraphs are removed, unmatched fields are cleared, and no field
        ' mapping is used. DataSet column names must therefore equal the template field names.
        myDocument.MailMerge.RemoveEmptyGroup = True
        myDocument.MailMerge.RemoveEmptyParagraphs = True
        myDocument.MailMerge.ClearFields = True
        myDocument.MailMerge.MappedFields.Clear()

        ' Reused for every group: it is cleared, then given one DictionaryEntry whose key is the
        ' group and table name.
        Dim ItemArray As New ArrayList
        Dim dataset As DataSet
        Dim de As DictionaryEntry
        '--------------------------------------------------------------------------- 
        '----            SCHEDA DISEGNO STRUTTURA    
        '---------------------------------------------------------------------------            
        Dim nometipoStruttura, nomeStrutturaDirezione As String

        dataset = New DataSet
        ' The image group has one Image column, and a single row carries the drawing.
        dataset.Tables.Add("immagine")
        dataset.Tables("immagine").Columns.Add("DisegnoStratiStrutt", GetType(System.Drawing.Image))

        ItemArray.Clear()
        de = New DictionaryEntry("immagine", String.Empty)
        ItemArray.Add(de)

        Dim nomeFileDis As String

        ' A user-chosen image comes from the image archive. DXF and DWG files are replaced by an
        ' 85 by 85 preview, whose path AnteprimaDXFDWG returns.
        If Not opaca.Immagine = "" Then
            nomeFileDis = Path.Combine(Programma.Folder_ArchiviImmagini, opaca.Immagine)
            If nomeFileDis.ToLower.EndsWith(".dxf") Or nomeFileDis.ToLower.EndsWith(".dwg") Then
                Dim st1 As String = Immagini.AnteprimaDXFDWG(85, 85, nomeFileDis)
                nomeFileDis = st1
            End If

        Else

            ' Without a user image, the drawing is ss<Id>.bmp. When immagine3d is True that file
            ' is the 3D snapshot already saved; otherwise OpacaPerDisegno draws the structure into
            ' it.
            nomeFileDis = Path.Combine(Programma.Folder_Immagini, "ss" & opaca.Id & ".bmp")


            If Not immagine3d Then
                With New OpacaPerDisegno(opaca.Id, opaca.NomeDB, progettoCorrente, pfolderTemp)
                    .DisegnaSuFile(nomeFileDis)
                End With
            End If


        End If
        ' No row is added when the file is missing, so the image region is removed rather than
        ' shown as an empty frame.
        If File.Exists(nomeFileDis) Then dataset.Tables("immagine").Rows.Add(Immagini.CaricaImmagine(nomeFileDis))
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        '--------------------------------------------------------------------------- 
        '----            SCHEDA STRUTTURA    
        '---------------------------------------------------------------------------
        dataset = New DataSet
        'SCHEDA STRUTTURA
        'Alimento il dataset comprendende il recordset e la tabella nominati 
        dataset.Tables.Add("Scheda_struttura")
        dataset.Tables("Scheda_struttura").Columns.Add("NomeStruttura", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("TipoStrutt", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("DirezStrutt", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("TrasmStrutt", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("SpStrutt", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("ResStrutt", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("MassaStrutt", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("DescStr", GetType(System.String))
        ItemArray.Clear()
        'Dichiaro un elemento di tipo Dictionary che istanzio tramite i valori del dataset
        'appena compilato che aggiungo ad ItemArray
        de = New DictionaryEntry("Scheda_struttura", String.Empty)
        ItemArray.Add(de)

        nometipoStruttura = ""
        If opaca.Tipo <> "" Then
            ' A Parete lying horizontal or inclined is labelled Copertura, and a transparent
            ' element is labelled Vetro. Any other type prints its own Tipo text.
            If opaca.Tipo.ToLower = "Parete".ToLower And (opaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE Or opaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA) Then
                nometipoStruttura = "Copertura"
            Else
                Select Case opaca.Tipo.ToLower

                    Case "Elemento trasparente".ToLower
                        nometipoStruttura = "Vetro"
                    Case Else
                        nometipoStruttura = opaca.Tipo
                End Select
            End If
        End If


        nomeStrutturaDirezione = ""
        ' Orientations other than the three listed leave the direction empty.
        Select Case opaca.Orientamento
            Case Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA
                nomeStrutturaDirezione = "Inclinata"
            Case Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                nomeStrutturaDirezione = "Orizzontale"
            Case Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
                nomeStrutturaDirezione = "Verticale"

        End Select

        ' The resistance column is 1/U; for example, U = 0.250 prints 4.000. Numbers use the
        ' current culture's separators, and the mass uses MassaTotale(False).
        dataset.Tables("Scheda_struttura").Rows.Add(
            IIf(opaca.Nome <> "", opaca.Nome, ""),
            nometipoStruttura,
            nomeStrutturaDirezione,
            Format(opaca.U, "#,##0.000"),
            Format(opaca.Spessore, "#,##0.0"),
            Format(1 / opaca.U, "#,##0.000"),
            Format(opaca.MassaTotale(False), "#,##0"),
            IIf(opaca.Note <> "", opaca.Note, ""))
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        '--------------------------------------------------------------------------- 
        '----            SCHEDA STRATIGRAFIA    
        '---------------------------------------------------------------------------
        dataset = New DataSet
        'SCHEDA STRATIGRAFIA        
        'Alimento il dataset comprendende il recordset e la tabella nominati 
        dataset.Tables.Add("Stratigrafia")
        dataset.Tables("Stratigrafia").Columns.Add("Stratigrafia", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("strato", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("spessore", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("lambda", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("resistenza", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("densita", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("capacita", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("mu_a", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("mu_u", GetType(System.String))

        ItemArray.Clear()
        de = New DictionaryEntry("Stratigrafia", String.Empty)
        ItemArray.Add(de)

        ' Without layers no rows are added, not even the total, so the group is removed.
        If opaca.Materiali.Count > 0 Then
            Dim contaLettere As Integer = 1
            For Each pMateriale In opaca.Materiali

                ' Tipo 0 layers print no letter and dashes, and their resistance is 1/Lambda. The
                ' others get letters A, B, ... and a resistance of thickness in mm / 1000 /
                ' Lambda; for example, 300 mm with Lambda 0.500 gives 0.600.
                dataset.Tables("Stratigrafia").Rows.Add(
                    IIf(pMateriale.Tipo = 0, "", Chr(64 + contaLettere)),
                    pMateriale.Nome,
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.Spessore, "#,##0.0")),
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.Lambda, "#,##0.000")),
                    Format(IIf(pMateriale.Tipo = 0, 1 / pMateriale.Lambda, (pMateriale.Spessore / 1000) / pMateriale.Lambda), "#,##0.000"),
                    IIf(pMateriale.Tipo = 0, "-", Format(IIf(pMateriale.Ro = 0, "-", pMateriale.Ro), "#,##0")),
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.Capacita, "#,##0.00")),
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.MuA, "#,##0.0")),
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.MuU, "#,##0.0")))
                ' Letters advance only after non-Tipo-0 layers. With layers Tipo 0, brick,
                ' insulation, Tipo 0 the letters are "", A, B, "", the same lettering
                ' EtichettaInterfaccia uses.
                If pMateriale.Tipo <> 0 Then contaLettere += 1
            Next

            ' Closing TOTALE row, with the total thickness and the total resistance 1/U.
            dataset.Tables("Stratigrafia").Rows.Add(
                "", "TOTALE",
                Format(opaca.Spessore, "#,##0.0"),
                "",
                Format(1 / opaca.U, "#,##0.000"),
                "",
                "",
                "",
                "")
        End If
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        ' These overrides apply in order and the last one that matches wins. A SuperBonus project
        ' always ends True, SoloBonusFiscali otherwise forces True, and a project that is not
        ' SoloCERTIFICAZIONE is otherwise False.
        Dim boolVisControlloTrasm As Boolean = True
        If _StoStampandoAllegati Then
            boolVisControlloTrasm = opaca.siTrasm
        End If
        If Not progettoCorrente.SoloCERTIFICAZIONE Then
            boolVisControlloTrasm = False
        End If
        If progettoCorrente.SoloBonusFiscali Then
            boolVisControlloTrasm = True
        End If
        If progettoCorrente.SuperBonus Then
            boolVisControlloTrasm = True
        End If

        '--------------------------------------------------------------------------- 
        '----            SCHEDA VERIFICA TRASMITTANZA    
        '---------------------------------------------------------------------------
        dataset = New DataSet
        'SCHEDA VERIFICA TRASMITTANZA        
        'Alimento il dataset comprendende il recordset e la tabella nominati 
        dataset.Tables.Add("Verifica_trasmittanza")
        dataset.Tables("Verifica_trasmittanza").Columns.Add("ComStrVer", GetType(System.String))
        dataset.Tables("Verifica_trasmittanza").Columns.Add("ZonaStrVer", GetType(System.String))
        dataset.Tables("Verifica_trasmittanza").Columns.Add("TrasmStrutt", GetType(System.String))
        dataset.Tables("Verifica_trasmittanza").Columns.Add("UlimStr", GetType(System.String))
        dataset.Tables("Verifica_trasmittanza").Columns.Add("EsitoVerStr", GetType(System.String))
        dataset.Tables("Verifica_trasmittanza").Columns.Add("Riferimento", GetType(System.String))
        ItemArray.Clear()
        de = New DictionaryEntry("Verifica_trasmittanza", String.Empty)
        ItemArray.Add(de)


        ' "-" remains when no limit applies.
        Dim UlimiteTesto As String = "-"
        ' SuperBonus projects take the limit from the project's structure entry with the same id,
        ' computed by ULimiteStruttura. Since SuperBonus also forces boolVisControlloTrasm True,
        ' Get_ULimite does compute it.
        If progettoCorrente.SuperBonus Then

            Dim strutturaDati As clProprietaProgetto.STRUTTURA_STRUTTURE

            ' Linear search over the 1-based project structures; the first matching id wins.
            For conta As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                If progettoCorrente.IstanzaProprieta.gb_Strutture(conta).id = opaca.Id Then
                    strutturaDati = progettoCorrente.IstanzaProprieta.gb_Strutture(conta)
                    Exit For
                End If
            Next
            If Not IsNothing(strutturaDati) Then
                Dim pULimiteStrutturaDetrazioni As ULimiteStruttura

                ' Prepares the limit object for this structure under the "Detrazioni superbonus"
                ' label before the limit is computed.
                SettaIstanza_ULimite(pULimiteStrutturaDetrazioni, strutturaDati)
                UlimiteTesto = Format(Get_ULimite(pULimiteStrutturaDetrazioni, boolVisControlloTrasm), "#,##0.000")
            End If
        Else

            ' Outside attachment printing, the limit is shown whenever the structure has siTrasm.
            If _StoStampandoAllegati = False Then
                If opaca.siTrasm Then

                    UlimiteTesto = Format(opaca.Ulimite, "#,##0.000")

                End If
            Else
                ' In attachments, the limit also needs either the required check or the global
                ' L10_stampa_IsolamentoMostraVerificaU flag. This flag is read from ClGlobal.prog,
                ' not from progettoCorrente.
                If (pRichiestaVerifica Or ClGlobal.prog.L10_stampa_IsolamentoMostraVerificaU) And opaca.siTrasm Then
                    UlimiteTesto = Format(opaca.Ulimite, "#,##0.000")

                End If
            End If
        End If

        ' The row is added only when both the caller's flag and boolVisControlloTrasm are True.
        ' Otherwise the table is empty and the verification region is removed.
        If If(boolStampa_Struttura_Verifica, boolVisControlloTrasm, False) Then

            Dim esitoic As String = "-"
            ' The outcome is NO when U exceeds the limit and OK when U is equal or lower; for
            ' example, U 0.300 with a limit of 0.300 gives OK. It stays "-" when siTrasm is False.
            ' In attachments pRichiestaVerifica is also needed, but the global show flag used for
            ' the limit text is not.
            If _StoStampandoAllegati = False Then

                If opaca.siTrasm Then
                    If opaca.U > opaca.Ulimite Then
                        esitoic = "NO"
                    Else
                        esitoic = "OK"
                    End If
                End If
            Else
                If pRichiestaVerifica And opaca.siTrasm Then
                    If opaca.U > opaca.Ulimite Then
                        esitoic = "NO"
                    Else
                        esitoic = "OK"
                    End If
                End If
            End If

            Dim ricfi As String

            ' The reference line is a fixed text for SuperBonus. Otherwise it is the text of the
            ' limits file named in progettoCorrente.Limiti.
            If progettoCorrente.SuperBonus Then
                ricfi = "Decreto Requisiti Tecnici D.I. 06/08/2020 – Allegato E"
            Else
                ricfi = controlloStringaDaRegistrare(LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti), False)
            End If

            ' ZonaStrVer comes from the structure's zone index through Comune.DaIndexAZona.
            dataset.Tables("Verifica_trasmittanza").Rows.Add(
                IIf(opaca.ComuneSfasamento <> "", opaca.ComuneSfasamento, ""),
                Comune.DaIndexAZona(opaca.IndiceZona_Struttura),
                Format(opaca.U, "#,##0.000"),
                UlimiteTesto,
                esitoic,
                ricfi
            )
        End If
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        '--------------------------------------------------------------------------- 
        '----            SCHEDA VERIFICA TERMOIGROMETRICA    
        '--------------------------------------------------------------------------- 

        Dim boolVisControlloGlaser As Boolean = True

        ' In attachments, the Glaser section also needs the structure's siGlaser.
        If _StoStampandoAllegati Then
            boolVisControlloGlaser = opaca.siGlaser
        End If
        If boolStampa_Struttura_vapore And boolVisControlloGlaser Then

            dataset = New DataSet
            'Alimento il dataset comprendende il recordset e la tabella nominati 
            dataset.Tables.Add("tabTemp_glaser")
            dataset.Tables("tabTemp_glaser").Columns.Add("mese", GetType(System.String))
            dataset.Tables("tabTemp_glaser").Columns.Add("Ticond", GetType(System.String))
            dataset.Tables("tabTemp_glaser").Columns.Add("Fiicond", GetType(System.String))
            dataset.Tables("tabTemp_glaser").Columns.Add("Tecond", GetType(System.String))
            dataset.Tables("tabTemp_glaser").Columns.Add("Fiecond", GetType(System.String))
            dataset.Tables("tabTemp_glaser").Columns.Add("NCond", GetType(System.String))
            ItemArray.Clear()
            de = New DictionaryEntry("tabTemp_glaser", String.Empty)
            ItemArray.Add(de)
            ' One row per month, named by MonthName in the current culture. The internal relative
            ' humidity prints "-" when TipoCalcolo is 0.
            For i As Integer = 0 To 11

                dataset.Tables("tabTemp_glaser").Rows.Add(
                    MonthName(i + 1, False),
                    Format(opaca.CC.DatiMesiVerifica(i).Ti, "#,##0.0"),
                    IIf(opaca.CC.TipoCalcolo = 0, "-", Format(opaca.CC.DatiMesiVerifica(i).Fii, "#,##0.0")),
                    Format(opaca.CC.DatiMesiVerifica(i).Te, "#,##0.0"),
                    Format(opaca.CC.DatiMesiVerifica(i).Fie, "#,##0.0"),
                    Format(opaca.CC.DatiMesiVerifica(i).n, "#,##0.0")
                )
            Next
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            'riempimento tabella
            dataset = New DataSet

            dataset.Tables.Add("TabellaPressione")

            dataset.Tables("TabellaPressione").Columns.Add("TabellaPressione", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneGEN", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneFEB", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneMAR", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneAPR", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneMAG", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneGIU", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneLUG", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneAGO", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneSET", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneOTT", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneNOV", GetType(System.String))
            dataset.Tables("TabellaPressione").Columns.Add("PressioneDIC", GetType(System.String))
            ItemArray.Clear()
            de = New DictionaryEntry("TabellaPressione", String.Empty)
            ItemArray.Add(de)

            ' Letter counter for the pressure row labels, restarted at 1.
            Dim contaLettere As Integer = 1

            ' Count * 2 > 0 holds exactly when there is at least one layer.
            If pDisegnoOpaca.Materiali.Count * 2 > 0 Then
                ' Each step adds two rows: the vapour pressure with the node label, then the
                ' saturation pressure with an empty label. With layers Tipo 0, M1, M2, Tipo 0 the
                ' labels are Interno-Add, Add-A, A-B, B-Add.
                For j As Int16 = 0 To pDisegnoOpaca.Materiali.Count - 1
                    Dim tipPr As String
                    If j = 0 Then
                        If pDisegnoOpaca.Materiali(j).Tipo = 0 Then
                            tipPr = "Interno-Add"
                        Else
                            tipPr = "Interno-" & Chr(64 + contaLettere)
                            contaLettere += 1
                        End If

                    Else
                        If j = pDisegnoOpaca.Materiali.Count - 1 Then
                            If pDisegnoOpaca.Materiali(j).Tipo = 0 Then
                                tipPr = Chr(64 + contaLettere) & "-Add"
                            Else
                                tipPr = Chr(64 + contaLettere) & "-Esterno"
                            End If

                        Else
                            If j = pDisegnoOpaca.Materiali.Count Then
                                If pDisegnoOpaca.Materiali(j - 1).Tipo = 0 Then
                                    tipPr = "Add-Esterno"
                                Else
                                    tipPr = Chr(64 + contaLettere) & "-Esterno"
                                End If
                            Else
                                If pDisegnoOpaca.Materiali(j - 1).Tipo = 0 Then
                                    tipPr = "Add-" & Chr(64 + contaLettere)
                                Else
                                    tipPr = Chr(64 + contaLettere) & "-" & Chr(64 + contaLettere + 1)
                                    contaLettere += 1
                                End If
                            End If
                        End If
                    End If
                    ' When the first layer is Tipo 0, step 0 reads node 0 and each step j > 0
                    ' reads node j + 1, so node 1 is not printed. Otherwise step j reads node j.
                    If pDisegnoOpaca.Materiali(0).Tipo = 0 Then
                        If j = 0 Then
                            dataset.Tables("TabellaPressione").Rows.Add(
                          tipPr,
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(0, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(1, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(2, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(3, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(4, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(5, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(6, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(7, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(8, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(9, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(10, j), "#,##0.0"),
                       Format(pVerificaDiGlaser.PressioneVaporeStrato(11, j), "#,##0.0")
                       )
                            dataset.Tables("TabellaPressione").Rows.Add(
                                "",
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(0, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(1, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(2, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(3, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(4, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(5, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(6, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(7, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(8, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(9, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(10, j), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneSaturazioneStrato(11, j), "#,##0.0")
                            )
                        Else
                            dataset.Tables("TabellaPressione").Rows.Add(
                               tipPr,
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(0, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(1, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(2, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(3, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(4, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(5, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(6, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(7, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(8, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(9, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(10, j + 1), "#,##0.0"),
                            Format(pVerificaDiGlaser.PressioneVaporeStrato(11, j + 1), "#,##0.0")
                               )
                            dataset.Tables("TabellaPressione").Rows.Add(
                       "",
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(0, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(1, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(2, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(3, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(4, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(5, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(6, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(7, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(8, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(9, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(10, j + 1), "#,##0.0"),
                    Format(pVerificaDiGlaser.PressioneSaturazioneStrato(11, j + 1), "#,##0.0")
                       )



                        End If
                    Else
                        dataset.Tables("TabellaPressione").Rows.Add(
                         tipPr,
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(0, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(1, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(2, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(3, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(4, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(5, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(6, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(7, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(8, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(9, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(10, j), "#,##0.0"),
                      Format(pVerificaDiGlaser.PressioneVaporeStrato(11, j), "#,##0.0")
                      )
                        dataset.Tables("TabellaPressione").Rows.Add(
                   "",
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(0, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(1, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(2, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(3, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(4, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(5, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(6, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(7, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(8, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(9, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(10, j), "#,##0.0"),
                Format(pVerificaDiGlaser.PressioneSaturazioneStrato(11, j), "#,##0.0")
                   )
                    End If


                Next
            End If
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            'riempimento tabella
            dataset = New DataSet

            dataset.Tables.Add("TabellaTemp")


            dataset.Tables("TabellaTemp").Columns.Add("TabellaTemp", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempGEN", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempFEB", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempMAR", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempAPR", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempMAG", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempGIU", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempLUG", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempAGO", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempSET", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempOTT", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempNOV", GetType(System.String))
            dataset.Tables("TabellaTemp").Columns.Add("TempDIC", GetType(System.String))


            ItemArray.Clear()
            de = New DictionaryEntry("TabellaTemp", String.Empty)
            ItemArray.Add(de)

            contaLettere = 1

            If pDisegnoOpaca.Materiali.Count > 0 Then
                ' Temperature table with one row per node, j from 0 to Materiali.Count inclusive,
                ' so it has one row more than the pressure table. With the same layers as above
                ' the labels are Interno-Add, Add-A, A-B, B-Add, Add-Esterno.
                For j As Int16 = 0 To pDisegnoOpaca.Materiali.Count

                    Dim tipPr As String
                    If j = 0 Then
                        If pDisegnoOpaca.Materiali(j).Tipo = 0 Then
                            tipPr = "Interno-Add"
                        Else
                            tipPr = "Interno-" & Chr(64 + contaLettere)
                            contaLettere += 1
                        End If

                    Else
                        If j = pDisegnoOpaca.Materiali.Count - 1 Then
                            If pDisegnoOpaca.Materiali(j).Tipo = 0 Then
                                tipPr = Chr(64 + contaLettere) & "-Add"
                            Else
                                tipPr = Chr(64 + contaLettere) & "-Esterno"
                            End If

                        Else
                            If j = pDisegnoOpaca.Materiali.Count Then
                                If pDisegnoOpaca.Materiali(j - 1).Tipo = 0 Then
                                    tipPr = "Add-Esterno"
                                Else
                                    tipPr = Chr(64 + contaLettere) & "-Esterno"
                                End If
                            Else
                                If pDisegnoOpaca.Materiali(j - 1).Tipo = 0 Then
                                    tipPr = "Add-" & Chr(64 + contaLettere)
                                Else
                                    tipPr = Chr(64 + contaLettere) & "-" & Chr(64 + contaLettere + 1)
                                    contaLettere += 1
                                End If
                            End If
                        End If
                    End If

                    ' Row j reads node j for all twelve months.
                    dataset.Tables("TabellaTemp").Rows.Add(
                        tipPr,
                    Format(pVerificaDiGlaser.TemperaturaStrato(0, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(1, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(2, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(3, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(4, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(5, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(6, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(7, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(8, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(9, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(10, j), "#,##0.0"),
                    Format(pVerificaDiGlaser.TemperaturaStrato(11, j), "#,##0.0")
                )
                Next
            End If
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            dataset = New DataSet

            dataset.Tables.Add("CondensaInt")
            dataset.Tables("CondensaInt").Columns.Add("CondensaInt", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntGEN", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntFEB", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntMAR", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntAPR", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntMAG", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntGIU", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntLUG", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntAGO", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntSET", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntOTT", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntNOV", GetType(System.String))
            dataset.Tables("CondensaInt").Columns.Add("CondensaIntDIC", GetType(System.String))
            ItemArray.Clear()
            de = New DictionaryEntry("CondensaInt", String.Empty)
            ItemArray.Add(de)
            contaLettere = 1
            ' The interstitial grid has a label column plus two columns per interface, and each
            ' loop pass uses up three values of j. For example, ColCount 7 gives ((7-1)/2)*3-1 =
            ' 8. Passes at j = 2, 5 and 8 then print three interfaces, each as a name row, a Gc
            ' row and a Ma row.
            Dim temp_NumColonne As Integer = ((opaca.grigliaCondInterstiziale.ColCount - 1) / 2) * 3 - 1

            If temp_NumColonne > 0 Then
                For j As Int16 = 2 To temp_NumColonne
                    ' Grid row 1 holds the interface name in column 2*contaLettere. Rows 2 to 13
                    ' hold the monthly values: Gc in that column and Ma in the next.
                    dataset.Tables("CondensaInt").Rows.Add(
                        opaca.grigliaCondInterstiziale(1, (2 * contaLettere)).Text,
                        "",
                        "",
                        "",
                        "",
                        "",
                        "",
                        "",
                        "",
                        "",
                        "",
                        "",
                        ""
                    )
                    ' Advancing j inside the loop is what makes each pass cover three values of
                    ' the count.
                    j += 1
                    dataset.Tables("CondensaInt").Rows.Add(
                        "Gc [Kg/m²]",
                        opaca.grigliaCondInterstiziale(2, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(3, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(4, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(5, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(6, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(7, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(8, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(9, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(10, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(11, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(12, (2 * contaLettere)).Text,
                        opaca.grigliaCondInterstiziale(13, (2 * contaLettere)).Text
                    )
                    j += 1
                    dataset.Tables("CondensaInt").Rows.Add(
                        "Ma [Kg/m²]",
                        opaca.grigliaCondInterstiziale(2, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(3, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(4, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(5, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(6, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(7, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(8, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(9, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(10, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(11, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(12, 2 * contaLettere + 1).Text,
                        opaca.grigliaCondInterstiziale(13, 2 * contaLettere + 1).Text
                    )
                    ' Moves to the next interface, whose columns 2c and 2c+1 lie two to the right.
                    contaLettere += 1

                Next
            End If
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            'Fine Condensa Intertiziale

            dataset = New DataSet

            dataset.Tables.Add("Scheda_glaserConclusione")
            dataset.Tables("Scheda_glaserConclusione").Columns.Add("commentoCondensaInt", GetType(System.String))
            dataset.Tables("Scheda_glaserConclusione").Columns.Add("VapIntMensMax", GetType(System.String))
            dataset.Tables("Scheda_glaserConclusione").Columns.Add("InterfVapG", GetType(System.String))
            dataset.Tables("Scheda_glaserConclusione").Columns.Add("VapIntMensLim", GetType(System.String))
            dataset.Tables("Scheda_glaserConclusione").Columns.Add("VapIntAccMax", GetType(System.String))
            dataset.Tables("Scheda_glaserConclusione").Columns.Add("InterfVapM", GetType(System.String))
            dataset.Tables("Scheda_glaserConclusione").Columns.Add("EsitoVerCondIntStr", GetType(System.String))

            ItemArray.Clear()
            de = New DictionaryEntry("Scheda_glaserConclusione", String.Empty)
            ItemArray.Add(de)

            ' Gc_massima, its interface and its month come from VerificaCondensaInterstiziale.
            ' When nothing forms, the value prints 0.0000 and the interface is blank.
            Dim accognCI As String = interfaccia_Gc_massima
            Dim GmensMaxCI As String
            If Gc_massima > 0 Then
                GmensMaxCI = Format(Gc_massima, "0.0000")
                accognCI = interfaccia_Gc_massima & " nel mese di " & mese_Gc_massima

            Else
                GmensMaxCI = Format(Gc_massima, "0.0000")
                accognCI = ""

            End If


            ' Unlike Gc, the month of Ma_massima is appended to the value text, for example
            ' "0.0123 nel mese di <month>", and the interface goes in its own column. N4 gives
            ' four decimals in the current culture.
            Dim MamensMaxCI As String = (Ma_massima).ToString("N4")
            Dim accoMaCI As String


            If Ma_massima > 0 Then
                MamensMaxCI &= " nel mese di " & mese_Ma_massima
                accoMaCI = interfaccia_Ma_massima
            Else

                accoMaCI = ""
            End If

            dataset.Tables("Scheda_glaserConclusione").Rows.Add(
                IIf(opaca.Commento_grigliaCondInterstiziale <> "", opaca.Commento_grigliaCondInterstiziale, ""),
                GmensMaxCI,
                accognCI,
                MA_limite.ToString("N4"),
                MamensMaxCI,
                accoMaCI,
                IIf(pesitoVerificaCondensaInterstiziale <> "", pesitoVerificaCondensaInterstiziale, "")
                )
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            dataset = New DataSet
            dataset.Tables.Add("diagrammiPT")
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond1", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond2", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond3", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond4", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond5", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond6", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond7", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond8", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond9", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond10", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond11", GetType(System.Drawing.Image))
            dataset.Tables("diagrammiPT").Columns.Add("DiagrCond12", GetType(System.Drawing.Image))
            ItemArray.Clear()
            de = New DictionaryEntry("diagrammiPT", String.Empty)
            ItemArray.Add(de)

            ' Loads the twelve monthly diagrams written by CreaImmagini_Pressione_Temperatura,
            ' resized to 180. A missing file leaves that slot Nothing, so its cell stays empty.
            Dim nDiagr(11) As Image
            For j As Integer = 1 To 12

                nomeFileDis = Path.Combine(Programma.Folder_Immagini, "ss" & opaca.Id & "_" & j.ToString & ".bmp")

                If File.Exists(nomeFileDis) Then
                    nDiagr(j - 1) = Immagini.Ridimensiona(Immagini.CaricaImmagine(nomeFileDis), 180)
                End If

            Next

            dataset.Tables("diagrammiPT").Rows.Add(
            nDiagr(0),
            nDiagr(1),
            nDiagr(2),
            nDiagr(3),
            nDiagr(4),
            nDiagr(5),
            nDiagr(6),
            nDiagr(7),
            nDiagr(8),
            nDiagr(9),
            nDiagr(10),
            nDiagr(11)
            )
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            dataset = New DataSet
            dataset.Tables.Add("Condensa_sup")
            dataset.Tables("Condensa_sup").Columns.Add("CondensaSup", GetType(System.String))
            dataset.Tables("Condensa_sup").Columns.Add("Test", GetType(System.String))
            dataset.Tables("Condensa_sup").Columns.Add("Pressione_Esterna", GetType(System.String))
            dataset.Tables("Condensa_sup").Columns.Add("Variazione_pressione", GetType(System.String))
            dataset.Tables("Condensa_sup").Columns.Add("Pressione_interna", GetType(System.String))
            dataset.Tables("Condensa_sup").Columns.Add("Temperatura_interna", GetType(System.String))
            dataset.Tables("Condensa_sup").Columns.Add("Umidita_relativa", GetType(System.String))
            ItemArray.Clear()
            de = New DictionaryEntry("Condensa_sup", String.Empty)
            ItemArray.Add(de)

            ' The column mapping depends on the calculation type. Types 2 and 3 share one layout,
            ' type 1 prints "-" for the external pressure and the pressure change, and any other
            ' type adds no rows.
            If opaca.grigliaCondSuperficiale.RowCount > 0 Then
                For j As Int16 = 1 To opaca.grigliaCondSuperficiale.RowCount
                    Select Case opaca.CC.TipoCalcolo
                        Case 0
                            dataset.Tables("Condensa_sup").Rows.Add(
                            opaca.grigliaCondSuperficiale(j, 1).Text,
                            opaca.grigliaCondSuperficiale(j, 2).Text,
                            opaca.grigliaCondSuperficiale(j, 4).Text,
                            opaca.grigliaCondSuperficiale(j, 5).Text,
                            opaca.grigliaCondSuperficiale(j, 6).Text,
                            opaca.grigliaCondSuperficiale(j, 9).Text,
                            opaca.grigliaCondSuperficiale(j, 3).Text
                            )
                        Case 1
                            dataset.Tables("Condensa_sup").Rows.Add(
                                opaca.grigliaCondSuperficiale(j, 1).Text,
                                opaca.grigliaCondSuperficiale(j, 2).Text,
                                "-",
                                "-",
                                opaca.grigliaCondSuperficiale(j, 5).Text,
                                opaca.grigliaCondSuperficiale(j, 3).Text,
                                opaca.grigliaCondSuperficiale(j, 4).Text
                                )
                        Case 2
                            dataset.Tables("Condensa_sup").Rows.Add(
                            opaca.grigliaCondSuperficiale(j, 1).Text,
                            opaca.grigliaCondSuperficiale(j, 2).Text,
                            opaca.grigliaCondSuperficiale(j, 4).Text,
                            opaca.grigliaCondSuperficiale(j, 6).Text,
                            opaca.grigliaCondSuperficiale(j, 7).Text,
                            opaca.grigliaCondSuperficiale(j, 10).Text,
                            opaca.grigliaCondSuperficiale(j, 3).Text
                            )
                        Case 3
                            dataset.Tables("Condensa_sup").Rows.Add(
                            opaca.grigliaCondSuperficiale(j, 1).Text,
                            opaca.grigliaCondSuperficiale(j, 2).Text,
                            opaca.grigliaCondSuperficiale(j, 4).Text,
                            opaca.grigliaCondSuperficiale(j, 6).Text,
                            opaca.grigliaCondSuperficiale(j, 7).Text,
                            opaca.grigliaCondSuperficiale(j, 10).Text,
                            opaca.grigliaCondSuperficiale(j, 3).Text
                            )
                    End Select
                Next
            End If
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            dataset = New DataSet

            dataset.Tables.Add("Condensa_sup2")
            dataset.Tables("Condensa_sup2").Columns.Add("CondensaSup2", GetType(System.String))
            dataset.Tables("Condensa_sup2").Columns.Add("T_critica", GetType(System.String))
            dataset.Tables("Condensa_sup2").Columns.Add("frsi_ammiss", GetType(System.String))
            ItemArray.Clear()
            de = New DictionaryEntry("Condensa_sup2", String.Empty)
            ItemArray.Add(de)

            ' Second table: the critical temperature and admissible frsi for each grid row, with
            ' columns that again depend on TipoCalcolo.
            If opaca.grigliaCondSuperficiale.RowCount > 0 Then
                For j As Int16 = 1 To opaca.grigliaCondSuperficiale.RowCount
                    Select Case opaca.CC.TipoCalcolo
                        Case 0
                            dataset.Tables("Condensa_sup2").Rows.Add(
                            opaca.grigliaCondSuperficiale(j, 1).Text,
                            opaca.grigliaCondSuperficiale(j, 8).Text,
                            opaca.grigliaCondSuperficiale(j, 10).Text
                            )
                        Case 1
                            dataset.Tables("Condensa_sup2").Rows.Add(
                            opaca.grigliaCondSuperficiale(j, 1).Text,
                            opaca.grigliaCondSuperficiale(j, 7).Text,
                            opaca.grigliaCondSuperficiale(j, 8).Text
                            )
                        Case 2
                            dataset.Tables("Condensa_sup2").Rows.Add(
                            opaca.grigliaCondSuperficiale(j, 1).Text,
                            opaca.grigliaCondSuperficiale(j, 9).Text,
                            opaca.grigliaCondSuperficiale(j, 11).Text
                            )
                        Case 3
                            dataset.Tables("Condensa_sup2").Rows.Add(
                            opaca.grigliaCondSuperficiale(j, 1).Text,
                            opaca.grigliaCondSuperficiale(j, 9).Text,
                            opaca.grigliaCondSuperficiale(j, 11).Text
                            )
                    End Select
                Next
            End If
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            'Condensa superficiale riepilogo
            dataset = New DataSet

            dataset.Tables.Add("Scheda_glaserRiepilogo")
            dataset.Tables("Scheda_glaserRiepilogo").Columns.Add("frsicondCrit", GetType(System.String))
            dataset.Tables("Scheda_glaserRiepilogo").Columns.Add("frsicondAmm", GetType(System.String))
            dataset.Tables("Scheda_glaserRiepilogo").Columns.Add("EsitoVerCondStr", GetType(System.String))

            ItemArray.Clear()

            de = New DictionaryEntry("Scheda_glaserRiepilogo", String.Empty)
            ItemArray.Add(de)


            ' The outcome is NO when the structure's FrsiMin is below the critical frsiMax of the
            ' most critical month, and OK when it is equal or higher. For example, FrsiMin 0.6500
            ' against 0.7000 gives NO.
            dataset.Tables("Scheda_glaserRiepilogo").Rows.Add(
                 Format(pVerificaDiGlaser.frsiMax, "0.0000") & " (mese di " & pVerificaDiGlaser.MesePiùCritico & ")",
                 Format(opaca.FrsiMin, "0.0000"),
                IIf(opaca.FrsiMin < pVerificaDiGlaser.frsiMax, "NO", "OK"))

            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)


            dataset = New DataSet
            dataset.Tables.Add("Scheda_glaser")
            dataset.Tables("Scheda_glaser").Columns.Add("ComStrVer", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("TipoTermIgr", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("DirezStrutt", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("CoeffVerCond", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("ClassTermIgr", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("VolCond", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("ProdVapCond", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("Ti_INV", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("Pi_INV", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("Te_INV", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("Pe_INV", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("Ti_EST", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("Pi_EST", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("Te_EST", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("Pe_EST", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("X_NO_Cint", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("X_C", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("X_NO_Csup", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("AllegatoA_Dp1", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("AllegatoA_Dp2", GetType(System.String))
            dataset.Tables("Scheda_glaser").Columns.Add("AllegatoA_Dp3", GetType(System.String))
            ItemArray.Clear()
            de = New DictionaryEntry("Scheda_glaser", String.Empty)
            ItemArray.Add(de)



            nomeStrutturaDirezione = ""

            ' Text for the Glaser calculation method; values outside 0 to 3 leave it empty. The
            ' variable is reused from the structure sheet.
            Select Case opaca.CC.TipoCalcolo
                Case 0
                    nomeStrutturaDirezione = "Classi di concentrazione"
                Case 1
                    nomeStrutturaDirezione = "Umidita relativa interna costante"
                Case 2
                    nomeStrutturaDirezione = "Ricambio aria costante e produzione di vapore nota"
                Case 3
                    nomeStrutturaDirezione = "Ricambio aria variabile e produzione di vapore nota"
            End Select

            Dim fattTemp As String = ""
            ' Factor column, compared without regard to case: the btr value from indexBtrx for
            ' unheated zones, 0 toward a room inside the zone, and 1 toward outside. Any other
            ' DisperdeVerso leaves it empty.
            If opaca.DisperdeVerso.ToUpper = "ZONA NON RISCALDATA" Or opaca.DisperdeVerso.ToUpper = "DA ZONA NON RISCALDATA VERSO ESTERNO" Then
                fattTemp = Format(ClGlobal.DammiValoreBTRX(opaca.indexBtrx), "0.0")
            ElseIf opaca.DisperdeVerso.ToUpper = "LOCALE INTERNO ALLA ZONA" Then
                fattTemp = "0"
            ElseIf opaca.DisperdeVerso.ToUpper = "ESTERNO" Then
                fattTemp = "1"
            End If

            Dim preEdif As String = ""

            ' Building class description for CC.ClasseEdificio 0 to 4; other values leave it
            ' empty.
            Select Case opaca.CC.ClasseEdificio
                Case 0
                    preEdif = "Edifici non occupati, magazzi per stoccaggio di materiale secco"
                Case 1
                    preEdif = "Uffici, alloggi con indice normale di affollamento e ventilazione"
                Case 2
                    preEdif = "Edifici con indice di affollamento non noto"
                Case 3
                    preEdif = "Palestre, cucine, mense"
                Case 4
                    preEdif = "Edifici particolari, (distillerie, piscine, lavanderie...)"

            End Select

            ' Replace is case-sensitive, so only the lower-case phrase is shortened to ZNR. The
            ' first four temperature and pressure columns (Ti, Pi, Te, Pe) take parts 0, 2, 1, 3,
            ' and the second four take parts 4, 6, 5, 7. A part that CDbl cannot convert raises an
            ' error that On Error Resume Next skips along with the whole Rows.Add. The group is
            ' then empty and removed.
            dataset.Tables("Scheda_glaser").Rows.Add(
                IIf(opaca.ComuneSfasamento <> "", opaca.ComuneSfasamento, ""),
                nomeStrutturaDirezione,
                opaca.DisperdeVerso.Replace("zona non riscaldata", "ZNR"),
                fattTemp,
                preEdif,
                IIf(opaca.CC.TipoCalcolo >= 2, Format(opaca.CC.VolInterno, "#,##0.0"), "-"),
                IIf(opaca.CC.TipoCalcolo >= 2, Format(opaca.CC.ProduzioneVapore, "#,##0.00"), "-"),
                IIf(pRecord(0) IsNot Nothing, Format(CDbl(pRecord(0)), "#,##0.00"), ""),
                IIf(pRecord(2) IsNot Nothing, Format(CDbl(pRecord(2)), "#,##0.00"), ""),
                IIf(pRecord(1) IsNot Nothing, Format(CDbl(pRecord(1)), "#,##0.00"), ""),
                IIf(pRecord(3) IsNot Nothing, Format(CDbl(pRecord(3)), "#,##0.00"), ""),
                IIf(pRecord(4) IsNot Nothing, Format(CDbl(pRecord(4)), "#,##0.00"), ""),
                IIf(pRecord(6) IsNot Nothing, Format(CDbl(pRecord(6)), "#,##0.00"), ""),
                IIf(pRecord(5) IsNot Nothing, Format(CDbl(pRecord(5)), "#,##0.00"), ""),
                IIf(pRecord(7) IsNot Nothing, Format(CDbl(pRecord(7)), "#,##0.00"), ""),
                IIf(opaca.AllegatoA_Condensa, "", "X"),
                IIf(opaca.AllegatoA_Condensa, "X", ""),
                IIf(opaca.AllegatoA_CondensaSup, "", "X"),
                IIf(opaca.AllegatoA_Condensa, "0", Format(opaca.AllegatoA_Dp1, "#,##0.000")),
                Format(opaca.AllegatoA_Dp2, "#,##0.000"),
                IIf(opaca.AllegatoA_CondensaSup, "0", Format(opaca.AllegatoA_Dp3, "#,##0.000"))
            )
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)
        Else
            ' With the vapour section off, an empty Scheda_glaser table is merged so that
            ' RemoveEmptyGroup drops that region. The other Glaser groups are not merged in this
            ' branch.
            dataset = New DataSet
            dataset.Tables.Add("Scheda_glaser")

            ItemArray.Clear()
            de = New DictionaryEntry("Scheda_glaser", String.Empty)
            ItemArray.Add(de)
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        End If

        '--------------------------------------------------------------------------- 
        '----            SCHEDA INERZIA TERMICA    
        '--------------------------------------------------------------------------- 
        Dim boolVisControlloSFASA As Boolean = True

        ' In attachments, the inertia section also needs the structure's siSfasa.
        If _StoStampandoAllegati Then
            boolVisControlloSFASA = opaca.siSfasa
        End If

        If boolStampa_Struttura_Inerzia And boolVisControlloSFASA Then
            dataset = New DataSet
            'Alimento il dataset comprendende il recordset e la tabella nominati 
            dataset.Tables.Add("tabTemp_inerzia")
            dataset.Tables("tabTemp_inerzia").Columns.Add("ora", GetType(System.String))

            dataset.Tables("tabTemp_inerzia").Columns.Add("TestSfas", GetType(System.String))
            dataset.Tables("tabTemp_inerzia").Columns.Add("IrrSfas", GetType(System.String))
            dataset.Tables("tabTemp_inerzia").Columns.Add("TsupestSfas", GetType(System.String))
            dataset.Tables("tabTemp_inerzia").Columns.Add("TintSfas", GetType(System.String))
            ItemArray.Clear()
            de = New DictionaryEntry("tabTemp_inerzia", String.Empty)
            ItemArray.Add(de)
            ' 24 hourly rows, labelled 0:00 to 23:00.
            For k As Integer = 0 To 23

                dataset.Tables("tabTemp_inerzia").Rows.Add(
                    k.ToString & ":00",
                    Format(opaca.Sfasamento_TEsterna(k), "#,##0.00"),
                    Format(opaca.Sfasamento_Irraggiamento(k), "#,##0.00"),
                    Format(opaca.Sfasamento_TSupEsterna(k), "#,##0.00"),
                    Format(opaca.Sfasamento_TSupInterna(k), "#,##0.00"))
            Next
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            dataset = New DataSet
            dataset.Tables.Add("diagSfasamento")
            dataset.Tables("diagSfasamento").Columns.Add("DiagraSfasa", GetType(System.Drawing.Image))
            ItemArray.Clear()
            de = New DictionaryEntry("diagSfasamento", String.Empty)
            ItemArray.Add(de)


            ' The phase-shift diagram is read from <Id>_Sfasa.jpg, in the same folder chosen for
            ' the final document, and resized to 500. A missing file gives an empty region, which
            ' is removed.
            Dim foldero As String
            If opaca.LavoroSuArchivio Then
                foldero = Programma.Folder_StampeArchivio
            Else
                foldero = pfolderTemp
            End If
            nomeFileDis = System.IO.Path.Combine(foldero, opaca.Id & "_Sfasa.jpg")

            If File.Exists(nomeFileDis) Then
                dataset.Tables("diagSfasamento").Rows.Add(Immagini.Ridimensiona(Immagini.CaricaImmagine(nomeFileDis), 500))
            End If
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

            dataset = New DataSet

            dataset.Tables.Add("Scheda_inerzia")
            dataset.Tables("Scheda_inerzia").Columns.Add("MassaStrutt", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("MassaSupMinStrutt", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("EsitoVerMassaStr", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("ComStrVer", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("ColoreStrVer", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("OrientStrVer", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("mesepeggComuneCC", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("TmesemaxComuneCC", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("TmaxestivaComuneCC", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("DTestateComuneCC", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("IrrOrmaxComuneCC", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("TempSfasa", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("FattAtten", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("CapIntC1", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("CapIntC2", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("AmmIntOr", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("AmmIntMod", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("AmmEstOr", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("AmmEstMod", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("TrasmPerY", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("ClassSfas", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("LimiteTrasmPerY", GetType(System.String))
            dataset.Tables("Scheda_inerzia").Columns.Add("EsitoVerInerzia", GetType(System.String))

            ItemArray.Clear()
            de = New DictionaryEntry("Scheda_inerzia", String.Empty)
            ItemArray.Add(de)


            ' OK when the surface mass reaches LIMITE_Legge90_Massa_Superficiale or when
            ' Sfasamento_Y12_Modulo is below the Yie_limite value. For example, a wall below the
            ' mass limit still passes if its Y12 is under the limit. A Y12 of 0 also passes here.
            Dim EsitoVerificaInerzia As String = IIf(opaca.MassaTotale(False) >= LIMITE_Legge90_Massa_Superficiale Or opaca.Sfasamento_Y12_Modulo < Yie_limite(pOrientaStruttura), "OK", "NO")

            Dim coloeUsato As String = ""
            ' Colour index 0 to 2; other values leave the text empty.
            Select Case opaca.SfasamentoColore
                Case 0
                    coloeUsato = "Chiaro"
                Case 1
                    coloeUsato = "Medio"
                Case 2
                    coloeUsato = "Scuro"
            End Select

            Dim sfasamentoTxt As String = "-"

            ' Hours and minutes come from the decimal hours value. For example, 9.75 gives "9h
            ' 45'", while 9.999 rounds to 60 minutes, adds an hour and prints "10h". A fraction of
            ' 0.01 h or less prints whole hours only, and 0 prints "-".
            If Not opaca.SfasamentoTemporale = 0 Then
                Dim stx1 As String = ""
                Dim ore As Double = Math.Floor(opaca.SfasamentoTemporale)
                Dim minuti As Double = Math.Round((opaca.SfasamentoTemporale - ore) * 60, MidpointRounding.AwayFromZero)
                If minuti >= 60 Then ore += 1
                stx1 = ore & "h"
                If Math.Abs(opaca.SfasamentoTemporale - Math.Floor(opaca.SfasamentoTemporale)) > 0.01 AndAlso minuti < 60 Then
                    stx1 &= " " & Format(minuti, "00") & "'"
                End If
                sfasamentoTxt = stx1
            End If

            Dim comuneSfasamento As String = IIf(opaca.ComuneSfasamento <> "", opaca.ComuneSfasamento, "")
            ' A zero value prints "-" for this quantity and for each of the following ones.
            Dim fattoreAttenuazione As String = IIf(Not opaca.SfasamentoAttenuazione = 0, Format(opaca.SfasamentoAttenuazione, "#,##0.0000"), "-")

            Dim capint_c1 As String = IIf(Not opaca.Sfasamento_C1 = 0, Format(opaca.Sfasamento_C1, "#,##0.0"), "-")
            Dim capint_c2 As String = IIf(Not opaca.Sfasamento_C2 = 0, Format(opaca.Sfasamento_C2, "#,##0.0"), "-")

            Dim AmmiintOr As String = "-"
            If Not opaca.Sfasamento_Y11_Sfasamento = 0 Then AmmiintOr = Format(opaca.Sfasamento_Y11_Sfasamento, "#,##0.0")

            Dim AmmiintMod As String = "-"
            If Not opaca.Sfasamento_Y11_Modulo = 0 Then AmmiintMod = Format(opaca.Sfasamento_Y11_Modulo, "#,##0.0")

            Dim AmmEstOr As String = "-"
            If Not opaca.Sfasamento_Y22_Sfasamento = 0 Then AmmEstOr = Format(opaca.Sfasamento_Y22_Sfasamento, "#,##0.0")

            Dim AmmEstMod As String = "-"
            If Not opaca.Sfasamento_Y22_Modulo = 0 Then AmmEstMod = Format(opaca.Sfasamento_Y22_Modulo, "#,##0.0")

            Dim TrasmPerY As String = "-"
            If Not opaca.Sfasamento_Y12_Modulo = 0 Then TrasmPerY = Format(opaca.Sfasamento_Y12_Modulo, "#,##0.000")

            Dim TrasmLimPerY As String = "-"
            ' The limit check is shown only when Y12 is non-zero: OK below the limit, NO at or
            ' above it.
            If Not opaca.Sfasamento_Y12_Modulo = 0 Then
                If opaca.Sfasamento_Y12_Modulo < Yie_limite(pOrientaStruttura) Then
                    TrasmLimPerY = "OK"
                Else
                    TrasmLimPerY = "NO"
                End If
            End If

            ' ClassSfas is left empty. The worst month from pcomuneSfasamento is 1-based: it is
            ' used as is for MonthName and minus 1 to index the monthly mean temperature.
            dataset.Tables("Scheda_inerzia").Rows.Add(
                Format(opaca.MassaTotale(False), "#,##0"),
                LIMITE_Legge90_Massa_Superficiale,
                EsitoVerificaInerzia,
                comuneSfasamento,
                coloeUsato,
                opaca.Esposizione_Stringa,
                MonthName(pcomuneSfasamento.NMesePeggiore_Da1a12_2013, False),
                Format(pcomuneSfasamento.Temperatura_MediaMensile_2013(pcomuneSfasamento.NMesePeggiore_Da1a12_2013 - 1), "0.0"),
                Format(pcomuneSfasamento.TMax_Estiva_2013, "0.0"),
                Format(pcomuneSfasamento.DeltaTMax_2013, "0.0"),
                Format(pcomuneSfasamento.Irradianza_H_MAX_2013, "0.00"),
                sfasamentoTxt,
                fattoreAttenuazione,
                capint_c1,
                capint_c2,
                AmmiintOr,
                AmmiintMod,
                AmmEstOr,
                AmmEstMod,
                TrasmPerY,
                "",
                Format(Yie_limite(pOrientaStruttura), "#,##0.000"),
                TrasmLimPerY
            )
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        Else
            dataset = New DataSet
            dataset.Tables.Add("Scheda_inerzia")

            ItemArray.Clear()
            de = New DictionaryEntry("Scheda_inerzia", String.Empty)
            ItemArray.Add(de)
            myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        End If
        ' Saves over the template copy, which Stampa then copies to the final name.
        myDocument.Save(template)
        myDocument.Close()
    End Sub

    ''' <summary>
    ''' Glazing counterpart of stampaStrutturaSF, using the same mail-merge mechanism. Its groups
    ''' cover the image, the structure data, the A and n constants of the Ug calculation, the layer
    ''' table with emissivities, and a resistance table per pane and gap. There is no 3D option
    ''' here: without a user image the drawing is always regenerated.
    ''' </summary>
    Private Sub stampaVetriSF(template As String)

        On Error Resume Next


        Dim myDocument As Syncfusion.DocIO.DLS.WordDocument
        myDocument = New Syncfusion.DocIO.DLS.WordDocument
        myDocument.Open(template, Syncfusion.DocIO.FormatType.Doc)
        myDocument.MailMerge.RemoveEmptyGroup = True
        myDocument.MailMerge.RemoveEmptyParagraphs = True
        myDocument.MailMerge.ClearFields = True
        myDocument.MailMerge.MappedFields.Clear()

        Dim ItemArray As New ArrayList
        Dim dataset As DataSet
        Dim de As DictionaryEntry
        '--------------------------------------------------------------------------- 
        '----            SCHEDA DISEGNO STRUTTURA    
        '---------------------------------------------------------------------------            

        dataset = New DataSet
        dataset.Tables.Add("immagine")
        dataset.Tables("immagine").Columns.Add("DisegnoStratiStrutt", GetType(System.Drawing.Image))

        ItemArray.Clear()
        de = New DictionaryEntry("immagine", String.Empty)
        ItemArray.Add(de)

        Dim nomeFileDis As String

        If Not opaca.Immagine = "" Then
            nomeFileDis = Path.Combine(Programma.Folder_ArchiviImmagini, opaca.Immagine)
            If nomeFileDis.ToLower.EndsWith(".dxf") Or nomeFileDis.ToLower.EndsWith(".dwg") Then
                Dim st1 As String = Immagini.AnteprimaDXFDWG(85, 85, nomeFileDis)
                nomeFileDis = st1
            End If

        Else

            nomeFileDis = Path.Combine(Programma.Folder_Immagini, "ss" & opaca.Id & ".bmp")

            ' Always redraws ss<Id>.bmp, overwriting any earlier snapshot.
            With New OpacaPerDisegno(opaca.Id, opaca.NomeDB, progettoCorrente, pfolderTemp)

                .DisegnaSuFile(nomeFileDis)
            End With


        End If
        If File.Exists(nomeFileDis) Then dataset.Tables("immagine").Rows.Add(Immagini.CaricaImmagine(nomeFileDis))
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        '--------------------------------------------------------------------------- 
        '----            SCHEDA STRUTTURA
        '---------------------------------------------------------------------------
        dataset = New DataSet
        'SCHEDA STRUTTURA
        'Alimento il dataset comprendende il recordset e la tabella nominati
        dataset.Tables.Add("Scheda_struttura")
        dataset.Tables("Scheda_struttura").Columns.Add("NomeStruttura", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("Nlastre", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("ResStrutt", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("TrasmStrutt", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("SpStruttu", GetType(System.String))
        dataset.Tables("Scheda_struttura").Columns.Add("DescStr", GetType(System.String))
        ItemArray.Clear()
        'Dichiaro un elemento di tipo Dictionary che istanzio tramite i valori del dataset
        'appena compilato che aggiungo ad ItemArray
        de = New DictionaryEntry("Scheda_struttura", String.Empty)
        ItemArray.Add(de)

        ' The resistance column is 1/U, as for opaque structures, and Nlastre is the number of
        ' panes.
        dataset.Tables("Scheda_struttura").Rows.Add(
            opaca.Nome,
            opaca.VETRO_numeroLastre,
            Format(1 / opaca.U, "#,##0.000"),
            Format(opaca.U, "#,##0.000"),
            Format(opaca.Spessore, "#,##0.0"),
            IIf(opaca.Note <> "", opaca.Note, ""))
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        '--------------------------------------------------------------------------- 
        '----            SCHEDA RIEPILOGO SPETTRALE
        '---------------------------------------------------------------------------
        dataset = New DataSet
        'Alimento il dataset comprendende il recordset e la tabella nominati
        dataset.Tables.Add("Costanti")
        dataset.Tables("Costanti").Columns.Add("vetro_a", GetType(System.String))
        dataset.Tables("Costanti").Columns.Add("vetro_n", GetType(System.String))

        ItemArray.Clear()
        'Dichiaro un elemento di tipo Dictionary che istanzio tramite i valori del dataset
        'appena compilato che aggiungo ad ItemArray
        de = New DictionaryEntry("Costanti", String.Empty)
        ItemArray.Add(de)

        Dim vetro_a, vetro_n As String

        ' Without a Ug calculation, the constants print blank.
        If Not IsNothing(opaca.VETRO_calcoloUg) Then
            vetro_a = Format(opaca.VETRO_calcoloUg.A, "#,##0.000")
            vetro_n = Format(opaca.VETRO_calcoloUg.n, "#,##0.00")
        Else
            vetro_a = ""
            vetro_n = ""
        End If

        dataset.Tables("Costanti").Rows.Add(vetro_a, vetro_n)
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        '--------------------------------------------------------------------------- 
        '----            SCHEDA STRATIGRAFIA
        '---------------------------------------------------------------------------
        dataset = New DataSet
        'SCHEDA STRATIGRAFIA
        'Alimento il dataset comprendende il recordset e la tabella nominati
        dataset.Tables.Add("Stratigrafia")
        dataset.Tables("Stratigrafia").Columns.Add("Stratigrafia", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("strato", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("spessore", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("lambda", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("emissivitaint", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("emissivitaest", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("densita", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("mu", GetType(System.String))
        dataset.Tables("Stratigrafia").Columns.Add("capacita", GetType(System.String))

        ItemArray.Clear()
        de = New DictionaryEntry("Stratigrafia", String.Empty)
        ItemArray.Add(de)

        If opaca.Materiali.Count > 0 Then
            Dim contaLettere As Integer = 1
            For Each pMateriale In opaca.Materiali

                ' Same lettering as the opaque table. Emissivities print for every layer, Tipo 0
                ' included, and the mu column is filled from ViscositaDinamica.
                dataset.Tables("Stratigrafia").Rows.Add(
                    IIf(pMateriale.Tipo = 0, "", Chr(64 + contaLettere)),
                    pMateriale.Nome,
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.Spessore, "#,##0.0")),
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.Lambda, "#,##0.000")),
                    Format(pMateriale.EpsilonInterno, "#,##0.000"),
                    Format(pMateriale.EpsilonEsterno, "#,##0.000"),
                    IIf(pMateriale.Tipo = 0, "-", Format(IIf(pMateriale.Ro = 0, "-", pMateriale.Ro), "#,##0")),
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.ViscositaDinamica, "#,##0.0")),
                    IIf(pMateriale.Tipo = 0, "-", Format(pMateriale.Capacita, "#,##0.00")))
                If pMateriale.Tipo <> 0 Then contaLettere += 1
            Next

            ' The glazing total row shows only the thickness.
            dataset.Tables("Stratigrafia").Rows.Add(
                "", "TOTALE",
                Format(opaca.Spessore, "#,##0.0"),
                "",
                "",
                "",
                "",
                "",
                "")
        End If
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        '--------------------------------------------------------------------------- 
        '----            SCHEDA RESISTENZE AL CALORE E    
        '---------------------------------------------------------------------------
        dataset = New DataSet
        'SCHEDA RESISTENZE TERMICHE        
        'Alimento il dataset comprendende il recordset e la tabella nominati 
        dataset.Tables.Add("Resistenze")
        dataset.Tables("Resistenze").Columns.Add("lettera", GetType(System.String))
        dataset.Tables("Resistenze").Columns.Add("strato", GetType(System.String))
        dataset.Tables("Resistenze").Columns.Add("emissivita", GetType(System.String))
        dataset.Tables("Resistenze").Columns.Add("emissivita_ext", GetType(System.String))
        dataset.Tables("Resistenze").Columns.Add("saltotermicoint", GetType(System.String))
        dataset.Tables("Resistenze").Columns.Add("conduttanzahr", GetType(System.String))
        dataset.Tables("Resistenze").Columns.Add("conduttanzahs", GetType(System.String))
        dataset.Tables("Resistenze").Columns.Add("resistenza", GetType(System.String))
        ItemArray.Clear()
        de = New DictionaryEntry("Resistenze", String.Empty)
        ItemArray.Add(de)

        If opaca.Materiali.Count > 0 Then

            Dim contaLettere As Integer = 2
            ' contalettereVetri letters the non-Tipo-0 layers. contalastre counts every layer,
            ' Tipo 0 included, and is the position passed to CercaIntercapedine and CercaLastra.
            ' For example, layers of Tipo 101, 102, 101 get letters A, B, C and positions 0, 1, 2.
            Dim contalettereVetri As Integer = 1
            Dim contalastre As Integer = 0
            For Each pMateriale In opaca.Materiali
                Dim nomex As String

                If pMateriale.Tipo = 0 Then
                    nomex = ""
                Else
                    nomex = Chr(64 + contalettereVetri)
                    contalettereVetri += 1
                End If
                ' Tipo 0 rows show only 1/Lambda. Tipo 102 rows take the emissivities, temperature
                ' difference, hr, hs and Rs from the gap found at this position, and Tipo 101 rows
                ' show the pane's Rg. Other Tipo values add no row but still advance both
                ' counters.
                Select Case pMateriale.Tipo
                    Case 0



                        dataset.Tables("Resistenze").Rows.Add(
                             nomex,
                             pMateriale.Nome,
                             "-",
                             "-",
                             "-",
                             "-",
                             "-",
                             Format(1 / pMateriale.Lambda, "#,##0.000"))

                    Case 102

                        ' Ug is recalculated before each gap lookup, and the row is skipped when
                        ' there is no calculation result.
                        opaca.Calcola_Vetro_Ug()
                        If Not IsNothing(opaca.VETRO_calcoloUg) Then

                            Dim [str] As CalcoloUg.structINTERCAPEDINE = opaca.VETRO_calcoloUg.CercaIntercapedine(contalastre)

                            dataset.Tables("Resistenze").Rows.Add(
                                 nomex,
                                 pMateriale.Nome,
                                 Format([str].E_Interna, "#,##0.000"),
                                 Format([str].E_Esterna, "#,##0.000"),
                                 Format([str].DeltaT, "#,##0.00"),
                                 Format([str].hr, "#,##0.000"),
                                 Format([str].hs, "#,##0.000"),
                                 Format([str].Rs, "#,##0.000"))
                        End If

                    Case 101
                        Dim [str] As CalcoloUg.structLASTRA = opaca.VETRO_calcoloUg.CercaLastra(contalastre)

                        dataset.Tables("Resistenze").Rows.Add(
                             nomex,
                             pMateriale.Nome,
                             "-",
                             "-",
                             "-",
                             "-",
                             "-",
                             Format([str].Rg, "#,##0.000"))

                End Select

                ' Advanced for every layer, so the positions stay aligned with the layer list.
                contalastre += 1
                contaLettere += 1
            Next

        End If
        myDocument.MailMerge.ExecuteNestedGroup(dataset, ItemArray)

        myDocument.Save(template)
        myDocument.Close()

    End Sub

#Region "Condensa Interstiziale"
    ''' <summary>
    ''' Makes two passes over months 1 to 12 and nodes 0 to Materiali.Count - 1. The first records
    ''' the largest formation Gc and accumulation Ma, with their node and month, plus the interface
    ''' for Gc. The second asks ClGlobal.CondensaAccettabile about each accumulation. The first
    ''' unacceptable one sets the excessive-condensation message and ends the method. Otherwise the
    ''' message reports the largest accumulation, or stays "Condensa assente" when there is none.
    ''' </summary>
    Private Sub VerificaCondensaInterstiziale()
        On Error Resume Next


        ' Late-bound arrays from the Glaser test, indexed (month 0..11, node).
        Dim pFormazioneCondensa As Object = pVerificaDiGlaser.TestCondensazione.FormazioneCondensa
        Dim pCondensaAccumulata As Object = pVerificaDiGlaser.TestCondensazione.CondensaAccumulata
        ' The text results are reset to their defaults on every call, before the passes.
        mese_Ma_massima = "-"
        interfaccia_Ma_massima = "-"
        mese_Gc_massima = "-"
        interfaccia_Gc_massima = "-"
        pesitoVerificaCondensaInterstiziale = "Condensa assente"
        Dim esitoVerificaCI As Boolean

        For i As Integer = 1 To 12
            For j As Integer = 0 To opaca.Materiali.Count - 1
                Ma = 0
                Ma = pCondensaAccumulata(i - 1, j)
                Gc = 0
                Gc = pFormazioneCondensa(i - 1, j)
                ' The strict comparison keeps the first maximum found. Months are scanned in
                ' order, so of two equal peaks in January and March, January is reported.
                If Gc > 0 Then
                    If Gc_massima < Gc Then
                        NStrato_Gc_massima = j
                        Gc_massima = Gc
                        ' Interface label for layer index j, see EtichettaInterfaccia. For example,
                        ' with an inner Tipo 0 layer j = 2 gives "A-B" and j = 3 gives "B-C".
                        interfaccia_Gc_massima = EtichettaInterfaccia(NStrato_Gc_massima)
                        mese_Gc_massima = MonthName(i, False)

                    End If
                End If
                If Ma > 0 Then
                    ' Same strict rule for accumulation. The interface for Ma is set only after
                    ' the second pass.
                    If Ma_massima < Ma Then
                        NStrato_Ma_massima = j
                        Ma_massima = Ma
                        mese_Ma_massima = MonthName(i, False)
                    End If
                    esitoVerificaCI = False
                End If
            Next
        Next

        For i As Integer = 1 To 12
            For j As Integer = 0 To opaca.Materiali.Count - 1
                Dim pRo As Single = 0
                pRo = opaca.Materiali(j).Ro
                Dim pSpess As Single = 0
                pSpess = opaca.Materiali(j).Spessore
                Dim pLamb As Single = 0
                pLamb = opaca.Materiali(j).Lambda
                Ma = 0
                Ma = pCondensaAccumulata(i - 1, j)
                Gc = 0
                Gc = pFormazioneCondensa(i - 1, j)

                ' Each node's accumulation is checked with the layer's density, thickness, Lambda
                ' and Tipo, plus the project's IsLombardia setting. Exit Sub stops at the first
                ' failure, so later months and nodes are not checked. The message then reads, for
                ' example, "Interfaccia A-B" followed by " - Condensa eccessiva: 0.0600 > 0.0500
                ' kg/m²".
                If Not ClGlobal.CondensaAccettabile(Ma, MA_limite, pRo, pLamb, opaca.Materiali(j).Tipo, pSpess, True, progettoCorrente.IsLombardia) Then
                    interfaccia_Ma_massima = EtichettaInterfaccia(j)
                    pesitoVerificaCondensaInterstiziale = "Interfaccia " & interfaccia_Ma_massima _
                                    & vbCrLf & " - Condensa eccessiva: " & Format(Ma, "0.0000") & " > " & Format(MA_limite, "0.0000") & " kg/m²"
                    esitoVerificaCI = True
                    Exit Sub
                Else
                    If Not Ma = 0 Then
                        esitoVerificaCI = False
                    End If
                End If
            Next
        Next

        ' Reached only when every node passed, since a failure exits above. The message then names
        ' the node of the largest accumulation; with Ma_massima at 0, "Condensa assente" remains.
        If Not esitoVerificaCI And Ma_massima > 0 Then
            interfaccia_Ma_massima = EtichettaInterfaccia(NStrato_Ma_massima)

            pesitoVerificaCondensaInterstiziale = "Interfaccia " & interfaccia_Ma_massima _
                            & " - Formazione di condensa: " & Format(Ma_massima, "0.0000") & " kg/m²"
        End If
    End Sub

    ''' <summary>
    ''' Node j lies between layers j-1 and j, lettered as in the layer table: Tipo 0 layers are
    ''' "Add", the others A, B, ... in order, and node 0 starts from "Interno".
    ''' </summary>
    Private Function EtichettaInterfaccia(j As Integer) As String
        ' The letters used before node j equal the count of non-Tipo-0 layers among the first j.
        ' With layers Tipo 0, M1, M2, node 0 gives "Interno-Add", node 1 "Add-A" and node 2 "A-B".
        ' j must be below Materiali.Count because Materiali(j) is read.
        Dim lettere As Integer = opaca.Materiali.Take(j).Count(Function(m) m.Tipo <> 0)
        Return If(j = 0, "Interno", If(opaca.Materiali(j - 1).Tipo = 0, "Add", Chr(64 + lettere))) & "-" & If(opaca.Materiali(j).Tipo = 0, "Add", Chr(65 + lettere))
    End Function
#End Region

#Region "Pressioni e Temperature"
    ''' <summary>
    ''' Draws one 220 by 170 bitmap per month: the structure ghosted by DrawOpaca, the temperature
    ''' profile over it, and the vapour and saturation pressure profiles when node 0 is warmer than
    ''' the last node. Each bitmap is saved as ss&lt;Id&gt;_&lt;month&gt;.bmp for the diagrammiPT
    ''' group. The axis ranges are taken over all twelve months, so every diagram shares the same
    ''' scale.
    ''' </summary>
    Private Sub CreaImmagini_Pressione_Temperatura()
        On Error Resume Next

        Dim pScalaStampa As Single = 0.5
        Dim alz_Xieinv As Single
        ' Plain background drawing: no arrow, legend or layer numbers, ghosted, with no offset and
        ' an extra scale of 1.
        pDisegnoOpaca.DrawFreccia = False
        pDisegnoOpaca.Ghost = True
        pDisegnoOpaca.NoFill = False
        pDisegnoOpaca.Legenda = False
        pDisegnoOpaca.NumeraStrati = False
        pDisegnoOpaca.Dx = 0
        pDisegnoOpaca.dy = 0
        pDisegnoOpaca.ScalaAgg = 1

        Dim pdimensFont As Single = 6
        Dim pLarImma As Int32 = 220
        Dim pAltImma As Int32 = 170

        For i As Integer = 0 To 11
            Dim pNomeMese As String = MonthName(i + 1, False)
            Dim bm As New Bitmap(pLarImma, pAltImma, Imaging.PixelFormat.Format32bppArgb)
            Dim objGraphics As Graphics = Graphics.FromImage(bm)
            objGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            objGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
            objGraphics.Clear(Color.White)

            Dim sf As New StringFormat

            ' The structure is drawn first because the drawing sets ScalaPlot and BoxDisegno,
            ' which place the profiles drawn on top.
            pDisegnoOpaca.Disegna(objGraphics, New Rectangle(0, 0, pLarImma, pAltImma), 0.8, False, False)

            pScalaStampa = pDisegnoOpaca.ScalaPlot

            ' The maximum comes from node 0 and the minimum from the last node, over all months.
            ' They are recomputed each month with the same result.
            Dim max_tempInt As Single = Single.MinValue
            Dim min_tempInt As Single = Single.MaxValue

            For j1 As Integer = 0 To 11
                max_tempInt = Math.Max(pVerificaDiGlaser.TemperaturaStrato(j1, 0), max_tempInt)
                min_tempInt = Math.Min(pVerificaDiGlaser.TemperaturaStrato(j1, pDisegnoOpaca.Materiali.Count), min_tempInt)
            Next

            'Per avere i diagrammi melio allineati arrotondo le scale da dx e sx verso l'alto o verso il basso
            ' as si alla scala introdotta
            max_tempInt = CInt(max_tempInt / 5 + 0.5) * 5
            ' Both ends are rounded outward to multiples of 5. For example, a maximum of 20.3
            ' gives CInt(4.56) * 5 = 25, and a minimum of -3.2 gives CInt(-1.14) * 5 = -5.
            min_tempInt = CInt(min_tempInt / 5 - 0.5) * 5

            Dim max_pVapore As Single = Single.MinValue
            Dim min_pVapore As Single = Single.MaxValue

            For j1 As Integer = 0 To 11
                ' The pressure range covers both the vapour and the saturation values at the two
                ' end nodes.
                max_pVapore = Math.Max(pVerificaDiGlaser.PressioneSaturazioneStrato(j1, 0), max_pVapore)
                max_pVapore = Math.Max(pVerificaDiGlaser.PressioneVaporeStrato(j1, 0), max_pVapore)

                min_pVapore = Math.Min(pVerificaDiGlaser.PressioneSaturazioneStrato(j1, pDisegnoOpaca.Materiali.Count), min_pVapore)
                min_pVapore = Math.Min(pVerificaDiGlaser.PressioneVaporeStrato(j1, pDisegnoOpaca.Materiali.Count), min_pVapore)

            Next

            ' Rounded outward to multiples of 250. For example, 2338 gives CInt(9.85) * 250 =
            ' 2500, and 400 gives CInt(1.1) * 250 = 250.
            max_pVapore = CInt(max_pVapore / 250 + 0.5) * 250
            min_pVapore = CInt(min_pVapore / 250 - 0.5) * 250

            Dim sms As Single = 4
            Dim smh As Single = 5

            Dim y As Single = pAltImma - 14

            Dim drawTemp As New TERMOLOG.Archivi.Draw.DrawTemperatura

            drawTemp.TMax = max_tempInt
            drawTemp.TMin = min_tempInt

            'inclusa anche orientamento orizzontale della parete esterna
            If (opaca.Tipo.ToLower = "Parete".ToLower And opaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE) _
                Or opaca.TipoOpaca = Opaca.E_TIPO.COPERTURA Or opaca.TipoOpaca = Opaca.E_TIPO.SOFFITTO Then

                ' For a horizontal Parete, a roof or a ceiling, the profile is built in reverse.
                ' It starts with a zero-thickness point at node Materiali.Count, then adds the
                ' layers from last to first, each with node j + 1, and ends with a zero-thickness
                ' point at node 0.
                Dim pStrInt As TERMOLOG.Archivi.Draw.DrawTemperatura.Strato
                pStrInt = New TERMOLOG.Archivi.Draw.DrawTemperatura.Strato(pVerificaDiGlaser.TemperaturaStrato(i, pDisegnoOpaca.Materiali.Count), 0)
                pStrInt.SpessoreInmm = 0
                drawTemp.Strati.Add(pStrInt)
                For j As Integer = pDisegnoOpaca.Materiali.Count - 1 To 0 Step -1
                    Dim pStrEst As TERMOLOG.Archivi.Draw.DrawTemperatura.Strato
                    pStrEst = New TERMOLOG.Archivi.Draw.DrawTemperatura.Strato(pVerificaDiGlaser.TemperaturaStrato(i, j + 1), pDisegnoOpaca.Materiali(j).Spessore)

                    pStrEst.SpessoreInmm = pDisegnoOpaca.Materiali(j).Spessore
                    drawTemp.Strati.Add(pStrEst)
                    drawTemp.Strati(drawTemp.Strati.Count - 1).Nome = pDisegnoOpaca.Materiali(j).Nome & vbCrLf & "s=" & pDisegnoOpaca.Materiali(j).Spessore & " mm"
                Next
                pStrInt = New TERMOLOG.Archivi.Draw.DrawTemperatura.Strato(pVerificaDiGlaser.TemperaturaStrato(i, 0), 0)
                pStrInt.SpessoreInmm = 0
                drawTemp.Strati.Add(pStrInt)

            Else
                ' Otherwise layer j carries node j with its thickness and name, and a
                ' zero-thickness point at node Materiali.Count closes the profile.
                For j As Integer = 0 To pDisegnoOpaca.Materiali.Count - 1
                    Dim pStrEst As TERMOLOG.Archivi.Draw.DrawTemperatura.Strato
                    pStrEst = New TERMOLOG.Archivi.Draw.DrawTemperatura.Strato(pVerificaDiGlaser.TemperaturaStrato(i, j), pDisegnoOpaca.Materiali(j).Spessore)
                    pStrEst.SpessoreInmm = pDisegnoOpaca.Materiali(j).Spessore
                    drawTemp.Strati.Add(pStrEst)
                    drawTemp.Strati(j).Nome = pDisegnoOpaca.Materiali(j).Nome & vbCrLf & "s=" & pDisegnoOpaca.Materiali(j).Spessore & " mm"
                Next
                Dim pStrInt As TERMOLOG.Archivi.Draw.DrawTemperatura.Strato
                pStrInt = New TERMOLOG.Archivi.Draw.DrawTemperatura.Strato(pVerificaDiGlaser.TemperaturaStrato(i, pDisegnoOpaca.Materiali.Count), 0)
                pStrInt.SpessoreInmm = 0
                drawTemp.Strati.Add(pStrInt)
            End If


            ' And binds tighter than Or here. The profile therefore runs along the height for
            ' vertical structures and for inclined ones that are not a Parete; an inclined Parete,
            ' for example, is drawn along the width. A 10% margin is left at both ends.
            If pDisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or pDisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And
            Not pDisegnoOpaca.Tipo.ToLower = "Parete".ToLower Then
                alz_Xieinv = pDisegnoOpaca.BoxDisegno.Height * 0.1
                drawTemp.Disegna(objGraphics, pDisegnoOpaca.BoxDisegno.Left, pDisegnoOpaca.BoxDisegno.Top + alz_Xieinv, pDisegnoOpaca.BoxDisegno.Height - (2 * alz_Xieinv), pScalaStampa, False)
            Else
                alz_Xieinv = pDisegnoOpaca.BoxDisegno.Width * 0.1
                drawTemp.Disegna(objGraphics, pDisegnoOpaca.BoxDisegno.Left + alz_Xieinv, pDisegnoOpaca.BoxDisegno.Top, pDisegnoOpaca.BoxDisegno.Width - 2 * alz_Xieinv, pScalaStampa, True)
            End If


            Dim drawGT As New drawGauge
            drawGT.Max = max_tempInt
            drawGT.Min = min_tempInt
            drawGT.Passo = 5
            drawGT.PassoPiccolo = 1
            drawGT.FontTesti.Dispose()
            drawGT.FontTesti = New Font("tahoma", (pdimensFont))
            drawGT.FormatoTesto = "#,##0"

            Dim wScal As Single = 30
            objGraphics.SmoothingMode = Drawing2D.SmoothingMode.None

            y -= 25
            Dim drawPress As New TERMOLOG.Archivi.Draw.DrawPressione

            ' Vapour and saturation share one range, so their curves can be compared on the same
            ' axis.
            drawPress.PVapMax = max_pVapore
            drawPress.PVapMin = min_pVapore

            drawPress.PSatMax = max_pVapore
            drawPress.PSatMin = min_pVapore

            ' Pressure profiles are drawn only in months where node 0 is warmer than the last
            ' node. In other months the image shows the temperature alone.
            If pVerificaDiGlaser.TemperaturaStrato(i, 0) - pVerificaDiGlaser.TemperaturaStrato(i, pDisegnoOpaca.Materiali.Count) > 0 Then


                'inclusa anche orientamento orizzontale della parete esterna
                If (opaca.Tipo.ToLower = "Parete".ToLower And opaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE) _
                    Or opaca.TipoOpaca = Opaca.E_TIPO.COPERTURA Or opaca.TipoOpaca = Opaca.E_TIPO.SOFFITTO Then


                    ' Same ordering as the temperature profile, so both curves match the drawn
                    ' layers.
                    Dim pStrInt As New TERMOLOG.Archivi.Draw.DrawPressione.Strato
                    pStrInt.PressioneVapore = pVerificaDiGlaser.PressioneVaporeStrato(i, pDisegnoOpaca.Materiali.Count)
                    pStrInt.PressioneSaturazione = pVerificaDiGlaser.PressioneSaturazioneStrato(i, pDisegnoOpaca.Materiali.Count)
                    pStrInt.SpessoreInmm = 0
                    drawPress.Strati.Add(pStrInt)

                    For j As Integer = pDisegnoOpaca.Materiali.Count - 1 To 0 Step -1

                        Dim pStrEst As New TERMOLOG.Archivi.Draw.DrawPressione.Strato
                        pStrEst.PressioneVapore = pVerificaDiGlaser.PressioneVaporeStrato(i, j + 1)
                        pStrEst.PressioneSaturazione = pVerificaDiGlaser.PressioneSaturazioneStrato(i, j + 1)
                        pStrEst.SpessoreInmm = pDisegnoOpaca.Materiali(j).Spessore

                        drawPress.Strati.Add(pStrEst)
                        drawPress.Strati(drawPress.Strati.Count - 1).Nome = pDisegnoOpaca.Materiali(j).Nome & vbCrLf & "s=" & pDisegnoOpaca.Materiali(j).Spessore & " mm"

                    Next
                    pStrInt = New TERMOLOG.Archivi.Draw.DrawPressione.Strato
                    pStrInt.PressioneVapore = pVerificaDiGlaser.PressioneVaporeStrato(i, 0)
                    pStrInt.PressioneSaturazione = pVerificaDiGlaser.PressioneSaturazioneStrato(i, 0)
                    pStrInt.SpessoreInmm = 0
                    drawPress.Strati.Add(pStrInt)
                Else


                    For j As Integer = 0 To pDisegnoOpaca.Materiali.Count - 1
                        Dim pStrInt As New TERMOLOG.Archivi.Draw.DrawPressione.Strato
                        pStrInt.PressioneVapore = pVerificaDiGlaser.PressioneVaporeStrato(i, j)
                        pStrInt.PressioneSaturazione = pVerificaDiGlaser.PressioneSaturazioneStrato(i, j)
                        pStrInt.SpessoreInmm = pDisegnoOpaca.Materiali(j).Spessore
                        drawPress.Strati.Add(pStrInt)

                        drawPress.Strati(j).Nome = pDisegnoOpaca.Materiali(j).Nome & vbCrLf & "s=" & pDisegnoOpaca.Materiali(j).Spessore & " mm"
                    Next
                    Dim pStrEst As New TERMOLOG.Archivi.Draw.DrawPressione.Strato
                    pStrEst.PressioneVapore = pVerificaDiGlaser.PressioneVaporeStrato(i, pDisegnoOpaca.Materiali.Count)
                    pStrEst.PressioneSaturazione = pVerificaDiGlaser.PressioneSaturazioneStrato(i, pDisegnoOpaca.Materiali.Count)
                    pStrEst.SpessoreInmm = 0
                    drawPress.Strati.Add(pStrEst)
                End If

                If pDisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or pDisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And
                Not pDisegnoOpaca.Tipo.ToLower = "Parete".ToLower Then
                    alz_Xieinv = pDisegnoOpaca.BoxDisegno.Height * 0.1
                    drawPress.Disegna(objGraphics, pDisegnoOpaca.BoxDisegno.Left, pDisegnoOpaca.BoxDisegno.Top + alz_Xieinv, pDisegnoOpaca.BoxDisegno.Height - (2 * alz_Xieinv), pScalaStampa, False)
                Else
                    alz_Xieinv = pDisegnoOpaca.BoxDisegno.Width * 0.1
                    drawPress.Disegna(objGraphics, pDisegnoOpaca.BoxDisegno.Left + alz_Xieinv, pDisegnoOpaca.BoxDisegno.Top, pDisegnoOpaca.BoxDisegno.Width - (2 * alz_Xieinv), pScalaStampa, True)
                End If
                drawGT.Max = max_pVapore
                drawGT.Min = min_pVapore
                drawGT.Passo = 500
                drawGT.PassoPiccolo = 100
                drawGT.FontTesti.Dispose()
                drawGT.FontTesti = New Font("tahoma", (pdimensFont))
                drawGT.FormatoTesto = "#,##0"

                y += 15
            End If

            ' The month number 1 to 12 in the name matches the files that the diagrammiPT group
            ' loads.
            Dim nomeFileDis As String = System.IO.Path.Combine(Programma.Folder_Immagini, "ss" & opaca.Id & "_" & (i + 1).ToString & ".bmp")


            ' The Graphics is released before saving, so all drawing is in the bitmap; the bitmap
            ' is then disposed to free its memory.
            drawGT.FontTesti.Dispose()
            objGraphics.Dispose()
            bm.Save(nomeFileDis, Imaging.ImageFormat.Bmp)
            bm.Dispose()
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Restituisce il Limite V. Tabella A, EN ISO 13790:2008 - Tabelle A12, (E.1)
    ''' </summary>
    Public Function Struttura_ClassificazioneSfasamento(LIMITI_TESTO As String) As String
        ' Returns LIMITI_TESTO unchanged; no lookup or classification happens here.
        On Error Resume Next
        Dim pLimitiTemp As String = LIMITI_TESTO

        Return LIMITI_TESTO
    End Function

    ''' <summary>
    ''' Returns 0 when verificaRichiesta is False, and otherwise the limit for the
    ''' Legge90_STATO_DI_FATTO case. Because the result is set to 0 first, an error raised during
    ''' the calculation also yields 0.
    ''' </summary>
    Private Function Get_ULimite(ULimiteStrutturaDetrazioni As ULimiteStruttura, verificaRichiesta As Boolean) As Double
        On Error Resume Next
        Get_ULimite = 0
        If verificaRichiesta Then

            Get_ULimite = ULimiteStrutturaDetrazioni.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        End If
    End Function

    ''' <summary>
    ''' ByRef lets the shared ElencoStrutturePerVerifica routine set up or replace the caller's
    ''' instance. Errors are skipped, leaving the instance as it was.
    ''' </summary>
    Private Sub SettaIstanza_ULimite(ByRef ULimiteStrutturaDetrazioni As ULimiteStruttura, struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)
        On Error Resume Next

        Call ElencoStrutturePerVerifica.SettaIstanza_ULimite(ULimiteStrutturaDetrazioni, struttura, "Detrazioni superbonus")

    End Sub
End Class
End Namespace
