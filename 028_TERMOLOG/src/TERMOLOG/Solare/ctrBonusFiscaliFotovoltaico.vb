Imports TERMOLOG.Archivi.Solare
Namespace TERMOLOG.Solare
''' <summary>
''' The tax-bonus tab of the photovoltaic form: the amounts the wizard keeps (Bonus_Importo for the plant,
''' Bonus_Importo_Batterie for the storage, Bonus_Irpef), the energy community's results (CtrFotovoltaico_RisultatiComunita1)
''' and the economic evaluation pane (ctr15), both made the first time they are asked for. AbilitaPulsante and
''' DisAbilitaPulsante tell the form whether the bonus parameters can be edited (a project with its wizard data).
''' </summary>
Public Class ctrBonusFiscaliFotovoltaico
    Inherits System.Windows.Forms.UserControl

    Public Event AbilitaPulsante()
    Public Event DisAbilitaPulsante()

    Public CtrFotovoltaico_RisultatiComunita1 As ctrFotovoltaico_RisultatiComunita
    Public ctr15 As UNI15459.ctrRisultati15459

    Private ReadOnly tab As New System.Windows.Forms.TabControl With {.Dock = System.Windows.Forms.DockStyle.Fill}
    Private ReadOnly tabBonus As New System.Windows.Forms.TabPage("Bonus fiscali")
    Private ReadOnly lblBonus As New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Fill, .Padding = New System.Windows.Forms.Padding(10)}

    Public Sub New()
        tabBonus.Controls.Add(lblBonus)
        tab.TabPages.Add(tabBonus)
        Controls.Add(tab)
    End Sub

    Private Function Wizard() As clWizardPhv
        If impiantoSolareF Is Nothing Then Return Nothing
        Return impiantoSolareF.wizard
    End Function

    ''' <summary>Shows the bonus amounts of the project's wizard data and enables the parameters button when there are any.</summary>
    Public Sub NewLoad()
        Dim w = Wizard()
        If w Is Nothing Then
            lblBonus.Text = "Nessun dato della procedura guidata: i bonus fiscali non sono disponibili."
            RaiseEvent DisAbilitaPulsante()
            Exit Sub
        End If
        lblBonus.Text = String.Format("Importo dell'impianto soggetto a bonus: {0:N2} €" & vbCrLf &
                                      "Importo dell'accumulo soggetto a bonus: {1:N2} €" & vbCrLf &
                                      "Detrazione IRPEF: {2}", w.Bonus_Importo, w.Bonus_Importo_Batterie, If(w.Bonus_Irpef, "sì", "no"))
        If CtrFotovoltaico_RisultatiComunita1 IsNot Nothing Then
            CtrFotovoltaico_RisultatiComunita1.New_Load()
            CtrFotovoltaico_RisultatiComunita1.calcola()
        End If
        RaiseEvent AbilitaPulsante()
    End Sub

    ''' <summary>Asks the bonus amounts and keeps them in the wizard data.</summary>
    Public Sub Parametri()
        Dim w = Wizard()
        If w Is Nothing Then Exit Sub
        Dim v As String = InputBox("Importo dell'impianto soggetto a bonus [€]", "Bonus fiscali", w.Bonus_Importo.ToString())
        If v = "" Then Exit Sub
        Dim b As String = InputBox("Importo dell'accumulo soggetto a bonus [€]", "Bonus fiscali", w.Bonus_Importo_Batterie.ToString())
        If b = "" Then Exit Sub
        Dim x, y As Double
        If Not Double.TryParse(v, x) OrElse Not Double.TryParse(b, y) OrElse x < 0 OrElse y < 0 Then
            MsgBox("Gli importi devono essere numeri non negativi", MsgBoxStyle.Exclamation, "Bonus fiscali")
            Exit Sub
        End If
        w.Bonus_Importo = x
        w.Bonus_Importo_Batterie = y
        NewLoad()
    End Sub

    ''' <summary>Prints the feasibility study (clStampaAutoconsumo) to a document in the temporary folder and opens it.</summary>
    Public Sub Stampa()
        Dim s As New clStampaAutoconsumo
        s.ctrbonus1 = Me
        Dim nomeDocumento As String = System.IO.Path.Combine(clGlobal.folderTemp, "Bonus fiscali.docx")
        If s.stampa(nomeDocumento) AndAlso System.IO.File.Exists(nomeDocumento) Then StampaGenerica.ApriFile(nomeDocumento)
    End Sub

    ''' <summary>Makes the energy community's results pane, on its own tab, and loads it.</summary>
    Public Sub initComunità()
        If CtrFotovoltaico_RisultatiComunita1 Is Nothing Then
            CtrFotovoltaico_RisultatiComunita1 = New ctrFotovoltaico_RisultatiComunita With {.Dock = System.Windows.Forms.DockStyle.Fill}
            Dim p As New System.Windows.Forms.TabPage("Comunità energetica")
            p.Controls.Add(CtrFotovoltaico_RisultatiComunita1)
            tab.TabPages.Add(p)
        End If
        CtrFotovoltaico_RisultatiComunita1.New_Load()
        CtrFotovoltaico_RisultatiComunita1.calcola()
    End Sub

    ''' <summary>Makes the economic evaluation pane (EN 15459), on its own tab, working in the temporary folder.</summary>
    Public Sub initCtr15()
        If ctr15 Is Nothing Then
            ctr15 = New UNI15459.ctrRisultati15459 With {.Dock = System.Windows.Forms.DockStyle.Fill}
            Dim p As New System.Windows.Forms.TabPage("Valutazione economica")
            p.Controls.Add(ctr15)
            tab.TabPages.Add(p)
        End If
        ctr15.NewLoad(clGlobal.folderTemp, False)
    End Sub

End Class
End Namespace
