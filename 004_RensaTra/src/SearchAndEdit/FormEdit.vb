' Hosts an edit control in a dialog that either creates a new element or edits an existing one,
' depending on the ID passed in. The constructor sizes the form around the control and docks it
' into a panel. On Shown, the control is told to start a new record or to load the given ID, and
' then New_Load is called. Confirming saves through the control; only if the save succeeds are the
' resulting ID and row captured before the dialog closes with OK. Escape and Ctrl+S raised by the
' control map to cancel and confirm.
Namespace SearchAndEdit
Public Class FormEdit
    Private WithEvents _edit As EditControlBase
    ''' <summary>
    ''' The default of -1 means no element, which makes Shown call Nuovo instead of Modifica.
    ''' </summary>
    Private _idElemento As Integer = -1
    Private _datarowElemento As DataRow = Nothing
    Public Property IDElemento As Integer
        Get
            Return _idElemento
        End Get
        Private Set(ByVal value As Integer)
            _idElemento = value
        End Set
    End Property

    Public Property Elemento As DataRow
        Get
            Return _datarowElemento
        End Get
        Private Set(ByVal value As DataRow)
            _datarowElemento = value
        End Set
    End Property

    Private Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(Titolo As String, ByRef Edit As EditControlBase, Optional idElemento As Integer = -1)
        Me.New()
        If (Edit Is Nothing) Then Throw New ArgumentNullException("Edit")
        ' In the designer the panel is left empty, but the null check above still runs first.
        If (Me.DesignMode) Then Return
        Me.Width = Edit.Width + 20
        Me.Height = Edit.Height + 100
        Me.Text = Titolo
        _idElemento = idElemento
        _edit = Edit
        Me.pnlEdit.Controls.Add(_edit)
        _edit.Dock = System.Windows.Forms.DockStyle.Fill
    End Sub

    Private Sub btnSeleziona_Click(sender As System.Object, e As System.EventArgs) Handles btnSeleziona.Click
        ' When the save fails, the dialog stays open and IDElemento and Elemento keep their
        ' previous values.
        If (Not _edit.Salva()) Then Return
        IDElemento = _edit.GetIDElemento()
        _datarowElemento = _edit.GetDataRowElementoCorrente()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FormEdit_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If (IDElemento = -1) Then
            _edit.Nuovo()
        Else
            _edit.Modifica(IDElemento)
        End If
        ' The panel shows what Nuovo/Modifica loaded.
        _edit.New_Load()
    End Sub

    Private Sub KeyDownShortcut(e As System.Windows.Forms.KeyEventArgs) Handles _edit.KeyDownShortcut
        Select Case e.KeyCode
            Case Keys.Escape
                btnAnnulla.PerformClick()
            Case Keys.S
                If e.Control Then
                    btnSeleziona.PerformClick()
                End If
        End Select
    End Sub

End Class
End Namespace
