' A typed list of clRipristino items that adds no members beyond List(Of clRipristino).
Imports DevComponents.DotNetBar
Imports System.Windows.Forms

Public Class clCollezioneRipristino
    Inherits List(Of clRipristino)
End Class
