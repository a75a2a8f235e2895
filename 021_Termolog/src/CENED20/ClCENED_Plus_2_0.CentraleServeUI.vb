Imports TERMOLOG.Archivi

Namespace CENED20
Partial Public Class ClCENED_Plus_2_0
    ''' <summary>
    ''' True when the plant serves the unit guidUI: one of the unit's zones uses the plant's heating, hot
    ''' water or cooling system in the state given for that service (the rule of cl_CentraleTermica.ServeUI,
    ''' with the states of the CENED export). A unit not in the building is served by no plant.
    ''' </summary>
    Public Shared Function CentraleServeUI(guidUI As String, cen As cl_CentraleTermica, prog As clProgetto,
                                           statoH As String, statoW As String, statoC As String) As Boolean
        Dim ui As Edificio.UnitàImmobiliare = ClGlobal.edificio.UnitàImmobiliari.Find(guidUI)
        If ui Is Nothing Then Return False
        Dim zone As New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
        zone.RetrieveFromDB(Nothing, Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, ClGlobal.edificio, guidUI, False, False, False)
        If cen.Serve_H AndAlso ui.Get_Utilizza_Un_SI_H(zone, cen.GUID_SI_H, statoH) Then Return True
        If cen.Serve_W AndAlso ui.Get_Utilizza_Un_SI_W(zone, cen.GUID_SI_W, statoW) Then Return True
        If cen.Serve_C AndAlso ui.Get_Utilizza_Un_SI_C(zone, cen.GUID_SI_C, statoC) Then Return True
        Return False
    End Function
End Class
End Namespace
