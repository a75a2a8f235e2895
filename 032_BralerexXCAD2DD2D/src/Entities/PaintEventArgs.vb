' Extends the Windows Forms paint arguments so that painting code also receives the designer
' configuration, fixed when the object is built. It also carries settable X and Y values and two
' flags. X and Y stay 0 until a caller sets them.
Namespace Entities
	Public Class PaintEventArgs
		Inherits System.Windows.Forms.PaintEventArgs
		Private mConfiguration As DesignerConfiguration


		Private mX As Integer
		Private mY As Integer
		Public Property goFast As Boolean
		Public Property Sostenibilita As Boolean

		Sub New(ByVal piGraphics As System.Drawing.Graphics, ByVal piClipRect As System.Drawing.Rectangle, ByVal piConfiguration As DesignerConfiguration)
			MyBase.New(piGraphics, piClipRect)
			mConfiguration = piConfiguration
		End Sub

		ReadOnly Property Configuration() As DesignerConfiguration
			Get
				Return mConfiguration
			End Get
		End Property
		Property X() As Integer
			Get
				Return mX
			End Get
			Set(ByVal Value As Integer)
				mX = Value
			End Set
		End Property
		Property Y() As Integer
			Get
				Return mY
			End Get
			Set(ByVal Value As Integer)
				mY = Value
			End Set
		End Property
	End Class
End Namespace
