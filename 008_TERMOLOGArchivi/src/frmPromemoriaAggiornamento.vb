' Shows a small borderless-style reminder that a program update exists, showing the version passed
' to the constructor. Init_Form styles the table, labels, link and buttons. OnLoad then sizes each
' label to its wrapped text and docks the window in the bottom-right corner of the screen under
' the mouse. OK and Annulla close the form with a DialogResult for the caller. The link shows the
' update notes, and the ZIP button opens the download page in the browser.
Imports System.Drawing
Imports RensaTra
Imports TERMOLOG.Strumenti
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti.helper

Public Class frmPromemoriaAggiornamento
    Inherits LogicalForm
    Public Sub New(versione As String)
        InitializeComponent()
        Init_Form()
        ' The label is built as fixed text followed by the version string passed in.
        lblVersione.Text = $"TERMOLOG versione "
        lblVersione.Text &= versione
    End Sub
#Region "Init form"
    Private Sub Init_Form()
        ' With On Error Resume Next, a styling step that fails is skipped and the remaining ones
        ' still run.
        On Error Resume Next
        Me.Text = NomeProgrammaLite("")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Width = 450
        Me.ShowIcon = True
        Me.Icon = My.Resources.TRM_epix_logo
        Me.ShowInTaskbar = False
        Me.BackColor = RensaTra.CostantiColori.NERO_INTERFACCIA_CHIARO
        Me.ForeColor = Color.White
        ' Manual placement is needed because OnLoad sets Location itself.
        Me.StartPosition = FormStartPosition.Manual
        Me.AcceptButton = btnOK

        tbl.ColumnStyles(0).Width = 100
        tbl.RowStyles(4).Height = 5

        tbl.Margin = Padding.Empty
        tbl.Padding = New Padding(4)
        tbl.Dock = DockStyle.Top
        tbl.BringToFront()
        ' The AutoSize table grows with the label heights set in ResizeControlli, and the form
        ' height then follows it.
        tbl.AutoSize = True

        'logo a sx
        picTRM.Dock = DockStyle.Fill
        picTRM.Image = helper.GetLogoProgramma
        picTRM.SizeMode = PictureBoxSizeMode.CenterImage
        Init_Label(lblAggiornamento, 20)
        Init_Label(lblVersione, 12)
        Init_Link(LinkNovità, 10)

        Init_Label(lblSpiegazione, 12)

        btnOK.Style = eDotNetBarStyle.Office2010
        btnOK.ColorTable = eButtonColor.BlueOrb
        btnOK.Cursor = Cursors.Hand
        btnOK.FocusCuesEnabled = False
        btnOK.Size = New Size(130, 35)

        btnAnnulla.Style = eDotNetBarStyle.Office2010
        btnAnnulla.ColorTable = eButtonColor.BlueOrb
        btnAnnulla.Cursor = Cursors.Hand
        btnAnnulla.FocusCuesEnabled = False
        btnAnnulla.Size = New Size(130, 35)

        btnZIP.Style = eDotNetBarStyle.Office2010
        btnZIP.ColorTable = eButtonColor.BlueOrb
        btnZIP.Cursor = Cursors.Hand
        btnZIP.FocusCuesEnabled = False
        btnZIP.Height = 27
    End Sub

    Private Sub Init_Label(ByRef lbl As LabelX, size As Single)
        On Error Resume Next
        lbl.TextAlignment = StringAlignment.Near
        lbl.TextLineAlignment = StringAlignment.Center
        lbl.Font = clFont.FontStandard(size, False)
        lbl.Dock = DockStyle.Fill
        lbl.WordWrap = True
        lbl.AutoSize = False
        lbl.Style = eDotNetBarStyle.Office2010
        lbl.Margin = Padding.Empty
        lbl.Padding = New Padding(3, 3, 1, 1)
    End Sub
    Private Sub Init_Link(ByRef lbl As LinkLabel, size As Single)
        On Error Resume Next
        lbl.TextAlign = ContentAlignment.TopLeft
        lbl.Font = clFont.FontStandard(size, False)
        lbl.Dock = DockStyle.Fill
        lbl.AutoSize = False
        lbl.Margin = Padding.Empty
        lbl.Padding = New Padding(3, 3, 1, 1)
        ' ForeColor is set to white earlier in Init_Form, so the link draws in the same colour as
        ' the plain text.
        lbl.ActiveLinkColor = Me.ForeColor
        lbl.LinkColor = Me.ForeColor
    End Sub

    Private Sub ResizeControlli()
        On Error Resume Next
        Using g As Graphics = Me.CreateGraphics
            ResizeLabel(lblAggiornamento, g)
            ResizeLabel(lblVersione, g)
            ResizeLink(LinkNovità, g)
            ResizeLabel(lblSpiegazione, g)
        End Using
        ' For example, a table 200 pixels high and a caption bar of 30 give a form height of 235.
        Me.Height = tbl.Height + CaptionBarHeight + 5
    End Sub
    Private Sub ResizeLabel(ByRef lbl As LabelX, g As Graphics)
        On Error Resume Next
        ' The text is measured wrapped to the label width less 10 pixels, then 4 pixels are added,
        ' so a label 300 wide is measured at 290.
        lbl.Height = HelperUserControl.HelperTextBox.GetStringHeight(lbl.Text, lbl.Font, lbl.Width - 10, g) + 4
    End Sub
    Private Sub ResizeLink(ByRef lbl As LinkLabel, g As Graphics)
        On Error Resume Next
        lbl.Height = HelperUserControl.HelperTextBox.GetStringHeight(lbl.Text, lbl.Font, lbl.Width - 10, g) + 4
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Sizing must come before positioning, because the location uses the final Width and
        ' Height.
        ResizeControlli()
        ' This uses the working area of the screen under the mouse, leaving a 5-pixel gap from its
        ' right and bottom edges.
        Dim wa = Screen.GetWorkingArea(Control.MousePosition)
        Me.Location = New Point(wa.Right - Me.Width - 5, wa.Bottom - Me.Height - 5)
    End Sub
#End Region
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub LinkNovità_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkNovità.LinkClicked
        Autoupdate.MostraNovita()
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnZIP.Click
        On Error Resume Next
        Dim maggioriInfo As Boolean
        ' The answer is stored first; the download page opens whatever the answer, and the
        ' information page opens only on Yes.
        If MsgBox("Ora l'aggiornamento verrà scaricato tramite il tuo browser. Al termine chiudi TERMOLOG ed esegui l'aggiornamento. Vuoi maggiori informazioni?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes Then
            maggioriInfo = True
        End If
        System.Diagnostics.Process.Start("https://www.produttore.example/link.aspx?id=3806")
        If maggioriInfo Then
            System.Diagnostics.Process.Start("https://www.produttore.example/faq.aspx?faq=1738")
        End If
    End Sub
End Class
