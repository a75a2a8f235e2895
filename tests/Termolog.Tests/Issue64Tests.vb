Imports System.Reflection
Imports Xunit

Public Class Issue64Tests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' Strutture > Opzioni > Copia ticked: the archive tree's root "---" and the structures under it stay ticked (the tree's
    ' AfterCheck reads the node's tick from its first cell).
    <Fact> Sub Copia_spunta_l_archivio_e_la_spunta_resta()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "newTabStrutture").RaiseClick()
        Dim archivio = CType(Campo(Campo(f, "SelezioneStrutture"), "trvStruA"), DevComponents.AdvTree.AdvTree)
        Dim fine = Date.Now.AddSeconds(30)
        Do While archivio.FindNodeByText("Parete in mattoni pieni isolata") Is Nothing AndAlso Date.Now < fine
            Application.DoEvents() ' the archive tree is filled when its background loads end
        Loop
        CType(Campo(f, "chkStrutture_Copia"), DevComponents.DotNetBar.CheckBoxItem).Checked = True

        Assert.True(archivio.FindNodeByName("---").Checked)
        Assert.True(archivio.FindNodeByText("Parete in mattoni pieni isolata").Checked)
    End Sub

End Class
