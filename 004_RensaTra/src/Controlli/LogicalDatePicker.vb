Namespace Controlli
''' <summary>
''' Rappresenta un DataTimePicker con un Calendario modificato.
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.ToolboxItemAttribute(True)> _
Public Class LogicalDatePicker
    Inherits System.Windows.Forms.DateTimePicker

    Private components As System.ComponentModel.IContainer  'Required by the Component Designer
    Private Popup As RensaTra.Classi.Popup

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
    'Il Progettazione componenti di Visual Basic richiede la seguente procedura
    'Può essere modificato mediante il Progettazione componenti di Visual Basic.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'LogicalDatePicker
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

    Sub New()
        MyBase.New()

        'Aggiungere il codice necessario dopo la chiamata a InitComponent
        InitializeComponent()

        'Inizializza il calendario e il popup
        _Calendar = New LogicalCalendar
        ' With one day per selection, SelectionStart is always the chosen date, so the DateChanged
        ' handler can copy it straight into Value.
        _Calendar.MaxSelectionCount = 1
        Popup = New Classi.Popup(_Calendar, True, False)
    End Sub

    Private WithEvents _Calendar As LogicalCalendar
    ''' <summary>
    ''' Calendario.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Calendario del dropdown.")> _
    Public ReadOnly Property Calendar() As LogicalCalendar
        Get
            Return _Calendar
        End Get
    End Property

    ''' <summary>
    ''' Handlers still get the date through a DateRangeEventArgs whose start and end are both the
    ''' current Value, while the signature stays EventArgs.
    ''' </summary>
    Protected Overrides Sub OnValueChanged(ByVal eventargs As System.EventArgs)
        MyBase.OnValueChanged(New System.Windows.Forms.DateRangeEventArgs(Me.Value, Me.Value))
    End Sub

    Protected Overrides Sub OnDropDown(ByVal eventargs As System.EventArgs)
        MyBase.OnDropDown(eventargs)

        ' Switching to up-down style and back again, through OnCloseUp, makes the native drop-down
        ' calendar go away, so only the custom popup is shown.
        Me.ShowUpDown = True
        Me.OnCloseUp(eventargs)

        ' Range first: MonthCalendar rejects a selection outside MinDate and MaxDate, so the
        ' bounds must be copied before the selection is set.
        Calendar.MinDate = MinDate
        Calendar.MaxDate = MaxDate

        Calendar.SelectionStart = Me.Value
        Calendar.SelectionEnd = Me.Value

        Popup.Show(Me)
        Popup.Focus()
    End Sub

    Protected Overrides Sub OnCloseUp(ByVal eventargs As System.EventArgs)
        MyBase.OnCloseUp(eventargs)
        Me.ShowUpDown = False
    End Sub

    ''' <summary>
    ''' Picking a day closes the popup. Browsing through DateChanged only updates Value and leaves
    ''' the popup open.
    ''' </summary>
    Private Sub _Calendar_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles _Calendar.DateSelected
        Popup.Close()
    End Sub
    Private Sub _Calendar_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles _Calendar.DateChanged
        Me.Value = _Calendar.SelectionStart
    End Sub

End Class
End Namespace
