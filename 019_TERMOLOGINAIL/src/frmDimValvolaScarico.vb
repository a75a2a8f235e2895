' Dialog for sizing a thermal discharge valve, working on a string dictionary shared with the
' caller. When shown, it loads buffered fields, replaces the required power with the global power
' entry and computes the minimum flow, shading the actual flow orange if below it. The valve
' button fills flow, maker and model from the database. OK writes the fields back into the
' dictionary and sets premutoOk.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Moduli

Public Class frmDimValvolaScarico
    Inherits RensaTra.LogicalForm

    Dim dati As Dictionary(Of String, String)
    ''' <summary>
    ''' Stays False unless OK was pressed, so the caller can tell confirmation from closing.
    ''' </summary>
    Public premutoOk As Boolean

    Public Sub New(ByRef json As Dictionary(Of String, String))
        InitializeComponent()
        dati = json
        premutoOk = False
    End Sub

    Private Sub Scarico_Calcola()
        On Error Resume Next

        ' calcola portata minima valvola di scarico in l/h

        Dim QNom As Double
        Dim QmVS As Double
        Dim mod_VS As String = ""
        ' A missing key leaves mod_VS as Nothing, which takes the Else divisor.
        dati.TryGetValue("P04_sel_VSCrei", mod_VS)

        QNom = P04_dQScarico.Value

        ' QNom è espressa in KW. allora...

        If mod_VS = "002" Then
            ' Model "002": 9.3 gives 100; otherwise 2.9 gives 100.
            QmVS = QNom / 0.093
        Else
            QmVS = QNom / 0.029
        End If


        P04_QminScarico.Text = QmVS.ToString("N3")

        ' Carico Valvola di scarico termico  
        If (P04_QScaricoVera.Value < P04_QminScarico.Value) Then
            P04_QScaricoVera.BackColor = Color.Orange
        Else
            P04_QScaricoVera.BackColor = Color.White
        End If
    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        On Error Resume Next

        dati("P04_buf_dQScarico") = P04_dQScarico.Value
        dati("P04_buf_QScaricoVera") = P04_QScaricoVera.Value
        dati("P04_buf_MarcaValvScarT") = P04_MarcaValvScarT.Value
        dati("P04_buf_ModelloValvScarT") = P04_ModelloValvScarT.Value
        ' The actual flow is stored under a second key as well.
        dati("P04_VSCPortata") = P04_QScaricoVera.Value
        premutoOk = True
        Me.Close()
    End Sub

    Private Sub frmDimValvolaScarico_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        On Error Resume Next


        P04_dQScarico.Value = dati("P04_buf_dQScarico")
        P04_QScaricoVera.Value = dati("P04_buf_QScaricoVera")
        P04_MarcaValvScarT.Value = dati("P04_buf_MarcaValvScarT")
        P04_ModelloValvScarT.Value = dati("P04_buf_ModelloValvScarT")
        ' Overrides the buffered value loaded above, so the global power always wins when present.
        P04_dQScarico.Value = Val(dati("P04_VC_PotGlob"))

        ' Must run after the fields are filled so the comparison uses loaded values.
        Scarico_Calcola()
    End Sub

    Private Sub scegliValvola()
        Dim id_selezionato As Integer = Inail.helperInail.SelezionaValvola()
        ' Zero or less means nothing was chosen, leaving the fields untouched.
        If id_selezionato > 0 Then
            Dim vs As New ValvolaSicurezza
            If vs.RetrieveFromDb(id_selezionato, Programma.Nome_db) Then
                Dim marca As New Produttore
                marca.RetrieveFromDb(vs.IDProduttore, Programma.Nome_db)
                ' Under "#.##", a zero flow shows as an empty string.
                P04_QScaricoVera.Text = vs.PorataScarico.ToString("#.##")
                P04_MarcaValvScarT.Text = marca.RagioneSociale
                P04_ModelloValvScarT.Text = vs.Nome
            End If
        End If
    End Sub

    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        scegliValvola()
    End Sub


End Class
