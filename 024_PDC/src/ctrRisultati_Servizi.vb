''' <summary>
''' Shows three on/off indicators, each backed by its own panel. Setting hoACS, hoInverno or
''' hoEstate swaps that panel's background between an on image and an off image, then stores the
''' flag in the panel's Enabled state. The getter reads the flag back from Enabled, so no separate
''' field holds it.
''' </summary>
Public Class ctrRisultati_Servizi
    Public Property hoACS() As Boolean
        Get
            Return Panel2.Enabled
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Panel2.BackgroundImage = My.Resources.acs
            Else
                Panel2.BackgroundImage = My.Resources.acs_off
            End If
            ' Enabled is set after the image, so reading the property back returns the new value;
            ' a disabled panel also stops receiving user input.
            Panel2.Enabled = value
        End Set
    End Property

    Public Property hoInverno() As Boolean
        Get
            Return Panel1.Enabled
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Panel1.BackgroundImage = My.Resources.risc
            Else
                Panel1.BackgroundImage = My.Resources.risc_off
            End If
            Panel1.Enabled = value
        End Set
    End Property

    Public Property hoEstate() As Boolean
        Get
            Return Panel3.Enabled
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Panel3.BackgroundImage = My.Resources.raff
            Else
                Panel3.BackgroundImage = My.Resources.raff_off
            End If
            Panel3.Enabled = value
        End Set
    End Property


    Sub New_Load()

    End Sub
End Class
