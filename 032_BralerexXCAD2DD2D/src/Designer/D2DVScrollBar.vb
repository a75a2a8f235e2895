Option Strict On
Imports System.Math
Imports System.Windows.Forms

Namespace Designer

    Public Class D2DVScrollBar
        Inherits VScrollBar

#Region "Methods"

        ''' <summary>
        ''' Imposta il minimo ed il massimo della barra di scorrimento
        ''' </summary>
        ''' <param name="piMin">Min value</param>
        ''' <param name="piMax">Max value</param>
        ''' <param name="piScrollFactor">Scroll factor</param>
        Public Sub SetScrollBarValue(ByVal piMin As Integer, ByVal piMax As Integer, ByVal piScrollFactor As Single)
            ' A zero or negative range leaves the previous bounds and LargeChange as they were.
            If (piMax - piMin) <= 0 Then Exit Sub
            Dim iLargeChange As Integer = CInt((piMax - piMin) * piScrollFactor)
            Minimum = piMin
            ' The offset makes piMax the top Value reachable by scrolling. For min 0, max 500 and
            ' factor 0.2, LargeChange is 100 and Maximum is 599.
            Maximum = piMax + iLargeChange - 1
            LargeChange = iLargeChange
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' L'imposta e legge il percentuale del valore corrente rispetto al valore massimo della barra di scorrimento
        ''' </summary>
        Public Property CurrentValue() As Integer
            Get
                If Value = 0 Then Return 0
                ' This is a percent of Maximum - LargeChange + 1, so Value 300 of 600 gives 50.
                ' Convert.ToInt32 rounds halves to even.
                Return Convert.ToInt32((Value * 100) / (Maximum - LargeChange + 1))
            End Get
            Set(ByVal piPercentValue As Integer)
                SetPercentValue(piPercentValue)
            End Set
        End Property

        ''' <summary>
        ''' L'imposta il percentuale del valore corrente rispetto al valore massimo della barra di scorrimento
        ''' </summary>
        ''' <param name="piPercentValue">Percent value (0 - 100)</param>
        Private Sub SetPercentValue(ByVal piPercentValue As Integer)
            Try
                If piPercentValue < 0 Then
                    Value = 0
                ElseIf piPercentValue > 100 Then
                    Value = Maximum
                Else
                    Value = Convert.ToInt32((piPercentValue * (Maximum - LargeChange + 1)) / 100)
                End If
            Catch ex As Exception
                ' The original exception type is lost, and only its message is carried on.
                Throw New Exception("D2DHScrollBar.SetPercentValue: " & ex.Message)
            End Try
        End Sub

#End Region

    End Class

End Namespace
