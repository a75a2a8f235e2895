''' <summary>
''' Builds the Italian explanatory texts for a room's hourly heating and cooling load chart and lays
''' them out in this control. The shared MessaggioGaia scans the project's generators to learn
''' whether any generator serving the room provides heating or cooling. It then formats peak-power
''' messages from the room's stored maxima, dates and percentages. new_load calls it, fills the
''' three labels, shows only the heating or cooling label whose flag was set, and resizes the
''' control to fit the visible labels and Panel1.
''' </summary>
Public Class ctrRisultati_GaiaGrafico


    Public Shared Sub MessaggioGaia(locale As ProgettoPDC.clLocale, ByRef hoH As Boolean, ByRef hoC As Boolean, ByRef strLocale As String, ByRef strH As String, ByRef strC As String)

        On Error Resume Next

        Dim msg As String

        ' The flags are only ever set to True here, so callers must pass them in as False, as
        ' new_load's fresh locals are.
        For Each generatore In frmMAIN.ilProgetto.generatori
            If generatore.servoIlLocale(locale.guid) Then
                If generatore.ServeH Then hoH = True
                If generatore.ServeC Then hoC = True
            End If
        Next

        strLocale = String.Format("Il grafico mostra ora per ora il carico richiesto per riscaldare (in rosso) e raffrescare (in blu) il locale {0}.", locale.nome)


        ' ''''''''''''' Message H 
        msg = "Il picco di potenza per RISCALDAMENTO pari a {0} kW si registra il {1}. Considerando che se si riduce la potenza di 0.5kW "
        ' maxh is divided by 1000 to give kW with two decimals, so 2500 becomes 2.50.
        msg = String.Format(msg, (locale.maxh / 1000).ToString("N2"), locale.datamaxh)

        ' Below 2% the peak is described as rare, otherwise as frequent.
        If locale.percmaxh < 2 Then
            msg &= String.Format("Solo il {0}% delle ore si avvicina al picco di potenza. ", locale.percmaxh.ToString("N1"))
        Else
            msg &= String.Format("Oltre il {0}% delle ore richiede il carico massimo. ", locale.percmaxh.ToString("N1"))
        End If
        msg &= "Considera questo dato nel dimensionamento della pompa di calore."
        strH = msg

        ' ''''''''''''' Message C 
        msg = "Il picco di potenza per RAFFRESCAMENTO pari a {0} kW si registra il {1}. Considerando che se si riduce la potenza di 0.5kW "
        msg = String.Format(msg, (locale.maxc / 1000).ToString("N2"), locale.datamaxc)

        If locale.percmaxc < 2 Then
            msg &= String.Format("Solo il {0}% delle ore si avvicina al picco di potenza. ", locale.percmaxc.ToString("N1"))
        Else
            msg &= String.Format("Oltre il {0}% delle ore richiede il carico massimo. ", locale.percmaxc.ToString("N1"))
        End If
        msg &= "Considera questo dato nel dimensionamento della pompa di calore."
        strC = msg
    End Sub


    Public Sub new_load(locale As ProgettoPDC.clLocale)
        Dim hoH As Boolean
        Dim hoC As Boolean
        Dim strLocale As String
        Dim strH As String
        Dim strC As String

        On Error Resume Next
        MessaggioGaia(locale, hoH, hoC, strLocale, strH, strC)

        Me.lbllocale.Text = strLocale


        Me.lblRisc.Text = strH
        Me.lblRisc.Visible = hoH
        Me.lblRaff.Text = strC
        Me.lblRaff.Visible = hoC


        Select Case True
            Case hoH And hoC
                Me.Height = Me.lblRaff.Top + Me.lblRaff.Height + 10

            Case hoH And Not hoC
                Me.Height = Me.lblRisc.Top + Me.lblRisc.Height + 10

            Case Not hoH And hoC
                ' With no heating text, the cooling label moves up to 55 to take the hidden
                ' heating label's place.
                Me.lblRaff.Top = 55
                Me.Height = Me.lblRaff.Top + Me.lblRaff.Height + 10

            Case Else
                Me.Height = Me.lbllocale.Top + Me.lbllocale.Height + 10
        End Select

        Dim Hreq As Single
        Hreq = Me.lbllocale.Bottom
        If hoH Then Hreq += Me.lblRisc.Height
        If hoC Then Hreq += Me.lblRaff.Height + 30

        ' This replaces the height chosen above. If lbllocale ends at 50 and both labels are 40
        ' high, the total is 50+40+40+30=160, used unless Panel1 reaches lower.
        Me.Height = Math.Max(Me.Panel1.Height + Me.Panel1.Top, Hreq)

    End Sub
End Class
