Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports Xunit

' The CENED 1.2 import of walls and windows.
Public Class ImportaCened12Tests

    ' Wall 1: a technical-sheet structure with both U 0.5 and conductance 2.5, type 2 (15% for bridges), finishing
    ' grade 3. Element 7 lies on it facing outside; window 2 has an obstruction given by d = h = 3 and angle 0.
    Private Shared Function Importa() As String
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim muro As New CENED_1_2.parete_opaca With {.numero = "1", .descrizione_parete = "Muro", .tipo_parete = "2", .grado_finitura = "3",
            .strutture = {New CENED_1_2.struttura_da_scheda_tecnica With {.codice = "M1", .tipologia = "Parete Esterna", .trasmittanza = "0.5", .conduttanza = "2.5"}}}
        Dim vetro As New CENED_1_2.parete_trasparente With {.numero = "2", .descrizione_parete = "Finestra", .superficie_serramento = "2", .strutture = {}}
        Dim elemento As New CENED_1_2.elemento_opaco With {.numero = "7", .parete = "1", .superficie = "20", .esposizione = "S", .ambiente_circostante = "AE",
            .ponti_termici = {}, .ostruzioni = New CENED_1_2.ostruzioni, .aggetti_orizzontali = New CENED_1_2.aggetti_orizzontali, .aggetti_verticali = New CENED_1_2.aggetti_verticali}
        Dim finestra As New CENED_1_2.elemento_trasparente_singolo With {.numero = "9", .parete = "2", .quantita = "1", .esposizione = "S",
            .ostruzioni = New CENED_1_2.ostruzioni With {.x = "0", .d = "3", .h = "3"}, .aggetti_orizzontali = New CENED_1_2.aggetti_orizzontali, .aggetti_verticali = New CENED_1_2.aggetti_verticali}
        Dim zt As New CENED_1_2.dati_zona_termica With {.cod_zona_termica = "Z1", .energia_netta = New CENED_1_2.energia_netta With {
            .destinazione_uso = "E.1(1)", .pareti = {muro, vetro}, .elementi = {elemento, finestra},
            .serra_solare = New CENED_1_2.serra_solare With {.volume_serra = "30", .serra_elementi = New Object() {}}}}
        Dim dati As New CENED_1_2.dati With {.anno_di_costruzione = "1990", .ace = New CENED_1_2.ace With {
            .subalterni = {New CENED_1_2.dati_subalterno With {.subalterno = "1", .zone_termiche = {zt}}}}}
        Dim nome = Path.Combine(Path.GetTempPath(), "cened116D_" & Guid.NewGuid().ToString("N") & ".xml")
        Using w As New StreamWriter(nome)
            Call New XmlSerializer(GetType(CENED_1_2.dati)).Serialize(w, dati)
        End Using
        ' The import ends with a message box: closed as soon as it shows.
        Dim messaggi As New Timer With {.Interval = 200}
        AddHandler messaggi.Tick, Sub()
                                      For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                          m.BeginInvoke(New Action(AddressOf m.Close))
                                      Next
                                  End Sub
        messaggi.Start()
        Try
            Assert.True(f.IO_ImportaXML_CENED1_2(nome))
        Finally
            messaggi.Dispose()
        End Try
        Return ClGlobal.File_DB
    End Function

    ' The first row of a query on the project's database.
    Private Shared Function Riga(db As String, testo As String) As Object()
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = testo
                Using r = c.ExecuteReader()
                    If Not r.Read() Then Return Nothing
                    Dim v(r.FieldCount - 1) As Object
                    r.GetValues(v)
                    Return v
                End Using
            End Using
        End Using
    End Function

    ' A sheet that gives both the transmittance and the conductance: the wall takes U 0.5, not 1/2.5.
    <Fact> Sub Parete_da_scheda_con_trasmittanza_e_conduttanza_tiene_la_trasmittanza()
        Dim db = Importa()
        Assert.Equal(0.5, CDbl(Riga(db, "SELECT k FROM Dispersioni WHERE tipostru<>" & CInt(clProprietaProgetto.E_TIPO_STRUTTURA.Finestra))(0)), 3)
    End Sub

    ' An obstruction given by distance and height with the angle field 0 is stored at 45 degrees.
    <Fact> Sub Ostruzione_con_angolo_zero_usa_distanza_e_altezza()
        Dim db = Importa()
        Assert.Equal(45, CDbl(Riga(db, "SELECT x_1 FROM Apporti WHERE Descrizione='Ostruzione'")(0)), 3)
    End Sub

End Class
