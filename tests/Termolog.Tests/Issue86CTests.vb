Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

' Issue 86 (C): a solar plant whose storage is missing is set up without storage.
Public Class Issue86CTests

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

End Class
