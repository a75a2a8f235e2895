Namespace BonusFiscali

    ''' <summary>
    ''' The windows of the building with their area before (ante) and after (post) the intervention,
    ''' for the tax-bonus check that the window area does not grow; the totals are the sums over the
    ''' windows.
    ''' </summary>
    <Serializable>
    Public Class clAreaSerramenti

        Public Property Serramenti As New List(Of AreaSerramento)

        Public ReadOnly Property AreaAnte As Double
            Get
                If Serramenti Is Nothing Then Return 0
                Return Serramenti.Sum(Function(s) s.AwAnte)
            End Get
        End Property

        Public ReadOnly Property AreaPost As Double
            Get
                If Serramenti Is Nothing Then Return 0
                Return Serramenti.Sum(Function(s) s.AwPost)
            End Get
        End Property

        ''' <summary>
        ''' The windows of the building as they are now (the state before the intervention, read before the scenario's
        ''' replacements are applied): one entry per window (code and name of its heat losses) with the total net area of
        ''' its losses (m², the spent losses left out) as AwAnte.
        ''' </summary>
        Public Shared Function GetAreaSerramentiSDF() As List(Of AreaSerramento)
            Dim l As New List(Of AreaSerramento)
            For Each kv In LeggiAreeSerramenti()
                l.Add(New AreaSerramento With {.Nome = kv.Key, .AwAnte = kv.Value})
            Next
            Return l
        End Function

        ''' <summary>
        ''' Fills Serramenti for the check: each window of the building now (after the replacements) with its area as
        ''' AwPost, and its area before (from sdf, by name) as AwAnte; the windows of sdf no longer present get AwPost 0.
        ''' </summary>
        Public Sub PreparaPerVerifica(sdf As List(Of AreaSerramento))
            Serramenti = New List(Of AreaSerramento)
            Dim post = LeggiAreeSerramenti()
            For Each kv In post
                Dim ante = If(sdf Is Nothing, Nothing, sdf.Find(Function(s) s.Nome = kv.Key))
                Serramenti.Add(New AreaSerramento With {.Nome = kv.Key, .AwAnte = If(ante Is Nothing, 0, ante.AwAnte), .AwPost = kv.Value})
            Next
            If sdf IsNot Nothing Then
                For Each s In sdf
                    If post.ContainsKey(s.Nome) Then Continue For
                    Serramenti.Add(New AreaSerramento With {.Nome = s.Nome, .AwAnte = s.AwAnte, .AwPost = 0})
                Next
            End If
        End Sub

        ' The window losses of the whole building read from the project's database, summed by window (code and name).
        Private Shared Function LeggiAreeSerramenti() As Dictionary(Of String, Double)
            Dim aree As New Dictionary(Of String, Double)
            Dim zone As New Archivi.Edificio.clCollezione_ZoneRiscaldate(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
            zone.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, Archivi.ClGlobal.edificio, "", True, True)
            For Each d As Archivi.Edificio.clDispersione_11300 In zone.GetDispersioni(Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, "")
                If d.Spenta Then Continue For
                Dim nome As String = Trim(d.Codice & " " & d.nome)
                If aree.ContainsKey(nome) Then
                    aree(nome) += d.AreaNetta
                Else
                    aree.Add(nome, d.AreaNetta)
                End If
            Next
            Return aree
        End Function

    End Class

End Namespace
