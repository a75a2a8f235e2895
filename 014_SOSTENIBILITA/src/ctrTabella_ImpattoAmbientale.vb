''' <summary>
''' Builds a three-row table of CO2 totals per energy source, before ("ante") and after ("post"),
''' plus a percentage-change row, and shows it in DataGridViewX1. New_Load reads both result sets
''' from frmMain.ilProgetto. It adds up each fuel over the generators and builds the electricity
''' total from several sources. It then fills a fresh cl_tabellaImpattoGeneratore, binds it to the
''' grid and aligns the columns. The shared CalcolaDelta formats each change. Modificato is cleared
''' both after loading and by Registra.
''' </summary>
Public Class ctrTabella_ImpattoAmbientale

    Event Chiudi(sender As Object, e As EventArgs)
    ''' <summary>
    ''' tiene in memoria lo stato del ctr, se modificato è true
    ''' </summary>
    Public Modificato As Boolean
    ''' <summary>
    ''' Replaced with a new list on every New_Load call; it is the grid's DataSource.
    ''' </summary>
    Public tabellaConsumi As cl_tabellaImpattoGeneratore
    Public generatorePost As ProgettoSostenibilita.clSostenibilita_Generatore
    Dim pEsci As Boolean
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    Private Sub initForm()

    End Sub

    ''' <summary>
    ''' Only clears the modified flag; nothing is written anywhere here.
    ''' </summary>
    Public Sub Registra()

        Me.Modificato = False

    End Sub
    ''' <summary>
    ''' Returns the change from v1 to v2 as signed percent text. For example, v1=200 and v2=150
    ''' gives 100*(-50/200) = -25, so "-25 %". A zero baseline with a nonzero result is reported as
    ''' "+100%", and both zero gives "-".
    ''' </summary>
    Public Shared Function CalcolaDelta(v1 As Single, v2 As Single) As String

        If v1 = 0 And v2 <> 0 Then
            Return "+100%"
        End If
        If v1 <> 0 And v2 = 0 Then
            Return "-100%"
        End If
        If v1 <> 0 And v2 <> 0 Then
            Dim delta = CInt(100 * ((v2 - v1) / v1)).ToString("N0")
            ' Only negative values already carry a sign from formatting, so zero and positive
            ' results get "+", and equal values show "+0 %".
            If delta.Substring(0, 1) <> "-" Then
                delta = "+" & delta
            End If
            delta = delta & " %"
            Return delta
        End If
        Return "-"


    End Function

    ''' <summary>
    ''' Must run before the grid shows anything; it recomputes every total from the current project
    ''' results each time.
    ''' </summary>
    Public Sub New_Load()

        ' A failing statement is skipped and the rest still runs, so a total can stay partial and
        ' the grid still fills; the error is then shown at the end.
        On Error Resume Next


        ' Totals start at zero, so a source with no generators shows 0, and its change row shows
        ' "-" if it is also absent afterwards.
        Dim CO2Metano_ante As Single
        Dim CO2GPL_ante As Single
        Dim CO2Gasolio_ante As Single
        Dim CO2Biomassa_ante As Single
        Dim CO2Elettrico_ante As Single

        Dim CO2Metano_post As Single
        Dim CO2GPL_post As Single
        Dim CO2Gasolio_post As Single
        Dim CO2Biomassa_post As Single
        Dim CO2Elettrico_post As Single

        For Each item In frmMain.ilProgetto.RisultatiAnte.Generatori

            ' Matching is case-insensitive; a fuel name outside these five adds nothing to the
            ' fuel columns.
            Select Case item.Combustibile.ToLower

                Case "metano"

                    CO2Metano_ante += item.CO2Combustibile

                Case "gpl"

                    CO2GPL_ante += item.CO2Combustibile

                Case "gasolio"

                    CO2Gasolio_ante += item.CO2Combustibile

                Case "biomassa"

                    CO2Biomassa_ante += item.CO2Combustibile

                Case "energia elettrica"

                    CO2Elettrico_ante += item.CO2Combustibile

            End Select

            ' Auxiliary electric CO2 is added only for non-electric generators, so an electric
            ' generator counts just its CO2Combustibile.
            If item.Combustibile.ToLower <> "energia elettrica" Then
                CO2Elettrico_ante += item.Co2EnergiaElettricaAux
            End If


        Next


        ' Charging points and lighting turn annual energy into electricity CO2 with the fixed
        ' factor 0.4332; 1000 gives 433.2.
        For Each item In frmMain.ilProgetto.RisultatiAnte.Colonnine
            CO2Elettrico_ante = CSng(CO2Elettrico_ante + item.EnergiaAnnuale * 0.4332)
        Next

        For Each item In frmMain.ilProgetto.RisultatiAnte.Illuminazione
            CO2Elettrico_ante = CSng(CO2Elettrico_ante + item.EnergiaAnnuale * 0.4332)
        Next
        ' Applied only when positive, and the result is clamped. With 100 accumulated and a
        ' deduction of 300, 100 - 129.96 would be negative, so it becomes 0.
        If frmMain.ilProgetto.RisultatiAnte.produzioneFoto_DetraiDaEnEl > 0 Then
            CO2Elettrico_ante = CSng(CO2Elettrico_ante - frmMain.ilProgetto.RisultatiAnte.produzioneFoto_DetraiDaEnEl * 0.4332)
            If CO2Elettrico_ante < 0 Then
                CO2Elettrico_ante = 0
            End If
        End If


        ' Mirrors the "ante" block step for step; a change to one must be repeated in the other to
        ' keep the rows comparable.
        For Each item In frmMain.ilProgetto.RisultatiPost.Generatori

            Select Case item.Combustibile.ToLower

                Case "metano"

                    CO2Metano_post += item.CO2Combustibile

                Case "gpl"

                    CO2GPL_post += item.CO2Combustibile

                Case "gasolio"

                    CO2Gasolio_post += item.CO2Combustibile

                Case "biomassa"

                    CO2Biomassa_post += item.CO2Combustibile

                Case "energia elettrica"

                    CO2Elettrico_post += item.CO2Combustibile

            End Select


            If item.Combustibile.ToLower <> "energia elettrica" Then
                CO2Elettrico_post += item.Co2EnergiaElettricaAux
            End If

        Next

        For Each item In frmMain.ilProgetto.RisultatiPost.Colonnine
            CO2Elettrico_post = CSng(CO2Elettrico_post + item.EnergiaAnnuale * 0.4332)
        Next

        For Each item In frmMain.ilProgetto.RisultatiPost.Illuminazione
            CO2Elettrico_post = CSng(CO2Elettrico_post + item.EnergiaAnnuale * 0.4332)
        Next
        If frmMain.ilProgetto.RisultatiPost.produzioneFoto_DetraiDaEnEl > 0 Then
            CO2Elettrico_post = CSng(CO2Elettrico_post - frmMain.ilProgetto.RisultatiPost.produzioneFoto_DetraiDaEnEl * 0.4332)
            If CO2Elettrico_post < 0 Then
                CO2Elettrico_post = 0
            End If
        End If


        ' A new list each time keeps repeated loads from stacking extra rows.
        tabellaConsumi = New cl_tabellaImpattoGeneratore

        Dim FirstRiga As cl_tabella_Riga_Impattogeneratore
        FirstRiga = New cl_tabella_Riga_Impattogeneratore
        FirstRiga.Stato = "pre"
        FirstRiga.Metano = CO2Metano_ante.ToString("N0")
        FirstRiga.Biomassa = CO2Biomassa_ante.ToString("N0")
        FirstRiga.GPL = CO2GPL_ante.ToString("N0")
        FirstRiga.Gasolio = CO2Gasolio_ante.ToString("N0")
        FirstRiga.Elettricità = CO2Elettrico_ante.ToString("N0")
        tabellaConsumi.Add(FirstRiga)

        FirstRiga = New cl_tabella_Riga_Impattogeneratore
        FirstRiga.Stato = "post"
        FirstRiga.Metano = CO2Metano_post.ToString("N0")
        FirstRiga.Biomassa = CO2Biomassa_post.ToString("N0")
        FirstRiga.GPL = CO2GPL_post.ToString("N0")
        FirstRiga.Gasolio = CO2Gasolio_post.ToString("N0")
        FirstRiga.Elettricità = CO2Elettrico_post.ToString("N0")
        tabellaConsumi.Add(FirstRiga)

        ' The change row is computed from the unrounded Single totals, not from the formatted
        ' strings above.
        FirstRiga = New cl_tabella_Riga_Impattogeneratore
        FirstRiga.Stato = "var %"

        FirstRiga.Metano = CalcolaDelta(CO2Metano_ante, CO2Metano_post)
        FirstRiga.Biomassa = CalcolaDelta(CO2Biomassa_ante, CO2Biomassa_post)
        FirstRiga.GPL = CalcolaDelta(CO2GPL_ante, CO2GPL_post)
        FirstRiga.Gasolio = CalcolaDelta(CO2Gasolio_ante, CO2Gasolio_post)
        FirstRiga.Elettricità = CalcolaDelta(CO2Elettrico_ante, CO2Elettrico_post)


        tabellaConsumi.Add(FirstRiga)



        With DataGridViewX1

            ' Clearing first drops the previous binding before the new list is attached.
            .DataSource = Nothing
            .DataSource = tabellaConsumi

            .RowHeadersVisible = False
            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With

        For Each Colonna As DataGridViewColumn In DataGridViewX1.Columns
            Colonna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Colonna.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader

        Next
        ' Column 0, the first bound column, holds the text label, so it is left-aligned while the
        ' numbers stay right-aligned.
        DataGridViewX1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Assumes six columns, one per property of the row type.
        For i As Integer = 0 To 5

            DataGridViewX1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        Next

        initForm()

        Me.Modificato = False

        ' Err keeps only the most recent error, so only that description is shown.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description)
        End If


    End Sub

End Class


''' <summary>
''' The list type bound to the grid; its rows are shown in insertion order.
''' </summary>
Public Class cl_tabellaImpattoGeneratore

    Inherits List(Of cl_tabella_Riga_Impattogeneratore)


End Class

''' <summary>
''' Each property becomes a grid column; all are strings, so numbers arrive already formatted.
''' </summary>
Public Class cl_tabella_Riga_Impattogeneratore

    Property Stato As String

    Property Metano As String
    Property Biomassa As String
    Property Gasolio As String
    Property GPL As String
    Property Elettricità As String

End Class
