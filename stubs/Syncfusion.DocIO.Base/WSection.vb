' Stand-in for Syncfusion.DocIO.DLS.WSection: a section: its body, how it starts, page setup and header/footer.
Namespace Syncfusion.DocIO.DLS
    Public Class WSection
        Inherits Entity
        Implements IWSection

        Public Sub New()
            Body = New WTextBody() With {.Owner = Me}
            HeadersFooters.SetOwner(Me)
            PageSetup.Section = Me
        End Sub

        Public Sub New(doc As WordDocument)
            Me.New()
        End Sub

        Public Property Body As WTextBody
        Public Property BreakCode As SectionBreakCode = SectionBreakCode.NewPage
        Public Property PageSetup As New WPageSetup()
        Public Property HeadersFooters As New WHeadersFooters()

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.Section
            End Get
        End Property

        Public ReadOnly Property Paragraphs As List(Of WParagraph)
            Get
                Return Body.Paragraphs
            End Get
        End Property

        Public ReadOnly Property Tables As List(Of WTable)
            Get
                Return Body.Tables
            End Get
        End Property

        Public Function AddParagraph() As IWParagraph
            Return Body.AddParagraph()
        End Function

        Public Function AddTable() As IWTable
            Return Body.AddTable()
        End Function

        Public Overrides Function Clone() As Entity
            Dim c = CType(MyBase.Clone(), WSection)
            c.Body = CType(Body.Clone(), WTextBody)
            c.Body.Owner = c
            c.PageSetup = CType(New WPageSetup() With {.PageStartingNumber = PageSetup.PageStartingNumber, .RestartPageNumbering = PageSetup.RestartPageNumbering, .PageNumberStyle = PageSetup.PageNumberStyle, .RawSectionProperties = PageSetup.RawSectionProperties, .Section = c}, WPageSetup)
            c.HeadersFooters = New WHeadersFooters() With {.Header = CType(HeadersFooters.Header.Clone(), HeaderFooter), .Footer = CType(HeadersFooters.Footer.Clone(), HeaderFooter)}
            c.HeadersFooters.SetOwner(c)
            Return c
        End Function

        Private ReadOnly Property IWSection_PageSetup As WPageSetup Implements IWSection.PageSetup
            Get
                Return PageSetup
            End Get
        End Property

        Private Function IWSection_AddParagraph() As IWParagraph Implements IWSection.AddParagraph
            Return AddParagraph()
        End Function

        Private Function IWSection_AddTable() As IWTable Implements IWSection.AddTable
            Return AddTable()
        End Function
    End Class
End Namespace
