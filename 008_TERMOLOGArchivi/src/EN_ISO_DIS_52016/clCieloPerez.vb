' Computes the diffuse-irradiation coefficients F1 and F2, plus two cosine terms A and B, for one
' set of inputs. The constructor looks up six coefficients from eight epsilon bins and combines
' them linearly with delta and theta_z. It clamps F1 and F2 to 0..1 and caches all results in
' read-only properties. Every lookup and formula is also a shared function, so it can be called
' without an instance.
Namespace EN_ISO_DIS_52016
Public Class clCieloPerez

#Region "Metodo per calcolare il coefficiente di irradiazione diffusa F1 - F2 "
    ''' <summary>
    ''' Ascending epsilon bin edges shared by all six lookups: below 1.065 is the first bin and
    ''' above 6.2 the last. Select Case takes the first matching Case, so an edge value falls in the
    ''' lower range, e.g. 1.23 matches 1.065 To 1.23.
    ''' </summary>
    Private Const Method_input_C_46 As Double = 1.065
    Private Const Method_input_C_47 As Double = 1.23
    Private Const Method_input_C_48 As Double = 1.5
    Private Const Method_input_C_49 As Double = 1.95
    Private Const Method_input_C_50 As Double = 2.8
    Private Const Method_input_C_51 As Double = 4.5
    Private Const Method_input_C_52 As Double = 6.2
#End Region

    ''' <summary>
    ''' When irradDiffH is zero or negative, all six coefficients are 0, so F1 and F2 end up 0; A
    ''' and B are computed either way.
    ''' </summary>
    Sub New(ByVal epsilon As Double, ByVal irradDiffH As Double, ByVal delta As Double, ByVal theta_z As Double, ByVal CosTeta_sol_ic As Double)
        _F11 = IIf(irradDiffH > 0, function_f11(epsilon), 0)
        _F12 = IIf(irradDiffH > 0, function_f12(epsilon), 0)
        _F13 = IIf(irradDiffH > 0, function_f13(epsilon), 0)
        _F21 = IIf(irradDiffH > 0, function_f21(epsilon), 0)
        _F22 = IIf(irradDiffH > 0, function_f22(epsilon), 0)
        _F23 = IIf(irradDiffH > 0, function_f23(epsilon), 0)
        ' Must follow the six assignments above, since it reads them through the properties.
        ' Example: epsilon 2.0, delta 0.2 and theta_z 60 give F1 = 0.873028 - 0.3920403*0.2 -
        ' 0.3616149*1.0472 ≈ 0.416, and F2 ≈ 0.2255647 - 0.0924088 + 0.0013036 ≈ 0.134.
        _F1 = function_f1(F11, F12, F13, delta, theta_z)
        _F2 = function_f2(F21, F22, F23, delta, theta_z)
        ' function_f1 already floors F1 at 0, but function_f2 has no floor, so a negative F2 is
        ' caught only here.
        If _F1 > 1 Then _F1 = 1
        If _F2 > 1 Then _F2 = 1
        If _F1 < 0 Then _F1 = 0
        If _F2 < 0 Then _F2 = 0
        _A = function_A(CosTeta_sol_ic)
        _B = function_B(theta_z)
    End Sub
    ''' <summary>
    ''' Returns F23 for the epsilon bin. NaN matches no Case and falls to the empty Case Else, so
    ''' the result is the default 0. The next five lookups use the same bins and rules.
    ''' </summary>
    Public Shared Function function_f23(ByVal epsilon As Double) As Double

        'Calcolo di F23
        On Error Resume Next
        Select Case epsilon
            Case Is < Method_input_C_46
                function_f23 = -0.0220213
            Case Method_input_C_46 To Method_input_C_47
                function_f23 = -0.0288748
            Case Method_input_C_47 To Method_input_C_48
                function_f23 = -0.0260542
            Case Method_input_C_48 To Method_input_C_49
                function_f23 = -0.0139754
            Case Method_input_C_49 To Method_input_C_50
                function_f23 = 0.0012448
            Case Method_input_C_50 To Method_input_C_51
                function_f23 = 0.0558651
            Case Method_input_C_51 To Method_input_C_52
                function_f23 = 0.1310694
            Case Is > Method_input_C_52
                function_f23 = 0.2506212
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' F22 lookup; e.g. epsilon 3.0 lies in 2.8 To 4.5 and gives -0.8230357.
    ''' </summary>
    Public Shared Function function_f22(ByVal epsilon As Double) As Double
        'Calcolo di F22
        On Error Resume Next
        Select Case epsilon
            Case Is < Method_input_C_46
                function_f22 = 0.0721249
            Case Method_input_C_46 To Method_input_C_47
                function_f22 = 0.065965
            Case Method_input_C_47 To Method_input_C_48
                function_f22 = -0.0639588
            Case Method_input_C_48 To Method_input_C_49
                function_f22 = -0.1519229
            Case Method_input_C_49 To Method_input_C_50
                function_f22 = -0.4620442
            Case Method_input_C_50 To Method_input_C_51
                function_f22 = -0.8230357
            Case Method_input_C_51 To Method_input_C_52
                function_f22 = -1.127234
            Case Is > Method_input_C_52
                function_f22 = -1.3765031
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' F21 lookup; e.g. epsilon 7 is above 6.2 and gives 0.1561313.
    ''' </summary>
    Public Shared Function function_f21(ByVal epsilon As Double) As Double

        'Calcolo di F21
        On Error Resume Next
        Select Case epsilon
            Case Is < Method_input_C_46
                function_f21 = -0.0596012
            Case Method_input_C_46 To Method_input_C_47
                function_f21 = -0.0189325
            Case Method_input_C_47 To Method_input_C_48
                function_f21 = 0.055414
            Case Method_input_C_48 To Method_input_C_49
                function_f21 = 0.1088631
            Case Method_input_C_49 To Method_input_C_50
                function_f21 = 0.2255647
            Case Method_input_C_50 To Method_input_C_51
                function_f21 = 0.2877813
            Case Method_input_C_51 To Method_input_C_52
                function_f21 = 0.2642124
            Case Is > Method_input_C_52
                function_f21 = 0.1561313
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' F13 lookup; e.g. epsilon 1.0 is below 1.065 and gives -0.0620636.
    ''' </summary>
    Public Shared Function function_f13(ByVal epsilon As Double) As Double

        'Calcolo di F13
        On Error Resume Next
        Select Case epsilon
            Case Is < Method_input_C_46
                function_f13 = -0.0620636
            Case Method_input_C_46 To Method_input_C_47
                function_f13 = -0.1513752
            Case Method_input_C_47 To Method_input_C_48
                function_f13 = -0.2210958
            Case Method_input_C_48 To Method_input_C_49
                function_f13 = -0.295129
            Case Method_input_C_49 To Method_input_C_50
                function_f13 = -0.3616149
            Case Method_input_C_50 To Method_input_C_51
                function_f13 = -0.4118494
            Case Method_input_C_51 To Method_input_C_52
                function_f13 = -0.3589221
            Case Is > Method_input_C_52
                function_f13 = -0.2504286
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' F12 lookup on the same eight bins.
    ''' </summary>
    Public Shared Function function_f12(ByVal epsilon As Double) As Double
        'Calcolo di F12
        On Error Resume Next
        Select Case epsilon
            Case Is < Method_input_C_46
                function_f12 = 0.5877285
            Case Method_input_C_46 To Method_input_C_47
                function_f12 = 0.6825954
            Case Method_input_C_47 To Method_input_C_48
                function_f12 = 0.4868735
            Case Method_input_C_48 To Method_input_C_49
                function_f12 = 0.1874525
            Case Method_input_C_49 To Method_input_C_50
                function_f12 = -0.3920403
            Case Method_input_C_50 To Method_input_C_51
                function_f12 = -1.2367284
            Case Method_input_C_51 To Method_input_C_52
                function_f12 = -1.5999137
            Case Is > Method_input_C_52
                function_f12 = -0.3272588
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' F11 lookup; e.g. epsilon 1.5 matches 1.23 To 1.5, the first range containing it, and gives
    ''' 0.3296958.
    ''' </summary>
    Public Shared Function function_f11(ByVal epsilon As Double) As Double
        'Calcolo di F11
        On Error Resume Next
        Select Case epsilon
            Case Is < Method_input_C_46
                function_f11 = -0.0083117
            Case Method_input_C_46 To Method_input_C_47
                function_f11 = 0.1299457
            Case Method_input_C_47 To Method_input_C_48
                function_f11 = 0.3296958
            Case Method_input_C_48 To Method_input_C_49
                function_f11 = 0.5682053
            Case Method_input_C_49 To Method_input_C_50
                function_f11 = 0.873028
            Case Method_input_C_50 To Method_input_C_51
                function_f11 = 1.1326077
            Case Method_input_C_51 To Method_input_C_52
                function_f11 = 1.0601591
            Case Is > Method_input_C_52
                function_f11 = 0.677747
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' theta_z is taken in degrees and scaled by pi/180 before weighting by f13. Math.Max floors
    ''' the result at 0.
    ''' </summary>
    Public Shared Function function_f1(ByVal f11 As Double, f12 As Double, f13 As Double, ByVal delta As Double, ByVal theta_z As Double) As Double
        function_f1 = Math.Max(0, f11 + f12 * delta + f13 * Math.PI * theta_z / 180.0)
    End Function
    ''' <summary>
    ''' Same linear form as function_f1 but unfloored, so direct callers can get negative values.
    ''' </summary>
    Public Shared Function function_f2(ByVal f21 As Double, f22 As Double, f23 As Double, ByVal delta As Double, ByVal theta_z As Double) As Double
        function_f2 = f21 + f22 * delta + f23 * Math.PI * theta_z / 180.0
    End Function
    ''' <summary>
    ''' Passes positive values through and maps zero or negative ones to 0.
    ''' </summary>
    Public Shared Function function_A(ByVal CosTeta_sol_ic As Double) As Double
        function_A = IIf(CosTeta_sol_ic > 0, CosTeta_sol_ic, 0)
    End Function

    ''' <summary>
    ''' Returns the larger of the two cosines, so the Radianti(85) term sets a fixed lower bound on
    ''' B whatever theta_z is.
    ''' </summary>
    Public Shared Function function_B(ByVal theta_z As Double) As Double
        function_B = Math.Max(Math.Cos(clEN_ISO_DIS_52016_Climate.Radianti(85)), Math.Cos(clEN_ISO_DIS_52016_Climate.Radianti(theta_z)))
    End Function


    ''' <summary>
    ''' Set only by the constructor; each holds its bin value, or 0 when irradDiffH was not
    ''' positive.
    ''' </summary>
    Public ReadOnly Property F11 As Double
    Public ReadOnly Property F12 As Double
    Public ReadOnly Property F13 As Double
    Public ReadOnly Property F21 As Double
    Public ReadOnly Property F22 As Double
    Public ReadOnly Property F23 As Double

    ''' <summary>
    ''' F1 and F2 lie in 0..1, and A is never negative.
    ''' </summary>
    Public ReadOnly Property F1 As Double
    Public ReadOnly Property F2 As Double
    Public ReadOnly Property A As Double
    Public ReadOnly Property B As Double

End Class
End Namespace
