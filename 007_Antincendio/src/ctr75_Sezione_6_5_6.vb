' Builds and drives the input form for section V.6.5.6: combos for Prestazione, Pericolosita and
' Alimentazione12845, checkboxes for ProtezioneEsterna, Sprinkler12845 and Verifica10779, some
' paired with a ctrDeroga control. SettaSezione binds the edited section and fetches sections
' V.6.3 and V.6.5.2 from the practice archive. ReLoad copies Sezione into the controls, and
' Controlla copies them back before the base validation. Change events re-run three rule methods.
' One sets a derogation message on the Prestazione combo. One shows or hides the supply
' derogation, and one computes the Verifica10779 checkbox from Pericolosita, supply, external
' protection and the V.6.3 classes.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr75_Sezione_6_5_6
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' WithEvents lets the handlers at the end react to changes. chkVerifica10779 is declared
    ''' without it, so editing that box re-runs no rule; its value comes from loading or from
    ''' SetVerifica10779.
    ''' </summary>
    Private WithEvents cmbPrestazione As CompilaCombo
    Private WithEvents cmbPericolosita As CompilaCombo
    Private WithEvents chkProtezioneEsterna As CompilaCheckBox
    Private WithEvents chkSprinkler12845 As CompilaCheckBox
    Private WithEvents cmbAlimentazione12845 As CompilaCombo
    Private chkVerifica10779 As CompilaCheckBox

    ''' <summary>
    ''' Each ctrDeroga is placed next to its control by Aggiungi and bound in ReLoad to a section
    ''' code and item number.
    ''' </summary>
    Private derogaPrestazione As ctrDeroga
    Private derogaAlimentazione12845 As ctrDeroga
    Private derogaVerifica10779 As ctrDeroga

    ''' <summary>
    ''' Sezione is the section written by this form, while Sezione6_3 and Sezione6_5_2 are only read
    ''' as rule inputs; all three are set in SettaSezione.
    ''' </summary>
    Private Sezione As CompilazioneSezione75_6_5_6
    Private Sezione6_3 As CompilazioneSezione75_6_3
    Private Sezione6_5_2 As CompilazioneSezione75_6_5_2

    ''' <summary>
    ''' The base is initialised first, then each control is created, labelled and added in display
    ''' order; controls with a derogation are passed to Aggiungi together with their ctrDeroga.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' The combo's choices come from the enum type passed to the constructor.
        cmbPrestazione = New CompilaCombo(GetType(CompilazioneSezione.TIPO_PRESTAZIONE_CONTROLLO))
        CType(cmbPrestazione, CompilaCombo).Testo = "Livello di prestazione"
        derogaPrestazione = New ctrDeroga
        Aggiungi(cmbPrestazione, derogaPrestazione)

        cmbPericolosita = New CompilaCombo(GetType(CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA))
        CType(cmbPericolosita, CompilaCombo).Testo = "Livello di pericolosità"
        Aggiungi(cmbPericolosita)

        chkProtezioneEsterna = New CompilaCheckBox
        chkProtezioneEsterna.Testo = "Protezione esterna"
        Aggiungi(chkProtezioneEsterna)

        chkSprinkler12845 = New CompilaCheckBox
        chkSprinkler12845.Testo = "Caratteristiche alimentazione idrica UNI EN 12845"
        Aggiungi(chkSprinkler12845)

        cmbAlimentazione12845 = New CompilaCombo(GetType(CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE))
        cmbAlimentazione12845.Testo = "Caratteristiche minime alimentazione idrica"
        derogaAlimentazione12845 = New ctrDeroga
        Aggiungi(cmbAlimentazione12845, derogaAlimentazione12845)

        chkVerifica10779 = New CompilaCheckBox(False)
        chkVerifica10779.Testo = "Verifica applicazione norma UNI 10779"
        chkVerifica10779.Precompilato = True
        derogaVerifica10779 = New ctrDeroga
        Aggiungi(chkVerifica10779, derogaVerifica10779)
    End Sub

    ''' <summary>
    ''' Must run before any rule method, since SetDerogaPrestazione and SetVerifica10779 dereference
    ''' Sezione6_3.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione

        Sezione6_3 = clPratica.Archivio.Sezioni.Find_Codice("V.6.3").CompilazioneSezione
        Sezione6_5_2 = clPratica.Archivio.Sezioni.Find_Codice("V.6.5.2").CompilazioneSezione
    End Sub

    ''' <summary>
    ''' Base reload first, then field values into the controls, then each derogation control is
    ''' loaded with its item number.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        ' Item numbers map as: Prestazione "1", Verifica10779 "2", Alimentazione12845 "3".
        derogaPrestazione.New_Load("V.6.5.6", "1")
        derogaAlimentazione12845.New_Load("V.6.5.6", "3")
        derogaVerifica10779.New_Load("V.6.5.6", "2")
    End Sub

    ''' <summary>
    ''' Control values are copied into Sezione first so the base check sees the current input, not
    ''' the last loaded values.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With Resume Next a failed assignment is skipped and the following fields are still
        ' loaded.
        On Error Resume Next
        With Sezione
            cmbPrestazione.SelectedValue = .Prestazione
            cmbPericolosita.SelectedValue = .Pericolosita
            chkProtezioneEsterna.Checked = .ProtezioneEsterna
            chkSprinkler12845.Checked = .Sprinkler12845
            cmbAlimentazione12845.SelectedValue = .Alimentazione12845
            chkVerifica10779.Checked = .Verifica10779
        End With
    End Sub

    ''' <summary>
    ''' Mirror of ScriviCampiNelControllo, writing each control value back into the same Sezione
    ''' property.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Prestazione = (cmbPrestazione.SelectedValue)
            .Pericolosita = cmbPericolosita.SelectedValue
            .ProtezioneEsterna = chkProtezioneEsterna.Checked
            .Sprinkler12845 = chkSprinkler12845.Checked
            .Alimentazione12845 = cmbAlimentazione12845.SelectedValue
            .Verifica10779 = chkVerifica10779.Checked
        End With
    End Sub

    ''' <summary>
    ''' Compares the chosen Prestazione level with the minimum required by the V.6.3 classes and
    ''' shows a message on the combo when it is lower. The &lt; comparisons depend on the underlying
    ''' order of TIPO_PRESTAZIONE_CONTROLLO.
    ''' </summary>
    Private Sub SetDerogaPrestazione()
        On Error Resume Next

        ' Cleared first so an old message does not remain when the new choice complies or an early
        ' Exit Sub is taken.
        cmbPrestazione.SettaDeroga(String.Empty)

        If Not cmbPrestazione.SelectedValue.HasValue OrElse Not Sezione6_3.ClassificazioneServizio.HasValue Then Exit Sub

        Dim WTemp As CompilazioneSezione.TIPO_PRESTAZIONE_CONTROLLO = cmbPrestazione.SelectedValue

        Dim AutoRimessa As Boolean = Not Sezione6_5_2.Tipologia.HasValue OrElse Sezione6_5_2.Tipologia = CompilazioneSezione75_6_5_2.TIPO_AUTORIMESSE.Aperte

        ' smMeccanizzato takes priority over surface and height: choosing IV gives IV < V and the
        ' message "Previsto livello di prestazione V".
        If Sezione6_3.ClassificazioneServizio.Value = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.smMeccanizzato Then
            If WTemp < CompilazioneSezione.TIPO_PRESTAZIONE_CONTROLLO.V Then
                cmbPrestazione.SettaDeroga("Previsto livello di prestazione V")
            End If
        Else
            If Not Sezione6_3.ClassificazioneSuperficie.HasValue Then Exit Sub

            ' For ssSuperiore1500 or ssSuperore1000 the minimum is IV whatever the height. For
            ' example, III with ssSuperiore1500 sets "almeno IV".
            If Sezione6_3.ClassificazioneSuperficie = CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.ssSuperiore1500 _
             OrElse Sezione6_3.ClassificazioneSuperficie = CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.ssSuperore1000 Then
                If WTemp < CompilazioneSezione.TIPO_PRESTAZIONE_CONTROLLO.IV Then
                    cmbPrestazione.SettaDeroga("Previsto livello di prestazione almeno IV")
                End If
            Else
                If Not Sezione6_3.ClassificazioneQuote.HasValue Then Exit Sub

                Select Case Sezione6_3.ClassificazioneQuote.Value
                    Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esInferiore24, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esCompresa24_32
                        Select Case Sezione6_3.ClassificazioneSuperficie.Value
                            Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.ssInferiore1000
                                If WTemp < CompilazioneSezione.TIPO_PRESTAZIONE_CONTROLLO.II Then
                                    cmbPrestazione.SettaDeroga("Previsto livello di prestazione almeno II")
                                End If
                            Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.ssCompresa1000_1500
                                If WTemp < CompilazioneSezione.TIPO_PRESTAZIONE_CONTROLLO.III Then
                                    cmbPrestazione.SettaDeroga("Previsto livello di prestazione almeno III")
                                End If
                        End Select
                End Select

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the supply derogation only when Sprinkler12845 is ticked and the supply is not
    ''' assTOTALITARIA. For example, ticked with assConforme_12845 shows it; if either value is
    ''' unset it is hidden.
    ''' </summary>
    Private Sub SetDeroga12845()
        On Error Resume Next

        If Not chkSprinkler12845.Checked.HasValue OrElse Not cmbAlimentazione12845.SelectedValue.HasValue Then
            derogaAlimentazione12845.Visible = False
        Else
            derogaAlimentazione12845.Visible = chkSprinkler12845.Checked.Value AndAlso cmbAlimentazione12845.SelectedValue.Value <> CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assTOTALITARIA
        End If
    End Sub

    ''' <summary>
    ''' Derives the Verifica10779 checkbox from Pericolosita, Alimentazione12845, ProtezioneEsterna
    ''' and the V.6.3 surface, height and service classes. The &gt;= comparisons depend on the
    ''' underlying order of both enums. A surface/height pair not listed leaves the box unchanged.
    ''' </summary>
    Private Sub SetVerifica10779()
        On Error Resume Next

        ' Without Pericolosita or supply type the box is set to Nothing, leaving it with no value
        ' rather than False.
        If Not cmbPericolosita.SelectedValue.HasValue OrElse Not cmbAlimentazione12845.SelectedValue.HasValue Then
            chkVerifica10779.Checked = Nothing
            Exit Sub
        End If

        Dim TempPericolosita As CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA = CType(cmbPericolosita.SelectedValue.Value, CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA)
        Dim TempAlimentazione As CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE = CType(cmbAlimentazione12845.SelectedValue.Value, CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE)
        ' An unset external-protection box counts as False.
        Dim TempPE As Boolean = If(chkProtezioneEsterna.Checked.HasValue, chkProtezioneEsterna.Checked.Value, False)

        ' Missing surface or height class gives False, unlike the Nothing above.
        If Not Sezione6_3.ClassificazioneSuperficie.HasValue OrElse Not Sezione6_3.ClassificazioneQuote.HasValue Then
            chkVerifica10779.Checked = False
        Else
            Select Case Sezione6_3.ClassificazioneSuperficie.Value
                Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.ssInferiore1000
                    Select Case Sezione6_3.ClassificazioneQuote.Value
                        Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esInferiore24, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esCompresa24_32
                            chkVerifica10779.Checked = True
                        Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esCompresa32_54, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esSuperiore54
                            ' For smDeposito the supply type is ignored here; only Pericolosita at
                            ' pElevata or above matters.
                            If Sezione6_3.ClassificazioneServizio.HasValue AndAlso Sezione6_3.ClassificazioneServizio = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.smDeposito Then
                                chkVerifica10779.Checked = TempPericolosita >= CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pElevata
                            Else
                                chkVerifica10779.Checked = TempPericolosita >= CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pElevata AndAlso TempAlimentazione >= CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assConforme_12845
                            End If
                    End Select
                Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.ssCompresa1000_1500
                    Select Case Sezione6_3.ClassificazioneQuote.Value
                        Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esInferiore24, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esCompresa24_32, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esCompresa32_54
                            If Sezione6_3.ClassificazioneServizio.HasValue AndAlso Sezione6_3.ClassificazioneServizio = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.smDeposito Then
                                chkVerifica10779.Checked = TempPericolosita >= CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pElevata
                            Else
                                chkVerifica10779.Checked = TempPericolosita >= CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pElevata AndAlso TempAlimentazione >= CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assConforme_12845
                            End If
                        ' Example: ssCompresa1000_1500, esSuperiore54, not smDeposito, pMedia and
                        ' assTOTALITARIA gives True; assConforme_12845 would give False.
                        Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esSuperiore54
                            If Sezione6_3.ClassificazioneServizio.HasValue AndAlso Sezione6_3.ClassificazioneServizio = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.smDeposito Then
                                chkVerifica10779.Checked = TempPericolosita >= CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pMedia AndAlso TempAlimentazione >= CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assConforme_12845
                            Else
                                chkVerifica10779.Checked = TempPericolosita >= CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pMedia AndAlso TempAlimentazione = CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assTOTALITARIA
                            End If
                    End Select
                Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.ssSuperiore1500
                    Select Case Sezione6_3.ClassificazioneQuote.Value
                        Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esInferiore24, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esCompresa24_32, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esCompresa32_54
                            ' For pLieve only the supply counts. Any other level needs exactly
                            ' pMedia together with external protection, so pElevata always gives
                            ' False here.
                            If TempPericolosita = CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pLieve Then
                                chkVerifica10779.Checked = TempAlimentazione >= CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assConforme_12845
                            Else
                                chkVerifica10779.Checked = TempPericolosita = CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pMedia AndAlso TempPE AndAlso TempAlimentazione >= CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assConforme_12845
                            End If
                        Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.esSuperiore54
                            If TempPericolosita = CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pLieve Then
                                chkVerifica10779.Checked = TempAlimentazione = CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assTOTALITARIA
                            Else
                                chkVerifica10779.Checked = TempPericolosita = CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pMedia AndAlso TempPE AndAlso TempAlimentazione = CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assTOTALITARIA
                            End If
                    End Select
                ' Only pLieve with external protection and assTOTALITARIA gives True, whatever the
                ' height class.
                Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.ssSuperore1000
                    chkVerifica10779.Checked = TempPericolosita = CompilazioneSezione75_6_5_6.TIPO_PERICOLOSITA.pLieve AndAlso TempPE AndAlso TempAlimentazione = CompilazioneSezione75_6_5_6.TIPO_ALIMENTAZIONE.assTOTALITARIA
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Prestazione changes re-run only the Prestazione check. Pericolosita and ProtezioneEsterna
    ''' re-run the verification. Sprinkler12845 re-runs only the derogation visibility.
    ''' </summary>
    Private Sub cmbPrestazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPrestazione.SelectedIndexChanged
        SetDerogaPrestazione()
    End Sub

    Private Sub cmbPericolosita_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPericolosita.SelectedIndexChanged
        SetVerifica10779()
    End Sub

    Private Sub chkProtezioneEsterna_CheckedChanged(sender As Object, e As EventArgs) Handles chkProtezioneEsterna.CheckedChanged
        SetVerifica10779()
    End Sub

    Private Sub chkSprinkler12845_CheckedChanged(sender As Object, e As EventArgs) Handles chkSprinkler12845.CheckedChanged
        SetDeroga12845()
    End Sub

    ''' <summary>
    ''' The supply type feeds both the derogation visibility and the verification, so both are
    ''' re-run.
    ''' </summary>
    Private Sub cmbAlimentazione12845_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAlimentazione12845.SelectedIndexChanged
        SetDeroga12845()
        SetVerifica10779()
    End Sub

End Class
