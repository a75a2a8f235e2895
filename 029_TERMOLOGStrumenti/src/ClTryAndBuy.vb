' Holds one trial entry built from an API response object. It maps the response's module text to a
' bundle value and copies the expiry dates and state flags. Acquista moves the entry to the
' purchased state.
Imports TERMOLOG.Strumenti.TryNBuy

Public Class ClTryAndBuy

    Public ReadOnly Property Modulo As Abilitazione.E_BUNDLE
    Public ReadOnly Property DataScadenza As Date = Nothing
    Public ReadOnly Property DataScadenzaUtente As Date = Nothing
    Public ReadOnly Property Disdetto As Boolean = True
    Public ReadOnly Property Convertito As Boolean = False
    Public ReadOnly Property Bloccato As Boolean = True
    Public ReadOnly Property Abilitato As Boolean

    Public Sub New(prova As TryAndBuyResponseObject)
        ' With a Nothing response the property defaults stay: blocked, cancelled, not converted,
        ' not enabled.
        If prova Is Nothing Then
            Exit Sub
        End If

        If prova.Modulo IsNot Nothing Then
            DecrittaModulo(prova.Modulo)
        End If

        _DataScadenza = prova.Scadenza
        _DataScadenzaUtente = prova.ScadenzaVisualizzata
        _Disdetto = prova.Disdetta
        _Convertito = prova.Convertita
        _Bloccato = prova.Bloccata

        _Abilitato = prova.Attiva
    End Sub

    ''' <summary>
    ''' Compares the text, ignoring case, with each bundle's E_BUNDLE_ToString string and keeps the
    ''' first match; unmatched text leaves Modulo at the enum default.
    ''' </summary>
    Private Sub DecrittaModulo(s As String)
        On Error Resume Next

        For Each v As Abilitazione.E_BUNDLE In [Enum].GetValues(GetType(Abilitazione.E_BUNDLE))
            If s.Equals(Abilitazione.E_BUNDLE_ToString(v), StringComparison.CurrentCultureIgnoreCase) Then
                _Modulo = v
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Marks the trial as bought without changing Abilitato.
    ''' </summary>
    Public Sub Acquista()
        On Error Resume Next

        _Disdetto = False
        _Convertito = True
        _Bloccato = False

    End Sub
End Class
