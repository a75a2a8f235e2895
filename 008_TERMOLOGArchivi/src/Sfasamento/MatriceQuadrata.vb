' Models a 2×2 matrix [[A, B], [C, D]] of NumeroComplesso entries, with element-wise addition and
' subtraction, the row-by-column product and a clone.
Imports TERMOLOG.Strumenti
Namespace Sfasamento
Public Class MatriceQuadrata
    Implements ICloneable
    Private p_A As NumeroComplesso
    Public Property A As NumeroComplesso
        Get
            Return p_A
        End Get
        Set(value As NumeroComplesso)
            p_A = value
        End Set
    End Property

    Private p_B As NumeroComplesso
    Public Property B As NumeroComplesso
        Get
            Return p_B
        End Get
        Set(value As NumeroComplesso)
            p_B = value
        End Set
    End Property

    Private p_C As NumeroComplesso
    Public Property C As NumeroComplesso
        Get
            Return p_C
        End Get
        Set(value As NumeroComplesso)
            p_C = value
        End Set
    End Property

    Private p_D As NumeroComplesso
    Public Property D As NumeroComplesso
        Get
            Return p_D
        End Get
        Set(value As NumeroComplesso)
            p_D = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves all four entries at their default value until the properties are set.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ByVal a As NumeroComplesso, ByVal b As NumeroComplesso, ByVal c As NumeroComplesso, ByVal d As NumeroComplesso)
        p_A = a
        p_B = b
        p_C = c
        p_D = d
    End Sub

    Public Shared Operator +(ByVal m1 As MatriceQuadrata, ByVal m2 As MatriceQuadrata) As MatriceQuadrata
        Dim m As New MatriceQuadrata
        m.A = m1.A + m2.A
        m.B = m1.B + m2.B
        m.C = m1.C + m2.C
        m.D = m1.D + m2.D
        Return m
    End Operator

    Public Shared Operator -(ByVal m1 As MatriceQuadrata, ByVal m2 As MatriceQuadrata) As MatriceQuadrata
        Dim m As New MatriceQuadrata
        m.A = m1.A - m2.A
        m.B = m1.B - m2.B
        m.C = m1.C - m2.C
        m.D = m1.D - m2.D
        Return m
    End Operator

    ''' <summary>
    ''' Row-by-column product, so m1 * m2 generally differs from m2 * m1; e.g. entry A is m1.A·m2.A
    ''' + m1.B·m2.C and entry B is m1.A·m2.B + m1.B·m2.D.
    ''' </summary>
    Public Shared Operator *(ByVal m1 As MatriceQuadrata, ByVal m2 As MatriceQuadrata) As MatriceQuadrata
        Dim m As New MatriceQuadrata
        m.A = (m1.A * m2.A) + (m1.B * m2.C)
        m.B = (m1.A * m2.B) + (m1.B * m2.D)
        m.C = (m1.C * m2.A) + (m1.D * m2.C)
        m.D = (m1.C * m2.B) + (m1.D * m2.D)
        Return m
    End Operator

    ''' <summary>
    ''' Builds the result from each entry's own Clone, so setting an entry property on the copy does
    ''' not change the original's properties.
    ''' </summary>
    Function Clone() As Object Implements ICloneable.Clone
        Dim m As New MatriceQuadrata(A.Clone, B.Clone, C.Clone, D.Clone)
        Return m
    End Function


End Class
End Namespace
