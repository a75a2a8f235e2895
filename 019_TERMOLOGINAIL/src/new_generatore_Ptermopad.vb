''' <summary>
''' Declares a public class with no members or behaviour.
''' </summary>
Public Class new_generatore_Ptermopad

End Class
