' Warns when a mixed air-water plant delivers too little emitter power to a zone, and lets the
' user answer yes or no. TestFintoMisto walks the active plants of the current-state configuration
' and keeps only those with a UTA whose heating or cooling systems are mixed. For each zone it
' then sums the design power of that plant's active branches. The buttons set DialogResult and
' close the form, and closing stores the checkbox state in My.Settings.
Imports TERMOLOG.Archivi

Public Class frmAlertFintoMisto
    ''' <summary>
    ''' Funzioen di test degli impianti del progetto ( solo canale serve_C e serve_H)
    ''' Con impianto aerulico Misto
    ''' Si mette in allerta se una sola zona ha una potenza all'emettitore minore di 200 Watt
    ''' </summary>
    ''' <returns>True allerta</returns>
    Public Shared Function TestFintoMisto(Optional GUID_UI As String = "") As Boolean
        ' Any runtime error is skipped and execution moves on to the next statement, so the
        ' function still returns whatever IsMisto holds at that point.
        On Error Resume Next

        Dim IsMisto As Boolean = False

        ' An empty GUID or the building's own GUID means all zones are checked; any other value
        ' limits the scan to the zone whose GUIDUI_ZR matches it.
        Dim GuardoSoloUnaZona = Not String.IsNullOrEmpty(GUID_UI) AndAlso GUID_UI <> ClGlobal.edificio.GUID

        ' Caches loaded zones by id, so Recupera_Ramificazioni_2013 runs once per zone even when
        ' several plants are examined.
        Dim dictTempLastZR As New Dictionary(Of Integer, Archivi.Edificio.clZonaRiscaldata_11300)
        For Each als In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
            If als.Serve_H Then If als.Tipologia_SI_H(ClGlobal.edificio) <> 0 Then Continue For
            If als.Serve_C Then If als.Tipologia_SI_C(ClGlobal.edificio) <> 0 Then Continue For


            'Trovata Cenntrale termica UTA
            If als.boolUTA Then
                'solo  in questo caso l'impianto è accoppiato
                Dim uta = ClGlobal.edificio.UTA.Find(als.GUID_UTA)

                If uta.Serve_H Then
                    Dim si = ClGlobal.edificio.SistemiImpiantistici_H.Find(uta.GUID_SI_H)

                    ' A heating system that is not mixed air-water ends the check for this plant.
                    If si.Aeraulico_bool_ImpiantoMistoAriaAcqua = False Then Continue For
                End If

                If uta.Serve_C Then
                    Dim si = ClGlobal.edificio.SistemiImpiantistici_C.Find(uta.GUID_SI_C)

                    If si.Aeraulico_bool_ImpiantoMistoAriaAcqua = False Then Continue For
                End If

                ' The total restarts for each zone.
                Dim PotenzaTot As Double = 0

                ' Zones are indexed from 1 to gb_numZone inclusive.
                For idZona As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                    Dim Proprieta_ZR = ClGlobal.prog.IstanzaProprieta.gb_Zone(idZona)

                    If GuardoSoloUnaZona AndAlso Proprieta_ZR.GUIDUI_ZR <> GUID_UI Then Continue For

                    Dim lastZR As Archivi.Edificio.clZonaRiscaldata_11300
                    If dictTempLastZR.ContainsKey(Proprieta_ZR.id) Then
                        lastZR = dictTempLastZR(Proprieta_ZR.id)
                    Else
                        lastZR = New Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                        lastZR.Id = Proprieta_ZR.id
                        lastZR.Recupera_Ramificazioni_2013()

                        dictTempLastZR.Add(Proprieta_ZR.id, lastZR)
                    End If

                    Proprieta_ZR = Nothing

                    PotenzaTot = 0
                    ' Without this flag, a zone with no active branches of this plant would sum to
                    ' 0 W and wrongly raise the alert.
                    Dim ZonaServita As Boolean = False

                    If als.Serve_H Then
                        For Each ram In lastZR.Get_Ramificazioni_H_Attive_Di_Un_SI_H(als.GUID_SI_H, "STATODIFATTO")


                            ' Heating and cooling branches add into one total; for example, 120 W
                            ' of heating plus 90 W of cooling gives 210 W, which does not raise
                            ' the alert.
                            PotenzaTot += ram.Fi_des
                            ZonaServita = True
                        Next
                    End If

                    If als.Serve_C Then
                        For Each ram In lastZR.Get_Ramificazioni_C_Attive_Di_Un_SI_C(als.GUID_SI_C, "STATODIFATTO")


                            PotenzaTot += ram.Fi_des
                            ZonaServita = True
                        Next
                    End If

                    ' The limit applies to each served zone on its own, e.g. one zone with 170 W
                    ' raises the alert. The first hit ends the scan.
                    If ZonaServita AndAlso PotenzaTot < 200 Then
                        IsMisto = True
                        Exit For
                    End If
                Next

                ' Leaves the plant loop as well once a zone has raised the alert.
                If IsMisto Then Exit For
            End If
        Next

        ' True as soon as one served zone is below 200 W; False when no plant qualifies or every
        ' served zone reaches the limit.
        Return IsMisto
    End Function

    Private Sub frmAlertFintoMisto_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.Closing
        On Error Resume Next
        ' The setting stores the opposite of chkMostra, and it is saved on every close, including
        ' closes made through the Yes and No buttons.
        My.Settings.AlertFintoMisto = Not chkMostra.Checked
        My.Settings.Save()
    End Sub

    Private Sub LinkTuttAria_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkTuttAria.LinkClicked
        On Error Resume Next
        ' Opens the page through the shell's default handler; if that fails, the error is ignored.
        System.Diagnostics.Process.Start("http://www.support-portal.example/single_faq.aspx?id=1422&q=java&g=termolog")
    End Sub

    Private Sub LinkMisto_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkMisto.LinkClicked
        On Error Resume Next
        System.Diagnostics.Process.Start("http://www.support-portal.example/single_faq.aspx?id=1421&q=java&g=termolog")
    End Sub

    Private Sub Si_Button_Click(sender As Object, e As EventArgs) Handles Si_Button.Click
        ' The caller of ShowDialog reads Yes or No from this value after the form closes.
        DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub No_Button_Click(sender As Object, e As EventArgs) Handles No_Button.Click
        DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
End Class
