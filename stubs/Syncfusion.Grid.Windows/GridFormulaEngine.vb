' Stand-in for Syncfusion.Windows.Forms.Grid.GridFormulaEngine: computes the formula cells ("=A1*B1", numbers, cell
' references, + - * / ^, brackets and SUM(A1:B3)) of a grid model; a cell's FormattedText then gives the result.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridFormulaEngine
        Public Shared Property ParseDecimalSeparator As Char = "."c
        Public Shared Property ParseArgumentSeparator As Char = ","c

        Private ReadOnly model As GridModel
        Private testo As String
        Private pos As Integer

        Public Sub New(model As GridModel)
            Me.model = model
        End Sub

        Public Sub RecalculateRange(range As GridRangeInfo)
            For r = Math.Max(1, range.Top) To Math.Min(range.Bottom, model.RowCount)
                For c = Math.Max(1, range.Left) To Math.Min(range.Right, model.ColCount)
                    Calcola(model(r, c))
                Next
            Next
        End Sub

        ' Computes one cell: its formula's value as text, kept for FormattedText (Nothing when the cell holds no formula).
        Friend Function Calcola(cella As GridStyleInfo) As String
            If cella.Text IsNot Nothing AndAlso cella.Text.StartsWith("=") Then
                Try
                    cella.ValoreFormula = Calcola(cella.Text.Substring(1)).ToString()
                Catch ex As Exception
                    cella.ValoreFormula = "#ERR"
                End Try
            Else
                cella.ValoreFormula = Nothing
            End If
            Return cella.ValoreFormula
        End Function

        ' The same, as part 012 calls it (the model is the engine's own).
        Public Sub RecalculateRange(range As GridRangeInfo, model As GridModel, ancheCelleDipendenti As Boolean, forza As Boolean)
            RecalculateRange(range)
        End Sub

        Public Function Calcola(formula As String) As Double
            testo = formula.Replace(" ", "").ToUpperInvariant()
            pos = 0
            Dim v = Somma()
            If pos < testo.Length Then Throw New FormatException(formula)
            Return v
        End Function

        Private Function Somma() As Double
            Dim v = Prodotto()
            While pos < testo.Length AndAlso (testo(pos) = "+"c OrElse testo(pos) = "-"c)
                Dim op = testo(pos) : pos += 1
                v = If(op = "+"c, v + Prodotto(), v - Prodotto())
            End While
            Return v
        End Function

        Private Function Prodotto() As Double
            Dim v = Potenza()
            While pos < testo.Length AndAlso (testo(pos) = "*"c OrElse testo(pos) = "/"c)
                Dim op = testo(pos) : pos += 1
                v = If(op = "*"c, v * Potenza(), v / Potenza())
            End While
            Return v
        End Function

        Private Function Potenza() As Double
            Dim v = Fattore()
            If pos < testo.Length AndAlso testo(pos) = "^"c Then
                pos += 1
                v = Math.Pow(v, Potenza())
            End If
            Return v
        End Function

        Private Function Fattore() As Double
            If pos >= testo.Length Then Throw New FormatException(testo)
            Dim ch = testo(pos)
            If ch = "-"c Then pos += 1 : Return -Fattore()
            If ch = "+"c Then pos += 1 : Return Fattore()
            If ch = "("c Then
                pos += 1
                Dim v = Somma()
                If pos >= testo.Length OrElse testo(pos) <> ")"c Then Throw New FormatException(testo)
                pos += 1
                Return v
            End If
            If testo.Substring(pos).StartsWith("SUM(") Then
                pos += 4
                Dim da = Riferimento()
                If pos >= testo.Length OrElse testo(pos) <> ":"c Then Throw New FormatException(testo)
                pos += 1
                Dim a = Riferimento()
                If pos >= testo.Length OrElse testo(pos) <> ")"c Then Throw New FormatException(testo)
                pos += 1
                Dim somma As Double = 0
                For r = Math.Min(da.Item1, a.Item1) To Math.Max(da.Item1, a.Item1)
                    For c = Math.Min(da.Item2, a.Item2) To Math.Max(da.Item2, a.Item2)
                        somma += ValoreCella(r, c)
                    Next
                Next
                Return somma
            End If
            If Char.IsLetter(ch) Then
                Dim rc = Riferimento()
                Return ValoreCella(rc.Item1, rc.Item2)
            End If
            Dim s = pos
            While pos < testo.Length AndAlso (Char.IsDigit(testo(pos)) OrElse testo(pos) = ParseDecimalSeparator OrElse testo(pos) = "."c)
                pos += 1
            End While
            Return Double.Parse(testo.Substring(s, pos - s).Replace(ParseDecimalSeparator, "."c), Globalization.CultureInfo.InvariantCulture)
        End Function

        ' A cell reference ("B3"): its row and column.
        Private Function Riferimento() As Tuple(Of Integer, Integer)
            Dim col = 0
            While pos < testo.Length AndAlso Char.IsLetter(testo(pos))
                col = col * 26 + (AscW(testo(pos)) - AscW("A"c) + 1) : pos += 1
            End While
            Dim inizio = pos
            While pos < testo.Length AndAlso Char.IsDigit(testo(pos))
                pos += 1
            End While
            Return Tuple.Create(Integer.Parse(testo.Substring(inizio, pos - inizio)), col)
        End Function

        Private Function ValoreCella(riga As Integer, col As Integer) As Double
            Dim cella = model(riga, col)
            Dim t = If(cella.ValoreFormula, cella.Text)
            If String.IsNullOrEmpty(t) Then Return 0
            ' the cell's text (and a formula's value) writes its number as the user's culture does
            Return Double.Parse(t)
        End Function
    End Class
End Namespace
