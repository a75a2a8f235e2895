' Stand-in for LOGICAL_Strumenti.clGlobal.Font (the object it gives): the maker's font families, here the system's sans serif.
Public NotInheritable Class FontProgramma
    Public ReadOnly Property Swis_Lt_BT As FontFamily = FontFamily.GenericSansSerif
End Class
