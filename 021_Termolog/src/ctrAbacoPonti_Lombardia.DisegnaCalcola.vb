' Turns the chosen thermal-bridge case into a drawing and recalculates the results grid.
' Disegna_ARI, Disegna_COP, Disegna_SOL and Disegna_BAL read the shared pCasoScelto and pPonte,
' build one DXF/BMP path pair, and pass the case to a drawing routine together with the
' thicknesses and an insulation position. They then store the pair in pDXF and pBMP. Calcola
' deletes the old bitmap, calls Registra and then every Calcola_* routine in a fixed order,
' formats the rows those calls leave in gridRisultati, and raises Calcolato. Calcolo_Avvisa
' appends error text to the grid rows whose description it matches.
Imports LibraryEvidenzia
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardo
Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardoDraw
Imports TERMOLOG.Strumenti

Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

    Sub Disegna_ARI(Lpar As Double, liso As Double, Optional lisopil As Double = 0)
        ' Any runtime error moves on to the next statement, so pBMP and pDXF are still set at the
        ' end even if drawing fails.
        On Error Resume Next

        Dim FolderAppoggioTemp As String
        ' Items in the general archive write their images to the program's image folder. All other
        ' items use FolderTemp.
        If isArchivioGenerale() Then
            FolderAppoggioTemp = Programma.Folder_Immagini
        Else
            FolderAppoggioTemp = FolderTemp
        End If

        Dim PathFiltroDxf As String
        Dim PathFiltroBMP As String

        If pPonte IsNot Nothing Then
            ' The file name comes from the bridge Id, so Id 42 gives PonteTermico_42.dxf and
            ' PonteTermico_42.bmp. Without a bridge, both files share the fixed name
            ' PonteTermico_0.
            PathFiltroDxf = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_" & pPonte.Id & ".dxf")
            PathFiltroBMP = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_" & pPonte.Id & ".bmp")
        Else
            PathFiltroDxf = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_0.dxf")
            PathFiltroBMP = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_0.bmp")
        End If

        Select Case pCasoScelto

            Case E_TIPO_PONTE.SE_LPL_1_ARI_PoT_3
                ' Only the DXF path is handed to the drawing routine. The BMP path is just stored
                ' in pBMP. The pillar thickness lisopil reaches only DisegnaPonteTermico_ARI_2.
                DisegnaPonteTermico_ARI_2(pCasoScelto, Lpar, liso, lisopil, PathFiltroDxf)
            Case E_TIPO_PONTE.SE_LPL_1_ARI_IsT_3
                DisegnaPonteTermico_ARI_2(pCasoScelto, Lpar, liso, lisopil, PathFiltroDxf)
            Case E_TIPO_PONTE.SE_LPL_1_ARI_IsT_4
                DisegnaPonteTermico_ARI_2(pCasoScelto, Lpar, liso, lisopil, PathFiltroDxf)

            Case E_TIPO_PONTE.SE_LPL_1_ARI_IsT_5
                ' This case draws with an insulation thickness of 0 whatever liso holds.
                DisegnaPonteTermico_ARI_2(pCasoScelto, Lpar, 0, lisopil, PathFiltroDxf)

            Case E_TIPO_PONTE.SE_LPL_1_ARI_IsT_A1
                DisegnaPonteTermico_ARI_2(pCasoScelto, Lpar, liso, lisopil, PathFiltroDxf)
            Case E_TIPO_PONTE.SE_LPL_1_ARI_IsT_A2
                DisegnaPonteTermico_ARI_2(pCasoScelto, Lpar, liso, lisopil, PathFiltroDxf)
            Case E_TIPO_PONTE.SE_LPL_1_ARI_IsT_B1
                DisegnaPonteTermico_ARI_2(pCasoScelto, Lpar, liso, lisopil, PathFiltroDxf)

            Case E_TIPO_PONTE.SE_LPL_1_ARI_PoT_1P
                ' The "P" cases keep liso but use the overload without lisopil.
                DisegnaPonteTermico_ARI(pCasoScelto, Lpar, liso, PathFiltroDxf)
            Case E_TIPO_PONTE.SE_LPL_1_ARI_PoT_2P
                DisegnaPonteTermico_ARI(pCasoScelto, Lpar, liso, PathFiltroDxf)
            Case E_TIPO_PONTE.SE_LPL_1_ARI_PoT_3P
                DisegnaPonteTermico_ARI(pCasoScelto, Lpar, liso, PathFiltroDxf)


            Case Else
                ' Every other case is drawn with insulation thickness 0 and without lisopil.
                DisegnaPonteTermico_ARI(pCasoScelto, Lpar, 0, PathFiltroDxf)
        End Select

        ' The paths are recorded even when no case matched, so later code always sees the paths of
        ' the current bridge.
        pBMP = PathFiltroBMP
        pDXF = PathFiltroDxf

    End Sub

    Sub Disegna_COP(Lpar As Double, liso As Double, lisotr As Double)
        ' The same folder and file-name rules as Disegna_ARI apply here.
        On Error Resume Next

        Dim FolderAppoggioTemp As String
        If isArchivioGenerale() Then
            FolderAppoggioTemp = Programma.Folder_Immagini
        Else
            FolderAppoggioTemp = FolderTemp
        End If

        Dim PathFiltroDxf As String
        Dim PathFiltroBMP As String

        If pPonte IsNot Nothing Then
            PathFiltroDxf = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_" & pPonte.Id & ".dxf")
            PathFiltroBMP = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_" & pPonte.Id & ".bmp")
        Else
            PathFiltroDxf = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_0.dxf")
            PathFiltroBMP = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_0.bmp")
        End If

        ' The PoT cases pass False as the last argument and the IsT/I1T/I2T cases pass True. The
        ' third-from-last argument sets where the insulation is drawn: SOPRA, CENTRALE or SOTTO.
        ' There is no Case Else, so an unlisted case draws nothing, but pBMP and pDXF are still
        ' updated.
        Select Case pCasoScelto
            Case E_TIPO_PONTE.SE_COP_PoT_3

                DisegnaPonteTermico_COP(pCasoScelto, Lpar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, False)
            Case E_TIPO_PONTE.SE_COP_PoT_5

                DisegnaPonteTermico_COP(pCasoScelto, Lpar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.CENTRALE, PathFiltroDxf, False)
            Case E_TIPO_PONTE.SE_COP_PoT_7

                DisegnaPonteTermico_COP(pCasoScelto, Lpar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOTTO, PathFiltroDxf, False)

            Case E_TIPO_PONTE.SE_COP_PoT_2

                ' PoT_2 forces both liso and lisotr to 0.
                DisegnaPonteTermico_COP(pCasoScelto, Lpar, 0, 0, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, False)

            Case E_TIPO_PONTE.SE_COP_IsT_3

                DisegnaPonteTermico_COP(pCasoScelto, Lpar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, True)
            Case E_TIPO_PONTE.SE_COP_IsT_4

                DisegnaPonteTermico_COP(pCasoScelto, Lpar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.CENTRALE, PathFiltroDxf, True)
            Case E_TIPO_PONTE.SE_COP_I1T_4

                DisegnaPonteTermico_COP(pCasoScelto, Lpar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOTTO, PathFiltroDxf, True)

            Case E_TIPO_PONTE.SE_COP_I2T_4

                ' I2T_4 zeroes only liso and keeps the beam value lisotr.
                DisegnaPonteTermico_COP(pCasoScelto, Lpar, 0, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, True)

            Case E_TIPO_PONTE.SE_COP_IsT_5

                DisegnaPonteTermico_COP(pCasoScelto, Lpar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, True)


            ' All these variants go to DisegnaPonteTermico_COP_2, always with the insulation on
            ' top and the flag True.
            Case E_TIPO_PONTE.SE_COP_IsT_7, E_TIPO_PONTE.SE_COP_IsT_3A, E_TIPO_PONTE.SE_COP_IsT_5A, E_TIPO_PONTE.SE_COP_IsT_7A, E_TIPO_PONTE.SE_COP_I1TA_4, E_TIPO_PONTE.SE_COP_I1TA_5, E_TIPO_PONTE.SE_COP_I1TA_7, E_TIPO_PONTE.SE_COP_I2TA_4, E_TIPO_PONTE.SE_COP_I2TA_5


                DisegnaPonteTermico_COP_2(pCasoScelto, Lpar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, True)

        End Select

        pBMP = PathFiltroBMP
        pDXF = PathFiltroDxf

    End Sub


    Sub Disegna_SOL(LPar As Double, liso As Double, lisotr As Double)
        ' Same folder and naming rules as the other Disegna_* routines.
        On Error Resume Next

        Dim FolderAppoggioTemp As String
        If isArchivioGenerale() Then
            FolderAppoggioTemp = Programma.Folder_Immagini
        Else
            FolderAppoggioTemp = FolderTemp
        End If

        Dim PathFiltroDxf As String
        Dim PathFiltroBMP As String

        If pPonte IsNot Nothing Then
            PathFiltroDxf = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_" & pPonte.Id & ".dxf")
            PathFiltroBMP = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_" & pPonte.Id & ".bmp")
        Else
            PathFiltroDxf = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_0.dxf")
            PathFiltroBMP = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_0.bmp")
        End If

        ' Unlike the COP case, SOL PoT_2 passes liso and lisotr unchanged. Unlisted cases draw
        ' nothing.
        Select Case pCasoScelto
            Case E_TIPO_PONTE.SE_SOL_PoT_3

                DisegnaPonteTermico_SOL(pCasoScelto, LPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, False)
            Case E_TIPO_PONTE.SE_SOL_PoT_5

                DisegnaPonteTermico_SOL(pCasoScelto, LPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.CENTRALE, PathFiltroDxf, False)
            Case E_TIPO_PONTE.SE_SOL_PoT_7

                DisegnaPonteTermico_SOL(pCasoScelto, LPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOTTO, PathFiltroDxf, False)
            Case E_TIPO_PONTE.SE_SOL_PoT_2

                DisegnaPonteTermico_SOL(pCasoScelto, LPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, False)

            Case E_TIPO_PONTE.SE_SOL_IsT_3

                DisegnaPonteTermico_SOL(pCasoScelto, LPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, True)
            Case E_TIPO_PONTE.SE_SOL_IsT_5

                DisegnaPonteTermico_SOL(pCasoScelto, LPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.CENTRALE, PathFiltroDxf, True)
            Case E_TIPO_PONTE.SE_SOL_IsT_7

                DisegnaPonteTermico_SOL(pCasoScelto, LPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOTTO, PathFiltroDxf, True)

        End Select

        pBMP = PathFiltroBMP
        pDXF = PathFiltroDxf

    End Sub

    Sub Disegna_BAL(lPar As Double, liso As Double, lisotr As Double)

        ' Same folder and naming rules as the other Disegna_* routines.
        On Error Resume Next

        Dim FolderAppoggioTemp As String
        If isArchivioGenerale() Then
            FolderAppoggioTemp = Programma.Folder_Immagini
        Else
            FolderAppoggioTemp = FolderTemp
        End If

        Dim PathFiltroDxf As String
        Dim PathFiltroBMP As String

        If pPonte IsNot Nothing Then
            PathFiltroDxf = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_" & pPonte.Id & ".dxf")
            PathFiltroBMP = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_" & pPonte.Id & ".bmp")
        Else
            PathFiltroDxf = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_0.dxf")
            PathFiltroBMP = IO.Path.Combine(FolderAppoggioTemp, "PonteTermico_0.bmp")
        End If

        ' The mapping mirrors SOL: the PoT cases pass False and the IsT cases pass True, with the
        ' position taken from the 3/5/7 suffix. Unlisted cases draw nothing.
        Select Case pCasoScelto
            Case E_TIPO_PONTE.SE_BAL_PoT_3

                DisegnaPonteTermico_BAL(pCasoScelto, lPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, False)
            Case E_TIPO_PONTE.SE_BAL_PoT_5

                DisegnaPonteTermico_BAL(pCasoScelto, lPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.CENTRALE, PathFiltroDxf, False)
            Case E_TIPO_PONTE.SE_BAL_PoT_7

                DisegnaPonteTermico_BAL(pCasoScelto, lPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOTTO, PathFiltroDxf, False)
            Case E_TIPO_PONTE.SE_BAL_PoT_2

                DisegnaPonteTermico_BAL(pCasoScelto, lPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, False)


            Case E_TIPO_PONTE.SE_BAL_IsT_3

                DisegnaPonteTermico_BAL(pCasoScelto, lPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, PathFiltroDxf, True)
            Case E_TIPO_PONTE.SE_BAL_IsT_5

                DisegnaPonteTermico_BAL(pCasoScelto, lPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.CENTRALE, PathFiltroDxf, True)
            Case E_TIPO_PONTE.SE_BAL_IsT_7

                DisegnaPonteTermico_BAL(pCasoScelto, lPar, liso, lisotr, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOTTO, PathFiltroDxf, True)

        End Select

        pBMP = PathFiltroBMP
        pDXF = PathFiltroDxf

    End Sub

    Private Sub Calcola()
        ' Errors are skipped statement by statement, so one failing Calcola_* call does not stop
        ' the grid formatting or the Calcolato event.
        On Error Resume Next

        'Prima di tutto dimensiona le cmb alla stessa lunghezza
        cmbStru1.DropDownWidth = LinkLabel4.Right - cmbStru1.Left
        ' The insulation combo takes the same dropdown width, so both lists line up with the right
        ' edge of LinkLabel4.
        cmbStratoIsolante.DropDownWidth = cmbStru1.DropDownWidth


        ' This exit comes before any clearing, so the grid keeps its old results.
        If pEsci Then Exit Sub


        'Se non c'è isolante esci
        If pPosIsol <> Opaca.E_POSIZIONE_ISOLANTE.NONISOLATA Then
            ' An insulated wall with no insulation layer chosen stops here and leaves the previous
            ' results untouched.
            If cmbStratoIsolante.SelectedIndex = -1 Then Exit Sub
        Else
            'Qui ci va per forza
        End If

        ' Emptying the grid also removes any red warnings that Calcolo_Avvisa added in an earlier
        ' run.
        gridRisultati.RowCount = 0
        ' The previous bitmap for this bridge is deleted before recalculating.
        If IO.File.Exists(pBMP) Then IO.File.Delete(pBMP)


        ' Registra runs before the Calcola_* calls.
        Registra()

        ' BeginUpdate holds back repainting while the Calcola_* routines and the formatting loop
        ' change the grid. It is paired with EndUpdate below.
        gridRisultati.BeginUpdate()

        Calcola_PIL()
        Calcola_ASP()
        Calcola_ASP2()
        Calcola_ARI()
        Calcola_ARI2()
        Calcola_COP()
        Calcola_SOL()
        Calcola_PIN()
        Calcola_BAL()
        Calcola_COM()
        Calcola_DIS()
        Calcola_SER()

        Dim Altezza As Integer = 0
        Dim coloraltturnat As Boolean
        Dim Bordo1 As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        Dim ColoraBordo1 As Boolean
        For r As Integer = 1 To gridRisultati.RowCount
            gridRisultati.RowStyles(r).CellType = "Static"
            ' A row whose value in column 2 is numeric is a result row. Any other row is a heading
            ' between bridge types. The demo substitution comes after this test, so it does not
            ' change how the row is classified.
            If IsNumeric(gridRisultati(r, 2).Text) Then
                'Altezza normale
                gridRisultati.RowHeights(r) = gridRisultati.DefaultRowHeight
                ' This records that a result row was seen, so the next heading row gets a top
                ' border closing off the block above it.
                ColoraBordo1 = True
                If Programma.VersioneDEMO Then gridRisultati(r, 2).Text = "demo"
                gridRisultati(r, 1).Borders.Left = Bordo1
                For c As Integer = 1 To gridRisultati.ColCount
                    gridRisultati(r, c).Borders.Top = Bordo1
                    gridRisultati(r, c).Borders.Right = Bordo1
                Next


                ' The shading starts with False, so the first result row is light grey, the second
                ' plain, and so on. It toggles only on result rows, so headings do not break the
                ' alternation.
                If coloraltturnat = False Then
                    gridRisultati.RowStyles(r).BackColor = Color.FromArgb(245, 245, 245)
                End If
                coloraltturnat = Not coloraltturnat
            Else
                'Passaggio da tipologia a tipologia
                gridRisultati.RowHeights(r) = CInt(gridRisultati.DefaultRowHeight * 1.5)
                gridRisultati(r, 1).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Bottom
                ' Only the first heading after a run of result rows gets a top border. Consecutive
                ' headings get none.
                If ColoraBordo1 Then
                    ColoraBordo1 = False
                    For c As Integer = 1 To gridRisultati.ColCount
                        gridRisultati(r, c).Borders.Top = Bordo1
                    Next
                End If
            End If

            ' The total covers rows 1..RowCount and sets the grid height below, so the grid is
            ' sized to fit its rows without scrolling.
            Altezza += gridRisultati.RowHeights(r)
        Next

        For c As Integer = 1 To gridRisultati.ColCount
            ' Closes the table with a bottom border on the last row.
            gridRisultati(gridRisultati.RowCount, c).Borders.Bottom = Bordo1
        Next

        gridRisultati.Height = Altezza
        ' Column 1 takes whatever width columns 2 and 3 leave free.
        gridRisultati.ColWidths(1) = gridRisultati.Width - gridRisultati.ColWidths(2) - gridRisultati.ColWidths(3)


        gridRisultati.EndUpdate()
        gridRisultati.Refresh()

        ' The event passes the bridge's PsiE and PsII to the container after the grid is ready.
        RaiseEvent Calcolato(pPonte.PsiE, pPonte.PsII)

    End Sub

    Private Sub Calcolo_Avvisa(errore As String)
        On Error Resume Next
        Dim Desc As String = ""
        ' In trial mode, warnings are skipped while NGP is 10 or less.
        If TERMOLOG.Strumenti.Programma.IsProva And TERMOLOG.Strumenti.Programma.NGP <= 10 Then Exit Sub
        ' Messages are split on CR. The LF removal below then strips the remaining half of each
        ' CRLF pair.
        Dim Max() As String = errore.Split(vbCr)
        For i = 0 To Max.Length - 1
            ' The first five replacements collapse doubled names such as "Spil And Spil" into one
            ' name.
            Max(i) = Max(i).Replace("Spil And Spil", " Spil ")
            Max(i) = Max(i).Replace("ltr And ltr", " ltr ")
            Max(i) = Max(i).Replace("lambdaeqv And lambdaeqv", " lambdaeqv ")
            Max(i) = Max(i).Replace("Ustar And Ustar", " Ustar ")
            Max(i) = Max(i).Replace("Upar And Upar", " Upar ")
            ' "Ustar*" is replaced before "Ustar". Otherwise the star would survive and give
            ' "U**".
            Max(i) = Max(i).Replace("Ustar*", "U*")
            Max(i) = Max(i).Replace("Ustar", "U*")
            ' These run in sequence, so "lambdaeqv" becomes "λeqv" and then "λeq".
            Max(i) = Max(i).Replace("lambda", "λ")
            Max(i) = Max(i).Replace("eqv", "eq")
            Max(i) = Max(i).Replace("Ltrave", "LTR")

            ' Every dot in the message, not only those in numbers, becomes the program's decimal
            ' separator.
            Max(i) = Max(i).Replace(".", Programma.Sep_Dec)
            Max(i) = Max(i).Replace(vbLf, "")

            For r As Integer = 1 To gridRisultati.RowCount
                ' The row description is taken from its third character on, skipping the first two
                ' characters of column 1. A shorter text raises an error, which On Error Resume
                ' Next skips.
                Desc = gridRisultati(r, 1).Text.Substring(2)
                ' A prefix match is also a containment match, so in effect this is a
                ' case-insensitive Contains. One message line can mark several rows, and one row
                ' can collect several messages.
                If (Max(i).ToLower.Contains(Desc.ToLower) Or Max(i).ToLower.StartsWith(Desc.ToLower)) Then
                    ' The text is appended, so later message lines are compared against the longer
                    ' description that now includes earlier warnings.
                    gridRisultati(r, 1).Text &= " → " & Max(i)
                    gridRisultati.RowStyles(r).TextColor = Color.Red
                End If
            Next
        Next
    End Sub

End Class
