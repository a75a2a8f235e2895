''' <summary>
''' Holds one emission entry as four plain properties over private fields, with no validation.
''' CollEmissione writes and reads them in the order NomeZona, NomeSI (element NomeTerminale),
''' Tiporeg, NumApp. NumApp is an Integer, so text loaded for it must convert.
''' </summary>
Public Class Emissione
    Private pnomeZona As String
    Public Property NomeZona As String
        Get
            Return pnomeZona
        End Get
        Set(value As String)
            pnomeZona = value
        End Set
    End Property
    Private pnomeTerminale As String
    Public Property NomeSI As String
        Get
            Return pnomeTerminale
        End Get
        Set(value As String)
            pnomeTerminale = value
        End Set
    End Property
    Private ptiporeg As String
    Public Property Tiporeg As String
        Get
            Return ptiporeg
        End Get
        Set(value As String)
            ptiporeg = value
        End Set
    End Property
    Private pnumApp As Integer
    Public Property NumApp As Integer
        Get
            Return pnumApp
        End Get
        Set(value As Integer)
            pnumApp = value
        End Set
    End Property

End Class
