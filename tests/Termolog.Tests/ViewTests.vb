Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

Public Class ViewTests

    Private Shared Function Controllo(Of T)(f As Object, nome As String) As T
        Return CType(f.GetType().GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), T)
    End Function

    Private Shared Function Cartella() As String
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "view_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>The pipe window computes an insulated pipe's linear U from its insulation layer and the outer air coefficient.</summary>
    <Fact> Sub Tubo_isolato_U_lineare_da_strato_isolante_e_adduzione()
        Dim d = Cartella()
        Dim tubo As New clTubazione With {.Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio,
                                          .NStratiIsolanti = 1, .Diametro_est = 50, .Alfa = 10, .calcoloUAutomatico = True}
        tubo.Lambda(1) = 0.04
        tubo.Diametro(1) = 100
        Using f As New Termolog.frm_Tubo(New Edificio.Edificio(True), tubo, New clProgetto(d, True), d)
            f.Show()
            ' pi / (ln(100/50) / (2 * 0.04) + 1 / (10 * 0.1))
            Assert.Equal(0.3251, CDbl(Controllo(Of System.Windows.Forms.TextBox)(f, "txtU").Text), 4)
        End Using
    End Sub

    ''' <summary>The duct window proposes the air speed of the chosen use (higher on a main duct than on a branch) and sizes the duct from the flow.</summary>
    <Fact> Sub Condotta_velocita_per_applicazione_e_diametro_dalla_portata()
        Dim d = Cartella()
        Dim principale As New clTubazione_Aria With {.Appartenenza = clTubazione_Aria.E_APPARTENENZA.Di_SI}
        Dim ramo As New clTubazione_Aria With {.Appartenenza = clTubazione_Aria.E_APPARTENENZA.Di_Utenza_Secondario}
        Dim attese = {4.0, 3.0}
        For i = 0 To 1
            Using f As New Termolog.frm_TuboAria(False, New Edificio.Edificio(True), {principale, ramo}(i), New clProgetto(d, True), d, New clCollezioneTubazioni_Aria)
                f.Show()
                Controllo(Of System.Windows.Forms.CheckBox)(f, "chkRicavaDint").Checked = True
                Controllo(Of System.Windows.Forms.TextBox)(f, "txtq").Text = "3600"
                Controllo(Of DevComponents.DotNetBar.Controls.ComboBoxEx)(f, "cmbApplicazioni").SelectedIndex = 1
                Assert.Equal(attese(i), CDbl(Controllo(Of System.Windows.Forms.TextBox)(f, "txtv").Text))
                ' sqrt(4 q / (3600 pi v))
                Assert.Equal(Math.Sqrt(4 / (Math.PI * attese(i))), CDbl(Controllo(Of System.Windows.Forms.TextBox)(f, "txtDint").Text), 3)
            End Using
        Next
    End Sub

    <Fact> Sub Archivio_elenca_le_pareti_e_i_materiali_di_una_norma()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim finestra = GetType(Termolog.frmViewr).Assembly.GetType("Termolog.frmView")
        Dim pareti = [Enum].ToObject(finestra.GetNestedType("ETIPOSTRUTTURA"), 0)
        Using f = CType(Activator.CreateInstance(finestra, New Object() {TERMOLOG.Strumenti.Programma.Nome_db(), Nothing, Nothing, pareti, Nothing, Cartella()}), System.Windows.Forms.Form)
            f.Show()
            Dim elenco = Controllo(Of System.Windows.Forms.ListView)(f, "ListView1")
            Assert.Equal(1, elenco.Items.Count)
            Assert.StartsWith("Parete in mattoni pieni isolata", elenco.Items(0).Text)
            ' the materials tab shows the standards; opening one lists its materials by category, by name
            Controllo(Of Syncfusion.Windows.Forms.Tools.TabControlAdv)(f, "TabControlCOSA").SelectedTab = Controllo(Of Syncfusion.Windows.Forms.Tools.TabPageAdv)(f, "TabMATERIALI")
            Dim albero = Controllo(Of DevComponents.AdvTree.AdvTree)(f, "AdvTree1")
            Dim norma = albero.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(n) n.Text = "UNI TR 11552")
            norma.Expand()
            Dim categoria = norma.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(n) n.Text = "Generici")
            Assert.Equal("Generici", categoria.Text)
            Assert.Equal({"Blocchi in laterizio (25 cm)", "Blocchi in laterizio (30 cm)", "Intonaco esterno", "Intonaco interno", "Mattoni pieni"},
                         categoria.Nodes.Cast(Of DevComponents.AdvTree.Node).Select(Function(n) n.Text).ToArray())
        End Using
    End Sub

End Class
