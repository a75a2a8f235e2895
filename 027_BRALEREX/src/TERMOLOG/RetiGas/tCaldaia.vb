' Models a gas appliance element that derives its maximum pressure drop from the gas family and
' computes its flow from power and heating value unless the flow is set by hand.
Imports Nevron.Diagram

Namespace TERMOLOG.RetiGas
Public Class tCaldaia
    Inherits tElemento

    Public Hgas As Double
    Public autoPortata As Boolean

    Public potenza_utilizzatore As Double
    Private _portata_utilizzatore As Double

    Public dPMax As Double

    Public minPres As Double

    Public UNI7129 As Boolean

    Public Sub New()

    End Sub

    Public Sub New(Shape As NShape, Optional gas As c_gas = Nothing)
        MyBase.New(Shape, Nothing)
        autoPortata = True
        If gas IsNot Nothing Then
            Dim preG As Integer = 1
            UNI7129 = gas.UNI7129
            If gas.regolatoreAmonte Then
                preG = 2
            End If
            ' Family 1, 2 or 3 gives 0.5, 1 or 2, doubled when regolatoreAmonte is set; any other
            ' family leaves dPMax at 0.
            Select Case gas.famiglia
                Case 1
                    dPMax = 0.5 * preG
                Case 2
                    dPMax = 1 * preG
                Case 3
                    dPMax = 2 * preG
            End Select
        End If
    End Sub


    Public Property portata_utilizzatore As Double
        Get
            ' When autoPortata holds and Hgas is positive, the stored value is ignored; for
            ' example, power 24 and Hgas 9.5 give 3600 × 24 / 9.5 ≈ 9094.7.
            If autoPortata And Hgas > 0 Then
                Return 3600 * potenza_utilizzatore / Hgas
            Else
                Return _portata_utilizzatore
            End If
        End Get
        Set(value As Double)
            _portata_utilizzatore = value
        End Set
    End Property
End Class
End Namespace
