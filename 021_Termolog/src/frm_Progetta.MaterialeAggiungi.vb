' Fills and maintains the rows of a layered-structure grid, foglio, together with a parallel grid,
' foglioCAM, that uses the same row index. A material is added either by id, loaded from nomeDb,
' or as an object; its properties are written into fixed numbered columns. Struttura_AggiornaRiga
' derives per-row values from a thickness. The move routines shift both grids together so their
' rows stay aligned. Every change ends with Calcolo_Calcola unless the caller passes SkipCalcolo.
Imports System.Math
Imports RensaTra.ModuloDiag
Imports TERMOLOG.Strumenti.Formattazione

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    ' Modulo Materiali e Componenti per qanto riguarda La struttura
    ''' <summary>
    '''Aggiornamento della intera riga
    ''' </summary>
    ''' <param name="spessore">in mm</param>
    Private Sub Struttura_AggiornaRiga(ByVal row As Integer, ByVal spessore As Single, Optional ByVal SkipCalcolo As Boolean = False)
        ' Any failing cell access or conversion is skipped silently and execution continues with
        ' the next statement.
        On Error Resume Next

        Dim Lambda As Single
        Lambda = foglio(row, 8).CellValue

        ' This reads as (Lambda = 0) = False, so it needs a nonzero Lambda and thickness to avoid
        ' dividing by zero. Example: 200 mm with Lambda 0.5 gives 0.2 / 0.5 = 0.4 in column 24,
        ' with a FormatR copy in column 3.
        If Lambda = 0 = False And spessore = 0 = False Then
            foglio(row, 24).CellValue = spessore / 1000 / Lambda
            foglio(row, 3).CellValue = Format(foglio(row, 24).CellValue, FormatR)
        End If

        ' The thickness is stored even when Lambda is zero and the resistance is left unchanged.
        foglio(row, 6).CellValue = spessore ' Lo memorizzo nascosta in colonna 6
        ' Column 4 is computed only when column 5 holds numeric text; it is the thickness in
        ' metres divided by column 5.
        If IsNumeric(foglio(row, 5).Text) Then
            foglio(row, 4).CellValue = CDbl(Format(spessore / 1000 / foglio(row, 5).CellValue, FormatU))
        End If

        ' Callers that fill several rows can defer the recalculation and run it once at the end.
        If SkipCalcolo = True Then Exit Sub
        Calcolo_Calcola(False)
    End Sub

    Private Sub Materiale_Aggiungi(ByVal riga As Integer, ByVal idMateriale As Integer, ByVal sostituiscoRiga As Boolean)
        On Error Resume Next

        Dim M As New TERMOLOG.Archivi.Elementi.Materiale
        M.RetrieveFromId(nomeDb, idMateriale, False)
        ' An id that is not found leaves Id at zero or less, so nothing is written; otherwise the
        ' row is recalculated immediately.
        If M.Id > 0 Then Materiale_Aggiungi(riga, M, sostituiscoRiga, False)
    End Sub

    Private Sub Materiale_Aggiungi(ByVal riga As Integer, ByVal materiale As TERMOLOG.Archivi.Elementi.Materiale, Optional ByVal sostituiscoRiga As Boolean = False, Optional ByVal SkipCalcolo As Boolean = False)
        On Error Resume Next

        Dim rigaVuota As Boolean
        rigaVuota = String.IsNullOrEmpty(foglio(riga, 1).Text)
        ' A non-empty row is kept by inserting a new row at that index, and the material goes into
        ' the new row. An empty row is reused, or the existing row is overwritten when
        ' sostituiscoRiga is set.
        If sostituiscoRiga = False AndAlso rigaVuota = False Then Struttura_AddRiga(riga)

        foglio(riga, 1).Text = materiale.Nome

        If materiale.Spessore > 0 Then foglio(riga, 2).CellValue = materiale.Spessore

        ' For Tipo 0 the resistance is the reciprocal of Lambda, so Lambda 4 gives 0.25. Other
        ' types start at 0 until Struttura_AggiornaRiga derives it from thickness.
        If materiale.Tipo = 0 Then
            foglio(riga, 24).CellValue = 1 / materiale.Lambda
        Else
            foglio(riga, 24).CellValue = 0
        End If

        foglio(riga, 3).CellValue = foglio(riga, 24).CellValue
        foglio(riga, 4).CellValue = 0
        foglio(riga, 5).CellValue = IIf(materiale.Tipo = 0, 0, materiale.DeltaA)
        ' Tipo 0 rows get the marker -99999 instead of a stored thickness.
        foglio(riga, 6).CellValue = IIf(materiale.Tipo = 0, -99999, foglio(riga, 2).CellValue)

        foglio(riga, 7).CellValue = materiale.Id
        foglio(riga, 8).CellValue = materiale.Lambda
        foglio(riga, 9).CellValue = IIf(materiale.Tipo = 0, 0, materiale.Tipo)
        foglio(riga, 19).CellValue = materiale.TipoFill
        foglio(riga, 20).CellValue = materiale.ColoreFill
        foglio(riga, 34).CellValue = materiale.ColoreLinea
        foglio(riga, 21).CellValue = materiale.Simbolo
        foglio(riga, 22).Text = materiale.Categoria
        foglio(riga, 23).CellValue = materiale.Ro

        foglio(riga, 11).CellValue = materiale.EpsilonEsterno
        foglio(riga, 10).CellValue = materiale.EpsilonInterno

        foglio(riga, 25).CellValue = materiale.Capacita
        foglio(riga, 28).CellValue = materiale.ViscositaDinamica
        foglio(riga, 35).CellValue = materiale.RigiditàDinamica

        foglio(riga, 30).CellValue = IIf(materiale.Riciclabile, 1, 0)
        foglio(riga, 29).CellValue = IIf(materiale.Riciclato, 1, 0)
        foglio(riga, 31).CellValue = IIf(materiale.Rinnovabile, 1, 0)
        foglio(riga, 32).CellValue = IIf(materiale.Rivestimento, 1, 0)

        If materiale.Tipo <> 0 Then
            ' On the general archive the check applies outside the certifier view; otherwise it
            ' follows the project's analytic heat-capacity flag. It warns only when capacity is
            ' zero and chkSfasa is checked.
            If (If(LavoroSuArchivioGenerale, Not VisualizzaComeCERTIFICATORE, progettoCorrente.boolAnalitico_CapacitaTermica)) And materiale.Capacita = 0 And chkSfasa.Checked Then
                Dim testo As String
                testo = My.Resources.Attenzione_Il_calore_specifico & materiale.Nome & My.Resources._ha_valore_nullo & vbCrLf
                testo &= My.Resources.Non_è_pertanto_possibile_esegu
                MsgBox(testo, vbInformation, "TERMOLOG")
            End If

            ' A zero MuA blanks columns 26 and 27 and warns, but only outside the certifier view;
            ' otherwise both values are copied as they are, zero included.
            If VisualizzaComeCERTIFICATORE = False And materiale.MuA = 0 And chkSfasa.Checked Then
                foglio(riga, 26).CellValue = Format(0, "0")
                foglio(riga, 27).CellValue = Format(0, "0")

                Dim testo As String
                testo = My.Resources.Attenzione_Il_fattore_di_resis & materiale.Nome & My.Resources._ha_valore_nullo & vbCrLf
                testo &= My.Resources.Non_è_pertanto_possibile_esegu0
                MsgBox(testo, vbInformation, "TERMOLOG")
            Else
                foglio(riga, 26).CellValue = materiale.MuA
                foglio(riga, 27).CellValue = materiale.MuU
            End If
        End If

        foglio(riga, 1).CellTipText = foglio(riga, 1).Text
        foglio(riga, 2).CellTipText = My.Resources.Spessore_del_materiale_In_mill0
        foglio(riga, 3).CellTipText = My.Resources.Resistenza_termica_dello_strat
        foglio(riga, 8).CellTipText = My.Resources.Conduttività_del_materiale_W_m
        foglio(riga, 23).CellTipText = My.Resources.Densità_del_materiale_kg_m

        If SkipCalcolo = False Then
            Calcolo_Calcola(False)
            AbilitaTasti()
        End If

        foglioCAM(riga, 1).CellValue = materiale.Id
        foglioCAM(riga, 2).Text = materiale.Nome

        If materiale.Tipo <> 0 Then
            foglioCAM(riga, 3).CellValue = TERMOLOG.Archivi.Elementi.Materiale.CategoriaCAM_ToString(materiale.CategoriaCAM)
            ' The chkDisCAM default is applied only to rows that were empty, so replacing a row
            ' keeps the flag it already had.
            If rigaVuota = True Then foglioCAM(riga, 4).CellValue = IIf(chkDisCAM.Checked, 1, 0)
            foglioCAM(riga, 5).CellValue = materiale.IndiceRiciclo.ToString("N1")
            foglioCAM(riga, 6).CellValue = materiale.IndiceRiciclabilità.ToString("N1")
            foglioCAM(riga, 7).CellValue = IIf(materiale.Strutturale, 1, 0)
        End If
        ' The CAM flag cell can be edited only for materials whose Tipo is not 0.
        foglioCAM(riga, 4).Enabled = (materiale.Tipo <> 0)
    End Sub

    ''' <summary>
    ''' Usato solo nell'edit materiali degli archivi 
    ''' Scambio riga con precedente
    ''' </summary>
    Private Sub Struttura_UpRiga()
        On Error Resume Next

        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim riga As Integer = foglio.CurrentCell.RowIndex
        If riga <= 0 Then Exit Sub

        ' Row 1 is the topmost row that can move, so moving it up only plays a warning sound.
        If riga > 1 Then
            foglio.Rows.MoveRange(riga, riga - 1)
            ' The CAM grid is moved by the same step so both grids keep matching row indexes.
            foglioCAM.Rows.MoveRange(riga, riga - 1)
            Calcolo_Calcola(False)
        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Usato solo nell'edit materiali degli archivi 
    ''' Scambio riga con successiva
    ''' </summary>
    Private Sub Struttura_DownRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim riga As Integer = foglio.CurrentCell.RowIndex
        If riga <= 0 Then Exit Sub
        ' A row does not move down past the last row that has a material name.
        If foglio(riga + 1, 1).Text.Trim = "" Then Exit Sub

        foglio.Rows.MoveRange(riga, riga + 1)
        foglioCAM.Rows.MoveRange(riga, riga + 1)
        Calcolo_Calcola(False)
    End Sub

End Class
