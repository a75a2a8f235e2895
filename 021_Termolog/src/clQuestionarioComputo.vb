' Builds a questionnaire from an Excel workbook using Syncfusion XlsIO. The first worksheet yields
' sections, each holding its questions, and the second yields directives, each holding formula
' lines. Both sheets are read from row 2 to the last row. A row with a first-column code opens a
' new group, and later rows attach to the most recent group. Calling carica appends to the
' existing lists rather than replacing them.
Option Explicit On

Imports Syncfusion.XlsIO
Public Class clQuestionarioComputo
    Public Property sezioni As List(Of clDomandeComputo)
    Public Property direttive As List(Of clDirettivaComputo)
    Public Sub New()
        sezioni = New List(Of clDomandeComputo)
        direttive = New List(Of clDirettivaComputo)
    End Sub

    Public Sub carica(ByVal fileXLS As String)

        Dim codiceSez As String
        Dim codiceQuesito As String
        Dim numSez As String
        Dim numQuesito As String
        Dim descrizione As String
        Dim lunghezza As String
        Dim quantita As String
        Dim tipo As String
        Dim condizionatoA As String
        Dim isMite As String
        Dim testoFormula As String

        Dim wk As IWorkbook
        Dim ws As IWorksheet

        ' Tracks the current section. While it is still Nothing, question rows have no section to
        ' join and are skipped.
        Dim domandeTemp As clDomandeComputo = Nothing
        Dim comp As clDomandaComputo = Nothing

        Dim direttivaT As clDirettivaComputo = Nothing

        Using excelEngine As New ExcelEngine


            Dim application As IApplication = excelEngine.Excel
            application.DefaultVersion = ExcelVersion.Excel2013

            wk = application.Workbooks.Open(fileXLS, ExcelOpenType.Automatic)

            'lettura del foglio domande
            ws = wk.Worksheets(0)

            Dim endRow As Integer = ws.Rows.Length

            For i As Integer = 2 To endRow
                codiceSez = ws(i, 1).Value.Trim
                codiceQuesito = ws(i, 2).Value.Trim
                numSez = ws(i, 3).Value
                descrizione = ws(i, 4).Value
                tipo = ws(i, 5).Value
                condizionatoA = ws(i, 6).Value.Trim
                testoFormula = ws(i, 7).Value.Trim
                isMite = ws(i, 10).Value.Trim


                ' A non-empty section code always opens a new section, even when the question-code
                ' column is also filled.
                If codiceSez <> "" Then
                    domandeTemp = New clDomandeComputo
                    With domandeTemp
                        .codice = codiceSez
                        .descrizione = descrizione
                    End With
                    sezioni.Add(domandeTemp)

                ElseIf IsNothing(domandeTemp) Then
                    'skippa per errore di excel

                ElseIf codiceQuesito.Trim <> "" Then
                    comp = New clDomandaComputo
                    With comp
                        .codice = codiceQuesito
                        .descrizione = descrizione
                        'controllo la tipologia della domanda
                        Dim valTipo As Byte = 0
                        ' Type flags are summed from substrings of the type text. For example,
                        ' "textcombo" gives 1 + 4 = 5, which is TESTOCOMBO. Text that matches none
                        ' of them leaves 0, which is not an enum member.
                        If tipo.ToLower.Contains("text") Then valTipo += clDomandaComputo.E_tipoDomanda.TESTO
                        If tipo.ToLower.Contains("check") Then valTipo += clDomandaComputo.E_tipoDomanda.CHECK
                        If tipo.ToLower.Contains("combo") Then valTipo += clDomandaComputo.E_tipoDomanda.COMBO

                        .tipo = valTipo
                        .condizionatoA = condizionatoA
                        .value = testoFormula
                        ' Any non-empty column 10 value marks the question, so even "0" sets
                        ' isMite to True. Values other than "0" or "1" also become the tooltip
                        ' text.
                        .isMite = (isMite <> "")
                        If isMite <> "0" AndAlso isMite <> "1" Then
                            .testoTooltip = isMite
                        Else
                            .testoTooltip = ""
                        End If
                    End With
                    domandeTemp.domande.Add(comp)
                End If

            Next

            'lettura della 2 linguetta

            ws = wk.Worksheets(1)
            endRow = ws.Rows.Length

            For i As Integer = 2 To endRow
                numSez = ws(i, 1).Value.Trim
                numQuesito = ws(i, 2).Value.Trim
                lunghezza = ws(i, 3).Value.Trim
                quantita = ws(i, 4).Value.Trim
                testoFormula = ws(i, 5).Value.Trim

                ' Fully blank rows are skipped without closing the current directive, so formula
                ' lines after a gap still join it.
                If numSez = "" AndAlso numQuesito = "" AndAlso lunghezza = "" AndAlso quantita = "" AndAlso testoFormula = "" Then
                    Continue For
                End If
                ' The header row's own formula text becomes the directive's first formula line.
                If numSez.Trim <> "" Then
                    direttivaT = New clDirettivaComputo
                    With direttivaT
                        .codice = numSez
                        .listino = lunghezza
                        .voce = quantita
                        direttive.Add(direttivaT)
                        'fomrule
                        direttivaT.formula.Add(testoFormula)

                    End With
                Else
                    ' Formula rows that come before any directive header are dropped. A partly
                    ' filled continuation row adds its column 5 text even when that text is empty.
                    If IsNothing(direttivaT) Then
                        Continue For
                    End If
                    'fomrule
                    direttivaT.formula.Add(testoFormula)

                End If

            Next

        End Using

    End Sub
End Class
