Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' Starred materials and favourite structures picked from the archive lists, the
' envelope selector's element and direction groups, a material association cleared by the user, and
' a photo with an upper-case extension turned grey.
Public Class PreferitiSelettoreTests

    ''' <summary>A copy of the shipped archive where the program keeps it (Programma.Nome_db).</summary>
    Private Shared Function Archivio() As String
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Return db
    End Function

    Private Shared Sub Esegui(db As String, sql As String)
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Call New SqlCeCommand(sql, cn).ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Albero(c As Control) As DevComponents.AdvTree.AdvTree
        Return CType(c.Controls.Find("AdvTree1", True)(0), DevComponents.AdvTree.AdvTree)
    End Function

    ' A favourite structure chosen in the list gives its own id, name and structure.
    <Fact> Sub Struttura_preferita_scelta_dall_elenco()
        Dim db = Archivio()
        Esegui(db, "UPDATE Struttura SET Preferita=1 WHERE IdStruttura=1")
        Using c As New ctrElencoStrutture With {.nomeDB = db}
            c.Aggiorna()
            c.SelezionaUnaStruttura(1)
            Assert.Equal(1, c.GetIDMateriale())
            Assert.Equal("Parete in mattoni pieni isolata", c.GetNomeMateriale())
            Assert.Equal(1, c.Struttura.Id)
        End Using
    End Sub

    ' A starred material chosen in the list gives its own id and name.
    <Fact> Sub Materiale_preferito_scelto_dall_elenco()
        Dim db = Archivio()
        Esegui(db, "UPDATE Materiali SET preferito=1 WHERE IdMateriale=5")
        Using c As New ctrElencoMateriali With {.nomeDB = db}
            c.Aggiorna()
            Assert.True(c.FindMateriale(5))
            Assert.Equal(5, c.GetIDMateriale())
            Assert.Equal("Mattoni pieni", c.GetNomeMateriale())
        End Using
    End Sub

    ' The envelope selector opened on an element of the archive shows that element selected.
    <Fact> Sub Selettore_apre_sull_elemento_indicato()
        Using c As New ctrSelettoreStrutture With {.nomedb = Archivio(), .IdOpaca = 1}
            c.New_Load()
            Assert.StartsWith("O|1|", Albero(c).SelectedNode?.Name)
        End Using
    End Sub

    ' A direction group selected with nothing ticked hands on no element.
    <Fact> Sub Selettore_gruppo_di_esposizione_non_e_un_elemento()
        Using c As New ctrSelettoreStrutture With {.nomedb = Archivio()}
            c.New_Load()
            Albero(c).SelectedNode = Albero(c).Nodes(0).Nodes(0)
            c.selezionaPerDrop()
            Assert.Empty(c.selezione)
        End Using
    End Sub

    ' A drawing text whose material the user cleared is not linked to it again.
    <Fact> Sub Associazione_cancellata_non_torna()
        Archivio()
        Dim file = Path.Combine(Programma.Folder_INI(), "diziomateriali.txt")
        Dim prima As String = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Try
            IO.File.WriteAllText(file, "Muro|5|")
            Using c As New ctrAssociaMateriali With {.Materiali = New List(Of String) From {"Muro"}}
                c.New_Load()
                Dim griglia = CType(c.Controls.Find("gridMateriali", True)(0), Syncfusion.Windows.Forms.Grid.GridControl)
                Assert.Equal("Mattoni pieni", griglia(1, 2).Text)
                griglia(1, 2).Text = ""
                c.Registra()
            End Using
            Assert.False(IO.File.Exists(file) AndAlso IO.File.ReadAllText(file).Contains("Muro|"))
        Finally
            If prima Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, prima)
        End Try
    End Sub

    ' A photo whose name ends in upper case, as cameras name them, is saved grey.
    <Fact> Sub Foto_con_estensione_maiuscola_desaturata()
        Dim foto = Path.Combine(Path.GetTempPath(), "i108c_" & Guid.NewGuid().ToString("N") & ".PNG")
        Using b As New Bitmap(20, 20)
            Using g = Graphics.FromImage(b)
                g.Clear(Color.Red)
            End Using
            b.Save(foto, Imaging.ImageFormat.Png)
        End Using
        Using c As New ctrBMP With {.NomeFile = foto}
            c.New_Load()
            GetType(ctrBMP).GetMethod("filtro_Desatura", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, Nothing)
        End Using
        Using b As New Bitmap(foto)
            Dim p = b.GetPixel(10, 10)
            Assert.Equal(p.R, p.G)
        End Using
    End Sub

End Class
