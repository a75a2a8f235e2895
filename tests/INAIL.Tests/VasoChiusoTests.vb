Imports TERMOLOG.INAIL
Imports Xunit

Public Class VasoChiusoTests

    ' The group page's closed vessel (P04) calculated once (1000 l, valve at 3 bar), then the page edited to 600 l and
    ' 5 bar: the window opened again starts from the page's values (80 °C, 1.5 bar: V = 16.836 / (1 - 2.5/6) = 28.9 l),
    ' not from its last calculation.
    <Fact>
    Public Sub VasoChiusoRiapertoDallaPaginaModificata()
        Dim f As New frmMAIN
        f.Show()
        Dim pagina = CType(f.GetType().GetField("p04", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Control)
        Dim volume = ""
        Dim calcola = Sub(campi As String()())
                          ' each box typed in and left, then the window opened from the page's button and confirmed
                          For Each campo In campi
                              Dim box = f.Controls.Find(campo(0), True)(0)
                              box.Text = campo(1)
                              GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
                          Next
                          Using t As New Timer With {.Interval = 100}
                              AddHandler t.Tick, Sub()
                                                     For Each d In Application.OpenForms.OfType(Of frmDimVasoChiuso).ToList()
                                                         volume = CType(d.GetType().GetProperty("txtVolVaso", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), TextBox).Text
                                                         d.AcceptButton.PerformClick()
                                                     Next
                                                 End Sub
                              t.Start()
                              GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pagina.Controls.Find("ButtonX1", True)(0), {EventArgs.Empty})
                          End Using
                      End Sub
        calcola({({"P04_Cont_Acqua", "1000"}), ({"P04_DSTtemp", "80"}), ({"P04_VC_PresP1", "1,5"}), ({"P04_VC_PresTar", "3"})})
        Assert.Equal("74,8", volume)
        calcola({({"P04_Cont_Acqua", "600"}), ({"P04_VC_PresTar", "5"})})
        Assert.Equal("28,9", volume)
        cl_inail.IstanzaINAIL.modificato = False
        f.Dispose()
    End Sub

End Class
