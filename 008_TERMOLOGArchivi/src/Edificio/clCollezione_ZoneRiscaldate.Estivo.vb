Namespace Edificio

    Partial Public Class clCollezione_ZoneRiscaldate

        ''' <summary>
        ''' The loaded zones of the real-estate unit with this GUID, as a collection of the same project (named by 021's
        ''' mean-U window; written on Get_Zone_DiUI).
        ''' </summary>
        Public Function Estrai_Zone_DiUI(ByVal guidUI As String) As clCollezione_ZoneRiscaldate
            Dim coll As New clCollezione_ZoneRiscaldate(progettocorrente, folderTemp, StoCalcolando_DIAGNOSI)
            coll.AddRange(Get_Zone_DiUI(guidUI))
            Return coll
        End Function

        ''' <summary>
        ''' Loads the zones of the current report database as RetrieveFromDB does (no connection of the caller), then keeps
        ''' only the cooled ones (boolRaffrescamentoPresente): the zones of the design cooling-load calculation (named by
        ''' 021's summer loads, whose list is ZoneRiscaldate_conRAFF).
        ''' </summary>
        Public Sub RetrieveFromDB_CalcoloProgetto_C(ByVal filtro As E_FILTRO, ByVal edificio As Edificio, Optional ByVal guid As String = "",
                                                    Optional ByVal recuperaAncheLocali As Boolean = False, Optional ByVal recuperaAncheDispersioni As Boolean = False)
            RetrieveFromDB(Nothing, filtro, edificio, guid, recuperaAncheLocali, recuperaAncheDispersioni)
            Me.RemoveAll(Function(z) Not z.boolRaffrescamentoPresente)
        End Sub

    End Class

End Namespace
