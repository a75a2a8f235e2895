''' <summary>
''' Written from the caller (021's ctrLeZone_Servizio_C, which copies the pipes of one cooling system's
''' distribution to another): a copied pipe section becomes a section of its own (a new GUID) of the cooling system
''' guidSI, on that system's own distribution (not of a branch or a zone).
''' </summary>
Partial Public Class clTubazione
    Public Sub InizzializzaDatiTubazioniSecondoCircolatore_C(ByVal distribuzione As cl_Distribuzione_SI_Acqua_H_C, ByVal guidSI As String)
        Me.GUID = System.Guid.NewGuid.ToString
        Me.GUID_appartenenza = guidSI
        Me.Servizio_2013 = ClGlobal.E_SERVIZIO.C
        Me.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_SI
        Me.GUID_Ramificazione_2013 = ""
    End Sub
End Class
