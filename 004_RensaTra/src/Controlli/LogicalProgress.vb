' Progress bar built on ProgressBarX that writes its own text from Value and Maximum according to
' ModalitaTesto: no text, caller text, a percentage (optionally with KB), or an estimated
' remaining time. The Value and Text setters marshal to the UI thread with Invoke when called from
' another thread, and each Value change re-runs OnFormaText. Time mode uses a lazily created
' Stopwatch, which is reset when Value goes back to 0 or the mode is set to Tempo and started at
' the first positive Value. The remaining time is extrapolated linearly from the elapsed time.
Imports System.ComponentModel
Imports System.Threading
Namespace Controlli
<ToolboxItem(True)>
Public Class LogicalProgress
    Inherits DevComponents.DotNetBar.Controls.ProgressBarX

    <DebuggerNonUserCode()>
    Public Sub New()

        InitializeComponent()

        ' add your custom code here
        MyBase.ChunkColor = Color.FromArgb(198, 219, 200)
        ' Both chunk colours are set to the same colour.
        MyBase.ChunkColor2 = Color.FromArgb(198, 219, 200)
    End Sub

    <DebuggerNonUserCode()>
    Public Sub New(container As System.ComponentModel.IContainer)
        MyClass.New()

        'Richiesto per il supporto della Progettazione Componenti Windows Form
        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    Private ReadOnly Property TimerWatch() As Stopwatch
        Get

            ' Created on first use, so TimerWatch never returns Nothing.
            If Timer Is Nothing Then
                Timer = New Stopwatch
            End If
            Return Timer
        End Get
    End Property

    Private Timer As Stopwatch

    ''' <summary>
    ''' In time mode, estimates above this many milliseconds show the "calcolo in corso" text
    ''' instead; 0 turns the limit off.
    ''' </summary>
    Private _LimiteTimer As ULong

    <Category("Comportamento"), Browsable(True), DefaultValue(0), Description("Imposta il limite del timer in millisecondi.")>
    Public Property LimiteTimer() As ULong
        Get
            Return _LimiteTimer
        End Get
        Set(value As ULong)
            _LimiteTimer = value
        End Set
    End Property

    Private _ModalitaTesto As TipoModalitaTesto = TipoModalitaTesto.Nessuno

    <Category("Comportamento"), Browsable(True), Description("Imposta il tipo di input testuale.")>
    Public Property ModalitaTesto() As TipoModalitaTesto
        Get
            Return _ModalitaTesto
        End Get
        Set(value As TipoModalitaTesto)
            _ModalitaTesto = value
            ' Elapsed time then counts from the next positive Value.
            If _ModalitaTesto = TipoModalitaTesto.Tempo Then TimerWatch.Reset()
            OnFormaText()
        End Set
    End Property

    Private Sub OnFormaText()

        ' Any error while formatting leaves the text as it was instead of propagating.
        On Error Resume Next

        MyBase.TextVisible = _ModalitaTesto <> TipoModalitaTesto.Nessuno

        Select Case _ModalitaTesto

            Case TipoModalitaTesto.Nessuno
                MyBase.Text = String.Empty

            ' Text stays whatever the caller set.
            Case TipoModalitaTesto.Testo, TipoModalitaTesto.PreDefinito
            'Do nothing

            Case TipoModalitaTesto.Percentuale, TipoModalitaTesto.SoloPercentuale, TipoModalitaTesto.PercentualeBytes

                ' CLng keeps Value * 100 from overflowing Integer. Example: Value 37 and Maximum
                ' 150 give 3700 / 150 = 24.67, shown as "25 %".
                If Value = 0 OrElse MyBase.Maximum = 0 Then

                    Text = "0 %"

                ElseIf Value >= MyBase.Maximum Then

                    Text = "100 %"

                Else

                    'Calcolo la percentuale
                    Text = String.Concat(((CLng(Value) * 100) / MyBase.Maximum).ToString("N0"), " %")

                End If
                ' With bytes, Value and Maximum are the bytes done and to do, shown in KB.
                If _ModalitaTesto = TipoModalitaTesto.PercentualeBytes Then Text &= String.Format(" ({0:N0} / {1:N0} KB)", Value \ 1024, MyBase.Maximum \ 1024)

            Case TipoModalitaTesto.Tempo

                ' Example: 30000 ms elapsed at Value 25 of Maximum 100 gives 30000 / 25 * 75 =
                ' 90000 ms, which GetTempoMancante turns into "circa 2 minuti".
                If Value = 0 OrElse MyBase.Maximum = 0 Then

                    Text = "Tempo rimanente: calcolo in corso.."

                ElseIf Value >= MyBase.Maximum Then

                    Text = "Tempo rimanente: 0 secondi"
                    ' Stopping freezes the stopwatch once the work is complete.
                    TimerWatch.Stop()

                Else

                    'Calcolo il tempo rimanente
                    Dim millisecondi As Long = CLng((TimerWatch.ElapsedMilliseconds / Value) * (MyBase.Maximum - Value))

                    ' LimiteTimer is unsigned, so the comparison runs only when the limit is set.
                    If LimiteTimer > 0 AndAlso millisecondi > LimiteTimer Then
                        Text = "Tempo rimanente: calcolo in corso.."
                    Else
                        Text = String.Concat("Tempo rimanente: ", GetTempoMancante(millisecondi))
                    End If


                End If

        End Select


    End Sub

    Private Function GetTempoMancante(milliSeconds As Long) As String

        Dim Value As String = String.Empty

        ' CLng rounds half to even. Example: 75000 ms gives 75 s, and MinutesTot = CLng(1.25) = 1,
        ' giving "1 minuto e 15 secondi". Up to 60 s only seconds are shown, and more than 60
        ' minutes is shown in hours rounded up.
        Dim SecondsTot As Long = CLng(milliSeconds / 1000)

        If SecondsTot > 60 Then
            Dim MinutesTot As Long = CLng(SecondsTot / 60)
            If MinutesTot > 60 Then
                Dim HoursTot As Long = CLng(Math.Ceiling(MinutesTot / 60))
                Return CStr(IIf(HoursTot = 1, "circa 1 ora", String.Format("circa {0} ore", HoursTot)))
            Else
                If MinutesTot > 1 Then
                    Return String.Format("circa {0} minuti", MinutesTot)
                Else
                    Value = "1 minuto e "
                    SecondsTot = SecondsTot Mod 60
                End If
            End If
        End If

        Value &= SecondsTot & " secondi"

        Return Value

    End Function

    Public Delegate Sub SetTextCallback(ByVal text As String)

    Public Overrides Property Text() As String
        <DebuggerStepThrough()>
        Get
            Return MyBase.Text
        End Get
        <DebuggerStepThrough()>
        Set(ByVal value As String)
            ' From another thread, the setter re-enters through SetText on the UI thread.
            If Me.InvokeRequired Then
                Dim d As New SetTextCallback(AddressOf SetText)
                Invoke(d, New Object() {value})
            Else
                MyBase.Text = value
            End If
        End Set
    End Property

    <DebuggerStepThrough()>
    Private Sub SetText(ByVal text As String)
        MyBase.Text = text
    End Sub

    Public Delegate Sub SetValueCallback(ByVal value As Integer)

    ''' <summary>
    ''' Shadows, not Overrides, so only calls made through a LogicalProgress reference get the
    ''' marshalling and text formatting; a reference typed as the base class bypasses them.
    ''' </summary>
    Public Shadows Property Value() As Integer
        Get
            Return MyBase.Value
        End Get
        Set(ByVal value As Integer)

            If Me.InvokeRequired Then
                ' The lambda runs this same setter again on the UI thread, so the stopwatch and
                ' text logic run there. The Return stops them from also running on the calling
                ' thread.
                Dim d As New SetValueCallback(Sub(v As Integer) Me.Value = v)
                Invoke(d, New Object() {value})
                Return
            Else
                SetValue(value)
            End If

            ' Going back to 0 starts a new time measurement.
            If value = 0 Then TimerWatch.Reset()

            If value > 0 AndAlso ModalitaTesto = TipoModalitaTesto.Tempo AndAlso Not TimerWatch.IsRunning Then
                TimerWatch.Start()

            End If

            OnFormaText()

        End Set
    End Property

    Private Sub SetValue(ByVal value As Integer)
        MyBase.Value = value
        ' Refresh repaints at once instead of waiting for the message loop.
        Me.Refresh()
    End Sub

    Public Enum TipoModalitaTesto
        Nessuno
        Testo
        Percentuale
        Tempo
        SoloPercentuale
        PercentualeBytes
        PreDefinito
    End Enum
End Class
End Namespace
