Namespace Controlli

    ''' <summary>
    ''' Casella di testo con l'elenco dei valori possibili (DataSource, colonna DisplayMember): il pulsante a lato
    ''' apre l'elenco e la voce scelta diventa il testo; il testo si completa dai valori dell'elenco.
    ''' </summary>
    Public Class LogicalDropDownTextBox
        Inherits LogicalTextBox

        Private _dataSource As Object
        Public Property DisplayMember As String
        Public Property ValueMember As String
        Public Property DropDownColumns As String

        Public Sub New()
            MyBase.New()
            AddHandler ButtonCustomClick, AddressOf MostraElenco
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                AutoCompleteCustomSource.Clear()
                AutoCompleteCustomSource.AddRange(Voci().ToArray())
                AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
                AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
            End Set
        End Property

        Private Function Voci() As List(Of String)
            Dim l As New List(Of String)
            Dim t = TryCast(_dataSource, DataTable)
            If t Is Nothing OrElse String.IsNullOrEmpty(DisplayMember) Then Return l
            For Each r As DataRow In t.Rows
                l.Add(CStr(r(DisplayMember)))
            Next
            Return l
        End Function

        Private Sub MostraElenco(ByVal sender As Object, ByVal e As EventArgs)
            Dim m As New ContextMenuStrip
            For Each v In Voci()
                Dim voce As String = v
                m.Items.Add(voce, Nothing, Sub() Text = voce)
            Next
            If m.Items.Count > 0 Then m.Show(Me, 0, Height)
        End Sub

    End Class

End Namespace
