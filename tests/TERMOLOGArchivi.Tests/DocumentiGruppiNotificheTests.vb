Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The documents panel saved on a database that cannot be written, a cloud
' group confirmed without participants, and the notifications panel loaded again once
' notifications arrive.
Public Class DocumentiGruppiNotificheTests

    ''' <summary>Closes each message box as it opens.</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' Documents saved while their database cannot be written stay marked as changed.
    <Fact> Sub Documenti_non_registrati_restano_modificati()
        Dim manca = Path.Combine(Path.GetTempPath(), "i108b_" & Guid.NewGuid().ToString("N"), "archivio.sdf")
        Using docs As New ctrDocs With {.IdElemento = 1, .NomeDB = manca, .Elemento = Elementi.Documenti.E_ELEMENTO.E_MATERIALI}
            docs.Modificato = True
            docs.Registra()
            Assert.True(docs.Modificato)
        End Using
    End Sub

    ' A group confirmed with no participants stays open after the warning.
    <Fact> Sub Gruppo_senza_partecipanti_resta_aperto()
        Using t = ChiudiMessaggi(), f As New frmCloud_Gruppo With {.emailAutore = "tecnico@example.it"}
            f.Show()
            Application.DoEvents()
            f.Controls.Find("txtNome", True)(0).Text = "Cantiere"
            CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.True(f.Visible)
        End Using
    End Sub

    ' The notifications panel opened empty shows the notifications loaded into it later.
    <Fact> Sub Notifiche_arrivate_dopo_mostrate()
        Using f As New Form, c As New ctrNotifiche With {.Dock = DockStyle.Fill}
            f.Controls.Add(c)
            f.Show()
            c.New_Load(New Notifiche, Nothing)
            c.New_Load(New Notifiche From {New Notifica With {.ID = 1, .Cosa = Notifica.E_COSA.News, .Titolo = "Nuova versione"}}, Nothing)
            Application.DoEvents()
            Assert.True(c.Controls.Find("PanelNotifiche", True)(0).Visible)
            Assert.False(c.Controls.Find("lblNoNotifiche", True)(0).Visible)
        End Using
    End Sub

End Class
