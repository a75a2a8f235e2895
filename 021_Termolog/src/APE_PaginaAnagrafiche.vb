' Groups the people linked to the certificate: each role is a single clAnagrafica left Nothing
' until set, while owners are grouped per unit through APE_ProprietariUnita.
Imports TERMOLOG.Archivi.Elementi

Public Class APE_PaginaAnagrafiche
    Public proprietari As New List(Of APE_ProprietariUnita)
    Public amministratore As clAnagrafica
    Public responsabile As clAnagrafica
    Public progArchitettonico As clAnagrafica
    Public progElettrico As clAnagrafica
    Public progMeccanico As clAnagrafica
    Public progImpianti As clAnagrafica
    Public dirLavori As clAnagrafica
    Public costruttore As clAnagrafica
End Class
''' <summary>
''' One unit's owners, keyed by the GUIDUnita string; the owner list starts empty.
''' </summary>
Public Class APE_ProprietariUnita
    Public proprietari As New List(Of clAnagrafica)
    Public GUIDUnita As String
End Class
