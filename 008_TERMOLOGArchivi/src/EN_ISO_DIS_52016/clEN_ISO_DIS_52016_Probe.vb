' Stores the values recorded at each calculation step (Passo) and lets callers fetch them by step
' or by step range, plus monthly under- and over-heating totals. GetPasso never returns Nothing,
' so callers can read fields without a null check.
Option Explicit On
Namespace EN_ISO_DIS_52016
<Serializable()>
Public Class clEN_ISO_DIS_52016_Probe

    Public Property Passo As Integer
    Public Property Teta_nodoEst As Double
    Public Property T_int_r_mn As Double
    Public Property asoleli As Double
    Public Property extraF As Double

    Public Property IsoleliDir As Double
    Public Property IsoleliDiff As Double

    Public ReadOnly Property IsoleliTot As Double
        Get
            ' Computed on every read rather than stored, e.g. Dir 300 + Diff 120 gives 420.
            Return IsoleliDiff + IsoleliDir
        End Get
    End Property

    Public Property Hksol As Double
    Public Property Wksol As Double

    Public Property Fsh As Double
    Public Property Fi_sol_zi As Double
    Public Property Fi_int_a As Double
    Public Property Fw_orario As Double
    Public Property delta_teta_sky As Double
End Class


<Serializable()>
Public Class clEN_ISO_DIS_52016_Probes
    Inherits List(Of clEN_ISO_DIS_52016_Probe)


    Public Overloads Function GetPasso(passo As Integer) As clEN_ISO_DIS_52016_Probe

        Try
            ' With no match, FirstOrDefault gives Nothing and a new all-zero probe is returned.
            ' With duplicate steps, the first in list order wins.
            Return If((From x As clEN_ISO_DIS_52016_Probe In Me Where x.Passo = passo).FirstOrDefault, New clEN_ISO_DIS_52016_Probe)

        Catch ex As Exception
           ' An error also yields an empty probe instead of propagating.
           Return New clEN_ISO_DIS_52016_Probe
        End Try

    End Function

    Public Function GetSonde(da As Integer, a As Integer) As List(Of clEN_ISO_DIS_52016_Probe)
        ' If the query raises an error, execution skips past Return, so the function returns
        ' Nothing.
        On Error Resume Next
        ' Both bounds are inclusive, and da greater than a gives an empty list.
        Return (From x As clEN_ISO_DIS_52016_Probe In Me Where x.Passo >= da And x.Passo <= a).ToList
    End Function

End Class


<Serializable()>
Public Class clEN_ISO_DIS_52016_StatUnderOverHeating

    Public Property Mese As Integer
    Public Property Anno As Integer
    Public Property UnderHeating As Double
    Public Property OverHeating As Double

    Public Property hourUnderH As Integer
    Public Property hourOverH As Integer


End Class

End Namespace
