Imports TERMOLOG.Archivi
Imports Xunit

' CAM 2.4.2 (as the Legge 10 checks) reads H'T and the EP limits of the project from the existing
' state's certificate (record 0).
Public Class CamLegge10Tests

    ' A new building in Verona, one wall of U 0,247 (no ventilation plant): the calculation's project reference-building
    ' pass fills the existing state's EP limits (they stayed 0: that pass was named by a member no pass ran), and H'T
    ' reads the project's effective envelope (without ventilation plant it was never written: the copy went the other way).
    <Fact> Sub HprimoT_e_limiti_EP_del_progetto_per_la_verifica_CAM()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            ClasseApeComuneTests.Calcolato(0.247, comune:="Verona", regione:=TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Veneto, provincia:="VR")
            Dim cert As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ClGlobal.edificio.UnitàImmobiliari(0).GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            cert.CaricaDaXML()
            Assert.Equal(0.247, cert.HprimoT_PRO, 3)
            Assert.True(cert.Ep_invol_H_limite_PRO > 0 AndAlso cert.Ep_invol_C_limite_PRO > 0 AndAlso cert.Ep_gl_Limite_tot_PRO > 0,
                        cert.Ep_invol_H_limite_PRO & " " & cert.Ep_invol_C_limite_PRO & " " & cert.Ep_gl_Limite_tot_PRO)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

End Class
