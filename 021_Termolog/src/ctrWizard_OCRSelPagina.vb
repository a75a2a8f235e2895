' Hosts a PDF image viewer that fills the control and exposes the viewer's selected image. The
' first call to new_load loads the file named in nomeFile, and later calls do nothing. Choosing a
' page in the combo reloads that page. The viewer's loading and selection events are raised again
' as this control's own events.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Public Class ctrWizard_OCRSelPagina
    ''' <summary>
    ''' nomeFile must be set before new_load or any page choice; caricato keeps new_load from
    ''' loading more than once.
    ''' </summary>
    Public nomeFile As String, caricato As Boolean = False
    ''' <summary>
    ''' Tempi di caricamento elevati
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()    ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.ctrImmaginiPDF1 = New ctrImmaginiPDF
        Me.ctrImmaginiPDF1.Dock = DockStyle.Fill
        Me.Controls.Add(Me.ctrImmaginiPDF1)
        ' Being docked last, the viewer fills whatever space the designer's docked controls leave
        ' free.
        Me.ctrImmaginiPDF1.BringToFront()

    End Sub

    Private WithEvents ctrImmaginiPDF1 As ctrImmaginiPDF

    Public ReadOnly Property immagineSelezionata() As String
        Get
            If Me.ctrImmaginiPDF1 Is Nothing Then
                Return String.Empty
            End If
            Return Me.ctrImmaginiPDF1.immagineSelezionata
        End Get
    End Property
    Sub new_load()
        ' Errors are ignored, and caricato still becomes True even if the load failed.
        On Error Resume Next
        If caricato Then Exit Sub
        Me.ctrImmaginiPDF1.new_load(Me.nomeFile, ClGlobal.folderTemp)
        caricato = True
    End Sub
    Public Event CaricamentoIniziato As EventHandler
    Public Event CaricamentoCompletato As EventHandler
    Public Event selezionataImg()
    Private Sub cmbNumPagina_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbNumPagina.SelectionChangeCommitted
        ' SelectedIndex is zero-based, so index 0 asks for page 1.
        Me.ctrImmaginiPDF1.new_load(Me.nomeFile, ClGlobal.folderTemp, Me.cmbNumPagina.SelectedIndex + 1)
    End Sub

    Private Sub selezionataImmagine() Handles ctrImmaginiPDF1.selezionataImg
        RaiseEvent selezionataImg()
    End Sub

    Private Sub ctrImmaginiPDF1_CaricamentoIniziato(sender As Object, e As EventArgs) Handles ctrImmaginiPDF1.CaricamentoIniziato
        ' The event is raised with Me as sender, so handlers see this control rather than the
        ' inner viewer.
        RaiseEvent CaricamentoIniziato(Me, EventArgs.Empty)
     
    End Sub

    Private Sub ctrImmaginiPDF1_CaricamentoCompletato(sender As Object, e As EventArgs) Handles ctrImmaginiPDF1.CaricamentoCompletato
        RaiseEvent CaricamentoCompletato(Me, EventArgs.Empty)
    End Sub
End Class
