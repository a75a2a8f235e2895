''' <summary>
''' Holds four free-text values labelled title, author, keywords and comments, with no checks on
''' them. The parameterless constructor starts all four as empty strings. The four-argument
''' constructor stores the values exactly as given, so a Nothing argument stays Nothing. Each
''' property reads or replaces its own field and does nothing else.
''' </summary>
Public Class ImageMetadata
    Private _title As String = String.Empty
    Private _author As String = String.Empty
    Private _keywords As String = String.Empty
    Private _comments As String = String.Empty

    Public Sub New()
        _title = String.Empty
        _author = String.Empty
        _keywords = String.Empty
        _comments = String.Empty
    End Sub

    Public Sub New(ByVal title As String, ByVal author As String, ByVal keywords As String, ByVal comments As String)
        _title = title
        _author = author
        _keywords = keywords
        _comments = comments
    End Sub

    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
        End Set
    End Property

    Public Property Author() As String
        Get
            Return _author
        End Get
        Set(ByVal value As String)
            _author = value
        End Set
    End Property

    Public Property Keywords() As String
        Get
            Return _keywords
        End Get
        Set(ByVal value As String)
            _keywords = value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return _comments
        End Get
        Set(ByVal value As String)
            _comments = value
        End Set
    End Property
End Class
