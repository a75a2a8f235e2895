' Members of the main window that the pieces call and no piece holds: the export handlers of the
' ribbon's "Esportare" menus, written from their callers (frmTermolog.StampaDocumento's choice through EsportaCENED: OK = CEER,
' Yes = CENED+2.0) and the export code that exists (ClCENED_Plus_2_0.EsportaAPE).
Imports TERMOLOG.Archivi
Imports TERMOLOG.CENED20

Partial Public Class frmTermolog

    ''' <summary>CENED+2.0 export: the certificate XML of the last calculation, as frmTermolog.CalcoloCENED2 writes it.</summary>
    Private Sub btnConfronta_Esportare_CENED20_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfronta_Esportare_CENED20.Click, btnCalcolo_Esportare_CENED20.Click, btnStampa_Esportare_CENED20.Click
        ClCENED_Plus_2_0.EsportaAPE(False, Me, True, True)
    End Sub

    ''' <summary>CEER export: no code in the program writes the CEER XML, so the user is told it is not available.</summary>
    Private Sub btnConfronta_Esportare_CEER_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfronta_Esportare_CEER.Click, btnCalcolo_Esportare_CEER.Click, btnStampa_Esportare_CEER.Click
        MsgBox("L'esportazione XML per il CEER non è disponibile in questa versione.", MsgBoxStyle.Information, "CEER")
    End Sub

End Class
