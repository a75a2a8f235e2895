' Designer-generated partial declaration of a Windows Forms user control for photovoltaic project
' data. It declares the child controls (checkboxes, logical text boxes, a date picker, a button
' and labels) and a few state fields, and overrides Dispose to release the designer's component
' container.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Termodinamica
Imports TERMOLOG.Servizi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrDatiProgettoFotovoltaico
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base Dispose always runs, even if disposing the container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose, not from finalization, and only
            ' if the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses elsewhere in the class attach to
    ''' their events.
    ''' </summary>
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkManutenzioneStraordinaria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblMQNonRes As System.Windows.Forms.Label
    Friend WithEvents lblNuiRes As System.Windows.Forms.Label
    Friend WithEvents txtSuperficie As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtMQNonRes As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtNUIRes As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents chkResidenziale As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblum As System.Windows.Forms.Label
    Friend WithEvents lblum2 As System.Windows.Forms.Label
    Friend WithEvents dataProgetto As RensaTra.Controlli.LogicalDatePicker
    Friend WithEvents btnCondo As DevComponents.DotNetBar.ButtonX

#Region "Proprietà"

    Public MaiCercato As Boolean  'Serve per verificare se il link è mai stato cliccato, per evitare ricerche identiche
    ''' <summary>
    ''' Dim at class level makes these fields Private, unlike the Public MaiCercato above.
    ''' </summary>
    Dim p_Provincia As String
    Dim pEsci As Boolean
    Dim frmMaps1 As frmMaps
#End Region

End Class
End Namespace
