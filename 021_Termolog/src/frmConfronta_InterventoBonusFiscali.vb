Imports RensaTra

''' <summary>
''' The dialog of one tax-bonus work on the building drawing: the intervention control
''' (ctrConfronta_Intervento) for the unit GUIDUI, loaded with Sostituzione; OK registers the
''' control and hands back the work (Sostituzione) and any extra works (listaSostituzioni).
''' </summary>
Public Class frmConfronta_InterventoBonusFiscali
    Inherits LogicalForm

    Public Property GUIDUI As String = ""
    Public Property Sostituzione As Archivi.Certificazione.Sostituzione
    Public Property listaSostituzioni As List(Of Archivi.Certificazione.Sostituzione)

    Private WithEvents CtrConfronta_Intervento1 As New ctrConfronta_Intervento With {.Dock = DockStyle.Fill}
    Private ReadOnly PanelBottoni As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
    Private WithEvents btnOK As New Button With {.Text = "OK", .Width = 100, .Anchor = AnchorStyles.Right Or AnchorStyles.Bottom}
    Private WithEvents btnAnnulla As New Button With {.Text = "Annulla", .Width = 100, .Anchor = AnchorStyles.Right Or AnchorStyles.Bottom, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Size = New Size(1000, 720)
        StartPosition = FormStartPosition.CenterParent
        PanelBottoni.Controls.Add(btnOK)
        PanelBottoni.Controls.Add(btnAnnulla)
        btnAnnulla.Location = New Point(PanelBottoni.Width - btnAnnulla.Width - 10, 8)
        btnOK.Location = New Point(btnAnnulla.Left - btnOK.Width - 10, 8)
        Controls.Add(CtrConfronta_Intervento1)
        Controls.Add(PanelBottoni)
        AcceptButton = btnOK
        CancelButton = btnAnnulla
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        CtrConfronta_Intervento1.pGUID_UI_o_EDIFICIO_o_EI = GUIDUI
        CtrConfronta_Intervento1.Sostituzione = Sostituzione
        CtrConfronta_Intervento1.listaSostituzioni = listaSostituzioni
        CtrConfronta_Intervento1.ModoBonusFiscali()
        CtrConfronta_Intervento1.New_Load()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The dialog stays open while the control refuses its data.
        If Not CtrConfronta_Intervento1.Registra() Then Exit Sub
        Sostituzione = CtrConfronta_Intervento1.Sostituzione
        listaSostituzioni = CtrConfronta_Intervento1.listaSostituzioni
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
