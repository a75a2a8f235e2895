' Designer-generated half of a Windows Forms user control: it declares the child controls (a
' progress bar in its own panel, two labelled combo boxes, a top panel, a tooltip and tree
' styling), a numeric format string, and fields holding building, project, folder, flag and
' scenario state for the rest of the class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl

    'UserControll esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if releasing the components throws.
        Try
            ' Components are released only when disposing is True, and the Nothing check covers a
            ' designer container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NodeConnector2 As DevComponents.Tree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.Tree.ElementStyle
    Friend WithEvents NodeConnector1 As DevComponents.Tree.NodeConnector
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents PanelProgressBar As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbVisualizza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelTop As Panel

    ''' <summary>
    ''' Three format sections (positive;negative;zero): 1234.5 gives "1,234.50", -3 gives "3.00"
    ''' without a sign, and 0 gives "-".
    ''' </summary>
    Const cForma As String = "#,##0.00;#,##0.00;\-"
    Dim px As Single
    Dim py As Single

    Dim Edificio As TERMOLOG.Archivi.Edificio.Edificio
    Dim Progetto As TERMOLOG.Archivi.clProgetto
    Dim FolderTemp As String
    Dim Diagnosi As Boolean
    Dim Confronta As Boolean
    Dim GUID_Scenario As String

End Class
