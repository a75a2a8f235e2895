''' <summary>
''' Runs the base control setup first, then bounds the dates Data_DICH_IMP accepts.
''' </summary>
Public Class ctrPIN24_A

#Region " Init_Controllo "
  Protected Overrides Sub Init_Controllo()

    MyBase.Init_Controllo()
    Data_DICH_IMP.MinValue = New Date(1990, 1, 1)
    Data_DICH_IMP.MaxValue = New Date(2099, 1, 1)

  End Sub
#End Region
  
End Class
