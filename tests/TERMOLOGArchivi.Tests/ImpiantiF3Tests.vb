Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

Public Class ImpiantiF3Tests

    <Fact> Sub Sistema_di_riscaldamento_per_posizione()
        Dim sistemi As New cl_Collezione_SistemaImpiantistico_H
        Dim primo As New cl_SistemaImpiantistico_H, secondo As New cl_SistemaImpiantistico_H
        sistemi.Add(primo)
        sistemi.Add(secondo)
        Dim s As cl_SistemaImpiantistico_H = sistemi(1)
        Assert.Same(secondo, s)
    End Sub

    Private Shared Function Pdc(utilizzo As Generatore.E_UTILIZZO, tipo As Generatore.E_TIPO_POMPA_CALORE, potenza As Double) As Generatore
        Return New Generatore With {.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE, .Utilizzo = utilizzo, .PompaCalore_Tipo = tipo, .PotenzaTarga = potenza}
    End Function

    <Fact> Sub Pompe_di_calore_del_wizard_per_servizio_tipo_e_potenza()
        Dim adatta = Pdc(Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO, Generatore.E_TIPO_POMPA_CALORE.COMPRESSIONE, 12)
        Dim archivio As New clCollezioneGeneratori From {
            adatta,
            Pdc(Generatore.E_UTILIZZO.RISCALDAMENTO, Generatore.E_TIPO_POMPA_CALORE.COMPRESSIONE, 12),
            Pdc(Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO, Generatore.E_TIPO_POMPA_CALORE.ASSORBIMENTO, 12),
            Pdc(Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO, Generatore.E_TIPO_POMPA_CALORE.COMPRESSIONE, 500),
            New Generatore With {.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE, .Utilizzo = Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO}}
        Dim scelte = archivio.GetGeneratori_PDC(False, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC, False, False, False, 0, 100)
        Assert.Same(adatta, Assert.Single(scelte))
    End Sub

End Class
