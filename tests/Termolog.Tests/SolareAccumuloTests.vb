Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

' A solar plant whose storage is missing is set up without storage, and a cooling-only tank gains heat.
Public Class SolareAccumuloTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i86c_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact> Sub Solare_termico_con_accumulo_mancante_senza_accumulo()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim calc As New cl11300(edi, p, d, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        Dim solare As New TERMOLOG.Archivi.Solare.clSolare("", "", d, False, True)
        calc.Setta_istanzaSolareTermico_2013(solare, New cl_SolareTermico With {.boolServoH = False, .boolServoW = True, .GUID_ACCUMULO = "nessuno"})
        Assert.Equal(1, solare.cmbTipoDiSistema)
    End Sub

    <Fact> Sub Accumulo_solo_raffrescamento_perdita_positiva()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim acc As New cl_Accumulo(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) With {.GUID = "A1", .GUID_SI_C = "C1", .Kboll = 2, .Teta_s = 7}
        acc.outTETA.Teta_a(6) = 25
        edi.Accumuli.Add(acc)
        Dim si As New cl_SistemaImpiantistico_C With {.GUID = "C1"}
        si.outDURATA.Durata_RAFFRESCAMENTO(6) = 100

        Dim calc As New cl11300_2017(String.Empty, edi, p, d, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        calc.SistemiImpiantistici_C = New cl_Collezione_SistemaImpiantistico_C
        calc.SistemiImpiantistici_C.Add(si)
        GetType(cl11300_2017).GetMethod("Epix5_C_Accumulo_Perdite_e_Recuperi", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(calc, Nothing)

        ' 2 × (25 − 7) × 100: the warm room heats the cold tank, which adds to the system's demand
        Assert.Equal(3600.0, acc.outC.Ql_s(6), 3)
        Assert.Equal(3600.0, si.outACC.Ql_s(6), 3)
    End Sub

End Class
