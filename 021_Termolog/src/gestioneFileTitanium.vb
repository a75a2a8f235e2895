' Builds input packages for external calculation modules from the current project. crea picks one
' of four modules, copies that module's template folder into a scratch folder, fills the template
' XML with location, classification, cadastral and people data, zips the result into a
' module-specific archive, and can then launch it. The overridden properties supply fixed strings
' that the gestioneFileLogical base class reads. The base class also provides
' VerificaInstallazione and PercorsoEseguibile, which are used at launch. The constructor fixes
' three folder paths that crea depends on, and each crea call begins by emptying and recreating
' the scratch folder.
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

''' <summary>
''' Adds no state of its own beyond three path fields. Everything module-specific lives either in
''' the constant-returning overrides or in the branches of crea.
''' </summary>
Public Class gestioneFileTitanium
    Inherits gestioneFileLogical
    ''' <summary>
    ''' The values are set explicitly from 0 to 3, and crea branches on them. Both classification
    ''' values share one branch and differ only in the Tipo_calcolo text written into the XML. A
    ''' value outside these four matches no Case, so crea returns without doing anything.
    ''' </summary>
    Public Enum E_MODULO_TRAVILOG
        CLASSIFICAZIONE_CONVENEVLARIX = 0
        CLASSIFICAZIONE_SEMPLIFICATO = 1
        RINFORZI_TIRANTE = 2
        RINFORZI_SOLAIO = 3
    End Enum
    ''' <summary>
    ''' This and the next five overrides return fixed literals consumed by the base class. Changing
    ''' one changes what the base class looks for, not anything crea does directly.
    ''' </summary>
    Protected Overrides ReadOnly Property NomeProgramma As String
        Get
            Return "TRAVILOG"
        End Get
    End Property

    Protected Overrides ReadOnly Property DownloaderProva As String
        Get
            Return "Downloader_TRIAL_TRAVILOG.zip"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaOperativo As String
        Get
            Return "TRAVILOG TITANIUM 6"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaProva As String
        Get
            Return "Prova Travilog Titanium 6"
        End Get
    End Property

    ''' <summary>
    ''' The two SubKey overrides return fixed identifier strings. They are passed through unchanged
    ''' and never parsed or built here.
    ''' </summary>
    Protected Overrides ReadOnly Property SubKeyOperativo As String
        Get
            Return "{D7B6196A-A650-473A-8855-2EA09544A157}"
        End Get
    End Property

    Protected Overrides ReadOnly Property SubKeyProva As String
        Get
            Return "{FE5E2C72-89DF-44AE-9358-EA8CB1DEF814}"
        End Get
    End Property

    ''' <summary>
    ''' Root working folder under Programma.Folder_My(True). It is the only folder the constructor
    ''' creates, and it is where the Tirante and Solaio archives are written.
    ''' </summary>
    Private cartellaSetup As String
    ''' <summary>
    ''' Scratch folder inside cartellaSetup. crea deletes and recreates it before every package, so
    ''' nothing kept here survives the next call.
    ''' </summary>
    Private pFolderTemp As String
    ''' <summary>
    ''' Read-only source of the module templates. It is never created here, so when it is absent
    ''' crea exits at its first check and produces nothing.
    ''' </summary>
    Private pFolderTemplate As String
    ''' <summary>
    ''' Only builds paths and ensures the root folder exists. The scratch folder is left to crea,
    ''' and the template folder is expected to be supplied from outside.
    ''' </summary>
    Public Sub New()
        ' Folder_My is called twice with the same argument, once here and once for the template
        ' path, so both folders sit under the same parent.
        cartellaSetup = Path.Combine(Programma.Folder_My(True), "Travilog")
        pFolderTemp = Path.Combine(cartellaSetup, "Temp")
        pFolderTemplate = Path.Combine(Programma.Folder_My(True), "Travilog_Templates")
        ' CreateDirectory also builds any missing parent folders, so the root folder works even on
        ' a fresh profile.
        If Not Directory.Exists(cartellaSetup) Then Directory.CreateDirectory(cartellaSetup)
    End Sub

    ''' <summary>
    ''' quale selects the template and output archive. progettoCorrente supplies location,
    ''' classification and the IDs of the people to look up. GUID_UI is read only by the
    ''' classification branch, to find the property unit's cadastral data. avviaTitanium defaults to
    ''' True; when False, crea stops after the archive is written.
    ''' </summary>
    Public Sub crea(ByVal quale As E_MODULO_TRAVILOG, progettoCorrente As clProgetto, GUID_UI As String, Optional avviaTitanium As Boolean = True)
        ' The template fields are filled under On Error Resume Next, where any statement that
        ' raises an error is skipped and the next one runs. A template that lacks one of the XPath nodes below makes SelectSingleNode
        ' return Nothing, so that single assignment is dropped and the template's own value stays
        ' in the package. Delete, Copy, Load, Save, Comprimi and the launch run under
        ' On Error GoTo 0, so a failure there stops crea and reaches the caller.
        On Error GoTo 0
        ' Leaving quietly here means a missing template folder gives the caller no error and no
        ' package. Callers cannot tell this case apart from success.
        If Not Directory.Exists(pFolderTemplate) Then Exit Sub

        ' All three branches follow the same sequence: wipe scratch, copy template, load XML, fill
        ' fields under Resume Next, save, compress, launch optionally. They differ in template
        ' subfolder, XML layout, archive name and location, and launch arguments.
        Select Case quale
            Case E_MODULO_TRAVILOG.CLASSIFICAZIONE_CONVENEVLARIX, E_MODULO_TRAVILOG.CLASSIFICAZIONE_SEMPLIFICATO

                ' Compression later takes every file in the scratch folder, so leftovers from an
                ' earlier call would end up in the new archive. A locked file makes Delete throw,
                ' which goes to the caller because errors are not suppressed here.
                If Directory.Exists(pFolderTemp) Then
                    Directory.Delete(pFolderTemp, True)
                End If
                Directory.CreateDirectory(pFolderTemp)

                ' The template subfolder's contents land directly in the scratch folder, with
                ' overwrite set to True. After this the scratch folder is a full copy of the
                ' template, and only the copy is edited.
                My.Computer.FileSystem.CopyDirectory(pFolderTemplate & "\Classificazione", pFolderTemp, True)

                Dim xmlClassificazione As New System.Xml.XmlDocument
                ' A missing or malformed Classificazione.xml in the template throws here and
                ' aborts crea before any field is filled.
                xmlClassificazione.Load(pFolderTemp & "\Classificazione.xml")
                ' Error suppression holds from here until the On Error GoTo 0 just before Save, so
                ' the Load above and the Save below still fail loudly.
                On Error Resume Next

                If quale = E_MODULO_TRAVILOG.CLASSIFICAZIONE_CONVENEVLARIX Then
                    ' Both classification modules use the same template. This text is the only
                    ' thing that tells them apart inside the package.
                    xmlClassificazione.SelectSingleNode("/Classificazione/Tipo_calcolo").InnerText = "Convenevlarix"
                Else
                    xmlClassificazione.SelectSingleNode("/Classificazione/Tipo_calcolo").InnerText = "Semplificato"
                End If

                ' If istanzaComune is Nothing, this line and the next three each fail and are
                ' skipped individually. The town, province and coordinates then keep the
                ' template's values.
                xmlClassificazione.SelectSingleNode("/Classificazione/pcomune_edificio").InnerText = progettoCorrente.istanzaComune.Nome
                ' Seismic zone is always cleared rather than filled, whatever the template held.
                xmlClassificazione.SelectSingleNode("/Classificazione/pzona_sismica").InnerText = ""
                xmlClassificazione.SelectSingleNode("/Classificazione/pprovincia_edificio").InnerText = progettoCorrente.istanzaComune.Provincia
                ' The format gives six fixed decimals and an integer part with no forced leading
                ' zero. The comma-to-dot Replace forces a dot separator under cultures that use a
                ' comma. Example: 41.5 under an Italian culture formats as "41,500000" and is
                ' written as "41.500000". A value of 0.5 would give ".500000".
                xmlClassificazione.SelectSingleNode("/Classificazione/plat").InnerText = progettoCorrente.istanzaComune.Latitudine_sessagesimale.ToString("####.000000").Replace(",", ".")
                xmlClassificazione.SelectSingleNode("/Classificazione/long").InnerText = progettoCorrente.istanzaComune.Longitudine_sessagesimale.ToString("####.000000").Replace(",", ".")

                'applico lo schema NTC 2017 
                Select Case progettoCorrente.Classificazione
                    ' Maps the project's classification to a class of use and a nominal life. Any
                    ' classification not listed in these three Cases writes neither node, so the
                    ' template's pClasse and pVn stay in the package.
                    Case clProgetto.E_CLASSIFICAZIONE.AGIBILITA, clProgetto.E_CLASSIFICAZIONE.AMPLIAMENTO,
                            clProgetto.E_CLASSIFICAZIONE.ATTESTATO_IDONEITA_ABITATIVA, clProgetto.E_CLASSIFICAZIONE.CAMBIO_DESTINAZIONE_USO,
                            clProgetto.E_CLASSIFICAZIONE.COPERTURA_PALO_SOLARE, clProgetto.E_CLASSIFICAZIONE.PRATICA_DEPOSITO_STRUTTURA,
                            clProgetto.E_CLASSIFICAZIONE.RISTRUTTURAZIONE1, clProgetto.E_CLASSIFICAZIONE.SOPRAELEVAZIONE1,
                            clProgetto.E_CLASSIFICAZIONE.STRUTTURA_MILITARE

                        xmlClassificazione.SelectSingleNode("/Classificazione/pClasse").InnerText = "II" 'classe d'uso
                        xmlClassificazione.SelectSingleNode("/Classificazione/pVn").InnerText = "50"

                    ' Example: a project classified as PONTE_STRADALE gets pClasse "III" and pVn
                    ' "50". The first group gets "II"/"50" and SOPRAELEVAZIONE2 gets "IV"/"100".
                    Case clProgetto.E_CLASSIFICAZIONE.PONTE_STRADALE, clProgetto.E_CLASSIFICAZIONE.OPERE_IDRAULICHE, clProgetto.E_CLASSIFICAZIONE.RISTRUTTURAZIONE2

                        xmlClassificazione.SelectSingleNode("/Classificazione/pClasse").InnerText = "III"
                        xmlClassificazione.SelectSingleNode("/Classificazione/pVn").InnerText = "50"

                    Case clProgetto.E_CLASSIFICAZIONE.SOPRAELEVAZIONE2

                        xmlClassificazione.SelectSingleNode("/Classificazione/pClasse").InnerText = "IV"
                        xmlClassificazione.SelectSingleNode("/Classificazione/pVn").InnerText = "100"

                End Select


                xmlClassificazione.SelectSingleNode("/Classificazione/pindirizzo_edificio").InnerText = progettoCorrente.Indirizzo
                xmlClassificazione.SelectSingleNode("/Classificazione/pnum_edificio").InnerText = progettoCorrente.NCivico
                ' GetUnitàImmobiliare is called again for each of the three cadastral fields with
                ' the same GUID_UI. If it returns Nothing, all three lines fail independently and
                ' the template's Foglio, Particella and Sub remain.
                xmlClassificazione.SelectSingleNode("/Classificazione/pFoglio").InnerText = ClGlobal.edificio.GetUnitàImmobiliare(GUID_UI).Dati_Aggiuntivi.Foglio
                xmlClassificazione.SelectSingleNode("/Classificazione/pParticella").InnerText = ClGlobal.edificio.GetUnitàImmobiliare(GUID_UI).Dati_Aggiuntivi.Particella
                xmlClassificazione.SelectSingleNode("/Classificazione/pSub").InnerText = ClGlobal.edificio.GetUnitàImmobiliare(GUID_UI).Dati_Aggiuntivi.Subalterno

                'carico i dati del progettista strutture
                Dim AnagraficaPstrutture As New Archivi.Elementi.clAnagrafica
                ' The designer's fields are written only when the lookup returns True. On False,
                ' every field in this block keeps its template value, not an empty string.
                If AnagraficaPstrutture.RetrieveFromDbSqlce(progettoCorrente.IDProgettistaStrutture, False) Then
                    xmlClassificazione.SelectSingleNode("/Classificazione/Nome").InnerText = AnagraficaPstrutture.Nome
                    xmlClassificazione.SelectSingleNode("/Classificazione/Cognome").InnerText = AnagraficaPstrutture.Cognome
                    xmlClassificazione.SelectSingleNode("/Classificazione/CF_PIVA").InnerText = AnagraficaPstrutture.cf
                    xmlClassificazione.SelectSingleNode("/Classificazione/pProp_Natoa").InnerText = AnagraficaPstrutture.citta_nascita
                    xmlClassificazione.SelectSingleNode("/Classificazione/Iscrizionealboprofessionale").InnerText = AnagraficaPstrutture.iscrizionealboprofessionale
                    ' Unlike its neighbours, this field is blanked whenever the record is found
                    ' instead of being taken from the record.
                    xmlClassificazione.SelectSingleNode("/Classificazione/pProp_Prov_Ordine").InnerText = ""
                    xmlClassificazione.SelectSingleNode("/Classificazione/Niscrizionealboprofessionale").InnerText = AnagraficaPstrutture.Niscrizionealboprofessionale
                    xmlClassificazione.SelectSingleNode("/Classificazione/Indirizzo_abitazione").InnerText = AnagraficaPstrutture.indirizzo_abitazione
                    xmlClassificazione.SelectSingleNode("/Classificazione/pnresidenza").InnerText = AnagraficaPstrutture.CivicoAbitazione
                    xmlClassificazione.SelectSingleNode("/Classificazione/Citta_abitazione").InnerText = AnagraficaPstrutture.citta_abitazione
                    xmlClassificazione.SelectSingleNode("/Classificazione/Cap_abitazione").InnerText = AnagraficaPstrutture.cap_abitazione
                    xmlClassificazione.SelectSingleNode("/Classificazione/Prov_abitazione").InnerText = AnagraficaPstrutture.prov_abitazione
                    xmlClassificazione.SelectSingleNode("/Classificazione/Email").InnerText = AnagraficaPstrutture.email
                End If

                ' Restoring normal error handling before saving means a failed write or
                ' compression reaches the caller instead of leaving a half-built package
                ' unnoticed.
                On Error GoTo 0
                ' The edited document overwrites the copied file in the scratch folder, so the
                ' template folder itself is never modified.
                xmlClassificazione.Save(pFolderTemp & "\Classificazione.xml")

                ' For this module the archive is written inside the scratch folder it was built
                ' from. It therefore lasts only until the next crea call wipes that folder.
                Zip.Comprimi(pFolderTemp, "*.*", pFolderTemp & "\Classificazione.ClX", True, "", Nothing, False)

                ' With avviaTitanium False, or when VerificaInstallazione returns False, the
                ' package is still built and left on disk but nothing is started.
                If avviaTitanium Then
                    If VerificaInstallazione(True) Then
                        ' An empty result from PercorsoEseguibile is handled as "executable not
                        ' found" and leads to the fallback below.
                        Dim pathProgTitanium As String = PercorsoEseguibile("RischioSis.exe")
                        If pathProgTitanium <> "" Then
                            ' Passes the package path to the located executable as its
                            ' command-line argument.
                            Process.Start(pathProgTitanium, """" & pFolderTemp & "\Classificazione.ClX")
                        Else
                            ' Fallback that starts the package file itself rather than a located
                            ' executable.
                            Process.Start(pFolderTemp & "\Classificazione.ClX")
                        End If
                    End If
                End If

            ' Same preparation as the classification branch but using the Rinforzi\Tirante
            ' template, whose editable file is Progetto.xml with one subsection per person.
            Case E_MODULO_TRAVILOG.RINFORZI_TIRANTE

                If Directory.Exists(pFolderTemp) Then
                    Directory.Delete(pFolderTemp, True)
                End If
                Directory.CreateDirectory(pFolderTemp)

                My.Computer.FileSystem.CopyDirectory(pFolderTemplate & "\Rinforzi\Tirante", pFolderTemp, True)

                Dim xmlTirante As New System.Xml.XmlDocument
                ' As with the classification template, a missing or unreadable Progetto.xml throws
                ' here under normal error handling.
                xmlTirante.Load(pFolderTemp & "\Progetto.xml")
                On Error Resume Next

                'carico i dati del progettista strutture
                Dim AnagraficaPstrutture As New Archivi.Elementi.clAnagrafica
                ' Four separate lookups follow: structural designer, architectural designer,
                ' client and owner. Each is independent, so a failed lookup leaves only its own
                ' subsection at the template values.
                If AnagraficaPstrutture.RetrieveFromDbSqlce(progettoCorrente.IDProgettistaStrutture, False) Then
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Nome").InnerText = AnagraficaPstrutture.Nome
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Cognome").InnerText = AnagraficaPstrutture.Cognome
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/CF_PIVA").InnerText = AnagraficaPstrutture.cf
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/pProp_Natoa").InnerText = AnagraficaPstrutture.citta_nascita
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Iscrizionealboprofessionale").InnerText = AnagraficaPstrutture.iscrizionealboprofessionale
                    ' Blanked whenever the record is found, as in every person subsection.
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/pProp_Prov_Ordine").InnerText = ""
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Niscrizionealboprofessionale").InnerText = AnagraficaPstrutture.Niscrizionealboprofessionale
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Indirizzo_abitazione").InnerText = AnagraficaPstrutture.indirizzo_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/pnresidenza").InnerText = AnagraficaPstrutture.CivicoAbitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Citta_abitazione").InnerText = AnagraficaPstrutture.citta_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Cap_abitazione").InnerText = AnagraficaPstrutture.cap_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Prov_abitazione").InnerText = AnagraficaPstrutture.prov_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaStrutture/Email").InnerText = AnagraficaPstrutture.email
                End If

                'carico i dati del progettista architettonico 
                Dim AnagraficaPprogetto As New Archivi.Elementi.clAnagrafica
                ' Uses the project's architectural designer ID and the same field set, written
                ' under ProgettistaArchitettonico.
                If AnagraficaPprogetto.RetrieveFromDbSqlce(progettoCorrente.IDProgettistaArchitettonico, False) Then
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Nome").InnerText = AnagraficaPprogetto.Nome
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Cognome").InnerText = AnagraficaPprogetto.Cognome
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/CF_PIVA").InnerText = AnagraficaPprogetto.cf
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/pProp_Natoa").InnerText = AnagraficaPprogetto.citta_nascita
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Iscrizionealboprofessionale").InnerText = AnagraficaPprogetto.iscrizionealboprofessionale
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/pProp_Prov_Ordine").InnerText = ""
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Niscrizionealboprofessionale").InnerText = AnagraficaPprogetto.Niscrizionealboprofessionale
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Indirizzo_abitazione").InnerText = AnagraficaPprogetto.indirizzo_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/pnresidenza").InnerText = AnagraficaPprogetto.CivicoAbitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Citta_abitazione").InnerText = AnagraficaPprogetto.citta_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Cap_abitazione").InnerText = AnagraficaPprogetto.cap_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Prov_abitazione").InnerText = AnagraficaPprogetto.prov_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Email").InnerText = AnagraficaPprogetto.email
                End If

                'carico i dati del committente   
                Dim ACommittente As New Archivi.Elementi.clAnagrafica
                ' The client's record fills the Committente subsection with the same field layout,
                ' including the register fields.
                If ACommittente.RetrieveFromDbSqlce(progettoCorrente.IDCommittente, False) Then
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Nome").InnerText = ACommittente.Nome
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Cognome").InnerText = ACommittente.Cognome
                    xmlTirante.SelectSingleNode("/Progetto/Committente/CF_PIVA").InnerText = ACommittente.cf
                    xmlTirante.SelectSingleNode("/Progetto/Committente/pProp_Natoa").InnerText = ACommittente.citta_nascita
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Iscrizionealboprofessionale").InnerText = ACommittente.iscrizionealboprofessionale
                    xmlTirante.SelectSingleNode("/Progetto/Committente/pProp_Prov_Ordine").InnerText = ""
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Niscrizionealboprofessionale").InnerText = ACommittente.Niscrizionealboprofessionale
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Indirizzo_abitazione").InnerText = ACommittente.indirizzo_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/Committente/pnresidenza").InnerText = ACommittente.CivicoAbitazione
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Citta_abitazione").InnerText = ACommittente.citta_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Cap_abitazione").InnerText = ACommittente.cap_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Prov_abitazione").InnerText = ACommittente.prov_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/Committente/Email").InnerText = ACommittente.email
                End If

                'carico i dati del proprietario
                Dim Aprop As New Archivi.Elementi.clAnagrafica
                ' Owner data goes under the Proprieta node. As before, nothing is written when
                ' RetrieveFromDbSqlce returns False.
                If Aprop.RetrieveFromDbSqlce(progettoCorrente.IDProprietario, False) Then
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Nome").InnerText = Aprop.Nome
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Cognome").InnerText = Aprop.Cognome
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/CF_PIVA").InnerText = Aprop.cf
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/pProp_Natoa").InnerText = Aprop.citta_nascita
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Iscrizionealboprofessionale").InnerText = Aprop.iscrizionealboprofessionale
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/pProp_Prov_Ordine").InnerText = ""
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Niscrizionealboprofessionale").InnerText = Aprop.Niscrizionealboprofessionale
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Indirizzo_abitazione").InnerText = Aprop.indirizzo_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/pnresidenza").InnerText = Aprop.CivicoAbitazione
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Citta_abitazione").InnerText = Aprop.citta_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Cap_abitazione").InnerText = Aprop.cap_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Prov_abitazione").InnerText = Aprop.prov_abitazione
                    xmlTirante.SelectSingleNode("/Progetto/Proprieta/Email").InnerText = Aprop.email
                End If

                ' From here failures propagate again, so Save, compression and launch errors reach
                ' the caller.
                On Error GoTo 0
                xmlTirante.Save(pFolderTemp & "\Progetto.xml")

                ' The archive is written to cartellaSetup rather than the scratch folder. This
                ' lets the scratch folder be emptied before launch without losing the package, and
                ' each call replaces the same Tirante.TiraX path.
                Zip.Comprimi(pFolderTemp, "*.*", cartellaSetup & "\Tirante.TiraX", True, "", Nothing, False)

                If avviaTitanium Then
                    If VerificaInstallazione(True) Then
                        ' The reinforcement modules look up a different executable from the
                        ' classification module, but share it between Tirante and Solaio.
                        Dim pathProgTitanium As String = PercorsoEseguibile("TITANIUM.Moduli.exe")
                        If pathProgTitanium <> "" Then
                            ' Empties the scratch folder right before starting the executable,
                            ' which receives that folder as its second argument. If the folder is
                            ' locked, Delete throws and nothing is launched.
                            Directory.Delete(pFolderTemp, True)
                            Directory.CreateDirectory(pFolderTemp)

                            ' Builds three arguments: the quoted archive path, the quoted scratch
                            ' folder and the literal ok. Example: with cartellaSetup C:\W\Travilog
                            ' the command line is "C:\W\Travilog\Tirante.TiraX"
                            ' "C:\W\Travilog\Temp" ok.
                            Process.Start(pathProgTitanium, """" & cartellaSetup & "\Tirante.TiraX"" """ & pFolderTemp & """ ok")
                        Else
                            ' In this fallback the scratch folder is not cleared, so the filled
                            ' template files stay there until the next call.
                            Process.Start(cartellaSetup & "\Tirante.TiraX")
                        End If
                    End If
                End If

            ' Same flow as Tirante with the Rinforzi\Solaio template and a Solaio.SolaX archive.
            ' Its XML has an extra ProgettistaOpera subsection.
            Case E_MODULO_TRAVILOG.RINFORZI_SOLAIO

                If Directory.Exists(pFolderTemp) Then
                    Directory.Delete(pFolderTemp, True)
                End If
                Directory.CreateDirectory(pFolderTemp)

                ' Overwrite is again True, but the target was just recreated empty, so the copy
                ' always starts from a clean folder.
                My.Computer.FileSystem.CopyDirectory(pFolderTemplate & "\Rinforzi\Solaio", pFolderTemp, True)

                Dim xmlSolaio As New System.Xml.XmlDocument
                xmlSolaio.Load(pFolderTemp & "\Progetto.xml")
                ' Suppression covers all four person lookups and their assignments, up to the On
                ' Error GoTo 0 before Save.
                On Error Resume Next

                'carico i dati del progettista strutture
                Dim AnagraficaPstrutture As New Archivi.Elementi.clAnagrafica
                If AnagraficaPstrutture.RetrieveFromDbSqlce(progettoCorrente.IDProgettistaStrutture, False) Then
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Nome").InnerText = AnagraficaPstrutture.Nome
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Cognome").InnerText = AnagraficaPstrutture.Cognome
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/CF_PIVA").InnerText = AnagraficaPstrutture.cf
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/pProp_Natoa").InnerText = AnagraficaPstrutture.citta_nascita
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Iscrizionealboprofessionale").InnerText = AnagraficaPstrutture.iscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/pProp_Prov_Ordine").InnerText = ""
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Niscrizionealboprofessionale").InnerText = AnagraficaPstrutture.Niscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Indirizzo_abitazione").InnerText = AnagraficaPstrutture.indirizzo_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/pnresidenza").InnerText = AnagraficaPstrutture.CivicoAbitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Citta_abitazione").InnerText = AnagraficaPstrutture.citta_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Cap_abitazione").InnerText = AnagraficaPstrutture.cap_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Prov_abitazione").InnerText = AnagraficaPstrutture.prov_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaStrutture/Email").InnerText = AnagraficaPstrutture.email

                    ' ProgettistaOpera gets a second copy of the structural designer's record. No
                    ' separate ID is looked up, so both subsections always match when the record
                    ' is found.
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Nome").InnerText = AnagraficaPstrutture.Nome
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Cognome").InnerText = AnagraficaPstrutture.Cognome
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/CF_PIVA").InnerText = AnagraficaPstrutture.cf
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/pProp_Natoa").InnerText = AnagraficaPstrutture.citta_nascita
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Iscrizionealboprofessionale").InnerText = AnagraficaPstrutture.iscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/pProp_Prov_Ordine").InnerText = ""
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Niscrizionealboprofessionale").InnerText = AnagraficaPstrutture.Niscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Indirizzo_abitazione").InnerText = AnagraficaPstrutture.indirizzo_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/pnresidenza").InnerText = AnagraficaPstrutture.CivicoAbitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Citta_abitazione").InnerText = AnagraficaPstrutture.citta_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Cap_abitazione").InnerText = AnagraficaPstrutture.cap_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Prov_abitazione").InnerText = AnagraficaPstrutture.prov_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaOpera/Email").InnerText = AnagraficaPstrutture.email
                End If

                'carico i dati del progettista architettonico 
                Dim AnagraficaPprogetto As New Archivi.Elementi.clAnagrafica
                ' The architectural designer is looked up with its own ID. A failure here leaves
                ' only this subsection untouched.
                If AnagraficaPprogetto.RetrieveFromDbSqlce(progettoCorrente.IDProgettistaArchitettonico, False) Then
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Nome").InnerText = AnagraficaPprogetto.Nome
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Cognome").InnerText = AnagraficaPprogetto.Cognome
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/CF_PIVA").InnerText = AnagraficaPprogetto.cf
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/pProp_Natoa").InnerText = AnagraficaPprogetto.citta_nascita
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Iscrizionealboprofessionale").InnerText = AnagraficaPprogetto.iscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/pProp_Prov_Ordine").InnerText = ""
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Niscrizionealboprofessionale").InnerText = AnagraficaPprogetto.Niscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Indirizzo_abitazione").InnerText = AnagraficaPprogetto.indirizzo_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/pnresidenza").InnerText = AnagraficaPprogetto.CivicoAbitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Citta_abitazione").InnerText = AnagraficaPprogetto.citta_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Cap_abitazione").InnerText = AnagraficaPprogetto.cap_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Prov_abitazione").InnerText = AnagraficaPprogetto.prov_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/ProgettistaArchitettonico/Email").InnerText = AnagraficaPprogetto.email
                End If

                'carico i dati del committente   
                Dim ACommittente As New Archivi.Elementi.clAnagrafica
                ' Client data fills the Committente node, with pProp_Prov_Ordine blanked like the
                ' other sections.
                If ACommittente.RetrieveFromDbSqlce(progettoCorrente.IDCommittente, False) Then
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Nome").InnerText = ACommittente.Nome
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Cognome").InnerText = ACommittente.Cognome
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/CF_PIVA").InnerText = ACommittente.cf
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/pProp_Natoa").InnerText = ACommittente.citta_nascita
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Iscrizionealboprofessionale").InnerText = ACommittente.iscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/pProp_Prov_Ordine").InnerText = ""
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Niscrizionealboprofessionale").InnerText = ACommittente.Niscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Indirizzo_abitazione").InnerText = ACommittente.indirizzo_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/pnresidenza").InnerText = ACommittente.CivicoAbitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Citta_abitazione").InnerText = ACommittente.citta_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Cap_abitazione").InnerText = ACommittente.cap_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Prov_abitazione").InnerText = ACommittente.prov_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Committente/Email").InnerText = ACommittente.email
                End If

                'carico i dati del proprietario
                Dim Aprop As New Archivi.Elementi.clAnagrafica
                ' The owner lookup is the last one. Whatever succeeded before is already in the
                ' document and is kept even if this lookup fails.
                If Aprop.RetrieveFromDbSqlce(progettoCorrente.IDProprietario, False) Then
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Nome").InnerText = Aprop.Nome
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Cognome").InnerText = Aprop.Cognome
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/CF_PIVA").InnerText = Aprop.cf
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/pProp_Natoa").InnerText = Aprop.citta_nascita
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Iscrizionealboprofessionale").InnerText = Aprop.iscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/pProp_Prov_Ordine").InnerText = ""
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Niscrizionealboprofessionale").InnerText = Aprop.Niscrizionealboprofessionale
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Indirizzo_abitazione").InnerText = Aprop.indirizzo_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/pnresidenza").InnerText = Aprop.CivicoAbitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Citta_abitazione").InnerText = Aprop.citta_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Cap_abitazione").InnerText = Aprop.cap_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Prov_abitazione").InnerText = Aprop.prov_abitazione
                    xmlSolaio.SelectSingleNode("/Progetto/Proprieta/Email").InnerText = Aprop.email
                End If

                ' Normal error handling resumes for saving, compressing and launching, matching
                ' the other branches.
                On Error GoTo 0
                xmlSolaio.Save(pFolderTemp & "\Progetto.xml")

                ' Like Tirante, the archive goes to cartellaSetup so that emptying the scratch
                ' folder before launch keeps it, and each call replaces the same Solaio.SolaX.
                Zip.Comprimi(pFolderTemp, "*.*", cartellaSetup & "\Solaio.SolaX", True, "", Nothing, False)

                If avviaTitanium Then
                    If VerificaInstallazione(True) Then
                        Dim pathProgTitanium As String = PercorsoEseguibile("TITANIUM.Moduli.exe")
                        If pathProgTitanium <> "" Then
                            ' The scratch folder is emptied before handing it to the executable as
                            ' its working folder, as in the Tirante branch.
                            Directory.Delete(pFolderTemp, True)
                            Directory.CreateDirectory(pFolderTemp)

                            ' Uses the same argument pattern as Tirante, with the Solaio.SolaX
                            ' archive as the first quoted argument.
                            Process.Start(pathProgTitanium, """" & cartellaSetup & "\Solaio.SolaX"" """ & pFolderTemp & """ ok")
                        Else
                            ' When no executable path is found, the archive file is started
                            ' directly and the scratch folder keeps its contents.
                            Process.Start(cartellaSetup & "\Solaio.SolaX")
                        End If
                    End If
                End If


        End Select

    End Sub

End Class
