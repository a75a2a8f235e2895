' Written from the caller (021's ctrImpianto_Wizard_H_New): the regulation a new heating branch gets, as
' the index of the regulation-type combo (ctrZONA_Regolazione's cmbTipoRegolazione_11300: 1 is "Solo di zona").
Partial Public Class clDati
    Public Enum E_REGOLAZIONE
        ZONALE_XPb_PRES = 1
    End Enum
End Class
