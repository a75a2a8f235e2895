Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The plant schema, the zone and system chooser and the unit's inspections.
Public Class SchemaImpiantoIspezioniTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' Answers the message boxes the steps show as the user does: Yes to a question, OK to a notice.
    Private Shared Function Rispondi() As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim si = Pulsanti(d).FirstOrDefault(Function(b) {"Yes", "Sì", "Si"}.Contains(b.Text.Replace("&", "")))
                                   If si IsNot Nothing Then si.PerformClick() Else d.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Pulsanti(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) Pulsanti(x)))
    End Function

    ''' <summary>One of two inspections deleted, the question answered Yes: the panel reports a change to save.</summary>
    <Fact> Sub Sopralluogo_eliminato_segna_la_modifica()
        ClGlobal.prog = New clProgetto
        Dim u As New Edificio.UnitàImmobiliare("Piano terra")
        u.Dati_Aggiuntivi.Sopralluoghi.Add(New clSopralluogo With {.Nome = "Caldaia", .Data = New Date(2024, 3, 1)})
        u.Dati_Aggiuntivi.Sopralluoghi.Add(New clSopralluogo With {.Nome = "Serramenti", .Data = New Date(2024, 4, 1)})
        Using finestra As New Form
            Dim c As New Termolog.ctrSopralluoghi With {.Unità = u}
            finestra.Controls.Add(c)
            finestra.Show()
            c.New_Load()
            CType(Campo(c, "ListViewEx1"), ListView).Items(0).Selected = True
            Dim t = Rispondi()
            Try
                CType(Campo(c, "btnElimina"), ToolStripItem).PerformClick()
            Finally
                t.Stop()
            End Try
            Assert.Equal({"Serramenti"}, u.Dati_Aggiuntivi.Sopralluoghi.Cast(Of clSopralluogo).Select(Function(s) s.Nome).ToArray())
            Assert.True(c.Modificato)
        End Using
    End Sub

    ''' <summary>
    ''' A zone served by two heating systems, saved with only the first checked: built again, the chooser shows the
    ''' zone and the first system checked, the second not.
    ''' </summary>
    <Fact> Sub Scelta_di_un_solo_sistema_della_zona_ritorna_uguale()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim ui = ClGlobal.edificio.UnitàImmobiliari(0)
        Edificio.clCollezione_ZoneRiscaldate.CreaZona("Alloggio", 80, 90, 216, 270, 2.7, 3, False, ui.GUID, 0, Guid.NewGuid().ToString(), Nothing)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
        Dim idronico = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
        ClGlobal.edificio.SistemiImpiantistici_H.Add(New cl_SistemaImpiantistico_H(idronico) With {.GUID = "SIA", .Nome = "A"})
        ClGlobal.edificio.SistemiImpiantistici_H.Add(New cl_SistemaImpiantistico_H(idronico) With {.GUID = "SIB", .Nome = "B"})
        Dim progz = f.progettoCorrente.IstanzaProprieta.gb_Zone(1)
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.Id = progz.id}
        zona.Recupera_Ramificazioni_2013()
        zona.Ramificazioni_H.Add(New cl_Ramificazione_H("SIA") With {.Nome = "RA", .boolAttiva_2013 = True})
        zona.Ramificazioni_H.Add(New cl_Ramificazione_H("SIB") With {.Nome = "RB", .boolAttiva_2013 = True})
        zona.Salva_Ramificazioni_2013()

        Using c As New Termolog.ctrSI_ScegliUI With {.Servizio = clDati.E_SINGOLO_SERVIZIO.H, .tipoSI = idronico}
            Dim albero = CType(Campo(c, "AdvTree1"), DevComponents.AdvTree.AdvTree)
            Dim nodoZona = Function() albero.FindNodeByName("Z|" & progz.GUIDZona)
            Dim sistema = Function(guid As String) nodoZona().Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(n) n.Name = "C|" & guid)
            c.New_Load()
            nodoZona().Checked = True
            sistema("SIB").Checked = False
            c.Registra()

            c.New_Load()
            Assert.True(nodoZona().Checked)
            Assert.True(sistema("SIA").Checked)
            Assert.False(sistema("SIB").Checked)
        End Using
    End Sub

    ''' <summary>Forty-five units at the default fifteen a page: the plant schema offers three page buttons, not four.</summary>
    <Fact> Sub Schema_con_pagine_piene_non_aggiunge_una_pagina_vuota()
        ClGlobal.prog = New clProgetto
        ClGlobal.edificio = New Edificio.Edificio(True)
        For i = ClGlobal.edificio.UnitàImmobiliari.Count + 1 To 45
            ClGlobal.edificio.UnitàImmobiliari.Add(New Edificio.UnitàImmobiliare("Alloggio " & i))
        Next
        Using finestra As New Form With {.Width = 1400, .Height = 900}
            Dim schema As New Termolog.ctrSI_Schema With {.Dock = DockStyle.Fill}
            finestra.Controls.Add(schema)
            finestra.Show()
            schema.New_Load()
            Application.DoEvents()
            Dim visibili = Enumerable.Range(1, 12).Where(Function(n) CType(Campo(schema, "btn" & n), Control).Visible).ToArray()
            Assert.Equal({1, 2, 3}, visibili)
        End Using
    End Sub

End Class
