Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The hourly engine's structures, the insert-structure dialog's shading rows, the auxiliary-power dialog.
Public Class StruttureOrarieSchermatureTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ''' <summary>A room with its external wall (FinestraTests' project) and after it an external thermal bridge on level 2,
    ''' read into the hourly engine: the wall's structure keeps its own level.</summary>
    <Fact> Sub Motore_orario_il_ponte_non_cambia_il_livello_della_parete()
        FinestraTests.NuovoProgettoConParete(0)
        Dim zona = ClGlobal.prog.IstanzaProprieta.gb_Zone(1)
        Call New Edificio.clDispersione_11300 With {.IDZona = zona.id, .IDLocale = zona.idLocale(1), .Codice = "PT", .nome = "Ponte", .Verso = "Esterno",
            .Direzione = "N", .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, .Livello = 2, .Crono = 99}.WriteOnDB(clHelperDBSqlCE.getConnectionWrite(ClGlobal.File_DB), False)
        Dim motore As New TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
        motore.init()
        Termolog.frmMotoreOrario_PreCalcolo.ImportaStruttureTERMOLOG(motore, zona.id)
        Assert.Equal(0, motore.structures.Single().Livello)
    End Sub

    ''' <summary>The insert-structure dialog with all its shading rows filled: the last filled row is the grid's last, so the
    ''' envelope table saves every row.</summary>
    <Fact> Sub Inserisci_struttura_griglia_aggetti_piena_conta_tutte_le_righe()
        Dim idParete As Integer
        FinestraTests.NuovoProgettoConParete(idParete)
        Dim zona = ClGlobal.prog.IstanzaProprieta.gb_Zone(1)
        Dim parete = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, idParete, False)
        Using d As New Termolog.frmInserisciStruttura(ClGlobal.prog, parete, "", 0, zona.id, zona.idLocale(1), ClGlobal.folderTemp, "")
            Dim g = CType(Campo(d, "GridApporti"), Syncfusion.Windows.Forms.Grid.GridControl)
            For r = 1 To g.RowCount
                g(r, 1).Text = "Aggetto " & r
            Next
            Assert.Equal(g.RowCount, d.ApportiSolari_LastRow())
        End Using
    End Sub

    ''' <summary>The pump's auxiliary power worked out from flow and head, then the head cleared: the power is no longer the
    ''' old one.</summary>
    <Fact> Sub Potenza_ausiliari_a_prevalenza_cancellata_torna_a_zero()
        Using f As New Termolog.frmPotenzeAusiliari_Impianto(True, Programma.Sep_Dec())
            CType(Campo(f, "txtV"), Windows.Forms.TextBox).Text = "10"
            CType(Campo(f, "txtH"), Windows.Forms.TextBox).Text = "5"
            Assert.True(f.PotenzeAusiliari > 0)
            CType(Campo(f, "txtH"), Windows.Forms.TextBox).Text = ""
            Assert.Equal(0.0, f.PotenzeAusiliari)
        End Using
    End Sub

End Class
