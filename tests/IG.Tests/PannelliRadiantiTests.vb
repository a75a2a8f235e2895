Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

Public Class PannelliRadiantiTests

    Private Shared Function Chiama(o As Object, nome As String, ParamArray args() As Object) As Object
        Return o.GetType.GetMethod(nome, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(o, args)
    End Function

    ' A feed pipe laid at 7,5 cm, whose catalogue entry offers 5, 7,5 and 10 cm: shown and saved again, it keeps 7,5.
    <Fact>
    Public Sub AdduzioneTieneIlPassoDecimale()
        Using c As New TERMOLOG.IG.ctrAdduzione
            c.Oggetto = New clAdduzione With {.idDB = 3, .Passo = 7.5F}
            Dim lista = CType(GetType(TERMOLOG.IG.ctrAdduzione).GetField("lista", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(c), clListaOggettiDisponibili)
            lista.Add(New clInfoBaseOggetto With {.idDB = 3, .Passi = "5;7,5;10"})
            Chiama(c, "Mostra")
            Chiama(c, "Registra")
            Assert.Equal(7.5F, c.Oggetto.Passo)
        End Using
    End Sub

    ' A 4 x 4 m panel with its serpentine: reversing its direction lays the same number of pipes again.
    <Fact>
    Public Sub PannelloInvertitoNonRaddoppiaITubi()
        Using c As New TERMOLOG.IG.ctrPannello
            Dim p As New clPannello With {.WizardTipo = clPannello.E_TIPO_PANNELLO.SERPENTINA, .WizardPasso = 0.2, .WizardPadding = 0.1}
            p.istanzaDisegno.PuntiPannello.AddRange({New PointF(0, 0), New PointF(4, 0), New PointF(4, 4), New PointF(0, 4), New PointF(0, 0)})
            p.CreaSerpentina(p.istanzaDisegno.getPoligonoPannello, p.WizardPasso, p.WizardPadding)
            Dim n = p.Tubi.Count
            Assert.True(n > 0)
            c.oggetto = p
            Chiama(c, "LinkLabel2_LinkClicked_1", Nothing, Nothing)
            Assert.Equal(n, p.Tubi.Count)
        End Using
    End Sub

    ' The output chart of the first of two panels in the plant stays on that panel.
    <Fact>
    Public Sub ResaPannelloRestaSulPannelloScelto()
        ClGlobal.impi = New clImpianto2
        Dim primo As New clPannello With {.Passi = "10;15"}
        ClGlobal.impi.collOggetti.Add(primo)
        ClGlobal.impi.collOggetti.Add(New clPannello With {.Passi = "20"})
        Using c As New TERMOLOG.IG.ctrResaPannello
            c.Pannello = primo
            c.New_Load()
            Assert.Same(primo, c.Pannello)
        End Using
    End Sub
End Class
