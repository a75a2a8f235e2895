''' <summary>
''' The fingerprint of this computer, as the licence activation computes it (Obrerel.Abilitazione32.Soft_Activate).
''' </summary>
Public Class FingerPrint

    Public Shared ReadOnly Property Value As String
        Get
            Return Obrerel.Abilitazione32.Soft_Activate.getFingerPrint()
        End Get
    End Property

End Class
