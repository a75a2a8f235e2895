' Rebuilds the list of flow-rate entries from the given heated zones. It walks every room of every
' zone and looks up that room's ventilation, cooling and heating services. It adds one Portata per
' room when at least one found service has boolHoPortataDiretta set. Each entry is loaded through
' CaricaDatiLocale with the room and its zone.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Namespace CENED20
    Public Class clCollezione_Portate
        Inherits List(Of Portata)

        Public Sub RetrieveFromDB(ByVal Zone As List(Of clZonaRiscaldata_11300))
            On Error Resume Next

            ' The list is cleared first, so repeated calls rebuild it instead of appending
            ' duplicates.
            Me.Clear()

            Dim clVMC As clLocale_Ventilazione_Servizio
            Dim clVMCpdf As clLocale_Ventilazione_Servizio
            Dim clTermico As clLocale_Ventilazione_Servizio
            Dim oPortata As Portata
            For Each Zona In Zone
                For Each locale In Zona.collLocali

                    clVMC = locale.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione)
                    clVMCpdf = locale.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                    clTermico = locale.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)

                    ' Rooms with none of the three services are skipped before any entry is
                    ' created.
                    If clVMC Is Nothing AndAlso clVMCpdf Is Nothing AndAlso clTermico Is Nothing Then Continue For

                    ' Each qualifying room yields exactly one entry, even when two or three of its
                    ' services have a direct flow rate.
                    If (clVMC IsNot Nothing AndAlso clVMC.boolHoPortataDiretta) OrElse _
                        (clVMCpdf IsNot Nothing AndAlso clVMCpdf.boolHoPortataDiretta) OrElse _
                        (clTermico IsNot Nothing AndAlso clTermico.boolHoPortataDiretta) Then

                        oPortata = New Portata
                        oPortata.CaricaDatiLocale(locale, Zona, True, 0)

                        Me.Add(oPortata)
                    End If
                Next
            Next

            clVMC = Nothing
            clVMCpdf = Nothing
            clTermico = Nothing
            oPortata = Nothing
        End Sub

    End Class
End Namespace
