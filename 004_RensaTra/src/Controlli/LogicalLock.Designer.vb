Imports DevComponents.DotNetBar.Controls
Namespace Controlli
Partial Class LogicalLock
    Inherits CheckBoxX

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Dispose"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                If _controlliRegistrati IsNot Nothing Then
                    _controlliRegistrati.Clear()
                    _controlliRegistrati = Nothing
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

#Region "Component Designer generated code"
    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'LogicalLock
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxImageChecked = My.Resources.Resources.calcola_si_16
        Me.CheckBoxImageUnChecked = My.Resources.Resources.calcola_no_16
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MaximumSize = New System.Drawing.Size(20, 20)
        Me.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Size = New System.Drawing.Size(20, 20)
        Me.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.TextVisible = False
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
End Namespace
