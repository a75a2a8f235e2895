''' <summary>
''' Declares the public class ctrPIN1_B with no members defined here.
''' </summary>
Public Class ctrPIN1_B

End Class
