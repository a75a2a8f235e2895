Partial Class frm_Finestra
    Inherits RensaTra.LogicalForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents _Label8_1 As System.Windows.Forms.Label

    Private GridBaseStyle1 As New Syncfusion.Windows.Forms.Grid.GridBaseStyle
    Private GridBaseStyle2 As New Syncfusion.Windows.Forms.Grid.GridBaseStyle
    Private GridBaseStyle3 As New Syncfusion.Windows.Forms.Grid.GridBaseStyle
    Private GridBaseStyle4 As New Syncfusion.Windows.Forms.Grid.GridBaseStyle

    Private pEsci As Boolean = False
    Private pLastSelection As Integer = -1

End Class
