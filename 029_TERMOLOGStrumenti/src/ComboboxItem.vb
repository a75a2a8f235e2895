''' <summary>
''' Five classes each pair a Text value with extra fields carried alongside it: ids, free strings,
''' transmittance, thickness, zone flags or a GUID. None of them shares state with another. Their
''' constructors fill only some properties, so the rest keep their defaults. Only
''' clElementoComboOpaca overrides ToString; it builds its display string from other fields rather
''' than from Text.
''' </summary>
Public Class clElementoCombo
    ''' <summary>
    ''' Campo per la visualizzazione
    ''' </summary>
    Public Property Text As String = ""
    ''' <summary>
    ''' Campi visibili solo nel codice
    ''' </summary>
    Public Property Id As Long
    Public Property Campo1 As String = ""
    Public Property Campo2 As String = ""
    Public Property Campo3 As String = ""
    Public Property Campo4 As String = ""
    Public Property Campo5 As String = ""
    Public Property Campo6 As String = ""

    Public Property GUID As String = ""
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The Integer id widens to the Long Id, and tipo goes into Campo1; Campo2 to Campo6 and GUID
    ''' stay empty strings.
    ''' </summary>
    Public Sub New(nome As String, _id As Integer, tipo As String)
        Me.Text = nome
        Me.Id = _id
        Me.Campo1 = tipo
    End Sub
End Class
Public Class clElementoComboPavimento_U_ID
    Public Property Text As String
    Public Property ID As Integer
    Public Property Trasmittanza As Single
    ''' <summary>
    ''' The transmittance arrives as Single and is kept at that precision.
    ''' </summary>
    Sub New(nome As String, _Id As Integer, U As Single)
        Me.Text = nome
        Me.ID = _Id
        Me.Trasmittanza = U
    End Sub
    Sub New()

    End Sub
End Class
Public Class clElementoComboInfoAggiuntiva
    Public Property Text As String
    Public Property InfoAggiuntiva As String
    Public Sub New()

    End Sub
    Public Sub New(_text As String, altro As String)
        Me.Text = _text
        Me.InfoAggiuntiva = altro
    End Sub
End Class
Public Class clElementoComboOpaca
    Property Codice As String
    Public Property ID As Integer
    Public Property IDzona As Integer
    Public Property IDlocale As Integer
    Property U As Double
    Property Spessore As Double
    Property DisperdeVerso As String
    Property DisperdeVersoAbbreviato As String
    Property Orientamento As String
    Property SupLungh As String
    ''' <summary>
    ''' Campo per mostrare le info visibili
    ''' </summary>
    Public Property Text As String
    ''' <summary>
    ''' CAmpo per mostrare soltanto il Nome senza altre informazioni aggiuntive visive
    ''' </summary>
    Public Property Nome As String
    Property riga As Integer
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Only Text and ID are set here, so Nome stays Nothing. String.Format renders Nothing as
    ''' empty, and with U at 0 and no abbreviation ToString gives " [U=0.000] - []".
    ''' </summary>
    Public Sub New(_id As Integer, _nome As String)
        Me.Text = _nome
        Me.ID = _id
    End Sub
    ''' <summary>
    ''' Text and Nome both receive _nome; Codice, IDzona, IDlocale, Orientamento, SupLungh and riga
    ''' keep their defaults.
    ''' </summary>
    Public Sub New(_id As Integer, _nome As String, disperde As String, disperdeabb As String, _U As Double, _s As Double)
        Me.Text = _nome
        Me.Nome = _nome
        Me.ID = _id
        Me.U = _U
        Me.DisperdeVerso = disperde
        Me.DisperdeVersoAbbreviato = disperdeabb
        Me.Spessore = _s
    End Sub
    ''' <summary>
    ''' The result is built from Nome, not Text. For example, Nome "Muro", U 0.35 and abbreviation
    ''' "E" give "Muro [U=0.350] - [E]", with the current culture's decimal separator.
    ''' </summary>
    Public Overrides Function toString() As String
        On Error Resume Next
        toString = "{0} [U={1}] - [{2}]"
        toString = String.Format(toString, Nome, Me.U.ToString("N3"), Me.DisperdeVersoAbbreviato)
    End Function
End Class
Public Class clElementoComboZona
    Public Property GeometriaAutomatica As Boolean
    Public Property ID As Integer
    Public Property nonRiscaldata As Boolean
    Public Property NomeZona As String
    ''' <summary>
    ''' Questo campo mi serve per il display negli elenchi a tendina
    ''' </summary>
    Public Property Text As String
    Public Property GUID As String
    Public Sub New()

    End Sub
    ''' <summary>
    ''' NomeZona is not filled from nome, and GUID stays Nothing, unlike clElementoCombo.GUID, which
    ''' defaults to an empty string.
    ''' </summary>
    Public Sub New(_id As Integer, nome As String)
        Me.Text = nome
        Me.ID = _id
    End Sub
End Class
