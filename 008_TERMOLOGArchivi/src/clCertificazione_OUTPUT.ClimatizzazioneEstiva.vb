Partial Public Class clCertificazione_OUTPUT
    ''' <summary>
    ''' True when the certified building or unit has summer climatisation: the project is not flagged as
    ''' having no cooling plant and at least one zone with cooling belongs to it (for the whole building,
    ''' or an empty GUID, any zone assigned to a unit). Any error is logged and read as no cooling.
    ''' </summary>
    Public Function HaClimatizzazioneEstiva(prog As clProgetto) As Boolean
        Try
            If prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then Return False
            If String.IsNullOrEmpty(GUID_Certificazione) OrElse InteroEdificio Then
                Return prog.IstanzaProprieta.gb_Zone.Where(Function(x) x.GUIDUI_ZR <> "" AndAlso Not x.RAFFassente).Count > 0
            End If
            Return prog.IstanzaProprieta.gb_Zone.Where(Function(x) x.GUIDUI_ZR = GUID_Certificazione AndAlso Not x.RAFFassente).Count > 0
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function
End Class
