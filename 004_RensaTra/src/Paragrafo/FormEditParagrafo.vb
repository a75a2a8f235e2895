' A modal dialog for editing one Paragrafo record. The constructor that takes a record copies its
' fields into the controls and keeps the reference in Documento. OK checks the required fields,
' then builds a brand-new Paragrafo from the controls into Documento and closes with DialogResult
' OK, so callers should read Documento only after OK. A DataChangeListener watches the form's
' controls and raises the HasChanges flag.
Namespace Paragrafo
Public Class FormEditParagrafo

    'COSTRUTTORE
    Public Sub New()
        InitializeComponent()
        ' MaxLength limits only what the user types; text assigned in code, as in SetDocumento, is
        ' not cut to these lengths.
        txtBreve.MaxLength = 1024
        txtPath.MaxLength = 500
        txtLunga.MaxLength = 3900
        txtLink.MaxLength = 500
        _doc = Nothing
        _changed = False
        If Not Me.DesignMode Then
            dataListener = New RensaTra.Controlli.DataChangeListener
            DataListener.RegistraControllo(Me)
        End If
    End Sub

    Public Sub New(ByVal Documento As Paragrafo)
        ' The base constructor must run first so the controls and the listener exist before
        ' SetDocumento fills them.
        Me.New()
        If Not Me.DesignMode Then
            SetDocumento(Documento)
        End If
    End Sub
    'gestione documento
    Dim _doc As Paragrafo
    Public ReadOnly Property Documento() As Paragrafo
        Get
            Return _doc
        End Get
    End Property

    Dim _changed As Boolean
    Public ReadOnly Property HasChanges As Boolean
        Get
            Return _changed
        End Get
    End Property

    ''' <summary>
    ''' ID is not shown on the form, so it is neither displayed nor edited.
    ''' </summary>
    Private Sub SetDocumento(ByVal documento As Paragrafo)
        txtBreve.Text = documento.Nome
        txtPath.Text = documento.Percorso
        txtLunga.Text = documento.Descrizione
        DateTimePicker1.Value = documento.Data
        txtLink.Text = documento.Link
        _doc = documento
    End Sub
    ''' <summary>
    ''' The result is a new object, so its ID is the constructor default of -1, not the ID of any
    ''' record passed in.
    ''' </summary>
    Private Sub GetDocumento()
        _doc = New Paragrafo()
        _doc.Nome = txtBreve.Text
        _doc.Percorso = txtPath.Text
        _doc.Descrizione = txtLunga.Text
        _doc.Data = DateTimePicker1.Value
        _doc.Link = txtLink.Text
    End Sub

    'BOTTONI 
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If validation fails, the dialog stays open and Documento is left as it was.
        If Not helperuserControl.HelperTextBox.CampiObbligatoriCompilati(Me) Then
            MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no0, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
            Exit Sub
        End If
        GetDocumento()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' On Error Resume Next hides any Process.Start failure, such as a missing file; an empty link
    ''' does nothing.
    ''' </summary>
    Private Sub btnAvvia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvvia.Click
        'Apri file
        On Error Resume Next
        If Not txtLink.Text = "" Then
            Process.Start(txtLink.Text)
        End If
    End Sub

    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        'Sfoglia il filesystem
        On Error Resume Next
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then txtLink.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' Only data offering the FileDrop format gets the Copy effect; anything else keeps the default
    ''' effect, so it cannot be dropped.
    ''' </summary>
    Private Sub txtLink_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtLink.DragEnter
        Dim qc As String() = e.Data.GetFormats
        For i As Integer = 0 To qc.Length - 1
            If qc(i) = "FileDrop" Then e.Effect = DragDropEffects.Copy
        Next
    End Sub

    Private Sub txtLink_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtLink.DragDrop
        ' When several files are dropped, only the first path is kept.
        Dim files As String() = e.Data.GetData("FileDrop", True)
        txtLink.Text = files(0)
    End Sub

    Private Sub FormEditParagrafo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtBreve.Focus()
    End Sub


#Region "Gestione tasto Invio"
    'MODIFICHE TESTUALI
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    ''' <summary>
    ''' The flag is only ever set to True here; in this class it goes back to False only in the
    ''' constructor.
    ''' </summary>
    Private Sub DataChanged(ByVal controllo As System.Windows.Forms.Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        _changed = True
    End Sub


#End Region
End Class
End Namespace
