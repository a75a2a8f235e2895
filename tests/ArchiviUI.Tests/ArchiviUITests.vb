Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

Public Class ArchiviUITests

    ''' <summary>The shipped archive, made from its script as the installation makes it.</summary>
    Private Shared Function ArchivioGenerale() As String
        Dim d = Path.Combine(Path.GetTempPath(), "archui_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim db = Path.Combine(d, "archiviogenerale.sdf")
        Dim cs = "Data Source=" & db
        Call New SqlCeEngine(cs).CreateDatabase()
        Using cn As New SqlCeConnection(cs)
            cn.Open()
            For Each istruzione In File.ReadAllText("archiviogenerale.sql").Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.None)
                Dim sql = String.Join(vbLf, istruzione.Split(ChrW(10)).Where(Function(r) Not r.TrimStart().StartsWith("--")))
                If sql.Trim() = "" Then Continue For
                Using cmd As New SqlCeCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return db
    End Function

    Private Shared Function Trova(Of T As Control)(c As Control) As T
        For Each f As Control In c.Controls
            If TypeOf f Is T Then Return DirectCast(f, T)
            Dim r = Trova(Of T)(f)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    <Fact> Sub Archivio_materiali_aperto_sull_archivio_generale()
        Dim albero As New ArchiviUI.ctrAlberoStrutture With {.nomeDB = ArchivioGenerale(), .tipo = ArchiviUI.ctrAlberoStrutture.QUALE_STRUTTURA.MATERIALE, .Albero = False, .Dock = DockStyle.Fill}
        Using f As New Form
            f.Controls.Add(albero)
            f.Show()
            albero.New_Load(True)
            Dim lista = Trova(Of ListView)(albero)
            Assert.Contains(lista.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "Mattoni pieni")
            f.Close()
        End Using
    End Sub
End Class
