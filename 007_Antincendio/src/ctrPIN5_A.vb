''' <summary>
''' Defines a public class whose body declares no members or behavior.
''' </summary>
Public Class ctrPIN5_A

End Class
