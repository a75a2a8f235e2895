' A user control that tracks whether the user has edited it. A DataChangeListener registered on
' the control reports edits, and the private flag pModificato adds to them. Loading through Mostra
' clears the change state; Registra runs the Controlla check, clears the state again and raises
' Registrato.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli
Imports System.Data.SqlServerCe
Imports TERMOLOG.Globali

Namespace TERMOLOG.Contabilizzazione
Public Class ctrContabilizzazione_Vettori


    Public Event Registrato(ByVal guid As String)

    Private WithEvents dataListener As DataChangeListener

    Private pModificato As Boolean

    ''' <summary>
    ''' Reads False before the listener exists; otherwise True when either the listener or
    ''' pModificato reports an edit.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then
                Return False
            End If

            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

    Public Property Vettori As TERMOLOG.Archivi.Contabilizzazione.VettoriEnergetici

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form
        InitializeComponent()

        dataListener = New DataChangeListener
        dataListener.RegistraControllo(Me)
        initForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs on Load; New_Load runs the same Mostra from outside.
    ''' </summary>
    Private Sub ctrCondominio_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Mostra()
    End Sub

    Private Sub initForm()
        dataListener.SospendiListener()
        dataListener.AttivaListener()
    End Sub

    Public Sub New_Load() 'Ex Load
        Mostra()
    End Sub


    Private Sub Mostra()

        On Error Resume Next


        dataListener.SospendiListener()
        dataListener.AttivaListener()

        ' Together with clearing pModificato, this makes the freshly loaded values count as
        ' unchanged.
        dataListener.ResetListener()

        pModificato = False
    End Sub


    Public Function Registra() As Boolean

        On Error Resume Next

        ' A failed check returns False and leaves the change state untouched, so Modificato keeps
        ' reporting the edits.
        If Not Controlla() Then Return False

        dataListener.ResetListener()

        pModificato = False

        ' Handlers always receive an empty guid string.
        RaiseEvent Registrato("")

        Return True

    End Function

    Private Sub SettaGriglia()

        On Error Resume Next


    End Sub

    Private Function Controlla() As Object

        On Error Resume Next


        Return True

    End Function

    Private Sub CalcolaK()

        On Error Resume Next


    End Sub

End Class
End Namespace
