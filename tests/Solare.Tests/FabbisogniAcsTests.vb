Imports TERMOLOG.Solare
Imports Xunit

' The hot-water needs dialog (Pannello > Fabbisogni) of the thermal window.
Public Class FabbisogniAcsTests

    ' The dialog opens (its table of temperatures and efficiencies had no column count, and Mono's layout threw in its
    ' constructor): 120 m2 of apartments in the 50-200 m2 band typed in and confirmed give the monthly table, with the
    ' calculated need chosen, Vw = 1.067 * 120 + 36.67 l/day at 40 - 15 °C, through ηer 0.95 and ηd 0.926 (a new
    ' project's system type 1), in January 1.162 * Vw * 25 * 31 / 1000 / 0.95 / 0.926 = 168.6 kWh.
    <Fact>
    Public Sub FabbisogniDialogFillsTheMonthlyTable()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim campo = Function(f As Object, nome As String) f.GetType().GetProperty(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Dim aperto = False
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If TypeOf d Is frmACS_11328_11300 Then
                                       aperto = True
                                       d.Controls.Find("txtSTotApp_2014", True)(0).Text = "120"
                                       CType(d.Controls.Find("RadioApp50_200_2014", True)(0), RadioButton).Checked = True
                                       CType(d.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                   Else
                                       d.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            Using f As New frmSolareTermico_11328_11300("*.slrx", TERMOLOG.Strumenti.Programma.Nome_db(), cartella, cartella)
                f.Show()
                Application.DoEvents()
                CType(campo(f, "cmbACS"), ComboBox).SelectedIndex = 1
                f.GetType().GetMethod("btnPannello_Fabbisogni_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
                Assert.True(aperto)
                Dim tabella = CType(campo(f, "CtrDatiAnnualiACS1"), ctrDatiAnnuali)
                Dim atteso = 1.162 * (1.067 * 120 + 36.67) * 25 * 31 / 1000 / 0.95 / 0.926
                Assert.Equal(atteso, tabella.Valori(0), 1)
            End Using
        Finally
            t.Dispose()
        End Try
    End Sub
End Class
