' Supplies the category and lookup side of the Swiss thermal bridge element, together with the
' value tables for the type 6.1 pillar bridges. Each _6_1_U_n function loads a grid of four rows
' by three columns into the instance fields Uy, Ux and U_riga_1..4. It then passes that grid to
' CalcolaPSI, which interpolates linearly first between two rows and then between two columns, and
' extrapolates outside the grid. GetCategoria and GetTipiFromCategorie group E_TIPO_PONTE_SUISSE
' values by the same numeric ranges, so the two must change together. GetImage relies on GetCodice
' to turn a type name into an image file name.
Namespace Elementi
Partial Public Class PonteTermicoSvizzero

    Public Enum E_SERRAMENTO
        <System.ComponentModel.Description("Legno")> LEGNO = 0
        <System.ComponentModel.Description("Legno-metallo")> LEGNO_METALLO = 1
        <System.ComponentModel.Description("Plastica")> PLASTICA = 2
    End Enum
    ''' <summary>
    ''' Values run from 1 to 14 in the same order GetCategorie lists them. _4 and _5 carry the same
    ''' description, so GetCategoria returns identical text for both.
    ''' </summary>
    Public Enum E_CATEGORIA_SUISSE
        <System.ComponentModel.Description("Balconi")> _1_1 = 1
        <System.ComponentModel.Description("Tetto piano con gronda")> _1_2 = 2
        <System.ComponentModel.Description("Tetto piano con parapetto")> _1_3 = 3
        <System.ComponentModel.Description("Parete verticale con solaio")> _2_1 = 4
        <System.ComponentModel.Description("Parete su seminterrato")> _2_2 = 5
        <System.ComponentModel.Description("Parete esterna con parete interna")> _2_3 = 6
        <System.ComponentModel.Description("Tetto piano senza gronda")> _3_1 = 7
        <System.ComponentModel.Description("Tetto spiovente")> _3_2 = 8
        <System.ComponentModel.Description("Tetto spiovente con timpano")> _3_3 = 9
        <System.ComponentModel.Description("Parete esterna-seminterrato")> _3_4 = 10
        <System.ComponentModel.Description("Sbalzi")> _3_5 = 11
        <System.ComponentModel.Description("Parete con serramento")> _4 = 12
        <System.ComponentModel.Description("Parete con serramento")> _5 = 13
        <System.ComponentModel.Description("Pilastri")> _6 = 14
    End Enum

    ''' <summary>
    ''' u is matched against the row axis Uy and s against the column axis Ux. The table is written
    ''' into instance fields before the call, so those fields hold whichever table was loaded last.
    ''' Example: u = 0.22 and s = 13 pick rows 2 and 3 with weight 0.4, giving 0.054, 0.074 and
    ''' 0.104. Then 0.074 + (13 - 12) * 0.03 / 3 = 0.084.
    ''' </summary>
    Public Function _6_1_U_2(ByVal u As Double, ByVal s As Double) As Double
        Uy = {0.15, 0.2, 0.25, 0.3}
        Ux = {10, 12, 15}

        U_riga_1 = {0.05, 0.06, 0.09}
        U_riga_2 = {0.05, 0.07, 0.1}
        U_riga_3 = {0.06, 0.08, 0.11}
        U_riga_4 = {0.06, 0.08, 0.11}

        Return CalcolaPSI(u, s, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)
    End Function
    ''' <summary>
    ''' Uses the same grid as _6_1_U_2 with different values. With u = 0.15 and s = 10 the weights
    ''' are both zero, so the result is exactly the first cell, 0.24.
    ''' </summary>
    Public Function _6_1_U_3(ByVal u As Double, ByVal s As Double) As Double
        Uy = {0.15, 0.2, 0.25, 0.3}
        Ux = {10, 12, 15}

        U_riga_1 = {0.24, 0.27, 0.35}
        U_riga_2 = {0.25, 0.3, 0.37}
        U_riga_3 = {0.27, 0.32, 0.39}
        U_riga_4 = {0.28, 0.32, 0.4}

        Return CalcolaPSI(u, s, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)
    End Function
    ''' <summary>
    ''' Uses the same grid again. With u = 0.27 rows 3 and 4 blend to 0.074, 0.094 and 0.134. For s
    ''' = 18, above the last column, the 12 and 15 columns are extended: 0.134 + 3 * 0.04 / 3 =
    ''' 0.174.
    ''' </summary>
    Public Function _6_1_U_4(ByVal u As Double, ByVal s As Double) As Double
        Uy = {0.15, 0.2, 0.25, 0.3}
        Ux = {10, 12, 15}

        U_riga_1 = {0.05, 0.07, 0.11}
        U_riga_2 = {0.06, 0.08, 0.12}
        U_riga_3 = {0.07, 0.09, 0.13}
        U_riga_4 = {0.08, 0.1, 0.14}

        Return CalcolaPSI(u, s, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)
    End Function
    ''' <summary>
    ''' U_y is located among the rows and U_x among the columns. The rows must be evenly spaced,
    ''' because passo, the first gap, is the divisor for every row interpolation. Exactly four rows
    ''' are supported, because only i = 0, 1 or 2 selects a pair of rows.
    ''' </summary>
    Private Function CalcolaPSI(ByVal U_y As Double, ByVal U_x As Double, ByVal Uy() As Double, ByVal Ux() As Double, ByVal U_riga_1() As Double, ByVal U_riga_2() As Double, ByVal U_riga_3() As Double, ByVal U_riga_4() As Double) As Double
        Dim InterpolatedUG() As Double

        Dim passo As Double = Uy(1) - Uy(0)
        Dim u_g As Double
        Dim min As Double = Uy(0)
        Dim max As Double = Uy(Uy.Length - 1)
        Dim i As Integer = 0
        ' Counts steps from the first row value until U_y falls inside [index, index + passo], so
        ' i ends as the lower row of the bracketing pair. Values outside the grid are handled by
        ' the branches below rather than by i.
        For index = min To max Step passo
            If U_y >= index And U_y <= (index + passo) Then
                Exit For
            End If
            i = i + 1
        Next

        Dim riga_1(), riga_2() As Double, y_ As Double
        ' Below the first row, the first two rows are extended backwards with a negative weight.
        ' Above the last row, the last two rows are extended forwards from Uy(2).
        If U_y < Uy(0) Then
            riga_1 = U_riga_1
            riga_2 = U_riga_2
            y_ = Uy(0)
        ElseIf U_y > Uy(Uy.Length - 1) Then
            riga_1 = U_riga_3
            riga_2 = U_riga_4
            y_ = Uy(Uy.Length - 2)
        Else
            Select Case i
                Case 0
                    riga_1 = U_riga_1
                    riga_2 = U_riga_2
                    y_ = Uy(0)
                Case 1
                    riga_1 = U_riga_2
                    riga_2 = U_riga_3
                    y_ = Uy(1)
                Case 2
                    riga_1 = U_riga_3
                    riga_2 = U_riga_4
                    y_ = Uy(2)
            End Select
        End If

        ReDim InterpolatedUG(riga_1.Length - 1)
        'entra nella riga sotto e interpola su x
        For index = 0 To riga_1.Length - 1
            InterpolatedUG(index) = riga_1(index) + ((U_y - y_) * (riga_2(index) - riga_1(index))) / passo
        Next
        ' Column step: outside the column range, the first two or the last two columns are
        ' extended in a straight line.
        If U_x < Ux(0) Then
            u_g = InterpolatedUG(0) + ((U_x - Ux(0)) * (InterpolatedUG(1) - InterpolatedUG(0))) / (Ux(1) - Ux(0))
        ElseIf U_x > Ux(Ux.Length - 1) Then
            ' Indexes Ux by the row length, so Ux and every row need the same number of entries.
            u_g = InterpolatedUG(InterpolatedUG.Length - 1) + ((U_x - Ux(InterpolatedUG.Length - 1)) * (InterpolatedUG(InterpolatedUG.Length - 1) - InterpolatedUG(InterpolatedUG.Length - 2))) / (Ux(InterpolatedUG.Length - 1) - Ux(InterpolatedUG.Length - 2))
        Else
            ' The loop does not stop at the first match. When U_x equals an inner column such as
            ' 12, both segments match and the later one wins, giving the same value.
            For index = 0 To Ux.Length - 2
                If U_x >= Ux(index) And U_x <= Ux(index + 1) Then
                    u_g = InterpolatedUG(index) + (((U_x - Ux(index)) * (InterpolatedUG(index + 1) - InterpolatedUG(index))) / (Ux(index + 1) - Ux(index)))
                End If
            Next
        End If
        Return u_g
    End Function
    ''' <summary>
    ''' Turns the enum name into a display code: _6_1_U1 becomes 6_1_U1, then 6.1_U1, then 6.1-U1.
    ''' The dot lands correctly only when the first segment is one character long. Under On Error
    ''' Resume Next a failing Substring is skipped, and the last good value is returned.
    ''' </summary>
    Public Shared Function GetCodice(ByVal ilponte As E_TIPO_PONTE_SUISSE) As String
        On Error Resume Next
        Dim codice As String
        codice = ilponte.ToString()
        codice = codice.Substring(1)
        codice = codice.Substring(0, 1) + "." + codice.Substring(2)
        codice = codice.Replace("_", "-")
        Return codice
    End Function
    ''' <summary>
    ''' The Case ranges use the numeric values of E_TIPO_PONTE_SUISSE, so each category's members
    ''' must sit contiguously between the bounds named here. A value outside every range yields an
    ''' empty string. GetTipiFromCategorie uses the same ranges.
    ''' </summary>
    Public Shared Function GetCategoria(ByVal ilponte As E_TIPO_PONTE_SUISSE) As String
        Select Case ilponte
            Case E_TIPO_PONTE_SUISSE._1_1_A1 To E_TIPO_PONTE_SUISSE._1_1_Z3
                Return GetEnumDescription(E_CATEGORIA_SUISSE._1_1)
            Case E_TIPO_PONTE_SUISSE._1_2_A1 To E_TIPO_PONTE_SUISSE._1_2_Z4
                Return GetEnumDescription(E_CATEGORIA_SUISSE._1_2)
            Case E_TIPO_PONTE_SUISSE._1_3_A1 To E_TIPO_PONTE_SUISSE._1_3_Z2
                Return GetEnumDescription(E_CATEGORIA_SUISSE._1_3)
            Case E_TIPO_PONTE_SUISSE._2_1_H1 To E_TIPO_PONTE_SUISSE._2_1_I2
                Return GetEnumDescription(E_CATEGORIA_SUISSE._2_1)
            Case E_TIPO_PONTE_SUISSE._2_2_U1 To E_TIPO_PONTE_SUISSE._2_2_U2
                Return GetEnumDescription(E_CATEGORIA_SUISSE._2_2)
            Case E_TIPO_PONTE_SUISSE._2_3_I1
                Return GetEnumDescription(E_CATEGORIA_SUISSE._2_3)
            Case E_TIPO_PONTE_SUISSE._3_1_A1 To E_TIPO_PONTE_SUISSE._3_1_Z4
                Return GetEnumDescription(E_CATEGORIA_SUISSE._3_1)
            Case E_TIPO_PONTE_SUISSE._3_2_A1 To E_TIPO_PONTE_SUISSE._3_2_Z2
                Return GetEnumDescription(E_CATEGORIA_SUISSE._3_2)
            Case E_TIPO_PONTE_SUISSE._3_3_A1 To E_TIPO_PONTE_SUISSE._3_3_Z2
                Return GetEnumDescription(E_CATEGORIA_SUISSE._3_3)
            Case E_TIPO_PONTE_SUISSE._3_4_A1 To E_TIPO_PONTE_SUISSE._3_4_Z11
                Return GetEnumDescription(E_CATEGORIA_SUISSE._3_4)
            Case E_TIPO_PONTE_SUISSE._3_5_Z1 To E_TIPO_PONTE_SUISSE._3_5_Z5
                Return GetEnumDescription(E_CATEGORIA_SUISSE._3_5)
            Case E_TIPO_PONTE_SUISSE._4_1_A1 To E_TIPO_PONTE_SUISSE._4_2_A2
                Return GetEnumDescription(E_CATEGORIA_SUISSE._4)
            Case E_TIPO_PONTE_SUISSE._5_1_A1 To E_TIPO_PONTE_SUISSE._5_3_Z1
                Return GetEnumDescription(E_CATEGORIA_SUISSE._5)
            Case E_TIPO_PONTE_SUISSE._6_1_U1 To E_TIPO_PONTE_SUISSE._6_1_U4
                Return GetEnumDescription(E_CATEGORIA_SUISSE._6)
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' Overload that takes a category directly instead of deriving it from a bridge type.
    ''' </summary>
    Public Shared Function GetCategoria(ByVal categoria As PonteTermicoSvizzero.E_CATEGORIA_SUISSE) As String
        Return Globale.GetEnumDescription(categoria)
    End Function
    Public Shared Function GetNome(ByVal ilponte As E_TIPO_PONTE_SUISSE) As String
        Return Globale.GetEnumDescription(ilponte)
    End Function
    ''' <summary>
    ''' Returns all fourteen categories in ascending value order, as a new list on each call.
    ''' </summary>
    Public Shared Function GetCategorie() As List(Of E_CATEGORIA_SUISSE)
        Dim categorie As New List(Of E_CATEGORIA_SUISSE)

        categorie.Add(E_CATEGORIA_SUISSE._1_1)
        categorie.Add(E_CATEGORIA_SUISSE._1_2)
        categorie.Add(E_CATEGORIA_SUISSE._1_3)
        categorie.Add(E_CATEGORIA_SUISSE._2_1)
        categorie.Add(E_CATEGORIA_SUISSE._2_2)
        categorie.Add(E_CATEGORIA_SUISSE._2_3)
        categorie.Add(E_CATEGORIA_SUISSE._3_1)
        categorie.Add(E_CATEGORIA_SUISSE._3_2)
        categorie.Add(E_CATEGORIA_SUISSE._3_3)
        categorie.Add(E_CATEGORIA_SUISSE._3_4)
        categorie.Add(E_CATEGORIA_SUISSE._3_5)
        categorie.Add(E_CATEGORIA_SUISSE._4)
        categorie.Add(E_CATEGORIA_SUISSE._5)
        categorie.Add(E_CATEGORIA_SUISSE._6)

        Return categorie
    End Function
    ''' <summary>
    ''' Scans every E_TIPO_PONTE_SUISSE value and keeps those inside the range that belongs to
    ''' categoria. The result is therefore in the order Enum.GetValues returns, which is by value. A
    ''' category with no matching range yields an empty list. These ranges mirror GetCategoria and
    ''' must be changed together.
    ''' </summary>
    Public Shared Function GetTipiFromCategorie(ByVal categoria As E_CATEGORIA_SUISSE) As List(Of E_TIPO_PONTE_SUISSE)
        On Error Resume Next
        Dim tipi As New List(Of E_TIPO_PONTE_SUISSE)
        Dim suiteValues As Array = [Enum].GetValues(GetType(E_TIPO_PONTE_SUISSE))

        For Each ponte As E_TIPO_PONTE_SUISSE In suiteValues
            Select Case (ponte)
                Case E_TIPO_PONTE_SUISSE._1_1_A1 To E_TIPO_PONTE_SUISSE._1_1_Z3
                    If categoria = E_CATEGORIA_SUISSE._1_1 Then
                        tipi.Add(ponte)
                    End If

                Case E_TIPO_PONTE_SUISSE._1_2_A1 To E_TIPO_PONTE_SUISSE._1_2_Z4
                    If categoria = E_CATEGORIA_SUISSE._1_2 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._1_3_A1 To E_TIPO_PONTE_SUISSE._1_3_Z2
                    If categoria = E_CATEGORIA_SUISSE._1_3 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._2_1_H1 To E_TIPO_PONTE_SUISSE._2_1_I2
                    If categoria = E_CATEGORIA_SUISSE._2_1 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._2_2_U1 To E_TIPO_PONTE_SUISSE._2_2_U2
                    If categoria = E_CATEGORIA_SUISSE._2_2 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._2_3_I1
                    If categoria = E_CATEGORIA_SUISSE._2_3 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._3_1_A1 To E_TIPO_PONTE_SUISSE._3_1_Z4
                    If categoria = E_CATEGORIA_SUISSE._3_1 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._3_2_A1 To E_TIPO_PONTE_SUISSE._3_2_Z2
                    If categoria = E_CATEGORIA_SUISSE._3_2 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._3_3_A1 To E_TIPO_PONTE_SUISSE._3_3_Z2
                    If categoria = E_CATEGORIA_SUISSE._3_3 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._3_4_A1 To E_TIPO_PONTE_SUISSE._3_4_Z11
                    If categoria = E_CATEGORIA_SUISSE._3_4 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._3_5_Z1 To E_TIPO_PONTE_SUISSE._3_5_Z5
                    If categoria = E_CATEGORIA_SUISSE._3_5 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._4_1_A1 To E_TIPO_PONTE_SUISSE._4_2_A2
                    If categoria = E_CATEGORIA_SUISSE._4 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._5_1_A1 To E_TIPO_PONTE_SUISSE._5_3_Z1
                    If categoria = E_CATEGORIA_SUISSE._5 Then
                        tipi.Add(ponte)
                    End If
                Case E_TIPO_PONTE_SUISSE._6_1_U1 To E_TIPO_PONTE_SUISSE._6_1_U4
                    If categoria = E_CATEGORIA_SUISSE._6 Then
                        tipi.Add(ponte)
                    End If
                Case Else

            End Select
        Next
        Return tipi
    End Function
    ''' <summary>
    ''' The image path is the code from GetCodice plus .png, inside the bridge image folder. For
    ''' example, type _4_1_A1 gives 4.1-A1.png.
    ''' </summary>
    Public Function GetImage() As String
        On Error Resume Next
        Dim img As String
        img = GetCodice(Me.TipoPonte)

        img = System.IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti, img & ".png")

        Return img

    End Function
    ''' <summary>
    ''' Resets the field pCondStd and fills it with the standard conditions of the given pillar
    ''' type. It returns that type's adjustments, each built from a description, a value text and a
    ''' number. Types other than U1 and U3 leave pCondStd empty and return an empty list.
    ''' </summary>
    Public Function _6_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)
        On Error Resume Next
        Dim magg As New List(Of MaggiorazionePonteTermicoSvizzero)
        pCondStd = ""

        Select Case ponte
            Case E_TIPO_PONTE_SUISSE._6_1_U1
                pCondStd &= "spessore parete pilastro: 8 mm" & vbCrLf
                pCondStd &= "capitello: no" & vbCrLf
                magg.Add(New MaggiorazionePonteTermicoSvizzero("spessore parete pilastro", "5 mm", -0.04))
                magg.Add(New MaggiorazionePonteTermicoSvizzero("capitello", "cemento armato", 0.01))
            ' Select Case does not fall through, so U2 does nothing here rather than sharing the
            ' U3 branch.
            Case E_TIPO_PONTE_SUISSE._6_1_U2
            Case E_TIPO_PONTE_SUISSE._6_1_U3
                pCondStd &= "spessore parete pilastro: 8 mm" & vbCrLf
                magg.Add(New MaggiorazionePonteTermicoSvizzero("spessore parete pilastro", "5 mm", -0.05))
            Case E_TIPO_PONTE_SUISSE._6_1_U4
        End Select
        Return magg
    End Function


End Class
End Namespace
