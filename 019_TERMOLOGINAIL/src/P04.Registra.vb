Imports stdLib = Microsoft.VisualBasic
Partial Public Class P04
    Inherits System.Windows.Forms.UserControl


#Region "Dichiarazione variabili"

    ''' <summary>
    ''' Buffers hold calculation results as text, possibly with a decimal comma, which is turned
    ''' into a point on save.
    ''' </summary>
    'Private P04_buf_dVA_VolTot As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVA_tm As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dQTS As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dQTCarico As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dQScarico As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_QScaricoVera As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCdgi As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCPr As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dP As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCdsv As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCPa As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPtvs As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPpercvs As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCvs As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVtot As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dTm As String ' repeat of P04.Inizializza.vb

    ''' <summary>
    ''' Selection buffers are saved as they are, without comma conversion.
    ''' </summary>
    'Private P04_selVaso_VC_d_buf As String ' repeat of P04.Inizializza.vb
    'Private P04_selTipoPre_VC_d_buf As String ' repeat of P04.Inizializza.vb


    'Private P04_buf_dVolVaso As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVQvsVera As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dK As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVA_VolVero As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDveroTsfogo As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDveroTS As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDveroTCarico As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDveroEsp As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDverovs As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVQtScar As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVcNval As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_VSMarca As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_VSModello As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_VSMisura As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPtnomscar As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPtchius As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPlim As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPvera As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDveroScar As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPressostato_Pvera As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dManPvera As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDminoutvs As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVol As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCP1 As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCP2 As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_MarcaValvScarT As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_ModelloValvScarT As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_MarcaValvIntC As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_ModelloValvIntC As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_MisuraValvIntC As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPtvsmin As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPtvsmax As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVQvs As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDminvs As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dAminEsp As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dAveraEsp As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDminScar As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPressostato_Pmax As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dManPmax As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_Marca_Vaso_VC As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_Modello_Vaso_VC As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCPtargamin As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVCPtarga As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDminEsp As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDveroEspV As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dRminEsp As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dRveroEsp As String ' repeat of P04.Inizializza.vb

    'Private P04_buf_QminScarico As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dPpre As String ' repeat of P04.Inizializza.vb

    'Private P04_buf_dVH2O As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVolGas As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dVA_VolVA As String ' repeat of P04.Inizializza.vb

    'Private P04_buf_dDminTS As String ' repeat of P04.Inizializza.vb
    'Private P04_buf_dDminTCarico As String ' repeat of P04.Inizializza.vb

    'Private P04_buf_Ve As String ' repeat of P04.Inizializza.vb

    'Private P04_buf_dPgn As String ' repeat of P04.Inizializza.vb


#End Region


#Region "Ex Designer"

#End Region

    ''' <summary>
    ''' Builds a new keyed list on each call, with values as strings and decimal commas turned into
    ''' points. Entered form fields come first, then keys written empty, then path and project id,
    ''' then the stored calculation buffers.
    ''' </summary>
    Public Function Registra() As Dictionary(Of String, String)


        ' Any statement that raises an error is skipped and the next one runs. A buffer field
        ' still Nothing makes its Replace call throw, and a key added twice makes Add throw, so
        ' the key is silently left out of the result instead of stopping the save. Keep every key
        ' unique.
        On Error Resume Next

        Dim P04 As New Dictionary(Of String, String)

        ' Free text is stored verbatim, because a comma here is part of the text and not a decimal
        ' separator.
        P04.Add("P04_Rif_Gen", P04_Rif_Gen.Text)
        ' The comma becomes a point so the number reads the same in any culture. "1,5" is saved as
        ' "1.5". Only numeric fields get this treatment.
        P04.Add("P04_Cont_Acqua", P04_Cont_Acqua.Text.Replace(",", "."))

        P04.Add("P04_VC_PotGlob", P04_VC_PotGlob.Text.Replace(",", "."))
        ' Combo selections are stored as a 1-based index padded to three digits. Index 4 becomes
        ' "005", and no selection (-1) becomes "000". An index of 999 or more would give four
        ' digits.
        P04.Add("P04_selVaso", (P04_selVaso.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_VA_CapTot", P04_VA_CapTot.Text.Replace(",", "."))
        P04.Add("P04_VA_CapUt", P04_VA_CapUt.Text.Replace(",", "."))
        P04.Add("P04_VA_Dis", P04_VA_Dis.Text.Replace(",", "."))
        P04.Add("P04_VA_SfogoDiamInt", P04_VA_SfogoDiamInt.Text.Replace(",", "."))
        P04.Add("P04_selsVaso_VA_SfogoProtGelo", (P04_selsVaso_VA_SfogoProtGelo.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_VA_TPDiamInt", P04_VA_TPDiamInt.Text.Replace(",", "."))
        P04.Add("P04_selsVaso_VA_TPScaricoVisibile", (P04_selsVaso_VA_TPScaricoVisibile.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_selsVaso_VA_TPProtGelo", (P04_selsVaso_VA_TPProtGelo.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_selsVaso_VA_TSProtGelo", (P04_selsVaso_VA_TSProtGelo.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_Vaso_VA_TSDiamMinIn", P04_Vaso_VA_TSDiamMinIn.Text.Replace(",", "."))
        P04.Add("P04_selsVaso_VA_TCProtGelo", (P04_selsVaso_VA_TCProtGelo.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_Vaso_VA_TCDiamMinIn", P04_Vaso_VA_TCDiamMinIn.Text.Replace(",", "."))

        P04.Add("P04_VC_CapTot", P04_VC_CapTot.Text.Replace(",", "."))
        P04.Add("P04_VC_Dis", P04_VC_Dis.Text.Replace(",", "."))
        P04.Add("P04_VC_DisVS", P04_VC_DisVS.Text.Replace(",", "."))

        P04.Add("P04_selVaso_VC", (P04_selVaso_VC.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_VC_Ncirc", P04_VC_Ncirc.Text.Replace(",", "."))
        P04.Add("P04_VC_PresP1", P04_VC_PresP1.Text.Replace(",", "."))
        P04.Add("P04_VC_PresPT", P04_VC_PresPT.Text.Replace(",", "."))

        P04.Add("P04_VC_DiaTC", P04_VC_DiaTC.Text.Replace(",", "."))
        P04.Add("P04_VC_NValvole", P04_VC_NValvole.Text.Replace(",", "."))
        P04.Add("P04_sel_VC_Tipovalvole", (P04_sel_VC_Tipovalvole.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_VC_DiaOri", P04_VC_DiaOri.Text.Replace(",", "."))
        P04.Add("P04_VC_PresTar", P04_VC_PresTar.Text.Replace(",", "."))

        P04.Add("P04_VC_SovrP", P04_VC_SovrP.Text.Replace(",", "."))
        P04.Add("P04_VC_PorScar", P04_VC_PorScar.Text.Replace(",", "."))

        ' Manufacturer, model and serial are taken as typed, with no comma conversion.
        P04.Add("P04_VC_Fabbricante", P04_VC_Fabbricante.Text)
        P04.Add("P04_VC_Modello", P04_VC_Modello.Text)
        P04.Add("P04_VC_Nfabbrica", P04_VC_Nfabbrica.Text)


        P04.Add("P04_V3VDiam", P04_V3VDiam.Text.Replace(",", "."))
        P04.Add("P04_V3VDiamInt", P04_V3VDiamInt.Text.Replace(",", "."))

        P04.Add("P04_DCMan", P04_DCMan.Text.Replace(",", "."))
        P04.Add("P04_DCfino", P04_DCfino.Text.Replace(",", "."))
        P04.Add("P04_DCgradi", P04_DCgradi.Text.Replace(",", "."))

        P04.Add("P04_VSCPortata", P04_VSCPortata.Text.Replace(",", "."))
        P04.Add("P04_sels_VSC", (P04_sels_VSC.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sel_VSCrei", (P04_sel_VSCrei.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_VSCDesc", P04_VSCDesc.Text)


        P04.Add("P04_DSTtemp", P04_DSTtemp.Text.Replace(",", "."))
        P04.Add("P04_sels_DSTValvComb", (P04_sels_DSTValvComb.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_DSTValvFlu", (P04_sels_DSTValvFlu.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_DSTSistFlu", (P04_sels_DSTSistFlu.SelectedIndex + 1).ToString("000"))

        P04.Add("P04_sels_DPIntReg", (P04_sels_DPIntReg.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_DPIntBloc", (P04_sels_DPIntBloc.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_DPPresBloc", (P04_sels_DPPresBloc.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_DPFlus", (P04_sels_DPFlus.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_DPIntBloc2", (P04_sels_DPIntBloc2.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_DPProtliv", (P04_sels_DPProtliv.SelectedIndex + 1).ToString("000"))

        P04.Add("P04_DPTar", P04_DPTar.Text.Replace(",", "."))

        P04.Add("P04_sels_CSAllAcu", (P04_sels_CSAllAcu.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_CSAllOttico", (P04_sels_CSAllOttico.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_CSAria", (P04_sels_CSAria.SelectedIndex + 1).ToString("000"))
        ' Checked is a Boolean and is converted implicitly to the string "True" or "False", not to
        ' a padded code like the combo boxes.
        P04.Add("P04_chk_CSRisc", P04_chk_CSRisc.Checked)
        P04.Add("P04_chk_CSDis", P04_chk_CSDis.Checked)
        P04.Add("P04_chk_CSScam", P04_chk_CSScam.Checked)
        P04.Add("P04_sels_CSCircNat", (P04_sels_CSCircNat.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_CSScar", (P04_sels_CSScar.SelectedIndex + 1).ToString("000"))
        P04.Add("P04_sels_CSFoc", (P04_sels_CSFoc.SelectedIndex + 1).ToString("000"))

        P04.Add("P04_Allegati", P04_Allegati.Text)
        P04.Add("P04_Note", P04_Note.Text)


        ' These keys are always present but written empty. For most of them the value saved is the
        ' matching P04_buf_ entry added further down.
        P04.Add("P04_dVA_VolTot", "")
        P04.Add("P04_dVA_tm", "")
        ' Unlike its neighbours, this key takes its value from the on-screen control.
        P04.Add("P04_dVA_VolVA", P04_dVA_VolVA.Text.Replace(",", "."))



        P04.Add("P04_dVA_VolVero", "")

        P04.Add("P04_dQTS", "")
        ' The key name and the control name differ: P04_dDminTS is filled from P04_dDminT.
        P04.Add("P04_dDminTS", P04_dDminT.Text.Replace(",", "."))
        P04.Add("P04_dDveroTS", "")

        P04.Add("P04_dQTCarico", "")
        ' P04_dDminTCarico is filled from P04_dDminT_2.
        P04.Add("P04_dDminTCarico", P04_dDminT_2.Text.Replace(",", "."))
        P04.Add("P04_dDveroTCarico", "")

        ' These keys are written empty whatever the text boxes of the same name show. The values
        ' saved come from the P04_buf_ fields.
        P04.Add("P04_MarcaValvScarT", "")
        P04.Add("P04_ModelloValvScarT", "")
        P04.Add("P04_dQScarico", "")
        P04.Add("P04_QminScarico", "")
        P04.Add("P04_QScaricoVera", "")

        P04.Add("P04_dP", "")
        ' The value is taken from the stored calculation data when that key exists there.
        ' Otherwise the key is still added, with an empty value.
        If dati.ContainsKey("P04_dPgn") Then
            P04.Add("P04_dPgn", dati("P04_dPgn").Replace(",", "."))
        Else
            P04.Add("P04_dPgn", "")
        End If
        P04.Add("P04_dVtot", "")
        P04.Add("P04_dTm", "")

        P04.Add("P04_dVCdgi", "")
        P04.Add("P04_dVCdsv", "")
        P04.Add("P04_dVCvs", "")
        P04.Add("P04_dVCPa", "")
        P04.Add("P04_Marca_Vaso_VC", "")
        P04.Add("P04_Modello_Vaso_VC", "")
        ' No P04_buf_ entry matches P04_dVCP1min, P04_dManPmin or P04_dNumVS, so only these empty
        ' keys are saved for them.
        P04.Add("P04_selVaso_VC_d", "")
        P04.Add("P04_selTipoPre_VC_d", "")
        P04.Add("P04_dPpre", "")
        P04.Add("P04_dVCP1min", "")

        P04.Add("P04_dVCP1", "")
        P04.Add("P04_dVCPr", "")

        P04.Add("P04_dVH2O", "")
        P04.Add("P04_dVolGas", "")


        P04.Add("P04_dVCPtargamin", "")
        P04.Add("P04_dVCPtarga", "")
        P04.Add("P04_dVol", "")
        P04.Add("P04_dVolVaso", "")
        P04.Add("P04_VSMarca", "")
        P04.Add("P04_VSModello", "")
        P04.Add("P04_VSMisura", "")
        P04.Add("P04_dPtvsmin", "")
        P04.Add("P04_dPtvsmax", "")
        P04.Add("P04_dPtvs", "")
        P04.Add("P04_dPtnomscar", "")
        P04.Add("P04_dPtchius", "")
        P04.Add("P04_dPpercvs", "")
        P04.Add("P04_dK", "")
        P04.Add("P04_dDminvs", "")
        P04.Add("P04_dDverovs", "")
        P04.Add("P04_dDminoutvs", "")
        P04.Add("P04_dVQvs", "")
        P04.Add("P04_dVQvsVera", "")
        P04.Add("P04_dVQtScar", "")

        P04.Add("P04_dVcNval", "")
        P04.Add("P04_dPressostato_Pmax", "")
        P04.Add("P04_dPressostato_Pvera", "")
        P04.Add("P04_dManPmin", "")
        P04.Add("P04_dManPmax", "")
        P04.Add("P04_dManPvera", "")
        P04.Add("P04_dDminEsp", "")
        P04.Add("P04_dDveroEspV", "")
        P04.Add("P04_dRminEsp", "")
        P04.Add("P04_dRveroEsp", "")
        P04.Add("P04_dAminEsp", "")
        P04.Add("P04_dAveraEsp", "")

        P04.Add("P04_dNumVS", "")

        P04.Add("P04_dDveroEsp", "")

        P04.Add("P04_dDminScar", "")
        P04.Add("P04_dDveroScar", "")

        ' Path and project id are passed through unchanged. A field still Nothing is stored as a
        ' Nothing value, because no method is called on it.
        P04.Add("pathname", pathname)
        P04.Add("guidPrj", guidPrj)
        ' The key is reserved with an empty value.
        P04.Add("P04JSON", "")


        ' From here on, stored calculation values are saved under P04_buf_ keys after the same
        ' comma-to-point change. A field never assigned is Nothing, and its line is skipped under
        ' the error handling above, so that key is absent.
        P04.Add("P04_buf_dVA_VolTot", P04_buf_dVA_VolTot.Replace(",", "."))
        P04.Add("P04_buf_dVA_tm", P04_buf_dVA_tm.Replace(",", "."))
        P04.Add("P04_buf_dQTS", P04_buf_dQTS.Replace(",", "."))
        P04.Add("P04_buf_dQTCarico", P04_buf_dQTCarico.Replace(",", "."))
        P04.Add("P04_buf_dQScarico", P04_buf_dQScarico.Replace(",", "."))
        P04.Add("P04_buf_QScaricoVera", P04_buf_QScaricoVera.Replace(",", "."))
        P04.Add("P04_buf_dVCdgi", P04_buf_dVCdgi.Replace(",", "."))
        P04.Add("P04_buf_dVCPr", P04_buf_dVCPr.Replace(",", "."))
        P04.Add("P04_buf_dP", P04_buf_dP.Replace(",", "."))
        P04.Add("P04_buf_dVCdsv", P04_buf_dVCdsv.Replace(",", "."))
        P04.Add("P04_buf_dVCPa", P04_buf_dVCPa.Replace(",", "."))
        P04.Add("P04_buf_dPtvs", P04_buf_dPtvs.Replace(",", "."))
        P04.Add("P04_buf_dPpercvs", P04_buf_dPpercvs.Replace(",", "."))
        P04.Add("P04_buf_dVCvs", P04_buf_dVCvs.Replace(",", "."))
        P04.Add("P04_buf_dVtot", P04_buf_dVtot.Replace(",", "."))
        P04.Add("P04_buf_dTm", P04_buf_dTm.Replace(",", "."))

        ' Selection buffers are saved without comma conversion, and a Nothing value is kept as is.
        P04.Add("P04_selVaso_VC_d_buf", P04_selVaso_VC_d_buf)
        P04.Add("P04_selTipoPre_VC_d_buf", P04_selTipoPre_VC_d_buf)

        P04.Add("P04_buf_dVolVaso", P04_buf_dVolVaso.Replace(",", "."))
        P04.Add("P04_buf_dVQvsVera", P04_buf_dVQvsVera.Replace(",", "."))
        P04.Add("P04_buf_dK", P04_buf_dK.Replace(",", "."))
        P04.Add("P04_buf_dVA_VolVero", P04_buf_dVA_VolVero.Replace(",", "."))
        P04.Add("P04_buf_dDveroTsfogo", P04_buf_dDveroTsfogo.Replace(",", "."))
        P04.Add("P04_buf_dDveroTS", P04_buf_dDveroTS.Replace(",", "."))
        P04.Add("P04_buf_dDveroTCarico", P04_buf_dDveroTCarico.Replace(",", "."))
        P04.Add("P04_buf_dDveroEsp", P04_buf_dDveroEsp.Replace(",", "."))
        P04.Add("P04_buf_dDverovs", P04_buf_dDverovs.Replace(",", "."))
        P04.Add("P04_buf_dVQtScar", P04_buf_dVQtScar.Replace(",", "."))
        P04.Add("P04_buf_dVcNval", P04_buf_dVcNval.Replace(",", "."))
        ' Valve brand, model and size are text and are kept verbatim.
        P04.Add("P04_buf_VSMarca", P04_buf_VSMarca)
        P04.Add("P04_buf_VSModello", P04_buf_VSModello)
        P04.Add("P04_buf_VSMisura", P04_buf_VSMisura)


        P04.Add("P04_buf_dPtnomscar", P04_buf_dPtnomscar.Replace(",", "."))
        P04.Add("P04_buf_dPtchius", P04_buf_dPtchius.Replace(",", "."))
        P04.Add("P04_buf_dPlim", P04_buf_dPlim.Replace(",", "."))
        P04.Add("P04_buf_dPvera", P04_buf_dPvera.Replace(",", "."))
        P04.Add("P04_buf_dDveroScar", P04_buf_dDveroScar.Replace(",", "."))

        P04.Add("P04_buf_dPressostato_Pvera", P04_buf_dPressostato_Pvera.Replace(",", "."))
        P04.Add("P04_buf_dManPvera", P04_buf_dManPvera.Replace(",", "."))

        P04.Add("P04_buf_dDminoutvs", P04_buf_dDminoutvs.Replace(",", "."))

        P04.Add("P04_buf_dVol", P04_buf_dVol.Replace(",", "."))

        P04.Add("P04_buf_dVCP1", P04_buf_dVCP1.Replace(",", "."))
        P04.Add("P04_buf_dVCP2", P04_buf_dVCP2.Replace(",", "."))


        ' Brand and model strings are saved without comma conversion.
        P04.Add("P04_buf_MarcaValvScarT", P04_buf_MarcaValvScarT)
        P04.Add("P04_buf_ModelloValvScarT", P04_buf_ModelloValvScarT)
        P04.Add("P04_buf_MarcaValvIntC", P04_buf_MarcaValvIntC)
        P04.Add("P04_buf_ModelloValvIntC", P04_buf_ModelloValvIntC)
        P04.Add("P04_buf_MisuraValvIntC", P04_buf_MisuraValvIntC)

        P04.Add("P04_buf_dPtvsmin", P04_buf_dPtvsmin.Replace(",", "."))
        P04.Add("P04_buf_dPtvsmax", P04_buf_dPtvsmax.Replace(",", "."))

        P04.Add("P04_buf_dVQvs", P04_buf_dVQvs.Replace(",", "."))

        P04.Add("P04_buf_dDminvs", P04_buf_dDminvs.Replace(",", "."))

        P04.Add("P04_buf_dAminEsp", P04_buf_dAminEsp.Replace(",", "."))
        P04.Add("P04_buf_dAveraEsp", P04_buf_dAveraEsp.Replace(",", "."))
        P04.Add("P04_buf_dDminScar", P04_buf_dDminScar.Replace(",", "."))

        P04.Add("P04_buf_dPressostato_Pmax", P04_buf_dPressostato_Pmax.Replace(",", "."))
        P04.Add("P04_buf_dManPmax", P04_buf_dManPmax.Replace(",", "."))

        ' The vessel brand and model are text; the next two entries are numeric and converted.
        P04.Add("P04_buf_Marca_Vaso_VC", P04_buf_Marca_Vaso_VC)
        P04.Add("P04_buf_Modello_Vaso_VC", P04_buf_Modello_Vaso_VC)
        P04.Add("P04_buf_dVCPtargamin", P04_buf_dVCPtargamin.Replace(",", "."))
        P04.Add("P04_buf_dVCPtarga", P04_buf_dVCPtarga.Replace(",", "."))

        P04.Add("P04_buf_dDminEsp", P04_buf_dDminEsp.Replace(",", "."))
        P04.Add("P04_buf_dDveroEspV", P04_buf_dDveroEspV.Replace(",", "."))
        P04.Add("P04_buf_dRminEsp", P04_buf_dRminEsp.Replace(",", "."))
        P04.Add("P04_buf_dRveroEsp", P04_buf_dRveroEsp.Replace(",", "."))

        P04.Add("P04_buf_QminScarico", P04_buf_QminScarico.Replace(",", "."))
        P04.Add("P04_buf_dPpre", P04_buf_dPpre.Replace(",", "."))


        P04.Add("P04_buf_dVH2O", P04_buf_dVH2O.Replace(",", "."))
        P04.Add("P04_buf_dVolGas", P04_buf_dVolGas.Replace(",", "."))
        P04.Add("P04_buf_dVA_VolVA", P04_buf_dVA_VolVA.Replace(",", "."))

        P04.Add("P04_buf_dDminTS", P04_buf_dDminTS.Replace(",", "."))
        P04.Add("P04_buf_dDminTCarico", P04_buf_dDminTCarico.Replace(",", "."))

        ' Ve is saved next to the other buffers, with the same conversion.
        P04.Add("P04_buf_Ve", P04_buf_Ve.Replace(",", "."))

        ' Saved separately from P04_dPgn above, which comes from the stored calculation data
        ' rather than from this field.
        P04.Add("P04_buf_dPgn", P04_buf_dPgn.Replace(",", "."))


        Return P04

    End Function

End Class
