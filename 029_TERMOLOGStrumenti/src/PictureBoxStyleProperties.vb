Imports Syncfusion.Windows.Forms.Grid

''' <summary>
''' The picture of a grid cell of type "PictureBox" and how it fits the cell, kept with the cell's style.
''' </summary>
Public Class PictureBoxStyleProperties

    Private Class Valori
        Public Image As Image
        Public SizeMode As PictureBoxSizeMode = PictureBoxSizeMode.Normal
    End Class

    Private ReadOnly v As Valori

    Public Sub New(ByVal style As GridStyleInfo)
        If Not TypeOf style.Tag Is Valori Then style.Tag = New Valori
        v = CType(style.Tag, Valori)
    End Sub

    Public Property Image As Image
        Get
            Return v.Image
        End Get
        Set(value As Image)
            v.Image = value
        End Set
    End Property

    Public Property SizeMode As PictureBoxSizeMode
        Get
            Return v.SizeMode
        End Get
        Set(value As PictureBoxSizeMode)
            v.SizeMode = value
        End Set
    End Property

End Class
