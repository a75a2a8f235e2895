Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

Namespace HelperUserControl
''' <summary>
''' Supporta il controllo di validità per i controlli di input testo database
''' secondo le regole definite da proprietà di controllo IsRequired e IsReadonly
''' </summary>
''' <remarks></remarks>
Public Class HelperRequiredControl
	Implements IDisposable

#Region "Property"

	Private _ColorReadOnly As Color
	Public Property ColoreReadOnly() As Color
		Get
			Return _ColorReadOnly
		End Get
		Set(ByVal value As Color)
			_ColorReadOnly = value
		End Set
	End Property

	Private _ColorDisable As Color
	Public Property ColoreDisable() As Color
		Get
			Return _ColorDisable
		End Get
		Set(ByVal value As Color)
			_ColorDisable = value
		End Set
	End Property

	Private _ColorRequired As Color
	Public Property ColoreRequired() As Color
		Get
			Return _ColorRequired
		End Get
		Set(ByVal value As Color)
			_ColorRequired = value
		End Set
	End Property

    Private _IsRequired As Boolean
    Public Property IsRequired() As Boolean
        Get
            Return _IsRequired
        End Get
        Set(ByVal value As Boolean)
            _IsRequired = value
            ' Only clearing the flag recomputes validity and repaints at once. Setting it to True
            ' waits for the next IsValid call.
            If Not value Then
                IsValid()
            End If
        End Set
    End Property
#End Region

#Region "Costruttore"

    ''' <summary>
    ''' The control must implement IRequired, because SetColore and CalcolaColore cast it. It must
    ''' also expose a readable public property named by proprieta. Enter and Leave stay hooked until
    ''' Dispose.
    ''' </summary>
    Public Sub New(ByVal controllo As Control, ByVal proprieta As String)
        ' controllo 
        _Control = controllo

        ' Aggancio gli eventi enter e leave di controllo
        AddHandler _Control.Enter, AddressOf Controllo_Enter
        AddHandler _Control.Leave, AddressOf Controllo_Leave

        ' Proprietà da verificare 
        _propertytocheck = proprieta

        ' Inizializzazione default dei colori
        _ColorReadOnly = Color.FromArgb(SystemColors.Control.R, SystemColors.Control.G, SystemColors.Control.B)
        ' Rebuilding SystemColors.Control from its RGB gives a plain color that no longer follows
        ' theme changes. The read-only and disabled defaults are the same color.
        _ColorDisable = Color.FromArgb(SystemColors.Control.R, SystemColors.Control.G, SystemColors.Control.B)
        _ColorRequired = Color.FromArgb(255, 50, 50)

        ' Inizializzazione default delle proprietà booleane 
        _IsRequired = False
        _IsValid = True
        _ContainFocus = False
        _ConsiderZero = False
    End Sub

#End Region

#Region "Variabili"

    Private _IsValid As Boolean
    Private _ContainFocus As Boolean
    Private _ConsiderZero As Boolean
    Private _propertytocheck As String
    Private _Control As Control
    Public ConsiderZero As Boolean

#End Region

#Region "Metodi"

    ''' <summary>
    ''' Restituisce il colore eventualmente calcolato per il controllo
    ''' secondo le regole definite da proprietà di controllo IsRequired e IsReadonly
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetColoreControllo(ByVal coloreOriginale As System.Drawing.Color, ByVal ignoraIsRequired As Boolean) As System.Drawing.Color
        Return CalcolaColore(coloreOriginale, ignoraIsRequired)
    End Function

    ''' <summary>
    ''' Richiede al controllo di impostare il colore disable o ReadOnly
    ''' </summary>
    ''' <remarks>Questo metodo andrebbe chiamato quando un evento del controllo
    ''' modifica la property ReadOnly/Disable del controllo</remarks>
    Public Sub SetColore()
        ' The control does the painting through IRequired.SetColor. This helper only keeps the
        ' state that CalcolaColore reads.
        CType(_Control, RensaTra.Controlli.IRequired).SetColor()
    End Sub

    ''' <summary>
    ''' Esegue il reset del colore del controllo: ripristina lo stato iniziale
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetColore()
        ' Forcing the valid state removes the required color whatever the content, until validity
        ' is computed again.
        _IsValid = True
        CType(_Control, RensaTra.Controlli.IRequired).SetColor()
    End Sub

    ''' <summary>
    ''' Verifica se il controllo è valido se IsRequired=False sempre true altrimenti verifica che sia compilato
    ''' il controllo nel caso sia superata la verifica ne imposta il colore
    ''' IsReadonly o Disable appena configurate nel controllo
    ''' </summary>
    ''' <returns>Se il controllo è valido</returns>
    ''' <remarks>verra IsValide richiamata anche nel property IsReuired SET perchè è cambiato il criterio di valutazione
    ''' ma non è possibile che siano cambiati i valori del controllo (cmq ci si mette una pezza con il giro del focus)</remarks>
    Public Function IsValid() As Boolean
        ' Validity is computed before recoloring so the new color reflects the current value.
        CalcolaIsValid()
        SetColore()
        Return _IsValid
    End Function

    ''' <summary>
    ''' Ottiene il flag IsValid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CalcolaIsValid()
        Try
            ' This test reads IRequired.IsRequired on the control, not the _IsRequired of this
            ' helper. CalcolaColore decides the required color from _IsRequired.
            If Not CType(_Control, RensaTra.Controlli.IRequired).IsRequired Then
                _IsValid = True
                Return
            End If

            ' An unknown property name leaves property_info as Nothing. The resulting exception is
            ' caught below and counts as invalid.
            Dim property_info As PropertyInfo = _Control.GetType().GetProperty(_propertytocheck)
            Dim value As Object = property_info.GetValue(_Control, Nothing)

            If value IsNot Nothing AndAlso Not String.IsNullOrEmpty(value.ToString().Trim()) AndAlso _ConsiderZero AndAlso value.ToString().Trim() = "0" Then
                _IsValid = True
            ElseIf value IsNot Nothing AndAlso Not String.IsNullOrEmpty(value.ToString().Trim()) AndAlso Not _ConsiderZero Then
                _IsValid = True
            Else
                _IsValid = False
            End If
        Catch ex As Exception
            ' Reflection, cast or getter failures are logged to Trace and reported as invalid
            ' instead of propagating.
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante validazione di HelperRequiredControl: {1}", DateTime.Now, ex.Message))
            _IsValid = False
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se il controllo è valido se IsRequired=False sempre true altrimenti verifica che sia compilato
    ''' il controllo nel caso sia superata la verifica ne imposta il colore
    ''' IsReadonly o Disable appena configurate nel controllo
    ''' </summary>
    ''' <returns>Se il controllo è valido</returns>
    ''' <remarks></remarks>
    Private Function CalcolaColore(ByVal coloreOriginale As System.Drawing.Color, ByVal ignoraIsRequired As Boolean) As System.Drawing.Color
        Dim coloreControllo As Color = coloreOriginale

        ' Later assignments win. Disabled overrides read-only, which overrides the required color.
        ' The required color shows only while the control has no focus and the caller does not ask
        ' to ignore it.
        If _IsRequired Then
            If Not _IsValid AndAlso Not _ContainFocus AndAlso Not ignoraIsRequired Then coloreControllo = _ColorRequired
            If CType(_Control, RensaTra.Controlli.IRequired).IsReadOnly Then coloreControllo = _ColorReadOnly
            If Not _Control.Enabled Then coloreControllo = _ColorDisable
        Else
            If CType(_Control, RensaTra.Controlli.IRequired).IsReadOnly Then coloreControllo = _ColorReadOnly
            If Not _Control.Enabled Then coloreControllo = _ColorDisable
        End If

        Return coloreControllo
    End Function

#End Region

#Region "Eventi"

    ''' <summary>
    ''' Enter and Leave only recompute _IsValid and the focus flag. The color changes at the next
    ''' SetColore or IsValid call.
    ''' </summary>
    Private Sub Controllo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _ContainFocus = True

        CalcolaIsValid()
    End Sub

    Private Sub Controllo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _ContainFocus = False

        CalcolaIsValid()
    End Sub

#End Region

#Region "Gestione del Dispose"

    Private _Disposed As Boolean = False

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Only the Enter and Leave handlers are detached, and the control itself is not disposed. A
    ''' second call does nothing.
    ''' </summary>
    Private Sub Dispose(ByVal disposing As Boolean)
        If _Disposed Then Return
        If disposing Then
            ' tolgo gli handler
            RemoveHandler _Control.Enter, AddressOf Controllo_Enter
            RemoveHandler _Control.Leave, AddressOf Controllo_Leave
        End If
        _Disposed = True
    End Sub

#End Region

End Class
End Namespace
