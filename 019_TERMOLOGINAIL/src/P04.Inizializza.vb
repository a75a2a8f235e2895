' Sets up one page of a Windows Forms user control: the constructor builds the controls, gives the
' section headers their titles, fills the combo boxes with fixed choices and loads vessel
' producers into an autocomplete list. It then leaves the page with no path, no project id and an
' empty data dictionary. new_load must be called afterwards to replace that dictionary with values
' parsed from JSON and to record the user and project ids. The many string fields hold the page's
' values between the steps that show and save them.
Imports TERMOLOG.Moduli
Imports TERMOLOG.Strumenti

Partial Public Class P04
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Created with the instance, so it is an empty dictionary rather than Nothing before anything
    ''' fills it; each key maps to a list of string-to-string maps.
    ''' </summary>
    Public Property paginemultiple As New Dictionary(Of String, List(Of Dictionary(Of String, String))) 'cFieldText(suffix, value)

    ''' <summary>
    ''' Strings, as the page's other pieces declare them (Mostra stores numbers in them, Registra writes them
    ''' back with the comma turned into a point); an empty string until assigned.
    ''' </summary>
    Dim P04_buf_dVA_VolTot As String = ""
    Dim P04_buf_dVA_tm As String = ""
    Dim P04_buf_dQTS As String = ""
    Dim P04_buf_dQTCarico As String = ""
    Dim P04_buf_dQScarico As String = ""
    Dim P04_buf_QScaricoVera As String = ""
    Dim P04_buf_dVCdgi As String = ""


    Dim P04_buf_dVCPr As String = ""
    Dim P04_buf_dP As String = ""
    Dim P04_buf_dVCdsv As String = ""
    Dim P04_buf_dVCPa As String = ""
    Dim P04_buf_dPtvs As String = ""
    Dim P04_buf_dPpercvs As String = ""
    Dim P04_buf_dVCvs As String = ""
    Dim P04_buf_dVtot As String = ""
    Dim P04_buf_dTm As String = ""

    ''' <summary>
    ''' Same convention as the buffers above: empty until assigned.
    ''' </summary>
    Dim P04_selVaso_VC_d_buf As String = ""
    Dim P04_selTipoPre_VC_d_buf As String = ""


    Dim P04_buf_dVolVaso As String = ""
    Dim P04_buf_dVQvsVera As String = ""
    Dim P04_buf_dK As String = ""
    Dim P04_buf_dVA_VolVero As String = ""
    Dim P04_buf_dDveroTsfogo As String = ""

    Dim P04_buf_dDveroTS As String = ""
    Dim P04_buf_dDveroTCarico As String = ""

    Dim P04_buf_dDveroEsp As String = ""
    Dim P04_buf_dDverovs As String = ""
    Dim P04_buf_dVQtScar As String = ""
    Dim P04_buf_dVcNval As String = ""
    Dim P04_buf_VSMarca As String = ""
    Dim P04_buf_VSModello As String = ""
    Dim P04_buf_VSMisura As String = ""
    Dim P04_buf_dPtnomscar As String = ""
    Dim P04_buf_dPtchius As String = ""
    Dim P04_buf_dPlim As String = ""
    Dim P04_buf_dPvera As String = ""
    Dim P04_buf_dDveroScar As String = ""
    Dim P04_buf_dPressostato_Pvera As String = ""
    Dim P04_buf_dManPvera As String = ""
    Dim P04_buf_dDminoutvs As String = ""
    Dim P04_buf_dVol As String = ""
    Dim P04_buf_dVCP1 As String = ""
    Dim P04_buf_dVCP2 As String = ""
    Dim P04_buf_MarcaValvScarT As String = ""
    Dim P04_buf_ModelloValvScarT As String = ""
    Dim P04_buf_MarcaValvIntC As String = ""
    Dim P04_buf_ModelloValvIntC As String = ""
    Dim P04_buf_MisuraValvIntC As String = ""
    Dim P04_buf_dPtvsmin As String = ""
    Dim P04_buf_dPtvsmax As String = ""
    Dim P04_buf_dVQvs As String = ""
    Dim P04_buf_dDminvs As String = ""
    Dim P04_buf_dAminEsp As String = ""
    Dim P04_buf_dAveraEsp As String = ""
    Dim P04_buf_dDminScar As String = ""
    Dim P04_buf_dPressostato_Pmax As String = ""
    Dim P04_buf_dManPmax As String = ""
    Dim P04_buf_Marca_Vaso_VC As String = ""
    Dim P04_buf_Modello_Vaso_VC As String = ""
    Dim P04_buf_dVCPtargamin As String = ""
    Dim P04_buf_dVCPtarga As String = ""
    Dim P04_buf_dDminEsp As String = ""
    Dim P04_buf_dDveroEspV As String = ""
    Dim P04_buf_dRminEsp As String = ""
    Dim P04_buf_dRveroEsp As String = ""
    Dim P04_buf_QminScarico As String = ""
    Dim P04_buf_dPpre As String = ""
    Dim P04_buf_dVH2O As String = ""
    Dim P04_buf_dVolGas As String = ""
    Dim P04_buf_dVA_VolVA As String = ""
    Dim P04_buf_dDminTS As String = ""
    Dim P04_buf_dDminTCarico As String = ""
    Dim P04_buf_Ve As String = ""
    Dim P04_buf_dPgn As String = ""

    ''' <summary>
    ''' Order matters: InitializeComponent must run first because every later step reads or fills
    ''' controls it creates. The producer list is added only after the fixed combo choices are
    ''' loaded.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        inizializzaControlli()
        CaricaCombo()
        inizializzaAutocomplete()
        ' Resets the path, project id and data so a new page holds nothing until new_load supplies
        ' it.
        pathname = ""
        guidPrj = ""
        dati = New Dictionary(Of String, String)
    End Sub

    ''' <summary>
    ''' Call after construction; the parsed dictionary wholly replaces dati, so any key set earlier
    ''' is lost rather than merged.
    ''' </summary>
    Friend Sub new_load(json As String, idUtente As String, guidProgettoCorrente As String)
        ' The JSON must be an object whose values read as strings, because the target type is
        ' Dictionary(Of String, String).
        dati = Newtonsoft.Json.JsonConvert.DeserializeObject(json, Type.GetType("System.Collections.Generic.Dictionary`2[System.String,System.String]"))
        Me.idUtente = idUtente
        Me.guidProgettoCorrente = guidProgettoCorrente
    End Sub


    ''' <summary>
    ''' Each producer name goes to three places: the autocomplete source, the keys of dictProdVaso
    ''' (with empty values) and the items of the producer combo. dictModelloVaso is only reset to
    ''' empty here. Items are never cleared, so running this again would list each producer twice in
    ''' the combo.
    ''' </summary>
    Private Sub inizializzaAutocomplete()
        Dim ElencoMarcheProduttori As New AutoCompleteStringCollection()
        dictProdVaso = New Dictionary(Of String, String)
        dictModelloVaso = New Dictionary(Of String, String)
        ' The producer list comes from the archive database that Programma.Nome_db names.
        For Each m As String In Archivi.ArchivioGenerale.DAVasiEspansione.GetProduttori(Programma.Nome_db())
            ElencoMarcheProduttori.Add(m)
            ' Dictionary.Add throws on a repeated key, so the producer list must hold each name
            ' once; otherwise construction stops at that name.
            dictProdVaso.Add(m, "")
            P04_VC_Fabbricante.Items.Add(m)
        Next
        ' Suggest mode shows matching producers in a drop-down as the user types, without
        ' completing the text in place.
        P04_VC_Fabbricante.AutoCompleteSource = AutoCompleteSource.CustomSource
        P04_VC_Fabbricante.AutoCompleteCustomSource = ElencoMarcheProduttori
        P04_VC_Fabbricante.AutoCompleteMode = AutoCompleteMode.Suggest

    End Sub


    Private Sub inizializzaControlli()
        ' With On Error Resume Next, a failing title, image or tooltip assignment is skipped and
        ' the remaining ones still run, so one missing resource does not leave the rest unset.
        On Error Resume Next
        'Titoli Sezioni
        CtrTitolo1.Titolo = "MOD. RR/GENERATORI: DATI TECNICI DELL'IMPIANTO"
        CtrTitolo2.Titolo = "VASO DI ESPANSIONE APERTO"
        CtrTitolo3.Titolo = "VASO DI ESPANSIONE CHIUSO"
        CtrTitolo4.Titolo = "VALVOLA A TRE VIE DI INTERCETTAZIONE DEL GENERATORE"
        CtrTitolo5.Titolo = "DISPOSITIVI DI CONTROLLO"
        CtrTitolo6.Titolo = "VALVOLA DI SCARICO TERMICO"
        CtrTitolo7.Titolo = "DISPOSITIVI DI SICUREZZA TEMPERATURA"
        CtrTitolo8.Titolo = "DISPOSITIVI DI PROTEZIONE"
        CtrTitolo9.Titolo = "DISPOSITIVI E SISTEMI SPECIALI PER IMPIANTI ALIMENTATI A COMBUSTIBILE SOLIDO"

        ' Both selection buttons share the same search icon from the Archivi resources.
        butSelezionaVasoChiuso.Image = Archivi.My.Resources.Resources.cerca_16
        butSelezionaValScar.Image = Archivi.My.Resources.Resources.cerca_16

        ' Each tooltip loads its message by the given key from the tooltip file, with images taken
        ' from the help folder.
        tipBoxSelezioneGeneratori.SetMsgTip(Programma.File_Tooltip(), "000116_Inail_SpecificaGeneratore", Programma.Folder_ImmaginiHelp())
        tipBoxTipoVaso.SetMsgTip(Programma.File_Tooltip(), "000115_Inail_TipoVasoEspansione", Programma.Folder_ImmaginiHelp())
    End Sub
    ''' <summary>
    ''' P04_selVaso, P04_selVaso_VC, P04_sel_VC_Tipovalvole and P04_sel_VSCrei get no SelectedIndex,
    ''' so they start with no choice shown (index -1).
    ''' </summary>
    Private Sub CaricaCombo()

        P04_selVaso.Items.Add("Aperto")
        P04_selVaso.Items.Add("Chiuso")

        P04_selVaso_VC.Items.Add("autopressurizzato")
        P04_selVaso_VC.Items.Add("a diaframma")
        P04_selVaso_VC.Items.Add("pre-pressurizzato")

        P04_sel_VC_Tipovalvole.Items.Add("ordinaria")
        P04_sel_VC_Tipovalvole.Items.Add("ad alzata controllata")
        P04_sel_VC_Tipovalvole.Items.Add("qualificata")

        ' One shared array feeds all three-state combos; AddRange adds its three strings to each
        ' list. Setting SelectedIndex to 0 then makes each combo start on "--" instead of blank.
        Dim MyValues() As String = {"--", "SI", "NO"}
        P04_selsVaso_VA_SfogoProtGelo.Items.AddRange(MyValues)
        P04_selsVaso_VA_SfogoProtGelo.SelectedIndex = 0
        P04_selsVaso_VA_TPProtGelo.Items.AddRange(MyValues)
        P04_selsVaso_VA_TPProtGelo.SelectedIndex = 0
        P04_selsVaso_VA_TPScaricoVisibile.Items.AddRange(MyValues)
        P04_selsVaso_VA_TPScaricoVisibile.SelectedIndex = 0
        P04_selsVaso_VA_TSProtGelo.Items.AddRange(MyValues)
        P04_selsVaso_VA_TSProtGelo.SelectedIndex = 0
        P04_selsVaso_VA_TCProtGelo.Items.AddRange(MyValues)
        P04_selsVaso_VA_TCProtGelo.SelectedIndex = 0


        ' Like the vessel combos, this two-way choice starts with nothing selected.
        P04_sel_VSCrei.Items.Add("Parziale")
        P04_sel_VSCrei.Items.Add("Totale")


        P04_sels_VSC.Items.AddRange(MyValues)
        P04_sels_VSC.SelectedIndex = 0


        P04_sels_DSTValvComb.Items.AddRange(MyValues)
        P04_sels_DSTValvComb.SelectedIndex = 0
        P04_sels_DSTValvFlu.Items.AddRange(MyValues)
        P04_sels_DSTValvFlu.SelectedIndex = 0
        P04_sels_DSTSistFlu.Items.AddRange(MyValues)
        P04_sels_DSTSistFlu.SelectedIndex = 0
        P04_sels_DPIntReg.Items.AddRange(MyValues)
        P04_sels_DPIntReg.SelectedIndex = 0
        P04_sels_DPIntBloc.Items.AddRange(MyValues)
        P04_sels_DPIntBloc.SelectedIndex = 0
        P04_sels_DPPresBloc.Items.AddRange(MyValues)
        P04_sels_DPPresBloc.SelectedIndex = 0
        P04_sels_DPFlus.Items.AddRange(MyValues)
        P04_sels_DPFlus.SelectedIndex = 0

        ' These combos follow the same three-state pattern and start on "--".
        P04_sels_DPIntBloc2.Items.AddRange(MyValues)
        P04_sels_DPIntBloc2.SelectedIndex = 0
        P04_sels_DPProtliv.Items.AddRange(MyValues)
        P04_sels_DPProtliv.SelectedIndex = 0

        P04_sels_CSAllAcu.Items.AddRange(MyValues)
        P04_sels_CSAllAcu.SelectedIndex = 0
        P04_sels_CSAllOttico.Items.AddRange(MyValues)
        P04_sels_CSAllOttico.SelectedIndex = 0
        P04_sels_CSAria.Items.AddRange(MyValues)
        P04_sels_CSAria.SelectedIndex = 0
        P04_sels_CSCircNat.Items.AddRange(MyValues)
        P04_sels_CSCircNat.SelectedIndex = 0
        P04_sels_CSScar.Items.AddRange(MyValues)
        P04_sels_CSScar.SelectedIndex = 0
        P04_sels_CSFoc.Items.AddRange(MyValues)
        P04_sels_CSFoc.SelectedIndex = 0

    End Sub
End Class
