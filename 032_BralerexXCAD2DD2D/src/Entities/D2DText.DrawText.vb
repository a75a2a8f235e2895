Namespace Entities
    Partial Public Class D2DText
        Private mText As String
        Private mDrawFont As Font
        Private mDrawPoint As D2DPoint
        Private mTextFormat As StringFormat
    End Class
End Namespace
