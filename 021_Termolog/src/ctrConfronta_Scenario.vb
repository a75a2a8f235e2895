' Designer half of a partial user control: it releases the designer's component container on
' disposal and declares a checkbox, OK and Cancel buttons, an image list, a tooltip and two public
' events for the host to handle.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports System.ComponentModel
Imports System.Threading.Thread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrConfronta_Scenario
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only an explicit Dispose call, where disposing is True, releases the container; a
            ' finalizer-driven call skips it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so the base control is still disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkScenarioScelto192_IncludiAPE90 As System.Windows.Forms.CheckBox
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Public Event FinitoOK As FinitoOKEventHandler
    Public Event FinitoAnnulla As FinitoAnnullaEventHandler

#Region "Proprietà della maschera"

#End Region

End Class
