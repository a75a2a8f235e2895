' A user control that shows one of up to five DXF_Viewer panels stacked in the same area, with one
' radio button selecting each. ctrDxfViewer1 is set up right after InitializeComponent. The other
' four are built only when their radio button is first checked, and are then brought to the front
' on later selections. Each viewer's Importa event goes through DxfViewer1_Importa and is raised
' again as this control's Importa with the same file name. ShuttingDown and Aggiorna pass through
' to the viewers, so the caller only deals with this one control.
Imports System.Windows
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Public Class ctrDXFDWG
    Property Modificato As Boolean = False

    Private WithEvents ctrDxfViewer2 As DXF_Viewer.DXFViewer    'Anteprime Immagini
    Private WithEvents ctrDxfViewer3 As DXF_Viewer.DXFViewer    'PDF
    Private WithEvents ctrDxfViewer4 As DXF_Viewer.DXFViewer    'IFC
    Private WithEvents ctrDxfViewer5 As DXF_Viewer.DXFViewer    'gbXML
    Public Event Importa(nomefile As String)
    ''' <summary>
    ''' The getter reads only ctrDxfViewer1. The setter also pushes the value to whichever of
    ''' viewers 2 to 5 have been created so far, because those stay Nothing until their radio button
    ''' is first checked.
    ''' </summary>
    Public Property ShuttingDown As Boolean
        Get
            Return Me.ctrDxfViewer1.ShuttingDown
        End Get
        Set(value As Boolean)
            Me.ctrDxfViewer1.ShuttingDown = value
            If Me.ctrDxfViewer2 IsNot Nothing Then Me.ctrDxfViewer2.ShuttingDown = value
            If Me.ctrDxfViewer3 IsNot Nothing Then Me.ctrDxfViewer3.ShuttingDown = value
            If Me.ctrDxfViewer4 IsNot Nothing Then Me.ctrDxfViewer4.ShuttingDown = value
            If Me.ctrDxfViewer5 IsNot Nothing Then Me.ctrDxfViewer5.ShuttingDown = value
        End Set
    End Property
    Public Sub New()
        ' **************************************************************************
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' **************************************************************************
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata.
        InitForm()
    End Sub
    ''' <summary>
    ''' With On Error Resume Next, a failed assignment is skipped and the next line still runs, so
    ''' the Importa handler is wired even if a folder property throws.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        ctrDxfViewer1.BackColor = Color.White
        ctrDxfViewer1.CartellaDXF = Programma.Folder_DXF
        ctrDxfViewer1.CartellaINI = Programma.Folder_INI
        AddHandler ctrDxfViewer1.Importa, AddressOf DxfViewer1_Importa
    End Sub
    Public Sub New_Load()

    End Sub
    Private Sub Mostra()

    End Sub
    Private Sub Registra()

    End Sub
    ''' <summary>
    ''' The Is Nothing test makes creation happen once. A second selection of the same radio button
    ''' skips the setup and only brings the existing viewer to the front. The other three
    ''' CreaControllo methods follow the same pattern and differ only in ViewMode and Name.
    ''' </summary>
    Private Sub CreaControllo_Immagini()
        On Error Resume Next
        If Me.ctrDxfViewer2 Is Nothing Then
            Me.ctrDxfViewer2 = New DXF_Viewer.DXFViewer
            ctrDxfViewer2.BackColor = Color.White
            ctrDxfViewer2.CartellaDXF = Programma.Folder_DXF
            ctrDxfViewer2.CartellaINI = Programma.Folder_INI
            ' ViewMode is the only setting that makes this viewer behave differently from viewers
            ' 3 to 5.
            ctrDxfViewer2.ViewMode = DXF_Viewer.DXFViewer.E_VIEW.Preview
            ctrDxfViewer2.Name = "DxfViewer2"
            ctrDxfViewer2.Dock = DockStyle.Fill
            ctrDxfViewer2.mostraNascondiBtnAnteprima()
            ' All viewers share this one handler, so any viewer's import reaches the same outer
            ' Importa event.
            AddHandler ctrDxfViewer2.Importa, AddressOf DxfViewer1_Importa
            Me.Controls.Add(Me.ctrDxfViewer2)
            ' This runs from RadioButton2's CheckedChanged, so RadioButton2 is already checked and
            ' Aggiorna refreshes the viewer that was just created.
            Aggiorna()
        End If
        ctrDxfViewer2.BringToFront()
    End Sub
    Private Sub CreaControllo_PDF()
        On Error Resume Next
        If Me.ctrDxfViewer3 Is Nothing Then
            Me.ctrDxfViewer3 = New DXF_Viewer.DXFViewer
            ctrDxfViewer3.BackColor = Color.White
            ctrDxfViewer3.CartellaDXF = Programma.Folder_DXF
            ctrDxfViewer3.CartellaINI = Programma.Folder_INI
            ctrDxfViewer3.ViewMode = DXF_Viewer.DXFViewer.E_VIEW.PDF
            ctrDxfViewer3.Name = "DxfViewer3"
            ctrDxfViewer3.Dock = DockStyle.Fill
            ctrDxfViewer3.mostraNascondiBtnAnteprima()
            AddHandler ctrDxfViewer3.Importa, AddressOf DxfViewer1_Importa
            Me.Controls.Add(Me.ctrDxfViewer3)
            Aggiorna()
        End If
        ctrDxfViewer3.BringToFront()
    End Sub
    Private Sub CreaControllo_IFC()
        On Error Resume Next
        If Me.ctrDxfViewer4 Is Nothing Then
            Me.ctrDxfViewer4 = New DXF_Viewer.DXFViewer
            ctrDxfViewer4.BackColor = Color.White
            ctrDxfViewer4.CartellaDXF = Programma.Folder_DXF
            ctrDxfViewer4.CartellaINI = Programma.Folder_INI
            ctrDxfViewer4.ViewMode = DXF_Viewer.DXFViewer.E_VIEW.IFC
            ctrDxfViewer4.Name = "DxfViewer4"
            ctrDxfViewer4.Dock = DockStyle.Fill
            ctrDxfViewer4.mostraNascondiBtnAnteprima()
            AddHandler ctrDxfViewer4.Importa, AddressOf DxfViewer1_Importa
            Me.Controls.Add(Me.ctrDxfViewer4)
            Aggiorna()
        End If
        ctrDxfViewer4.BringToFront()
    End Sub
    Private Sub CreaControllo_gbXML()
        On Error Resume Next
        If Me.ctrDxfViewer5 Is Nothing Then
            Me.ctrDxfViewer5 = New DXF_Viewer.DXFViewer
            ctrDxfViewer5.BackColor = Color.White
            ctrDxfViewer5.CartellaDXF = Programma.Folder_DXF
            ctrDxfViewer5.CartellaINI = Programma.Folder_INI
            ctrDxfViewer5.ViewMode = DXF_Viewer.DXFViewer.E_VIEW.gbXML
            ctrDxfViewer5.Name = "DxfViewer5"
            ctrDxfViewer5.Dock = DockStyle.Fill
            ctrDxfViewer5.mostraNascondiBtnAnteprima()
            AddHandler ctrDxfViewer5.Importa, AddressOf DxfViewer1_Importa
            Me.Controls.Add(Me.ctrDxfViewer5)
            Aggiorna()
        End If
        ctrDxfViewer5.BringToFront()
    End Sub
    ''' <summary>
    ''' CheckedChanged fires both on the button being selected and on the one being cleared, so the
    ''' Checked test makes only the newly selected button act.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            ctrDxfViewer1.BringToFront()
        End If
    End Sub
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            CreaControllo_Immagini()

        End If
    End Sub
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            CreaControllo_PDF()

        End If
    End Sub
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            CreaControllo_IFC()

        End If
    End Sub
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked = True Then
            CreaControllo_gbXML()

        End If
    End Sub
    ''' <summary>
    ''' Hides the four alternative modes, so only the RadioButton1 view stays selectable.
    ''' </summary>
    Public Sub soloDXFDWG()
        RadioButton2.Visible = False
        RadioButton3.Visible = False
        RadioButton4.Visible = False
        RadioButton5.Visible = False
    End Sub

    ''' <summary>
    ''' Only the viewer whose radio button is checked is refreshed. For example, with RadioButton3
    ''' checked only ctrDxfViewer3.Aggiorna runs and the hidden viewers are left as they are.
    ''' </summary>
    Public Sub Aggiorna()
        If Me.RadioButton1.Checked Then Me.ctrDxfViewer1.Aggiorna()
        If Me.RadioButton2.Checked Then Me.ctrDxfViewer2.Aggiorna()
        If Me.RadioButton3.Checked Then Me.ctrDxfViewer3.Aggiorna()
        If Me.RadioButton4.Checked Then Me.ctrDxfViewer4.Aggiorna()
        If Me.RadioButton5.Checked Then Me.ctrDxfViewer5.Aggiorna()

    End Sub
    ''' <summary>
    ''' Passes the file name through unchanged, so subscribers never need to know which of the five
    ''' viewers started the import.
    ''' </summary>
    Private Sub DxfViewer1_Importa(nomefile As String)
        RaiseEvent Importa(nomefile)
    End Sub
End Class
End Namespace
