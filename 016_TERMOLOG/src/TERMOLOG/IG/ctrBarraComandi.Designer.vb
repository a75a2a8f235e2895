Imports DevComponents.DotNetBar
Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrBarraComandi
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainerVuoto = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainerModifica = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainerSposta = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainerStrumenti = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainerSfondo = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainerPareti = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainerSuperfici = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainerCoperture = New DevComponents.DotNetBar.ItemContainer()
        Me.SuspendLayout()
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = False
        Me.RibbonBar1.AutoSizeItems = False
        Me.RibbonBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.RibbonBar1.BackgroundMouseOverStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.RibbonBar1.BackgroundMouseOverStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.RibbonBar1.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.CanCustomize = False
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Font = New System.Drawing.Font("Arial", 7.0!)
        Me.RibbonBar1.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainerVuoto, Me.ItemContainerModifica, Me.ItemContainerSposta, Me.ItemContainerStrumenti, Me.ItemContainerSfondo, Me.ItemContainerPareti, Me.ItemContainerSuperfici, Me.ItemContainerCoperture})
        Me.RibbonBar1.ItemSpacing = 10
        Me.RibbonBar1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(70, 408)
        Me.RibbonBar1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonBar1.TabIndex = 0
        Me.RibbonBar1.Text = "RibbonBar1"
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'ItemContainerVuoto
        '
        Me.ItemContainerVuoto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerVuoto.ItemSpacing = 2
        Me.ItemContainerVuoto.Name = "ItemContainerVuoto"
        Me.ItemContainerVuoto.ResizeItemsToFit = False
        Me.ItemContainerVuoto.TitleStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerVuoto.TitleStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerVuoto.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainerModifica
        '
        Me.ItemContainerModifica.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerModifica.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerModifica.BackgroundStyle.BorderTopWidth = 1
        Me.ItemContainerModifica.BackgroundStyle.Class = "TextBoxBorder"
        Me.ItemContainerModifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerModifica.BeginGroup = True
        Me.ItemContainerModifica.ItemSpacing = 2
        Me.ItemContainerModifica.MultiLine = True
        Me.ItemContainerModifica.Name = "ItemContainerModifica"
        Me.ItemContainerModifica.ResizeItemsToFit = False
        Me.ItemContainerModifica.Tag = "A"
        Me.ItemContainerModifica.TitleStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerModifica.TitleStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerModifica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerModifica.TitleStyle.PaddingLeft = 3
        Me.ItemContainerModifica.TitleStyle.PaddingRight = 3
        Me.ItemContainerModifica.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ItemContainerModifica.TitleText = "Modifica"
        '
        'ItemContainerSposta
        '
        Me.ItemContainerSposta.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerSposta.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerSposta.BackgroundStyle.BorderTopWidth = 1
        Me.ItemContainerSposta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerSposta.BeginGroup = True
        Me.ItemContainerSposta.ItemSpacing = 2
        Me.ItemContainerSposta.MultiLine = True
        Me.ItemContainerSposta.Name = "ItemContainerSposta"
        Me.ItemContainerSposta.ResizeItemsToFit = False
        Me.ItemContainerSposta.Tag = "F"
        Me.ItemContainerSposta.TitleStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerSposta.TitleStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerSposta.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerSposta.TitleStyle.PaddingLeft = 3
        Me.ItemContainerSposta.TitleStyle.PaddingRight = 3
        Me.ItemContainerSposta.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ItemContainerSposta.TitleText = "Sposta"
        '
        'ItemContainerStrumenti
        '
        Me.ItemContainerStrumenti.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerStrumenti.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerStrumenti.BackgroundStyle.BorderTopWidth = 1
        Me.ItemContainerStrumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerStrumenti.BeginGroup = True
        Me.ItemContainerStrumenti.ItemSpacing = 2
        Me.ItemContainerStrumenti.MultiLine = True
        Me.ItemContainerStrumenti.Name = "ItemContainerStrumenti"
        Me.ItemContainerStrumenti.ResizeItemsToFit = False
        Me.ItemContainerStrumenti.Tag = "G"
        Me.ItemContainerStrumenti.TitleStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerStrumenti.TitleStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerStrumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerStrumenti.TitleStyle.PaddingLeft = 3
        Me.ItemContainerStrumenti.TitleStyle.PaddingRight = 3
        Me.ItemContainerStrumenti.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ItemContainerStrumenti.TitleText = "Strumenti"
        '
        'ItemContainerSfondo
        '
        Me.ItemContainerSfondo.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerSfondo.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerSfondo.BackgroundStyle.BorderTopWidth = 1
        Me.ItemContainerSfondo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerSfondo.BeginGroup = True
        Me.ItemContainerSfondo.ItemSpacing = 2
        Me.ItemContainerSfondo.MultiLine = True
        Me.ItemContainerSfondo.Name = "ItemContainerSfondo"
        Me.ItemContainerSfondo.ResizeItemsToFit = False
        Me.ItemContainerSfondo.Tag = "D"
        Me.ItemContainerSfondo.TitleStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerSfondo.TitleStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerSfondo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerSfondo.TitleStyle.PaddingLeft = 3
        Me.ItemContainerSfondo.TitleStyle.PaddingRight = 3
        Me.ItemContainerSfondo.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ItemContainerSfondo.TitleText = "Sfondo"
        '
        'ItemContainerPareti
        '
        Me.ItemContainerPareti.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerPareti.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerPareti.BackgroundStyle.BorderTopWidth = 1
        Me.ItemContainerPareti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerPareti.BeginGroup = True
        Me.ItemContainerPareti.ItemSpacing = 2
        Me.ItemContainerPareti.MultiLine = True
        Me.ItemContainerPareti.Name = "ItemContainerPareti"
        Me.ItemContainerPareti.ResizeItemsToFit = False
        Me.ItemContainerPareti.Tag = "B"
        Me.ItemContainerPareti.TitleStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerPareti.TitleStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerPareti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerPareti.TitleStyle.PaddingLeft = 3
        Me.ItemContainerPareti.TitleStyle.PaddingRight = 3
        Me.ItemContainerPareti.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ItemContainerPareti.TitleText = "Pareti"
        '
        'ItemContainerSuperfici
        '
        Me.ItemContainerSuperfici.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerSuperfici.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerSuperfici.BackgroundStyle.BorderTopWidth = 1
        Me.ItemContainerSuperfici.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerSuperfici.BeginGroup = True
        Me.ItemContainerSuperfici.ItemSpacing = 2
        Me.ItemContainerSuperfici.MultiLine = True
        Me.ItemContainerSuperfici.Name = "ItemContainerSuperfici"
        Me.ItemContainerSuperfici.ResizeItemsToFit = False
        Me.ItemContainerSuperfici.Tag = "C"
        Me.ItemContainerSuperfici.TitleStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerSuperfici.TitleStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerSuperfici.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerSuperfici.TitleStyle.PaddingLeft = 3
        Me.ItemContainerSuperfici.TitleStyle.PaddingRight = 3
        Me.ItemContainerSuperfici.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ItemContainerSuperfici.TitleText = "Superfici"
        '
        'ItemContainerCoperture
        '
        Me.ItemContainerCoperture.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerCoperture.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemContainerCoperture.BackgroundStyle.BorderTopWidth = 1
        Me.ItemContainerCoperture.BackgroundStyle.Class = "TextBoxBorder"
        Me.ItemContainerCoperture.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerCoperture.BeginGroup = True
        Me.ItemContainerCoperture.ItemSpacing = 2
        Me.ItemContainerCoperture.MultiLine = True
        Me.ItemContainerCoperture.Name = "ItemContainerCoperture"
        Me.ItemContainerCoperture.ResizeItemsToFit = False
        Me.ItemContainerCoperture.Tag = "E"
        Me.ItemContainerCoperture.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerCoperture.TitleStyle.PaddingLeft = 3
        Me.ItemContainerCoperture.TitleStyle.PaddingRight = 3
        Me.ItemContainerCoperture.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ItemContainerCoperture.TitleText = "Coperture"
        '
        'ctrBarraComandi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.RibbonBar1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrBarraComandi"
        Me.Size = New System.Drawing.Size(70, 408)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainerModifica As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerPareti As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerSuperfici As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerSfondo As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerSposta As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerStrumenti As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerCoperture As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerVuoto As DevComponents.DotNetBar.ItemContainer

End Class
End Namespace
