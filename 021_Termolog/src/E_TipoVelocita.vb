''' <summary>
''' How a distribution branch's pump or fan coil runs, as the auxiliaries panel's combo lists it
''' (ctrIMPIANTO_Distribuzione_FabbEl; cmbTipoVelocita / cmbTipoVelocita_tr keep the index):
''' constant speed (continuous at constant flow) or variable speed (variable flow). The UNI/TS 11300
''' calculation takes FV = 1 for the first and the auxiliaries' load factor for the second.
''' </summary>
Public Enum E_TipoVelocita
    VelocitaCostante = 0
    VelocitaVariabile = 1
End Enum
