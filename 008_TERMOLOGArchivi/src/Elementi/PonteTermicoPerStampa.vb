' Builds a Word report section for each thermal-bridge structure in a project and appends those
' sections to a TextControl document. Each instance reloads its bridge record by id from a
' database file. It then fills a Syncfusion DocIO mail-merge template, or for FEM bridges extracts
' a ready report from an archive, and writes the result to NomeFileFinale. AllegaTuttiUtilizzati
' drives the process. It appends every non-FEM bridge in a first pass and every FEM bridge in a
' second pass, counting down so that only the last appended file is flagged as final. Each print
' method reads the inherited fields loaded by the constructor, so an instance must be constructed
' before any of them is called.
Imports System.IO
Imports System.Drawing
Imports System.Data
Imports TERMOLOG.Strumenti
Imports TXTextControl
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridExcelConverter
Imports System.Collections
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Namespace Elementi
    ''' <summary>
    ''' Adds printing to PonteTermico; every print method leaves its output path in NomeFileFinale,
    ''' which callers check with File.Exists before appending.
    ''' </summary>
    Public Class PonteTermicoPerStampa
        Inherits PonteTermico



        ''' <summary>
        ''' Project passed to the constructor, assigned after the record has been loaded.
        ''' </summary>
        Private progettoCorrente As clProgetto
        ''' <summary>
        ''' Output path of the printed section; while empty, each print method derives a default
        ''' PonteTermico_&lt;Id&gt; name, and once set, later prints write to the same path.
        ''' </summary>
        Private _NomeFileFinale As String = ""
        ''' <summary>
        ''' Working folder: default output location when not working on the archive, and the folder
        ''' where StampaPonteFEM looks for and extracts the FEM archive.
        ''' </summary>
        Private foldertemp As String

        ''' <summary>
        ''' Lets a caller preset the output path before printing or read it afterwards to append the
        ''' file.
        ''' </summary>
        Public Property NomeFileFinale() As String
            Get
                Return _NomeFileFinale
            End Get
            Set(ByVal value As String)
                _NomeFileFinale = value
            End Set
        End Property


        Private nomeTemplate As String = Path.Combine(Strumenti.Programma.Folder_Templates, "Scheda_ponte_termico.doc")




        ''' <summary>
        ''' The folder is stored before RetrieveFromId so that it is already set when the record
        ''' loads; the inherited fields used by the print methods come from that load.
        ''' </summary>
        Sub New(ByVal id As Integer, ByVal _nomeDb As String, ByVal _progettoCorrente As clProgetto, ByVal folder As String)
            foldertemp = folder
            RetrieveFromId(_nomeDb, id, False, Nothing)
            progettoCorrente = _progettoCorrente
        End Sub


        ''' <summary>
        ''' Appends the report of every used bridge to txText, optionally advancing pg once per
        ''' appended bridge, and returns in FEM_mancanti the names of FEM bridges whose report could
        ''' not be extracted.
        ''' </summary>
        Public Shared Sub AllegaTuttiUtilizzati(ByVal progettoCorrente As clProgetto, ByVal folderTemp As String, _
                                           ByVal txText As TextControl, Optional ByVal pg As System.Windows.Forms.ProgressBar = Nothing, _
                                           Optional ByRef FEM_mancanti As List(Of String) = Nothing)
            ' Any failing statement is skipped and execution continues, so a bridge that fails to
            ' print produces no file and is simply not appended by the File.Exists checks below.
            On Error Resume Next


            'cancello la pagina vuota all'inizio della sezione ponti
            Dim countPont As Integer

            ' countPont starts at the number of used bridges and is decremented before each
            ' append, so AccodaFile receives True only for the last one; with 3 bridges the flags
            ' are False, False, True, provided this count matches the structures visited by the
            ' loop.
            countPont = progettoCorrente.IstanzaProprieta.ContaPonti_Utilizzati
            ' The page break before the bridge section is inserted only when at least one bridge
            ' will follow.
            If countPont > 0 Then
                'Delete the current section break if it's not the last section 
                GestoreTxtControl.InterruzionePagina(txText)
            End If

            'cancello eventuali intestazioni portate da template figli
            For Each fileVecchio As String In Directory.GetFiles(folderTemp, "PonteTermico_*" & GestoreTxtControl.puntoESTENSIONE_DOC)
                ' Removes section files left in the temp folder by a previous run, so File.Exists
                ' below cannot pick up a stale file and the non-overwriting File.Copy in
                ' StampaPonteFEM finds its target free.
                File.Delete(fileVecchio)
            Next


            ' A caller that passes nothing still gets a list back through the ByRef parameter, so
            ' the Add in the second pass always has a target.
            If FEM_mancanti Is Nothing Then
                FEM_mancanti = New List(Of String)
            End If

            ' FEM bridges are collected here and appended only after all other bridges, in their
            ' original order.
            Dim lista_FEM As New List(Of PonteTermicoPerStampa)

            ' Structures are indexed from 1 to gb_numStrutture inclusive; only those of type PONTE
            ' that are flagged as used are printed.
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                If progettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                    If progettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                        '--------------------------------------------
                        Dim id As Integer = CInt(progettoCorrente.IstanzaProprieta.gb_Strutture(i).id)
                        ' Each bridge is reloaded from the current report database inside
                        ' folderTemp instead of reusing the in-memory structure.
                        Dim ponte As New PonteTermicoPerStampa(id, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), progettoCorrente, folderTemp)

                        If ponte.FEM Then
                            'non mettere nessuna informazione su file elementi (json) perchè il ponteFEM successivamente va a recuperare i dati di una form
                            lista_FEM.Add(ponte)
                        Else
                            countPont -= 1
                            If pg IsNot Nothing Then
                                pg.Increment(1)
                                pg.Refresh()
                            End If

                            ' The calculation method chooses the template; a FEM method outside
                            ' the FEM flag produces no file, so _NomeFileFinale stays empty and
                            ' the File.Exists check below skips it.
                            Select Case ponte.MetodoCalcolo
                                Case TIPO_CALCOLO.ABACO_CESTEC
                                    ponte.StampaAbacoRegione()

                                Case TIPO_CALCOLO.FEM
                                    'non mettere nessuna informazione su file elementi (json) perchè il ponteFEM successivamente va a recuperare i dati di una form

                                Case Else
                                    ponte.Stampa()
                            End Select

                            ' Because errors are skipped, file existence is the only sign that the
                            ' print succeeded.
                            If File.Exists(ponte.NomeFileFinale) Then
                                GestoreTxtControl.AccodaFile(txText, ponte.NomeFileFinale, countPont = 0)
                            End If

                        End If

                        ponte = Nothing
                        '--------------------------------------------

                    End If
                End If
            Next


            ' Second pass: the counter keeps decreasing from where the first pass left it, so the
            ' last FEM bridge gets the final flag when any exist.
            For Each ponte As PonteTermicoPerStampa In lista_FEM
                countPont -= 1
                If pg IsNot Nothing Then
                    pg.Increment(1)
                    pg.Refresh()
                End If
                ' A missing archive or report only records the bridge name; the loop carries on
                ' with the next bridge.
                If Not ponte.StampaPonteFEM Then
                    'il file non è stato trovato allora si aggiunga un segnaposto da sostituire a macchina (prg:AttivaFEMRif)
                    FEM_mancanti.Add(ponte.Nome)
                End If

                ' After a failed extraction the output path is still empty, so nothing is appended
                ' for that bridge.
                If File.Exists(ponte.NomeFileFinale) Then
                    GestoreTxtControl.AccodaFile(txText, ponte.NomeFileFinale, countPont = 0)
                End If

            Next


        End Sub



        ''' <summary>
        ''' Fills the generic bridge template with one row of name, category, code, direction, psi
        ''' origin, both psi values and a preview image, then saves it to NomeFileFinale.
        ''' </summary>
        Public Sub Stampa()

            On Error Resume Next

            Dim PathFileSorgente As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Scheda_ponte_termico_sf.doc")
            Dim document As New Syncfusion.DocIO.DLS.WordDocument
            document.Open(PathFileSorgente, Syncfusion.DocIO.FormatType.Doc)

            ' Empty groups and paragraphs are removed and unfilled fields cleared; with
            ' MappedFields emptied, merge fields must match the column names exactly.
            document.MailMerge.RemoveEmptyGroup = True
            document.MailMerge.RemoveEmptyParagraphs = True
            document.MailMerge.ClearFields = True
            document.MailMerge.MappedFields.Clear()

            ' Each entry pairs a DataTable name with an empty relation expression, telling
            ' ExecuteNestedGroup which template group to fill from which table.
            Dim nestedGroupContainer As ArrayList = New ArrayList()
            Dim nestedTableEntry As DictionaryEntry

            Dim ds As DataSet = New DataSet()

            'struttura primaria - ponti
            ds.Tables.Add("Scheda_struttura")
            ' Column names are the merge-field names expected in the template; renaming one leaves
            ' that field blank.
            ds.Tables("Scheda_struttura").Columns.Add("NomeStruttura", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("CategPonte", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("Codice", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("DirezStruttP", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("OrigineValorePsi", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("psie", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("psii", GetType(String))

            ' Typed as Image so the merge inserts a picture rather than text.
            ds.Tables("Scheda_struttura").Columns.Add("ImmagineStruttPonte", GetType(System.Drawing.Image))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("Scheda_struttura", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            Dim fileImg As String
            Dim imgPreview As System.Drawing.Image
            ' A named image is looked up first in the temp image folder by file name, then in the
            ' general image folder; DXF/DWG files are swapped for an 85x85 preview file; without a
            ' name, a GIF named after Codice in the bridge-image folder is used.
            If Immagine <> "" Then
                fileImg = Path.Combine(Strumenti.Programma.FolderTempImg(ClGlobal.folderTemp, ""), Path.GetFileName(Immagine))
                If Not File.Exists(fileImg) Then
                    fileImg = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini, Path.GetFileName(Immagine))
                End If

                If (fileImg.ToLower.EndsWith(".dxf") Or fileImg.ToLower.EndsWith(".dwg")) Then
                    Dim imgDxf = Strumenti.Immagini.AnteprimaDXFDWG(85, 85, fileImg)
                    fileImg = imgDxf
                End If

            Else
                'per immagini gricie
                fileImg = Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti, Codice & ".gif")
            End If

            ' If no file exists, imgPreview stays Nothing and the row carries no picture.
            If File.Exists(fileImg) Then
                imgPreview = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(fileImg), 300)
            End If

            ' Values must follow column order; "N3" gives three decimals with group separators, so
            ' 0.1234 becomes "0.123" in the current culture's format.
            ds.Tables("Scheda_struttura").Rows.Add(Nome, Categoria, Codice, DisperdeVerso, RicavatoDa, PsiE.ToString("N3"), PsII.ToString("N3"), imgPreview)

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            ' For example Id 12, not on the archive, gives foldertemp\PonteTermico_12 with the
            ' GestoreTxtControl extension.
            If _NomeFileFinale = "" Then
                Dim fold As String
                If LavoroSuArchivio Then
                    fold = Strumenti.Programma.Folder_StampeArchivio
                Else
                    fold = foldertemp
                End If

                _NomeFileFinale = Path.Combine(fold, "PonteTermico_" & Id & GestoreTxtControl.puntoESTENSIONE_DOC)

            End If
            document.Save(_NomeFileFinale)
            document.Close()

        End Sub

        ''' <summary>
        ''' Fills the abaco template by merging the same document several times, each time with a
        ''' fresh one-table DataSet; flags derived from Tipo decide which groups get a row, and
        ''' groups left without rows are removed by RemoveEmptyGroup.
        ''' </summary>
        Private Sub StampaAbacoRegione_SF()

            On Error Resume Next

            Dim Param1 As Boolean = False
            Dim Param2 As Boolean = False
            Dim Param3 As Boolean = False
            Dim Param4 As Boolean = False
            Dim Param5 As Boolean = False
            Dim Param6 As Boolean = False
            Dim Param7 As Boolean = False

            ' Ranges map Tipo to flags, for example 3 gives Param1 and Param2, 50 gives Param1 and
            ' Param5, and 85 gives only Param4; a Tipo outside every range sets no flag, leaving
            ' only the structure data.
            Select Case Tipo
                Case 0 To 7
                    Param1 = True
                    Param2 = True

                Case 23 To 29
                    Param1 = True
                    Param2 = True

                Case 12 To 15
                    Param1 = True

                Case 16 To 22
                    Param1 = True
                    Param2 = True

                Case 8 To 11
                    Param1 = True

                Case 48 To 54
                    Param1 = True
                    Param5 = True

                Case 55 To 58
                    Param1 = True
                    Param6 = True

                Case 59 To 65
                    Param1 = True
                    Param3 = True

                Case 30 To 36
                    Param1 = True
                    Param5 = True

                Case 37 To 47
                    Param1 = True
                    Param5 = True

                Case 66 To 72
                    Param1 = True
                    Param7 = True

                Case 73 To 83
                    Param1 = True
                    Param7 = True

                Case 84 To 86
                    Param4 = True

                Case 87 To 89
                    Param4 = True

            End Select


            Dim PathFileSorgente As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Scheda_Ponti_Termici_Abaco_sf.doc")
            Dim document As New Syncfusion.DocIO.DLS.WordDocument
            document.Open(PathFileSorgente, Syncfusion.DocIO.FormatType.Doc)

            document.MailMerge.RemoveEmptyGroup = True
            document.MailMerge.RemoveEmptyParagraphs = True
            document.MailMerge.ClearFields = True
            document.MailMerge.MappedFields.Clear()

            Dim nestedGroupContainer As ArrayList = New ArrayList()
            Dim nestedTableEntry As DictionaryEntry

            Dim ds As DataSet = New DataSet()

            'struttura primaria - ponti
            ds.Tables.Add("TrasmElemento")
            ds.Tables("TrasmElemento").Columns.Add("Elemento", GetType(String))
            ds.Tables("TrasmElemento").Columns.Add("Uelemento", GetType(String))

            '--------------------------------
            nestedGroupContainer.Clear()
            ' First group: transmittance lines, one row per applicable element with two text
            ' cells.
            nestedTableEntry = New DictionaryEntry("TrasmElemento", String.Empty)
            nestedGroupContainer.Add(nestedTableEntry)

            ' Wall transmittance line, three decimals, for every type that sets Param1.
            If Param1 Then

                ds.Tables("TrasmElemento").Rows.Add("Trasmittanza della parete, Uₚₐᵣ:" & Format(Abaco_UPAR, "0.000"), "")

            End If

            ' Adds the pillar transmittance and the dimensionless U* in the second cell of the
            ' same row.
            If Param2 Then
                ds.Tables("TrasmElemento").Rows.Add("Trasmittanza del pilastro, Uₚₗ:" & Format(Abaco_Upil, "0.000"), "Trasmittanza adimensionale, U*:" & Format(Abaco_UStar, "0.000"))

            End If

            ' The roof line shows Abaco_UPAR, the same value as the wall line, under a different
            ' label.
            If Param4 Then
                ds.Tables("TrasmElemento").Rows.Add("Trasmittanza della copertura, Uₛₒₗ:" & Format(Abaco_UPAR, "0.000"), "")
            End If

            ' Either beam flag adds the beam line, formatted with two decimals instead of three.
            If Param5 Or Param3 Then
                ds.Tables("TrasmElemento").Rows.Add("Trasmittanza della trave, Uₜᵣ:" & Format(Abaco_UTRV, "0.00"), "")


            End If

            ' This group must be merged before ds is replaced, since every later merge targets a
            ' different table name.
            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '--------------------------------------
            ds = New DataSet()

            'struttura primaria - ponti
            ds.Tables.Add("Scheda_struttura")
            ds.Tables("Scheda_struttura").Columns.Add("NomeStruttura", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("CategPonte", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("Codice", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("DirezStruttP", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("rsi", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("rse", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("psie", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("psii", GetType(String))
            ds.Tables("Scheda_struttura").Columns.Add("ImmagineStruttPonte", GetType(System.Drawing.Image))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("Scheda_struttura", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            Dim fileImg As String
            Dim imgPreview As System.Drawing.Image
            ' Here the image is taken directly from the archive image folder under its stored
            ' name, and a DXF/DWG preview is 100x100.
            If Immagine <> "" Then
                fileImg = Path.Combine(Strumenti.Programma.Folder_ArchiviImmagini, Immagine)

                If (fileImg.ToLower.EndsWith(".dxf") Or fileImg.ToLower.EndsWith(".dwg")) Then
                    Dim imgDxf = Strumenti.Immagini.AnteprimaDXFDWG(100, 100, fileImg)
                    fileImg = imgDxf
                End If

            Else
                'per immagini gricie
                fileImg = Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti, Codice & ".gif")
            End If

            If System.IO.File.Exists(fileImg) Then
                imgPreview = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(fileImg), 300)
            End If

            ' Format "0.000" rounds to three decimals without grouping, for example 0.12345
            ' becomes "0.123".
            ds.Tables("Scheda_struttura").Rows.Add(Nome, Categoria, Codice, DisperdeVerso, _
                                                   Format(Abaco_Rsi, "0.000"), _
                   Format(Abaco_Rse, "0.000"), Format(PsiE, "0.000"), Format(PsII, "0.000"), imgPreview)

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '-at SF PARETE--------------------------------
            ds = New DataSet()
            ds.Tables.Add("canc_parete")
            ds.Tables("canc_parete").Columns.Add("lambdaeq", GetType(String))
            ds.Tables("canc_parete").Columns.Add("lpar", GetType(String))
            ds.Tables("canc_parete").Columns.Add("lisopar", GetType(String))
            ds.Tables("canc_parete").Columns.Add("lambdaisopar", GetType(String))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("canc_parete", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            ' Wall data row only with Param1; otherwise the canc_parete group is left empty and
            ' removed.
            If Param1 Then

                ds.Tables("canc_parete").Rows.Add(Format(Abaco_LambdaEq, "0.000"), Format(Abaco_LPAR, "0.00"), Format(Abaco_LisoPAR, "0.00"), Format(Abaco_LambdaISOPAR, "0.000"))

            End If

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '-at SF PILASTRO--------------------------------
            ds = New DataSet()
            ds.Tables.Add("canc_pilastro")
            ds.Tables("canc_pilastro").Columns.Add("lambdapil", GetType(String))
            ds.Tables("canc_pilastro").Columns.Add("lpil", GetType(String))
            ds.Tables("canc_pilastro").Columns.Add("lisopil", GetType(String))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("canc_pilastro", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            ' Pillar data row only for types that set Param2.
            If Param2 Then

                ds.Tables("canc_pilastro").Rows.Add(Format(Abaco_LambdaPilastro, "0.000"), Format(Abaco_Lpil, "0.00"), Format(Abaco_SpessoreIsolanteStrutturaSecondaria, "0.000"))

            End If

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '-at SF BALCONE--------------------------------
            ds = New DataSet()
            ds.Tables.Add("canc_balcone")
            ds.Tables("canc_balcone").Columns.Add("lambdatr", GetType(String))
            ds.Tables("canc_balcone").Columns.Add("lisotrave", GetType(String))
            ds.Tables("canc_balcone").Columns.Add("lambdaisotrave", GetType(String))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("canc_balcone", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            ' Uses the same columns and values as canc_trave but is filled only when Param3 is
            ' set.
            If Param3 Then

                ds.Tables("canc_balcone").Rows.Add(Format(Abaco_LambdaTrave, "0.000"), Format(Abaco_SpessoreIsolanteStrutturaSecondaria, "0.000"), Format(Abaco_LambdaIsolanteStrutturaSecondaria, "0.000"))

            End If

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '-at SF COPERTURA--------------------------------
            ds = New DataSet()
            ds.Tables.Add("canc_copertura")
            ds.Tables("canc_copertura").Columns.Add("lambdaeq", GetType(String))
            ds.Tables("canc_copertura").Columns.Add("lpar", GetType(String))
            ds.Tables("canc_copertura").Columns.Add("lisopar", GetType(String))
            ds.Tables("canc_copertura").Columns.Add("alfa", GetType(String))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("canc_copertura", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            ' Alfa is rounded to a whole number by the "0" format.
            If Param4 Then
                ds.Tables("canc_copertura").Rows.Add(Format(Abaco_LambdaEq, "0.000"), Format(Abaco_LPAR, "0.00"), Format(Abaco_LisoPAR, "0.00"), Format(Abaco_Alfa, "0"))
            End If

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '-at SF TRAVE--------------------------------
            ds = New DataSet()
            ds.Tables.Add("canc_trave")
            ds.Tables("canc_trave").Columns.Add("lambdatr", GetType(String))
            ds.Tables("canc_trave").Columns.Add("lisotrave", GetType(String))
            ds.Tables("canc_trave").Columns.Add("lambdaisotrave", GetType(String))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("canc_trave", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            ' Beam data row only with Param5; Param3 alone fills the canc_balcone group instead.
            If Param5 Then

                ds.Tables("canc_trave").Rows.Add(Format(Abaco_LambdaTrave, "0.000"), Format(Abaco_SpessoreIsolanteStrutturaSecondaria, "0.000"), Format(Abaco_LambdaIsolanteStrutturaSecondaria, "0.000"))

            End If

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '-at SF PARETE INTERNA-----------------------------
            ds = New DataSet()
            ds.Tables.Add("canc_pareteint")
            ds.Tables("canc_pareteint").Columns.Add("lpin", GetType(String))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("canc_pareteint", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            ' Inner-wall row only for types that set Param6.
            If Param6 Then
                ds.Tables("canc_pareteint").Rows.Add(Format(Abaco_LPareteInterna, "0.00"))
            End If

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '-at SF TELAIO FINESTRA------------------------------
            ds = New DataSet()
            ds.Tables.Add("canc_telaioFinestra")
            ds.Tables("canc_telaioFinestra").Columns.Add("ltel", GetType(String))
            ds.Tables("canc_telaioFinestra").Columns.Add("lambdaeqtel", GetType(String))

            nestedGroupContainer.Clear()

            nestedTableEntry = New DictionaryEntry("canc_telaioFinestra", String.Empty)

            nestedGroupContainer.Add(nestedTableEntry)

            ' Window-frame row only for types that set Param7.
            If Param7 Then

                ds.Tables("canc_telaioFinestra").Rows.Add(Format(Abaco_LTelaio, "0.00"), Format(Abaco_LambdaTelaio, "0.00"))

            End If

            document.MailMerge.ExecuteNestedGroup(ds, nestedGroupContainer)

            '======================================================
            If _NomeFileFinale = "" Then
                Dim fold As String
                If LavoroSuArchivio Then
                    fold = Strumenti.Programma.Folder_StampeArchivio
                Else
                    fold = foldertemp
                End If

                _NomeFileFinale = Path.Combine(fold, "PonteTermico_" & Id & ".doc")

            End If
            document.Save(_NomeFileFinale)
            document.Close()


        End Sub


        ''' <summary>
        ''' Public entry used by AllegaTuttiUtilizzati for the ABACO_CESTEC method; any error from
        ''' the abaco print stops here.
        ''' </summary>
        Public Sub StampaAbacoRegione()

            On Error Resume Next

            StampaAbacoRegione_SF()


        End Sub


        ''' <summary>
        ''' Takes a finished report from the bridge's FEM archive instead of merging a template;
        ''' returns True only when a file exists at NomeFileFinale at the end.
        ''' </summary>
        Private Function StampaPonteFEM() As Boolean
            On Error Resume Next

            ' Only the file name of FEM_nomeFile is used, so for an archive named Nodo1.PntX the
            ' file is expected at foldertemp\Nodo1.PntX whatever folder was stored.
            Dim nomeFileOriginalePonteFEM = Path.Combine(foldertemp, Path.GetFileName(FEM_nomeFile))
            If Not File.Exists(nomeFileOriginalePonteFEM) Then
                Return False

            End If

            Dim nomeCartellaCreataZip = Path.Combine(foldertemp, Path.GetFileNameWithoutExtension(FEM_nomeFile))
            ' A previous extraction folder is removed first so that old files cannot be mistaken
            ' for this archive's report.
            If Directory.Exists(nomeCartellaCreataZip) Then
                Directory.Delete(nomeCartellaCreataZip, True)
            End If

            Directory.CreateDirectory(nomeCartellaCreataZip)

            Strumenti.Zip.Decomprimi(nomeCartellaCreataZip, ".PntX", nomeFileOriginalePonteFEM, False, False, Nothing)

            Dim nomeFileRelazione = Path.Combine(nomeCartellaCreataZip, "Relazione_Ponte_termico.doc")
            ' The report is looked for first as .doc, then as .docx by appending x to the same
            ' name.
            If Not (File.Exists(nomeFileRelazione)) Then
                'faccio il tetativo con l'estensione della relazione pontefem aggiornata (20/06/2022)
                nomeFileRelazione = nomeFileRelazione & "x"

                If Not (File.Exists(nomeFileRelazione)) Then
                    ' The extraction folder is removed before reporting failure, so nothing is
                    ' left in foldertemp.
                    Directory.Delete(nomeCartellaCreataZip, True)

                    Return False
                End If

            End If

            ' Unlike the template prints, the default output here is always in foldertemp, even
            ' when working on the archive.
            If _NomeFileFinale = "" Then

                _NomeFileFinale = Path.Combine(foldertemp, "PonteTermico_" & Id & ".doc")

            End If

            ' File.Copy does not overwrite, so an existing target makes it fail; with errors
            ' skipped, cleanup still runs and the return value only reports whether a file exists
            ' at that path.
            File.Copy(nomeFileRelazione, _NomeFileFinale)
            Directory.Delete(nomeCartellaCreataZip, True)

            Return File.Exists(_NomeFileFinale)

        End Function

    End Class


End Namespace
