' Shows a video-tutorial notification as a small popup near the bottom-right corner of the screen
' that holds the mouse pointer. The constructor stores the notification and styles the controls.
' OnLoad fills the texts, image and button tag from it, sizes each label to its text, and sets the
' form height from the auto-sized table before placing the form. Pressing OK opens the stored link
' only when it is an absolute http or https address, then closes the form with an OK result.
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Strumenti

Public Class frmNotificaVideoTutorial

    Sub New(ByVal notifica As Notifica)
        InitializeComponent()
        _Notifica = notifica
        ' Runs after InitializeComponent so the designer controls exist; the notification's
        ' content is applied later, in OnLoad.
        Init_Form()
    End Sub

#Region "Proprietà"
    Private _Notifica As Notifica
    Public ReadOnly Property Notifica As Notifica
        Get
            Return _Notifica
        End Get
    End Property

#End Region

    Private Sub Init_Form()
        On Error Resume Next
        ' Form
        Me.Text = Programma.NomeProgrammaLite("")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Width = 700
        Me.ShowIcon = True
        Me.Icon = My.Resources.TRM_epix_logo
        Me.ShowInTaskbar = False
        MyBase.BackColor = CostantiColori.NERO_INTERFACCIA_CHIARO
        MyBase.ForeColor = Color.White
        ' Manual placement is needed so the Location computed in OnLoad is used as is.
        Me.StartPosition = FormStartPosition.Manual
        Me.AcceptButton = btnOK
        ' TableLayout
        tbl.ColumnStyles.Item(0).Width = 100
        tbl.RowStyles.Item(3).Height = 10
        tbl.Margin = New Padding(0)
        tbl.Padding = New Padding(4)
        tbl.Dock = DockStyle.Top
        tbl.BringToFront()
        tbl.AutoSize = True
        ' Immagine
        picTRM.SizeMode = PictureBoxSizeMode.AutoSize
        ' Testi
        Init_Label(lblVideo, 12)
        Init_Label(lblTitolo, 12)
        lblTitolo.FontBold = True
        Init_Label(lblDescrizione, 9)
        ' Bottone
        btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        btnOK.Cursor = Cursors.Hand
        btnOK.FocusCuesEnabled = False
        btnOK.Size = New Size(130, 35)
    End Sub

    Private Sub Init_Label(ByRef lbl As DevComponents.DotNetBar.LabelX, ByVal size As Single)
        On Error Resume Next
        lbl.TextAlignment = StringAlignment.Near
        lbl.TextLineAlignment = StringAlignment.Center
        lbl.Font = clFont.FontStandard(size, False)
        lbl.Dock = DockStyle.Fill
        lbl.WordWrap = True
        lbl.AutoSize = False
        lbl.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        lbl.Margin = New Padding(0)
        lbl.Padding = New Padding(3, 3, 1, 1)
    End Sub

    Private Sub SettaNotifica()
        On Error Resume Next
        With Notifica
            lblTitolo.Text = .Titolo
            lblDescrizione.Text = .Descrizione
            picTRM.Image = Immagini.CaricaImmagineWeb(.Immagine)
            ' The button's Tag carries the link that MostraVideo reads when OK is clicked.
            btnOK.Tag = .Youtube
        End With
        ' Sizing has to follow the text assignment because label heights are measured from the
        ' text just set.
        ResizeControlli()
    End Sub

    Private Sub ResizeControlli()
        On Error Resume Next
        Using g As Graphics = Me.CreateGraphics
            ResizeLabel(lblVideo, g)
            ResizeLabel(lblTitolo, g)
            ResizeLabel(lblDescrizione, g)
        End Using
        ' The table auto-sizes to its labels, so the form height is the table height plus the
        ' caption bar plus 5 pixels.
        Me.Height = tbl.Height + MyBase.CaptionBarHeight + 5
    End Sub

    Private Sub ResizeLabel(ByRef lbl As DevComponents.DotNetBar.LabelX, ByVal g As Graphics)
        On Error Resume Next
        ' The text is measured 20 pixels narrower than the label and 4 pixels are added, so a
        ' 300-pixel-wide label is measured at 280.
        lbl.Height = HelperTextBox.GetStringHeight(lbl.Text, lbl.Font, lbl.Width - 20, g) + 4
    End Sub

    Private Sub MostraVideo()
        On Error Resume Next
        Dim indirizzo As Uri = Nothing
        ' A Tag that is empty, relative or of any other scheme fails this test, and nothing is
        ' opened.
        If Uri.TryCreate(CStr(btnOK.Tag), UriKind.Absolute, indirizzo) AndAlso
           (indirizzo.Scheme = Uri.UriSchemeHttp OrElse indirizzo.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(indirizzo.AbsoluteUri)
        End If
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        SettaNotifica()
        Dim wa As Rectangle = Screen.GetWorkingArea(Windows.Forms.Control.MousePosition)
        ' With a working area ending at right 1920 and bottom 1040 and a 700×200 form, the form is
        ' placed at (1215, 835).
        Me.Location = New Point(wa.Right - Me.Width - 5, wa.Bottom - Me.Height - 5)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        MostraVideo()
        ' The result is OK whether or not a link was opened.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
