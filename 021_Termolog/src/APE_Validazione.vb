''' <summary>
''' Collects validation results: one error list per page plus one for external checks, each built in
''' the constructor so adding never hits Nothing. Each entry is an APE_Validazione_Errore holding
''' the field, the kind of problem and a message. Separate flags and name lists record TR99 and TR0
''' conditions and failed people data; nothing here sets them, so they stay False and empty until a
''' caller does.
''' </summary>
Public Class APE_Validazione
    Public ErroriEsterni As List(Of APE_Validazione_Errore)
    Public ErroriPagina1 As List(Of APE_Validazione_Errore)
    Public ErroriPagina2 As List(Of APE_Validazione_Errore)
    Public ErroriPagina3 As List(Of APE_Validazione_Errore)
    Public ErroriPagina4 As List(Of APE_Validazione_Errore)
    Public ErroriPaginaAnag As List(Of APE_Validazione_Errore)
    Public ErroriPaginaExtra As List(Of APE_Validazione_Errore)
    ''' <summary>
    ''' ErroreTR99 and NomeTR99 are independent: setting the flag adds no name, and adding a name
    ''' leaves the flag unchanged.
    ''' </summary>
    Public ErroreTR99 As Boolean = False
    Public NomeTR99 As New List(Of String)
    Public ErroreTR0 As Boolean = False
    Public NomeTR0 As New List(Of String)
    Public erroreAnagrafiche As Boolean = False
    Sub New()
        ErroriEsterni = New List(Of APE_Validazione_Errore)
        ErroriPagina1 = New List(Of APE_Validazione_Errore)
        ErroriPagina2 = New List(Of APE_Validazione_Errore)
        ErroriPagina3 = New List(Of APE_Validazione_Errore)
        ErroriPagina4 = New List(Of APE_Validazione_Errore)
        ErroriPaginaAnag = New List(Of APE_Validazione_Errore)
        ErroriPaginaExtra = New List(Of APE_Validazione_Errore)
    End Sub
End Class

''' <summary>
''' One validation finding; the parameterless constructor leaves campo and messaggio as Nothing.
''' </summary>
Public Class APE_Validazione_Errore
    Public campo As String
    Public tipoErrore As E_APE_Validazione_Errore
    Public messaggio As String

    ''' <summary>
    ''' Members take implicit values 0 to 4 in declaration order, so NON_COMPILATO is also the
    ''' default tipoErrore, and inserting a member shifts the numbers of those after it.
    ''' </summary>
    Enum E_APE_Validazione_Errore
        NON_COMPILATO
        VALORE_TROPPO_GRANDE
        VALORE_TROPPO_PICCOLO
        VALIDAZIONE_LOCALE
        VALIDAZIONE_ESTERNA
    End Enum

    Public Sub New()

    End Sub


    Public Sub New(campo As String, tipoErrore As E_APE_Validazione_Errore, messaggio As String)
        Me.campo = campo
        Me.tipoErrore = tipoErrore
        Me.messaggio = messaggio
    End Sub
End Class
