' Loads a saved page of technical-check fields from the string dictionary `dati` into this user
' control's inputs and into a set of class-level buffer fields. Each known key is read if present,
' and a fixed default is used if it is absent. Decimal text has its commas turned into periods and
' is parsed with Val, combo choices are stored 1-based, and check states go through CBool. After
' every value is in place, the method picks which expansion-vessel panel to show, calls
' `recuperaDatiGeneratori` when a generator reference is set, and sets the discharge-valve
' checkbox from the flow-rate field. `dati` must be filled before `Mostra` runs, because nothing
' here writes back to it except to create it when it is missing.
Imports TERMOLOG.INAIL.Utility
Imports TERMOLOG.INAIL.Conversioni
Imports System.Data.SqlServerCe

Imports TERMOLOG.INAIL.TabelleStandard
Partial Public Class P04
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds the whole visible state from `dati` in a fixed order: controls first, then
    ''' `pathname`/`guidPrj`, then the buffers, then the derived visibility and checkbox. The
    ''' derived steps at the end read controls set earlier, so they must stay after the loading
    ''' blocks.
    ''' </summary>
    Sub Mostra()
        ' Any statement that raises an error is skipped and execution continues with the next one.
        ' For example, if a stored combo value is "abc", `CInt` fails, that combo keeps whatever
        ' selection it had before, and the remaining keys still load.
        On Error Resume Next
        ' With no dictionary, an empty one is created and stored in `dati`. Every `ContainsKey`
        ' below is then False, so each field takes its default: empty text, zero, first combo item
        ' or unchecked.
        If IsNothing(dati) Then dati = New Dictionary(Of String, String)

        ' The pattern below is the same for every key: the value is used only when the key exists,
        ' and an explicit default is written otherwise. A page shown twice therefore never keeps
        ' leftovers from the previous record.
        If dati.ContainsKey("P04_Rif_Gen") Then
            ' Text fields are copied verbatim, with no parsing and no comma replacement.
            P04_Rif_Gen.Text = dati("P04_Rif_Gen")
        Else
            P04_Rif_Gen.Text = ""
        End If
        If dati.ContainsKey("P04_Cont_Acqua") Then
            ' Val parses only a period as the decimal point, whatever the machine culture, so a
            ' comma is first turned into a period. For example, "12,5" becomes "12.5" and gives
            ' 12.5. Val stops at the first character it cannot read, so "3,2 l" gives 3.2, and
            ' non-numeric text gives 0.
            P04_Cont_Acqua.Value = Val(dati("P04_Cont_Acqua").Replace(",", "."))
        Else
            ' A missing numeric key gives zero, not an empty box.
            P04_Cont_Acqua.Value = 0
        End If

        If dati.ContainsKey("P04_VC_PotGlob") Then
            ' Same comma-to-period parse as above. If the control refuses the parsed number, the
            ' error is swallowed and the control keeps its earlier value.
            P04_VC_PotGlob.Value = Val(dati("P04_VC_PotGlob").Replace(",", "."))
        Else
            P04_VC_PotGlob.Value = 0
        End If

        If dati.ContainsKey("P04_selVaso") Then
            ' Combo choices are saved as 1-based numbers, so one is subtracted to get the index.
            ' "1" selects item 0 and "3" selects item 2, while "0" gives -1, which leaves no item
            ' selected. This index also decides which vessel panel is shown at the end of the
            ' method.
            P04_selVaso.SelectedIndex = CInt(dati("P04_selVaso")) - 1
        Else
            ' A missing key selects the first item. That item also shows the open-vessel panel
            ' below.
            P04_selVaso.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_VA_CapTot") Then
            ' This field and the following `P04_VA_*` numeric fields all use the comma-to-period
            ' Val parse and default to 0.
            P04_VA_CapTot.Value = Val(dati("P04_VA_CapTot").Replace(",", "."))
        Else
            P04_VA_CapTot.Value = 0
        End If
        If dati.ContainsKey("P04_VA_CapUt") Then
            P04_VA_CapUt.Value = Val(dati("P04_VA_CapUt").Replace(",", "."))
        Else
            P04_VA_CapUt.Value = 0
        End If
        If dati.ContainsKey("P04_VA_Dis") Then
            P04_VA_Dis.Value = Val(dati("P04_VA_Dis").Replace(",", "."))
        Else
            P04_VA_Dis.Value = 0
        End If
        If dati.ContainsKey("P04_VA_SfogoDiamInt") Then
            P04_VA_SfogoDiamInt.Value = Val(dati("P04_VA_SfogoDiamInt").Replace(",", "."))
        Else
            P04_VA_SfogoDiamInt.Value = 0
        End If
        If dati.ContainsKey("P04_selsVaso_VA_SfogoProtGelo") Then
            ' All `sel…`/`sels…` combos use the same 1-based encoding, so a value larger than the
            ' item count makes the assignment fail. The error is skipped and the previous
            ' selection stays.
            P04_selsVaso_VA_SfogoProtGelo.SelectedIndex = CInt(dati("P04_selsVaso_VA_SfogoProtGelo")) - 1
        Else
            P04_selsVaso_VA_SfogoProtGelo.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_VA_TPDiamInt") Then
            P04_VA_TPDiamInt.Value = Val(dati("P04_VA_TPDiamInt").Replace(",", "."))
        Else
            P04_VA_TPDiamInt.Value = 0
        End If
        If dati.ContainsKey("P04_selsVaso_VA_TPScaricoVisibile") Then
            P04_selsVaso_VA_TPScaricoVisibile.SelectedIndex = CInt(dati("P04_selsVaso_VA_TPScaricoVisibile")) - 1
        Else
            P04_selsVaso_VA_TPScaricoVisibile.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_selsVaso_VA_TPProtGelo") Then
            P04_selsVaso_VA_TPProtGelo.SelectedIndex = CInt(dati("P04_selsVaso_VA_TPProtGelo")) - 1
        Else
            P04_selsVaso_VA_TPProtGelo.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_selsVaso_VA_TSProtGelo") Then
            P04_selsVaso_VA_TSProtGelo.SelectedIndex = CInt(dati("P04_selsVaso_VA_TSProtGelo")) - 1
        Else
            P04_selsVaso_VA_TSProtGelo.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_Vaso_VA_TSDiamMinIn") Then
            ' Same numeric parse. An empty stored string passes through Val as 0, the same as a
            ' missing key.
            P04_Vaso_VA_TSDiamMinIn.Value = Val(dati("P04_Vaso_VA_TSDiamMinIn").Replace(",", "."))
        Else
            P04_Vaso_VA_TSDiamMinIn.Value = 0
        End If
        If dati.ContainsKey("P04_selsVaso_VA_TCProtGelo") Then
            P04_selsVaso_VA_TCProtGelo.SelectedIndex = CInt(dati("P04_selsVaso_VA_TCProtGelo")) - 1
        Else
            P04_selsVaso_VA_TCProtGelo.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_Vaso_VA_TCDiamMinIn") Then
            P04_Vaso_VA_TCDiamMinIn.Value = Val(dati("P04_Vaso_VA_TCDiamMinIn").Replace(",", "."))
        Else
            P04_Vaso_VA_TCDiamMinIn.Value = 0
        End If
        If dati.ContainsKey("P04_VC_CapTot") Then
            ' This field and the numeric `P04_VC_*` fields that follow load the same way. Only
            ' their keys differ.
            P04_VC_CapTot.Value = Val(dati("P04_VC_CapTot").Replace(",", "."))
        Else
            P04_VC_CapTot.Value = 0
        End If
        If dati.ContainsKey("P04_VC_Dis") Then
            P04_VC_Dis.Value = Val(dati("P04_VC_Dis").Replace(",", "."))
        Else
            P04_VC_Dis.Value = 0
        End If
        If dati.ContainsKey("P04_VC_DisVS") Then
            P04_VC_DisVS.Value = Val(dati("P04_VC_DisVS").Replace(",", "."))
        Else
            P04_VC_DisVS.Value = 0
        End If
        If dati.ContainsKey("P04_selVaso_VC") Then
            ' `P04_selVaso_VC` is restored from its own key, separately from the buffer
            ' `P04_selVaso_VC_d_buf` restored further down.
            P04_selVaso_VC.SelectedIndex = CInt(dati("P04_selVaso_VC")) - 1
        Else
            P04_selVaso_VC.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_VC_Ncirc") Then
            ' Counts also go through Val, so "2,0" is read as 2.
            P04_VC_Ncirc.Value = Val(dati("P04_VC_Ncirc").Replace(",", "."))
        Else
            P04_VC_Ncirc.Value = 0
        End If
        If dati.ContainsKey("P04_VC_PresP1") Then
            P04_VC_PresP1.Value = Val(dati("P04_VC_PresP1").Replace(",", "."))
        Else
            P04_VC_PresP1.Value = 0
        End If
        If dati.ContainsKey("P04_VC_PresPT") Then
            P04_VC_PresPT.Value = Val(dati("P04_VC_PresPT").Replace(",", "."))
        Else
            P04_VC_PresPT.Value = 0
        End If
        If dati.ContainsKey("P04_VC_DiaTC") Then
            P04_VC_DiaTC.Value = Val(dati("P04_VC_DiaTC").Replace(",", "."))
        Else
            P04_VC_DiaTC.Value = 0
        End If
        If dati.ContainsKey("P04_VC_NValvole") Then
            P04_VC_NValvole.Value = Val(dati("P04_VC_NValvole").Replace(",", "."))
        Else
            P04_VC_NValvole.Value = 0
        End If
        If dati.ContainsKey("P04_sel_VC_Tipovalvole") Then
            ' The valve-type combo uses the same "stored minus one" index rule as the other
            ' combos.
            P04_sel_VC_Tipovalvole.SelectedIndex = CInt(dati("P04_sel_VC_Tipovalvole")) - 1
        Else
            P04_sel_VC_Tipovalvole.SelectedIndex = 0
        End If

        If dati.ContainsKey("P04_VC_DiaOri") Then
            ' Same comma-to-period parse. Because Val ignores spaces, "1 5" gives 15.
            P04_VC_DiaOri.Value = Val(dati("P04_VC_DiaOri").Replace(",", "."))
        Else
            P04_VC_DiaOri.Value = 0
        End If

        If dati.ContainsKey("P04_VC_PresTar") Then
            P04_VC_PresTar.Value = Val(dati("P04_VC_PresTar").Replace(",", "."))
        Else
            P04_VC_PresTar.Value = 0
        End If
        If dati.ContainsKey("P04_VC_SovrP") Then
            P04_VC_SovrP.Value = Val(dati("P04_VC_SovrP").Replace(",", "."))
        Else
            P04_VC_SovrP.Value = 0
        End If
        If dati.ContainsKey("P04_VC_PorScar") Then
            P04_VC_PorScar.Value = Val(dati("P04_VC_PorScar").Replace(",", "."))
        Else
            P04_VC_PorScar.Value = 0
        End If
        If dati.ContainsKey("P04_VC_Fabbricante") Then
            ' Identification fields are kept as plain text, so commas and periods in them are left
            ' as typed.
            P04_VC_Fabbricante.Text = dati("P04_VC_Fabbricante")
        Else
            P04_VC_Fabbricante.Text = ""
        End If
        If dati.ContainsKey("P04_VC_Modello") Then
            P04_VC_Modello.Text = dati("P04_VC_Modello")
        Else
            P04_VC_Modello.Text = ""
        End If
        If dati.ContainsKey("P04_VC_Nfabbrica") Then
            ' A missing key clears the text, so no value from a previously shown record remains.
            P04_VC_Nfabbrica.Text = dati("P04_VC_Nfabbrica")
        Else
            P04_VC_Nfabbrica.Text = ""
        End If
        'nuovo inizio
        If dati.ContainsKey("P04_V3VDiam") Then
            ' The block below follows the same per-key pattern. Numeric inputs use Val, and
            ' `P04_DCMan` and `P04_DCfino` are plain text.
            P04_V3VDiam.Value = Val(dati("P04_V3VDiam").Replace(",", "."))
        Else
            P04_V3VDiam.Value = 0
        End If

        If dati.ContainsKey("P04_V3VDiamInt") Then
            P04_V3VDiamInt.Value = Val(dati("P04_V3VDiamInt").Replace(",", "."))
        Else
            P04_V3VDiamInt.Value = 0
        End If
        If dati.ContainsKey("P04_DCMan") Then
            ' Copied as raw text, not parsed.
            P04_DCMan.Text = dati("P04_DCMan")
        Else
            P04_DCMan.Text = ""
        End If

        If dati.ContainsKey("P04_DCfino") Then
            ' Stored and shown as text, so whatever was saved is displayed unchanged.
            P04_DCfino.Text = dati("P04_DCfino")
        Else
            P04_DCfino.Text = ""
        End If


        If dati.ContainsKey("P04_DCgradi") Then
            ' Read as a number, unlike the two text fields just above it.
            P04_DCgradi.Value = Val(dati("P04_DCgradi").Replace(",", "."))
        Else
            P04_DCgradi.Value = 0
        End If

        If dati.ContainsKey("P04_VSCPortata") Then
            ' This field's text is tested at the end of the method to decide whether the
            ' discharge-valve checkbox is ticked, so it must be loaded before that test.
            P04_VSCPortata.Value = Val(dati("P04_VSCPortata").Replace(",", "."))
        Else
            P04_VSCPortata.Value = 0
        End If
        If dati.ContainsKey("P04_sels_VSC") Then
            ' Same 1-based combo rule. A missing key falls back to the first item.
            P04_sels_VSC.SelectedIndex = CInt(dati("P04_sels_VSC")) - 1
        Else
            P04_sels_VSC.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sel_VSCrei") Then
            P04_sel_VSCrei.SelectedIndex = CInt(dati("P04_sel_VSCrei")) - 1
        Else
            P04_sel_VSCrei.SelectedIndex = 0
        End If

        If dati.ContainsKey("P04_VSCDesc") Then
            ' Free description text, copied verbatim.
            P04_VSCDesc.Text = dati("P04_VSCDesc")
        Else
            P04_VSCDesc.Text = ""
        End If

        If dati.ContainsKey("P04_DSTtemp") Then
            ' Same numeric parse, defaulting to 0.
            P04_DSTtemp.Value = Val(dati("P04_DSTtemp").Replace(",", "."))
        Else
            P04_DSTtemp.Value = 0
        End If

        If dati.ContainsKey("P04_sels_DSTValvComb") Then
            ' This combo and the following `P04_sels_DST…` and `P04_sels_DP…` combos all subtract
            ' one from the stored number.
            P04_sels_DSTValvComb.SelectedIndex = CInt(dati("P04_sels_DSTValvComb")) - 1
        Else
            P04_sels_DSTValvComb.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_DSTValvFlu") Then
            P04_sels_DSTValvFlu.SelectedIndex = CInt(dati("P04_sels_DSTValvFlu")) - 1
        Else
            P04_sels_DSTValvFlu.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_DSTSistFlu") Then
            P04_sels_DSTSistFlu.SelectedIndex = CInt(dati("P04_sels_DSTSistFlu")) - 1
        Else
            P04_sels_DSTSistFlu.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_DPIntReg") Then
            P04_sels_DPIntReg.SelectedIndex = CInt(dati("P04_sels_DPIntReg")) - 1
        Else
            P04_sels_DPIntReg.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_DPIntBloc") Then
            P04_sels_DPIntBloc.SelectedIndex = CInt(dati("P04_sels_DPIntBloc")) - 1
        Else
            P04_sels_DPIntBloc.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_DPPresBloc") Then
            P04_sels_DPPresBloc.SelectedIndex = CInt(dati("P04_sels_DPPresBloc")) - 1
        Else
            P04_sels_DPPresBloc.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_DPFlus") Then
            P04_sels_DPFlus.SelectedIndex = CInt(dati("P04_sels_DPFlus")) - 1
        Else
            P04_sels_DPFlus.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_DPIntBloc2") Then
            P04_sels_DPIntBloc2.SelectedIndex = CInt(dati("P04_sels_DPIntBloc2")) - 1
        Else
            P04_sels_DPIntBloc2.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_DPProtliv") Then
            P04_sels_DPProtliv.SelectedIndex = CInt(dati("P04_sels_DPProtliv")) - 1
        Else
            P04_sels_DPProtliv.SelectedIndex = 0
        End If

        If dati.ContainsKey("P04_DPTar") Then
            ' `P04_DPTar` is restored as text, unlike the `P04_sels_DP…` combos around it.
            P04_DPTar.Text = dati("P04_DPTar")
        Else
            P04_DPTar.Text = ""
        End If

        If dati.ContainsKey("P04_sels_CSAllAcu") Then
            ' This combo and the following `P04_sels_CS…` combos use the 1-based index rule.
            P04_sels_CSAllAcu.SelectedIndex = CInt(dati("P04_sels_CSAllAcu")) - 1
        Else
            P04_sels_CSAllAcu.SelectedIndex = 0
        End If

        If dati.ContainsKey("P04_sels_CSAllOttico") Then
            P04_sels_CSAllOttico.SelectedIndex = CInt(dati("P04_sels_CSAllOttico")) - 1
        Else
            P04_sels_CSAllOttico.SelectedIndex = 0
        End If

        If dati.ContainsKey("P04_sels_CSAria") Then
            P04_sels_CSAria.SelectedIndex = CInt(dati("P04_sels_CSAria")) - 1
        Else
            P04_sels_CSAria.SelectedIndex = 0
        End If

        If dati.ContainsKey("P04_chk_CSRisc") Then
            ' CBool accepts "True"/"False" in any case, and numeric strings, where any nonzero
            ' number is True. Any other text throws, and that error is skipped, so the checkbox
            ' keeps its earlier state instead of becoming False.
            P04_chk_CSRisc.Checked = CBool(dati("P04_chk_CSRisc"))
        Else
            ' A missing key always unchecks, so the three `P04_chk_CS…` boxes start cleared for
            ' new records.
            P04_chk_CSRisc.Checked = False
        End If
        If dati.ContainsKey("P04_chk_CSDis") Then
            P04_chk_CSDis.Checked = CBool(dati("P04_chk_CSDis"))
        Else
            P04_chk_CSDis.Checked = False
        End If
        If dati.ContainsKey("P04_chk_CSScam") Then
            P04_chk_CSScam.Checked = CBool(dati("P04_chk_CSScam"))
        Else
            P04_chk_CSScam.Checked = False
        End If
        If dati.ContainsKey("P04_sels_CSCircNat") Then
            ' The same combo rule applies to the remaining `P04_sels_CS…` keys.
            P04_sels_CSCircNat.SelectedIndex = CInt(dati("P04_sels_CSCircNat")) - 1
        Else
            P04_sels_CSCircNat.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_CSScar") Then
            P04_sels_CSScar.SelectedIndex = CInt(dati("P04_sels_CSScar")) - 1
        Else
            P04_sels_CSScar.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_sels_CSFoc") Then
            P04_sels_CSFoc.SelectedIndex = CInt(dati("P04_sels_CSFoc")) - 1
        Else
            P04_sels_CSFoc.SelectedIndex = 0
        End If
        If dati.ContainsKey("P04_Allegati") Then
            ' `P04_Allegati` goes through Val into `Value`, so stored text that is not numeric
            ' becomes 0 here.
            P04_Allegati.Value = Val(dati("P04_Allegati").Replace(",", "."))
        Else
            P04_Allegati.Value = 0
        End If
        If dati.ContainsKey("P04_Note") Then
            ' `P04_Note` is also parsed as a number and assigned to `Value`, not copied as text.
            P04_Note.Value = Val(dati("P04_Note").Replace(",", "."))
        Else
            P04_Note.Value = 0
        End If



        If dati.ContainsKey("pathname") Then
            ' `pathname` and `guidPrj` are class fields, not controls. Nothing else in this method
            ' reads them, so they only need to be set before later calls that use them.
            pathname = dati("pathname")
        Else
            pathname = ""
        End If
        If dati.ContainsKey("guidPrj") Then
            guidPrj = dati("guidPrj")
        Else
            guidPrj = ""
        End If

        If dati.ContainsKey("P04_buf_dVA_VolTot") Then
            ' Buffer fields hold values outside the visible controls. Numeric ones take the Val
            ' result, but a missing key writes an empty string here instead of the 0 used for
            ' controls, so any code that reads these buffers must handle both forms.
            P04_buf_dVA_VolTot = Val(dati("P04_buf_dVA_VolTot").Replace(",", "."))
        Else
            P04_buf_dVA_VolTot = ""
        End If
        If dati.ContainsKey("P04_buf_dVA_tm") Then
            P04_buf_dVA_tm = Val(dati("P04_buf_dVA_tm").Replace(",", "."))
        Else
            P04_buf_dVA_tm = ""
        End If

        If dati.ContainsKey("P04_buf_dQTS") Then
            ' Same buffer pattern: a parsed number when the key exists, and "" when it does not.
            P04_buf_dQTS = Val(dati("P04_buf_dQTS").Replace(",", "."))
        Else
            P04_buf_dQTS = ""
        End If
        If dati.ContainsKey("P04_buf_dQTCarico") Then
            P04_buf_dQTCarico = Val(dati("P04_buf_dQTCarico").Replace(",", "."))
        Else
            P04_buf_dQTCarico = ""
        End If

        If dati.ContainsKey("P04_buf_dQScarico") Then
            P04_buf_dQScarico = Val(dati("P04_buf_dQScarico").Replace(",", "."))
        Else
            P04_buf_dQScarico = ""
        End If

        If dati.ContainsKey("P04_buf_QScaricoVera") Then
            ' Same rule for this buffer. A present key with non-numeric text gives the Val result
            ' 0, which differs from the "" assigned for a missing key.
            P04_buf_QScaricoVera = Val(dati("P04_buf_QScaricoVera").Replace(",", "."))
        Else
            P04_buf_QScaricoVera = ""
        End If

        If dati.ContainsKey("P04_buf_dVCdgi") Then
            P04_buf_dVCdgi = Val(dati("P04_buf_dVCdgi").Replace(",", "."))
        Else
            P04_buf_dVCdgi = ""
        End If

        If dati.ContainsKey("P04_buf_dVCPr") Then
            P04_buf_dVCPr = Val(dati("P04_buf_dVCPr").Replace(",", "."))
        Else
            P04_buf_dVCPr = ""
        End If

        If dati.ContainsKey("P04_buf_dP") Then
            P04_buf_dP = Val(dati("P04_buf_dP").Replace(",", "."))
        Else
            P04_buf_dP = ""
        End If

        If dati.ContainsKey("P04_buf_dVCdsv") Then
            P04_buf_dVCdsv = Val(dati("P04_buf_dVCdsv").Replace(",", "."))
        Else
            P04_buf_dVCdsv = ""
        End If

        If dati.ContainsKey("P04_buf_dVCPa") Then
            P04_buf_dVCPa = Val(dati("P04_buf_dVCPa").Replace(",", "."))
        Else
            P04_buf_dVCPa = ""
        End If

        If dati.ContainsKey("P04_buf_dPtvs") Then
            P04_buf_dPtvs = Val(dati("P04_buf_dPtvs").Replace(",", "."))
        Else
            P04_buf_dPtvs = ""
        End If

        If dati.ContainsKey("P04_buf_dPpercvs") Then
            P04_buf_dPpercvs = Val(dati("P04_buf_dPpercvs").Replace(",", "."))
        Else
            P04_buf_dPpercvs = ""
        End If
        If dati.ContainsKey("P04_buf_dVCvs") Then
            P04_buf_dVCvs = Val(dati("P04_buf_dVCvs").Replace(",", "."))
        Else
            P04_buf_dVCvs = ""
        End If

        If dati.ContainsKey("P04_buf_dVtot") Then
            ' Same buffer pattern for the remaining numeric `P04_buf_…` keys.
            P04_buf_dVtot = Val(dati("P04_buf_dVtot").Replace(",", "."))
        Else
            P04_buf_dVtot = ""
        End If
        If dati.ContainsKey("P04_buf_dTm") Then
            P04_buf_dTm = Val(dati("P04_buf_dTm").Replace(",", "."))
        Else
            P04_buf_dTm = ""
        End If

        If dati.ContainsKey("P04_selVaso_VC_d_buf") Then
            ' This buffer copies the stored string as it is, with no minus-one index shift, unlike
            ' the combos loaded above.
            P04_selVaso_VC_d_buf = dati("P04_selVaso_VC_d_buf")
        Else
            P04_selVaso_VC_d_buf = ""
        End If

        If dati.ContainsKey("P04_selTipoPre_VC_d_buf") Then
            ' Also raw text, so any number kept in it stays exactly as it was saved.
            P04_selTipoPre_VC_d_buf = dati("P04_selTipoPre_VC_d_buf")
        Else
            P04_selTipoPre_VC_d_buf = ""
        End If

        If dati.ContainsKey("P04_buf_dVolVaso") Then
            ' The numeric buffers resume here with the same Val parse and "" default.
            P04_buf_dVolVaso = Val(dati("P04_buf_dVolVaso").Replace(",", "."))
        Else
            P04_buf_dVolVaso = ""
        End If

        If dati.ContainsKey("P04_buf_dVQvsVera") Then
            P04_buf_dVQvsVera = Val(dati("P04_buf_dVQvsVera").Replace(",", "."))
        Else
            P04_buf_dVQvsVera = ""
        End If
        If dati.ContainsKey("P04_buf_dK") Then
            P04_buf_dK = Val(dati("P04_buf_dK").Replace(",", "."))
        Else
            P04_buf_dK = ""
        End If
        If dati.ContainsKey("P04_buf_dVA_VolVero") Then
            P04_buf_dVA_VolVero = Val(dati("P04_buf_dVA_VolVero").Replace(",", "."))
        Else
            P04_buf_dVA_VolVero = ""
        End If

        If dati.ContainsKey("P04_buf_dDveroTsfogo") Then
            P04_buf_dDveroTsfogo = Val(dati("P04_buf_dDveroTsfogo").Replace(",", "."))
        Else
            P04_buf_dDveroTsfogo = ""
        End If

        If dati.ContainsKey("P04_buf_dDveroTS") Then
            P04_buf_dDveroTS = Val(dati("P04_buf_dDveroTS").Replace(",", "."))
        Else
            P04_buf_dDveroTS = ""
        End If

        If dati.ContainsKey("P04_buf_dDveroTCarico") Then
            P04_buf_dDveroTCarico = Val(dati("P04_buf_dDveroTCarico").Replace(",", "."))
        Else
            P04_buf_dDveroTCarico = ""
        End If

        If dati.ContainsKey("P04_buf_dDveroEsp") Then
            P04_buf_dDveroEsp = Val(dati("P04_buf_dDveroEsp").Replace(",", "."))
        Else
            P04_buf_dDveroEsp = ""
        End If

        If dati.ContainsKey("P04_buf_dDverovs") Then
            P04_buf_dDverovs = Val(dati("P04_buf_dDverovs").Replace(",", "."))
        Else
            P04_buf_dDverovs = ""
        End If

        If dati.ContainsKey("P04_buf_dVQtScar") Then
            P04_buf_dVQtScar = Val(dati("P04_buf_dVQtScar").Replace(",", "."))
        Else
            P04_buf_dVQtScar = ""
        End If
        If dati.ContainsKey("P04_buf_dVcNval") Then
            P04_buf_dVcNval = Val(dati("P04_buf_dVcNval").Replace(",", "."))
        Else
            P04_buf_dVcNval = ""
        End If

        'XNew
        If dati.ContainsKey("P04_buf_VSMarca") Then
            ' Brand, model and size buffers keep their text unchanged, because passing it through
            ' Val would turn most names into 0.
            P04_buf_VSMarca = dati("P04_buf_VSMarca")
        Else
            P04_buf_VSMarca = ""
        End If
        If dati.ContainsKey("P04_buf_VSModello") Then
            P04_buf_VSModello = dati("P04_buf_VSModello")
        Else
            P04_buf_VSModello = ""
        End If
        If dati.ContainsKey("P04_buf_VSMisura") Then
            P04_buf_VSMisura = dati("P04_buf_VSMisura")
        Else
            P04_buf_VSMisura = ""
        End If
        If dati.ContainsKey("P04_buf_dPtnomscar") Then
            ' Numeric buffers again, using the comma-to-period Val parse.
            P04_buf_dPtnomscar = Val(dati("P04_buf_dPtnomscar").Replace(",", "."))
        Else
            P04_buf_dPtnomscar = ""
        End If
        If dati.ContainsKey("P04_buf_dPtchius") Then
            P04_buf_dPtchius = Val(dati("P04_buf_dPtchius").Replace(",", "."))
        Else
            P04_buf_dPtchius = ""
        End If
        If dati.ContainsKey("P04_buf_dPlim") Then
            P04_buf_dPlim = Val(dati("P04_buf_dPlim").Replace(",", "."))
        Else
            P04_buf_dPlim = ""
        End If

        If dati.ContainsKey("P04_buf_dPvera") Then
            P04_buf_dPvera = Val(dati("P04_buf_dPvera").Replace(",", "."))
        Else
            P04_buf_dPvera = ""
        End If


        If dati.ContainsKey("P04_buf_dDveroScar") Then
            P04_buf_dDveroScar = Val(dati("P04_buf_dDveroScar").Replace(",", "."))
        Else
            P04_buf_dDveroScar = ""
        End If

        If dati.ContainsKey("P04_buf_dPressostato_Pvera") Then
            P04_buf_dPressostato_Pvera = Val(dati("P04_buf_dPressostato_Pvera").Replace(",", "."))
        Else
            P04_buf_dPressostato_Pvera = ""
        End If

        If dati.ContainsKey("P04_buf_dManPvera") Then
            P04_buf_dManPvera = Val(dati("P04_buf_dManPvera").Replace(",", "."))
        Else
            P04_buf_dManPvera = ""
        End If

        If dati.ContainsKey("P04_buf_dDminoutvs") Then
            P04_buf_dDminoutvs = Val(dati("P04_buf_dDminoutvs").Replace(",", "."))
        Else
            P04_buf_dDminoutvs = ""
        End If

        If dati.ContainsKey("P04_buf_dVol") Then
            P04_buf_dVol = Val(dati("P04_buf_dVol").Replace(",", "."))
        Else
            P04_buf_dVol = ""
        End If

        If dati.ContainsKey("P04_buf_dVCP1") Then
            P04_buf_dVCP1 = Val(dati("P04_buf_dVCP1").Replace(",", "."))
        Else
            P04_buf_dVCP1 = ""
        End If

        If dati.ContainsKey("P04_buf_dVCP2") Then
            P04_buf_dVCP2 = Val(dati("P04_buf_dVCP2").Replace(",", "."))
        Else
            P04_buf_dVCP2 = ""
        End If


        If dati.ContainsKey("P04_buf_MarcaValvScarT") Then
            ' The valve brand, model and size buffers are plain text copied as stored.
            P04_buf_MarcaValvScarT = dati("P04_buf_MarcaValvScarT")
        Else
            P04_buf_MarcaValvScarT = ""
        End If
        If dati.ContainsKey("P04_buf_ModelloValvScarT") Then
            P04_buf_ModelloValvScarT = dati("P04_buf_ModelloValvScarT")
        Else
            P04_buf_ModelloValvScarT = ""
        End If
        If dati.ContainsKey("P04_buf_MarcaValvIntC") Then
            P04_buf_MarcaValvIntC = dati("P04_buf_MarcaValvIntC")
        Else
            P04_buf_MarcaValvIntC = ""
        End If
        If dati.ContainsKey("P04_buf_ModelloValvIntC") Then
            P04_buf_ModelloValvIntC = dati("P04_buf_ModelloValvIntC")
        Else
            P04_buf_ModelloValvIntC = ""
        End If
        If dati.ContainsKey("P04_buf_MisuraValvIntC") Then
            P04_buf_MisuraValvIntC = dati("P04_buf_MisuraValvIntC")
        Else
            P04_buf_MisuraValvIntC = ""
        End If

        If dati.ContainsKey("P04_buf_dPtvsmin") Then
            ' This value and the other numeric buffers from here to `P04_buf_dManPmax` use the
            ' same parse and "" fallback.
            P04_buf_dPtvsmin = Val(dati("P04_buf_dPtvsmin").Replace(",", "."))
        Else
            P04_buf_dPtvsmin = ""
        End If
        If dati.ContainsKey("P04_buf_dPtvsmax") Then
            P04_buf_dPtvsmax = Val(dati("P04_buf_dPtvsmax").Replace(",", "."))
        Else
            P04_buf_dPtvsmax = ""
        End If
        If dati.ContainsKey("P04_buf_dVQvs") Then
            P04_buf_dVQvs = Val(dati("P04_buf_dVQvs").Replace(",", "."))
        Else
            P04_buf_dVQvs = ""
        End If
        If dati.ContainsKey("P04_buf_dDminvs") Then
            P04_buf_dDminvs = Val(dati("P04_buf_dDminvs").Replace(",", "."))
        Else
            P04_buf_dDminvs = ""
        End If
        If dati.ContainsKey("P04_buf_dAminEsp") Then
            P04_buf_dAminEsp = Val(dati("P04_buf_dAminEsp").Replace(",", "."))
        Else
            P04_buf_dAminEsp = ""
        End If
        If dati.ContainsKey("P04_buf_dAveraEsp") Then
            P04_buf_dAveraEsp = Val(dati("P04_buf_dAveraEsp").Replace(",", "."))
        Else
            P04_buf_dAveraEsp = ""
        End If
        If dati.ContainsKey("P04_buf_dDminScar") Then
            P04_buf_dDminScar = Val(dati("P04_buf_dDminScar").Replace(",", "."))
        Else
            P04_buf_dDminScar = ""
        End If
        If dati.ContainsKey("P04_buf_dPressostato_Pmax") Then
            P04_buf_dPressostato_Pmax = Val(dati("P04_buf_dPressostato_Pmax").Replace(",", "."))
        Else
            P04_buf_dPressostato_Pmax = ""
        End If


        If dati.ContainsKey("P04_buf_dManPmax") Then
            P04_buf_dManPmax = Val(dati("P04_buf_dManPmax").Replace(",", "."))
        Else
            P04_buf_dManPmax = ""
        End If



        If dati.ContainsKey("P04_buf_Marca_Vaso_VC") Then
            ' The vessel brand and model buffers are text. The pressure and diameter buffers after
            ' them are numeric.
            P04_buf_Marca_Vaso_VC = dati("P04_buf_Marca_Vaso_VC")
        Else
            P04_buf_Marca_Vaso_VC = ""
        End If
        If dati.ContainsKey("P04_buf_Modello_Vaso_VC") Then
            P04_buf_Modello_Vaso_VC = dati("P04_buf_Modello_Vaso_VC")
        Else
            P04_buf_Modello_Vaso_VC = ""
        End If
        If dati.ContainsKey("P04_buf_dVCPtargamin") Then
            P04_buf_dVCPtargamin = Val(dati("P04_buf_dVCPtargamin").Replace(",", "."))
        Else
            P04_buf_dVCPtargamin = ""
        End If
        If dati.ContainsKey("P04_buf_dVCPtarga") Then
            P04_buf_dVCPtarga = Val(dati("P04_buf_dVCPtarga").Replace(",", "."))
        Else
            P04_buf_dVCPtarga = ""
        End If
        If dati.ContainsKey("P04_buf_dDminEsp") Then
            P04_buf_dDminEsp = Val(dati("P04_buf_dDminEsp").Replace(",", "."))
        Else
            P04_buf_dDminEsp = ""
        End If

        If dati.ContainsKey("P04_buf_dDveroEspV") Then
            P04_buf_dDveroEspV = Val(dati("P04_buf_dDveroEspV").Replace(",", "."))
        Else
            P04_buf_dDveroEspV = ""
        End If
        If dati.ContainsKey("P04_buf_dRminEsp") Then
            P04_buf_dRminEsp = Val(dati("P04_buf_dRminEsp").Replace(",", "."))
        Else
            P04_buf_dRminEsp = ""
        End If
        If dati.ContainsKey("P04_buf_dRveroEsp") Then
            P04_buf_dRveroEsp = Val(dati("P04_buf_dRveroEsp").Replace(",", "."))
        Else
            P04_buf_dRveroEsp = ""
        End If
        If dati.ContainsKey("P04_buf_QminScarico") Then
            P04_buf_QminScarico = Val(dati("P04_buf_QminScarico").Replace(",", "."))
        Else
            P04_buf_QminScarico = ""
        End If

        If dati.ContainsKey("P04_buf_dPpre") Then
            ' The remaining buffers follow the same rules. Their order does not matter, because
            ' none of them reads another.
            P04_buf_dPpre = Val(dati("P04_buf_dPpre").Replace(",", "."))
        Else
            P04_buf_dPpre = ""
        End If
        If dati.ContainsKey("P04_buf_dVH2O") Then
            P04_buf_dVH2O = Val(dati("P04_buf_dVH2O").Replace(",", "."))
        Else
            P04_buf_dVH2O = ""
        End If
        If dati.ContainsKey("P04_buf_dVolGas") Then
            P04_buf_dVolGas = Val(dati("P04_buf_dVolGas").Replace(",", "."))
        Else
            P04_buf_dVolGas = ""
        End If

        'XNew
        If dati.ContainsKey("P04_buf_dVA_VolVA") Then
            ' This buffer and the numeric buffers below it use the same Val parse, with "" for a
            ' missing key.
            P04_buf_dVA_VolVA = Val(dati("P04_buf_dVA_VolVA").Replace(",", "."))
        Else
            P04_buf_dVA_VolVA = ""
        End If

        If dati.ContainsKey("P04_buf_dDminTS") Then
            P04_buf_dDminTS = Val(dati("P04_buf_dDminTS").Replace(",", "."))
        Else
            P04_buf_dDminTS = ""
        End If
        If dati.ContainsKey("P04_buf_dDminTCarico") Then
            P04_buf_dDminTCarico = Val(dati("P04_buf_dDminTCarico").Replace(",", "."))
        Else
            P04_buf_dDminTCarico = ""
        End If
        If dati.ContainsKey("P04_buf_Ve") Then
            P04_buf_Ve = Val(dati("P04_buf_Ve").Replace(",", "."))
        Else
            P04_buf_Ve = ""
        End If
        If dati.ContainsKey("P04_buf_dPgn") Then
            P04_buf_dPgn = Val(dati("P04_buf_dPgn").Replace(",", "."))
        Else
            P04_buf_dPgn = ""
        End If

        ' Only index 0 shows the open-vessel panel. Every other index, including -1 from a stored
        ' "0", shows the closed-vessel panel. For example, a saved "2" gives index 1, which shows
        ' the closed panel. Exactly one of the two panels is visible after this step.
        If P04_selVaso.SelectedIndex = 0 Then
            ExpVasoEspansioneAperto.Visible = True
            ExpVasoEspansioneChiuso.Visible = False


        Else
            ExpVasoEspansioneAperto.Visible = False
            ExpVasoEspansioneChiuso.Visible = True

        End If
        ' Called only when a generator reference was restored. It runs after every control and
        ' buffer is loaded, so it sees this record's values and not the previous ones.
        If P04_Rif_Gen.Text <> "" Then
            recuperaDatiGeneratori()
        End If


        ' This compares the displayed text, not `Value`. The checkbox is cleared only when the
        ' text is exactly "0". A flow of 2.5 shows as something other than "0", so the box is
        ' ticked.
        If P04_VSCPortata.Text = "0" Then
            chkValvolaScaricoPresente.Checked = False
        Else
            chkValvolaScaricoPresente.Checked = True
        End If
    End Sub

End Class
