Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' What the project's repairs on opening (clDatabase.ArmonizzaInvolucro, ArmonizzaImpianti) write back.
Public Class ArmonizzaProgettoTests

    ' Runs one statement on the project's database, its one value (if any) as @valore; gives back the first column read.
    Private Shared Function Sql(testo As String, Optional valore As Object = "") As Object
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & ClGlobal.File_DB)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = testo
                c.Parameters.AddWithValue("@valore", valore)
                Return c.ExecuteScalar()
            End Using
        End Using
    End Function

    ' A heated zone whose name holds a tab and a room left without GUID: opening the project cleans the name and gives
    ' the room a GUID.
    <Fact> Sub Armonizza_involucro_ripulisce_il_nome_della_zona_e_da_il_GUID_ai_locali()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Edificio.clCollezione_ZoneRiscaldate.CreaZona("Alloggio", 80, 90, 216, 270, 2.7, 3, False, ClGlobal.edificio.UnitàImmobiliari.Item(0).GUID, 0, Guid.NewGuid().ToString(), Nothing)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
        Dim zona = f.progettoCorrente.IstanzaProprieta.gb_Zone(1).id
        Dim locale As New Edificio.clLocale_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.Descrizione = "Soggiorno", .SUtile = 80}
        locale.writeOnDB(Nothing, ClGlobal.File_DB, zona)
        Sql("UPDATE ZoneRiscaldate SET descrizione=@valore", "Allo" & vbTab & "ggio")
        Sql("UPDATE Locali SET GUID=@valore")

        Termolog.clDatabase.ArmonizzaInvolucro(New ToolStripProgressBar, New ToolStripStatusLabel, False)

        Assert.Equal("Alloggio", Sql("SELECT descrizione FROM ZoneRiscaldate WHERE idzona=@valore", zona))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Locali WHERE GUID=@valore")))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Locali")))
    End Sub

    ' A direct (not hydronic) heating system with two active branches in a zone: opening the project keeps the first
    ' branch on and switches the second off.
    <Fact> Sub Armonizza_impianti_lascia_accesa_una_ramificazione_del_sistema_non_idronico()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Edificio.clCollezione_ZoneRiscaldate.CreaZona("Alloggio", 80, 90, 216, 270, 2.7, 3, False, ClGlobal.edificio.UnitàImmobiliari.Item(0).GUID, 0, Guid.NewGuid().ToString(), Nothing)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
        ClGlobal.edificio.SistemiImpiantistici_H.Add(New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto) With {.GUID = "SI1", .Nome = "Stufe"})
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.Id = f.progettoCorrente.IstanzaProprieta.gb_Zone(1).id}
        zona.Recupera_Ramificazioni_2013()
        zona.Ramificazioni_H.Add(New cl_Ramificazione_H("SI1") With {.Nome = "R1", .boolAttiva_2013 = True})
        zona.Ramificazioni_H.Add(New cl_Ramificazione_H("SI1") With {.Nome = "R2", .boolAttiva_2013 = True})
        zona.Salva_Ramificazioni_2013()

        Termolog.clDatabase.ArmonizzaImpianti(New ToolStripProgressBar, New ToolStripStatusLabel, False)

        zona.Recupera_Ramificazioni_2013()
        Assert.Equal({"R1"}, zona.Get_Ramificazioni_H_Di_Un_SI_H("SI1").Cast(Of cl_Ramificazione_H).Where(Function(r) r.boolAttiva_2013).Select(Function(r) r.Nome))
    End Sub

End Class
