''' <summary>
''' Computes a volume from the total volume and tm in a dialog that shares a string dictionary with
''' its caller. Shown loads the fields and computes; Button1 recomputes, writes the fields back,
''' sets premutoOk and closes.
''' </summary>
Public Class frmDimVasoAperto
    Dim dati As Dictionary(Of String, String)
    Public premutoOk As Boolean
    Public Sub New(ByRef json As Dictionary(Of String, String))

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali parti successive all'inizializzazione.
        Me.dati = json
        ' Only Button1 sets this True, so any other way of closing reports no confirmation.
        premutoOk = False

    End Sub
    Private Sub VA_Calcola()

        ' Failed conversions or assignments are skipped silently.
        On Error Resume Next

        Dim VolTot As Double
        Dim tm As Double

        VolTot = P04_dVA_VolTot.Value
        tm = P04_dVA_tm.Value

        '///==============>>> 04.Dimens Vaso Espans Aperto - Calcolo
        Dim c As Double 'm3/m3
        Dim VolVA As Double
        ' For tm = 10, c = 0.349; with VolTot = 1000, VolVA = 3.49.
        c = 0.31 + 0.00039 * (tm ^ 2)
        VolVA = VolTot * c / 100

        P04_dVA_VolVA.Value = VolVA
        '///<<<===============================================
        If P04_dVA_VolVero.Value < P04_dVA_VolVA.Value Then
        Else
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        VA_Calcola()
        dati("P04_buf_dVA_VolTot") = P04_dVA_VolTot.Value
        dati("P04_buf_dVA_tm") = P04_dVA_tm.Value
        dati("P04_buf_dVA_VolVero") = P04_dVA_VolVero.Value
        dati("P04_buf_dVA_VolVA") = P04_dVA_VolVA.Value
        ' Shown reads P04_Cont_Acqua and P04_DSTtemp back on the next opening.
        dati("P04_VA_CapUt") = P04_dVA_VolVero.Value
        dati("P04_Cont_Acqua") = P04_dVA_VolTot.Value
        dati("P04_DSTtemp") = P04_dVA_tm.Value
        premutoOk = True
        Me.Close()

    End Sub

    Private Sub frmDimVasoAperto_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        P04_dVA_VolTot.Value = dati("P04_buf_dVA_VolTot")
        P04_dVA_tm.Value = dati("P04_buf_dVA_tm")
        P04_dVA_VolVero.Value = dati("P04_buf_dVA_VolVero")
        P04_dVA_VolVA.Value = dati("P04_buf_dVA_VolVA")

        ' P04_Cont_Acqua overrides the buffered total; tm uses P04_DSTtemp only when still empty.
        P04_dVA_VolTot.Value = dati("P04_Cont_Acqua")
        If P04_dVA_tm.Value = "" Then P04_dVA_tm.Value = dati("P04_DSTtemp")

        VA_Calcola()


    End Sub
End Class
