Namespace Controlli
<System.ComponentModel.ToolboxItemAttribute(True)> _
Public Class LogicalLabel
    Inherits DevComponents.DotNetBar.LabelX

    Private components As System.ComponentModel.IContainer  'Required by the Component Designer

#Region " Codice generato da Progettazione componenti "

    'Oltre al costruttore utilizzato per i componenti, il Progettazione componenti richiede
    'il seguente costruttore
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Richiesto per il supporto del Progettazione componenti di Windows Form
        If Not container Is Nothing Then
            container.Add(Me)
        End If
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Aggiungere il codice necessario dopo la chiamata a InitComponent
        InitializeComponent()
    End Sub

    'Il Progettazione componenti di Visual Basic richiede la seguente procedura
    'Può essere modificato mediante il Progettazione componenti di Visual Basic.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'LogicalLabel
        '
        components = New System.ComponentModel.Container()

    End Sub
    'Il componente sostituisce il metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

    Delegate Sub SetTextCallback(ByVal [text] As String)
    ''' <summary>
    ''' Only the setter is marshalled to the UI thread. The getter reads MyBase.Text on the calling
    ''' thread.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            ' InvokeRequired required compares the thread ID of the
            ' calling thread to the thread ID of the creating thread.
            ' If these threads are different, it returns true.
            If Me.InvokeRequired Then
                ' Invoke runs SetText on the thread that created the handle and blocks the caller
                ' until it finishes.
                Dim d As New SetTextCallback(AddressOf SetText)
                Me.Invoke(d, New Object() {value})
            Else
                MyBase.Text = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes MyBase.Text directly, so the marshalled call does not run through the InvokeRequired
    ''' check again.
    ''' </summary>
    Private Sub SetText(ByVal [text] As String)
        MyBase.Text = text
    End Sub

End Class
End Namespace
