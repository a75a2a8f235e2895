Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

Public Class InvolucroTests

    Private Shared Function Campo(Of T)(o As Object, nome As String) As T
        Dim tipo = o.GetType()
        Dim p = tipo.GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If p IsNot Nothing Then Return CType(p.GetValue(o), T)
        Return CType(tipo.GetField(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o), T)
    End Function

    ' A project whose database (the archive's copy) holds two opaque structures, loaded as the program does.
    Private Shared Function ProgettoConDueStrutture() As String
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "inv_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "INSERT INTO Struttura (descrizione,codice,tipo,k,Spessore,Disposizione,Percorso,Visibile) VALUES ('Solaio su cantina','S1','PAVIMENTO',0.8,300,'Orizzontale','',1)"
                c.ExecuteNonQuery()
            End Using
        End Using
        ClGlobal.folderTemp = cartella
        ClGlobal.prog = New clProgetto
        clDati.AggiornaStrutture(cartella, ClGlobal.prog, Nothing)
        Return db
    End Function

    Private Shared Function Descrizioni(db As String) As List(Of String)
        Dim l As New List(Of String)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT descrizione FROM Struttura ORDER BY IdStruttura"
                Using r = c.ExecuteReader()
                    While r.Read() : l.Add(r.GetString(0)) : End While
                End Using
            End Using
        End Using
        Return l
    End Function

    ' The structures list renames a structure of the project: the project database and the project's list follow.
    <Fact>
    Public Sub ListaStrutture_RinominaUnaStrutturaDelProgetto()
        Dim db = ProgettoConDueStrutture()
        Using lista As New Termolog.ctrStruttureLista
            lista.New_Load()
            Dim griglia = Campo(Of Syncfusion.Windows.Forms.Grid.GridControl)(lista, "gridStrutture")
            Assert.Equal(2, griglia.RowCount)
            Dim riga = Enumerable.Range(1, 2).Single(Function(r) griglia(r, 1).Text = "S1")
            griglia(riga, 2).Text = "Solaio verso cantina"
            Assert.True(lista.Registra())
            Assert.True(lista.NomiModificati)
        End Using
        Assert.Contains("Solaio verso cantina", Descrizioni(db))
        Assert.Contains(ClGlobal.prog.IstanzaProprieta.gb_Strutture.Skip(1), Function(s) s.Nome = "Solaio verso cantina")
    End Sub

    ' Two structures given the same code are refused: nothing is written and the error panel says why.
    <Fact>
    Public Sub ListaStrutture_CodiceDoppioNonRegistra()
        Dim db = ProgettoConDueStrutture()
        Dim prima = Descrizioni(db)
        Using lista As New Termolog.ctrStruttureLista
            lista.New_Load()
            Dim griglia = Campo(Of Syncfusion.Windows.Forms.Grid.GridControl)(lista, "gridStrutture")
            griglia(1, 1).Text = "X"
            griglia(2, 1).Text = "X"
            griglia(2, 2).Text = "Altro nome"
            Assert.False(lista.Registra())
            Assert.False(lista.NomiModificati)
            Assert.EndsWith("codice doppio", Campo(Of Label)(lista, "lblErrore").Text)
        End Using
        Assert.Equal(prima, Descrizioni(db))
    End Sub

End Class
