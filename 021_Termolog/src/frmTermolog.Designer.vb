Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public Shared COLORE_Verde_BackColor As Color = Color.FromArgb(215, 228, 209)
    Public Shared COLORE_Grigio_BackColor As Color = Color.FromArgb(245, 245, 245)
    Public Shared COLORE_Grigio_TextColor As Color = Color.FromArgb(65, 65, 65)
    Public Shared COLORE_GrigioChiaro_Riga As Color = Color.FromArgb(240, 240, 240)
    Public Shared COLORE_GrigioScuro_Riga As Color = Color.FromArgb(210, 210, 210)

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
