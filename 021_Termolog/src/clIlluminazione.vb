' Lighting energy calculation base: it holds the building, the project, the temporary folder and
' the kind of calculation, and runs the steps in a fixed order. CaricaDati_e_Calcola optionally
' shows progress, then calls CaricaDati and CalcolaTutto, which resets, computes interior lighting
' and, if the project asks for it, exterior lighting. The calculation steps are empty here and are
' filled in by a derived class. Results persist in DettagliIlluminazione.xml under folderTemp
' through SalvaXML/WriteXml and come back through CaricaDaXML/ReadXml, or are filled from a CSV by
' CaricaDaCSV_Cened. Text output names and cleanup depend on CosaCalcolo and on the CONFRONTA and
' StoCalcolando_DIAGNOSI flags.
Imports Termolog.Archivi
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Strumenti
Imports Termolog.CENED20
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports RensaTra.Excel
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.PontiTermiciFEM
Imports System.Linq
Imports System.Data.SqlServerCe
Imports System.Windows.Forms

Public Class clIlluminazione
    Protected Edificio As Archivi.Edificio.Edificio
    Protected progettoCorrente As Archivi.clProgetto
    Protected folderTemp As String = ""
    Public GUID As String = ""
    Public QuantoCalcolo As Archivi.ClGlobal.E_QUANTO_CALCOLO
    Protected CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO

    Public SupUtileTotale As Double = 0
    Protected AbilitaTXT As Boolean = False
    Protected swrScrivi As StreamWriter
    ''' <summary>
    ''' Sequence number for text output names; CalcolaTutto resets it to 0 and CreaNomeTxt
    ''' increments it before use, so the first name of a run carries 001.
    ''' </summary>
    Protected nProgr As Integer = 0
    Public CalcoloValido As Boolean = False
    Public dictionaryFINESTRE As Dictionary(Of Integer, Archivi.Elementi.Finestra) = New Dictionary(Of Integer, Archivi.Elementi.Finestra)

#Region "VARIABILI PRIVATE"
    Protected LatitudineG As Integer
    Protected LatitudineSess As Double

#Region "PER BARRA DI AVANZAMENTO"
    Public mostraStato As Boolean = True
    Protected frm As frmStatus
    Private _progressBar As Object = Nothing
    Private lblStato As Label = Nothing
    ''' <summary>
    ''' Prefers the progress bar passed to the constructor; when none was passed it falls back to
    ''' the bar of the status form, and returns Nothing if neither exists. It is typed Object, so
    ''' members are resolved late-bound.
    ''' </summary>
    Protected ReadOnly Property Progress As Object
        Get
            If _progressBar Is Nothing AndAlso frm IsNot Nothing Then
                Return frm.ProgressBar1
            Else
                Return _progressBar
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same fallback as Progress: the label passed to the constructor, else the status form's
    ''' label, else Nothing.
    ''' </summary>
    Protected ReadOnly Property Stato As Label
        Get
            If lblStato Is Nothing AndAlso frm IsNot Nothing Then
                Return frm.lblStato
            Else
                Return lblStato
            End If
        End Get
    End Property
#End Region
#End Region

#Region "COSTANTI"
    Protected Const FCA = 1 '1		[-]
    Protected Const Fi_gradi = 45 'ANGOLO DI LATITUDINE (GRADI)			45	[°]
    Protected Const Fi_primi = 0
    Protected Const Fi_sessa = 45 'ANGOLO DI LATITUDINE SESSAGESIMALE

    Protected Const kGDF_1 = 0.8 '0,8	[-]
    Protected Const kGDF_2 = 1   '1	[-]
    Protected Const kGDF_3 = 0.85 ' 0,85	[-]


    Protected Const IDE = 2.5 '2,5	[W/m2]
    Protected Const DeltatN_on_est = 4.2 ' 4,2	[°C]
#End Region

    Public ZoneRiscaldate As clCollezione_ZoneRiscaldate
    Public ZoneNONRiscaldate As clCollezione_ZoneConfinanti
    Public AmbientiIlluminazione As cl_CollezioneAmbienteIlluminazione

    ''' <summary>
    ''' Ratio of glass area to total window area, e.g. 1.2 / 1.5 = 0.8. Double division by zero
    ''' gives Infinity or NaN instead of throwing, and any result that isNumero rejects is replaced
    ''' by 0.
    ''' </summary>
    Public ReadOnly Property K1(ByVal AreaTotaleVetri As Double, AreaTotaleSerramenti As Double) As Double
        Get
            K1 = AreaTotaleVetri / AreaTotaleSerramenti
            If Not TERMOLOG.Strumenti.Programma.isNumero(K1) Then K1 = 0
        End Get
    End Property

    ''' <summary>
    ''' The base class reports 0; a derived class overrides it with the computed value.
    ''' </summary>
    Public Overridable ReadOnly Property Qill As Double
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Each of the four combinations of CONFRONTA and StoCalcolando_DIAGNOSI selects its own
    ''' results folder under folderTemp, with a trailing backslash so a file name can be appended
    ''' directly. The final empty return is reached only when the chosen folder call fails and the
    ''' error is skipped.
    ''' </summary>
    Private Function Folder_Txt() As String
        On Error Resume Next
        If Not CONFRONTA And Not StoCalcolando_DIAGNOSI Then
            Return Termolog.Strumenti.Programma.Folder_Temp_Risultati(folderTemp) & "\"
        Else
            If Not CONFRONTA And StoCalcolando_DIAGNOSI Then
                Return Termolog.Strumenti.Programma.Folder_Temp_Risultati_StatoDiFatto_TAILORED(folderTemp) & "\"
            Else
                If CONFRONTA And Not StoCalcolando_DIAGNOSI Then
                    Return Termolog.Strumenti.Programma.Folder_Temp_Risultati_ScenarioMigliorato(folderTemp) & "\"
                Else
                    If CONFRONTA And StoCalcolando_DIAGNOSI Then
                        Return Termolog.Strumenti.Programma.Folder_Temp_Risultati_ScenarioMigliorato_TAILORED(folderTemp) & "\"
                    End If
                End If
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds folder + "11300ILL_" + prefix + three-digit counter + "_" + parteDinamica. For
    ''' example, the third call with CALCOLO_DI_PROGETTO and "Zona1.txt" gives
    ''' "...\11300ILL_PRO_003_Zona1.txt". Such names match the pattern that
    ''' Cancella_TXT_Vecchi_Folder deletes.
    ''' </summary>
    Protected Function CreaNomeTxt(ByVal parteDinamica As String) As String
        On Error Resume Next
        nProgr += 1
        Dim file As String = Folder_Txt() & "11300ILL_" & PrefissoTXT() & nProgr.ToString("000") & "_" & parteDinamica
        Return file
    End Function

    ''' <summary>
    ''' Any other CosaCalcolo value yields no prefix, so the cleanup pattern then matches every
    ''' 11300ILL_ text file in the folder.
    ''' </summary>
    Private Function PrefissoTXT() As String
        On Error Resume Next
        Select Case CosaCalcolo
            Case Archivi.ClGlobal.E_COSA_CALCOLO.CALCOLO_DI_VERIFICA
                Return "SDF_"
            Case Archivi.ClGlobal.E_COSA_CALCOLO.CALCOLO_DI_PROGETTO
                Return "PRO_"
            Case Archivi.ClGlobal.E_COSA_CALCOLO.CERTIFICAZIONE_ENERGETICA_CLIMA
                Return "CER_"
            Case Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI_ENERGETICA
                Return "DLG199_"

        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' These hooks are empty here. Of them, CalcolaTutto calls only Azzera, IlluminazioneInterna
    ''' and IlluminazioneEsterna directly, so the other hooks run only if an override calls them.
    ''' </summary>
    Protected Overridable Sub IlluminazioneEsterna()

    End Sub
    Protected Overridable Sub IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale()

    End Sub
    Protected Overridable Sub IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale_ZNR()

    End Sub

    Protected Overridable Sub IlluminazioneInterna_EnergiaElettricaParassita()

    End Sub
    Protected Overridable Sub IlluminazioneInterna_EnergiaElettricaParassita_ZNR()

    End Sub
    Protected Overridable Sub Azzera()
    End Sub
    Protected Overridable Sub IlluminazioneInterna()
        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Azzera runs before the calculations so that values from a previous run are cleared. On Error
    ''' Resume Next lets the exterior step still run when the interior step fails.
    ''' </summary>
    Public Overridable Sub CalcolaTutto()
        On Error Resume Next
        nProgr = 0
        Azzera()
        IlluminazioneInterna()
        If progettoCorrente.Ill_boolValutaIlluminazioneEsterna Then IlluminazioneEsterna()
    End Sub

    ''' <summary>
    ''' Cancella_TXT_Vecchi must stay last because it needs folderTemp and CosaCalcolo. CONFRONTA
    ''' and StoCalcolando_DIAGNOSI are still False at this point, so the cleanup covers the plain
    ''' results folder; setting those flags later does not clean their folders.
    ''' </summary>
    Public Sub New(_Edificio As Archivi.Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _folderTemp As String, ByVal _GUID As String, ByVal _QuantoCalcolo As ClGlobal.E_QUANTO_CALCOLO, ByVal _CosaCalcolo As ClGlobal.E_COSA_CALCOLO, Optional ByVal progressbar As Object = Nothing, Optional ByVal label As Label = Nothing)
        On Error Resume Next
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        folderTemp = _folderTemp
        GUID = _GUID
        QuantoCalcolo = _QuantoCalcolo
        CosaCalcolo = _CosaCalcolo
        _progressBar = progressbar
        lblStato = label
        LatitudineG = progettoCorrente.istanzaComune.LatitudineG
        LatitudineSess = progettoCorrente.istanzaComune.Latitudine_sessagesimale
        AbilitaTXT = Programma.AbilitaSalvataggioTXT

        Cancella_TXT_Vecchi()
    End Sub

    ''' <summary>
    ''' Only the top directory is searched. With CERTIFICAZIONE_ENERGETICA_CLIMA the pattern is
    ''' "11300ILL_CER_*.txt".
    ''' </summary>
    Protected Sub Cancella_TXT_Vecchi_Folder(folder As String)
        On Error Resume Next


        Dim files() As String = Directory.GetFiles(folder, String.Format("11300ILL_{0}*.txt", PrefissoTXT), IO.SearchOption.TopDirectoryOnly)
        Termolog.Strumenti.Programma.EliminaFiles(files)
    End Sub
    Protected Sub Cancella_TXT_Vecchi()
        On Error Resume Next
        Cancella_TXT_Vecchi_Folder(folderTemp)
        Cancella_TXT_Vecchi_Folder(Folder_Txt)
    End Sub

    ''' <summary>
    ''' A private status form is created only when neither a progress bar nor a label was supplied.
    ''' Its maximum is 4 steps with exterior lighting and 3 without, and DoEvents lets the form
    ''' paint before the blocking work starts. The form is closed and disposed at the end only if it
    ''' was created here.
    ''' </summary>
    Public Sub CaricaDati_e_Calcola()
        On Error Resume Next
        If mostraStato Then
            If _progressBar Is Nothing AndAlso lblStato Is Nothing Then
                'FORM NUOVA 
                frm = New frmStatus()
                frm.Text = My.Resources.Calcolo_illuminazione
                frm.butAnnulla.Visible = False
                If progettoCorrente.Ill_boolValutaIlluminazioneEsterna Then
                    frm.ProgressBar1.Maximum = 4
                Else
                    frm.ProgressBar1.Maximum = 3
                End If
                frm.Show()
                frm.TopMost = True
                Application.DoEvents()
            Else
                If progettoCorrente.Ill_boolValutaIlluminazioneEsterna Then
                    _progressBar.Maximum = 4
                Else
                    _progressBar.Maximum = 3
                End If
                _progressBar.Value = 0
                lblStato.Text = My.Resources.Calcolo_illuminazione
            End If
        End If

        CaricaDati()
        CalcolaTutto()

        If mostraStato AndAlso frm IsNot Nothing Then
            frm.Close()
            frm.Dispose()
            frm = Nothing
        End If
    End Sub
    Protected Overridable Sub CaricaDati()

    End Sub

    ''' <summary>
    ''' Returns False when the file is missing. Clearing XmlResolver stops the reader from fetching
    ''' external DTDs or entities. ReadXml handles its own errors, so a file that exists but reads
    ''' badly still returns True.
    ''' </summary>
    Public Function CaricaDaXML() As Boolean
        On Error Resume Next
        Dim Riuscito As Boolean = False
        Dim fileXML As String = IO.Path.Combine(folderTemp, "DettagliIlluminazione.xml")

        Dim Fi As New FileInfo(fileXML)
        If Not Fi.Exists Then
        Else
            Using SR As New StreamReader(fileXML)
                Dim r As New XmlTextReader(SR)
                r.XmlResolver = Nothing
                ReadXml(r)
                r.Close()
                SR.Close()
            End Using
            Riuscito = True
        End If
        Return Riuscito
    End Function

    ''' <summary>
    ''' Lettura del file di Output XML da definire
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        ' The expected layout is the one WriteXml produces: an Illuminazione root, then
        ' ZoneRiscaldate with ZR elements holding Id, Descrizione, Illuminazione_Esterna and
        ' collLocali in that order. Each child is read only if the reader is positioned on it, so
        ' absent elements are skipped.
        reader.ReadStartElement("Illuminazione")
        ' The collection is replaced even when the file has no ZoneRiscaldate element, which
        ' discards any zones loaded earlier.
        ZoneRiscaldate = New clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
        If reader.Name = "ZoneRiscaldate" Then
            reader.ReadStartElement("ZoneRiscaldate")
            While (reader.Name = "ZR")
                reader.ReadStartElement("ZR")
                Dim zr As New clZonaRiscaldata_11300(progettoCorrente, folderTemp)
                ' Val turns non-numeric text into 0, so a bad Id becomes 0 rather than an error.
                If (reader.Name = "Id") Then zr.Id = CInt(Val(reader.ReadElementString("Id")))
                If (reader.Name = "Descrizione") Then zr.Descrizione = reader.ReadElementString("Descrizione")

                ' The output object is created before reading, so every zone has one even when
                ' Illuminazione_Esterna is absent.
                zr.outILL = New cl_OUTPUT_Illuminazione_Esterna
                If (reader.Name = "Illuminazione_Esterna") Then
                    reader.ReadStartElement("Illuminazione_Esterna")
                    zr.outILL.ReadXml(reader)
                    reader.ReadEndElement()
                End If


                zr.collLocali = New clCollezioneLocali_11300(progettoCorrente, folderTemp)
                If (reader.Name = "collLocali") Then
                    reader.ReadStartElement("collLocali")
                    While (reader.Name = "collLocale")
                        reader.ReadStartElement("collLocale")
                        Dim L As New clLocale_11300(progettoCorrente, folderTemp)
                        L.ReadXml(reader)
                        zr.collLocali.Add(L)
                        ' The nested ReadXml may or may not have consumed the closing tag, so the
                        ' closing tag is read only when the reader is actually on it.
                        If (reader.Name = "collLocale" AndAlso reader.NodeType = XmlNodeType.EndElement) Then
                            reader.ReadEndElement()
                        End If

                    End While
                    If (reader.Name = "collLocali" AndAlso reader.NodeType = XmlNodeType.EndElement) Then
                        reader.ReadEndElement()
                    End If
                End If
                ' The zone is added even if none of its children were present.
                ZoneRiscaldate.Add(zr)
                If (reader.Name = "ZR" AndAlso reader.NodeType = XmlNodeType.EndElement) Then
                    reader.ReadEndElement()
                End If
            End While
            If (reader.Name = "ZoneRiscaldate") Then
                reader.ReadEndElement()
            End If
        End If

    End Sub

    ''' <summary>
    ''' StreamWriter on a path overwrites any existing file of the same name.
    ''' </summary>
    Public Sub SalvaXML()
        On Error Resume Next
        Dim filename As String = IO.Path.Combine(folderTemp, "DettagliIlluminazione.xml")
        Using SW As New StreamWriter(filename)
            Dim w As New XmlTextWriter(SW)
            WriteXml(w)
            w.Close()
            SW.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Scrittura del file di Output XML da definire
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        ' The nested outILL and locale writers emit only their content inside the wrapper elements
        ' opened and closed here. Every zone therefore needs non-null outILL and collLocali.
        writer.WriteStartDocument()
        writer.WriteStartElement("Illuminazione")

        writer.WriteStartElement("ZoneRiscaldate")
        For Each zr In ZoneRiscaldate
            writer.WriteStartElement("ZR")

            writer.WriteElementString("Id", zr.Id)
            writer.WriteElementString("Descrizione", zr.Descrizione)

            writer.WriteStartElement("Illuminazione_Esterna")
            zr.outILL.WriteXml(writer)
            writer.WriteEndElement()

            writer.WriteStartElement("collLocali")
            For Each L In zr.collLocali
                writer.WriteStartElement("collLocale")
                L.WriteXml(writer)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()

            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        writer.WriteEndElement()

        writer.WriteEndDocument()
    End Sub


#Region "CONFRONTA - SCENARIO MIGLIORATIVO"
    ''' <summary>
    ''' In this class only CONFRONTA is read, by Folder_Txt; it must be set before CreaNomeTxt is
    ''' called to route text files to the improved-scenario folders.
    ''' </summary>
    Public CONFRONTA_EfficienzaRelamping_Prima_Interno As Double
    Public CONFRONTA_EfficienzaRelamping_Dopo_Interno As Double
    Public CONFRONTA_EfficienzaRelamping_Prima_Esterno As Double
    Public CONFRONTA_EfficienzaRelamping_Dopo_Esterno As Double
    Public CONFRONTA_RelampingInterno As Boolean
    Public CONFRONTA_RelampingEsterno As Boolean
    Public CONFRONTA_Relamping_ControlloPresenza_Interno As Double
    Public CONFRONTA_Relamping_LuceArtificiale_Interno As Double
    Public CONFRONTA As Boolean
#End Region

    ''' <summary>
    ''' Read by Folder_Txt together with CONFRONTA to pick the folder for text output.
    ''' </summary>
    Public StoCalcolando_DIAGNOSI As Boolean = False

    ''' <summary>
    ''' The imported values are written to the same DettagliIlluminazione.xml that CaricaDaXML
    ''' reads. The save runs only when the import completed without an error.
    ''' </summary>
    Public Sub SalvaXML_Cened()
        On Error Resume Next
        If CaricaDaCSV_Cened() Then SalvaXML()
    End Sub
    ''' <summary>
    ''' On Error Resume Next keeps errors from reaching the caller, so Riuscito is True only when
    ''' no error was raised while loading the zones or reading the CSV.
    ''' </summary>
    Public Function CaricaDaCSV_Cened() As Boolean
        On Error Resume Next
        Dim Riuscito As Boolean = False

        ' Zones are reloaded from the database. When EsportaSoloUI is set, the load is filtered by
        ' the current unit's GUID; otherwise no GUID is passed.
        ZoneRiscaldate = New clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
        ClCENED_Plus_2_0.RecuperaLastGUID()
        If ClCENED_Plus_2_0.EsportaSoloUI = False Then
            ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", True, False, False)
        Else
            ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, ClCENED_Plus_2_0.UI.GUID, True, False, False)
        End If

        ' Checking Err.Number here also catches errors raised earlier in this method while loading
        ' the zones.
        Riuscito = CaricaDaCSV_EnergiaIlluminazione() AndAlso Err.Number = 0

        Return Riuscito
    End Function
    Private Function CaricaDaCSV_EnergiaIlluminazione() As Boolean
        On Error Resume Next
        Dim Riuscito As Boolean = False

        Dim Fo_Illuminazione = IO.Path.Combine(Programma.Folder_CENED_2_0_logsCopia, "Illuminazione")
        Dim fileCSVILLUM = IO.Path.Combine(Fo_Illuminazione, ".csv")

        ' The CSV is parsed as comma-separated into a DataTable whose columns include ID, NOME
        ' VARIABILE and VALORE.
        Dim dtILLUM As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileCSVILLUM, True, ",")

        ' A missing or empty table leaves every zone untouched, and success then depends only on
        ' whether an error was raised.
        If dtILLUM IsNot Nothing AndAlso dtILLUM.Rows.Count > 0 Then

            For Each zr In ZoneRiscaldate
                ' Filter template: ID must equal the zone Id, and NOME VARIABILE is filled in
                ' through the {0} placeholder. The brackets are required because that column name
                ' contains a space.
                Dim strFindRow As String = "ID = '" & zr.Id & "' AND [NOME VARIABILE] = '{0}'"
                Dim strFindCol As String = "VALORE"
                Dim drArray() As DataRow
                drArray = New DataRow(11) {}

                For Each L In zr.collLocali

                    drArray = dtILLUM.Select(String.Format(strFindRow, ""))
                    ' Values are copied only when exactly 12 rows match, taken in row order into
                    ' indexes 0 to 11 and scaled by 3.6. For example, VALORE "10" is stored as 36.
                    ' Val stops at the first non-numeric character, so "1,5" reads as 1.
                    If drArray.Count = 12 Then For n As Integer = 0 To 12 - 1 : L.outILL.Qill_int_p(n) = CSng(Val(drArray(n).Item(strFindCol)) * 3.6) : Next

                    drArray = dtILLUM.Select(String.Format(strFindRow, ""))
                    If drArray.Count = 12 Then For n As Integer = 0 To 12 - 1 : L.outILL.Qill_int_m(n) = CSng(Val(drArray(n).Item(strFindCol)) * 3.6) : Next

                Next
                drArray = dtILLUM.Select(String.Format(strFindRow, ""))
                ' Same 12-row rule as above, but at zone level for the exterior array, without the
                ' conversion to Single.
                If drArray.Count = 12 Then For n As Integer = 0 To 12 - 1 : zr.outILL.Qill_est_m(n) = Val(drArray(n).Item(strFindCol)) * 3.6 : Next

                drArray = Nothing

            Next

        End If


        dtILLUM = Nothing

        ' Success means no error was raised anywhere in this method, including while reading the
        ' CSV.
        Riuscito = (Err.Number = 0)

        Return Riuscito
    End Function

End Class
