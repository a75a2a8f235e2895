''' <summary>
''' A results control that reports, for one generator, whether heating and cooling coverage is
''' enough. new_load shows the heating and cooling panels that the generator needs and asks
''' GaiaDeveParlare to check each project room it serves. It then switches between the warning
''' labels and the OK labels and resizes the container. MessaggiGaia returns the advice texts
''' through ByRef parameters. A link click in the terminal warning raises GoToTab with a tab key, so
''' the host can switch page.
''' </summary>
Public Class ctrRisultati_Gaia
    ''' <summary>
    ''' The sender argument carries a tab key string such as "profili", not this control, and e is
    ''' the original link click args.
    ''' </summary>
    Public Event GoToTab(sender As Object, e As System.EventArgs)

    Public Sub new_load(gen As ProgettoPDC.clWizardImpianti_Generatore)
        panelRisc.Visible = gen.ServeH
        PanelRaff.Visible = gen.ServeC
        Dim BoolPdcko As Boolean, BoolCPdcKo As Boolean, BoolTermKo As Boolean, BoolCTermKO As Boolean, BoolMsg As Boolean
        ' The four flags come back from GaiaDeveParlare, and at most one is True, because that
        ' function stops at the first shortfall it finds.
        BoolMsg = GaiaDeveParlare(gen, BoolPdcko, BoolCPdcKo, BoolTermKo, BoolCTermKO)
        If BoolMsg = True Then
            lblPDCKO.Visible = BoolPdcko
            lblTermKO.Visible = BoolTermKo
            ' Both OK labels are hidden whenever any shortfall is found, whether the shortfall is
            ' in heating or in cooling.
            lblOK.Visible = False
            lblCPDCko.Visible = BoolCPdcKo
            lblCTermKO.Visible = BoolCTermKO
            lblCok.Visible = False
        Else
            lblPDCKO.Visible = False
            lblTermKO.Visible = False
            lblCPDCko.Visible = False
            lblCTermKO.Visible = False
            lblOK.Visible = True
            lblCok.Visible = True
        End If

        ' tot adds the heights of the visible panels plus a 30 margin, and Panel2 never gets
        ' shorter than Panel1. For example, panels of 200 and 150 give 380, so if Panel1 is 400
        ' then Panel2 becomes 400.
        Dim tot As Single
        If gen.ServeH Then tot = tot + panelRisc.Height
        If gen.ServeC Then tot = tot + PanelRaff.Height
        tot += 30
        Panel2.Height = Math.Max(tot, Panel1.Height)
    End Sub

    ''' <summary>
    ''' The heat pump texts are identical for heating and cooling. The heating terminal text lists
    ''' several remedies separated by blank lines, while the cooling one is a single sentence.
    ''' </summary>
    Public Shared Sub MessaggiGaia(ByRef okH As String, ByRef okC As String, ByRef pdcko As String, ByRef termko As String, ByRef pdcCko As String, ByRef termCko As String)
        On Error Resume Next
        Dim msg As String

        okH = "La taglia della pompa di calore che hai scelto è adeguata al carico richiesto. I terminali di emissione sono in grado di supportare il carico dell’ambiente. "

        msg = "La taglia della pompa di calore è insufficiente e non è possibile assicurare la copertura del carico richiesto. Ti consigliamo di scegliere una pompa di calore con una potenza più alta, oppure di aggiungere un altro generatore in pompa di calore ad integrazione di questo generatore"
        pdcko = msg

        msg = "I terminali di emissione non hanno potenza sufficiente a garantire il carico richiesto dall’ambiente. Ci sono diverse azioni che possono essere fatte in questo caso: "
        msg = msg & vbCrLf & vbCrLf
        msg = msg & "Prova a mantenere il profilo d'utilizzo della macchina costante nelle 24h. Nel menù profili d’uso puoi impostare un set point costante. Questo abbassa il picco di richiesta."
        msg = msg & vbCrLf & vbCrLf
        msg = msg & "Se possibile aumenta le dimensioni dei terminali. Se diminuisce la temperatura di mandata è necessario aumentare la superficie del terminale che scambia calore con l'ambiente. Consigliamo di prestare molta attenzione in questo caso alla portata."
        msg = msg & vbCrLf & vbCrLf
        msg = msg & "Isola l’edificio: diminuire le dispersioni è fondamentale per aumentare il comfort di chi si trova all’interno degli ambienti e ridurre i carichi di riscaldamento. È necessario, comunque, un buon progetto dell’isolamento per evitare un eccessivo surriscaldamento nel periodo estivo."
        termko = msg
        okC = "La taglia della pompa di calore che hai scelto è adeguata al carico richiesto. I terminali di emissione sono in grado di supportare il carico dell’ambiente. "

        msg = "La taglia della pompa di calore è insufficiente e non è possibile assicurare la copertura del carico richiesto. Ti consigliamo di scegliere una pompa di calore con una potenza più alta, oppure di aggiungere un altro generatore in pompa di calore ad integrazione di questo generatore"
        pdcCko = msg
        msg = "I terminali di emissione non hanno potenza sufficiente a garantire il carico richiesto dall’ambiente. Rivedi i profili di utilizzo o la potenza emessa dai terminali."
        termCko = msg
    End Sub

    ''' <summary>
    ''' All four flags are reset before the loop, so values left over from a previous call never
    ''' remain. The function returns True at the first served room whose coverage falls short.
    ''' </summary>
    Public Shared Function GaiaDeveParlare(gen As ProgettoPDC.clWizardImpianti_Generatore, ByRef pdckoH As Boolean, ByRef pdckoC As Boolean, ByRef termkoH As Boolean, ByRef termkoC As Boolean) As Boolean
        On Error Resume Next
        Dim cariloH As Single
        Dim potH As Single
        Dim cariloC As Single
        Dim potC As Single
        pdckoH = False
        pdckoC = False
        termkoH = False
        termkoC = False

        For Each loc As ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
            ' Rooms this generator does not serve are skipped entirely.
            If Not gen.servoIlLocale(loc.guid) Then Continue For
            'RISC
            If gen.Carico.ContainsKey(loc.guid) Then cariloH = gen.Carico.Item(loc.guid) Else cariloH = 0
            If gen.potInstH.ContainsKey(loc.guid) AndAlso gen.potDispH.ContainsKey(loc.guid) Then
                ' Coverage is the smaller of potInstH and potDispH, and the larger side decides
                ' the blame. For example, with potInstH 5, potDispH 8 and load 6, coverage is 5,
                ' which is below 6, so termkoH is set. If the two values are swapped, pdckoH is
                ' set. If they are equal, pdckoH is set.
                potH = Math.Min(gen.potInstH.Item(loc.guid), gen.potDispH.Item(loc.guid))
            Else
                potH = 0.0
            End If
            If potH > 0 AndAlso cariloH > 0 Then
                If potH < cariloH Then
                    If gen.potInstH.Item(loc.guid) < gen.potDispH.Item(loc.guid) Then
                        termkoH = True
                    Else
                        pdckoH = True
                    End If
                    ' Returning here means cooling for this room and all later rooms are never
                    ' checked.
                    Return True
                End If
            End If

            'RAFF
            If gen.CaricoC.ContainsKey(loc.guid) Then cariloC = gen.CaricoC.Item(loc.guid) Else cariloC = 0
            ' The cooling check mirrors the heating one, using the C dictionaries.
            If gen.potInstC.ContainsKey(loc.guid) AndAlso gen.potDispC.ContainsKey(loc.guid) Then
                potC = Math.Min(gen.potInstC.Item(loc.guid), gen.potDispC.Item(loc.guid))
            Else
                potC = 0.0
            End If
            If potC > 0 AndAlso cariloC > 0 Then
                If potC < cariloC Then
                    If gen.potInstC.Item(loc.guid) < gen.potDispC.Item(loc.guid) Then
                        termkoC = True
                    Else
                        pdckoC = True
                    End If
                    Return True
                End If
            End If

        Next

        ' No served room had a shortfall in either mode.
        Return False
    End Function


    Private Sub lblTermKO_MarkupLinkClick(sender As Object, e As DevComponents.DotNetBar.MarkupLinkClickEventArgs) Handles lblTermKO.MarkupLinkClick
        On Error Resume Next
        ' Link HRef values "1" to "3" in the label markup map to tab keys, and any other value is
        ' ignored.
        Select Case e.HRef
            Case "1"
                RaiseEvent GoToTab("profili", e)
            Case "2"
                RaiseEvent GoToTab("terminali", e)
            Case "3"
                RaiseEvent GoToTab("strutture", e)
        End Select
    End Sub

End Class
