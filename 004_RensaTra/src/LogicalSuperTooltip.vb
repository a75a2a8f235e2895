<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class LogicalSuperTooltip
    Inherits Syncfusion.Windows.Forms.Tools.SuperToolTip

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    Public Property parent() As Control
        Get
            Return pParent
        End Get
        Set(value As Control)
            ' Detach from the previous owner first, so a replaced control no longer hides this
            ' tooltip.
            If pParent IsNot Nothing Then RemoveHandler pParent.LostFocus, AddressOf pParent_LostFocus
            pParent = value
            ' The new value must not be Nothing, because its LostFocus event is subscribed here.
            AddHandler pParent.LostFocus, AddressOf pParent_LostFocus
        End Set
    End Property

    Private WithEvents pParent As Control

    Overloads Sub Show(ttInfo As Syncfusion.Windows.Forms.Tools.ToolTipInfo, position As Point)
        MyBase.Show(ttInfo, position)
        ' Focus goes back to the owner after showing, so that moving focus anywhere else fires
        ' LostFocus and hides the tip.
        If pParent IsNot Nothing Then pParent.Focus()
    End Sub

    Private Sub pParent_LostFocus(sender As Object, e As EventArgs)
        MyBase.Hide()
    End Sub

End Class
