''' <summary>
''' Shows a preview of a cloud user. Init_Form styles the picture, three labels, a divider and two
''' buttons once at construction. New_Load then stores a user and fills the picture and labels from
''' four read-only properties. Each property returns a default (the login resource image, empty
''' text, or "-" after the province prefix) when no user is set or it is not valid. The two buttons
''' only raise ModificaAccount and Logout for the host to handle.
''' </summary>
Public Class ctrCloud_UtentePreview
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Init_Form()
    End Sub

#Region "Properties"
    Private ReadOnly Property Immagine() As Image
        Get
            ' The user's own image is shown only when its Immagine string is non-empty; a valid
            ' user without one still gets the resource picture.
            If Utente IsNot Nothing AndAlso Utente.Valido AndAlso Not String.IsNullOrEmpty(Utente.Immagine) Then
                Return Utente.Image
            End If
            Return My.Resources.accedi_grande
        End Get
    End Property
    Private ReadOnly Property Nome() As String
        Get
            If Utente IsNot Nothing AndAlso Utente.Valido Then
                Return Utente.ToString
            End If
            Return String.Empty
        End Get
    End Property
    Private ReadOnly Property Email() As String
        Get
            If Utente IsNot Nothing AndAlso Utente.Valido Then
                Return Utente.Email
            End If
            Return String.Empty
        End Get
    End Property
    Private ReadOnly Property Provincia() As String
        Get
            ' The String10 resource is always the prefix, followed by either the province or "-".
            Dim Tmp As String = My.Resources.String10
            If Utente IsNot Nothing AndAlso Utente.Valido Then
                Return Tmp + Utente.Provincia
            End If
            Return Tmp + "-"
        End Get
    End Property
#End Region

#Region "Inizializzazione"
    Dim ColoreBordo As Color

    Private Sub Init_Form()
        ' Any failing styling step is skipped and the remaining steps still run.
        On Error Resume Next
        ColoreBordo = Color.FromArgb(170, 170, 170)
        picUtente.SizeMode = PictureBoxSizeMode.CenterImage
        picUtente.Height = 120
        Init_Label(lblNome, 12)
        Init_Label(lblEmail, 9)
        Init_Label(lblProv, 9)
        Line1.Height = 6
        Line1.Thickness = 1
        Line1.ForeColor = ColoreBordo
        Init_Button(btnModifica, My.Resources.String11, My.Resources.modifica_16)
        Init_Button(btnLogout, My.Resources.String12, My.Resources.esci_16)
        tbl.Margin = Padding.Empty
        tbl.Padding = Padding.Empty
        ' The width is fixed at 250, and the height is taken from the table after the labels and
        ' buttons have been sized.
        Me.Size = New Size(250, tbl.Height)
        Me.BackColor = Color.White
    End Sub

    Private Sub Init_Label(ByRef lbl As DevComponents.DotNetBar.LabelX, size As Single)
        On Error Resume Next
        lbl.TextAlignment = StringAlignment.Center
        lbl.Font = New Font("Arial", size, FontStyle.Regular)
        lbl.Dock = DockStyle.Fill
        lbl.Style = DevComponents.DotNetBar.eDotNetBarStyle.VisualStudio2012Light
        lbl.Margin = New Padding(1)
        ' The height follows the font size, e.g. size 12 with a margin of 1 on each side gives 12
        ' + 1 + 1 + 2 = 16.
        lbl.Height = size + lbl.Margin.Top + lbl.Margin.Bottom + 2
    End Sub

    Private Sub Init_Button(ByRef btn As DevComponents.DotNetBar.ButtonX, txt As String, img As System.Drawing.Image)
        On Error Resume Next
        btn.Text = txt
        btn.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        btn.Font = New Font("Arial", 8, FontStyle.Regular)
        btn.Image = img
        btn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        btn.Height = 26
        btn.Dock = DockStyle.Fill
        btn.Style = DevComponents.DotNetBar.eDotNetBarStyle.VisualStudio2012Light
        btn.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btn.Margin = Padding.Empty
        btn.Cursor = Cursors.Hand
        btn.FocusCuesEnabled = False
        btn.FocusOnLeftMouseButtonDown = False
    End Sub
#End Region

#Region "Caricamento"
    Private Utente As Cloud.UtenteCloud
    ''' <summary>
    ''' This can be called again to show another user, since each call replaces the stored user and
    ''' refreshes all four fields.
    ''' </summary>
    Public Sub New_Load(_utente As Cloud.UtenteCloud)
        Utente = _utente
        picUtente.Image = Immagine
        lblNome.Text = Nome
        lblEmail.Text = Email
        lblProv.Text = Provincia
    End Sub
#End Region

#Region "Pulsanti"
    Public Event ModificaAccount()
    Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica.Click
        RaiseEvent ModificaAccount()
    End Sub

    Public Event Logout()
    Private Sub btnLogout_Click(sender As Object, e As EventArgs) Handles btnLogout.Click
        RaiseEvent Logout()
    End Sub
#End Region

End Class
