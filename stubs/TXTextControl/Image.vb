' Stand-in for TXTextControl.Image: a picture placed in the text.
Namespace TXTextControl
    Public Class Image
        Implements ITracked

        Private _start As Integer

        Public Sub New()
        End Sub

        Public Sub New(image As System.Drawing.Image)
            Me.Picture = image
        End Sub

        ''' <summary>Reads the picture file; the filter index (file kind) is not needed to read it.</summary>
        Public Sub New(fileName As String, filterIndex As Integer)
            Me.FileName = fileName
            Using fs = System.IO.File.OpenRead(fileName)
                Picture = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fs))
            End Using
        End Sub

        Public Property Picture As System.Drawing.Image
        Public Property FileName As String
        Public Property Sizeable As Boolean = True
        Public Property Moveable As Boolean = True
        Public Property SaveMode As ImageSaveMode
        ''' <summary>Percent of the picture's own size.</summary>
        Public Property HorizontalScaling As Integer = 100
        Public Property VerticalScaling As Integer = 100

        ''' <summary>0-based position of the placeholder character standing for the picture.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return _start
            End Get
        End Property

        Private Property RangeStart As Integer Implements ITracked.RangeStart
            Get
                Return _start
            End Get
            Set(value As Integer)
                _start = value
            End Set
        End Property

        Private Property RangeLength As Integer Implements ITracked.RangeLength
            Get
                Return 1
            End Get
            Set(value As Integer)
            End Set
        End Property
    End Class
End Namespace
