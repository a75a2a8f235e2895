Imports Xunit

Public Class CaricoIncendioLegnoTests

    ' The fire-load wizard's wood page: wooden structures ticked, with surface and type but no density chosen, is not
    ' accepted (it passed, and the wood's contribution to the fire load was reckoned with a density of 0).
    <Fact>
    Public Sub CaricoIncendioLegno_SenzaDensitaNonAccettato()
        Dim carico As New TERMOLOG.Archivi.Antincendio.CaricoIncendio With {.Legno = True, .SuperficieLegno = 20, .TipoLegno = TERMOLOG.Archivi.Antincendio.CaricoIncendio.TIPO_LEGNO.ConifereMassiccio}
        Dim accettato As Boolean
        Using f As New Form, pagina As New Antincendio.ctrCaricoIncendioLegno With {.CaricoIncendio = carico}, chiudi As New Timer With {.Interval = 200}
            f.Controls.Add(pagina)
            f.Show()
            pagina.Init()
            pagina.New_Load()
            ' the warning the page shows is closed as the user closes it
            AddHandler chiudi.Tick, Sub()
                                        For Each aperta In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot f).ToList()
                                            aperta.Close()
                                        Next
                                    End Sub
            chiudi.Start()
            accettato = pagina.Registra()
            chiudi.Stop()
            f.Close()
        End Using
        Assert.False(accettato)
    End Sub

End Class
