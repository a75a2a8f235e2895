Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Computi
Imports Xunit

' Formulas of the take-off wizard, the user quantity in the take-off panel and a saved
' bill of quantities that can no longer be read.
Public Class ComputoFormuleTests

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
    End Sub

    ''' <summary>The cloud stand-in of ComputiTests (one listener on the setting's port), logged in.</summary>
    Private Shared Sub Cloud()
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(ComputiTests).TypeHandle)
        Assert.True(LOGICAL_STR_TeamSystem.CPM.clCPM.Login(7, "mario", "segreta"))
    End Sub

    <Fact> Sub Formula_con_riferimento_a_riga_come_secondo_operando()
        Dim f As New clInterprete(New List(Of String) From {"superficie * 2", "3 + riga(1)"}, New Dictionary(Of String, Single) From {{"superficie", 10}})
        f.interpreta()
        Assert.Equal(23.0F, f.risultato)
    End Sub

    <Fact> Sub Formula_con_valore_assoluto_e_funzione_che_passa_il_valore()
        Dim f As New clInterprete(New List(Of String) From {"abs(dislivello) + qta(porte)"}, New Dictionary(Of String, Single) From {{"dislivello", -4}, {"porte", 1}})
        f.interpreta()
        Assert.Equal(5.0F, f.risultato)
    End Sub

    <Fact> Sub Quantita_utente_tenuta_dal_pannello_QTO_senza_scomposizione()
        Dim d = Path.Combine(Path.GetTempPath(), "qto_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Using f As New Form
            Dim q As New ctrQTO
            f.Controls.Add(q)
            q.New_load(Guid.NewGuid().ToString(), d, 3)
            f.Show()
            ' A row of the wizard (user quantity, no breakdown) opened with a double click.
            q.settaESeleziona(TERMOLOG.Computi.Computi.clQTO.E_QTO.Utente, 12.5, 0, 0, 0, 0)
            Dim valore As Double = -1, formula As String = Nothing
            AddHandler q.okCliccato, Sub(v, tipo, riga, fo)
                                         valore = v : formula = fo
                                     End Sub
            CType(q.Controls.Find("ButtonX1", True)(0), Button).PerformClick()
            Assert.Equal(12.5, valore, 3)
            ' The cloud takes the quantity as the product of the four factors.
            Assert.Equal(12.5, formula.Split("|"c).Aggregate(1.0, Function(p, x) p * CDbl(x)), 3)
        End Using
    End Sub

    <Fact> Sub Computo_salvato_troncato_segnalato_al_caricamento()
        Cloud()
        Dim d = Path.Combine(Path.GetTempPath(), "computi_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Log())
        File.WriteAllLines(Path.Combine(d, "Computo_CIC.txt"), {"DEI2024|01.001| 4|0|&&&&", "DEI2024|01.002| 2.5|0|&&&&"})
        Dim c As New ctrCompilaComputo("Villa Verdi.trm", "Scenario 1|Finestre", d, "", "", "", False) With {.noUI = True}
        c.generaComputoDaTXT(Path.Combine(d, "Computo_CIC.txt"))
        Dim prev = Path.Combine(d, "prev_troncato.xml")
        c.Salva(prev)
        ' The file cut off halfway, as a save interrupted by a crash leaves it.
        Dim testo = File.ReadAllText(prev)
        File.WriteAllText(prev, testo.Substring(0, testo.Length \ 2))
        Dim log = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Log(), "CiC.log")
        Dim prima = If(File.Exists(log), File.ReadAllText(log), "")

        Dim r As New ctrCompilaComputo("Villa Verdi.trm", "Scenario 1|Finestre", d, "", "", "", False) With {.noUI = True}
        r.Carica(prev)
        Assert.Contains("Computo non leggibile: " & prev, File.ReadAllText(log).Substring(prima.Length))
    End Sub
End Class
