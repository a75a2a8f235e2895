Namespace Contabilizzazione
Partial Public Class Condominio
    Implements System.Xml.Serialization.IXmlSerializable, ICloneable

#Region "Metodi Funzioni"

    ''' <summary>
    ''' Funzione che calcola i millesimi utilizzando tutti i metodi previsti dalla norma
    ''' </summary>
    ''' <param name="edifici"></param>
    ''' <param name="datiGenerali"></param>
    Public Shared Sub Calcola_Millesimi(ByRef edifici As Edifici, ByRef datiGenerali As RipartizioneSpese_DatiGenerali)

        ' Any runtime error is skipped and execution resumes at the next statement, so the
        ' remaining steps and the per-building totals still run even if one assignment fails.
        On Error Resume Next

        Dim QiTot As Double
        Dim Qh_Tot As Double
        Dim Qw_Tot As Double
        Dim Qc_Tot As Double
        Dim Qv_Tot As Double

        ' FORZATURA takes the UNI 10200 branch even when RipartizioneUNI10200 is False.
        If datiGenerali.RipartizioneUNI10200 = False AndAlso Not datiGenerali.RipartizioneQuotaInvolontaria = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.FORZATURA Then

            'Se la ripartizione è non è la ripartizione UNI 10200
            'Ho la possibilità di selezionare una ripartizione differente riguardo alla parte involontaria

            Select Case datiGenerali.RipartizioneQuotaInvolontaria

                ' Mill_cli, Mill_acs, Mill_cle and Mill_ve are left unchanged in this case.
                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.MILLESIMI
                    'Gìà considerati i millesimi di proprietà all'interno del caclo della quota contabilizzata

                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.MILLESIMI_PROP

                    ' The same property share is copied to all four services.
                    For Each Edificio In edifici

                        For Each App In Edificio.Appartamenti
                            App.Mill_cli = App.Millesimi
                            App.Mill_acs = App.Millesimi
                            App.Mill_cle = App.Millesimi
                            App.Mill_ve = App.Millesimi
                        Next

                    Next


                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.SUPERFICIE,
                    RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.PERCENTUALE,
                    RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.VOLUME

                    'Calcolati li rapporto per la quota involontaria  (maggiori di 1 se ilo rapporto è su volume o superfici)
                    For Each Edificio In edifici
                        For Each App In Edificio.Appartamenti
                            ' The total spans every building, so each unit's share is relative to
                            ' the whole condominium rather than to its own building.
                            ' Non-climatised units are left out here and set to zero in the final
                            ' loop.
                            If App.Tipo = Appartamento.E_TIPO.NON_CLIMATIZZATA Then Continue For
                            QiTot = QiTot + App.QuotaRipartizioneInvolontaria
                        Next
                    Next

                    ' With a zero total no share is assigned and the previous values stay.
                    If QiTot > 0 Then

                        ' Calcolo della quota involontaria
                        For Each Edificio In edifici

                            For Each App In Edificio.Appartamenti
                                ' For example, a unit quota of 80 out of a total of 400 gives 1000
                                ' * 80 / 400 = 200 thousandths, used for all four services.
                                App.Mill_cli = 1000 * App.QuotaRipartizioneInvolontaria / QiTot
                                App.Mill_acs = App.Mill_cli
                                App.Mill_cle = App.Mill_cli
                                App.Mill_ve = App.Mill_cli
                            Next

                        Next

                    End If

            End Select

        Else '--------------------------------------------------------------------------------------------
            '-> RipartizioneUNI10200 = True

            '------------------------------------------------------------------------------------------------------------------
            'Calcolo dei parametri necessari ai millesimi involontari e volontari per la ripartizione delle spese
            'Questa funzione viene chiamata:
            '-Se è previsto il calcolo delle millesimazioni secondo la norma UNI 10200
            '-La ripartizione scelta risulta automatica
            '-Il condominio ha la presenza di almeno una unita volontaria
            '------------------------------------------------------------------------------------------------------------------
            For Each Edificio In edifici

                For Each App In Edificio.Appartamenti

                    ' Non-climatised units add nothing to the service totals.
                    If App.Tipo = Appartamento.E_TIPO.NON_CLIMATIZZATA Then Continue For

                    Dim q_ui_cle, q_ui_acs, q_ui_cli, q_ui_ve As Double

                    'Qui sono calcolati i millesimi sulla base dei quali eseguire la RIPARTIZIONE DI PARTE VOLONTARIA in base al criterio scelto dei servizi di H-W-C-V
                    q_ui_cli = 0
                    ' Criteria other than FABBISOGNO and POTENZA add 0, so the heating total stays
                    ' 0 and Mill_cli is not recomputed below.
                    Select Case datiGenerali.Criterio_ServizioH
                        Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                            q_ui_cli = App.Qh_ui_cli
                        Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA
                            q_ui_cli = App.PotenzaInstallataH
                    End Select
                    Qh_Tot = Qh_Tot + q_ui_cli

                    q_ui_acs = 0
                    ' For hot water only FABBISOGNO contributes. Any other criterion leaves Qw_Tot
                    ' at 0.
                    Select Case datiGenerali.Criterio_ServizioW
                        Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                            q_ui_acs = App.Qh_ui_acs
                        Case Else
                    End Select
                    Qw_Tot = Qw_Tot + q_ui_acs

                    q_ui_cle = 0
                    Select Case datiGenerali.Criterio_ServizioC
                        Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                            q_ui_cle = App.Qh_ui_cle
                        Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA
                            q_ui_cle = App.PotenzaInstallataC
                    End Select
                    Qc_Tot = Qc_Tot + q_ui_cle

                    q_ui_ve = 0
                    Select Case datiGenerali.Criterio_ServizioV
                        Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                            q_ui_ve = App.Qh_ui_ve
                        Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_PORTATA
                            q_ui_ve = App.PortataV
                    End Select
                    Qv_Tot = Qv_Tot + q_ui_ve

                Next

            Next

            '------------------------------------------------------------------------------------------------------------------

            If Qh_Tot > 0 OrElse Qc_Tot > 0 OrElse Qw_Tot > 0 OrElse Qv_Tot > 0 Then


                '------------------------------------------------------------------------------------------------------------------
                'Calcolo della quota volontaría che mi serve per la ripartizione delle spese
                'Assegnazione dei millesimi finali
                '---------------------------------------------------------------------------------------------------------------

                For Each Edificio In edifici

                    ' Second pass. The totals from the first pass must be complete before any
                    ' share can be divided by them.
                    For Each App In Edificio.Appartamenti

                        If App.Tipo = Appartamento.E_TIPO.NON_CLIMATIZZATA Then Continue For

                        Dim q_ui_cle, q_ui_acs, q_ui_cli, q_ui_ve As Double

                        ' With MILLESIMI_NOTI, or a zero total, Mill_cli keeps the value already
                        ' set on the unit.
                        If Qh_Tot > 0 AndAlso Not datiGenerali.Criterio_ServizioH = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI Then

                            'Qui sono calcolati i millesimi sulla base dei quali eseguire la RIPARTIZIONE DI PARTE VOLONTARIA in base al criterio scelto dei servizi di H-W-C-V

                            q_ui_cli = 0
                            ' This selection must match the first pass, otherwise the shares no
                            ' longer sum to 1000 across all buildings.
                            Select Case datiGenerali.Criterio_ServizioH
                                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                                    q_ui_cli = App.Qh_ui_cli
                                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA
                                    q_ui_cli = App.PotenzaInstallataH
                            End Select

                            ' For example, 12 kW installed out of a 60 kW total gives 1000 * 12 /
                            ' 60 = 200 thousandths.
                            App.Mill_cli = (1000 * q_ui_cli) / Qh_Tot

                        End If

                        If Qw_Tot > 0 AndAlso Not datiGenerali.Criterio_ServizioW = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI Then

                            q_ui_acs = 0
                            Select Case datiGenerali.Criterio_ServizioW
                                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                                    q_ui_acs = App.Qh_ui_acs
                                Case Else
                            End Select

                            ' Only FABBISOGNO reaches this line, because other criteria leave
                            ' Qw_Tot at 0.
                            App.Mill_acs = (1000 * q_ui_acs) / Qw_Tot

                        End If

                        If Qc_Tot > 0 AndAlso Not datiGenerali.Criterio_ServizioC = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI Then

                            q_ui_cle = 0
                            Select Case datiGenerali.Criterio_ServizioC
                                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                                    q_ui_cle = App.Qh_ui_cle
                                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA
                                    q_ui_cle = App.PotenzaInstallataC
                            End Select

                            App.Mill_cle = (1000 * q_ui_cle) / Qc_Tot

                        End If

                        ' With MILLESIMI_NOTI, or a zero total, Mill_ve keeps its existing value.
                        If Qv_Tot > 0 AndAlso Not datiGenerali.Criterio_ServizioV = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI Then

                            q_ui_ve = 0
                            Select Case datiGenerali.Criterio_ServizioV
                                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                                    q_ui_ve = App.Qh_ui_ve
                                Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_PORTATA
                                    q_ui_ve = App.PortataV

                            End Select
                            App.Mill_ve = (1000 * q_ui_ve) / Qv_Tot

                        End If

                    Next

                Next


            End If

        End If

        ' Calcolo millesimi totali
        For Each Ed In edifici
            ' Reset before summing so that repeated calls do not accumulate.
            Ed.MillTotH = 0
            Ed.MillTotW = 0
            Ed.MillTotC = 0
            Ed.MillTotV = 0
            For Each App In Ed.Appartamenti

                ' Non-climatised units get zero shares in every branch, including values copied
                ' from Millesimi.
                If App.Tipo = Appartamento.E_TIPO.NON_CLIMATIZZATA Then
                    App.Mill_cli = 0
                    App.Mill_acs = 0
                    App.Mill_cle = 0
                    App.Mill_ve = 0
                End If

                ' Shares are computed against condominium-wide totals, so each building total is
                ' that building's portion of 1000. For example, two identical buildings get 500
                ' each.
                Ed.MillTotH = Ed.MillTotH + App.Mill_cli
                Ed.MillTotW = Ed.MillTotW + App.Mill_acs
                Ed.MillTotC = Ed.MillTotC + App.Mill_cle
                Ed.MillTotV = Ed.MillTotV + App.Mill_ve
            Next
        Next


    End Sub

    Public Sub Calcolo_Previsionale()
        ' NuovaNorma selects the 2018 forecast calculation. Otherwise the 2013 calculation runs.
        If Me.NuovaNorma Then Calcolo_Previsionale_2018() Else Calcolo_Previsionale_2013()
    End Sub

#End Region

End Class
End Namespace
