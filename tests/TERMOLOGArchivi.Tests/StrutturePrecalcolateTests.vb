Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Xml.Linq
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' Opaque and precalculated structures saved, reloaded, looked up, listed and
' exported, and a glazing built with its gas.
Public Class StrutturePrecalcolateTests

    ' A fresh copy of the empty report database, with the columns its update adds.
    Private Shared Function NuovaRelazione() As String
        Dim db = Path.Combine(Path.GetTempPath(), "rel104F_" & Guid.NewGuid().ToString("N") & ".sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db, True)
        AggiornaDB.AggiornaRelazioneSDF(db)
        Return db
    End Function

    ' A precalculated structure with Yie 0.25 and a January U of 0.3, saved and opened again in
    ' Italian, keeps both values.
    <Fact> Sub Precalcolata_riletta_in_italiano_tiene_Yie_e_U_mensili()
        Dim prima = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
            Dim p As New Precalcolata With {.Nome = "Muro esistente", .Yie = 0.25}
            p.U_mensile(0) = 0.3
            Dim letta As New Precalcolata
            letta.FromXML(p.ToXML())
            Assert.Equal(0.25, letta.Yie, 6)
            Assert.Equal(0.3, letta.U_mensile(0), 6)
        Finally
            Thread.CurrentThread.CurrentCulture = prima
        End Try
    End Sub

    ' A precalculated structure saved in a database is found by name in that database when no
    ' connection is given.
    <Fact> Sub Precalcolata_cercata_per_nome_nel_database_indicato()
        Dim db = NuovaRelazione()
        Dim p As New Precalcolata With {.Nome = "Solaio tipo", .Codice = "P1", .U = 1.2, .Visibile = True}
        Assert.True(p.writeOnDB(db))

        Dim letta As New Precalcolata
        letta.RetrieveFromNome(db, "Solaio tipo", Nothing)
        Assert.Equal("P1", letta.Codice)
        Assert.Equal(1.2, letta.U, 6)
    End Sub

    ' The list ordered by descending code starts from the highest code.
    <Fact> Sub Precalcolate_ordinate_per_codice_discendente()
        Dim db = NuovaRelazione()
        For Each c In {"A1", "C3", "B2"}
            Assert.True(New Precalcolata With {.Nome = "Struttura " & c, .Codice = c, .U = 1, .Visibile = True}.writeOnDB(db))
        Next

        Dim lista As New clCollezionePrecalcolate
        lista.RetrieveFromDB(db, Nothing, Path.GetTempPath(), clCollezionePrecalcolate.E_ORDINA_PRECAL.codice_desc)
        Assert.Equal({"C3", "B2", "A1"}, lista.Cast(Of Precalcolata).Select(Function(x) x.Codice).ToArray())
    End Sub

    ' A wall that comes with an id from another database and a GUID new to this one is saved by
    ' GUID as a new record; read back by GUID it has its own id and its layer.
    <Fact> Sub Parete_da_altro_archivio_salvata_per_GUID_ritrova_il_suo_strato()
        Dim db = NuovaRelazione()
        Dim o As New Opaca With {.Nome = "Parete importata", .Id = 4321, .GUID = Guid.NewGuid().ToString()}
        o.Materiali.Add(New Materiale With {.Id = 7, .Spessore = 250})
        o.writeOnDB(db, True, True)

        Dim letta As New Opaca
        letta.RetrieveFromGUID(db, o.GUID)
        Assert.Equal(letta.Id, o.Id)
        Assert.Equal(250, Assert.Single(letta.Materiali).Spessore, 3)
    End Sub

    ' A double glazing with krypton in its 12 mm gap has the archive's krypton there, not argon, and
    ' so a lower Ug than the same glazing with argon.
    <Fact> Sub Vetro_doppio_al_kripton_ha_il_kripton_nell_intercapedine()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim kripton As New Opaca, argon As New Opaca
        kripton.RetrieveFromId(db, Opaca.CreaVetro(db, "Doppio kripton", 2, 4, Opaca.E_GAS.kripton, 12, False))
        argon.RetrieveFromId(db, Opaca.CreaVetro(db, "Doppio argon", 2, 4, Opaca.E_GAS.argon, 12, False))
        Assert.Equal("Kripton", kripton.Materiali(2).Nome)
        Assert.True(kripton.U < argon.U)
    End Sub

    ' A wall named with an ampersand is exported for the CENED service as XML that can be read,
    ' with the name as it was.
    <Fact> Sub Parete_con_e_commerciale_esportata_per_CENED_in_XML_leggibile()
        Dim o As New Opaca With {.Nome = "Muro & cappotto", .Codice = "M1"}
        Dim file = Path.Combine(Path.GetTempPath(), "cened104F_" & Guid.NewGuid().ToString("N") & ".xml")
        o.ToXML_Cened20(file)

        Dim doc = XDocument.Load(file)
        Dim nome = doc.Descendants().First(Function(e) CStr(e.Attribute("nome")) = "nome")
        Assert.Equal("Muro & cappotto", CStr(nome.Attribute("valore")))
    End Sub

End Class
