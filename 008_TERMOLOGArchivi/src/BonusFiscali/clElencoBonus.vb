' Holds one clSingoloBonus for each bonus type up to clSingoloBonus.ultimoBonus, and lets a caller
' step through them forward or backward in a loop. When MostraSismaBonus is False, each step skips
' the sisma bonus types by calling itself again.
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports StrutturalLib.StructuralClasses
Imports TERMOLOG.Archivi.clResultSismaBonus
Imports TERMOLOG.Archivi.BonusFiscali

Namespace BonusFiscali
Public Class clElencoBonus
    Inherits List(Of clSingoloBonus)
    Public Sub New()
        For Each Valore As clSingoloBonus.E_TIPO_BONUS In System.Enum.GetValues(GetType(clSingoloBonus.E_TIPO_BONUS))
            ' Types past ultimoBonus are left out; indexing by TipoDiBonus works only because the
            ' kept values run from 0 up without gaps.
            If Valore > clSingoloBonus.ultimoBonus Then Continue For
            Dim bonus As clSingoloBonus = New clSingoloBonus(Valore)
            Me.Add(bonus)
        Next
    End Sub
    Public Property MostraSismaBonus As Boolean = True
    ''' <summary>
    ''' Example: from type 0 the index wraps to ultimoBonus; if that entry is a hidden sisma bonus,
    ''' the call repeats from it and moves back again.
    ''' </summary>
    Public Function getPrevBonus(ByVal bonus As clSingoloBonus) As clSingoloBonus
        Dim index As Integer = bonus.TipoDiBonus
        index -= 1
        If index < 0 Then
            index = clSingoloBonus.ultimoBonus()
        End If
        If Not MostraSismaBonus AndAlso clSingoloBonus.IsSismaBonus(CType(index, clSingoloBonus.E_TIPO_BONUS)) Then
            Return getPrevBonus(Me(index))
        Else
            Return Me(index)
        End If

    End Function

    Public Function getNextBonus(ByVal bonus As clSingoloBonus) As clSingoloBonus
        Dim index As Integer = bonus.TipoDiBonus
        index += 1
        ' From ultimoBonus the index wraps to 0, so stepping forward never runs off the end of the
        ' list.
        If index > clSingoloBonus.ultimoBonus Then
            index = 0
        End If
        If Not MostraSismaBonus AndAlso clSingoloBonus.IsSismaBonus(CType(index, clSingoloBonus.E_TIPO_BONUS)) Then
            Return getNextBonus(Me(index))
        Else
            Return Me(index)
        End If
    End Function
End Class
End Namespace
