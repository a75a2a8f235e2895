''' <summary>
''' Which junction of a window the wizard draws: the sill (the bridge as drawn), the jamb (turned by -90°) or the lintel
''' (turned by 180°), as frmWizard turns the bridge for each.
''' </summary>
Public Enum E_TIPO_SERRAMENTO
    DAVANZALE = 0
    SPALLA = 1
    ARCHITRAVE = 2
End Enum
