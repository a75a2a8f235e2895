Partial Public Class ctrZONA_2013

    ''' <summary>
    ''' The label of the zone's ventilation row (written from the zone loading): the designer has it as Label2,
    ''' in row 6 beside chkPresenteVENTILAZIONE_Zona.
    ''' </summary>
    Private ReadOnly Property lblPresenteVentilazione As System.Windows.Forms.Label
        Get
            Return Label2
        End Get
    End Property

End Class
