' Designer-generated half of a DWG/DXF import form built on RensaTra.LogicalForm. It declares the
' form's component container and its DotNetBar buttons, lines, wizard page and panels, and
' releases the container when the form is disposed. Declaring the controls WithEvents lets methods
' attach to their events through Handles clauses.
Imports System.Windows.Forms
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi
Imports RensaTra

Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportaDXFDWG
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base Dispose still runs if releasing the container throws.
        Try
            ' Components are released only on explicit disposal, not during finalization, and only
            ' when a container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnApri As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents WizardPage5 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelScelta As System.Windows.Forms.Panel
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line

    ''' <summary>
    ''' User message telling them to resave the drawing as DXF when the DWG format is not
    ''' recognized.
    ''' </summary>
    Const Prompt As String = "Formato del DWG non riconosciuto: ti consiglio di salvare il disegno in formato DXF"
    Private _annullato As Boolean

End Class
End Namespace
