' Shows, on a wizard page, the cost of each selected envelope insulation measure, one row per
' surface type, plus their sum. New_Load resets the running total, then calls SettaCosto for each
' surface type with that row's area, unit-cost and total labels. SettaCosto reads the selection,
' area and unit cost from the shared ctrWizard_ConfrontaSuperbonus.WizardSuperbonus state and adds
' to CostoTotale. The total label is written only after every row has been processed.
Imports DevComponents.DotNetBar
Namespace Superbonus
Partial Public Class ctrWizard_ConfrontaSuperbonusRiepilogo
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()
    End Sub
    Private Sub Init()
        On Error Resume Next
    End Sub

    Public Sub New_Load()
        ' An error in one row skips to the next statement, so later rows and the total are still
        ' filled.
        On Error Resume Next
        ' The field outlives each load, so without this reset a reload would add to the old sum.
        CostoTotale = 0
        SettaCosto(LogicalLabel1, LogicalLabel13, LogicalLabel25, clSuperficie.TIPO_SUP.Parete_Esterno)
        SettaCosto(LogicalLabel2, LogicalLabel14, LogicalLabel26, clSuperficie.TIPO_SUP.Parete_ZNR)
        SettaCosto(LogicalLabel3, LogicalLabel15, LogicalLabel27, clSuperficie.TIPO_SUP.Parete_Terreno)
        SettaCosto(LogicalLabel4, LogicalLabel16, LogicalLabel28, clSuperficie.TIPO_SUP.Soffitto_Esterno)
        SettaCosto(LogicalLabel5, LogicalLabel17, LogicalLabel29, clSuperficie.TIPO_SUP.Soffitto_ZNR)
        SettaCosto(LogicalLabel6, LogicalLabel18, LogicalLabel30, clSuperficie.TIPO_SUP.Soffitto_Terreno)
        SettaCosto(LogicalLabel7, LogicalLabel19, LogicalLabel31, clSuperficie.TIPO_SUP.Pavimento_Esterno)
        SettaCosto(LogicalLabel8, LogicalLabel20, LogicalLabel32, clSuperficie.TIPO_SUP.Pavimento_ZNR)
        SettaCosto(LogicalLabel9, LogicalLabel21, LogicalLabel33, clSuperficie.TIPO_SUP.Pavimento_Terreno)
        SettaCosto(LogicalLabel10, LogicalLabel22, LogicalLabel34, clSuperficie.TIPO_SUP.Coperture_Esterno)
        SettaCosto(LogicalLabel11, LogicalLabel23, LogicalLabel35, clSuperficie.TIPO_SUP.Coperture_ZNR)
        SettaCosto(LogicalLabel12, LogicalLabel24, LogicalLabel36, clSuperficie.TIPO_SUP.Coperture_Terreno)

        lblTotale.Text = $"Costo complessivo degli interventi {CostoTotale} €"
    End Sub
    ''' <summary>
    ''' Running euro sum of the selected rows, written by SettaCosto and read by New_Load.
    ''' </summary>
    Private CostoTotale As Single
    Private Sub SettaCosto(ByRef lblSup As RensaTra.Controlli.LogicalLabel, ByRef lblCosto As RensaTra.Controlli.LogicalLabel, ByRef lblTot As RensaTra.Controlli.LogicalLabel, tipo As clSuperficie.TIPO_SUP)
        If ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.IsolamentoSelezionato(tipo) Then
            Dim Sup As Single = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.SuperficieDisperdente.Superfici(tipo)
            ' The unit cost depends on both the surface type and the IsolanteEsterno choice.
            Dim costo As Single = clSuperficie.CostoStandard(tipo, ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.IsolanteEsterno)
            lblSup.Text = Sup & " m2"
            lblCosto.Text = costo & " €/m2"
            ' For example, 120 m2 at 150 €/m2 shows "18000 €" and adds 18000 to the total.
            lblTot.Text = Sup * costo & " €"
            CostoTotale += Sup * costo
        Else
            ' Unselected types show dashes and add nothing to the total.
            lblSup.Text = "-"
            lblCosto.Text = "-"
            lblTot.Text = "-"

        End If
    End Sub

    Public Function Controlla() As Boolean
        On Error Resume Next
        ' This page never blocks the wizard.
        Return True
    End Function
    Public Sub Registra()
        On Error Resume Next

    End Sub

End Class
End Namespace
