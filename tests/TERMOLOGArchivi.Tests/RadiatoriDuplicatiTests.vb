Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The radiator archive list (ctrViewRadiatori, the plant program's emitter picker).
Public Class RadiatoriDuplicatiTests

    ' The copy made with Duplica and selected in the list is the new record, not the original.
    <Fact> Sub Copia_selezionata_e_il_nuovo_radiatore()
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim r As New clRadiatore With {.Marca = "Prova", .Modello = "R600", .GUID = Guid.NewGuid().ToString()}
        Dim idOriginale = r.writeOnDB(Nothing)

        Using c As New ctrViewRadiatori
            Dim elementi = CType(GetType(ctrViewRadiatori).GetField("pElementi", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c), clListaOggettiDisponibili)
            elementi.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.RADIATORE)
            c.Mostra()
            Dim albero = CType(c.Controls.Find("AdvTree1", True)(0), DevComponents.AdvTree.AdvTree)
            albero.SelectedNode = albero.Nodes(0)
            Assert.Equal(idOriginale, CInt(albero.SelectedNode.Tag))
            GetType(ctrViewRadiatori).GetMethod("Duplica", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, Nothing)

            Dim copia As New clRadiatore
            copia.readFromDB(CInt(albero.SelectedNode.Tag), Nothing)
            Assert.Equal("R600 (1)", copia.Modello)
        End Using
    End Sub

End Class
