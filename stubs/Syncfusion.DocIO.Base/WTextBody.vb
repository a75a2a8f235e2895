' Stand-in for Syncfusion.DocIO.DLS.WTextBody: a run of paragraphs, tables and content controls (a section's body, a cell, a footer).
Namespace Syncfusion.DocIO.DLS
    Public Class WTextBody
        Inherits Entity

        Public Sub New()
            ChildEntities = New EntityCollection(Me)
        End Sub

        Public ReadOnly Property ChildEntities As EntityCollection

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.TextBody
            End Get
        End Property

        Public ReadOnly Property Paragraphs As List(Of WParagraph)
            Get
                Return ChildEntities.OfType(Of WParagraph).ToList()
            End Get
        End Property

        Public ReadOnly Property Tables As List(Of WTable)
            Get
                Return ChildEntities.OfType(Of WTable).ToList()
            End Get
        End Property

        Public ReadOnly Property LastParagraph As WParagraph
            Get
                Return Paragraphs.LastOrDefault()
            End Get
        End Property

        Public Function AddParagraph() As IWParagraph
            Dim p As New WParagraph()
            ChildEntities.Add(p)
            Return p
        End Function

        Public Function AddTable() As IWTable
            Dim t As New WTable()
            ChildEntities.Add(t)
            Return t
        End Function

        Public Overrides Function Clone() As Entity
            Dim c = CType(MyBase.Clone(), WTextBody)
            c._ChildEntities = New EntityCollection(c)
            For Each e In ChildEntities
                c.ChildEntities.Add(e.Clone())
            Next
            Return c
        End Function
    End Class
End Namespace
