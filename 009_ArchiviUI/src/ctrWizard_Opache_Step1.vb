''' <summary>
''' Declares the class and adds no members, fields or behavior here.
''' </summary>
Public Class ctrWizard_Opache_Step1

End Class
