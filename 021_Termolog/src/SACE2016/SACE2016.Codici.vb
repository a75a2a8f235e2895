Namespace SACE2016
' Code lists of the Emilia-Romagna certificate schema that the certificate writer (SACECertificato2016) names: the
' schema's numeric codes (ItemN is the code N); the Cert2016Tipo_* lists in the order the writer lists them.

''' <summary>Fuel code of a generator.</summary>
Public Enum TypefuelType
    Item0 = 0
    Item1 = 1
    Item2 = 2
    Item3 = 3
    Item4 = 4
    Item5 = 5
    Item6 = 6
    Item7 = 7
    Item8 = 8
    Item9 = 9
End Enum

''' <summary>Source of a generator's efficiency value.</summary>
Public Enum typeFonteRendimento
    Item0 = 0
End Enum

''' <summary>Energy source code of a heat pump.</summary>
Public Enum Pompaetipo
    Item0 = 0
    Item1 = 1
    Item2 = 2
    Item3 = 3
End Enum

''' <summary>Type code of a chiller.</summary>
Public Enum TypeMacchinaTipologia
    Item0 = 0
    Item1 = 1
    Item2 = 2
    Item3 = 3
    Item4 = 4
End Enum

''' <summary>Type code of a heat pump.</summary>
Public Enum TypepdctType
    Item0 = 0
    Item1 = 1
    Item2 = 2
    Item3 = 3
    Item4 = 4
End Enum

''' <summary>Engine type code of a cogeneration unit.</summary>
Public Enum TypeMotoreTipo
    Item0 = 0
    Item1 = 1
    Item2 = 2
End Enum

''' <summary>Kind of an opaque surface.</summary>
Public Enum Cert2016Tipo_Opaca
    VerticaleOrizzontaleInferiore = 0
    Basamento = 1
    Copertura = 2
    VerticaleOrizzontaleSuperiore = 3
End Enum

''' <summary>Colour of an opaque surface's outer face.</summary>
Public Enum Cert2016Tipo_ColoreSuperficie
    Chiaro = 0
    Medio = 1
    Scuro = 2
End Enum

''' <summary>Source of a transmittance value: the order of the opaque element's calculation-type combo (cmbTipoCalcolo_SelectedIndex is written as it is).</summary>
Public Enum Cert2016Tipo_Fonte
    Progettistacondocumentazione = 0
    DatiLetteratura = 1
End Enum

''' <summary>Category of a thermal bridge: the codes the extended-certificate import reads back (0 roofs ... 8 floors on crawl space).</summary>
Public Enum Cert2016Tipo_PonteTermico
    PT_COPERTURE = 0
    PT_BALCONI = 1
    PT_ANGOLI = 2
    PT_PAVIMENTAZIONE = 3
    PT_PARETEINTERNA = 4
    PT_PAVIMENTAZIONEONTERRATO = 5
    PT_PILASTRI = 6
    PT_SERRAMENTI = 7
    PT_VESPAIO = 8
End Enum
End Namespace
