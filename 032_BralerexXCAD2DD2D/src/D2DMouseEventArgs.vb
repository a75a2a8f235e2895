' Extends the standard WinForms mouse event data with a second coordinate pair held as Single.
' Handlers then get both the integer control position and a separate real-valued position supplied
' by the caller.
Imports System.Windows.Forms


Namespace Entities
Public Class D2DMouseEventArgs : Inherits MouseEventArgs

#Region "Private Members"
    Private mRealX As Single
    Private mRealY As Single

#End Region

#Region "Public Properties"
    Public Property RealX() As Single
        Get
            Return mRealX
        End Get
        Set(ByVal Value As Single)
            mRealX = Value
        End Set
    End Property

    Public Property RealY() As Single
        Get
            Return mRealY
        End Get
        Set(ByVal Value As Single)
            mRealY = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Built this way, RealX and RealY stay 0 until set through the properties.
    ''' </summary>
    Public Sub New(ByVal Button As MouseButtons, _
        ByVal Click As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal Delta As Integer)

        MyBase.New(Button, Click, X, Y, Delta)
    End Sub

    ''' <summary>
    ''' Copies button, clicks, position and wheel delta from an existing event and adds the real
    ''' coordinates.
    ''' </summary>
    Public Sub New(ByVal e As MouseEventArgs, ByVal piRealX As Single, ByVal piRealY As Single)
        MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
        mRealX = piRealX
        mRealY = piRealY
    End Sub
#End Region

End Class
End Namespace
