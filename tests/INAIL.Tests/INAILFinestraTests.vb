Imports TERMOLOG.INAIL
Imports Xunit

Public Class INAILFinestraTests

    ' The closed expansion vessel of a group (P04), opened on the page's data: 1000 l at a mean 80 °C expand by
    ' e = (0.31 + 0.00039·80²) / 100 = 2.806 %; filled at 1.5 bar with the valve at 3 bar, V = 28.06 / (1 - 2.5/4)
    ' = 74.8 l; OK writes the result and the pressures back to the page's data.
    <Fact>
    Public Sub VasoChiusoDimensionato()
        Dim dati As New Dictionary(Of String, String) From {{"P04_Cont_Acqua", "1000"}, {"P04_DSTtemp", "80"}, {"P04_VC_PresP1", "1.5"}, {"P04_VC_PresTar", "3"}}
        Using f As New frmDimVasoChiuso(dati, "P04")
            f.Show()
            Application.DoEvents()
            Assert.Equal("74.8", Campo(Of TextBox)(f, "txtVolVaso").Text.Replace(",", "."))
            Campo(Of TextBox)(f, "txtP2").Text = "4"
            Campo(Of Button)(f, "butOk").PerformClick()
            Assert.True(f.premutoOk)
        End Using
        ' with the valve at 4 bar: V = 28.06 / (1 - 2.5/5) = 56.1 l
        Assert.Equal("56.1", dati("P04_buf_dVolVaso").Replace(",", "."))
        Assert.Equal("4", dati("P04_VC_PresTar"))
        Assert.Equal("1000", dati("P04_Cont_Acqua"))
    End Sub

    ' The valve window reads the group's power as the page stores it ("150.00", culture-free): 150 kW give a minimum
    ' discharge of 150 / 0.029 = 5172.414 l/h (it read 15000 kW under the Italian culture).
    <Fact>
    Public Sub ValvolaScaricoDallaPotenzaDelGruppo()
        Using f As New frmDimValvolaScarico(New Dictionary(Of String, String) From {{"P04_VC_PotGlob", "150.00"}})
            f.Show()
            Application.DoEvents()
            Assert.Equal(150 / 0.029, CDbl(Campo(Of RensaTra.Controlli.LogicalTextBox)(f, "P04_QminScarico").Value), 2)
        End Using
    End Sub

    Private Shared Function Campo(Of T)(f As Form, nome As String) As T
        Return CType(f.GetType().GetProperty(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), T)
    End Function
End Class
