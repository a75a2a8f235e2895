' Reads a DXF or DWG drawing, shows a preview, lists its layers in a checkable tree, and collects
' a drawing scale, a measure unit and an optional color before import. The constructor loads the
' model and preview, and the Load handler then builds the tree and the selectors. Scale and unit
' are written into the shared Definitions values as the user edits them. Cancel restores the
' values captured when the form was created, while Import validates them and writes them again.
' After an OK result, callers read the layer dictionaries and GetColor.
Imports Syncfusion.Windows.Forms.Tools
Imports BRALEREX.Strumenti
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Cad.Model.Tables

Namespace TERMOLOG.RetiGas
Public Class frmOpzioniImportazione
    Inherits RensaTra.LogicalForm

    Private model As DxfModel
    ''' <summary>
    ''' Captured at construction, before any handler runs, so Cancel can undo the live writes made
    ''' by the scale and unit handlers.
    ''' </summary>
    Private pOrigScaleFactor As Single = Definitions.ScaleFactor
    Private pOrigMeasureUnit As Definitions.MEASURE_UNIT = Definitions.MeasureUnit
    Private pColor As Color
    Private pFilePath As String

    Private ReadOnly Property ModelLayers As DxfLayerCollection
        Get
            Return model.Layers
        End Get
    End Property

    ''' <summary>
    ''' Keyed by layer name, so names must be unique because Dictionary.Add throws on a repeated
    ''' key.
    ''' </summary>
    Public ReadOnly Property GetSelectedLayersDictionary As Dictionary(Of String, DxfLayer)
        Get
            Dim dic As New Dictionary(Of String, DxfLayer)
            ' Nodes(0) is the root built by RiempiTreeLayers, so this requires the Load handler to
            ' have run already.
            For Each trv As TreeNodeAdv In trvLayers.Nodes(0).Nodes
                If trv.Checked Then
                    Dim singleLayer As DxfLayer = trv.Tag
                    dic.Add(singleLayer.Name, singleLayer)
                End If
            Next
            Return dic
        End Get
    End Property

    ''' <summary>
    ''' Complement of GetSelectedLayersDictionary: between them, each layer node lands in exactly
    ''' one of the two.
    ''' </summary>
    Public ReadOnly Property GetUnselectedLayersDictionary As Dictionary(Of String, DxfLayer)
        Get
            Dim dic As New Dictionary(Of String, DxfLayer)
            For Each trv As TreeNodeAdv In trvLayers.Nodes(0).Nodes
                If Not trv.Checked Then
                    Dim singleLayer As DxfLayer = trv.Tag
                    dic.Add(singleLayer.Name, singleLayer)
                End If
            Next
            Return dic
        End Get
    End Property

    ''' <summary>
    ''' Keeps the stored color and the button's swatch in step.
    ''' </summary>
    Private WriteOnly Property UpdateColor As Color
        Set(ByVal value As Color)
            pColor = value
            btnColorSelect.BackColor = value
        End Set
    End Property

    Public ReadOnly Property GetColor As Color
        Get
            Return pColor
        End Get
    End Property


    Sub New(CompleteFilePath As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoadModel(CompleteFilePath)
        LoadImageFromModel(CompleteFilePath)
        lbFile.Text = CompleteFilePath
        trvCheckUpdate = False
    End Sub

    ''' <summary>
    ''' Reentrancy guard, set while AfterCheck changes check states itself so that the cascaded
    ''' AfterCheck events return at once.
    ''' </summary>
    Dim trvCheckUpdate As Boolean
    Private Sub frmOpzioniImportazione_Load(sender As Object, e As EventArgs) Handles Me.Load
        inizializza_form()
    End Sub

    Private Sub bttAnnullaClick(sender As Object, e As EventArgs) Handles bttAnnulla.Click
        Definitions.ScaleFactor = pOrigScaleFactor
        Definitions.MeasureUnit = pOrigMeasureUnit
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bttImporta_Click(sender As Object, e As EventArgs) Handles bttImporta.Click


        ' With the option off, GetColor returns Color.Empty even if a color was picked earlier.
        If Not chbColorSelect.Checked Then
            UpdateColor = Color.Empty
        End If

        If txbScala.Text = "" Then
            MsgBox("Impostare la scala del disegno", MsgBoxStyle.Information, "Avviso")
            Me.txbScala.Focus()
            Exit Sub
        End If

        If Me.cmbMeasUnit.SelectedIndex = -1 Then
            MsgBox("Selezionare unità di misura", MsgBoxStyle.Information, "Avviso")
            Exit Sub
        End If

        ' Stores the index as the enum value, so item order must match MEASURE_UNIT order.
        Definitions.MeasureUnit = cmbMeasUnit.SelectedIndex
        Definitions.ScaleFactor = CInt(Me.txbScala.Text)

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnColorSelect_Click(sender As Object, e As EventArgs) Handles btnColorSelect.Click
        Dim dlg As New ColorDialog
        dlg.Color = pColor
        If dlg.ShowDialog() = DialogResult.OK Then
            UpdateColor = dlg.Color
        End If

        ' The option is turned on even when the color dialog is cancelled.
        chbColorSelect.Checked = True
    End Sub

    Private Sub cmbMeasUnit_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbMeasUnit.SelectedValueChanged
        Definitions.MeasureUnit = cmbMeasUnit.SelectedIndex
    End Sub
    Private Sub trvLayers_AfterCheck(sender As Object, e As TreeNodeAdvEventArgs) Handles trvLayers.AfterCheck
        If trvCheckUpdate Then Exit Sub

        Dim node As TreeNodeAdv = e.Node

        ' Checking or unchecking the root copies its state to every layer. Unchecking a single
        ' layer clears the root, but checking every layer again does not re-check it.
        If node.Tag.GetType() Is GetType(String) AndAlso node.Tag.ToString() = "rootNode" Then
            trvCheckUpdate = True
            For Each cnode As TreeNodeAdv In node.Nodes
                cnode.Checked = node.Checked
            Next
        ElseIf node.Tag.GetType() Is GetType(DxfLayer) And Not node.Checked Then
            trvCheckUpdate = True
            trvLayers.Nodes(0).Checked = False
        End If

        trvCheckUpdate = False
    End Sub

    Private Sub txbScala_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles txbScala.KeyPress
        ' Lets through only keys IsNumeric accepts, plus backspace, so the text stays digits for
        ' CInt.
        If Not IsNumeric(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then e.Handled = True
    End Sub
    Private Sub txbScala_TextChanged(sender As Object, e As EventArgs) Handles txbScala.TextChanged
        ' Skipping empty text lets the box be cleared without CInt failing; Import then blocks an
        ' empty scale.
        If Me.txbScala.Text <> "" Then
            Definitions.ScaleFactor = CInt(Me.txbScala.Text)
        End If
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel2.Width - 1, Panel2.Height - 1)
    End Sub

    Private Sub inizializza_form()

        ' Any failure in the steps below is ignored and the next step still runs.
        On Error Resume Next

        Me.trvLayers.Nodes.Clear()

        RiempiTreeLayers()

        Me.cmbMeasUnit.Items.Clear()


        ' set value for selectors 
        Me.cmbMeasUnit.Items.AddRange(Definitions.GetMeasureUnitList())
        ' These assignments fire SelectedValueChanged and TextChanged, so opening the form writes
        ' unit "m" and scale 1 into Definitions. If "m" is not in the list, the index stays -1 and
        ' Import asks for a unit.
        Me.cmbMeasUnit.SelectedItem = "m"
        Me.txbScala.Text = "1"
    End Sub

    Private Sub LoadModel(CompleteFilePath As String)
        ' A missing file, or an extension other than .dxf or .dwg, leaves the model as Nothing, so
        ' the tree shows only the root.
        If Not IO.File.Exists(CompleteFilePath) Then Exit Sub
        If CompleteFilePath.ToLower.EndsWith(".dxf") Then
            model = DxfReader.Read(CompleteFilePath)
        End If

        If CompleteFilePath.ToLower.EndsWith(".dwg") Then
            model = DwgReader.Read(CompleteFilePath)
        End If
    End Sub

    Private Sub LoadImageFromModel(CompleteFilePath As String)
        Strumenti.DXFViewer.DXFDisegna(pctBoxModel, CompleteFilePath)
    End Sub

    Private Sub RiempiTreeLayers()
        Dim rootLayersNode As New TreeNodeAdv
        rootLayersNode.CheckState = CheckState.Checked
        rootLayersNode.Text = "Layers"
        ' AfterCheck uses the string tag to tell the root apart from layer nodes, which are tagged
        ' with their DxfLayer.
        rootLayersNode.Tag = "rootNode"
        rootLayersNode.ShowPlusMinus = False

        If model IsNot Nothing Then
            For Each layer As DxfLayer In model.Layers
                Dim newNode As New TreeNodeAdv
                newNode.CheckState = CheckState.Checked
                newNode.Text = layer.Name
                newNode.Tag = layer
                rootLayersNode.Nodes.Add(newNode)
            Next
        End If

        rootLayersNode.Expand()
        trvLayers.Nodes.Add(rootLayersNode)
    End Sub

    Private Sub pctBoxModel_Paint(sender As Object, e As PaintEventArgs) Handles pctBoxModel.Paint
        On Error Resume Next
        ' Draws a one-pixel border inside the preview box, as Panel2_Paint does for its panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctBoxModel.Width - 1, pctBoxModel.Height - 1)
    End Sub
End Class
End Namespace
