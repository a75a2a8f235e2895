' Imports external XML files into the form's current project and resets the building's cooling
' plant. Each importer suspends autosave, runs its converter with the progress bar on show, marks
' the project as certification-only and calls Importazione_ConcludiEdEsponi. It then lifts the
' suspension and turns autosave off. Every exit taken after the suspension starts also lifts it. A
' shared check tells whether an XML file's root element is "c:calcolo", and a private helper
' rebuilds default cooling systems for the zones.
#Region "Imports"

Imports System.IO

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.DotNetBar.Design

Imports Termolog.Archivi
Imports Termolog.Archivi.Termica
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Involucro
Imports TERMOLOG.Archivi.utilityInvolucro

Imports Termolog.Strumenti
Imports Termolog.Strumenti.Programma

Imports TERMOLOG.IG
Imports TERMOLOG.solare
Imports TERMOLOG.Computi
Imports TERMOLOG.PontiTermiciFEM
Imports TERMOLOG.IFC_Export2
Imports RensaTra.Controlli

Imports TERMOLOG.Strumenti.Programma.Constants


#End Region

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "FUNZIONI DI IMPORTAZIONE FILE ESTERNI"

#Region "Funzioni di supporto all'importazione"

#End Region

#End Region


    Public Function IO_ImportaXML_CENED2_0(Optional ByVal nomeFile As String = "") As Boolean
        ' Errors are swallowed and execution moves to the next statement; a file that cannot be
        ' read returns False, and autosave is still re-enabled at the end.
        On Error Resume Next
        Generale_controllaChiaveNelProgramma()

        ' An empty name means the user picks the file; cancelling returns False before autosave or
        ' the UI are touched.
        If nomeFile = "" Then
            nomeFile = ChiediFile(Folder_Progetti, "File di CENED 2.0 (*.Xml)|*.Xml", My.Resources.Seleziona_il_file_XML_da_aprir)
            If nomeFile = "" Then Return False
        End If

        ' From here on, every exit passes False to the same call so the suspension does not
        ' outlive the import.
        IO_AutoSave_InibisciTemporaneo(True)

        ' Collapsing the menu and pumping messages lets the progress bar and status text appear
        ' before the long conversion blocks the UI thread.
        ApplicationButton1.Expanded = False
        Application.DoEvents()
        ProgressBar.Value = 0
        ProgressBar.Visible = True

        lblStatus.Text = My.Resources.Importazione_Cened_2_0

        Dim convertitore As New Termolog.CENED0_2.Importa_CENED2

        ' If Deserialize raises, the assignment is skipped and input keeps its default Nothing, so
        ' the check below returns False.
        Dim input As CENED_2_0.datiInput = convertitore.Deserialize(nomeFile)
        ' RecuperaDati gets both the path and the deserialized input, writes into pEdificio and
        ' reports progress through the bar and label passed in.
        convertitore.RecuperaDati(nomeFile, FolderTemp, False, input, pEdificio, nomeFile, ProgressBar, lblStatus)

        ' A file that could not be read has no certificate data: RecuperaDati said so and left the
        ' project untouched.
        If input Is Nothing OrElse input.certificazione Is Nothing OrElse input.certificazione.datiEdificio Is Nothing Then
            ProgressBar.Visible = False
            lblStatus.Visible = False
            IO_AutoSave_InibisciTemporaneo(False)

            Return False
        End If

        ' The project is loaded only once the certificate data was found; SoloCERTIFICAZIONE is
        ' set afterwards so it is not reset by the load.
        progettoCorrente.Carica()

        progettoCorrente.SoloCERTIFICAZIONE = True

        Importazione_ConcludiEdEsponi()

        IO_AutoSave_InibisciTemporaneo(False)
        ' Autosave stays disabled for the imported project after the temporary suspension is
        ' released.
        IO_AutoSave_Disattiva()

        Return True
    End Function

    ''' <summary>
    ''' Shared, so it needs no form instance. MoveToContent skips the declaration, comments and
    ''' whitespace, and the root element's prefixed name is compared case-insensitively, so
    ''' "C:Calcolo" matches. Any exception, such as a missing file or malformed XML, yields False.
    ''' The Finally block closes the reader, then the stream.
    ''' </summary>
    Public Shared Function isCenedXML(ByVal nomeFileXML As String) As Boolean

        Dim readerXML As System.Xml.XmlTextReader = Nothing
        Dim fileStreamXML As StreamReader = Nothing

        Try
            fileStreamXML = New StreamReader(nomeFileXML)

            'Crea il reader a partire dal file stream
            readerXML = New System.Xml.XmlTextReader(fileStreamXML)
            ' With no resolver, external DTDs or entities named in the file are not fetched.
            readerXML.XmlResolver = Nothing
            readerXML.MoveToContent()

            If readerXML.Name.ToLower = "c:calcolo" Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        Finally
            If Not IsNothing(readerXML) Then readerXML.Close()
            If Not IsNothing(fileStreamXML) Then fileStreamXML.Close()
        End Try

    End Function

    Public Function IO_ImportaXMLEsteso(Optional ByVal nomeFile As String = "") As Boolean
        On Error Resume Next
        Generale_controllaChiaveNelProgramma()

        ' A project already imported in this session, or an existing report file, forces a new
        ' report first. If IO_Nuova_Relazione returns False, the import stops.
        If pImportato OrElse IO.File.Exists(PathRelXCorrente) Then
            If Not IO_Nuova_Relazione(False, False) Then Return False
        End If

        If nomeFile = "" Then
            nomeFile = ChiediFile(Folder_Progetti(), "File XML Catasto Naevlarix Esteso (*.Xml)|*.Xml", My.Resources.Seleziona_il_file_XML_da_aprir)
            If nomeFile = "" Then Return False
        End If

        Dim versione As String = String.Empty

        ' The version text read back into versione decides the case. Empty means not recognized.
        ' Any value whose Val is not 5, such as "4", is the reduced variant, while "5.0" passes.
        ' Both rejections return before autosave or the UI change.
        Dim esito As Boolean = CBool(importaXMLv5.identificaVersione(nomeFile, versione))

        If versione = "" Then

            Using msgAll As New RensaTra.Controlli.LogicalMsgBox("Stai cercando di importare un file XML che non è conforme allo standard naevlarix della versione XML estesa (v5) per la certificazione energetica e dunque non è possibile procedere con l’importazione", "Ok", "Annulla", 0)
                ' The button pressed does not matter; both lead to returning False.
                If msgAll.ShowDialog(Me) = DialogResult.OK Then
                End If

                Return False
            End Using
        Else

             If Not (Val(versione) = 5) Then

                Using msgAll As New RensaTra.Controlli.LogicalMsgBox("Stai cercando di importare un file XML che deriva da un APE redatto per una regione che non adotta la versione XML estesa (v5) ma quella ridotta. Questo tipo di XML non contiene informazioni sufficienti a ricostruire il modello di involucro e impianto necessario al calcolo", "Ok", "Annulla", 0)
                    If msgAll.ShowDialog(Me) = DialogResult.OK Then
                    End If
                    Return False
                End Using
            End If
        End If

        IO_AutoSave_InibisciTemporaneo(True)

        ApplicationButton1.Expanded = False

        newTabRelazione.RaiseClick(eEventSource.Code)

        ProgressBar.Value = 0
        ProgressBar.Visible = True

        lblStatus.Text = "Importazione XML Naevlarix Esteso"

        Application.DoEvents()

        ' The wizard performs the import. Any result other than OK hides the progress UI, calls
        ' IO_Nuova_Relazione with True and lifts the autosave suspension.
        Dim wizard_imp = New frmWizard_ImportaXMLv5(nomeFile)

        If wizard_imp.ShowDialog <> DialogResult.OK Then
            ProgressBar.Visible = False
            lblStatus.Visible = False
            IO_Nuova_Relazione(False, True)
            IO_AutoSave_InibisciTemporaneo(False)

            Return False
        End If

        pScattaWizard = False

        progettoCorrente.SoloCERTIFICAZIONE = True

        Importazione_ConcludiEdEsponi()

        IO_AutoSave_InibisciTemporaneo(False)
        IO_AutoSave_Disattiva()

        ProgressBar.Visible = False
        lblStatus.Visible = False
        ' Once set, the next call to this method starts a new report before importing.
        pImportato = True

        Return True
    End Function

#Region "Funzioni di supporto all'importazione"

    ''' <summary>
    ''' Clears the cooling systems and removes central plants whose Servizio is H. It empties every
    ''' zone's stored branch list, then creates one default system and plant for centralized
    ''' cooling, otherwise one per property unit.
    ''' </summary>
    Private Sub IO_ApriRelazione_Creo_IMPIANTO_RAFFRESCAMENTO_DEFAULT_Relazioni_Esistenti()
        On Error Resume Next

        pEdificio.SistemiImpiantistici_C.Clear()
        ' Iterating backwards keeps RemoveAt from shifting entries not yet visited.
        For i = pEdificio.CentraliTermiche.Count - 1 To 0 Step -1
            If pEdificio.CentraliTermiche(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                pEdificio.CentraliTermiche.RemoveAt(i)
            End If
        Next

        ' Zones are indexed from 1; with zero zones the loop is skipped. Each zone's branches are
        ' loaded, cleared and saved back.
        For nz = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            Dim zonaCorr As New Archivi.Edificio.clZonaRiscaldata_11300(progettoCorrente, FolderTemp)
            zonaCorr.Id = progettoCorrente.IstanzaProprieta.gb_Zone(nz).id
            zonaCorr.Recupera_Ramificazioni_2013()
            zonaCorr.Ramificazioni_C.Clear()
            zonaCorr.Salva_Ramificazioni_2013()
            zonaCorr = Nothing
        Next
        If pEdificio.CENTRALIZZATO_Raffrescamento Then
            pEdificio.CreaDefaultImpianto_2013_SistemaImpiantistico_C()
            pEdificio.CreaDefaultImpianto_2013_CentraleTermica_C()
            ' The system just created is the last in the list, so its GUID links the new branches
            ' to the zones.
            SI_AggiungiRamificazioniAlleZone_C(pEdificio.SistemiImpiantistici_C(pEdificio.SistemiImpiantistici_C.Count - 1).GUID, True)
        Else
            ' With no property units, no cooling system is created in this branch.
            For Each unitaImmobiliare In pEdificio.UnitàImmobiliari
                pEdificio.CreaDefaultImpianto_2013_SistemaImpiantistico_C()
                pEdificio.CreaDefaultImpianto_2013_CentraleTermica_C()
                SI_AggiungiRamificazioniAlleZone_C(pEdificio.SistemiImpiantistici_C(pEdificio.SistemiImpiantistici_C.Count - 1).GUID, True)
            Next
        End If

    End Sub
#End Region

End Class
