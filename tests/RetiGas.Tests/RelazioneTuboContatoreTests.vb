Imports System.IO
Imports Nevron.Diagram
Imports TERMOLOG.RetiGas
Imports Xunit

' The gas-network jobs that were mended, as a user meets them.
Public Class RelazioneTuboContatoreTests
    Shared Sub New()
        ' the archive and the templates, as the main tests' start steps put them in the user's folder
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(RetiGasTests).TypeHandle)
    End Sub

    ''' <summary>The parameters window confirmed as it opens, then contatore - tubo di 2 m - apparecchio del tipo dato.</summary>
    Private Shared Function Rete(frm As frmMAIN, tipo As String, ByRef tubo As tTubo) As tCaldaia
        Using w As New frmWizard With {.gas = Tools.DefaultGas}
            w.Show()
            CType(w.AcceptButton, Button).PerformClick()
        End Using
        Dim sc As NShape = frm.AggiungiElemento("tContatore", 50, 50)
        Dim su As NShape = frm.AggiungiElemento(tipo, 250, 50)
        CType(sc.Tag, tContatore).vlim = 5 : CType(sc.Tag, tContatore).pressioneErogazione = 20
        tubo = frm.Collega(sc, su).Tag
        tubo.autolunghezza = False : tubo.Lunghezza = 2
        Return su.Tag
    End Function

    <Fact> Public Sub Relazione11528_ApparecchioGenerico_ScriveLaSuaPotenza()
        Dim cartella As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)).FullName
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Using frm As New frmMAIN
            Dim tubo As tTubo = Nothing
            Dim u As tCaldaia = Rete(frm, "tUtilizzatore", tubo)
            u.potenza_utilizzatore = 24 : u.minPres = 17 : u.dPMax = 1
            CType(frm.Calcola().Single.Tag, tContatore).gas.UNI7129 = False
            Dim testo As String = File.ReadAllText(frm.Relazione(cartella))
            ' the check's table: route, appliance, its power, flow rate
            Assert.Contains(u.Nome & vbTab & "24,00" & vbTab & Format(u.Q, "0.00"), testo)
        End Using
    End Sub

    <Fact> Public Sub Tubo_Annulla_LasciaMaterialiESerie()
        Using frm As New frmMAIN
            Dim tubo As tTubo = Nothing
            Rete(frm, "tCaldaia", tubo)
            Dim serieRame As String = tubo.famRame, polietilene As Boolean = tubo.polietilene
            Assert.False(tubo.rame)
            Assert.NotEmpty(serieRame)
            Using f As New frmTubo(tubo)
                f.Show()
                CType(f.Controls.Find("chkPVC", True).Single, CheckBox).Checked = Not tubo.polietilene
                CType(f.Controls.Find("btnAnnulla", True).Single, Button).PerformClick()
            End Using
            Assert.Equal(serieRame, tubo.famRame)
            Assert.Equal(polietilene, tubo.polietilene)
        End Using
    End Sub

    <Fact> Public Sub Contatore_PressioneVuota_NonPrendeLaVelocita()
        Dim ctr As New tContatore(Nothing, New c_gas) With {.vlim = 5, .pressioneErogazione = 20, .P2 = 20}
        Using frm As New frmContatore(ctr)
            frm.Show()
            frm.Controls.Find("txtPressione", True).Single.Text = ""
            CType(frm.Controls.Find("OK_Button", True).Single, Button).PerformClick()
        End Using
        Assert.Equal(20, ctr.pressioneErogazione)
        Assert.Equal(20, ctr.P2)
    End Sub
End Class
