Namespace Edificio

    ''' <summary>
    ''' The heated zones' list (continued): the zones of one real-estate unit, as a list of the same project (the checks
    ''' and U/H'T analyses of a unit read it).
    ''' </summary>
    Partial Public Class clCollezione_ZoneRiscaldate

        Public Function Estrai_Zone_DiUI(ByVal guidUI As String) As clCollezione_ZoneRiscaldate
            Dim coll As New clCollezione_ZoneRiscaldate(progettocorrente, folderTemp, StoCalcolando_DIAGNOSI)
            coll.AddRange(Get_Zone_DiUI(guidUI))
            Return coll
        End Function

    End Class

End Namespace
