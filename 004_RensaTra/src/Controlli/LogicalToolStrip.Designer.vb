Namespace Controlli
Partial Class LogicalToolStrip
    Inherits System.Windows.Forms.ToolStrip

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicalToolStrip))
        Me.btnEspandi = New System.Windows.Forms.ToolStripButton
        Me.btnComprimi = New System.Windows.Forms.ToolStripButton
        Me.btnEspandiComprimi = New System.Windows.Forms.ToolStripButton
        Me.Separator = New System.Windows.Forms.ToolStripSeparator
        Me.txtRicerca = New System.Windows.Forms.ToolStripTextBox
        Me.btnCancellaRicerca = New System.Windows.Forms.ToolStripButton
        Me.SuspendLayout()
        '
        'btnEspandi
        '
        Me.btnEspandi.AutoToolTip = False
        Me.btnEspandi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEspandi.Image = CType(resources.GetObject("btnEspandi.Image"), System.Drawing.Image)
        Me.btnEspandi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEspandi.Name = "btnEspandi"
        Me.btnEspandi.Size = New System.Drawing.Size(23, 22)
        Me.btnEspandi.Text = "Espandi tutto"
        Me.btnEspandi.ToolTipText = "Espande tutti i nodi"
        '
        'btnComprimi
        '
        Me.btnComprimi.AutoToolTip = False
        Me.btnComprimi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnComprimi.Image = CType(resources.GetObject("btnComprimi.Image"), System.Drawing.Image)
        Me.btnComprimi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnComprimi.Name = "btnComprimi"
        Me.btnComprimi.Size = New System.Drawing.Size(23, 22)
        Me.btnComprimi.Text = "Comprimi tutto"
        Me.btnComprimi.ToolTipText = "Comprime tutti  i nodi"
        '
        'btnEspandiComprimi
        '
        Me.btnEspandiComprimi.AutoToolTip = False
        Me.btnEspandiComprimi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEspandiComprimi.Image = CType(resources.GetObject("btnEspandiComprimi.Image"), System.Drawing.Image)
        Me.btnEspandiComprimi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEspandiComprimi.Name = "btnEspandiComprimi"
        Me.btnEspandiComprimi.Size = New System.Drawing.Size(23, 22)
        Me.btnEspandiComprimi.Text = "Espandi/comprimi selezione"
        Me.btnEspandiComprimi.ToolTipText = "Espande/comprime il nodo selezionato"
        '
        'Separator
        '
        Me.Separator.Name = "Separator"
        Me.Separator.Size = New System.Drawing.Size(6, 25)
        '
        'txtRicerca
        '
        Me.txtRicerca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtRicerca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtRicerca.AutoSize = False
        Me.txtRicerca.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.Size = New System.Drawing.Size(100, 21)
        Me.txtRicerca.ToolTipText = "Digita il testo da ricercare e premi INVIO"
        '
        'btnCancellaRicerca
        '
        Me.btnCancellaRicerca.AutoToolTip = False
        Me.btnCancellaRicerca.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCancellaRicerca.Image = My.Resources.elimina_16
        Me.btnCancellaRicerca.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancellaRicerca.Name = "btnCancellaRicerca"
        Me.btnCancellaRicerca.Size = New System.Drawing.Size(23, 20)
        Me.btnCancellaRicerca.Text = "Annulla ricerca"
        Me.btnCancellaRicerca.ToolTipText = "Svuota il campo per la ricerca"
        '
        'LogicalToolStrip
        '
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandi, Me.btnComprimi, Me.btnEspandiComprimi, Me.Separator, Me.txtRicerca, Me.btnCancellaRicerca})
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btnEspandi As System.Windows.Forms.ToolStripButton
    Private WithEvents btnComprimi As System.Windows.Forms.ToolStripButton
    Private WithEvents btnEspandiComprimi As System.Windows.Forms.ToolStripButton

    Private WithEvents Separator As System.Windows.Forms.ToolStripSeparator

    Private WithEvents txtRicerca As System.Windows.Forms.ToolStripTextBox
    Private WithEvents btnCancellaRicerca As System.Windows.Forms.ToolStripButton

End Class
End Namespace
