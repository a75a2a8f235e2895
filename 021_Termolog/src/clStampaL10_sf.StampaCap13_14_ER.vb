' Fills Word templates for chapters 13 and 14 through Syncfusion DocIO mail merge, and supplies
' helper members that decide which units, plants, zones and valves a report covers. Each print
' method copies a template to the working path, merges one row of dictionary values into the
' Schema1_ER group, and saves over that copy. The helpers combine the superbonus scenario's
' substitutions with the building's as-is state. They also lazily load and cache the scenario, the
' superbonus units, the legal-check instances and the deductions in fields shared with the class's
' other parts. A cached value is reloaded when the GUID it was built for differs from the one
' requested.
Imports Termolog.Archivi
Imports Termolog.Archivi.Certificazione
Imports Termolog.Archivi.Edificio
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports TERMOLOG.clStampe
Imports TERMOLOG.Archivi.ClGlobal
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Termografia
Imports Vista.Dialogs
Imports System.IO
Imports TERMOLOG_WS
Imports TERMOLOG.Computi
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.ReaderWriter
Imports Syncfusion.Compression
Imports System.Net.Sockets
Imports System.Math
Imports Syncfusion.XlsIO
Imports Syncfusion.Drawing
Imports TERMOLOG.Contatori
Imports Syncfusion.C_Api.Api
Imports Microsoft.VisualBasic.CallType
Imports System.Runtime.CompilerServices
Imports TERMOLOG.VerificheDiLegge
Imports TERMOLOG.BonusFiscali
Imports TERMOLOG.Strumenti
Imports TERMOLOG.IG
Imports System.Drawing

Partial Public Class clStampaL10_sf

    Public Sub stampaCap13_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal dizionarioim As Dictionary(Of String, String), ByVal UI As Archivi.Edificio.UnitàImmobiliare, ByVal schema As Byte)


        ' Under On Error Resume Next any failing statement is skipped and execution goes on with
        ' the next, so a missing template or unreadable file raises no error to the caller.
        On Error Resume Next
        Dim template As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "L10_Schema1_CAP_13_ER_sf.doc")

        ' The template is copied over TemplateLavoro with overwrite allowed, so the merge edits
        ' the copy and the template in the templates folder stays unchanged.
        System.IO.File.Copy(template, TemplateLavoro, True)


        Dim document As New WordDocument()
        document.Open(TemplateLavoro, FormatType.Doc)


        'elimino eventuali paragrafi vuoti
        document.MailMerge.RemoveEmptyGroup = True
        ' These settings drop groups and paragraphs that get no data and clear fields left without
        ' a value; clearing MappedFields removes custom field-to-column mappings.
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()


        ' groupingTemplate holds one DictionaryEntry whose key names the group to merge, with an
        ' empty value.
        Dim groupingTemplate = New ArrayList()
        Dim GroupingName As DictionaryEntry

        Dim dataSet As DataSet = New DataSet()
        ' The table name must equal the group name in groupingTemplate and the group region in the
        ' template, or ExecuteNestedGroup has nothing to fill.
        dataSet.Tables.Add("Schema1_ER")

        dataSet.Tables("Schema1_ER").Columns.Add("modificaClasse", GetType(String))
        dataSet.Tables("Schema1_ER").Columns.Add("noModificaClasse", GetType(String))

        groupingTemplate.Clear()
        GroupingName = New DictionaryEntry("Schema1_ER", String.Empty)
        groupingTemplate.Add(GroupingName)

        Dim modificaClasse As String = GetField("modificaClasse", dizionario, "")
        Dim noModificaClasse As String = GetField("noModificaClasse", dizionario, "")

        ' Row values are positional: the array order must follow the order in which the columns
        ' were added.
        dataSet.Tables("Schema1_ER").Rows.Add(New Object() {modificaClasse, noModificaClasse})

        ' With a single row the Schema1_ER region is filled once.
        document.MailMerge.ExecuteNestedGroup(dataSet, groupingTemplate)


        ' The result is saved back to the same working path, so the caller reads it from
        ' TemplateLavoro.
        document.Save(TemplateLavoro)
        document.Close()
    End Sub

    Public Sub stampaCap14_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal dizionarioim As Dictionary(Of String, String), ByVal UI As Archivi.Edificio.UnitàImmobiliare, ByVal schema As Byte)


        On Error Resume Next
        ' Same merge sequence as stampaCap13_ER with another template, here with a row of designer
        ' data plus the stamp image.
        Dim template As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "L10_Schema1_CAP_14_ER_sf.doc")

        System.IO.File.Copy(template, TemplateLavoro, True)


        Dim document As New WordDocument()
        document.Open(TemplateLavoro, FormatType.Doc)


        'elimino eventuali paragrafi vuoti
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()


        Dim groupingTemplate = New ArrayList()
        Dim GroupingName As DictionaryEntry

        Dim dataSet As DataSet = New DataSet()
        dataSet.Tables.Add("Schema1_ER")

        dataSet.Tables("Schema1_ER").Columns.Add("Progettista", GetType(String))
        dataSet.Tables("Schema1_ER").Columns.Add("Albo", GetType(String))
        dataSet.Tables("Schema1_ER").Columns.Add("Num", GetType(String))
        dataSet.Tables("Schema1_ER").Columns.Add("DLIsolamentoEdificio", GetType(String))
        dataSet.Tables("Schema1_ER").Columns.Add("DLIsolamentoEdificio2", GetType(String))
        dataSet.Tables("Schema1_ER").Columns.Add("naccreditamento", GetType(String))
        dataSet.Tables("Schema1_ER").Columns.Add("Data_doc", GetType(String))
        ' Timbro is typed Image so the merge receives a picture object rather than text.
        dataSet.Tables("Schema1_ER").Columns.Add("Timbro", GetType(Image))
        groupingTemplate.Clear()
        GroupingName = New DictionaryEntry("Schema1_ER", String.Empty)
        groupingTemplate.Add(GroupingName)

        Dim Progettista As String = GetAnagrafica("Progettista", dizionario, 0)

        Dim Albo As String = GetField("Albo", dizionario, "")
        Dim NumProg As String = GetField("Num", dizionario, "")
        Dim DLIsolamentoEdificio As String = GetField("DLIsolamentoEdificio", dizionario, "")
        Dim DLIsolamentoEdificio2 As String = GetField("DLIsolamentoEdificio2", dizionario, "")
        Dim naccreditamento As String = GetField("naccreditamento", dizionario, "")
        Dim Timbro1 As Image = Nothing

        ' The stamp is loaded only when the image dictionary has a non-empty TIMBRO entry;
        ' otherwise Timbro1 stays Nothing and the row carries no picture.
        If dizionarioim.ContainsKey("TIMBRO") Then
            If Not dizionarioim("TIMBRO") = "" Then

                Timbro1 = Immagini.CaricaImmagine(dizionarioim("TIMBRO"))

            End If
        End If

        ' The date is read straight from the dictionary under DATA_DOC and goes into the Data_doc
        ' column.
        Dim datast As String = dizionario("DATA_DOC")
        dataSet.Tables("Schema1_ER").Rows.Add(New Object() {Progettista, Albo, NumProg, DLIsolamentoEdificio, DLIsolamentoEdificio2, naccreditamento, datast, Timbro1})

        document.MailMerge.ExecuteNestedGroup(dataSet, groupingTemplate)


        document.Save(TemplateLavoro)
        document.Close()
        ' The image is disposed only after Save and Close, since the document needs it until it
        ' has been written.
        If Timbro1 IsNot Nothing Then Timbro1.Dispose()
    End Sub

#Region "Superbonus"
    Public Property ApplicaSostituzioniDetrazioni As Boolean
    Private ReadOnly Property ScenarioSuperBonus As Scenario
        Get
            ' The scenario is reloaded when nothing is cached or the cached one has another GUID
            ' than the project's superbonus scenario; if Find returns Nothing, the next access
            ' loads again.
            If IsNothing(clScenario) OrElse clScenario.GUID <> p_prog.SuperBonus_GUID_Scenario Then
                Dim scenari As New Certificazione.Scenari(p_ed.GUID, P_foldertemp)
                scenari.Carica(True, "")
                clScenario = scenari.Find(p_prog.SuperBonus_GUID_Scenario)
            End If

            Return clScenario
        End Get
    End Property
    ''' <summary>
    ''' In caso di superbonus restituisce le unità immobiliari del superbonus
    ''' </summary>
    Private ReadOnly Property UnitàImmobiliari() As List(Of UnitàImmobiliare)
        Get
            ' In superbonus mode the building's superbonus units are fetched once and kept in
            ' pUISuperbonus; otherwise the full unit list is returned on each call.
            If p_prog.SuperBonus Then
                If IsNothing(pUISuperbonus) Then
                    pUISuperbonus = p_ed.UnitàImmobiliariSuperbonus
                End If

                Return pUISuperbonus
            Else
                Return p_ed.UnitàImmobiliari
            End If
        End Get
    End Property
    ''' <summary>
    ''' Default indexed property: for an instance x, x("g") is True when a unit with guid "g" is in
    ''' UnitàImmobiliari, letting callers test whether a unit is printed.
    ''' </summary>
    Default Public ReadOnly Property UnitàDaStampare(ByVal guid As String) As Boolean
        Get
            Dim ui As UnitàImmobiliare = UnitàImmobiliari.Find(Function(p) p.guid = guid)
            Return Not IsNothing(ui)
        End Get
    End Property
#End Region

    Private Function interventoSuGeneratore() As Boolean
        ' The superbonus-certifier check comes first, so in that mode only the scenario's
        ' generator substitution decides and the intervention type is not consulted.
        If p_prog.SuperBonusCertificatore Then
            Return ScenarioSuperBonus.HaSostituzioneDiGeneratore
        End If

        If p_prog.SoloCERTIFICAZIONE Then
            Return False 'sempre altrimenti il template non appare
        End If
        ' Otherwise the intervention type decides; an envelope intervention, for example, returns
        ' True, and types without a case return False.
        Select Case p_prog.TipoIntervento_Legge90
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                Return True
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                Return True
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore, clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return True
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                Return True
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return prog.boolIntervento_Coinvolge_Impianto OrElse prog.boolSostituzione_Generatore
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return prog.boolIntervento_Coinvolge_Impianto OrElse prog.boolSostituzione_Generatore
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return True
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return True
            Case Else
                Return False
        End Select


    End Function
    ''' <summary>
    ''' solo se il progetto lo richiede, ad esempio per cod 25 o intervento generatore a condensazione
    ''' o generatori combinati, allora solo i generatori in oggetto dell'intervento prevederanno 
    ''' la stampa del quadro impianto termico base
    ''' Se siamo in progetto solo certificativo invece sarà sempre false
    ''' </summary>
    Private Function soloGeneratoriOggettoIntervento() As Boolean
        If p_prog.SoloCERTIFICAZIONE Then
            Return False
        End If

        Select Case p_prog.TipoIntervento_Legge90
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return p_prog.boolSostituzione_Generatore
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return p_prog.boolSostituzione_Generatore
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return True
            Case Else
                Return False
        End Select
    End Function

    Private Function centraliDiScenario() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        ' First pass: for each generator substitution, the new plant's GUID is added if that plant
        ' exists in the building, followed by its paired plant when the new one is hybrid and the
        ' partner is found.
        If p_prog.SuperBonusCertificatore AndAlso ScenarioSuperBonus.HaSostituzioneDiGeneratore Then
            For i = 0 To ScenarioSuperBonus.Sostituzioni.Count - 1
                With ScenarioSuperBonus.Sostituzioni(i)

                    If .Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                        Dim c = p_ed.CentraliTermiche.Find(.GUIDCentraleNuova)
                        If Not IsNothing(c) Then
                            l.Add(.GUIDCentraleNuova)
                            If c.Ibrida Then
                                Dim con = p_ed.CentraliTermiche.Find(c.GuidIbrida)
                                If Not IsNothing(con) Then
                                    l.Add(con.GUID)
                                End If
                            End If
                        End If
                    End If
                End With
            Next
        End If

        ' Second pass adds active plants of the as-is state; when soloGeneratoriOggettoIntervento
        ' is True only plants marked as intervention objects are kept. GUIDs are not deduplicated,
        ' so one found by both passes appears twice.
        If Not p_prog.SoloCERTIFICAZIONE Then
            Dim sologgetto As Boolean = soloGeneratoriOggettoIntervento()
            For Each c In p_ed.Get_CentraliTermiche_Attive(p_prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                If sologgetto Then
                    If Not c.OggettoIntervento Then Continue For
                End If
                l.Add(c.GUID)
            Next
        End If

        Return l
    End Function

    Private Function solariDiScenario() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        ' Each solar substitution can contribute a thermal and a photovoltaic GUID; null or empty
        ' GUIDs are skipped.
        If p_prog.SuperBonusCertificatore AndAlso ScenarioSuperBonus.HaSostituzioneDi(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO) Then
            For i = 0 To ScenarioSuperBonus.Sostituzioni.Count - 1
                With ScenarioSuperBonus.Sostituzioni(i)
                    If .Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                        If Not String.IsNullOrEmpty(.GUIDSolareTermico) Then
                            l.Add(.GUIDSolareTermico)
                        End If
                        If Not String.IsNullOrEmpty(.GUIDSolareFoto) Then
                            l.Add(.GUIDSolareFoto)
                        End If
                    End If
                End With
            Next
        End If

        If Not p_prog.SoloCERTIFICAZIONE Then
            ' Outside certification-only projects, existing solar thermal and photovoltaic systems
            ' of the as-is state are appended after the scenario ones.
            For Each c In p_ed.Get_SolariTermici_Attivi("STATODIFATTO")
                If c.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Esistente Then
                    l.Add(c.GUID)
                End If
            Next
            For Each c In p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                If c.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Esistente Then
                    l.Add(c.GUID)
                End If
            Next
        End If


        Return l
    End Function
    Private Function zoneDiScenario(guidUI As String) As IEnumerable(Of clZonaRiscaldata_11300)
        On Error Resume Next
        ' With centralized heating every heated zone in ZR is returned and guidUI is ignored;
        ' otherwise only the zones of that unit.
        If p_ed.CENTRALIZZATO_Riscaldamento Then
            Return ZR
        End If
        Return ZR.Get_Zone_DiUI(guidUI)
    End Function

    Private Function valvoleDiScenario() As clValvoleRegolazione
        On Error Resume Next
        ' The first valve substitution with a file name gets its regulation valves loaded and
        ' returned, and later ones are not examined; Nothing comes back when none applies or the
        ' project is not a superbonus certifier.
        If p_prog.SuperBonusCertificatore AndAlso ScenarioSuperBonus.HaSostituzioneDi(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE) Then
            For i = 0 To ScenarioSuperBonus.Sostituzioni.Count - 1
                With ScenarioSuperBonus.Sostituzioni(i)
                    If .Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE Then
                        ' The result of the string comparison is compared with False, so the test
                        ' holds when the file name is non-empty.
                        If .fileValvoleRegolazione = "" = False Then
                            Dim valvole As New clValvoleRegolazione
                            valvole.Carica(.fileValvoleRegolazione)
                            Return valvole
                        End If
                    End If
                End With
            Next
        End If
        Return Nothing
    End Function

#Region "verifiche"
    ''' <summary>
    ''' 20/11/2023 gestione accessor VerificheLegge e VerificheLegge90
    ''' </summary>
    Private ReadOnly Property VerificheLegge(ByVal GUID_Certificazione As String) As VerificheDiLegge.clVerificheLegge
        Get
            ' CENED2 checks are used only when VerificatoCENED2 is set and the project is not a
            ' superbonus certifier; both kinds are returned as clVerificheLegge.
            If VerificatoCENED2 AndAlso p_prog.SuperBonusCertificatore = False Then
                Return VerificheLeggeCENED(GUID_Certificazione)
            Else
                Return VerificheLegge90(GUID_Certificazione)
            End If
        End Get
    End Property

    Private ReadOnly Property VerificheLegge90(ByVal GUID_Certificazione As String) As VerificheDiLegge.clVerificheLegge90

        Get

            Dim guidscenario As String = String.Empty
            ' The scenario GUID is passed only for superbonus-certifier or tax-bonus-only
            ' projects; otherwise deserialization gets an empty scenario.
            If p_prog.SuperBonusCertificatore OrElse p_prog.SoloBonusFiscali Then guidscenario = p_prog.SuperBonus_GUID_Scenario

            ' The cached instance is reused while its certification GUID matches; the scenario
            ' GUID is not part of that check.
            If IstanzaVerifiche90 Is Nothing OrElse IstanzaVerifiche90.GUID_Certificazione <> GUID_Certificazione Then
                IstanzaVerifiche90 = VerificheDiLegge.clVerificheLegge90.DeSerialize(GUID_Certificazione, guidscenario)
            End If
            Return IstanzaVerifiche90

        End Get

    End Property


    ''' <summary>
    ''' 14/03/2020 gestione accessor VerificheLeggeCENED
    ''' </summary>
    Private ReadOnly Property VerificheLeggeCENED(ByVal GUID_Certificazione As String) As VerificheDiLegge.clVerificheLeggeCENED2
        Get
            Dim guidscenario As String = String.Empty
            If p_prog.SuperBonusCertificatore OrElse p_prog.SoloBonusFiscali Then guidscenario = p_prog.SuperBonus_GUID_Scenario

            ' Same caching rule as VerificheLegge90, held in IstanzaVerificheCENED.
            If IstanzaVerificheCENED Is Nothing OrElse IstanzaVerificheCENED.GUID_Certificazione <> GUID_Certificazione Then
                IstanzaVerificheCENED = VerificheDiLegge.clVerificheLeggeCENED2.DeSerialize(GUID_Certificazione, guidscenario)
            End If
            Return IstanzaVerificheCENED

        End Get
    End Property

    ''' <summary>
    ''' Fills the ByRef verifiche_STRUTTURE with the structure list for the legal checks of one
    ''' certification.
    ''' </summary>
    Private Sub PreparaStrutturePerVerifica(ByRef verifiche_STRUTTURE As ElencoStrutturePerVerifica, GUID_Certificazione As String)
        On Error Resume Next
        ' For tax-bonus-only projects, or superbonus when the certification is the whole building,
        ' the list comes from the deductions instance, deserialized once into clDetrazioni; if
        ' that cannot be loaded an empty list is used.
        If p_prog.SoloBonusFiscali OrElse (p_prog.SuperBonus AndAlso GUID_Certificazione = p_ed.GUID) Then
            If clDetrazioni Is Nothing Then
                clDetrazioni = BonusFiscali.clIstanzaDetrazioni.DeSerialize("")
            End If
            If clDetrazioni Is Nothing Then
                verifiche_STRUTTURE = New ElencoStrutturePerVerifica
            Else
                verifiche_STRUTTURE = clDetrazioni.verifiche_STRUTTURE
            End If
        Else
            Dim cert As ElencoStrutturePerVerifica.E_CERTIFICAZIONE
            ' Centralized heating certifies the whole building, otherwise the single unit named by
            ' GUID_Certificazione.
            If p_ed.CENTRALIZZATO_Riscaldamento Then
                cert = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
            Else
                cert = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI
            End If

            verifiche_STRUTTURE = New ElencoStrutturePerVerifica(cert, GUID_Certificazione, ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge, p_ed, p_prog, P_foldertemp)
            ' The Btrx dictionaries of heated and unheated zones are attached when those
            ' collections exist, and both are set before PreparaPerVerifica is called.
            If Not ZR Is Nothing Then
                verifiche_STRUTTURE.DizionarioBtrx = ZR.GetBtrx("")
            End If
            If Not ZNR Is Nothing Then
                verifiche_STRUTTURE.DizionarioBtrxZNR = ZNR.GetBtrx()
            End If
            verifiche_STRUTTURE.PreparaPerVerifica()

        End If

    End Sub
#End Region

End Class
