Namespace Entities
''' <summary>
''' La classe Swapper serve per scambiare due determinati oggetti di tipo T
''' </summary>
''' <remarks></remarks>
Public Class Swapper(Of T)
#Region "Metodi Pubblici"
    ''' <summary>
    ''' List items passed here are properties. VB copies them back after the call, so the swap
    ''' persists.
    ''' </summary>
    Public Sub Swap(ByRef X As T, ByRef Y As T)
        Try
            Dim Temp As T
            Temp = X
            X = Y
            Y = Temp
        Catch ex As Exception
            Throw New Exception("Swapper.Swap: " & ex.Message)
        End Try
    End Sub

#End Region

End Class
End Namespace
