' Stores the outcome of a daily calculation as 24 hourly records, plus scalar results:
' attenuation, phase shift (Sfasamento), two thermal capacities and three complex values. The
' constructor pre-fills one record per hour, and callers then fill each record's temperatures and
' irradiation through RisultatiGiorno. The summary methods read those records back by index 0 to
' 23, so they expect the list to keep that 24-entry shape. SfasamentoOre formats the stored phase
' shift for display.
Imports LOGICAL.ArchivioBase.Archivio
Imports TERMOLOG.Strumenti
Imports LOGICAL.ArchivioBase

Namespace Sfasamento

Public Class Sfasamento_Risultati

    Private pY11 As NumeroComplesso
    Private pY22 As NumeroComplesso
    ''' <summary>
    ''' The field initializer for p_RisultatiGiorno runs before this body, so the list already
    ''' exists here; each new record gets its hour number 0 to 23 in list order.
    ''' </summary>
    Public Sub New()
        For i As Integer = 0 To 23
            Dim oo As New RisultatoDiUnOra()
            oo.Ora = i
            p_RisultatiGiorno.Add(oo)
        Next
    End Sub
    Private p_RisultatiGiorno As New List(Of RisultatoDiUnOra)
    ''' <summary>
    ''' The setter swaps the whole list, and the aggregate methods still read indices 0 to 23 from
    ''' whatever list is assigned.
    ''' </summary>
    Public Property RisultatiGiorno() As List(Of RisultatoDiUnOra)
        Get
            Return p_RisultatiGiorno
        End Get
        Set(ByVal value As List(Of RisultatoDiUnOra))
            p_RisultatiGiorno = value
        End Set
    End Property
    Private p_Attenuazione As Double
    Public Property Attenuazione() As Double
        Get
            Return p_Attenuazione
        End Get
        Set(ByVal value As Double)
            p_Attenuazione = value
        End Set
    End Property
    Private p_Sfasamento As Double
    Public Property Sfasamento() As Double
        Get
            Return p_Sfasamento
        End Get
        Set(ByVal value As Double)
            p_Sfasamento = value
        End Set
    End Property
    Private p_capacitatermica1 As Single
    Public Property CapacitaTermica1() As Single
        Get
            Return p_capacitatermica1
        End Get
        Set(ByVal value As Single)
            p_capacitatermica1 = value
        End Set
    End Property
    Private p_capacitatermica2 As Single
    Public Property CapacitaTermica2() As Single
        Get
            Return p_capacitatermica2
        End Get
        Set(ByVal value As Single)
            p_capacitatermica2 = value
        End Set
    End Property

    ''' <summary>
    ''' Y11, Y22 and Y12 are only stored and returned; nothing in this class computes them.
    ''' </summary>
    Public Property Y11() As NumeroComplesso
        Get
            Return pY11
        End Get
        Set(ByVal value As NumeroComplesso)
            pY11 = value
        End Set
    End Property
    Public Property Y22() As NumeroComplesso
        Get
            Return pY22
        End Get
        Set(ByVal value As NumeroComplesso)
            pY22 = value
        End Set
    End Property
    Private pY12 As NumeroComplesso
    Public Property Y12() As NumeroComplesso
        Get
            Return pY12
        End Get
        Set(ByVal value As NumeroComplesso)
            pY12 = value
        End Set
    End Property

    ''' <summary>
    ''' Formats the phase shift as whole hours plus rounded minutes, returned as a String despite
    ''' the Object type; for example 7.5 gives "7h 30'".
    ''' </summary>
    Public ReadOnly Property SfasamentoOre() As Object
        Get
            If p_Sfasamento = 0 Then Return "0h"
            Dim ore As Double = System.Math.Floor(p_Sfasamento)
            Dim minuti As Double = System.Math.Round((p_Sfasamento - ore) * 60, System.MidpointRounding.AwayFromZero)
            ' Minutes that round up to 60 carry into the hour, so 7.995 becomes "8h" with no
            ' minutes part.
            If minuti >= 60 Then ore += 1
            Dim r As String = ore & "h"
            ' Fractions of 0.01 hours or less are dropped, so 7.005 shows only "7h".
            If System.Math.Abs(p_Sfasamento - System.Math.Floor(p_Sfasamento)) > 0.01 AndAlso minuti < 60 Then
                r = r & " " & Format(minuti, "00") & "'"
            End If
            Return r
        End Get
    End Property

    Public Function TMediaSupEsterna() As Double
        ' With Resume Next, a failing read is skipped, so a missing hourly entry adds nothing
        ' while the sum is still divided by 24.
        On Error Resume Next
        Dim TMedia As Double
        Dim TMax As Double = Double.MinValue
        Dim TMin As Double = Double.MaxValue
        For i As Integer = 0 To 23
            TMedia += p_RisultatiGiorno(i).TSupEsterna
        Next
        TMedia /= 24
        Return TMedia
    End Function
    ''' <summary>
    ''' TMax and TMin get the extremes of the hourly outdoor temperature, and TMedia gets their
    ''' midpoint rather than the 24-hour average; for example, a maximum of 30 and a minimum of 20
    ''' give 25.
    ''' </summary>
    Public Sub GetMaxMinTEsterna(ByRef TMax As Single, ByRef TMin As Single, ByRef TMedia As Single)
        On Error Resume Next
        Dim TMed As Double
        Dim mTMax As Double = Double.MinValue
        Dim mTMin As Double = Double.MaxValue
        For i As Integer = 0 To 23
            TMed += p_RisultatiGiorno(i).TEsterna
            mTMax = System.Math.Max(mTMax, p_RisultatiGiorno(i).TEsterna)
            mTMin = System.Math.Min(mTMin, p_RisultatiGiorno(i).TEsterna)
        Next
        TMed /= 24
        TMax = CSng(mTMax)
        TMin = CSng(mTMin)
        TMedia = CSng((mTMax + mTMin) / 2)
    End Sub
    ''' <summary>
    ''' One hour of results; Ora holds the hour number assigned by the outer constructor.
    ''' </summary>
    Public Class RisultatoDiUnOra
        Private p_Ora As Integer
        Public Property Ora() As Integer
            Get
                Return p_Ora
            End Get
            Set(ByVal value As Integer)
                p_Ora = value
            End Set
        End Property
        Private p_TEsterna As Double
        Public Property TEsterna() As Double
            Get
                Return p_TEsterna
            End Get
            Set(ByVal value As Double)
                p_TEsterna = value
            End Set
        End Property
        Private p_TSupEsterna As Double
        Public Property TSupEsterna() As Double
            Get
                Return p_TSupEsterna
            End Get
            Set(ByVal value As Double)
                p_TSupEsterna = value
            End Set
        End Property
        Private p_TSupInterna As Double
        Public Property TSupInterna() As Double
            Get
                Return p_TSupInterna
            End Get
            Set(ByVal value As Double)
                p_TSupInterna = value
            End Set
        End Property

        Private p_Irraggiamento As Double
        Public Property Irraggiamento() As Double
            Get
                Return p_Irraggiamento
            End Get
            Set(ByVal value As Double)
                p_Irraggiamento = value
            End Set
        End Property

        Private p_FiT As Double
        Public Property FiT() As Double
            Get
                Return p_FiT
            End Get
            Set(ByVal value As Double)
                p_FiT = value
            End Set
        End Property
    End Class

End Class
End Namespace
