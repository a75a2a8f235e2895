' Builds, for one MiTE decree and one climate zone, the list of categories that decree covers.
' Each category fills in its name, unit and specific cost from the MiTE lookup functions. Callers
' can then fetch one category by its code, or keep only the categories that
' MiTE.CategoriaPerIntervento accepts for a given intervention.
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports StrutturalLib.StructuralClasses

Namespace BonusFiscali
<Serializable()> Public Class clCategorieDecretoMiTE
    Inherits List(Of clCategoriaMiTE)
    Private _Decreto As MiTE.E_DECRETO_MITE
    Public ReadOnly Property Decreto As MiTE.E_DECRETO_MITE
        Get
            Return _Decreto
        End Get
    End Property
    Private _ZonaClimatica As Integer
    Public ReadOnly Property ZonaClimatica As Integer
        Get
            Return _ZonaClimatica
        End Get
    End Property
    ''' <summary>
    ''' Decree and zone are stored first, then one clCategoriaMiTE is added per code from
    ''' MiTE.CategorieDecreto, in that order; the zone goes to every item because it sets each
    ''' item's specific cost.
    ''' </summary>
    Public Sub New(ByVal decreto As MiTE.E_DECRETO_MITE, ByVal zona As Integer)
        _Decreto = decreto
        _ZonaClimatica = zona
        For Each cat In MiTE.CategorieDecreto(decreto)
            Dim categoria As New clCategoriaMiTE(cat, zona)
            Me.Add(categoria)
        Next
    End Sub
    ''' <summary>
    ''' Returns the first item whose Categoria matches, or Nothing when there is none; callers must
    ''' check for Nothing.
    ''' </summary>
    Public Function Find(ByVal categoria As MiTE.E_CATEGORIA_MITE) As clCategoriaMiTE
        Dim lista = From x In Me Where x.Categoria = categoria Select x
        If lista.Count = 0 Then
            Return Nothing
        Else
            Return lista.First
        End If
    End Function
    Public Function CategoriePerIntervento(ByVal pTipo As Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES,
                                           ByVal pTipoStruttura As Certificazione.Sostituzione.E_TIPO_STRUTTURAS,
                                           ByVal pSolare As Certificazione.Sostituzione.E_SOTTOTIPO,
                                           ByVal Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica,
                                           ByVal soloIntervento As Boolean) As List(Of clCategoriaMiTE)
        ' MiTE.CategoriaPerIntervento decides which items are kept, and the result is a new list
        ' in the same order as this one.
        Return (From x In Me Where MiTE.CategoriaPerIntervento(x.Categoria, pTipo, pTipoStruttura, pSolare, Servizio, soloIntervento) Select x).toList


    End Function
End Class
<Serializable()> Public Class clCategoriaMiTE
    Public Property Categoria As MiTE.E_CATEGORIA_MITE
    Public Property ZonaClimatica As Integer
    Public Property Nome As String = String.Empty
    Public Property SpesaSpecifica As Single = 0.0
    Public Property UM As String = String.Empty
    Public Property HaSpesaAggiuntiva As Boolean = False
    Public Property SpesaSpecificaAggiuntiva As Single = 0
    Public Property UMAggiuntiva As String = String.Empty

    ''' <summary>
    ''' Example: SpesaSpecifica 12.5 with UM "A" gives "12.50 A"; if HaSpesaAggiuntiva is set and
    ''' the extra cost is 3 with UMAggiuntiva "B", it gives "12.50 A + 3.00 B". The N2 format
    ''' follows the current culture, so the decimal separator can differ.
    ''' </summary>
    Public ReadOnly Property SpesaToString As String
        Get
            Dim spesa = SpesaSpecifica.ToString("N2") + " " + Me.UM
            If Me.HaSpesaAggiuntiva Then
                spesa = spesa + " + " + SpesaSpecificaAggiuntiva.ToString("N2") + " " + UMAggiuntiva

            End If

            Return spesa
        End Get
    End Property
    ''' <summary>
    ''' Leaves every property at its default, so Categoria and ZonaClimatica stay 0 and no MiTE
    ''' lookup runs.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ByVal _tipo As MiTE.E_CATEGORIA_MITE, ByVal zona As Integer)
        Init(_tipo, zona)
    End Sub

    ''' <summary>
    ''' Categoria and ZonaClimatica must be set before the lookups, because those calls read the
    ''' properties; only SpesaSpecifica depends on the zone.
    ''' </summary>
    Private Sub Init(ByVal tipo As MiTE.E_CATEGORIA_MITE, ByVal zona As Integer)
        Categoria = tipo
        ZonaClimatica = zona
        Me.Nome = MiTE.NomePerCategoria(Categoria)
        Me.SpesaSpecifica = MiTE.SpesaPerCategoria(Categoria, ZonaClimatica)
        Me.UM = MiTE.UMPerCategoria(Categoria)
        Me.HaSpesaAggiuntiva = MiTE.HaSpesaAggiuntivaPerCategoria(Categoria)
        Me.SpesaSpecificaAggiuntiva = MiTE.SpesaAggiuntivaPerCategoria(Categoria)
        Me.UMAggiuntiva = MiTE.UMAggiuntivaPerCategoria(Categoria)
    End Sub

End Class

End Namespace
