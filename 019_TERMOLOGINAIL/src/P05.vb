' Backs a data-entry panel for a closed expansion-vessel circuit. Registra reads the visible
' controls and a set of in-memory buffer strings into a string dictionary, and Mostra writes such
' a dictionary back into them. The dictionary can arrive as JSON through new_load, and
' ButtonX1_Click sends it through the frmDimVasoChiuso calculation dialog. The manufacturer box
' gets its suggestions from the vessel archive. The model list is rebuilt from the archive
' whenever the manufacturer text or the vessel type changes. A vessel chosen from the archive
' fills type, manufacturer and model in an order that keeps the rebuilt model list from wiping the
' chosen model.
Option Strict Off
Option Explicit On

Public Class P05
    ''' <summary>
    ''' Runs the designer setup before anything touches the controls. It fills the type combo and
    ''' the manufacturer suggestions, then starts with empty path and project ids and an empty data
    ''' dictionary, so Mostra works even if new_load is never called.
    ''' </summary>
    Sub New()
        InitializeComponent()
        butSelezionaVasoChiuso.Image = My.Resources.Resources.cerca_16
        CaricaCombo()
        inizializzaAutocomplete()
        pathname = ""
        guidPrj = ""

        dati = New Dictionary(Of String, String)

    End Sub

    Friend Sub new_load(ByVal json As String)

        ' Replaces the whole dictionary with the deserialized one, so keys from earlier data are
        ' not kept. A JSON literal null leaves dati as Nothing, which Mostra turns back into an
        ' empty dictionary.
        dati = Newtonsoft.Json.JsonConvert.DeserializeObject(json, Type.GetType("System.Collections.Generic.Dictionary`2[System.String,System.String]"))

    End Sub

    ''' <summary>
    ''' Path and project id are not bound to any control. They only travel through the dictionary:
    ''' Mostra reads them and Registra writes them back unchanged.
    ''' </summary>
    Dim pathname As String
    Dim guidPrj As String
    ''' <summary>
    ''' Shared state between the panel and its callers. It is filled by new_load or by the
    ''' calculation dialog, and Mostra displays it. Registra builds a separate dictionary and leaves
    ''' this one untouched.
    ''' </summary>
    Public dati As Dictionary(Of String, String)
    ''' <summary>
    ''' Used as a set of the known manufacturer names; the values are always empty. The TextChanged
    ''' handler checks the typed text against these keys before it queries the archive for models.
    ''' </summary>
    Dim dictProdVaso As Dictionary(Of String, String)
    Dim dictModelloVaso As Dictionary(Of String, String)

    ''' <summary>
    ''' Loads every manufacturer name from the archive into three places: the suggestion source, the
    ''' lookup set, and the drop-down items. A name that appears twice in the list makes
    ''' Dictionary.Add throw. This method has no error handler, so that exception would leave the
    ''' constructor.
    ''' </summary>
    Private Sub inizializzaAutocomplete()

        Dim raggruppatoreFabbricante As AutoCompleteStringCollection
        Dim l As List(Of String)

        raggruppatoreFabbricante = New AutoCompleteStringCollection
        dictProdVaso = New Dictionary(Of String, String)
        dictModelloVaso = New Dictionary(Of String, String)

        ' Fabbricante
        l = TERMOLOG.Archivi.ArchivioGenerale.DAVasiEspansione.GetProduttori(Strumenti.Programma.Nome_db)

        For Each s In l
            raggruppatoreFabbricante.Add(s)
            dictProdVaso.Add(s, "")
            P05_VC_Fabbricante.Items.Add(s)
        Next

        ' With CustomSource the box suggests only names from the collection built above. Suggest
        ' mode shows a drop-down of matches and does not auto-complete the typed text.
        P05_VC_Fabbricante.AutoCompleteSource = AutoCompleteSource.CustomSource
        P05_VC_Fabbricante.AutoCompleteCustomSource = raggruppatoreFabbricante
        P05_VC_Fabbricante.AutoCompleteMode = AutoCompleteMode.Suggest

    End Sub
    ''' <summary>
    ''' The order of the two items matters. Registra stores SelectedIndex + 1, so this item order
    ''' fixes the stored codes shown in the trailing comments, and Mostra maps them back the same
    ''' way.
    ''' </summary>
    Private Sub CaricaCombo()
        P05_sel_Tipo.Items.Add("pre-pressurizzato") ' 1
        P05_sel_Tipo.Items.Add("a diaframma") ' 2
    End Sub

    ''' <summary>
    ''' Builds a new dictionary from the form, ready for saving or for passing to the calculation
    ''' dialog. On Error Resume Next means a failing line is skipped and the following keys are
    ''' still added.
    ''' </summary>
    Public Function Registra() As Dictionary(Of String, String)
        On Error Resume Next

        ' This local shadows the dati field, so the field is not changed here. Callers such as
        ' ButtonX1_Click assign the result themselves.
        Dim dati As Dictionary(Of String, String) = New Dictionary(Of String, String)

        dati.Add("P05_Nome_Circ", P05_Nome_Circ.Text)
        ' Decimal commas become dots so stored numbers have one format whatever the input culture.
        ' For example "12,5" is stored as "12.5", and Mostra's Val can read it back.
        dati.Add("P05_Cont_Acqua", P05_Cont_Acqua.Text.Replace(",", "."))
        dati.Add("P05_Cap_Vasi", P05_Cap_Vasi.Text.Replace(",", "."))
        dati.Add("P05_Disl_Imp", P05_Disl_Imp.Text.Replace(",", "."))
        dati.Add("P05_Disl_Val", P05_Disl_Val.Text.Replace(",", "."))
        ' Formatted as three digits. The first item (index 0) becomes "001", the second becomes
        ' "002", and no selection (-1) becomes "000", which Mostra turns back into index -1.
        dati.Add("P05_sel_Tipo", (P05_sel_Tipo.SelectedIndex + 1).ToString("000"))
        dati.Add("P05_PresP1", P05_PresP1.Text.Replace(",", "."))
        dati.Add("P05_PresTarga", P05_PresTarga.Text.Replace(",", "."))
        dati.Add("P05_DiamTubo", P05_DiamTubo.Text.Replace(",", "."))
        dati.Add("P05_VC_Fabbricante", P05_VC_Fabbricante.Text)
        dati.Add("P05_VC_Modello", P05_VC_Modello.Text)
        dati.Add("P05_VC_Nfabbrica", P05_VC_Nfabbrica.Text)
        dati.Add("P05_VC_TS", P05_VC_TS.Text.Replace(",", "."))
        dati.Add("P05_Allegati", P05_Allegati.Text)
        dati.Add("P05_Note", P05_Note.Text)

        ' These keys are always written empty from this panel, and Mostra does not read them back.
        ' They only make sure the keys exist in the dictionary handed on.
        dati.Add("P05_dP", "")
        dati.Add("P05_dPgn", "")
        dati.Add("P05_dVtot", "")
        dati.Add("P05_dTm", "")
        dati.Add("P05_dVCdgi", "")
        dati.Add("P05_dVCvs", "")
        dati.Add("P05_dVCPa", "")
        dati.Add("P05_dPtvs", "")
        dati.Add("P05_dPpercvs", "")
        dati.Add("P05_Marca_Vaso_VC", "")
        dati.Add("P05_Modello_Vaso_VC", "")
        dati.Add("P05_selVaso_VC_d", "")
        dati.Add("P05_selTipoPre_VC_d", "")
        dati.Add("P05_dPpre", "")
        dati.Add("P05_dVCP1min", "")
        dati.Add("P05_dVCP1", "")
        dati.Add("P05_dVCPr", "")
        dati.Add("P05_dVH2O", "")
        dati.Add("P05_dVolGas", "")
        dati.Add("P05_dVCPtargamin", "")
        dati.Add("P05_dVCPtarga", "")
        dati.Add("P05_dVol", "")
        dati.Add("P05_dVolVaso", "")
        dati.Add("P05_dDminEsp", "")
        dati.Add("P05_dDveroEspV", "")
        dati.Add("P05_dRminEsp", "")
        dati.Add("P05_dRveroEsp", "")

        ' Carried through unchanged from the last Mostra, or from the constructor's empty values
        ' if Mostra has not run.
        dati.Add("pathname", pathname)
        dati.Add("guidPrj", guidPrj)
        dati.Add("P05JSON", "")


        ' The buffer values have no controls. They hold whatever the last Mostra received, often
        ' results returned by the calculation dialog, and go out again with decimal commas turned
        ' into dots.
        dati.Add("P05_buf_dVA_VolTot", P05_buf_dVA_VolTot.Replace(",", "."))
        dati.Add("P05_buf_dVA_tm", P05_buf_dVA_tm.Replace(",", "."))
        dati.Add("P05_buf_dQTS", P05_buf_dQTS.Replace(",", "."))
        dati.Add("P05_buf_dQTCarico", P05_buf_dQTCarico.Replace(",", "."))
        dati.Add("P05_buf_dQScarico", P05_buf_dQScarico.Replace(",", "."))
        dati.Add("P05_buf_QScaricoVera", P05_buf_QScaricoVera.Replace(",", "."))
        ' Text-type buffers such as selections, brands and models are copied as they are, without
        ' comma replacement. Mostra also restores them without Val.
        dati.Add("P05_selVaso_VC_d_buf", P05_selVaso_VC_d_buf)
        dati.Add("P05_selTipoPre_VC_d_buf", P05_selTipoPre_VC_d_buf)
        dati.Add("P05_buf_dVolVaso", P05_buf_dVolVaso.Replace(",", "."))
        dati.Add("P05_buf_dVQvsVera", P05_buf_dVQvsVera.Replace(",", "."))
        dati.Add("P05_buf_dK", P05_buf_dK.Replace(",", "."))
        dati.Add("P05_buf_dVA_VolVero", P05_buf_dVA_VolVero.Replace(",", "."))
        dati.Add("P05_buf_dDveroTsfogo", P05_buf_dDveroTsfogo.Replace(",", "."))
        dati.Add("P05_buf_dDveroTS", P05_buf_dDveroTS.Replace(",", "."))
        dati.Add("P05_buf_dDveroTCarico", P05_buf_dDveroTCarico.Replace(",", "."))
        dati.Add("P05_buf_dDveroEsp", P05_buf_dDveroEsp.Replace(",", "."))
        dati.Add("P05_buf_dDverovs", P05_buf_dDverovs.Replace(",", "."))
        dati.Add("P05_buf_dVQtScar", P05_buf_dVQtScar.Replace(",", "."))
        dati.Add("P05_buf_dVcNval", P05_buf_dVcNval.Replace(",", "."))
        dati.Add("P05_buf_VSMarca", P05_buf_VSMarca)
        dati.Add("P05_buf_VSModello", P05_buf_VSModello)
        dati.Add("P05_buf_VSMisura", P05_buf_VSMisura)
        dati.Add("P05_buf_dPtnomscar", P05_buf_dPtnomscar.Replace(",", "."))
        dati.Add("P05_buf_dPtchius", P05_buf_dPtchius.Replace(",", "."))
        dati.Add("P05_buf_dPlim", P05_buf_dPlim.Replace(",", "."))
        dati.Add("P05_buf_dPvera", P05_buf_dPvera.Replace(",", "."))
        dati.Add("P05_buf_dDveroScar", P05_buf_dDveroScar.Replace(",", "."))
        dati.Add("P05_buf_dPressostato_Pvera", P05_buf_dPressostato_Pvera.Replace(",", "."))
        dati.Add("P05_buf_dManPvera", P05_buf_dManPvera.Replace(",", "."))
        dati.Add("P05_buf_dDminoutvs", P05_buf_dDminoutvs.Replace(",", "."))
        dati.Add("P05_buf_dVol", P05_buf_dVol.Replace(",", "."))
        dati.Add("P05_buf_dVCP1", P05_buf_dVCP1.Replace(",", "."))
        dati.Add("P05_buf_dVCP2", P05_buf_dVCP2.Replace(",", "."))
        dati.Add("P05_buf_MarcaValvScarT", P05_buf_MarcaValvScarT)
        dati.Add("P05_buf_ModelloValvScarT", P05_buf_ModelloValvScarT)
        dati.Add("P05_buf_MarcaValvIntC", P05_buf_MarcaValvIntC)
        dati.Add("P05_buf_ModelloValvIntC", P05_buf_ModelloValvIntC)
        dati.Add("P05_buf_MisuraValvIntC", P05_buf_MisuraValvIntC)
        dati.Add("P05_buf_dPtvsmin", P05_buf_dPtvsmin.Replace(",", "."))
        dati.Add("P05_buf_dPtvsmax", P05_buf_dPtvsmax.Replace(",", "."))
        dati.Add("P05_buf_dVQvs", P05_buf_dVQvs.Replace(",", "."))
        dati.Add("P05_buf_dDminvs", P05_buf_dDminvs.Replace(",", "."))
        dati.Add("P05_buf_dAminEsp", P05_buf_dAminEsp.Replace(",", "."))
        dati.Add("P05_buf_dAveraEsp", P05_buf_dAveraEsp.Replace(",", "."))
        dati.Add("P05_buf_dDminScar", P05_buf_dDminScar.Replace(",", "."))
        dati.Add("P05_buf_dPressostato_Pmax", P05_buf_dPressostato_Pmax.Replace(",", "."))
        dati.Add("P05_buf_dManPmax", P05_buf_dManPmax.Replace(",", "."))

        dati.Add("P05_buf_Marca_Vaso_VC", P05_buf_Marca_Vaso_VC)
        dati.Add("P05_buf_Modello_Vaso_VC", P05_buf_Modello_Vaso_VC)
        dati.Add("P05_buf_dVCPtargamin", P05_buf_dVCPtargamin.Replace(",", "."))
        dati.Add("P05_buf_dVCPtarga", P05_buf_dVCPtarga.Replace(",", "."))
        dati.Add("P05_buf_dDminEsp", P05_buf_dDminEsp.Replace(",", "."))
        dati.Add("P05_buf_dDveroEspV", P05_buf_dDveroEspV.Replace(",", "."))
        dati.Add("P05_buf_dRminEsp", P05_buf_dRminEsp.Replace(",", "."))
        dati.Add("P05_buf_dRveroEsp", P05_buf_dRveroEsp.Replace(",", "."))
        dati.Add("P05_buf_QminScarico", P05_buf_QminScarico.Replace(",", "."))
        dati.Add("P05_buf_dPpre", P05_buf_dPpre.Replace(",", "."))
        dati.Add("P05_buf_dTm", P05_buf_dTm.Replace(",", "."))
        dati.Add("P05_buf_dVCPa", P05_buf_dVCPa.Replace(",", "."))
        dati.Add("P05_buf_dPtvs", P05_buf_dPtvs.Replace(",", "."))
        dati.Add("P05_buf_dPpercvs", P05_buf_dPpercvs.Replace(",", "."))
        dati.Add("P05_buf_dPgn", P05_buf_dPgn.Replace(",", "."))
        dati.Add("P05_buf_selVaso_VC_d", P05_buf_selVaso_VC_d)
        dati.Add("P05_buf_dP", P05_buf_dP.Replace(",", "."))
        dati.Add("P05_buf_dVCdgi", P05_buf_dVCdgi.Replace(",", "."))
        dati.Add("P05_buf_dVCvs", P05_buf_dVCvs.Replace(",", "."))
        dati.Add("P05_buf_dVtot", P05_buf_dVtot.Replace(",", "."))
        dati.Add("P05_buf_dVCPr", P05_buf_dVCPr.Replace(",", "."))
        dati.Add("P05_buf_dVH2O", P05_buf_dVH2O.Replace(",", "."))
        dati.Add("P05_buf_dVolGas", P05_buf_dVolGas.Replace(",", "."))
        dati.Add("P05_buf_Ve", P05_buf_Ve.Replace(",", "."))


        ' Returns the new dictionary even if some lines failed under On Error Resume Next, in
        ' which case their keys are simply missing.
        Registra = dati

    End Function
    ''' <summary>
    ''' Pushes the dati field into the controls and buffers. A missing key resets the target to
    ''' empty text, zero, or no selection, so no stale value from earlier data survives. Under On
    ''' Error Resume Next, a failing assignment is skipped and that control keeps its previous
    ''' value.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        ' Covers a null dictionary, which new_load can leave behind. After this the ContainsKey
        ' checks below can run.
        If IsNothing(dati) Then dati = New Dictionary(Of String, String)

        If dati.ContainsKey("P05_Nome_Circ") Then
            P05_Nome_Circ.Text = dati("P05_Nome_Circ")
        Else
            P05_Nome_Circ.Text = ""
        End If

        If dati.ContainsKey("P05_Cont_Acqua") Then
            ' Val accepts only a dot as decimal separator and stops at the first character it
            ' cannot parse. The Replace makes old comma values readable: "12,5" gives 12.5, "7 l"
            ' gives 7, and "" gives 0.
            P05_Cont_Acqua.Value = Val(dati("P05_Cont_Acqua").Replace(",", "."))
        Else
            P05_Cont_Acqua.Value = 0
        End If

        If dati.ContainsKey("P05_Cap_Vasi") Then
            P05_Cap_Vasi.Value = Val(dati("P05_Cap_Vasi").Replace(",", "."))
        Else
            P05_Cap_Vasi.Value = 0
        End If

        If dati.ContainsKey("P05_Disl_Imp") Then
            P05_Disl_Imp.Value = Val(dati("P05_Disl_Imp").Replace(",", "."))
        Else
            P05_Disl_Imp.Value = 0
        End If


        If dati.ContainsKey("P05_Disl_Val") Then
            P05_Disl_Val.Value = Val(dati("P05_Disl_Val").Replace(",", "."))
        Else
            P05_Disl_Val.Value = 0
        End If

        If dati.ContainsKey("P05_sel_Tipo") Then
            ' Reverses Registra's encoding: "002" gives index 1 and "000" gives -1. A non-numeric
            ' value makes CInt fail, and that line is then skipped.
            P05_sel_Tipo.SelectedIndex = CInt(dati("P05_sel_Tipo")) - 1
        Else
            P05_sel_Tipo.SelectedIndex = -1
        End If

        If dati.ContainsKey("P05_PresP1") Then
            P05_PresP1.Value = Val(dati("P05_PresP1").Replace(",", "."))
        Else
            P05_PresP1.Value = 0
        End If

        If dati.ContainsKey("P05_PresTarga") Then
            P05_PresTarga.Value = Val(dati("P05_PresTarga").Replace(",", "."))
        Else
            P05_PresTarga.Value = 0
        End If

        If dati.ContainsKey("P05_DiamTubo") Then
            P05_DiamTubo.Value = Val(dati("P05_DiamTubo").Replace(",", "."))
        Else
            P05_DiamTubo.Value = 0
        End If


        ' Setting this text raises the TextChanged handler, which clears and rebuilds the model
        ' list. That is why the model is restored on the next step and not before it.
        If dati.ContainsKey("P05_VC_Fabbricante") Then
            P05_VC_Fabbricante.Text = dati("P05_VC_Fabbricante")
        Else
            P05_VC_Fabbricante.Text = ""
        End If

        ' Has to come after the manufacturer. The handler raised by the manufacturer change clears
        ' the model text and may preselect the first model, and this line then puts back the saved
        ' model.
        If dati.ContainsKey("P05_VC_Modello") Then
            P05_VC_Modello.Text = dati("P05_VC_Modello")
        Else
            P05_VC_Modello.Text = ""
        End If


        If dati.ContainsKey("P05_VC_Nfabbrica") Then
            P05_VC_Nfabbrica.Text = dati("P05_VC_Nfabbrica")
        Else
            P05_VC_Nfabbrica.Text = ""
        End If

        If dati.ContainsKey("P05_VC_TS") Then
            P05_VC_TS.Value = Val(dati("P05_VC_TS").Replace(",", "."))
        Else
            P05_VC_TS.Value = 0
        End If

        If dati.ContainsKey("P05_Allegati") Then
            P05_Allegati.Text = dati("P05_Allegati")
        Else
            P05_Allegati.Text = ""
        End If

        If dati.ContainsKey("P05_Note") Then
            P05_Note.Text = dati("P05_Note")
        Else
            P05_Note.Text = ""
        End If

        ' Path and project id are kept only in fields, so the next Registra writes them out again.
        If dati.ContainsKey("pathname") Then
            pathname = dati("pathname")
        Else
            pathname = ""
        End If

        If dati.ContainsKey("guidPrj") Then
            guidPrj = dati("guidPrj")
        Else
            guidPrj = ""
        End If

        If dati.ContainsKey("P05_buf_dVA_VolTot") Then
            ' With Option Strict Off, the Double from Val is turned back into a String using the
            ' current culture. Under a comma-decimal culture, "12.5" becomes "12,5" here and
            ' Registra turns it back into "12.5". A stored empty string comes back as "0".
            P05_buf_dVA_VolTot = Val(dati("P05_buf_dVA_VolTot").Replace(",", "."))
        Else
            P05_buf_dVA_VolTot = ""
        End If

        If dati.ContainsKey("P05_buf_dVA_tm") Then
            P05_buf_dVA_tm = Val(dati("P05_buf_dVA_tm").Replace(",", "."))
        Else
            P05_buf_dVA_tm = ""
        End If

        If dati.ContainsKey("P05_buf_dQTS") Then
            P05_buf_dQTS = Val(dati("P05_buf_dQTS").Replace(",", "."))
        Else
            P05_buf_dQTS = ""
        End If

        If dati.ContainsKey("P05_buf_dQTCarico") Then
            P05_buf_dQTCarico = Val(dati("P05_buf_dQTCarico").Replace(",", "."))
        Else
            P05_buf_dQTCarico = ""
        End If

        If dati.ContainsKey("P05_buf_dQScarico") Then
            P05_buf_dQScarico = Val(dati("P05_buf_dQScarico").Replace(",", "."))
        Else
            P05_buf_dQScarico = ""
        End If

        If dati.ContainsKey("P05_buf_QScaricoVera") Then
            P05_buf_QScaricoVera = Val(dati("P05_buf_QScaricoVera").Replace(",", "."))
        Else
            P05_buf_QScaricoVera = ""
        End If

        If dati.ContainsKey("P05_selVaso_VC_d_buf") Then
            ' Selections, brands, models and sizes are restored as plain text, without the Val
            ' round trip used for the numeric buffers.
            P05_selVaso_VC_d_buf = dati("P05_selVaso_VC_d_buf")
        Else
            P05_selVaso_VC_d_buf = ""
        End If

        If dati.ContainsKey("P05_selTipoPre_VC_d_buf") Then
            P05_selTipoPre_VC_d_buf = dati("P05_selTipoPre_VC_d_buf")
        Else
            P05_selTipoPre_VC_d_buf = ""
        End If

        If dati.ContainsKey("P05_buf_dVolVaso") Then
            P05_buf_dVolVaso = Val(dati("P05_buf_dVolVaso").Replace(",", "."))
        Else
            P05_buf_dVolVaso = ""
        End If

        If dati.ContainsKey("P05_buf_dVQvsVera") Then
            P05_buf_dVQvsVera = Val(dati("P05_buf_dVQvsVera").Replace(",", "."))
        Else
            P05_buf_dVQvsVera = ""
        End If

        If dati.ContainsKey("P05_buf_dK") Then
            P05_buf_dK = Val(dati("P05_buf_dK").Replace(",", "."))
        Else
            P05_buf_dK = ""
        End If

        If dati.ContainsKey("P05_buf_dVA_VolVero") Then
            P05_buf_dVA_VolVero = Val(dati("P05_buf_dVA_VolVero").Replace(",", "."))
        Else
            P05_buf_dVA_VolVero = ""
        End If

        If dati.ContainsKey("P05_buf_dDveroTsfogo") Then
            P05_buf_dDveroTsfogo = Val(dati("P05_buf_dDveroTsfogo").Replace(",", "."))
        Else
            P05_buf_dDveroTsfogo = ""
        End If

        If dati.ContainsKey("P05_buf_dDveroTS") Then
            P05_buf_dDveroTS = Val(dati("P05_buf_dDveroTS").Replace(",", "."))
        Else
            P05_buf_dDveroTS = ""
        End If

        If dati.ContainsKey("P05_buf_dDveroTCarico") Then
            P05_buf_dDveroTCarico = Val(dati("P05_buf_dDveroTCarico").Replace(",", "."))
        Else
            P05_buf_dDveroTCarico = ""
        End If

        If dati.ContainsKey("P05_buf_dDveroEsp") Then
            P05_buf_dDveroEsp = Val(dati("P05_buf_dDveroEsp").Replace(",", "."))
        Else
            P05_buf_dDveroEsp = ""
        End If

        If dati.ContainsKey("P05_buf_dDverovs") Then
            P05_buf_dDverovs = Val(dati("P05_buf_dDverovs").Replace(",", "."))
        Else
            P05_buf_dDverovs = ""
        End If

        If dati.ContainsKey("P05_buf_dVQtScar") Then
            P05_buf_dVQtScar = Val(dati("P05_buf_dVQtScar").Replace(",", "."))
        Else
            P05_buf_dVQtScar = ""
        End If

        If dati.ContainsKey("P05_buf_dVcNval") Then
            P05_buf_dVcNval = Val(dati("P05_buf_dVcNval").Replace(",", "."))
        Else
            P05_buf_dVcNval = ""
        End If

        If dati.ContainsKey("P05_buf_VSMarca") Then
            P05_buf_VSMarca = dati("P05_buf_VSMarca")
        Else
            P05_buf_VSMarca = ""
        End If

        If dati.ContainsKey("P05_buf_VSModello") Then
            P05_buf_VSModello = dati("P05_buf_VSModello")
        Else
            P05_buf_VSModello = ""
        End If

        If dati.ContainsKey("P05_buf_VSMisura") Then
            P05_buf_VSMisura = dati("P05_buf_VSMisura")
        Else
            P05_buf_VSMisura = ""
        End If

        If dati.ContainsKey("P05_buf_dPtnomscar") Then
            P05_buf_dPtnomscar = Val(dati("P05_buf_dPtnomscar").Replace(",", "."))
        Else
            P05_buf_dPtnomscar = ""
        End If

        If dati.ContainsKey("P05_buf_dPtchius") Then
            P05_buf_dPtchius = Val(dati("P05_buf_dPtchius").Replace(",", "."))
        Else
            P05_buf_dPtchius = ""
        End If

        If dati.ContainsKey("P05_buf_dPlim") Then
            P05_buf_dPlim = Val(dati("P05_buf_dPlim").Replace(",", "."))
        Else
            P05_buf_dPlim = ""
        End If

        If dati.ContainsKey("P05_buf_dPvera") Then
            P05_buf_dPvera = Val(dati("P05_buf_dPvera").Replace(",", "."))
        Else
            P05_buf_dPvera = ""
        End If

        If dati.ContainsKey("P05_buf_dDveroScar") Then
            P05_buf_dDveroScar = Val(dati("P05_buf_dDveroScar").Replace(",", "."))
        Else
            P05_buf_dDveroScar = ""
        End If

        If dati.ContainsKey("P05_buf_dPressostato_Pvera") Then
            P05_buf_dPressostato_Pvera = Val(dati("P05_buf_dPressostato_Pvera").Replace(",", "."))
        Else
            P05_buf_dPressostato_Pvera = ""
        End If

        If dati.ContainsKey("P05_buf_dManPvera") Then
            P05_buf_dManPvera = Val(dati("P05_buf_dManPvera").Replace(",", "."))
        Else
            P05_buf_dManPvera = ""
        End If

        If dati.ContainsKey("P05_buf_dDminoutvs") Then
            P05_buf_dDminoutvs = Val(dati("P05_buf_dDminoutvs").Replace(",", "."))
        Else
            P05_buf_dDminoutvs = ""
        End If

        If dati.ContainsKey("P05_buf_dVol") Then
            P05_buf_dVol = Val(dati("P05_buf_dVol").Replace(",", "."))
        Else
            P05_buf_dVol = ""
        End If

        If dati.ContainsKey("P05_buf_dVCP1") Then
            P05_buf_dVCP1 = Val(dati("P05_buf_dVCP1").Replace(",", "."))
        Else
            P05_buf_dVCP1 = ""
        End If

        If dati.ContainsKey("P05_buf_dVCP2") Then
            P05_buf_dVCP2 = Val(dati("P05_buf_dVCP2").Replace(",", "."))
        Else
            P05_buf_dVCP2 = ""
        End If

        If dati.ContainsKey("P05_buf_MarcaValvScarT") Then
            P05_buf_MarcaValvScarT = dati("P05_buf_MarcaValvScarT")
        Else
            P05_buf_MarcaValvScarT = ""
        End If

        If dati.ContainsKey("P05_buf_ModelloValvScarT") Then
            P05_buf_ModelloValvScarT = dati("P05_buf_ModelloValvScarT")
        Else
            P05_buf_ModelloValvScarT = ""
        End If

        If dati.ContainsKey("P05_buf_MarcaValvIntC") Then
            P05_buf_MarcaValvIntC = dati("P05_buf_MarcaValvIntC")
        Else
            P05_buf_MarcaValvIntC = ""
        End If

        If dati.ContainsKey("P05_buf_ModelloValvIntC") Then
            P05_buf_ModelloValvIntC = dati("P05_buf_ModelloValvIntC")
        Else
            P05_buf_ModelloValvIntC = ""
        End If

        If dati.ContainsKey("P05_buf_MisuraValvIntC") Then
            P05_buf_MisuraValvIntC = dati("P05_buf_MisuraValvIntC")
        Else
            P05_buf_MisuraValvIntC = ""
        End If

        If dati.ContainsKey("P05_buf_dPtvsmin") Then
            P05_buf_dPtvsmin = Val(dati("P05_buf_dPtvsmin").Replace(",", "."))
        Else
            P05_buf_dPtvsmin = ""
        End If

        If dati.ContainsKey("P05_buf_dPtvsmax") Then
            P05_buf_dPtvsmax = Val(dati("P05_buf_dPtvsmax").Replace(",", "."))
        Else
            P05_buf_dPtvsmax = ""
        End If

        If dati.ContainsKey("P05_buf_dVQvs") Then
            P05_buf_dVQvs = Val(dati("P05_buf_dVQvs").Replace(",", "."))
        Else
            P05_buf_dVQvs = ""
        End If

        If dati.ContainsKey("P05_buf_dDminvs") Then
            P05_buf_dDminvs = Val(dati("P05_buf_dDminvs").Replace(",", "."))
        Else
            P05_buf_dDminvs = ""
        End If

        If dati.ContainsKey("P05_buf_dAminEsp") Then
            P05_buf_dAminEsp = Val(dati("P05_buf_dAminEsp").Replace(",", "."))
        Else
            P05_buf_dAminEsp = ""
        End If

        If dati.ContainsKey("P05_buf_dAveraEsp") Then
            P05_buf_dAveraEsp = Val(dati("P05_buf_dAveraEsp").Replace(",", "."))
        Else
            P05_buf_dAveraEsp = ""
        End If

        If dati.ContainsKey("P05_buf_dDminScar") Then
            P05_buf_dDminScar = Val(dati("P05_buf_dDminScar").Replace(",", "."))
        Else
            P05_buf_dDminScar = ""
        End If

        If dati.ContainsKey("P05_buf_dPressostato_Pmax") Then
            P05_buf_dPressostato_Pmax = Val(dati("P05_buf_dPressostato_Pmax").Replace(",", "."))
        Else
            P05_buf_dPressostato_Pmax = ""
        End If

        If dati.ContainsKey("P05_buf_dManPmax") Then
            P05_buf_dManPmax = Val(dati("P05_buf_dManPmax").Replace(",", "."))
        Else
            P05_buf_dManPmax = ""
        End If


        If dati.ContainsKey("P05_buf_Marca_Vaso_VC") Then
            P05_buf_Marca_Vaso_VC = dati("P05_buf_Marca_Vaso_VC")
        Else
            P05_buf_Marca_Vaso_VC = ""
        End If


        If dati.ContainsKey("P05_buf_Modello_Vaso_VC") Then
            P05_buf_Modello_Vaso_VC = dati("P05_buf_Modello_Vaso_VC")
        Else
            P05_buf_Modello_Vaso_VC = ""
        End If


        If dati.ContainsKey("P05_buf_dVCPtargamin") Then
            P05_buf_dVCPtargamin = Val(dati("P05_buf_dVCPtargamin").Replace(",", "."))
        Else
            P05_buf_dVCPtargamin = ""
        End If

        If dati.ContainsKey("P05_buf_dVCPtarga") Then
            P05_buf_dVCPtarga = Val(dati("P05_buf_dVCPtarga").Replace(",", "."))
        Else
            P05_buf_dVCPtarga = ""
        End If

        If dati.ContainsKey("P05_buf_dDminEsp") Then
            P05_buf_dDminEsp = Val(dati("P05_buf_dDminEsp").Replace(",", "."))
        Else
            P05_buf_dDminEsp = ""
        End If

        If dati.ContainsKey("P05_buf_dDveroEspV") Then
            P05_buf_dDveroEspV = Val(dati("P05_buf_dDveroEspV").Replace(",", "."))
        Else
            P05_buf_dDveroEspV = ""
        End If

        If dati.ContainsKey("P05_buf_dRminEsp") Then
            P05_buf_dRminEsp = Val(dati("P05_buf_dRminEsp").Replace(",", "."))
        Else
            P05_buf_dRminEsp = ""
        End If

        If dati.ContainsKey("P05_buf_dRveroEsp") Then
            P05_buf_dRveroEsp = Val(dati("P05_buf_dRveroEsp").Replace(",", "."))
        Else
            P05_buf_dRveroEsp = ""
        End If

        If dati.ContainsKey("P05_buf_QminScarico") Then
            P05_buf_QminScarico = Val(dati("P05_buf_QminScarico").Replace(",", "."))
        Else
            P05_buf_QminScarico = ""
        End If

        If dati.ContainsKey("P05_buf_dPpre") Then
            P05_buf_dPpre = Val(dati("P05_buf_dPpre").Replace(",", "."))
        Else
            P05_buf_dPpre = ""
        End If

        If dati.ContainsKey("P05_buf_dTm") Then
            P05_buf_dTm = Val(dati("P05_buf_dTm").Replace(",", "."))
        Else
            P05_buf_dTm = ""
        End If

        If dati.ContainsKey("P05_buf_dVCPa") Then
            P05_buf_dVCPa = Val(dati("P05_buf_dVCPa").Replace(",", "."))
        Else
            P05_buf_dVCPa = ""
        End If

        If dati.ContainsKey("P05_buf_dPtvs") Then
            P05_buf_dPtvs = Val(dati("P05_buf_dPtvs").Replace(",", "."))
        Else
            P05_buf_dPtvs = ""
        End If

        If dati.ContainsKey("P05_buf_dPpercvs") Then
            P05_buf_dPpercvs = Val(dati("P05_buf_dPpercvs").Replace(",", "."))
        Else
            P05_buf_dPpercvs = ""
        End If

        If dati.ContainsKey("P05_buf_dPgn") Then
            P05_buf_dPgn = Val(dati("P05_buf_dPgn").Replace(",", "."))
        Else
            P05_buf_dPgn = ""
        End If

        If dati.ContainsKey("P05_buf_selVaso_VC_d") Then
            P05_buf_selVaso_VC_d = dati("P05_buf_selVaso_VC_d")
        Else
            P05_buf_selVaso_VC_d = ""
        End If

        If dati.ContainsKey("P05_buf_dP") Then
            P05_buf_dP = Val(dati("P05_buf_dP").Replace(",", "."))
        Else
            P05_buf_dP = ""
        End If

        If dati.ContainsKey("P05_buf_dVCdgi") Then
            P05_buf_dVCdgi = Val(dati("P05_buf_dVCdgi").Replace(",", "."))
        Else
            P05_buf_dVCdgi = ""
        End If

        If dati.ContainsKey("P05_buf_dVCvs") Then
            P05_buf_dVCvs = Val(dati("P05_buf_dVCvs").Replace(",", "."))
        Else
            P05_buf_dVCvs = ""
        End If

        If dati.ContainsKey("P05_buf_dVtot") Then
            P05_buf_dVtot = Val(dati("P05_buf_dVtot").Replace(",", "."))
        Else
            P05_buf_dVtot = ""
        End If

        If dati.ContainsKey("P05_buf_dVCPr") Then
            P05_buf_dVCPr = Val(dati("P05_buf_dVCPr").Replace(",", "."))
        Else
            P05_buf_dVCPr = ""
        End If

        If dati.ContainsKey("P05_buf_dVH2O") Then
            P05_buf_dVH2O = Val(dati("P05_buf_dVH2O").Replace(",", "."))
        Else
            P05_buf_dVH2O = ""
        End If

        If dati.ContainsKey("P05_buf_dVolGas") Then
            P05_buf_dVolGas = Val(dati("P05_buf_dVolGas").Replace(",", "."))
        Else
            P05_buf_dVolGas = ""
        End If

        If dati.ContainsKey("P05_buf_Ve") Then
            P05_buf_Ve = Val(dati("P05_buf_Ve").Replace(",", "."))
        Else
            P05_buf_Ve = ""
        End If

    End Sub

    ''' <summary>
    ''' Module-level buffers for values that have no control on this panel. Mostra fills them from
    ''' the dictionary and Registra writes them back. They start empty, so a Registra before any
    ''' Mostra stores empty strings.
    ''' </summary>
    Dim P05_buf_dVA_VolTot As String = ""
    Dim P05_buf_dVA_tm As String = ""
    Dim P05_buf_dQTS As String = ""
    Dim P05_buf_dQTCarico As String = ""
    Dim P05_buf_dQScarico As String = ""
    Dim P05_buf_QScaricoVera As String = ""
    Dim P05_selVaso_VC_d_buf As String = ""
    Dim P05_selTipoPre_VC_d_buf As String = ""
    Dim P05_buf_dVolVaso As String = ""
    Dim P05_buf_dVQvsVera As String = ""
    Dim P05_buf_dK As String = ""
    Dim P05_buf_dVA_VolVero As String = ""
    Dim P05_buf_dDveroTsfogo As String = ""
    Dim P05_buf_dDveroTS As String = ""
    Dim P05_buf_dDveroTCarico As String = ""
    Dim P05_buf_dDveroEsp As String = ""
    Dim P05_buf_dDverovs As String = ""
    Dim P05_buf_dVQtScar As String = ""
    Dim P05_buf_dVcNval As String = ""
    Dim P05_buf_VSMarca As String = ""
    Dim P05_buf_VSModello As String = ""
    Dim P05_buf_VSMisura As String = ""
    Dim P05_buf_dPtnomscar As String = ""
    Dim P05_buf_dPtchius As String = ""
    Dim P05_buf_dPlim As String = ""
    Dim P05_buf_dPvera As String = ""
    Dim P05_buf_dDveroScar As String = ""
    Dim P05_buf_dPressostato_Pvera As String = ""
    Dim P05_buf_dManPvera As String = ""
    Dim P05_buf_dDminoutvs As String = ""
    Dim P05_buf_dVol As String = ""
    Dim P05_buf_dVCP1 As String = ""
    Dim P05_buf_dVCP2 As String = ""
    Dim P05_buf_MarcaValvScarT As String = ""
    Dim P05_buf_ModelloValvScarT As String = ""
    Dim P05_buf_MarcaValvIntC As String = ""
    Dim P05_buf_ModelloValvIntC As String = ""
    Dim P05_buf_MisuraValvIntC As String = ""
    Dim P05_buf_dPtvsmin As String = ""
    Dim P05_buf_dPtvsmax As String = ""
    Dim P05_buf_dVQvs As String = ""
    Dim P05_buf_dDminvs As String = ""
    Dim P05_buf_dAminEsp As String = ""
    Dim P05_buf_dAveraEsp As String = ""
    Dim P05_buf_dDminScar As String = ""
    Dim P05_buf_dPressostato_Pmax As String = ""
    Dim P05_buf_dManPmax As String = ""
    Dim P05_buf_Marca_Vaso_VC As String = ""
    Dim P05_buf_Modello_Vaso_VC As String = ""
    Dim P05_buf_dVCPtargamin As String = ""
    Dim P05_buf_dVCPtarga As String = ""
    Dim P05_buf_dDminEsp As String = ""
    Dim P05_buf_dDveroEspV As String = ""
    Dim P05_buf_dRminEsp As String = ""
    Dim P05_buf_dRveroEsp As String = ""
    Dim P05_buf_QminScarico As String = ""
    Dim P05_buf_dPpre As String = ""
    Dim P05_buf_dTm As String = ""
    Dim P05_buf_dVCPa As String = ""
    Dim P05_buf_dPtvs As String = ""
    Dim P05_buf_dPpercvs As String = ""
    Dim P05_buf_dPgn As String = ""
    Dim P05_buf_selVaso_VC_d As String = ""
    Dim P05_buf_dP As String = ""
    Dim P05_buf_dVCdgi As String = ""
    Dim P05_buf_dVCvs As String = ""
    Dim P05_buf_dVtot As String = ""
    Dim P05_buf_dVCPr As String = ""
    Dim P05_buf_dVH2O As String = ""
    Dim P05_buf_dVolGas As String = ""
    Dim P05_buf_Ve As String = ""

    ''' <summary>
    ''' Opens the archive picker. A returned id greater than zero is taken as a selection, and the
    ''' panel is filled only if the vessel record loads.
    ''' </summary>
    Private Sub scegliVaso()
        Dim id As Integer

        id = Inail.helperInail.SelezionaVaso()

        If id > 0 Then

            Dim M As New TERMOLOG.Archivi.Elementi.VasoEspansione

            If M.RetrieveFromDb(id, Strumenti.Programma.Nome_db) Then

                Dim produttore As New TERMOLOG.Archivi.Elementi.Produttore

                ' The return value of the manufacturer lookup is not checked. The name written
                ' below is whatever the Produttore object holds after this call.
                Call produttore.RetrieveFromDb(M.IDProduttore, Strumenti.Programma.Nome_db)

                If M.Tipo = TERMOLOG.Archivi.Elementi.VasoEspansione.TipoVasoEspansione.aDiaframma Then
                    P05_sel_Tipo.SelectedIndex = 1
                Else
                    P05_sel_Tipo.SelectedIndex = -1
                End If
                ' The type index that stays in the combo is the vessel's type value minus one, the
                ' reverse of Registra's SelectedIndex + 1 coding. Changing the index raises the
                ' model-list handler, which clears the model.
                P05_sel_Tipo.SelectedIndex = M.Tipo - 1

                ' The order is needed: the manufacturer change rebuilds the model list and
                ' preselects its first entry. Only then is the chosen model's name set, so the
                ' handler does not overwrite it.
                P05_VC_Fabbricante.Text = produttore.RagioneSociale
                P05_VC_Modello.Text = M.Nome


            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the current form into dati, gives it to the calculation dialog, and waits. Only if the
    ''' dialog reports premutoOk does the dialog's dictionary replace dati and get shown with
    ''' Mostra. Otherwise dati keeps the snapshot taken here.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click

        'apro la scheda di calcolo
        dati = Registra()
        ' Registra must run first so the dialog receives what is on screen now, not what was last
        ' loaded.
        Dim scheda As New frmDimVasoChiuso(dati, "P05")
        scheda.ShowDialog()

        If scheda.premutoOk Then

            dati = scheda.dati
            'inserisco i dati dalla scheda, nella videata
            Mostra()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its results have been read.
        scheda.Dispose()

    End Sub

    ''' <summary>
    ''' Handles both manufacturer text and type changes, so changing either rebuilds the model list
    ''' from the archive. The model list and text are cleared first. As a result, text that does not
    ''' match a known manufacturer leaves the model list empty.
    ''' </summary>
    Private Sub P05_VC_Fabbricante_TextChanged(sender As Object, e As EventArgs) Handles P05_VC_Fabbricante.TextChanged, P05_sel_Tipo.SelectedIndexChanged
        Dim raggruppatoreVaso As AutoCompleteStringCollection
        Dim c As TERMOLOG.Archivi.Elementi.VasoEspansione.TipoVasoEspansione
        Dim dt As DataTable

        ' Errors from the archive query or from row reading are skipped, so a failure leaves a
        ' partly filled or empty model list instead of an exception.
        On Error Resume Next

        P05_VC_Modello.Items.Clear()
        P05_VC_Modello.Text = ""

        ' Dictionary keys use the default ordinal comparison, so the typed name must match an
        ' archive name exactly, including case. A partial name typed while suggestions are shown
        ' does not trigger a query.
        If dictProdVaso.ContainsKey(P05_VC_Fabbricante.Text) Then

            raggruppatoreVaso = New AutoCompleteStringCollection


            ' With no type selected (-1), neither case matches and c keeps its default enum value,
            ' which is then passed to the query.
            Select Case P05_sel_Tipo.SelectedIndex
                Case 0
                    c = TERMOLOG.Archivi.Elementi.VasoEspansione.TipoVasoEspansione.prePressurizzato
                Case 1
                    c = TERMOLOG.Archivi.Elementi.VasoEspansione.TipoVasoEspansione.aDiaframma
            End Select

            ' Models are filtered by exact manufacturer text and vessel type. The last argument is
            ' passed as the literal 0.
            dt = TERMOLOG.Archivi.ArchivioGenerale.DAVasiEspansione.GetVasiPerMarcaTipoCapacita(TERMOLOG.Strumenti.Programma.Nome_db(), P05_VC_Fabbricante.Text, c, 0)

            For Each r As DataRow In dt.Rows

                raggruppatoreVaso.Add(r("Nome"))
                P05_VC_Modello.Items.Add(r("Nome"))

            Next

            ' The model box gets the same suggestion setup as the manufacturer box, but its source
            ' is rebuilt on every change.
            P05_VC_Modello.AutoCompleteSource = AutoCompleteSource.CustomSource
            P05_VC_Modello.AutoCompleteCustomSource = raggruppatoreVaso
            P05_VC_Modello.AutoCompleteMode = AutoCompleteMode.Suggest

            ' Preselects the first returned model so the field is not left blank after a
            ' manufacturer or type change. Callers that restore a saved model set it afterwards.
            If raggruppatoreVaso.Count > 0 Then P05_VC_Modello.Text = raggruppatoreVaso(0)

        End If

    End Sub

    ''' <summary>
    ''' The vessel-search button goes through scegliVaso, which sets type, manufacturer and model in
    ''' the order the model-list handler needs.
    ''' </summary>
    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles butSelezionaVasoChiuso.Click
        scegliVaso()
    End Sub
End Class
