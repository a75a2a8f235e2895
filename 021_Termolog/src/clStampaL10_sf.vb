' Builds Word report chapters from .doc templates using Syncfusion DocIO mail merge, filling the
' fields with building, project and party data. The constructor runs the envelope calculation once
' and keeps its heated and unheated zone collections in fields, which the solar helper functions
' then search. Each print method follows the same order: copy the template over the output path,
' open it, set the merge options, and run one nested-group merge per DataSet, whose table name
' must match a group region in the template. Then it saves and closes the file. Several merges add
' a row only when the region and schema match, so every other group region is dropped from the
' output.
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.IO
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.XlsIO
Imports System.Math

Partial Public Class clStampaL10_sf
    ''' <summary>
    ''' These three fields copy the globals when the object is built, because field initializers run
    ''' before the constructor body. If a global is reassigned later, this instance still holds the
    ''' earlier value.
    ''' </summary>
    Dim p_ed As Archivi.Edificio.Edificio = Archivi.ClGlobal.edificio
    Dim p_prog As Archivi.clProgetto = Archivi.ClGlobal.prog
    Dim P_foldertemp As String = Archivi.ClGlobal.folderTemp
    ''' <summary>
    ''' ZR and ZNR are set only by inizializzaStruttureDati. ZR is the collection the solar-thermal
    ''' overload of serveUI searches when it matches zones to a unit.
    ''' </summary>
    Dim ZR As Archivi.Edificio.clCollezione_ZoneRiscaldate
    Dim ZNR As Archivi.Edificio.clCollezione_ZoneConfinanti
    Dim pUISuperbonus As List(Of Archivi.Edificio.UnitàImmobiliare)
    Dim clDetrazioni As BonusFiscali.clIstanzaDetrazioni
    Dim clScenario As Archivi.Certificazione.Scenario
    Dim IstanzaVerifiche90 As VerificheDiLegge.clVerificheLegge90
    Dim IstanzaVerificheCENED As VerificheDiLegge.clVerificheLeggeCENED2
    Dim verifiche_STRUTTURE As Archivi.ElencoStrutturePerVerifica

    ''' <summary>
    ''' This setting picks the region-specific texts in stampaCap1. Set it before calling a print
    ''' method, because the methods read it while they run.
    ''' </summary>
    Property DecretoTemplate As Archivi.clProgetto.eDECRETO = Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
    Property VerificatoCENED2 As Boolean = False

    ''' <summary>
    ''' Only Legge90_LOMBARDIA counts as Lombardy here. In stampaCap1 this flag decides which of
    ''' each pair of regional group regions gets a data row.
    ''' </summary>
    Private ReadOnly Property regioneLombardia As Boolean
        Get
            Return DecretoTemplate = Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
        End Get
    End Property

    ''' <summary>
    ''' The global flag SospendiRegistrazioneScritturaDB is True only while the envelope calculation
    ''' runs, and is set back to False right after it.
    ''' </summary>
    Sub New()
        Archivi.ClGlobal.SospendiRegistrazioneScritturaDB = True
        inizializzaStruttureDati()
        Archivi.ClGlobal.SospendiRegistrazioneScritturaDB = False
    End Sub
    ''' <summary>
    ''' Runs the envelope calculation for the current building and project, using the temporary
    ''' folder, and keeps only the two zone collections from the result.
    ''' </summary>
    Private Sub inizializzaStruttureDati()
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------
        ' LATO CLIMATIZZAZIONE INVERNALE
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim QCINV As Archivi.ClGlobal.E_QUANTO_CALCOLO
        Dim COCINV As Archivi.ClGlobal.E_COSA_CALCOLO
        Dim COMECINV As Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO
        ' The three variables are passed ByRef, so this call fills them with the default
        ' parameters that CalcolaInvolucro then receives.
        Archivi.ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(QCINV, COCINV, COMECINV)
        Dim inv As clInvolucro = mdRisultati11300.CalcolaInvolucro(p_ed.GUID, QCINV, p_ed, p_prog, P_foldertemp)

        ZR = inv.ZoneRiscaldate_INV
        ZNR = inv.ZoneNON_e_SerreSolari_INV
    End Sub
    ''' <summary>
    ''' Looks up a value by the upper-cased key, so the dictionary keys must already be upper case;
    ''' "NUnitaImm2" is looked up as "NUNITAIMM2". A missing key returns defaultString.
    ''' </summary>
    Private Function GetField(ByVal field As String, ByVal dizionario As Dictionary(Of String, String), Optional ByVal defaultString As String = "") As String
        ' If dizionario is Nothing, the exception from ContainsKey is skipped and execution goes
        ' on to the line that returns defaultString.
        On Error Resume Next
        field = field.ToUpper
        If dizionario.ContainsKey(field) Then Return dizionario(field)
        Return defaultString
    End Function
    ''' <summary>
    ''' Returns the dictionary value when it exists and is not empty. Otherwise, when id is
    ''' positive, it loads the record and returns its ToString. Every call in this class passes id
    ''' 0, so a missing or empty entry gives String.Empty.
    ''' </summary>
    Private Function GetAnagrafica(ByVal field As String, ByVal dizionario As Dictionary(Of String, String), ByVal id As Integer) As String
        On Error Resume Next
        field = field.ToUpper
        If dizionario.ContainsKey(field) AndAlso Not String.IsNullOrEmpty(dizionario(field)) Then
            Return dizionario(field)
        Else
            ' The database fallback runs only for a positive id. Zero or a negative id skips it
            ' and falls through to String.Empty.
            If id > 0 Then
                Dim anag As New Archivi.Elementi.clAnagrafica
                anag.RetrieveFromDbSqlce(id, False)
                Return anag.ToString
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' A solar-thermal system counts as serving the unit when at least one of the unit's heated
    ''' zones uses the system's heating or hot-water subsystem, checked with the "STATODIFATTO" key.
    ''' A unit with no heated zones gives False.
    ''' </summary>
    Private Function serveUI(ByVal sol As Archivi.cl_SolareTermico, ByVal uI As Archivi.Edificio.UnitàImmobiliare) As Boolean
        ' The LINQ filter keeps only the zones whose GUID_UI equals the unit's GUID. The loop
        ' returns as soon as one zone matches.
        For Each z As Archivi.Edificio.clZonaRiscaldata_11300 In From zz As Archivi.Edificio.clZonaRiscaldata_11300 In ZR Where zz.GUID_UI = uI.GUID
            If z.Get_Utilizza_Un_SI_H(sol.GUID_SI_H, "STATODIFATTO") OrElse
               z.Get_Utilizza_Un_SI_W(sol.GUID_SI_W, "STATODIFATTO") Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' With centralized heating, every unit counts as served, whatever the photovoltaic system's
    ''' own unit list says.
    ''' </summary>
    Private Function serveUI(ByVal fot As Archivi.cl_SolareFotovoltaico, ByVal uI As Archivi.Edificio.UnitàImmobiliare) As Boolean
        Return fot.ServeUI(uI.GUID) OrElse p_ed.CENTRALIZZATO_Riscaldamento
    End Function
    ''' <summary>
    ''' Returns the share of the peak power assigned to one unit. A unit that is not served gets 0,
    ''' because Nothing converts to 0 for a Single.
    ''' </summary>
    Private Function WPiccoUI(ByVal fot As Archivi.cl_SolareFotovoltaico, ByVal uI As Archivi.Edificio.UnitàImmobiliare, ByVal WPicco As Single) As Single
        On Error Resume Next
        If Not serveUI(fot, uI) Then Return Nothing
        ' Centralized heating, or a system that serves only this unit, gives the unit the whole
        ' peak value.
        If p_ed.CENTRALIZZATO_Riscaldamento OrElse fot.ServeSoloUI(uI.GUID) Then
            Return WPicco
        Else
            ' Otherwise the peak is split by floor area over all served units. For example, with
            ' WPicco 3000 and served areas of 100 (this unit) and 200, the unit gets 3000 × 100 /
            ' 300 = 1000.
            Dim surf_Serviti As Double = 0
            Dim surf_Tot As Double = uI.Superficie_2013
            For Each ui1 In UnitàImmobiliari
                If fot.ServeUI(ui1.GUID) Then
                    surf_Serviti += ui1.Superficie_2013
                End If
            Next
            ' The check on surf_Serviti avoids dividing by zero. When no unit has a served area,
            ' the result is 0.
            If surf_Serviti > 0 Then
                Return WPicco * surf_Tot / surf_Serviti
            Else
                Return Nothing
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps each emission system type for heights under 4 m to a short report label. Several enum
    ''' values share one label; for example, both radiator placements give "Radiatori".
    ''' </summary>
    Private Function convertiTipologiaErogazioneHminore4(ByVal tipologia As Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4) As String
        Select Case tipologia
            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata,
                 Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                Return "Radiatori"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                Return "Ventilconvettori"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                Return "Termoconvettori"


            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico,
                 Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto
                Return "Bocchette"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_isolati_annegati_a_pavimento_2012,
                 Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_non_isolati_annegati_a_pavimento_2012,
                 Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                Return "Pannelli radianti"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto
                Return "Pannelli a soffitto"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete
                Return "Pannelli a parete"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Riscaldatori_ad_infrarossi_2013
                Return "Riscaldatori ad infrarossi"

            ' Any type not listed, including values added to the enum later, prints as an empty
            ' string, not as an error.
            Case Else
                Return String.Empty
        End Select

    End Function
    ''' <summary>
    ''' Does the same mapping for heights of 4 m or more. Here too, different enum values can give
    ''' the same label, such as both 2013 radiator types giving "Radiatori".
    ''' </summary>
    Private Function convertiTipologiaErogazioneHmaggiore4(ByVal tipologia As Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4) As String
        Select Case tipologia
            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                Return "Generatore di aria calda"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                Return "Aerotermi"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_pensile_a_condensazione
                Return "Generatore di aria calda a condensazione"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Striscie_radianti_ad_acqua_a_vapore_a_fuoco_diretto
                Return "Striscie radianti"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
                Return "Riscaldatori ad infrarossi"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannello_radiante_su_SOFFITTO_Presenza_mobilio_non_ventilato,
                 Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                Return "Pannelli radianti"

            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013,
                 Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013
                Return "Radiatori"
            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                Return "Ventilconvettori"
            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013
                Return "Bocchette"
            Case Else
                Return String.Empty
        End Select

    End Function
    ''' <summary>
    ''' Compares the regulation description, ignoring case, against the resource strings and
    ''' replaces a match with a shorter wording. An unknown text comes back unchanged. A Nothing
    ''' argument throws on ToUpper, because this method has no On Error handler.
    ''' </summary>
    Private Function semplificaStringaRegolazione(ByVal stringa As String) As String
        Select Case stringa.ToUpper
            Case My.Resources.Resources.Solo_climatica_compensazione_c.ToUpper
                Return "Compensazione climatica"
            Case My.Resources.Resources.Solo_di_zona.ToUpper
                Return "Termostato di zona"
            Case My.Resources.Resources.Solo_per_singolo_ambiente.ToUpper
                Return "Regolazione di ambiente"
            Case My.Resources.Resources.Zona_climatica.ToUpper
                Return "Termostato di zona e sonda climatica"
            Case My.Resources.Resources.Per_singolo_ambiente_climatica.ToUpper
                Return "Regolazione di ambiente e sonda climatica"
            Case My.Resources.Resources.Regolazione_manuale_termostato.ToUpper
                Return "Termostato sul generatore"
            ' Returning the input keeps any description that is not in the mapping readable in the
            ' report.
            Case Else
                Return stringa
        End Select
    End Function

    ''' <summary>
    ''' Produces the cover page. It writes the merged template to TemplateLavoro, which is taken
    ''' ByRef but never reassigned.
    ''' </summary>
    Public Sub stampaCopertina(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String))

        ' With Resume Next, a failure at any step is skipped without a message. The output file
        ' may then be left as a plain copy of the template, or not written at all.
        On Error Resume Next

        Dim TemplateWord As String
        TemplateWord = Path.Combine(Strumenti.Programma.Folder_Templates, "L10_Schema123_copertina_sf.doc")

        ' Overwrites any existing file at TemplateLavoro, so the merge always starts from a fresh
        ' copy of the template.
        File.Copy(TemplateWord, TemplateLavoro, True)


        Dim D As WordDocument = New WordDocument
        D.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        ' RemoveEmptyGroup drops group regions that got no rows, and ClearFields removes any merge
        ' field left without data. Together they decide which sections survive in the output.
        D.MailMerge.RemoveEmptyGroup = True
        D.MailMerge.RemoveEmptyParagraphs = True
        D.MailMerge.ClearFields = True
        ' Clearing MappedFields means merge fields bind to DataSet columns by identical name only.
        D.MailMerge.MappedFields.Clear()


        ' Each DictionaryEntry names a table, and so a template group region, with an empty
        ' command string. The list tells ExecuteNestedGroup which tables to merge.
        Dim sAlIst As New ArrayList
        Dim sAEn As New DictionaryEntry

        'POPOLO I DATI DELLA COPERTINA
        Dim dsCoperta As New DataSet
        dsCoperta.Tables.Add("copertina")
        dsCoperta.Tables("copertina").Columns.Add("Comune", GetType(String))
        dsCoperta.Tables("copertina").Columns.Add("Provincia", GetType(String))
        dsCoperta.Tables("copertina").Columns.Add("indirizzoedificio", GetType(String))
        dsCoperta.Tables("copertina").Columns.Add("Committente", GetType(String))
        dsCoperta.Tables("copertina").Columns.Add("Progettista", GetType(String))
        dsCoperta.Tables("copertina").Columns.Add("Data", GetType(String))
        sAlIst.Clear()
        sAEn = New DictionaryEntry("copertina", String.Empty)
        sAlIst.Add(sAEn)

        Dim indirizzoEdificio As String
        ' Joins street and house number with a space. "Via Roma" and "5" give "Via Roma 5", and
        ' two empty parts leave a single space.
        indirizzoEdificio = IIf(p_prog.Indirizzo <> "", p_prog.Indirizzo, "") & " " & IIf(p_prog.NCivico <> "", p_prog.NCivico, "")
        ' With id 0, a party missing from the dictionary prints as empty, not as a database
        ' lookup.
        Dim committente As String = GetAnagrafica("Committente", dizionario, 0)
        Dim progettista As String = GetAnagrafica("Progettista", dizionario, 0)

        ' Values are added by position in the order the columns were declared. The date uses the
        ' short date format of the current culture.
        dsCoperta.Tables("copertina").Rows.Add(p_prog.Comune, p_prog.istanzaComune.Provincia, indirizzoEdificio, committente, progettista, Date.Now.ToShortDateString)


        ' The cover group region receives this single row. If the row were missing,
        ' RemoveEmptyGroup would remove the whole cover block.
        D.MailMerge.ExecuteNestedGroup(dsCoperta, sAlIst)

        ' The method saves back to the same path it opened, and closes the document to release the
        ' file.
        D.Save(TemplateLavoro)
        D.Close()
    End Sub
    ''' <summary>
    ''' Produces chapter 1. It fills the cadastral table and the identification data, then keeps
    ''' exactly one of six descriptive sections, chosen by region and schema. The other five are
    ''' removed because they get no rows.
    ''' </summary>
    Public Sub stampaCap1(ByRef TemplateLavoro As String,
                          ByVal dizionario As Dictionary(Of String, String),
                          ByVal UI As Archivi.Edificio.UnitàImmobiliare,
                          ByVal schema As Byte)
        On Error Resume Next

        Dim TemplateWord As String
        TemplateWord = Path.Combine(Strumenti.Programma.Folder_Templates, "L10_Schema123_CAP_01_sf.doc")

        File.Copy(TemplateWord, TemplateLavoro, True)


        Dim D As WordDocument = New WordDocument
        D.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        D.MailMerge.RemoveEmptyGroup = True
        D.MailMerge.RemoveEmptyParagraphs = True
        D.MailMerge.ClearFields = True
        D.MailMerge.MappedFields.Clear()


        Dim sAlIst As New ArrayList
        Dim sAEn As New DictionaryEntry

        'POPOLO I DATI CATASTALI DELL'EDIFICIO
        Dim DsdatiCatastali As New DataSet
        DsdatiCatastali.Tables.Add("DatiCatastali")
        DsdatiCatastali.Tables("DatiCatastali").Columns.Add("unita", GetType(String))
        DsdatiCatastali.Tables("DatiCatastali").Columns.Add("Sezione", GetType(String))
        DsdatiCatastali.Tables("DatiCatastali").Columns.Add("Foglio", GetType(String))
        DsdatiCatastali.Tables("DatiCatastali").Columns.Add("Particella", GetType(String))
        DsdatiCatastali.Tables("DatiCatastali").Columns.Add("Subalterno", GetType(String))
        sAlIst.Clear()

        sAEn = New DictionaryEntry("DatiCatastali", String.Empty)
        sAlIst.Add(sAEn)


        ' With centralized heating, the cadastral group repeats once for every unit in the
        ' building. Otherwise only the unit passed in is listed.
        If p_ed.CENTRALIZZATO_Riscaldamento Then
            For indUIedificio = 0 To p_ed.UnitàImmobiliari.Count - 1
                DsdatiCatastali.Tables("DatiCatastali").Rows.Add(p_ed.UnitàImmobiliari(indUIedificio).Nome,
                                                                 p_ed.UnitàImmobiliari(indUIedificio).Dati_Aggiuntivi.SezUrbana,
                                                                 p_ed.UnitàImmobiliari(indUIedificio).Dati_Aggiuntivi.Foglio,
                                                                 p_ed.UnitàImmobiliari(indUIedificio).Dati_Aggiuntivi.Particella,
                                                                 p_ed.UnitàImmobiliari(indUIedificio).Dati_Aggiuntivi.Subalterno)
            Next
        Else

            ' The single-unit case takes its data from the UI argument, not from p_ed.
            DsdatiCatastali.Tables("DatiCatastali").Rows.Add(UI.Nome,
                                                             UI.Dati_Aggiuntivi.SezUrbana,
                                                             UI.Dati_Aggiuntivi.Foglio,
                                                             UI.Dati_Aggiuntivi.Particella,
                                                             UI.Dati_Aggiuntivi.Subalterno)
        End If

        ' Merging the cadastral data first empties those fields before the next merges run on the
        ' same open document.
        D.MailMerge.ExecuteNestedGroup(DsdatiCatastali, sAlIst)

        '###################################################  SCHEMA 1 - Relazione Tecnica di progetto  #####################################################
        '0.1.3.6 DATI IDENTIFICATIVI DELL'EDIFICIO

        '0.1.3.7 soggetti delle opere
        Dim ds0SCHEMA2_CAP01 As New DataSet
        ds0SCHEMA2_CAP01.Tables.Add("Schema2_Cap01")

        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Comune", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Provincia", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("DescrizioneEdificio2", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("pubbl", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Usopubbl", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Indirizzoedificio", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Mappale", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Sezione", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Foglio", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Particella", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Subalterni", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("numDIA", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("dataDIA", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("NConcEdil", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("DataConcEdil", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("NVariante", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("dataVariante", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("ClassEdificio", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("NUnitaImm2", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Committente", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("ProgettistaImpiantiTermici", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("ProgettistaIsolamentoTermico", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("ProgettistaSistemaRicambioAria", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("DLIsolamentoEdificio", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("dlimpiantitermici", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("DirettoreLavoriSistemaRicambioAria", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("progIll", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("dliIll", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("tecnicocertificatore", GetType(String))
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Columns.Add("Desc_Classificazione", GetType(String))

        Dim actual11300_SCHEMA2_1 As String = String.Empty
        Dim actual11300_SCHEMA2_2 As String = String.Empty
        Dim actualDescrizioneEdificio_SCHEMA00 As String = String.Empty
        Dim actual_uso_principale_SCHEMA00 As String = String.Empty
        Dim actual_comune_SCHEMA00 As String = String.Empty
        Dim actual_unità_immobiliari_SCHEMA00 As String = String.Empty
        Dim actual_articoloLR26 As String = String.Empty

        ' Selects the regional reference texts. The first branch lists the same enum value three
        ' times, so it acts as a single case.
        Select Case Me.DecretoTemplate
            Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                actual11300_SCHEMA2_1 = "COMMA 1 DELL'ARTICOLO 8 DEL DECRETO LEGISLATIVO 19 AGOSTO 2005, N. 192"
                actual11300_SCHEMA2_2 = "al paragrafo 1.4.2 dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"

            Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                actual11300_SCHEMA2_1 = "PUNTO 7.1 DELL’ALLEGATO ALLA D.G.R. 272 DEL 26/2/2016"
                actual11300_SCHEMA2_2 = "al punto 3.2, lettera c) dell’allegato alla d.G.r. 272/2016"

            ' In these two branches, and for any other decree value, both strings keep their empty
            ' initial value. They are written into rows only when the region is not Lombardy.
            Case Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
                'Inizializzati con valori di LOMBARDIA (più avanti, in caso di regione LOMBARDIA, non vengono sovrascritti)

            Case Archivi.clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                'Inizializzati con valori di LOMBARDIA (più avanti, in caso di regione LOMBARDIA, non vengono sovrascritti)

        End Select


        ' This text ends up in the Desc_Classificazione column, because the row at the end of this
        ' section is filled by position.
        If Me.regioneLombardia Then
            actual_articoloLR26 = "così come definita nell’Allegato A del decreto attuativo della DGR 3868 del 17.7.2015"
        Else
            actual_articoloLR26 = "di cui al punto 1.2 dell’allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
        End If


        ' A description typed into the dictionary takes priority. The project description is used
        ' only when that entry is missing or empty.
        actualDescrizioneEdificio_SCHEMA00 = GetField("DescrizioneEdificio2", dizionario)
        If String.IsNullOrEmpty(actualDescrizioneEdificio_SCHEMA00) Then
            actualDescrizioneEdificio_SCHEMA00 = p_prog.Descrizione
        End If

        ' The "pubbl" and "Usopubbl" fields get "X" or a blank, so the template shows a ticked or
        ' unticked box.
        If p_prog.EdificioPubblico Then
            actual_uso_principale_SCHEMA00 = "X"
        Else
            actual_uso_principale_SCHEMA00 = " "
        End If

        If p_prog.EdificioUsoPubblico Then
            actual_comune_SCHEMA00 = "X"
        Else
            actual_comune_SCHEMA00 = " "
        End If

        actual_unità_immobiliari_SCHEMA00 = GetField("NUnitaImm2", dizionario)


        ' The typed unit count is kept only if it is a positive number. Empty, "abc" or "0" fall
        ' back to the number of units in the building, so a building with 4 units prints "4".
        If String.IsNullOrEmpty(actual_unità_immobiliari_SCHEMA00) OrElse Not IsNumeric(actual_unità_immobiliari_SCHEMA00) OrElse
            CInt(actual_unità_immobiliari_SCHEMA00) <= 0 Then
            actual_unità_immobiliari_SCHEMA00 = p_ed.UnitàImmobiliari.Count.ToString
        End If

        Dim actual_indirizzoEdificio_SCHEMA00 As String = IIf(p_prog.Indirizzo <> "", p_prog.Indirizzo, "") & " " & IIf(p_prog.NCivico <> "", p_prog.NCivico, "")
        Dim actual_committente_SCHEMA00 As String = GetAnagrafica("Committente", dizionario, 0)
        Dim actual_progettista_termici_SCHEMA00 As String = GetAnagrafica("ProgettistaImpiantiTermici", dizionario, 0)
        Dim actual_progettista_involucro_SCHEMA00 As String = GetAnagrafica("ProgettistaIsolamentoTermico", dizionario, 0)
        Dim actual_progettista_impianti_ventilazione_SCHEMA00 As String = GetAnagrafica("ProgettistaSistemaRicambioAria", dizionario, 0)
        Dim actual_DL_Involucro_SCHEMA00 As String = GetAnagrafica("DLIsolamentoEdificio", dizionario, 0)
        Dim actual_DL_termici_SCHEMA00 As String = GetAnagrafica("dlimpiantitermici", dizionario, 0)
        Dim actual_DL_impianti_ventilazione_SCHEMA00 As String = GetAnagrafica("DirettoreLavoriSistemaRicambioAria", dizionario, 0)
        Dim actual_progettista_progettoIllum_SCHEMA00 As String = GetAnagrafica("progIll", dizionario, 0)
        Dim actual_DL_progettoIllum_SCHEMA00 As String = GetAnagrafica("dliIll", dizionario, 0)
        Dim actual_tenicoCertificatore_SCHEMA00 As String = GetAnagrafica("tecnicocertificatore", dizionario, 0)

        ' There are thirty values matched to thirty columns by position. Each date is formatted as
        ' dd/MM/yyyy whatever the culture, and Mappale and Particella both take the unit's
        ' Particella.
        ds0SCHEMA2_CAP01.Tables("Schema2_Cap01").Rows.Add(p_prog.Comune, p_prog.istanzaComune.Provincia, actualDescrizioneEdificio_SCHEMA00, actual_uso_principale_SCHEMA00, actual_comune_SCHEMA00,
                                                          actual_indirizzoEdificio_SCHEMA00, UI.Dati_Aggiuntivi.Particella, UI.Dati_Aggiuntivi.SezAmministrativa, UI.Dati_Aggiuntivi.Foglio, UI.Dati_Aggiuntivi.Particella, UI.Dati_Aggiuntivi.Subalterno,
                                                          p_prog.DIA, p_prog.DataDIA.ToString("dd/MM/yyyy"), p_prog.ConcEdil, p_prog.DataConcEdil.ToString("dd/MM/yyyy"), p_prog.VarianteEdil, p_prog.DataVarianteEdil.ToString("dd/MM/yyyy"),
                                                          Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(p_prog.Classificazione),
                                                          actual_unità_immobiliari_SCHEMA00, actual_committente_SCHEMA00, actual_progettista_termici_SCHEMA00, actual_progettista_involucro_SCHEMA00,
                                                          actual_progettista_impianti_ventilazione_SCHEMA00, actual_DL_Involucro_SCHEMA00, actual_DL_termici_SCHEMA00,
                                                          actual_DL_impianti_ventilazione_SCHEMA00, actual_progettista_progettoIllum_SCHEMA00, actual_DL_progettoIllum_SCHEMA00,
                                                          actual_tenicoCertificatore_SCHEMA00, actual_articoloLR26)

        ' The entry list is shared between merges, so it is cleared first. Otherwise an earlier
        ' table name would stay in the list for the next call.
        sAlIst.Clear()
        sAEn = New DictionaryEntry("Schema2_Cap01", String.Empty)
        sAlIst.Add(sAEn)

        D.MailMerge.ExecuteNestedGroup(ds0SCHEMA2_CAP01, sAlIst)

        '1.1 colonne TOTALE
        Dim ds1_2_SCHEMA1Cap0_1_1 As New DataSet
        ' Six groups follow, for national or Lombardy with schema 1, 2 or 3. Each gets a row only
        ' when its combination matches, so for schema 2 outside Lombardy only canc_descrizioneNaz
        ' survives. A schema outside 1 to 3 keeps none of them.
        ds1_2_SCHEMA1Cap0_1_1.Tables.Add("canc_descrizioneNaz")
        ds1_2_SCHEMA1Cap0_1_1.Tables("canc_descrizioneNaz").Columns.Add("Schema1Cap1_1", GetType(String))
        ds1_2_SCHEMA1Cap0_1_1.Tables("canc_descrizioneNaz").Columns.Add("Schema2Cap1_2", GetType(String))

        sAlIst.Clear()
        sAEn = New DictionaryEntry("canc_descrizioneNaz", String.Empty)
        sAlIst.Add(sAEn)
        ' This national schema-2 group also carries the two regional texts chosen by the Select
        ' Case above.
        If Not regioneLombardia AndAlso schema = 2 Then
            ds1_2_SCHEMA1Cap0_1_1.Tables("canc_descrizioneNaz").Rows.Add(actual11300_SCHEMA2_1, actual11300_SCHEMA2_2)
        End If
        D.MailMerge.ExecuteNestedGroup(ds1_2_SCHEMA1Cap0_1_1, sAlIst)

        '1.1 colonne TOTALE
        Dim ds1_2_SCHEMA2Cap0_1_1_RL As New DataSet
        ds1_2_SCHEMA2Cap0_1_1_RL.Tables.Add("canc_descrizioneRL")
        ds1_2_SCHEMA2Cap0_1_1_RL.Tables("canc_descrizioneRL").Columns.Add("nullo", GetType(String))

        sAlIst.Clear()
        sAEn = New DictionaryEntry("canc_descrizioneRL", String.Empty)
        sAlIst.Add(sAEn)
        If regioneLombardia AndAlso schema = 2 Then
            ' The single "nullo" column with an empty value only makes the group non-empty, so the
            ' template text inside it is kept.
            ds1_2_SCHEMA2Cap0_1_1_RL.Tables("canc_descrizioneRL").Rows.Add("")
        End If
        D.MailMerge.ExecuteNestedGroup(ds1_2_SCHEMA2Cap0_1_1_RL, sAlIst)

        Dim ds1_2_SCHEMA1Cap0_1_1_S1 As New DataSet
        ds1_2_SCHEMA1Cap0_1_1_S1.Tables.Add("canc_descrizioneNaz_Schema1")
        ds1_2_SCHEMA1Cap0_1_1_S1.Tables("canc_descrizioneNaz_Schema1").Columns.Add("Schema1Cap1_1", GetType(String))
        ds1_2_SCHEMA1Cap0_1_1_S1.Tables("canc_descrizioneNaz_Schema1").Columns.Add("Schema2Cap1_2", GetType(String))

        sAlIst.Clear()
        sAEn = New DictionaryEntry("canc_descrizioneNaz_Schema1", String.Empty)
        sAlIst.Add(sAEn)
        ' The schema-1 national group receives the same two regional texts as the schema-2 one.
        If Not regioneLombardia AndAlso schema = 1 Then
            ds1_2_SCHEMA1Cap0_1_1_S1.Tables("canc_descrizioneNaz_Schema1").Rows.Add(actual11300_SCHEMA2_1, actual11300_SCHEMA2_2)
        End If
        D.MailMerge.ExecuteNestedGroup(ds1_2_SCHEMA1Cap0_1_1_S1, sAlIst)


        Dim ds1_2_SCHEMA2Cap0_1_1_RL_S1 As New DataSet
        ds1_2_SCHEMA2Cap0_1_1_RL_S1.Tables.Add("canc_descrizioneRL_Schema1")
        ds1_2_SCHEMA2Cap0_1_1_RL_S1.Tables("canc_descrizioneRL_Schema1").Columns.Add("nullo", GetType(String))

        sAlIst.Clear()
        sAEn = New DictionaryEntry("canc_descrizioneRL_Schema1", String.Empty)
        sAlIst.Add(sAEn)
        If regioneLombardia AndAlso schema = 1 Then
            ds1_2_SCHEMA2Cap0_1_1_RL_S1.Tables("canc_descrizioneRL_Schema1").Rows.Add("")
        End If
        D.MailMerge.ExecuteNestedGroup(ds1_2_SCHEMA2Cap0_1_1_RL_S1, sAlIst)


        Dim ds1_2_SCHEMA123Cap0_1_1 As New DataSet
        ds1_2_SCHEMA123Cap0_1_1.Tables.Add("canc_descrizioneNaz_Schema3")
        ds1_2_SCHEMA123Cap0_1_1.Tables("canc_descrizioneNaz_Schema3").Columns.Add("nullo", GetType(String))

        sAlIst.Clear()
        sAEn = New DictionaryEntry("canc_descrizioneNaz_Schema3", String.Empty)
        sAlIst.Add(sAEn)
        ' For schema 3, neither group carries data. Only the presence of a row decides whether the
        ' national or the Lombardy text block remains.
        If Not regioneLombardia AndAlso schema = 3 Then
            ds1_2_SCHEMA123Cap0_1_1.Tables("canc_descrizioneNaz_Schema3").Rows.Add("")
        End If
        D.MailMerge.ExecuteNestedGroup(ds1_2_SCHEMA123Cap0_1_1, sAlIst)


        Dim ds1_2_SCHEMA123Cap0_1_1_RL As New DataSet
        ds1_2_SCHEMA123Cap0_1_1_RL.Tables.Add("canc_descrizioneRL_Schema3")
        ds1_2_SCHEMA123Cap0_1_1_RL.Tables("canc_descrizioneRL_Schema3").Columns.Add("nullo", GetType(String))

        sAlIst.Clear()
        sAEn = New DictionaryEntry("canc_descrizioneRL_Schema3", String.Empty)
        sAlIst.Add(sAEn)
        If regioneLombardia AndAlso schema = 3 Then
            ds1_2_SCHEMA123Cap0_1_1_RL.Tables("canc_descrizioneRL_Schema3").Rows.Add("")
        End If
        D.MailMerge.ExecuteNestedGroup(ds1_2_SCHEMA123Cap0_1_1_RL, sAlIst)


        ' Save and Close run after every merge, so all six conditional groups are resolved before
        ' the file is written.
        D.Save(TemplateLavoro)
        D.Close()

    End Sub


End Class
