' Sets up the tooltips and some of the visual styling for this solar thermal form, in a single
' method. The method first gives the drawing toolbar buttons plain tooltip strings from the
' project resources, then styles the ribbon and status strip and hands the tab layout to a shared
' ribbon helper. After that it builds one Syncfusion ToolTipInfo per field, each with a bold
' header, a regular body, an italic footer and a WhiteSmoke background. Each ToolTipInfo is
' attached to its control through SuperToolTip1, through a data control's own SetTooltip method,
' or through both. Every statement runs under On Error Resume Next, so a statement that throws is
' skipped and the method carries on with the next one.
Option Explicit On

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.Drawing.Drawing2D
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports System.Math
Imports UNI15459
Imports TxTextControl
Imports TxtEditor
Imports TERMOLOG.WordProcessor
Imports Bralerex.XCAD2D
Imports TERMOLOG.Archivi.DB.Comune
Imports RensaTra.Controlli
Imports Syncfusion.Windows
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Doc
Imports Syncfusion.DocIORenderer
Imports Syncfusion.Pdf
Imports TERMOLOG.Solare

Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300

    ''' <summary>
    ''' Has to run after the designer has created the controls, because every line reads or writes a
    ''' form control or component. Nothing is returned, and the only effects are on control
    ''' properties.
    ''' </summary>
    Private Sub InitiForm_Tooltip()
        ' With this in force, a failing statement does not stop the method and no error reaches
        ' the caller. For example, a null control or a missing resource only loses that one
        ' setting, and all the tooltips after it are still assigned.
        On Error Resume Next

        ' These buttons use the simple Tooltip property with one resource string each, not a
        ' ToolTipInfo. btnCartaSolare_ReDo and btnCartaSolare_Elimina are each assigned twice in
        ' this list, so the text shown at run time is their later assignment.
        btnCartaSolare_ReDo.Tooltip = My.Resources.Ripete_l_ultima_azione_annulla
        btnCartaSolare_Elimina.Tooltip = My.Resources.Elimina_gli_oggetti_selezionat
        btnCartaSolare_Pan.Tooltip = My.Resources.Permette_di_spostare_il_punto_
        btnCartaSolare_Seleziona.Tooltip = My.Resources.Clicca_il_pulsante_per_poter_s
        btnCartaSolare_Undo.Tooltip = My.Resources.Permette_di_annullare_l_ultima
        btnCartaSolare_ReDo.Tooltip = My.Resources.Permette_di_ripetere_l_ultima_
        btnCartaSolare_Stampa.Tooltip = My.Resources.Clicca_per_vedere_l_anteprima_
        btnCartaSolare_ZoomFinestra.Tooltip = My.Resources.Clicca_per_definire_ingrandire
        btnCartaSolare_ZoomTutto.Tooltip = My.Resources.Clicca_per_inquadrare_tutto_il
        btnCartaSolare_Elimina.Tooltip = My.Resources.Clicca_per_eliminare_gli_ogget
        btnCartaSolare_Modifica.Tooltip = My.Resources.Clicca_per_modificare_le_propr
        ' butNuovo gets its tooltip the same way as the drawing buttons, even though its name does
        ' not share their btnCartaSolare_ prefix.
        butNuovo.Tooltip = My.Resources.Elimina_tutti_gli_ostacoli_ins

        ' The ribbon background comes from an image resource. The status strip gets its colour
        ' from the shared CostantiColori palette, so both change with those sources rather than
        ' here.
        RibbonControl1.BackgroundImage = My.Resources.top_interfaccia_TRM
        StatusStrip1.BackColor = CostantiColori.NERO_INTERFACCIA
        ' ImageLayout.None draws any background image at the top-left at its own size, with no
        ' stretching or tiling.
        StatusStrip1.BackgroundImageLayout = ImageLayout.None

        ' Receives the super tab control, two panels, two labels, the application button and the
        ' status strip in one call. The status strip's colour and layout are set just above,
        ' before it is passed in.
        TERMOLOG.Strumenti.RibbonControl.SistemaSuperTAB(superTabControl1, panelEx1, panelEx2, labelX1, labelX2, ApplicationButton1, StatusStrip1)


        ' Every ToolTipInfo block below follows this same template: Tahoma 8 point, bold for the
        ' header, italic for the footer and regular for the body. Each block creates its own Font
        ' objects, so changing the look of one tooltip means editing that block alone.
        Dim otinfo3 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo3.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo3.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo3.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo3.Header.Text = My.Resources.CALCOLO_AUTOMATICO_DELL_AREA
        otinfo3.Body.Text = My.Resources.Seleziona_questa_casella_per_c
        otinfo3.Footer.Text = My.Resources.N_B_Non_selezionare_la_casella
        otinfo3.BackColor = System.Drawing.Color.WhiteSmoke
        ' Links this ToolTipInfo to the checkbox through the form's SuperToolTip1 component. From
        ' then on SuperToolTip1 shows the header, body and footer when the pointer rests on
        ' chkCalcolaAreaMinimaNecessaria.
        SuperToolTip1.SetToolTip(chkCalcolaAreaMinimaNecessaria, otinfo3)

        Dim otinfo4 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo4.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo4.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo4.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo4.Header.Text = My.Resources.RIFLETTANZA_DELL_AMBIENTE
        otinfo4.Body.Text = My.Resources.Rappresenta_il_grado_di_riflet
        otinfo4.Footer.Text = My.Resources.Il_valore_standard_è_0_2
        otinfo4.BackColor = System.Drawing.Color.WhiteSmoke
        ' The reflectance text box uses the same three-section layout. Its footer comes from a
        ' resource, not from any value stored in txtRiflettanza.
        SuperToolTip1.SetToolTip(txtRiflettanza, otinfo4)

        Dim otinfo2 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo2.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo2.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo2.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo2.Header.Text = My.Resources.PARAMETRI_DEL_CIRCUITO_SOLARE
        otinfo2.Body.Text = My.Resources.Per_impostare_i_dati_di_calcol
        otinfo2.Footer.Text = My.Resources.Esempio_rendimento_a_perdite_n
        otinfo2.BackColor = System.Drawing.Color.WhiteSmoke
        ' The tooltip here is attached to a link label and not to an input field. SuperToolTip1
        ' accepts any control in the same way.
        SuperToolTip1.SetToolTip(LinkLabelParametri, otinfo2)

        Dim otinfo8 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo8.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo8.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo8.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo8.Header.Text = My.Resources.TIPO_DI_COLLETTORE
        otinfo8.Body.Text = My.Resources.Seleziona_dall_elenco_una_tipo0
        ' An empty footer string is used when a field has no note. The layout is the same as the
        ' others, with nothing in the italic section.
        otinfo8.Footer.Text = ""
        otinfo8.BackColor = System.Drawing.Color.WhiteSmoke
        SuperToolTip1.SetToolTip(cmbCollettore, otinfo8)

        Dim otinfo9 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo9.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo9.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo9.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo9.Header.Text = My.Resources.DESTINAZIONE_IMPIANTO_TERMICO_
        otinfo9.Body.Text = My.Resources.Imposta_il_servizio_collegato_
        otinfo9.Footer.Text = ""
        otinfo9.BackColor = System.Drawing.Color.WhiteSmoke
        ' Same pattern as the collector combo: a resource header and body, an empty footer, and
        ' the tooltip attached to cmbACS_Riscaldamento.
        SuperToolTip1.SetToolTip(cmbACS_Riscaldamento, otinfo9)

        Dim otinfo10 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo10.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo10.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo10.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo10.Header.Text = My.Resources.TIPO_DI_SISTEMA
        otinfo10.Body.Text = My.Resources.Indica_se_è_presente_il_pozzo_
        otinfo10.Footer.Text = ""
        otinfo10.BackColor = System.Drawing.Color.WhiteSmoke
        ' Attached to cmbTipoDiSistema with an empty footer, like the two combos above.
        SuperToolTip1.SetToolTip(cmbTipoDiSistema, otinfo10)

        ' This info object is never registered with SuperToolTip1. It is handed only to
        ' CtrDatiAnnualiACS1, which decides for itself how to show it.
        Dim ACS As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        ACS.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        ACS.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        ACS.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        ACS.Header.Text = My.Resources.FABBISOGNO_MENSILE_PER_ACS
        ACS.Body.Text = My.Resources.Indica_la_quota_di_fabbisogno_
        ' BackColor is set here before the footer text, unlike the other blocks. The order makes
        ' no difference because the properties are independent.
        ACS.BackColor = System.Drawing.Color.WhiteSmoke
        ACS.Footer.Text = ""
        ' The ToolTipInfo is passed as an object, so which of the control's inner parts display it
        ' is up to CtrDatiAnnualiACS1.SetTooltip.
        CtrDatiAnnualiACS1.SetTooltip(ACS)

        ' A single FrazACS instance is shared by two controls below. Any later change to its text
        ' or fonts shows up on both the yearly text box and the monthly data control.
        Dim FrazACS As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        FrazACS.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        FrazACS.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        FrazACS.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        FrazACS.Header.Text = My.Resources.PERCENTUALE_DI_COPERTURA_DEL_F
        FrazACS.Body.Text = My.Resources.Indica_la_percentuale_di_coper
        FrazACS.Footer.Text = ""
        FrazACS.BackColor = System.Drawing.Color.WhiteSmoke
        ' Registers the shared instance for the yearly fraction text box through SuperToolTip1.
        SuperToolTip1.SetToolTip(txtFrazioneFAnno_ACS, FrazACS)
        ' Hands the same instance to the monthly fraction control, so both places show identical
        ' text.
        CtrDatiAnnualiFrazACS1.SetTooltip(FrazACS)

        Dim RISC As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        RISC.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        RISC.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        RISC.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        RISC.Header.Text = My.Resources.FABBISOGNO_MENSILE_PER_RISCALD
        ' Uses the same body resource as the ACS block, and only the header resource is different.
        ' Editing that body resource changes both the ACS and heating monthly tooltips.
        RISC.Body.Text = My.Resources.Indica_la_quota_di_fabbisogno_
        RISC.Footer.Text = ""
        RISC.BackColor = System.Drawing.Color.WhiteSmoke
        ' Like ACS, this tooltip reaches the monthly heating control only through its own
        ' SetTooltip method, and SuperToolTip1 never sees it.
        CtrDatiAnnualiRISC1.SetTooltip(RISC)

        Dim FrazRiscaldamento As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        FrazRiscaldamento.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        FrazRiscaldamento.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        FrazRiscaldamento.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        ' Uses the same header and body resources as FrazACS but is a separate instance. Changing
        ' one object at run time does not affect the other.
        FrazRiscaldamento.Header.Text = My.Resources.PERCENTUALE_DI_COPERTURA_DEL_F
        FrazRiscaldamento.Body.Text = My.Resources.Indica_la_percentuale_di_coper
        FrazRiscaldamento.Footer.Text = ""
        FrazRiscaldamento.BackColor = System.Drawing.Color.WhiteSmoke
        ' Registers the heating fraction tooltip on the yearly text box, just as for the hot-water
        ' fraction.
        SuperToolTip1.SetToolTip(txtFrazioneFAnno_RISC, FrazRiscaldamento)
        ' Passes the same object to the monthly heating fraction control, so the text box and the
        ' control share it.
        CtrDatiAnnualiRiscFraz1.SetTooltip(FrazRiscaldamento)

        Dim otinfo5 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo5.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo5.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo5.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        ' An empty header leaves only the body text visible, because the footer below is empty as
        ' well. The same applies to the txtVbu, LinkLabelBackup and
        ' chkCircolatoreAmbieneRiscaldato blocks.
        otinfo5.Header.Text = ""
        otinfo5.Body.Text = My.Resources.Specifica_in_questa_casella_il
        otinfo5.Footer.Text = ""
        otinfo5.BackColor = System.Drawing.Color.WhiteSmoke
        SuperToolTip1.SetToolTip(txtVnom, otinfo5)

        Dim otinfo6 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo6.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo6.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo6.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo6.Header.Text = ""
        otinfo6.Body.Text = My.Resources.In_caso_di_integrazione_termic
        otinfo6.Footer.Text = ""
        otinfo6.BackColor = System.Drawing.Color.WhiteSmoke
        ' Attached to txtVbu with only body text.
        SuperToolTip1.SetToolTip(txtVbu, otinfo6)

        Dim otinfo11 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo11.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo11.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo11.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo11.Header.Text = ""
        otinfo11.Body.Text = My.Resources.Clicca_qui_per_assegnare_la_du
        otinfo11.Footer.Text = ""
        otinfo11.BackColor = System.Drawing.Color.WhiteSmoke
        ' Like LinkLabelParametri, this tooltip goes on a link label rather than an input field.
        SuperToolTip1.SetToolTip(LinkLabelBackup, otinfo11)

        Dim otinfo13 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo13.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo13.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo13.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo13.Header.Text = My.Resources.COEFFICIENTE_DI_DISPERSIONE_TE
        otinfo13.Body.Text = My.Resources.Se_il_valore_non_è_noto_puoi_r
        otinfo13.Footer.Text = ""
        otinfo13.BackColor = System.Drawing.Color.WhiteSmoke
        ' This one has a header and a body but an empty footer.
        SuperToolTip1.SetToolTip(txtKboll, otinfo13)

        Dim otinfo14 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo14.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo14.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo14.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo14.Header.Text = ""
        otinfo14.Body.Text = My.Resources.Seleziona_la_casella_se_la_pom
        otinfo14.Footer.Text = ""
        otinfo14.BackColor = System.Drawing.Color.WhiteSmoke
        ' Attached to the checkbox through SuperToolTip1, with body text only.
        SuperToolTip1.SetToolTip(chkCircolatoreAmbieneRiscaldato, otinfo14)

        Dim otinfo16 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo16.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo16.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo16.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        ' The sun chart tooltips use literal Italian strings instead of My.Resources entries.
        ' Editing or localising the resource file leaves these three tooltips unchanged, so they
        ' must be edited here.
        otinfo16.Header.Text = "CARTA SOLARE 3D"
        otinfo16.Body.Text = "Disegna l'edifico e la carta solare in 3D"
        otinfo16.Footer.Text = ""
        otinfo16.BackColor = System.Drawing.Color.WhiteSmoke
        ' Each of the three sun chart radio buttons gets its own ToolTipInfo, built from the same
        ' template as the resource-based ones.
        SuperToolTip1.SetToolTip(RadioButtonSunChart_3D, otinfo16)


        Dim otinfo18 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo18.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo18.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo18.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        ' Built the same way as the 3D option, with hard-coded header and body text.
        otinfo18.Header.Text = "CARTA SOLARE CILINDRICA"
        otinfo18.Body.Text = "Disegna la carta solare in formato cilindrico e gli ostacoli"
        otinfo18.Footer.Text = ""
        otinfo18.BackColor = System.Drawing.Color.WhiteSmoke
        ' Attached through SuperToolTip1 to the cylindrical chart option.
        SuperToolTip1.SetToolTip(RadioButtonSunChart_Cilindrica, otinfo18)


        Dim otinfo19 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        otinfo19.Header.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        otinfo19.Footer.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        otinfo19.Body.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        otinfo19.Header.Text = "CARTA SOLARE CIRCOLARE"
        ' Hard-coded like the other two sun chart tooltips.
        otinfo19.Body.Text = "Disegna la carta solare in formato polare e gli ostacoli"
        otinfo19.Footer.Text = ""
        otinfo19.BackColor = System.Drawing.Color.WhiteSmoke
        ' This is the last assignment. Because of On Error Resume Next, it still runs if any
        ' earlier statement failed.
        SuperToolTip1.SetToolTip(RadioButtonSunChart_Circolare, otinfo19)

    End Sub

End Class
End Namespace
