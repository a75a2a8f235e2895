''' <summary>
''' Holds extra-page choices, mostly Integer IDs, each usually paired with an ALTRO string for free
''' text, plus two lists: rows of APE_StrutturaSACE and entries of APE_FERAltroEd. Both lists exist
''' from construction. Integer fields default to 0, so an unset choice cannot be told apart from an
''' explicitly chosen 0.
''' </summary>
Public Class APE_PaginaExtra
    Public pubblico As Boolean
    Public usopubblico As Boolean

    Public TipoEdificio As Integer
    Public TipoCostruttiva_APE_Legge90 As Integer
    Public Copertura_APE_Legge90 As Integer
    Public Telaio_APE_Legge90 As Integer
    Public Vetro_APE_Legge90 As Integer
    Public Ombreggiatura_APE_Legge90 As Integer
    ''' <summary>
    ''' Each *_ALTRO_APE_Legge90 string pairs with the Integer field of the same prefix above it.
    ''' </summary>
    Public TipoCostruttiva_ALTRO_APE_Legge90 As String
    Public Copertura_ALTRO_APE_Legge90 As String
    Public Telaio_ALTRO_APE_Legge90 As String
    Public Vetro_ALTRO_APE_Legge90 As String
    Public Ombreggiatura_ALTRO_APE_Legge90 As String

    Public TabellaStruttureSACE As New List(Of APE_StrutturaSACE)
    Public IDTipoMetodologiaCalcolo As Integer
    Public IDSottoTipoMetodologiaCalcolo As Integer
    Public IDOrigineDati As Integer
    Public ALTROOrigineDati As String
    Public IDInterventoEdilizio As Integer
    Public IDCaratteristicheEdilizie As Integer
    Public ALTROCaratteristicheEdilizie As String
    Public IDChiusureVerticaliOpache As Integer
    Public ALTROChiusureVerticaliOpache As String
    Public IDChiusureCoperturaOpache As Integer
    Public ALTROChiusureCoperturaOpache As String
    Public IDChiusureBasamento As Integer
    Public ALTROChiusureBasamento As String
    Public IDChiusureTrasparenti As Integer
    Public ALTROChiusureTrasparenti As String
    Public IDSistemaDiDistribuzioneInvernale As Integer
    Public ALTROSistemaDiDistribuzioneInvernale As String
    ''' <summary>
    ''' These Legge90_*_m2 values are text and need parsing before any arithmetic.
    ''' </summary>
    Public Legge90_Telaio_m2 As String
    Public Legge90_Vetro_m2 As String
    Public Legge90_Ombreggiatura_m2 As String
    Public TabellaFERAltroEd As New List(Of APE_FERAltroEd)
End Class
''' <summary>
''' One row with two TAG/TEXT pairs, a third TEXT and SCELTE2, a list that starts empty and relates
''' to TAG2 and TEXT2 by name only.
''' </summary>
Public Class APE_StrutturaSACE
    Public TAG1 As String
    Public TEXT1 As String
    Public TAG2 As String
    Public TEXT2 As String
    Public SCELTE2 As New List(Of String)
    Public TEXT3 As String
End Class
