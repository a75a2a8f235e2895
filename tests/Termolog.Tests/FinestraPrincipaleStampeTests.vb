Imports System.Reflection
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports Xunit

' The main window's print list search, CENED 2.0 import and envelope labels on resize.
Public Class FinestraPrincipaleStampeTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ''' <summary>In the print list, typing the second entry's name and Enter selects that entry.</summary>
    <Fact> Sub Ricerca_nelle_stampe_trova_la_seconda_voce()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim elenco = CType(Campo(f, "ItemPanel2"), ItemPanel)
        elenco.Items.Clear()
        For Each t In {"Attestato", "Annuncio", "Ricevuta"}
            elenco.Items.Add(New ButtonItem(t, t))
        Next
        Dim cerca = CType(Campo(f, "txtStampaAPECerca"), TextBoxItem)
        cerca.Text = "annuncio"
        Esegui(f, "txtStampaAPECerca_KeyDown", cerca, New KeyEventArgs(Keys.Enter))
        Assert.Equal("Annuncio", elenco.SelectedItem.Text)
    End Sub

    ''' <summary>A CENED 2.0 import of an XML that is no CENED calculation (the report's own project file) fails and
    ''' leaves the report a project, not a certificate.</summary>
    <Fact> Sub Importazione_CENED_di_un_altro_XML_non_riesce()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        f.progettoCorrente.Salva()
        Dim messaggi As New Timer With {.Interval = 200}
        AddHandler messaggi.Tick, Sub()
                                      For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                          m.BeginInvoke(New Action(AddressOf m.Close))
                                      Next
                                  End Sub
        messaggi.Start()
        Try
            Assert.False(f.IO_ImportaXML_CENED2_0(ClGlobal.File_Progetto))
        Finally
            messaggi.Dispose()
        End Try
        Assert.False(f.progettoCorrente.SoloCERTIFICAZIONE)
    End Sub

    ''' <summary>The envelope's table/drawing button gets its label back when the window widens again after two narrow
    ''' sizes.</summary>
    <Fact> Sub Etichetta_dell_involucro_torna_dopo_due_ridimensionamenti_stretti()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim pulsante = CType(Campo(f, "btnInvolucro_tabellareGrafico"), ButtonItem)
        f.Width = 1400
        Dim testo = pulsante.Text
        Assert.NotEqual("", testo)
        f.Width = 1200
        f.Width = 1100
        f.Width = 1400
        Assert.Equal(testo, pulsante.Text)
    End Sub

End Class
