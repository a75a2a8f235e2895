' Shows a guide video in an embedded browser and picks the page from the module passed to the
' constructor. When shown, the form restores its check box from a small text file in the user
' folder. It then fills the placeholders of the chosen address with the user e-mail, the program
' name and the browser size, and navigates. On closing, the check box state is written back to the
' same file, so it persists between openings.
Imports System.IO

Public Class frmFilmato
    ''' <summary>
    ''' Values run from 0 to 10 in declaration order, and ComunitaEnergetiche is fixed at 11 right
    ''' after VIDEOCORSO.
    ''' </summary>
    Public Enum E_FILMATO
        NONASSEGNATO    'Filmato non assegnato
        INAIL
        LIBRETTO
        DIAGNOSI
        CONTABILIZZAZIONE
        CANNEFUMARIE
        RETIGAS
        PONTIFEM
        FOTOVOLTAICO
        SOLARETERMICO
        VIDEOCORSO
        ' named by the solar program (028)
        ComunitaEnergetiche = 11
    End Enum

    Private pModulo As E_FILMATO

    Public Property Modulo() As E_FILMATO
        Get
            Return pModulo
        End Get
        Set(ByVal value As E_FILMATO)
            pModulo = value
        End Set
    End Property

    Private Sub frmFilmato_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        Dim PATH_FilmatoProva As String = Path.Combine(Programma.Folder_My(True), "FilmatoProva.txt")

        ' Writes "1" when the box is checked and empty text otherwise. The Shown handler treats
        ' any non-empty content as checked.
        File.WriteAllText(PATH_FilmatoProva, IIf(CheckBox1.Checked = True, "1", ""))
    End Sub

    Private Sub frmFilmato_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmHTML_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        Dim PATH_FilmatoProva As String = Path.Combine(Programma.Folder_My(True), "FilmatoProva.txt")
        Dim email As String
        Dim link As String

        If File.Exists(PATH_FilmatoProva) Then
            Dim testo As String

            testo = File.ReadAllText(PATH_FilmatoProva)
            ' Without the file, the check box keeps the state set by InitializeComponent.
            CheckBox1.Checked = IIf(testo <> "", True, False)
        End If

        email = Prova_Email()
        ' An empty e-mail becomes "-" so the email parameter is not left blank in the address.
        If email = "" Then
            email = "-"
        End If

        'Filmato
        link = ""

        ' PONTIFEM, FOTOVOLTAICO and SOLARETERMICO have no video of their own, so they use the general one.
        Select Case Modulo
            Case E_FILMATO.CONTABILIZZAZIONE
                link = "http://www.videoguide.example/video_epix6_contabilizzazione/video_epix6_contabilizzazione.aspx?email=[email]&programma=[programma]&dimensioni=[dimensioni]"
            Case E_FILMATO.DIAGNOSI
                link = "http://www.videoguide.example/video.aspx?email=[email]&programma=[programma]&dimensioni=[dimensioni]&v=bI8zs8ohIeg&"
            Case E_FILMATO.LIBRETTO
                link = "http://www.videoguide.example/video_epix5_libretto/video_epix5_libretto.aspx?email=[email]&programma=[programma]&dimensioni=[dimensioni]"
            Case E_FILMATO.NONASSEGNATO, E_FILMATO.PONTIFEM, E_FILMATO.FOTOVOLTAICO, E_FILMATO.SOLARETERMICO
                link = "http://www.videoguide.example/video_epix6/video_epix6.aspx?email=[email]&programma=[programma]&dimensioni=[dimensioni]"
            Case E_FILMATO.RETIGAS
                link = "http://www.videoguide.example/video_epix6/video_epix6.aspx?email=[email]&programma=[programma]&dimensioni=[dimensioni]"
            Case E_FILMATO.CANNEFUMARIE
                link = "https://www.youtube.com/watch?v=f-O3KgeEM_8&feature=youtu.be"
            Case E_FILMATO.INAIL
                link = "http://www.videoguide.example/video_epix6/video_epix6.aspx?email=[email]&programma=[programma]&dimensioni=[dimensioni]"
        End Select

        ' Placeholders are matched case-sensitively. With a browser 1280 wide and 760 high,
        ' [dimensioni] becomes 1280x760.
        link = Replace(link, "[email]", email, , , CompareMethod.Binary)
        link = Replace(link, "[programma]", "TERMOLOG_EpiX_10", , , CompareMethod.Binary)
        link = Replace(link, "[dimensioni]", (WebBrowser1.Width.ToString() & "x" & WebBrowser1.Height.ToString), , , CompareMethod.Binary)

        WebBrowser1.Navigate(link)
    End Sub

    Public Sub New(ByVal ilModulo As E_FILMATO)

        ' This call is required by the designer.
        InitializeComponent()

        On Error Resume Next

        ' Add any initialization after the InitializeComponent() call.
        If My.Computer.Screen.WorkingArea.Width > 1280 Then
            Me.Size = New System.Drawing.Size(1310, 816)
        End If

        pModulo = ilModulo
        WebBrowser1.ScrollBarsEnabled = False

    End Sub

End Class
