' A message tip control that shows a trimmed title and description, with an optional collapsible
' details section holding extra text, a file link and an image. The caller builds it with title
' and description, then calls AggiungiDettagli before Load if details are wanted, since Load reads
' the flag it sets. On Load, Init_Form sizes the labels to their wrapped text and the form height
' is derived from the main table and button panel. That height is recomputed whenever the user
' expands or collapses the details.
Imports RensaTra.HelperImmagini
Imports RensaTra.HelperUserControl
Imports System.Windows.Forms
Imports System.Drawing


Namespace Controlli
Public Class LogicalMsgTip


    Private _dettagli As Boolean = False

    Sub New(titolo As String, descrizione As String)
        InitializeComponent()
        Me.lblTitolo.Text = titolo.Trim
        Me.lblDescrizione.Text = descrizione.Trim

    End Sub
    Private Sub Panel1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        On Error Resume Next

        With e.Graphics
            ' Draws a silver separator along the top edge, across the full width of the sender.
            .DrawLine(Pens.Silver, 0, 0, sender.width, 0)
        End With
    End Sub

    Private Sub LogicalMsgTip_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        Init_Form()

        ' Without a prior AggiungiDettagli call the details panel is hidden; otherwise it starts
        ' collapsed.
        If Not _dettagli Then
            ExpandableDettagli.Visible = False
        Else
            ExpandableDettagli.Expanded = False
        End If

        ' Adds a fixed 40-pixel margin to the table and button heights.
        Me.Height = Me.tblMain.Height + PanelBottoni.Height + 40
    End Sub

    Private Sub ExpandablePanelApprofondimento_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandableDettagli.ExpandedChanged
        On Error Resume Next

        ' Changes made from code, such as the collapse set in Load, are ignored, so only user
        ' toggles resize the form.
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then
            Exit Sub
        Else
            Me.Height = Me.tblMain.Height + PanelBottoni.Height + 40
        End If
    End Sub

    Private Sub lblLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        On Error Resume Next
        ' Opens the full path kept in Tag, while the label shows only the file name.
        Process.Start(lblLink.Tag)
    End Sub

    Private Sub Init_Form()
        On Error Resume Next
        With lblTitolo
            .Dock = DockStyle.Fill
            .AutoSize = False
        End With

        With lblDescrizione
            .Dock = DockStyle.Fill
            .AutoSize = False
        End With

        With lblApprofondimento
            .Dock = DockStyle.Fill
            .AutoSize = False
        End With

        With lblLink
            .Dock = DockStyle.Fill
            .AutoSize = True
        End With

        Using _G As Graphics = Me.CreateGraphics
            ResizeLabel(lblTitolo, _G)
            ResizeLabel(lblDescrizione, _G)
            ResizeLabel(lblApprofondimento, _G)
        End Using

        ' Sizes the details panel to its title bar plus the details table.
        ExpandableDettagli.Height = ExpandableDettagli.TitleHeight + tblDettagli.Height

    End Sub

    Private Sub ResizeLabel(ByRef lbl As Label, g As Graphics)
        On Error Resume Next
        ' Measures at 20 pixels less than the label width, then adds 4, so a measured 30 gives a
        ' height of 34.
        lbl.Height = HelperTextBox.GetStringHeight(lbl.Text, lbl.Font, lbl.Width - 20, g) + 4
    End Sub

    Public Sub AggiungiDettagli(approfondimento As String, link As String, immagine As String)
        On Error Resume Next

        _dettagli = True

        initExpandable(ExpandableDettagli, True)

        If String.IsNullOrEmpty(approfondimento) Then
            lblApprofondimento.Visible = False
        Else
            lblApprofondimento.Text = approfondimento.Trim
        End If

        If String.IsNullOrEmpty(link) Then
            lblLink.Visible = False
        Else
            lblLink.Text = IO.Path.GetFileName(link)
            lblLink.Tag = link
        End If

        ' The image is hidden when the path is empty or the file does not exist.
        If String.IsNullOrEmpty(immagine) OrElse Not IO.File.Exists(immagine) Then
            PicImmagine.Visible = False
        Else
            PicImmagine.Image = CaricaImmagine(immagine)
        End If

    End Sub


End Class
End Namespace
