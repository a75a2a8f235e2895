Option Strict On
Imports System.Math
Imports System.Windows.Forms

Namespace Designer

    Public Class D2DHScrollBar
        Inherits HScrollBar

#Region "Methods"

        ''' <summary>
        ''' Imposta il minimo ed il massimo della barra di scorrimento
        ''' </summary>
        ''' <param name="piMin">Min value</param>
        ''' <param name="piMax">Max value</param>
        ''' <param name="piScrollFactor">Scroll factor</param>
        Public Sub SetScrollBarValue(ByVal piMin As Integer, ByVal piMax As Integer, ByVal piScrollFactor As Single)
            ' The top is raised by LargeChange - 1 because scrolling only reaches Maximum -
            ' LargeChange + 1. For min 0, max 1000 and factor 0.1, LargeChange is 100, Maximum is
            ' 1099, and the top reachable Value is 1000.
            Dim liLargeChange As Integer = CInt((piMax - piMin) * piScrollFactor)
            Minimum = piMin
            Maximum = piMax + liLargeChange - 1
            LargeChange = liLargeChange
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' L'imposta e legge il percentuale del valore corrente rispetto al valore massimo della barra di scorrimento
        ''' </summary>
        Public Property CurrentValue() As Integer
            Get
                Try
                    If Value = 0 Then Return 0
                    ' This is a percent of the top reachable value, so Value 250 of 1000 gives 25.
                    ' When Value is 0, the line above returns before any division.
                    Return Convert.ToInt32((Value * 100) / (Maximum - LargeChange + 1))
                Catch ex As Exception
                    ' Only the message is kept. The original exception type is not passed on.
                    Throw New Exception("D2DHScrollBar.CurrentValue: " & ex.Message)
                End Try
            End Get
            Set(ByVal piPercentValue As Integer)
                SetValue(piPercentValue)
            End Set
        End Property

        ''' <summary>
        ''' L'imposta il percentuale del valore corrente rispetto al valore massimo della barra di scorrimento
        ''' </summary>
        ''' <param name="piPercentValue">Percent value (0 - 100)</param>
        Private Sub SetValue(ByVal piPercentValue As Integer)
            Try
                If piPercentValue < 0 Then
                    Value = 0
                ElseIf piPercentValue > 100 Then
                    Value = Maximum
                Else
                    ' '/' yields a Double, so Convert.ToInt32 rounds instead of truncating, with
                    ' halves going to even.
                    Value = Convert.ToInt32((piPercentValue * (Maximum - LargeChange + 1)) / 100)
                End If
            Catch ex As Exception
                Throw New Exception("D2DHScrollBar.SetValue: " & ex.Message)
            End Try
        End Sub

#End Region

    End Class

End Namespace
