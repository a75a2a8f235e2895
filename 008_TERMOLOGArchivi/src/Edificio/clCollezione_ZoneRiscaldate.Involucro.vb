Namespace Edificio

    ''' <summary>
    ''' The heated zones' list (continued): the totals and the copy the envelope calculation (021's clInvolucro) takes,
    ''' as the unheated zones' list has its copy.
    ''' </summary>
    Partial Public Class clCollezione_ZoneRiscaldate
        Implements ICloneable

        ''' <summary>Net (useful) floor area of the zones, m²: the sum of their SupUtile.</summary>
        Public ReadOnly Property SuperficieNetta As Double
            Get
                Return Me.Sum(Function(z) z.SupUtile)
            End Get
        End Property

        ''' <summary>Gross volume of the zones, m³: the sum of their VolumeLordo.</summary>
        Public ReadOnly Property VolumeLordo As Double
            Get
                Return Me.Sum(Function(z) z.VolumeLordo)
            End Get
        End Property

        ''' <summary>
        ''' Each zone is cloned through its own Clone and then linked to the same project object, which is not copied.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim collClone As New clCollezione_ZoneRiscaldate(progettocorrente, folderTemp, StoCalcolando_DIAGNOSI)
            For Each z In Me
                Dim zc = CType(z.Clone, clZonaRiscaldata_11300)
                zc.SettaProgettoCorrente(progettocorrente)
                collClone.Add(zc)
            Next
            Return collClone
        End Function

    End Class

End Namespace
