' ctrSELEZIONE_Strutture.StampaRaggruppa strips clPercorsi.Prefisso from a tree node's name. Every node of the
' structure trees that is not a structure has a name starting with "&&&" (projects "&&&K", folders "&&&SE"...:
' ctrSELEZIONE_Strutture.MouseCerca and .19 test for it), so that is the prefix.
Friend NotInheritable Class clPercorsi
    Public Const Prefisso As String = "&&&"
End Class
