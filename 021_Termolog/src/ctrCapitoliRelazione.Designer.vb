<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCapitoliRelazione
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCapitoliRelazione))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblniente = New System.Windows.Forms.LinkLabel()
        Me.lbltutto = New System.Windows.Forms.LinkLabel()
        Me.ListViewCapitoli = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblniente
        '
        resources.ApplyResources(Me.lblniente, "lblniente")
        Me.lblniente.LinkColor = System.Drawing.Color.Black
        Me.lblniente.Name = "lblniente"
        Me.lblniente.TabStop = True
        '
        'lbltutto
        '
        resources.ApplyResources(Me.lbltutto, "lbltutto")
        Me.lbltutto.LinkColor = System.Drawing.Color.Black
        Me.lbltutto.Name = "lbltutto"
        Me.lbltutto.TabStop = True
        '
        'ListViewCapitoli
        '
        resources.ApplyResources(Me.ListViewCapitoli, "ListViewCapitoli")
        Me.ListViewCapitoli.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ListViewCapitoli.Border.Class = "ListViewBorder"
        Me.ListViewCapitoli.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewCapitoli.CheckBoxes = True
        Me.ListViewCapitoli.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListViewCapitoli.ForeColor = System.Drawing.Color.Black
        Me.ListViewCapitoli.FullRowSelect = True
        Me.ListViewCapitoli.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewCapitoli.HideSelection = False
        Me.ListViewCapitoli.Name = "ListViewCapitoli"
        Me.ListViewCapitoli.UseCompatibleStateImageBehavior = False
        Me.ListViewCapitoli.View = System.Windows.Forms.View.Details
        '
        'ctrCapitoliRelazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ListViewCapitoli)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblniente)
        Me.Controls.Add(Me.lbltutto)
        Me.Name = "ctrCapitoliRelazione"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents lblniente As LinkLabel
    Friend WithEvents lbltutto As LinkLabel
    Friend WithEvents ListViewCapitoli As DevComponents.DotNetBar.Controls.ListViewEx
End Class
