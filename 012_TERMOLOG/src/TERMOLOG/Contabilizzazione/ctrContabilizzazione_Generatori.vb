' Tracks whether the control's data has been edited, combining a DataChangeListener registered on
' the control with the pModificato flag, and holds a Generatori object assigned by the caller.
' Mostra, run on Load or via New_Load, restarts the listener and clears the changed state;
' Registra does the same after Controlla passes, then raises Registrato.
Imports RensaTra.Controlli

Imports TERMOLOG.Archivi.Contabilizzazione.Generatori
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools

Namespace TERMOLOG.Contabilizzazione
Public Class ctrContabilizzazione_Generatori
    Private pModificato As Boolean
    Public Event Registrato(guid As String)
    Private WithEvents dataListener As DataChangeListener
    ''' <summary>
    ''' False before the listener exists; otherwise true if the listener reports a change or
    ''' pModificato is set.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property
    Public Property Generatori() As Archivi.Contabilizzazione.Generatori
        Get
            Return _Generatori
        End Get
        Set(ByVal value As Archivi.Contabilizzazione.Generatori)
            _Generatori = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()

        ' Must be created before initForm, which calls the listener.
        dataListener = New DataChangeListener
        dataListener.RegistraControllo(Me)

        initForm()
    End Sub

    Private Sub ctrCondominio_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Mostra()
    End Sub

    Private Sub initForm()
        dataListener.SospendiListener()
        dataListener.AttivaListener()
    End Sub

    Public Sub New_Load()
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        dataListener.SospendiListener()
        dataListener.AttivaListener()

        dataListener.ResetListener()

        pModificato = False
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next

        ' On a failed check the changed state is kept, so Modificato still reports the edits.
        If Not Controlla() Then Return False

        dataListener.ResetListener()

        pModificato = False
        ' Subscribers receive an empty string as the guid.
        RaiseEvent Registrato("")

        Return True
    End Function

    Private Sub SettaGriglia()
        On Error Resume Next

    End Sub

    Private Function Controlla()
        On Error Resume Next

        Return True
    End Function

    Private Sub CalcolaK()
        On Error Resume Next

    End Sub

    Private _Generatori As Archivi.Contabilizzazione.Generatori
End Class
End Namespace
