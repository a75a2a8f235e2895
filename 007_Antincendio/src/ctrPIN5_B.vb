''' <summary>
''' Declares the public class ctrPIN5_B, with no members defined here.
''' </summary>
Public Class ctrPIN5_B

End Class
