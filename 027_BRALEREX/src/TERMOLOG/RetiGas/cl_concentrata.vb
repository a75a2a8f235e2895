' Describes one localized fitting of a gas line by its kind, finish, threading and diameter data,
' and maps these through a fixed lookup to a loss coefficient k. The coefficient depends on the
' ratio D1r / D2 for bends and reductions and on flags for elbows and tees; Clone copies the
' fields that k reads.
Namespace TERMOLOG.RetiGas
Public Class cl_concentrata
    Implements ICloneable
    ''' <summary>
    ''' Count of identical fittings; coll_concentrate multiplies k by it, so the default of 0 adds
    ''' nothing to the total.
    ''' </summary>
    Public numero As Integer
    Public Enum E_Tipo
        gomito
        curva45
        curva60
        curva90
        T
        restringimento
        rubinetto
        presa
    End Enum

    ''' <summary>
    ''' These defaults describe a threaded elbow, which k rates at 1.5.
    ''' </summary>
    Public tipo As E_Tipo = E_Tipo.gomito
    Public liscia As Boolean = True
    Public filettata As Boolean = True
    Public parallela As Boolean
    Public D1r As Double
    Public D2 As Double


    ''' <summary>
    ''' Each case returns a constant picked from the flags and from D1r / D2. With D2 = 0 and a
    ''' positive D1r the ratio is infinite and lands in the first branch, while 0/0 is NaN, fails
    ''' every comparison and lands in the last branch.
    ''' </summary>
    Public Function k() As Double

        Select Case tipo
            Case E_Tipo.gomito
                ' Elbows depend only on filettata: threaded gives 1.5, otherwise 0.5. Both liscia
                ' and the diameters are ignored.
                If (filettata) Then
                    Return 1.5
                Else
                    Return 0.5
                End If
            Case E_Tipo.curva45
                If (liscia) Then
                    ' A ratio of 5 or more gives the lowest value, 2 or less the middle one, and
                    ' anything in between the highest; for example, D1r = 10 and D2 = 4 give a
                    ' ratio of 2.5 and a result of 0.14.
                    If ((D1r / D2) >= 5.0) Then
                        Return 0.08
                    Else
                        If ((D1r / D2) <= 2.0) Then
                            Return 0.09
                        Else
                            Return 0.14
                        End If
                    End If
                Else
                    If ((D1r / D2) >= 5.0) Then
                        Return 0.16
                    Else
                        If ((D1r / D2) <= 2.0) Then
                            Return 0.19
                        Else
                            Return 0.34
                        End If
                    End If
                End If
            Case E_Tipo.curva60
                If (liscia) Then
                    If ((D1r / D2) >= 5.0) Then
                        Return 0.1
                    Else
                        If ((D1r / D2) <= 2.0) Then
                            Return 0.12
                        Else
                            Return 0.19
                        End If
                    End If
                Else
                    If ((D1r / D2) >= 5.0) Then
                        Return 0.2
                    Else
                        If ((D1r / D2) <= 2.0) Then
                            Return 0.26
                        Else
                            Return 0.46
                        End If
                    End If
                End If
            Case E_Tipo.curva90
                If (liscia) Then
                    If ((D1r / D2) >= 5.0) Then
                        Return 0.1
                    Else
                        If ((D1r / D2) <= 2.0) Then
                            Return 0.14
                        Else
                            Return 0.21
                        End If
                    End If
                Else
                    If ((D1r / D2) >= 5.0) Then
                        Return 0.2
                    Else
                        If ((D1r / D2) <= 2.0) Then
                            Return 0.3
                        Else
                            Return 0.51
                        End If
                    End If
                End If
            Case E_Tipo.restringimento

                ' Thresholds are tested from the top down, so a ratio of 1.5 fails the 2.0, 1.8
                ' and 1.6 tests and returns 0.22, while a ratio of exactly 1.2 or less returns
                ' 0.12.
                If ((D1r / D2) >= 2.0) Then
                    Return 0.35
                Else
                    If ((D1r / D2) > 1.8) Then
                        Return 0.33
                    Else
                        If ((D1r / D2) > 1.6) Then
                            Return 0.29
                        Else
                            If ((D1r / D2) > 1.4) Then
                                Return 0.22
                            Else
                                If ((D1r / D2) > 1.2) Then
                                    Return 0.1
                                Else
                                    Return 0.12
                                End If
                            End If
                        End If
                    End If
                End If
            Case E_Tipo.T
                ' Tees use only filettata and parallela, which gives four fixed values.
                If filettata Then
                    If parallela Then
                        Return 0.9
                    Else
                        Return 2.0
                    End If
                Else
                    If parallela Then
                        Return 0.2
                    Else
                        Return 1.0
                    End If
                End If
            ' Covers rubinetto and presa, which both get 0.12.
            Case Else
                Return 0.12
        End Select

    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim temp As New cl_concentrata
        temp.D1r = Me.D1r
        temp.D2 = Me.D2
        temp.filettata = Me.filettata
        temp.liscia = Me.liscia
        temp.parallela = Me.parallela
        temp.tipo = Me.tipo

        Return temp
    End Function

End Class
End Namespace
