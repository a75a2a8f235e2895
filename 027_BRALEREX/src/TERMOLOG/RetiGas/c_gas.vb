' Holds the properties of a gas, converts its density and heating values by one fixed factor,
' derives a density ratio against a constant air density, and copies itself field by field through
' Clone.
Namespace TERMOLOG.RetiGas
<Serializable()> Public Class c_gas
    Implements ICloneable

    Private Const NormalToStandard As Double = 1.0549148819330039

    Public Hi As Double
    Public Hs As Double
    Public ro As Double
    Public Const roAria As Double = 1.225
    Public nu As Double
    Public Const P0 = 101325.0#
    Public Const T0 = 15.0#
    Public nome As String
    Public famiglia As Integer
    Public regolatoreAmonte As Boolean
    Public UNI7129 As Boolean

    Sub New()
        regolatoreAmonte = False
        UNI7129 = True
    End Sub


    ''' <summary>
    ''' Divides ro by NormalToStandard; HiS and HsS below apply the same factor, and d builds on
    ''' this result.
    ''' </summary>
    Public Function roS() As Double
        Return ro / NormalToStandard
    End Function

    Public Function HiS() As Double
        Return Hi / NormalToStandard
    End Function

    Public Function HsS() As Double
        Return Hs / NormalToStandard
    End Function


    ''' <summary>
    ''' Ratio of roS to roAria; for example, ro = 1.225 × NormalToStandard gives roS = 1.225 and d =
    ''' 1.
    ''' </summary>
    Public Function d() As Double
        Return roS() / roAria
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim gas As New c_gas

        gas.Hi = Me.Hi
        gas.Hs = Me.Hs
        gas.ro = Me.ro
        gas.nu = Me.nu

        gas.nome = Me.nome
        gas.famiglia = Me.famiglia
        gas.regolatoreAmonte = Me.regolatoreAmonte
        gas.UNI7129 = Me.UNI7129

        Return gas
    End Function
End Class
End Namespace
