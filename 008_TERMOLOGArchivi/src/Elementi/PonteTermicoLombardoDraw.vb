' Builds one DXF drawing per call. Each drawing is a cross-section made of bands of material:
' straight bands, L-shaped corners, T-shaped junctions with a slab, or pairs of sloped slabs, each
' with optional hatched insulation strips, dimensions and the two labels "Esterno" and "Interno".
' Each public DisegnaPonteTermico_ sub follows the same path. It multiplies its lengths by 100,
' creates a DxfModel and calls Disegna_CreaLayers. It then adds outlines from the shape helpers,
' hatches made of a pattern helper plus a boundary helper, dimensions styled through CreaStile,
' and the labels, and finally writes the file through DxfWriter.
Imports WW.Cad
Imports WW.Cad.Model
Imports WW.Cad.Base
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Cad.IO
Imports WW.Math

Namespace Elementi
''' <summary>
''' Every member is Shared, so callers use the class without an instance. The tipo argument only
''' selects Select Case branches. A tipo that no branch lists skips that branch and draws nothing
''' there.
''' </summary>
Public Class PonteTermicoLombardoDraw

    ''' <summary>
    ''' Tells where an insulation strip sits across the thickness of a band. The PIL drawing reads
    ''' it vertically: SOPRA is the top face and SOTTO the bottom face. The COP drawing reads it
    ''' horizontally: SOPRA is the left face x and SOTTO the right face x + LPar - Liso. CENTRALE
    ''' centres the strip in both.
    ''' </summary>
    Public Enum E_POSIZIONE_ISOLANTE
        SOPRA
        SOTTO
        CENTRALE
    End Enum

    ''' <summary>
    ''' Shared state read by every drawing sub and by Disegna_CreaLayers, so it must be set before
    ''' the drawing call. When False, dimensions are still built but never added to the model, and
    ''' the dimension layer is created disabled. The PIL drawing also removes that layer before
    ''' writing.
    ''' </summary>
    Public Shared LayerQuoteVisibile As Boolean

    ''' <summary>
    ''' Draws a horizontal band of depth LPar crossed by a central column of width SPil. The band
    ''' can carry a horizontal insulation strip in its two side parts, and the column a vertical
    ''' one. The DXF file is written only when the model passes validation. Everything after the
    ''' scaling works on the scaled values; txth is the scale passed to CreaStile, and only a zero
    ''' value would make it return Nothing.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_PIL(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, SPil As Double, Liso As Double, LisoPil As Double, posisol As PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE, nomeFileDXF As String)
        ' With On Error Resume Next a failing statement, such as a member access on Nothing, is
        ' skipped and the next one runs, so a partly built model can still reach the validation
        ' and write steps.
        On Error Resume Next

        Dim Hext As Double, DeltaS As Double, x As Double, y As Double
        Dim txth As Single
        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath

        txth = 1
        ' The four lengths are multiplied by 100 before any geometry uses them; LPar 0.3 becomes
        ' 30.
        LPar = LPar * 100
        SPil = SPil * 100
        Liso = Liso * 100
        LisoPil = LisoPil * 100


        x = 0
        y = 0

        ' Hext is the overall width of the drawing. A column more than three times as wide as the
        ' band is deep gets twice its width; otherwise the drawing is five column widths wide.
        ' Example: SPil 90 with LPar 30 gives a ratio of exactly 3, which is not above 3, so Hext
        ' = 450. SPil 100 gives 3.33 and Hext = 200.
        If SPil / LPar > 3 Then
            Hext = 2 * SPil
        Else
            Hext = 5 * SPil
        End If

        ' DeltaS is the width of each side part, so that side + column + side = Hext. With Hext
        ' 450 and SPil 90, DeltaS = 180, and the three parts span x from -225 to -45, -45 to 45
        ' and 45 to 225.
        DeltaS = (Hext - SPil) / 2

        ' Spacing used to push dimension lines and labels clear of the outline: one seventh of the
        ' width, about 64.3 for Hext 450.
        Dim Delta_linea As Double = Hext / 7

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Hext)

        ' Disegna_Rettangolo takes the top-left corner and grows downward, so passing y + LPar as
        ' the top places every part between y and y + LPar.
        tavola.Entities.Add(Disegna_Rettangolo(x - Hext / 2, y + LPar, DeltaS, LPar))
        tavola.Entities.Add(Disegna_Rettangolo(x + SPil / 2, y + LPar, DeltaS, LPar))
        tavola.Entities.Add(Disegna_Rettangolo(x - SPil / 2, y + LPar, SPil, LPar))

        ' Each dimension gets its own named style, so alignment and fit settings changed on one
        ' style only affect the dimensions that use that style.
        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Hext, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)

        ' Horizontal dimension of the column width, measured along the top face and placed
        ' Delta_linea above it.
        dim_generica_aligned = Disegna_Quota_Aligned(x - SPil / 2, y + LPar, x + SPil / 2, y + LPar, x, y + LPar + Delta_linea, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        Dim stile1 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Hext, "Quota2")

        If Not stile1 Is Nothing Then tavola.DimensionStyles.Add(stile1)

        stile1.TextAlignment = TextAlignment.MiddleCenter
        ' Vertical dimension of the band depth at the right edge x + Hext/2, from y up to y +
        ' LPar, placed Delta_linea further right.
        dim_generica_aligned = Disegna_Quota_Aligned(x + Hext / 2, y, x + Hext / 2, y + LPar, x + Hext / 2 + Delta_linea, y + LPar, stile1)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        Dim y_isolante_pil As Double
        Dim y_isolante_pil1 As Double
        Dim x_isolante_pil1 As Double
        'Disegno isolante orizzontale
        If Liso > 0 Then

            ' y_isolante_pil is the bottom edge of the strip. With LPar 30 and Liso 10: CENTRALE
            ' gives a strip from 10 to 20, SOPRA from 20 to 30, and SOTTO from 0 to 10.
            Select Case posisol
                Case E_POSIZIONE_ISOLANTE.CENTRALE
                    y_isolante_pil = y + LPar / 2 - Liso / 2
                Case E_POSIZIONE_ISOLANTE.SOPRA
                    y_isolante_pil = y + LPar - Liso
                Case E_POSIZIONE_ISOLANTE.SOTTO
                    y_isolante_pil = y
            End Select

            ' The outline is placed by its top edge (bottom + Liso) and the hatch boundary below
            ' by its bottom edge, because Disegna_BoundaryHatch grows upward from its origin. Both
            ' therefore cover the same area.
            tavola.Entities.Add(Disegna_Rettangolo(x - Hext / 2, y_isolante_pil + Liso, DeltaS, Liso))

            ' The honeycomb cell size follows the strip thickness: a 10-unit strip gives dashes of
            ' 2.5.
            hatch = Disegna_CreaHatchIsolanteHoney(Liso, 0)

            bp = Disegna_BoundaryHatch(x - Hext / 2, y_isolante_pil, DeltaS, Liso)
            hatch.BoundaryPaths.Add(bp)
            ' Layer index 2 is the hatch layer; hatches for outlines and insulation all go there.
            hatch.Layer = tavola.Layers(2)

            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            ' The same strip on the right side part, from SPil/2 to Hext/2. The column itself gets
            ' no horizontal strip, so the band's insulation is interrupted where the column
            ' crosses it.
            tavola.Entities.Add(Disegna_Rettangolo(x + SPil / 2, y_isolante_pil + Liso, DeltaS, Liso))

            hatch = Disegna_CreaHatchIsolanteHoney(Liso, 0)

            bp = Disegna_BoundaryHatch(x + SPil / 2, y_isolante_pil, DeltaS, Liso)
            hatch.BoundaryPaths.Add(bp)
            hatch.Layer = tavola.Layers(2)

            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            Dim stile_Ltot_iso As DxfDimensionStyle = CreaStile(tavola, txth, 15, Hext, "Quota3")

            If Not stile_Ltot_iso Is Nothing Then tavola.DimensionStyles.Add(stile_Ltot_iso)

            stile_Ltot_iso.TextAlignment = TextAlignment.MiddleRight
            ' Vertical dimension of the strip thickness at the left edge, placed Delta_linea
            ' outside the drawing.
            dim_generica_aligned = Disegna_Quota_Aligned(x - Hext / 2, y_isolante_pil, x - Hext / 2, y_isolante_pil + Liso, x - Hext / 2 - Delta_linea, y + Liso, stile_Ltot_iso)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        'Disegno isolante verticale
        If LisoPil > 0 Then
            ' For PIL_005 and PIL_007 the insulation fills the top LisoPil of the column and the
            ' cross-hatched remainder starts at y. For PIL_006 and PIL_008 the insulation sits at
            ' the bottom and the remainder starts at LisoPil. Despite its name, x_isolante_pil1
            ' holds that bottom y. Example with LPar 30 and LisoPil 8: PIL_005 gives insulation
            ' from 22 to 30 and cross hatch from 0 to 22.
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.PIL_005, PonteTermicoLombardo.E_TIPO_PONTE.PIL_007
                    y_isolante_pil1 = y + LPar - LisoPil
                    x_isolante_pil1 = y
                Case PonteTermicoLombardo.E_TIPO_PONTE.PIL_006, PonteTermicoLombardo.E_TIPO_PONTE.PIL_008
                    y_isolante_pil1 = y
                    x_isolante_pil1 = y + LisoPil
            End Select

            tavola.Entities.Add(Disegna_Rettangolo(x - SPil / 2, y_isolante_pil1 + LisoPil, SPil, LisoPil))
            ' Disegna_CreaHatchIsolante delegates to the honeycomb builder, so this strip looks
            ' the same as the horizontal ones.
            hatch = Disegna_CreaHatchIsolante(LisoPil, 0)
            bp = Disegna_BoundaryHatch(x - SPil / 2, y_isolante_pil1, SPil, LisoPil)
            hatch.BoundaryPaths.Add(bp)
            hatch.Layer = tavola.Layers(2)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            ' The cross hatch spacing follows LPar, not the height of the region it fills, so all
            ' cross-hatched areas in one drawing share the same spacing.
            hatch = Disegna_CreaHatchCross(LPar)
            bp = Disegna_BoundaryHatch(x - SPil / 2, x_isolante_pil1, SPil, LPar - LisoPil)
            hatch.BoundaryPaths.Add(bp)
            hatch.Layer = tavola.Layers(2)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

        Else
            ' With no vertical insulation, the whole column from y to y + LPar is cross hatched.
            hatch = Disegna_CreaHatchCross(LPar)
            bp = Disegna_BoundaryHatch(x - SPil / 2, y, SPil, LPar)
            hatch.BoundaryPaths.Add(bp)
            hatch.Layer = tavola.Layers(2)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

        End If

        ' Labels are centred on x, two spacings above the top face and two spacings below the
        ' bottom face. They use text height Hext/15 and the style and layer that
        ' Disegna_CreaLayers created.
        tavola.Entities.Add(Disegna_Testo("Esterno", x, y + LPar + Delta_linea * 2, Hext / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x, y - Delta_linea * 2, Hext / 15, tavola.TextStyles(0), tavola.Layers(3)))

        ' The dimension layer is removed by index only when dimensions were kept out. Indexes
        ' after 1 shift down afterwards, so no code below this line may address Layers(2) or
        ' Layers(3).
        If LayerQuoteVisibile = False Then tavola.Layers.RemoveAt(1)

        Dim messaggi(0) As DxfMessage 'Oggetto errore di WW.Net

        ' Validate fills messaggi with the problems it finds. The file is written only when
        ' validation succeeds, so an invalid model produces no file from this call.
        Dim esit As Boolean = tavola.Validate(messaggi)

        If esit = True Then
            DxfWriter.Write(nomeFileDXF, tavola, False)
        End If

    End Sub

    ''' <summary>
    ''' Draws an L-shaped corner of thickness LPar with arms Lfin = 5·LPar long. It can be lined by
    ''' an L-shaped insulation strip whose position depends on tipo. The file is written without
    ''' validation.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_ASP(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, nomeFileDXF As String)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath
        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100

        x = 0
        y = 0
        ' Arm length and spacing: LPar 30 gives Lfin 150 and DeltaS 30.
        Lfin = 5 * LPar
        DeltaS = Lfin / 5

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        ' Disegna_L1 puts the outer corner at its origin, with one arm along the top and one down
        ' the left side. Passing -Lfin/2 for both coordinates centres the L's bounding square on
        ' the origin.
        tavola.Entities.Add(Disegna_L1(x - Lfin / 2, y - Lfin / 2, Lfin, LPar))

        ' From here on (x, y) is the outer corner of the L, at the top-left of its bounding
        ' square, and every later coordinate is relative to it.
        x = x - Lfin / 2
        y = y - Lfin / 2

        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)
        ' Dimension of the horizontal arm thickness at its free end x + Lfin, placed DeltaS to the
        ' right.
        dim_generica_aligned = Disegna_Quota_Aligned(x + Lfin, y, x + Lfin, y - LPar, x + Lfin + DeltaS, y - LPar / 2, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        stile.TextAlignment = TextAlignment.MiddleCenter
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        If Liso > 0 Then
            Dim X_isolante, y_isolante As Double

            Dim ErroreQuota As DxfPolyline2D
            Select Case tipo
                ' For ASP_010 the strip's corner is moved inward by (LPar - Liso)/2 on both axes,
                ' and the arms are shortened by the same amount so they still end at x + Lfin and
                ' y - Lfin. With LPar 30 and Liso 10 the corner sits at (x + 10, y - 10) and the
                ' arms are 140 long.
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_010
                    X_isolante = x + (LPar - Liso) / 2
                    y_isolante = y - LPar / 2 + Liso / 2

                    ErroreQuota = Disegna_L1(x + (LPar - Liso) / 2, y_isolante, Lfin - (LPar - Liso) / 2, Liso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_008
                    ' For ASP_008 the strip follows the outer faces: its corner is the wall's
                    ' corner and its arms are full length.
                    X_isolante = x
                    y_isolante = y

                    ErroreQuota = Disegna_L1(x, y_isolante, Lfin, Liso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_009
                    ' For ASP_009 the strip follows the inner faces: its corner is inset by LPar -
                    ' Liso. With LPar 30 and Liso 10 it sits at (x + 20, y - 20) with arms 130
                    ' long.
                    X_isolante = x + LPar - Liso
                    y_isolante = y - LPar + Liso

                    ErroreQuota = Disegna_L1(x + LPar - Liso, y_isolante, Lfin - LPar + Liso, Liso)
            End Select

            tavola.Entities.Add(ErroreQuota)
            hatch = Disegna_CreaHatchIsolante(Liso, 0)
            hatch.Layer = tavola.Layers(2)
            ' Indices 0 to 3 of the L1 outline give the horizontal arm, cut along the 45-degree
            ' line through the inner corner. Indices 3 to 5 plus the closing vertex 0 give the
            ' vertical arm. The two hatches, at 0 and 90 degrees, therefore meet along that
            ' diagonal.
            bp = Disegna_BoundaryHatchL(ErroreQuota, 0, 3)
            hatch.BoundaryPaths.Add(bp)

            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            hatch = Disegna_CreaHatchIsolante(Liso, 90)
            hatch.Layer = tavola.Layers(2)
            bp = Disegna_BoundaryHatchL(ErroreQuota, 3, 5)

            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            Dim stile1 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota2")

            If Not stile1 Is Nothing Then tavola.DimensionStyles.Add(stile1)
            stile1.TextInsideExtensions = False
            ' Dimension of the insulation thickness at the bottom end of the vertical arm, y -
            ' Lfin, from X_isolante to X_isolante + Liso.
            dim_generica_aligned = Disegna_Quota_Aligned(X_isolante, y - Lfin, X_isolante + Liso, y - Lfin, X_isolante + DeltaS / 2, y - Lfin - DeltaS, stile1)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing

        End If

        ' "Esterno" sits outside the outer corner and "Interno" beyond the inside of the far end
        ' of the vertical arm. The height Lfin/15 is 10 for LPar 30.
        tavola.Entities.Add(Disegna_Testo("Esterno", x - DeltaS, y, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin + DeltaS, y - Lfin, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)
    End Sub

    ''' <summary>
    ''' Draws a corner made of a horizontal arm, a vertical arm and a square corner block of side
    ''' LPar. An L of thickness lisopil lines the block's top and left sides, and the rest of the
    ''' block is cross hatched. Strips of thickness Liso may run along both arms. Here (x, y) is the
    ''' top-left of the block.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_ASP_2(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, lisopil As Double, nomeFileDXF As String)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath
        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        lisopil = lisopil * 100
        x = 0
        y = 0
        Lfin = 5 * LPar
        DeltaS = Lfin / 5

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        ' Inner part of the corner block. With LPar 30 and lisopil 5 it spans from (5, -5) to (30,
        ' -30), a 25 × 25 square.
        tavola.Entities.Add(Disegna_Rettangolo(x + lisopil, y - lisopil, LPar - lisopil, LPar - lisopil))

        ' The horizontal arm runs from x + LPar to x + Lfin between y and y - LPar. The vertical
        ' arm below runs from y - LPar down to y - Lfin. Neither arm overlaps the block.
        tavola.Entities.Add(Disegna_Rettangolo(x + LPar, y, Lfin - LPar, LPar))
        tavola.Entities.Add(Disegna_Rettangolo(x, y - LPar, LPar, Lfin - LPar))


        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)
        dim_generica_aligned = Disegna_Quota_Aligned(x + Lfin, y, x + Lfin, y - LPar, x + Lfin + DeltaS, y - LPar / 2, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        stile.TextAlignment = TextAlignment.MiddleCenter
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        ' Aligned dimension across the diagonal of the inner square, from its top-left to its
        ' bottom-right corner.
        dim_generica_aligned = Disegna_Quota_Aligned(x + lisopil, y - lisopil, x + LPar, y - LPar, x + DeltaS, y + DeltaS, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        hatch = Disegna_CreaHatchCross(LPar)
        hatch.Layer = tavola.Layers(2)

        ' The boundary origin is the bottom-left, y - lisopil - (LPar - lisopil) = y - LPar. In
        ' the example it covers y from -30 to -5, matching the outline of the inner square.
        bp = Disegna_BoundaryHatch(x + lisopil, y - lisopil - (LPar - lisopil), LPar - lisopil, (LPar - lisopil))

        hatch.BoundaryPaths.Add(bp)
        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing

        Dim X_isolante, y_isolante As Double
        ' ASP_004 never gets arm strips, even when Liso is positive.
        If Liso > 0 And Not tipo = PonteTermicoLombardo.E_TIPO_PONTE.ASP_004 Then
            Select Case tipo
                ' y_isolante is the top edge of the horizontal strip and X_isolante the left edge
                ' of the vertical one. ASP_003/007 centre both in the arm, ASP_001/005 use the
                ' outer faces and ASP_002/006 the inner faces.
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_003, PonteTermicoLombardo.E_TIPO_PONTE.ASP_007
                    X_isolante = x + LPar / 2 - Liso / 2
                    y_isolante = y - LPar / 2 + Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_001, PonteTermicoLombardo.E_TIPO_PONTE.ASP_005
                    X_isolante = x
                    y_isolante = y
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_002, PonteTermicoLombardo.E_TIPO_PONTE.ASP_006
                    X_isolante = x + LPar - Liso
                    y_isolante = y - LPar + Liso
            End Select

            ' Both strips start at the block's edge (x + LPar or y - LPar), so they stop at the
            ' corner block instead of crossing it.
            tavola.Entities.Add(Disegna_Rettangolo(x + LPar, y_isolante, Lfin - LPar, Liso))
            tavola.Entities.Add(Disegna_Rettangolo(X_isolante, y - LPar, Liso, Lfin - LPar))

            hatch = Disegna_CreaHatchIsolante(Liso, 0)
            hatch.Layer = tavola.Layers(2)

            ' y_isolante - Liso is the strip's bottom edge, because the boundary grows upward
            ' while the outline above grows downward from y_isolante.
            bp = Disegna_BoundaryHatch(x + LPar, y_isolante - Liso, Lfin - LPar, Liso)

            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            hatch = Disegna_CreaHatchIsolante(Liso, 90)
            hatch.Layer = tavola.Layers(2)

            bp = Disegna_BoundaryHatch(X_isolante, y - Lfin, Liso, Lfin - LPar)

            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            Dim stile1 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota2")

            If Not stile1 Is Nothing Then tavola.DimensionStyles.Add(stile1)
            stile1.TextInsideExtensions = False

            ' Linear dimension of the vertical strip thickness at the arm's bottom end, placed
            ' DeltaS below it.
            dim_generica_aligned = Disegna_Quota_Lineare(X_isolante, y - Lfin, X_isolante + Liso, y - Lfin, X_isolante + Liso / 2, y - Lfin - DeltaS, stile1)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        If Not lisopil = 0 Then
            Dim x_isolante1, y_isolante1 As Double
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_003, PonteTermicoLombardo.E_TIPO_PONTE.ASP_007
                    x_isolante1 = x + LPar / 2 - lisopil / 2
                    y_isolante1 = y - LPar / 2 + lisopil / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_001, PonteTermicoLombardo.E_TIPO_PONTE.ASP_005
                    x_isolante1 = x
                    y_isolante1 = y
                Case PonteTermicoLombardo.E_TIPO_PONTE.ASP_002, PonteTermicoLombardo.E_TIPO_PONTE.ASP_006
                    x_isolante1 = x + LPar - lisopil
                    y_isolante1 = y - LPar + lisopil
            End Select

            ' Disegna_L3 uses the same vertex order as Disegna_L1. Indices 0 to 3 and 3 to 5
            ' therefore split it along the corner diagonal, and the two arms get 0 and 90 degree
            ' hatches.
            Dim poligono As DxfPolyline2D = Disegna_L3(x, y, LPar, lisopil)
            tavola.Entities.Add(poligono)

            hatch = Disegna_CreaHatchIsolante(lisopil, 0)
            hatch.Layer = tavola.Layers(2)
            bp = Disegna_BoundaryHatchL(poligono, 0, 3)

            hatch.BoundaryPaths.Add(bp)

            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            hatch = Disegna_CreaHatchIsolante(lisopil, 90)
            hatch.Layer = tavola.Layers(2)

            bp = Disegna_BoundaryHatchL(poligono, 3, 5)

            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)
            hatch = Nothing
            bp = Nothing

            Dim stile2 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")

            If Not stile2 Is Nothing Then tavola.DimensionStyles.Add(stile2)
            stile2.TextInsideExtensions = True

            ' Aligned dimension from the inner square's top-left corner to the block's outer
            ' corner, the diagonal span of the lisopil lining.
            dim_generica_aligned = Disegna_Quota_Aligned(x + lisopil, y - lisopil, x, y, x - DeltaS, y - DeltaS, stile)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x - DeltaS, y + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin + DeltaS, y - Lfin, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)

    End Sub

    ''' <summary>
    ''' Draws an L whose outer corner is at the bottom right. The horizontal arm runs along the
    ''' bottom from x to x + Lfin and the vertical arm rises on the right, both LPar thick. An
    ''' optional L-shaped strip of thickness Liso follows it.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_ARI(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, nomeFileDXF As String)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath
        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        x = 0
        y = 0
        Lfin = 5 * LPar
        DeltaS = Lfin / 5

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        ' Disegna_L2 puts its origin at the free end of the bottom arm, so the outer corner is at
        ' (x + Lfin, y) and the vertical arm reaches y + Lfin.
        tavola.Entities.Add(Disegna_L2(x, y, Lfin, LPar))

        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)
        stile.TextAlignment = TextAlignment.MiddleCenter
        ' Horizontal dimension of the vertical arm's thickness at its top end y + Lfin, placed
        ' DeltaS above.
        dim_generica_aligned = Disegna_Quota_Lineare(x + Lfin - LPar, y + Lfin, x + Lfin, y + Lfin, x + Lfin - LPar / 2, y + Lfin + DeltaS, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        If Liso > 0 Then
            Dim y_isolante As Double
            Dim ErrorePolSup As DxfPolyline2D

            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_010
                    ' For ARI_010 the strip is centred in the arms. Shortening the strip's arms by
                    ' (LPar - Liso)/2 moves its corner inward by that amount. With LPar 30 and
                    ' Liso 10 the strip runs from y + 10 to y + 20 and its corner sits at x + 140.
                    y_isolante = y + LPar / 2 - Liso / 2
                    ErrorePolSup = Disegna_L2(x, y_isolante, Lfin - (LPar - Liso) / 2, Liso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_009
                    ' For ARI_009 the strip follows the inner faces: it starts LPar - Liso up and
                    ' its arms are shortened by the same amount.
                    y_isolante = y + LPar - Liso
                    ErrorePolSup = Disegna_L2(x, y_isolante, Lfin - LPar + Liso, Liso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_008
                    ' For ARI_008 the strip follows the outer faces with full-length arms.
                    y_isolante = y
                    ErrorePolSup = Disegna_L2(x, y_isolante, Lfin, Liso)

            End Select
            tavola.Entities.Add(ErrorePolSup)

            hatch = Disegna_CreaHatchIsolante(Liso, 0)
            hatch.Layer = tavola.Layers(2)

            ' With the L2 vertex order, indices 0 to 3 would not outline one arm. The path is
            ' therefore rebuilt from vertices 0, 1, 4 and 5, which give the bottom arm cut along
            ' the corner diagonal.
            bp = Disegna_BoundaryHatchL(ErrorePolSup, 0, 3)
            bp.PolylineData.Vertices.Clear()

            bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(ErrorePolSup.Vertices(0).X, ErrorePolSup.Vertices(0).Y))
            bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(ErrorePolSup.Vertices(1).X, ErrorePolSup.Vertices(1).Y))
            bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(ErrorePolSup.Vertices(4).X, ErrorePolSup.Vertices(4).Y))
            bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(ErrorePolSup.Vertices(5).X, ErrorePolSup.Vertices(5).Y))
            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            hatch = Disegna_CreaHatchIsolante(Liso, 90)
            hatch.Layer = tavola.Layers(2)

            ' Vertices 1 to 4 give the vertical arm cut along the same diagonal. Index 4 is not
            ' the last vertex, so no closing vertex 0 is appended.
            bp = Disegna_BoundaryHatchL(ErrorePolSup, 1, 4)

            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            Dim stile1 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota2")

            If Not stile1 Is Nothing Then tavola.DimensionStyles.Add(stile1)
            stile1.TextOutsideExtensions = True

            stile1.TextAlignment = TextAlignment.MiddleRight
            ' Vertical dimension of the strip thickness at the free end x, placed DeltaS to the
            ' left, with its text right-aligned.
            dim_generica_aligned = Disegna_Quota_Aligned(x, y_isolante, x, y_isolante + Liso, x - DeltaS, y_isolante - Liso / 2, stile1)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing

        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x - DeltaS, y + Lfin, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin + DeltaS, y, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)
    End Sub

    ''' <summary>
    ''' Draws a horizontal band at the top and a vertical band below its left end, with a slab of
    ''' height H1 in the lower part of the top band, starting lisoTr in from the left. Optional
    ''' extras are an L-shaped lining of thickness lisoTr (or a cross-hatched strip), and a vertical
    ''' strip of thickness Liso placed by posisol in the vertical band. The file is written without
    ''' validation.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_COP(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, lisoTr As Double, posisol As PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE, ByRef nomeFileDXF As String, Optional CoperturaIsolata As Boolean = False)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath

        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        lisoTr = lisoTr * 100
        x = 0
        y = 0
        Lfin = 5 * LPar
        DeltaS = Lfin / 5
        ' Slab length and height from the band depth: LPar 30 gives ltot1 45 and H1 18, with Lfin
        ' 150 and DeltaS 30.
        Dim ltot1 As Double = LPar * 1.5
        Dim H1 As Double = LPar * 0.6

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        ' Top band across the full width, from y down to y - LPar.
        tavola.Entities.Add(Disegna_Rettangolo(x, y, Lfin, LPar))

        ' Slab outline with top y - LPar + H1 and bottom y - LPar. In the example it spans y - 12
        ' to y - 30 and x from lisoTr to lisoTr + 45.
        tavola.Entities.Add(Disegna_Rettangolo(x + lisoTr, y - LPar + H1, ltot1, H1))
        ' Vertical band of width LPar from y - LPar down to y - Lfin.
        tavola.Entities.Add(Disegna_Rettangolo(x, y - LPar, LPar, Lfin - LPar))

        ' YISO defaults to half the part of the band above the slab, (30 - 18)/2 = 6 in the
        ' example. It becomes lisoTr when that is positive, and it sets the height of the top
        ' strip and the dimension spacing below.
        Dim YISO As Double = (LPar - H1) / 2
        If lisoTr > 0 Then YISO = lisoTr

        If lisoTr > 0 Then
            If CoperturaIsolata = True Then
                ' Disegna_L5 lines the top face over the full width Lfin and the left face down
                ' LPar, both lisoTr thick. Its indices 0 to 3 and 3 to 5 split it along the corner
                ' diagonal for the 0 and 90 degree hatches.
                Dim Dim_Ris_cop_iso As DxfPolyline2D = Disegna_L5(x, y, LPar, Lfin, lisoTr)
                tavola.Entities.Add(Dim_Ris_cop_iso)

                hatch = Disegna_CreaHatchIsolante(lisoTr, 0)
                hatch.Layer = tavola.Layers(2)

                bp = Disegna_BoundaryHatchL(Dim_Ris_cop_iso, 0, 3)

                hatch.BoundaryPaths.Add(bp)
                tavola.Entities.Add(hatch)

                hatch = Nothing
                bp = Nothing

                hatch = Disegna_CreaHatchIsolante(lisoTr, 90)
                hatch.Layer = tavola.Layers(2)

                bp = Disegna_BoundaryHatchL(Dim_Ris_cop_iso, 3, 5)

                hatch.BoundaryPaths.Add(bp)
                tavola.Entities.Add(hatch)

                hatch = Nothing
                bp = Nothing

                Dim stile_r_cop_iso As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")
                If Not stile_r_cop_iso Is Nothing Then tavola.DimensionStyles.Add(stile_r_cop_iso)

                stile_r_cop_iso.TextInsideExtensions = False
                stile_r_cop_iso.TextAlignment = TextAlignment.MiddleCenter

                stile_r_cop_iso.TextAboveDimensionLine = True
                stile_r_cop_iso.ArrowsTextFit = ArrowsTextFitType.Both

                ' Dimension of lisoTr along the top face, from x + lisoTr back to x, placed two
                ' YISO spacings below.
                dim_generica_aligned = Disegna_Quota_Aligned(x + lisoTr, y, x, y, x, y - YISO * 2, stile_r_cop_iso)
                dim_generica_aligned.Layer = tavola.Layers(1)
                If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
                dim_generica_aligned = Nothing
            End If
        Else
            If CoperturaIsolata = True Then
                ' Without lisoTr, the covered variant adds a cross-hatched strip YISO high across
                ' the top of the band instead of the insulation L.
                tavola.Entities.Add(Disegna_Rettangolo(x, y, Lfin, YISO))
                hatch = Disegna_CreaHatchCross(LPar)
                hatch.Layer = tavola.Layers(2)

                bp = Disegna_BoundaryHatch(x, y - YISO, Lfin, YISO)

                hatch.BoundaryPaths.Add(bp)
                tavola.Entities.Add(hatch)

                hatch = Nothing
                bp = Nothing
            End If
        End If

        Dim stile4 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota2")

        If Not stile4 Is Nothing Then tavola.DimensionStyles.Add(stile4)
        stile4.TextAlignment = TextAlignment.BottomLeft


        stile4.ArrowsTextFit = ArrowsTextFitType.Text
        ' Linear dimension of the vertical band width at its bottom end y - Lfin, placed DeltaS
        ' below.
        dim_generica_aligned = Disegna_Quota_Lineare(x, y - Lfin, x + LPar, y - Lfin, x + LPar / 2, y - Lfin - DeltaS, stile4)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        hatch = Disegna_CreaHatchCross(LPar)
        hatch.Layer = tavola.Layers(2)

        ' Hatch boundary for the slab. Its origin y - LPar is the slab's bottom, matching the
        ' outline drawn with top y - LPar + H1.
        bp = Disegna_BoundaryHatch(x + lisoTr, y - LPar, ltot1, H1)

        hatch.BoundaryPaths.Add(bp)
        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing

        Dim stile5 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")

        If Not stile5 Is Nothing Then tavola.DimensionStyles.Add(stile5)
        stile5.TextInsideExtensions = False
        stile5.TextAlignment = TextAlignment.MiddleCenter

        stile5.TextAboveDimensionLine = True
        stile5.ArrowsTextFit = ArrowsTextFitType.Both
        ' Dimension of the band depth LPar measured along the top face at the left end, placed
        ' DeltaS above.
        dim_generica_aligned = Disegna_Quota_Aligned(x, y, x + LPar, y, x + LPar / 2, y + DeltaS, stile5)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        'Disegno isolante orizzontale
        Dim y_isolante_cop As Double
        If Liso > 0 Then
            ' y_isolante_cop holds an x coordinate, the left edge of a vertical strip in the
            ' vertical band. SOPRA puts it at x, SOTTO at x + LPar - Liso, and CENTRALE centres
            ' it. With LPar 30 and Liso 10 these are 0, 20 and 10.
            Select Case posisol
                Case E_POSIZIONE_ISOLANTE.CENTRALE
                    y_isolante_cop = x + LPar / 2 - Liso / 2
                Case E_POSIZIONE_ISOLANTE.SOPRA
                    y_isolante_cop = x
                Case E_POSIZIONE_ISOLANTE.SOTTO
                    y_isolante_cop = x + LPar - Liso
            End Select

            ' The strip starts at y - LPar, the bottom of the top band, and runs down to y - Lfin.
            ' Its hatch boundary below therefore starts at y - Lfin.
            tavola.Entities.Add(Disegna_Rettangolo(y_isolante_cop, y - LPar, Liso, Lfin - LPar))

            hatch = Disegna_CreaHatchIsolante(Liso, 90)
            hatch.Layer = tavola.Layers(2)

            bp = Disegna_BoundaryHatch(y_isolante_cop, y - Lfin, Liso, Lfin - LPar)
            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            Dim stile_r_iso As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota4")

            If Not stile_r_iso Is Nothing Then tavola.DimensionStyles.Add(stile_r_iso)
            stile_r_iso.TextInsideExtensions = False
            stile_r_iso.TextAlignment = TextAlignment.MiddleCenter

            stile_r_iso.TextAboveDimensionLine = True

            stile_r_iso.ArrowsTextFit = ArrowsTextFitType.Both

            ' Dimension of the strip thickness halfway down the vertical band; its dimension line
            ' location equals the first point.
            dim_generica_aligned = Disegna_Quota_Aligned(y_isolante_cop, y - Lfin / 2, y_isolante_cop + Liso, y - Lfin / 2, y_isolante_cop, y - Lfin / 2, stile_r_iso)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x - DeltaS, y + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin, y - Lfin, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)
    End Sub

    ''' <summary>
    ''' Draws a T-shaped outline: a vertical column of width LPar and height Lfin, with an arm of
    ''' thickness LPar reaching to x + Lfin. A slab of height H1 sits across the column at the arm's
    ''' level, placed by tipo. Vertical strips of thickness Liso, and for some tipi a horizontal
    ''' strip above the arm, are hatched in place.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_COP_2(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, lisoTr As Double, posisol As PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE, ByRef nomeFileDXF As String, Optional CoperturaIsolata As Boolean = False)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath

        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        lisoTr = lisoTr * 100
        x = 0
        y = 0

        Dim poli As DxfPolyline2D

        Lfin = 5 * LPar
        DeltaS = Lfin / 5

        Dim ltot1 As Double = LPar * 1.5
        Dim H1 As Double = LPar * 0.6

        ' With LPar 30: Lfin 150, Lingresso 45, Inizio 75 and Differenza 12. The column height
        ' Lingresso + LPar + Inizio always adds up to Lfin (45 + 30 + 75 = 150).
        Dim Lingresso As Double = Lfin / 2 - LPar

        Dim Inizio As Double = Lfin / 2

        Dim Differenza As Double = LPar - H1


        Dim offfset As Double = (LPar - H1) / 2

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        ' Disegna_COP builds the T outline. Lingresso is the column length above the arm and
        ' Inizio the length below it.
        poli = Disegna_COP(x, y, LPar, Lfin, Lingresso, Inizio)

        tavola.Entities.Add(poli)
        ' Band across the top Differenza of the arm. The slab drawn next fills the remaining H1,
        ' down to the arm's bottom at y - Lingresso - LPar.
        tavola.Entities.Add(Disegna_Rettangolo(x + LPar, y - Lingresso, Lfin - LPar, Differenza))

        hatch = Disegna_CreaHatchCross(LPar)
        hatch.Layer = tavola.Layers(2)

        ' The slab's left edge depends on tipo. COP_010/011 start at lisoTr, COP_014/015 just
        ' right of a centred strip (LPar/2 + Liso/2), and the others at x. Each outline is matched
        ' by a boundary whose bottom-left origin is one H1 lower.
        Select Case tipo
            Case PonteTermicoLombardo.E_TIPO_PONTE.COP_010, PonteTermicoLombardo.E_TIPO_PONTE.COP_011
                tavola.Entities.Add(Disegna_Rettangolo(x + lisoTr, y - Lingresso - Differenza, ltot1, H1))
                bp = Disegna_BoundaryHatch(x + lisoTr, y - Lingresso - Differenza - H1, ltot1, H1)
            Case PonteTermicoLombardo.E_TIPO_PONTE.COP_012, PonteTermicoLombardo.E_TIPO_PONTE.COP_013
                tavola.Entities.Add(Disegna_Rettangolo(x, y - Lingresso - Differenza, ltot1, H1))
                bp = Disegna_BoundaryHatch(x, y - Lingresso - Differenza - H1, ltot1, H1)
            Case PonteTermicoLombardo.E_TIPO_PONTE.COP_014, PonteTermicoLombardo.E_TIPO_PONTE.COP_015
                tavola.Entities.Add(Disegna_Rettangolo(x + LPar / 2 + Liso / 2, y - Lingresso - Differenza, ltot1, H1))
                bp = Disegna_BoundaryHatch(x + LPar / 2 + Liso / 2, y - Lingresso - Differenza - H1, ltot1, H1)
            Case PonteTermicoLombardo.E_TIPO_PONTE.COP_016, PonteTermicoLombardo.E_TIPO_PONTE.COP_017, PonteTermicoLombardo.E_TIPO_PONTE.COP_018
                tavola.Entities.Add(Disegna_Rettangolo(x, y - Lingresso - Differenza, ltot1, H1))
                bp = Disegna_BoundaryHatch(x, y - Lingresso - Differenza - H1, ltot1, H1)
        End Select

        hatch.BoundaryPaths.Add(bp)
        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing

        Dim stile1 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile1 Is Nothing Then tavola.DimensionStyles.Add(stile1)

        stile1.TextAlignment = TextAlignment.BottomLeft
        stile1.ArrowsTextFit = ArrowsTextFitType.Text

        ' Linear dimension of the column width at y - Lingresso - Inizio, placed LPar + DeltaS
        ' further down.
        dim_generica_aligned = Disegna_Quota_Lineare(x, y - Lingresso - Inizio, x + LPar, y - Lingresso - Inizio, x + LPar / 2, y - Lingresso - Inizio - LPar - DeltaS, stile1)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        Dim stile2 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota2")

        If Not stile2 Is Nothing Then tavola.DimensionStyles.Add(stile2)

        stile2.TextInsideExtensions = False
        stile2.TextAlignment = TextAlignment.MiddleCenter

        stile2.TextAboveDimensionLine = True

        stile2.ArrowsTextFit = ArrowsTextFitType.Both
        ' Dimension of the column width LPar along the top face, placed DeltaS above.
        dim_generica_aligned = Disegna_Quota_Aligned(x, y, x + LPar, y, x + LPar / 2, y + DeltaS, stile2)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        ' X_error_quota is the left edge of the vertical strip, used by the thickness dimension.
        ' It stays at x for tipi that do not set it.
        If Liso > 0 Then
            Dim X_error_quota As Single = x
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.COP_010
                    ' COP_010 lines the left face over the full column height, Lingresso + Inizio
                    ' + LPar = Lfin.
                    Disegna_Rettangolo(tavola, x, y, Liso, Lingresso + Inizio + LPar, True, 90)
                Case PonteTermicoLombardo.E_TIPO_PONTE.COP_011
                    Disegna_Rettangolo(tavola, x, y, Liso, Lingresso + Inizio + LPar, True, 90)
                    ' The horizontal strip's top is Liso above the arm's top face, so it lies on
                    ' top of the arm rather than inside it.
                    Disegna_Rettangolo(tavola, x + LPar, y - Lingresso + Liso, Lfin - LPar, Liso, True, 0)
                Case PonteTermicoLombardo.E_TIPO_PONTE.COP_012
                    ' Centred strip in two pieces that stop at the slab. The upper piece ends at y
                    ' - Lingresso - Differenza, the slab's top, and the lower piece starts at y -
                    ' Lingresso - LPar, the slab's bottom. In the example these are y - 57 and y -
                    ' 75.
                    Disegna_Rettangolo(tavola, x + LPar / 2 - Liso / 2, y, Liso, Lingresso + (LPar - H1), True, 90)
                    Disegna_Rettangolo(tavola, x + LPar / 2 - Liso / 2, y - Lingresso - LPar, Liso, Inizio, True, 90)
                    X_error_quota = x + LPar / 2 - Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.COP_013
                    Disegna_Rettangolo(tavola, x + LPar / 2 - Liso / 2, y, Liso, Lingresso + (LPar - H1), True, 90)
                    Disegna_Rettangolo(tavola, x + LPar / 2 - Liso / 2, y - Lingresso - LPar, Liso, Inizio, True, 90)
                    Disegna_Rettangolo(tavola, x + LPar, y - Lingresso + Liso, Lfin - LPar, Liso, True, 0)
                    X_error_quota = x + LPar / 2 - Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.COP_014
                    ' COP_014 uses an uninterrupted centred strip 2·Inizio = Lfin high, since its
                    ' slab starts to the right of the strip.
                    Disegna_Rettangolo(tavola, x + LPar / 2 - Liso / 2, y, Liso, Inizio + Inizio, True, 90)
                    X_error_quota = x + LPar / 2 - Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.COP_015
                    Disegna_Rettangolo(tavola, x + LPar / 2 - Liso / 2, y, Liso, Inizio + Inizio, True, 90)
                    Disegna_Rettangolo(tavola, x + LPar, y - Lingresso + Liso, Lfin - LPar, Liso, True, 0)
                    X_error_quota = x + LPar / 2 - Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.COP_017
                    ' COP_017 and COP_018 use the same two-piece split on the inner face x + LPar
                    ' - Liso.
                    Disegna_Rettangolo(tavola, x + LPar - Liso, y, Liso, Lingresso + (LPar - H1), True, 90)
                    Disegna_Rettangolo(tavola, x + LPar - Liso, y - Lingresso - LPar, Liso, Inizio, True, 90)
                    X_error_quota = x + LPar - Liso
                Case PonteTermicoLombardo.E_TIPO_PONTE.COP_018
                    Disegna_Rettangolo(tavola, x + LPar - Liso, y, Liso, Lingresso + (LPar - H1), True, 90)
                    Disegna_Rettangolo(tavola, x + LPar - Liso, y - Lingresso - LPar, Liso, Inizio, True, 90)
                    Disegna_Rettangolo(tavola, x + LPar, y - Lingresso + Liso, Lfin - LPar, Liso, True, 0)
                    X_error_quota = x + LPar - Liso
            End Select

            Dim stile_Ltot_iso As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")

            If Not stile_Ltot_iso Is Nothing Then tavola.DimensionStyles.Add(stile_Ltot_iso)
            stile_Ltot_iso.TextInsideExtensions = False
            stile_Ltot_iso.TextAlignment = TextAlignment.MiddleCenter

            stile_Ltot_iso.TextAboveDimensionLine = True

            stile_Ltot_iso.ArrowsTextFit = ArrowsTextFitType.Both

            ' Dimension of the strip thickness at mid-height of the arm.
            dim_generica_aligned = Disegna_Quota_Aligned(X_error_quota, y - (Lingresso + Inizio) + LPar / 2, X_error_quota + Liso, y - (Lingresso + Inizio) + LPar / 2, X_error_quota, y - (Lingresso + Inizio) + LPar / 2, stile_Ltot_iso)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x - DeltaS, y + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin, y - (Lingresso + Inizio), Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)
    End Sub

    ''' <summary>
    ''' Draws the same T outline as COP_2 with the slab at the arm's level. For tipi other than
    ''' SOL_001 to SOL_004 the slab is shortened by lisoTr, and that gap at the left is filled with
    ''' a vertical insulation piece. Vertical strips of thickness Liso are interrupted by the slab.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_SOL(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, lisoTr As Double, posisol As PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE, ByRef nomeFileDXF As String, Optional CoperturaIsolata As Boolean = False)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath

        Dim txth As Single

        Dim x As Double, y As Double, offset As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        lisoTr = lisoTr * 100
        x = 0
        y = 0

        Dim poli As DxfPolyline2D

        Lfin = 5 * LPar
        DeltaS = Lfin / 5

        Dim ltot1 As Double = LPar * 1.5
        Dim H1 As Double = LPar * 0.6

        Dim Lingresso As Double = Lfin / 2 - LPar

        Dim Inizio As Double = Lfin / 2

        Dim Differenza As Double = LPar - H1

        Dim offfset As Double = (LPar - H1) / 2

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        poli = Disegna_COP(x, y, LPar, Lfin, Lingresso, Inizio)

        tavola.Entities.Add(poli)
        tavola.Entities.Add(Disegna_Rettangolo(x + LPar, y - Lingresso, Lfin - LPar, Differenza))

        hatch = Disegna_CreaHatchCross(LPar)
        hatch.Layer = tavola.Layers(2)

        Select Case tipo
            ' SOL_001 to SOL_004 use a full slab from x; all other tipi take the Case Else path.
            Case PonteTermicoLombardo.E_TIPO_PONTE.SOL_001, PonteTermicoLombardo.E_TIPO_PONTE.SOL_002, PonteTermicoLombardo.E_TIPO_PONTE.SOL_003, PonteTermicoLombardo.E_TIPO_PONTE.SOL_004
                tavola.Entities.Add(Disegna_Rettangolo(x, y - Lingresso - Differenza, ltot1, H1))
                bp = Disegna_BoundaryHatch(x, y - Lingresso - Differenza - H1, ltot1, H1)
            Case Else
                ' The slab starts at x + lisoTr and is shortened by lisoTr, so its right end stays
                ' at x + ltot1.
                tavola.Entities.Add(Disegna_Rettangolo(x + lisoTr, y - Lingresso - Differenza, ltot1 - lisoTr, H1))
                bp = Disegna_BoundaryHatch(x + lisoTr, y - Lingresso - Differenza - H1, ltot1 - lisoTr, H1)
                ' Insulation piece of width lisoTr and height H1 at the slab's left end, filling
                ' the gap from x to x + lisoTr.
                Disegna_Rettangolo(tavola, x, y - Lingresso - Differenza, lisoTr, H1, True, 90)

                Dim stile_spess_iso_tra As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")
                If Not stile_spess_iso_tra Is Nothing Then tavola.DimensionStyles.Add(stile_spess_iso_tra)
                stile_spess_iso_tra.TextAboveDimensionLine = True
                stile_spess_iso_tra.ArrowsTextFit = ArrowsTextFitType.Both
                stile_spess_iso_tra.TextInsideExtensions = False
                ' Dimension of lisoTr at the slab's top edge, placed DeltaS to the left.
                dim_generica_aligned = Disegna_Quota_Aligned(x + lisoTr, y - Lingresso - Differenza, x, y - Lingresso - Differenza, x - DeltaS, y - Lingresso - Differenza - H1 / 2, stile_spess_iso_tra)
                dim_generica_aligned.Layer = tavola.Layers(1)
                If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
                dim_generica_aligned = Nothing
        End Select

        hatch.BoundaryPaths.Add(bp)
        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing

        Dim stile1 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile1 Is Nothing Then tavola.DimensionStyles.Add(stile1)
        dim_generica_aligned = Disegna_Quota_Aligned(x, y, x + LPar, y, x + LPar / 2, y + DeltaS, stile1)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        If Liso > 0 Then
            Dim X_error_quota As Single = x
            ' Strip position by tipo: SOL_001 and SOL_005 at the left face x, SOL_002 and SOL_007
            ' at the inner face x + LPar - Liso, SOL_003 and SOL_006 centred. Tipi not listed keep
            ' x.
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.SOL_001
                Case PonteTermicoLombardo.E_TIPO_PONTE.SOL_002
                    X_error_quota = x + LPar - Liso
                Case PonteTermicoLombardo.E_TIPO_PONTE.SOL_003
                    X_error_quota = x + LPar / 2 - Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.SOL_005
                    X_error_quota = x
                Case PonteTermicoLombardo.E_TIPO_PONTE.SOL_006
                    X_error_quota = x + LPar / 2 - Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.SOL_007
                    X_error_quota = x + LPar - Liso
            End Select

            ' Upper piece from y down to the slab's top, Lingresso + Differenza, and lower piece
            ' from the slab's bottom y - Lingresso - LPar down Inizio. The strip stops at the
            ' slab.
            Disegna_Rettangolo(tavola, X_error_quota, y, Liso, Lingresso + Differenza, True, 90)
            Disegna_Rettangolo(tavola, X_error_quota, y - Lingresso - LPar, Liso, Inizio, True, 90)

            Dim stile_Ltot_iso As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")
            If Not stile_Ltot_iso Is Nothing Then tavola.DimensionStyles.Add(stile_Ltot_iso)
            stile_Ltot_iso.TextInsideExtensions = False
            ' Dimension of the strip thickness at the column's bottom y - Lfin, placed DeltaS
            ' below.
            dim_generica_aligned = Disegna_Quota_Aligned(X_error_quota, y - Lfin, X_error_quota + Liso, y - Lfin, X_error_quota, y - Lfin - DeltaS, stile_Ltot_iso)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x - DeltaS, y + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin, y - (Lingresso + Inizio + offset), Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)
    End Sub

    ''' <summary>
    ''' Draws two wall pieces of width LPar, one above and one below a gap of height H1. A slab of
    ''' the same height passes through the gap and projects to the left, and an inner slab and strip
    ''' lie on the right. Optional insulation includes wall strips interrupted by the slab and, for
    ''' some tipi, strips on the projecting slab.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_BAL(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, lisoTr As Double, posisol As PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE, ByRef nomeFileDXF As String, Optional CoperturaIsolata As Boolean = False)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath

        Dim txth As Single

        Dim x As Double, y As Double, offset As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        lisoTr = lisoTr * 100
        x = 0
        y = 0

        ' Wider proportions than the other drawings. With LPar 30: Lfin 180, ltot1 120, H1 21, and
        ' Lingresso = Inizio = 60.
        Lfin = 6 * LPar
        DeltaS = Lfin / 5

        Dim ltot1 As Double = LPar * 4
        Dim H1 As Double = LPar * 0.7

        Dim Lingresso As Double = Lfin / 2 - LPar

        Dim Inizio As Double = Lingresso

        Dim Differenza As Double = LPar - H1

        Dim offfset As Double = (LPar - H1) / 2

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)
        ' Upper wall from y down to y - 60, and lower wall from y - 81 down to y - 141 in the
        ' example. The 21-unit gap between them is the slab height H1.
        tavola.Entities.Add(Disegna_Rettangolo(x, y, LPar, Lingresso))
        tavola.Entities.Add(Disegna_Rettangolo(x, y - Lingresso - H1, LPar, Inizio))
        ' Inner slab on the right, starting 1.5·LPar = 45 from x and spanning Lfin/2 = 90, at the
        ' height of the gap.
        tavola.Entities.Add(Disegna_Rettangolo(x + LPar + 0.5 * LPar, y - Lingresso, Lfin / 2, H1))
        ' Thin band of height LPar - H1 = 9 above the inner slab, from x + LPar rightward.
        tavola.Entities.Add(Disegna_Rettangolo(x + LPar, y - Lingresso + (LPar - H1), Lfin / 2 + 0.5 * LPar, LPar - H1))
        ' Projecting slab from x - (ltot1 - 1.5·LPar) = -75 to +45. It crosses the wall gap and
        ' meets the inner slab at 45.
        tavola.Entities.Add(Disegna_Rettangolo(x - (ltot1 - LPar * 1.5), y - Lingresso, ltot1, H1))

        hatch = Disegna_CreaHatchCross(LPar)
        hatch.Layer = tavola.Layers(2)

        bp = Disegna_BoundaryHatch(x - (ltot1 - LPar * 1.5), y - Lingresso - H1, ltot1, H1)
        hatch.BoundaryPaths.Add(bp)
        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing

        Dim stile1 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile1 Is Nothing Then tavola.DimensionStyles.Add(stile1)

        stile1.TextAlignment = TextAlignment.BottomLeft
        stile1.ArrowsTextFit = ArrowsTextFitType.Text
        ' Linear dimension of the wall width at the lower wall's bottom, y - Lingresso - Inizio -
        ' H1.
        dim_generica_aligned = Disegna_Quota_Lineare(x, y - Lingresso - Inizio - H1, x + LPar, y - Lingresso - Inizio - H1, x + LPar / 2, y - Lingresso - Inizio - LPar - DeltaS, stile1)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        Dim stile2 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota2")

        If Not stile2 Is Nothing Then tavola.DimensionStyles.Add(stile2)

        stile2.TextInsideExtensions = False
        stile2.TextAlignment = TextAlignment.MiddleCenter

        stile2.TextAboveDimensionLine = True

        stile2.ArrowsTextFit = ArrowsTextFitType.Both
        dim_generica_aligned = Disegna_Quota_Aligned(x, y, x + LPar, y, x + LPar / 2, y + DeltaS, stile2)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        If Liso > 0 Then
            Dim X_error_quota As Single = x
            ' The wall-strip position follows tipo: BAL_001 and BAL_005 at x, BAL_002 at the inner
            ' face, BAL_003 centred. BAL_006 and BAL_007 keep x.
            Select Case tipo

                Case PonteTermicoLombardo.E_TIPO_PONTE.BAL_001
                Case PonteTermicoLombardo.E_TIPO_PONTE.BAL_002
                    X_error_quota = x + LPar - Liso
                Case PonteTermicoLombardo.E_TIPO_PONTE.BAL_003
                    X_error_quota = x + LPar / 2 - Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.BAL_005
                    X_error_quota = x

                    ' Strip of thickness lisoTr on top of the projecting part of the slab. It runs
                    ' from the slab's left end to x, with its bottom on the slab's top face.
                    Disegna_Rettangolo(tavola, x - (ltot1 - 1.5 * LPar), y - Lingresso + lisoTr, ltot1 - 1.5 * LPar, lisoTr, True, 0)
                    Dim stile_spess_iso_tra5 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")
                    If Not stile_spess_iso_tra5 Is Nothing Then tavola.DimensionStyles.Add(stile_spess_iso_tra5)
                    stile_spess_iso_tra5.TextInsideExtensions = False
                    stile_spess_iso_tra5.TextAlignment = TextAlignment.MiddleRight
                    stile_spess_iso_tra5.TextAboveDimensionLine = True
                    ' Vertical dimension of lisoTr far to the left at X_error_quota - ltot1, from
                    ' the strip's top down to the slab's top.
                    dim_generica_aligned = Disegna_Quota_Aligned(X_error_quota - ltot1, y - Lingresso + lisoTr, X_error_quota - ltot1, y - Lingresso, X_error_quota - ltot1, y - Lingresso - H1, stile_spess_iso_tra5)
                    dim_generica_aligned.Layer = tavola.Layers(1)
                    If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
                    dim_generica_aligned = Nothing

                Case PonteTermicoLombardo.E_TIPO_PONTE.BAL_006, PonteTermicoLombardo.E_TIPO_PONTE.BAL_007
                    Disegna_Rettangolo(tavola, x - (ltot1 - 1.5 * LPar), y - Lingresso + lisoTr, ltot1 - 1.5 * LPar, lisoTr, True, 0)
                    ' The second strip hangs under the slab: its top is the slab's bottom face y -
                    ' Lingresso - H1.
                    Disegna_Rettangolo(tavola, x - (ltot1 - 1.5 * LPar), y - Lingresso - H1, ltot1 - 1.5 * LPar, lisoTr, True, 0)
                    If tipo = PonteTermicoLombardo.E_TIPO_PONTE.BAL_006 Then
                        ' BAL_006 also caps the slab's free end with a vertical strip. Its height
                        ' H1 + 2·lisoTr covers the slab plus both strips.
                        Disegna_Rettangolo(tavola, x - (ltot1 - 1.5 * LPar) - lisoTr, y - Lingresso + lisoTr, lisoTr, H1 + 2 * lisoTr, True, 90)
                    End If
                    Dim stile_spess_iso_tra6 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")
                    If Not stile_spess_iso_tra6 Is Nothing Then tavola.DimensionStyles.Add(stile_spess_iso_tra6)
                    stile_spess_iso_tra6.TextInsideExtensions = False
                    stile_spess_iso_tra6.TextAlignment = TextAlignment.MiddleRight
                    dim_generica_aligned = Disegna_Quota_Aligned(X_error_quota - ltot1, y - Lingresso + lisoTr, X_error_quota - ltot1, y - Lingresso, X_error_quota - ltot1, y - Lingresso - H1, stile_spess_iso_tra6)
                    dim_generica_aligned.Layer = tavola.Layers(1)
                    If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
                    dim_generica_aligned = Nothing

            End Select

            ' Wall strips above and below the slab. They leave the gap of height H1 open, so the
            ' slab is not cut.
            Disegna_Rettangolo(tavola, X_error_quota, y, Liso, Lingresso, True, 90)
            Disegna_Rettangolo(tavola, X_error_quota, y - Lingresso - H1, Liso, Inizio, True, 90)

            Dim stile_Ltot_iso As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")

            If Not stile_Ltot_iso Is Nothing Then tavola.DimensionStyles.Add(stile_Ltot_iso)
            stile_Ltot_iso.TextInsideExtensions = False
            stile_Ltot_iso.ArrowsTextFit = ArrowsTextFitType.Both

            ' Dimension of the wall strip thickness along the top face, placed DeltaS above.
            dim_generica_aligned = Disegna_Quota_Aligned(X_error_quota, y, X_error_quota + Liso, y, X_error_quota, y + DeltaS, stile_Ltot_iso)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        ' Two "Esterno" labels on the left and two "Interno" labels on the right, one pair above
        ' the slab and one below.
        tavola.Entities.Add(Disegna_Testo("Esterno", x - ltot1 / 2, y - Lingresso / 2, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Esterno", x - ltot1 / 2, y - (Lingresso + Inizio + offset), Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin, y - (Lingresso + Inizio + offset), Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin, y - Lingresso / 2, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)

    End Sub

    ''' <summary>
    ''' Draws a vertical band of width LPar and height Lfin, with a horizontal element of depth lpin
    ''' crossing it at mid-height and reaching Lfin to the right. Optional vertical strips of
    ''' thickness Liso line the band.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_PIN(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, lpin As Double, ByRef nomeFileDXF As String)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned

        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        lpin = lpin * 100

        x = 0
        y = 0

        ' The drawing size follows the larger of LPar and lpin, so a deep element still fits. LPar
        ' 30 and lpin 40 give Lfin 200.
        Lfin = 5 * Math.Max(LPar, lpin)
        DeltaS = Lfin / 5

        Dim ltot1 As Double = LPar * 1.5
        Dim H1 As Double = LPar * 0.6

        Dim Lingresso As Double = Lfin / 2 - LPar

        Dim Inizio As Double = Lfin / 2

        Dim Differenza As Double = LPar - H1

        Dim offfset As Double = (LPar - H1) / 2

        Dim tavola As New DxfModel(DxfVersion.Dxf15)
        Disegna_CreaLayers(tavola, Lfin)

        tavola.Entities.Add(Disegna_Rettangolo(x, y, LPar, Lfin))


        ' For PIN_002 the element starts at the inner strip's face x + LPar - Liso. Otherwise it
        ' starts at the band's right face. Its top is at y - Lfin/2 + lpin/2, which centres it
        ' vertically.
        If tipo = PonteTermicoLombardo.E_TIPO_PONTE.PIN_002 Then
            tavola.Entities.Add(Disegna_Rettangolo(x + LPar - Liso, y - Lfin / 2 + lpin / 2, Lfin, lpin))
        Else
            tavola.Entities.Add(Disegna_Rettangolo(x + LPar, y - Lfin / 2 + lpin / 2, Lfin, lpin))

        End If

        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)

        stile.TextAlignment = TextAlignment.BottomLeft
        stile.ArrowsTextFit = ArrowsTextFitType.Text
        dim_generica_aligned = Disegna_Quota_Lineare(x, y, x + LPar, y, x + LPar / 2, y + DeltaS, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        Dim stile2 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")

        If Not stile2 Is Nothing Then tavola.DimensionStyles.Add(stile2)

        stile2.TextAlignment = TextAlignment.MiddleCenter
        ' Vertical dimension of lpin at x + LPar + Lfin, centred on y - Lfin/2, placed DeltaS to
        ' the right.
        dim_generica_aligned = Disegna_Quota_Aligned(x + LPar + Lfin, y - Lfin / 2 - lpin / 2, x + LPar + Lfin, y - Lfin / 2 + lpin / 2, x + LPar + Lfin + DeltaS, y - Lfin / 2, stile2)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        ' PIN_004 never gets strips.
        If Liso > 0 And Not tipo = PonteTermicoLombardo.E_TIPO_PONTE.PIN_004 Then
            Dim X_error_quota As Single = x
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.PIN_001
                    Disegna_Rettangolo(tavola, X_error_quota, y, Liso, Lfin, True, 90)
                Case PonteTermicoLombardo.E_TIPO_PONTE.PIN_002
                    ' PIN_002's inner strip is split around the element. With Lfin 150 and lpin
                    ' 20, the pieces run from y down to y - 65 and from y - 85 down to y - 150.
                    X_error_quota = x + LPar - Liso

                    Disegna_Rettangolo(tavola, X_error_quota, y, Liso, Lfin / 2 - lpin / 2, True, 90)
                    Disegna_Rettangolo(tavola, X_error_quota, y - Lfin / 2 - lpin / 2, Liso, Lfin / 2 - lpin / 2, True, 90)
                Case PonteTermicoLombardo.E_TIPO_PONTE.PIN_003
                    X_error_quota = x + LPar / 2 - Liso / 2
                    Disegna_Rettangolo(tavola, X_error_quota, y, Liso, Lfin, True, 90)

            End Select

            Dim stile_Ltot_iso As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")

            If Not stile_Ltot_iso Is Nothing Then tavola.DimensionStyles.Add(stile_Ltot_iso)
            stile_Ltot_iso.TextInsideExtensions = False
            dim_generica_aligned = Disegna_Quota_Aligned(X_error_quota, y - Lfin, X_error_quota + Liso, y - Lfin, X_error_quota, y - Lfin - DeltaS, stile_Ltot_iso)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x - DeltaS, y + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin, y - Lfin, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)

    End Sub

    ''' <summary>
    ''' Draws a horizontal band of depth LPar and length Lfin. At its right end sits an element Ltel
    ''' high and 0.8·Ltel wide, aligned by tipo to the band's middle, top or bottom. Optional strips
    ''' of thickness Liso run along the band, or form an L that wraps under or over the element.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_SER(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Ltel As Double, Liso As Double, ByRef nomeFileDXF As String)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned

        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        Ltel = Ltel * 100

        x = 0
        y = 0

        ' The drawing size follows the larger of LPar and Ltel.
        Lfin = 5 * Math.Max(LPar, Ltel)
        DeltaS = Lfin / 5

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        tavola.Entities.Add(Disegna_Rettangolo(x, y, Lfin, LPar))
        ' A local Single starts at 0. For tipi other than SER_005/011/017 the element therefore
        ' sits directly at x + Lfin.
        Dim IngLoc As Single

        Select Case tipo
            Case PonteTermicoLombardo.E_TIPO_PONTE.SER_005, PonteTermicoLombardo.E_TIPO_PONTE.SER_011, PonteTermicoLombardo.E_TIPO_PONTE.SER_017
                ' For SER_005, SER_011 and SER_017 an extra band length of 1.3·Ltel is added
                ' before the element.
                IngLoc = Ltel * 1.3
                tavola.Entities.Add(Disegna_Rettangolo(x + Lfin, y, IngLoc, LPar))
        End Select

        Select Case tipo
            ' SER_001 to SER_006 centre the element on the band depth, SER_007 to SER_012 align
            ' its top with y, and SER_013 to SER_018 align its bottom with y - LPar.
            Case PonteTermicoLombardo.E_TIPO_PONTE.SER_001, PonteTermicoLombardo.E_TIPO_PONTE.SER_002, PonteTermicoLombardo.E_TIPO_PONTE.SER_003, PonteTermicoLombardo.E_TIPO_PONTE.SER_004, PonteTermicoLombardo.E_TIPO_PONTE.SER_005, PonteTermicoLombardo.E_TIPO_PONTE.SER_006
                tavola.Entities.Add(Disegna_Rettangolo(x + Lfin + IngLoc, y - LPar / 2 + Ltel / 2, Ltel * 0.8, Ltel))
            Case PonteTermicoLombardo.E_TIPO_PONTE.SER_007, PonteTermicoLombardo.E_TIPO_PONTE.SER_008, PonteTermicoLombardo.E_TIPO_PONTE.SER_009, PonteTermicoLombardo.E_TIPO_PONTE.SER_010, PonteTermicoLombardo.E_TIPO_PONTE.SER_011, PonteTermicoLombardo.E_TIPO_PONTE.SER_012
                tavola.Entities.Add(Disegna_Rettangolo(x + Lfin + IngLoc, y, Ltel * 0.8, Ltel))
            Case PonteTermicoLombardo.E_TIPO_PONTE.SER_013, PonteTermicoLombardo.E_TIPO_PONTE.SER_014, PonteTermicoLombardo.E_TIPO_PONTE.SER_015, PonteTermicoLombardo.E_TIPO_PONTE.SER_016, PonteTermicoLombardo.E_TIPO_PONTE.SER_017, PonteTermicoLombardo.E_TIPO_PONTE.SER_018
                tavola.Entities.Add(Disegna_Rettangolo(x + Lfin + IngLoc, y - LPar + Ltel, Ltel * 0.8, Ltel))

        End Select

        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)
        stile.TextAlignment = TextAlignment.BottomLeft
        ' Vertical dimension of LPar at the band's left end, placed 1.5·DeltaS to the left.
        dim_generica_aligned = Disegna_Quota_Aligned(x, y, x, y - LPar, x - DeltaS * 1.5, y + LPar / 2, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        ' Linear dimension of Ltel. Its points use the centred position for every tipo.
        dim_generica_aligned = Disegna_Quota_Lineare(x + Lfin + IngLoc + LPar / 2, y - LPar / 2 + Ltel / 2, x + Lfin + IngLoc + LPar / 2, y - LPar / 2 - Ltel / 2, x + Lfin + IngLoc + LPar / 2, y + LPar / 2, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        ' SER_006, SER_012 and SER_018 never get strips.
        If Liso > 0 And Not (tipo = PonteTermicoLombardo.E_TIPO_PONTE.SER_006 Or tipo = PonteTermicoLombardo.E_TIPO_PONTE.SER_012 Or tipo = PonteTermicoLombardo.E_TIPO_PONTE.SER_018) Then
            Dim n1 As Single
            ' n_Y tracks the top edge of the horizontal strip for the thickness dimension. n1 puts
            ' the dimension line three quarters of DeltaS left of the band.
            Dim n_Y As Single = y
            n1 = x - DeltaS * 3 / 4

            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_001, PonteTermicoLombardo.E_TIPO_PONTE.SER_007, PonteTermicoLombardo.E_TIPO_PONTE.SER_013
                    Disegna_Rettangolo(tavola, x, y, Lfin, Liso, True, 0)
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_002, PonteTermicoLombardo.E_TIPO_PONTE.SER_008, PonteTermicoLombardo.E_TIPO_PONTE.SER_014
                    Disegna_Rettangolo(tavola, x, y - LPar + Liso, Lfin, Liso, True, 0)
                    n_Y = y - (LPar - Liso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_004, PonteTermicoLombardo.E_TIPO_PONTE.SER_005, PonteTermicoLombardo.E_TIPO_PONTE.SER_010, PonteTermicoLombardo.E_TIPO_PONTE.SER_011, PonteTermicoLombardo.E_TIPO_PONTE.SER_016, PonteTermicoLombardo.E_TIPO_PONTE.SER_017
                    Disegna_Rettangolo(tavola, x, y - (LPar - Liso) / 2, Lfin, Liso, True, 0)
                    n_Y = y - (LPar - Liso) / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_003
                    ' An L with its corner at the band's bottom right: a strip along the bottom
                    ' face and a rising leg (LPar - Ltel)/2 high. The leg reaches the underside of
                    ' the centred element. Disegna_L6 adds the outline and both hatches itself, so
                    ' the return value is not used here.
                    Disegna_L6(tavola, x + Lfin, y - LPar, Lfin, (LPar - Ltel) / 2, Liso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_009
                    ' For the top-aligned element the leg is LPar - Ltel high, the whole distance
                    ' from the bottom face to the element.
                    Disegna_L6(tavola, x + Lfin, y - LPar, Lfin, LPar - Ltel, Liso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_015
                    ' Disegna_L7 hangs its leg down from the top face and adds only the hatches,
                    ' so the caller adds the outline it returns.
                    tavola.Entities.Add(Disegna_L7(tavola, x + Lfin, y, Lfin, LPar - Ltel, Liso))
            End Select


            Dim stile_Ltot_iso As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")

            If Not stile_Ltot_iso Is Nothing Then tavola.DimensionStyles.Add(stile_Ltot_iso)
            stile_Ltot_iso.TextInsideExtensions = False
            stile_Ltot_iso.TextAlignment = TextAlignment.MiddleCenter

            stile_Ltot_iso.TextAboveDimensionLine = True

            stile_Ltot_iso.ArrowsTextFit = ArrowsTextFitType.Both

            ' The dimension points depend on tipo. For SER_003 and SER_009, n_Y stays y, so the
            ' dimension spans the bottom strip from y - (LPar - Liso) to y - LPar.
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_001, PonteTermicoLombardo.E_TIPO_PONTE.SER_007, PonteTermicoLombardo.E_TIPO_PONTE.SER_013
                    dim_generica_aligned = Disegna_Quota_Aligned(x, n_Y - Liso, x, n_Y, n1, n_Y + Liso / 2, stile_Ltot_iso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_002, PonteTermicoLombardo.E_TIPO_PONTE.SER_008, PonteTermicoLombardo.E_TIPO_PONTE.SER_014
                    dim_generica_aligned = Disegna_Quota_Aligned(x, n_Y, x, n_Y - Liso, n1, n_Y + Liso / 2, stile_Ltot_iso)
                Case PonteTermicoLombardo.E_TIPO_PONTE.SER_004, PonteTermicoLombardo.E_TIPO_PONTE.SER_005, PonteTermicoLombardo.E_TIPO_PONTE.SER_010, PonteTermicoLombardo.E_TIPO_PONTE.SER_011, PonteTermicoLombardo.E_TIPO_PONTE.SER_016, PonteTermicoLombardo.E_TIPO_PONTE.SER_017
                    dim_generica_aligned = Disegna_Quota_Aligned(x, n_Y, x, n_Y - Liso, n1, n_Y + Liso / 2, stile_Ltot_iso)
                Case (PonteTermicoLombardo.E_TIPO_PONTE.SER_003)
                    dim_generica_aligned = Disegna_Quota_Aligned(x, n_Y - (LPar - Liso), x, n_Y - LPar, n1, n_Y + Liso / 2, stile_Ltot_iso)
                Case (PonteTermicoLombardo.E_TIPO_PONTE.SER_009)
                    dim_generica_aligned = Disegna_Quota_Aligned(x, n_Y - (LPar - Liso), x, n_Y - LPar, n1, n_Y + Liso / 2, stile_Ltot_iso)
                Case (PonteTermicoLombardo.E_TIPO_PONTE.SER_015)
                    dim_generica_aligned = Disegna_Quota_Aligned(x, n_Y - Liso, x, n_Y, n1, n_Y + Liso / 2, stile_Ltot_iso)
            End Select
            dim_generica_aligned.Layer = tavola.Layers(1)
            If Not dim_generica_aligned Is Nothing Then
                If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            End If
            dim_generica_aligned = Nothing
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x + Lfin / 2, y + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + Lfin / 2, y - DeltaS - LPar, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)

    End Sub

    ''' <summary>
    ''' Draws two slabs of thickness LPar meeting at an apex at the origin, each Lfin = 2·LPar long
    ''' and sloped by alfa degrees. Positive alfa makes the free ends higher than the apex. An
    ''' insulation layer of the same shape can lie on top (COM_001) or underneath (COM_002).
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_COM(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, alfa As Double, ByRef nomeFileDXF As String)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim dim_generica_angular As DxfDimension.Radial

        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath

        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        x = 0
        y = 0

        Dim poli As DxfPolyline2D

        Lfin = 2 * LPar
        DeltaS = Lfin / 5

        Dim ltot1 As Double = LPar * 1.5
        Dim H1 As Double = LPar * 0.6

        Dim Lingresso As Double = Lfin / 2 - LPar

        Dim Inizio As Double = Lfin / 2

        Dim Differenza As Double = LPar - H1

        Dim offfset As Double = (LPar - H1) / 2

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        ' Vertices 0 to 3 of Disegna_COM form the right slab and 3 to 5 plus vertex 0 the left
        ' slab. The dimensions and hatches below use those indices.
        poli = Disegna_COM(x, y, LPar, Lfin, alfa)

        tavola.Entities.Add(poli)
        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)
        stile.TextAlignment = TextAlignment.BottomLeft
        stile.ArrowsTextFit = ArrowsTextFitType.Text
        ' Aligned dimension of the slab thickness across the right slab's free end, from vertex 2
        ' to vertex 1.
        dim_generica_aligned = Disegna_Quota_Aligned(poli.Vertices(2).X, poli.Vertices(2).Y, poli.Vertices(1).X, poli.Vertices(1).Y, x + Lfin, y + Lfin, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        ' Radial dimension between vertices 5 and 4 at the left free end. Its text is replaced
        ' below, so the measured value is not what the drawing shows.
        dim_generica_angular = Disegna_Quota_Angolo(poli.Vertices(5).X, poli.Vertices(5).Y, poli.Vertices(4).X, poli.Vertices(4).Y, stile)
        stile.AngularUnit = AngularUnit.Gradians
        dim_generica_angular.Layer = tavola.Layers(1)
        ' Format with "0" rounds to a whole number: alfa 30.4 shows as "α = 30".
        dim_generica_angular.Text = "α = " & Format(alfa, "0")
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_angular)
        dim_generica_angular = Nothing

        If Liso > 0 Then
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.COM_001
                    ' The insulation is lifted so its top meets the slab's top. The vertical
                    ' thickness at the apex is thickness/cos α, so the offset is (LPar - Liso)/cos
                    ' α. Its length is reduced by X_iso·sin α so both end faces line up. Example
                    ' with LPar 30, Liso 10, α 30°: X_iso ≈ 23.09 and the length is 60 - 11.55 ≈
                    ' 48.45.
                    Dim X_iso As Double = (LPar - Liso) / Math.Cos(alfa * Math.PI / 180)
                    poli = Disegna_COM(x, y + X_iso, Liso, Lfin - X_iso * Math.Sin(alfa * Math.PI / 180), alfa)
                    tavola.Entities.Add(poli)

                    ' The right slab is hatched at alfa and the left at -alfa, so the honeycomb
                    ' follows each slope.
                    hatch = Disegna_CreaHatchIsolante(Liso, alfa)
                    hatch.Layer = tavola.Layers(2)

                    bp = Disegna_BoundaryHatchL(poli, 0, 3)

                    hatch.BoundaryPaths.Add(bp)
                    tavola.Entities.Add(hatch)

                    hatch = Nothing
                    bp = Nothing

                    hatch = Disegna_CreaHatchIsolante(Liso, -alfa)
                    hatch.Layer = tavola.Layers(2)

                    bp = Disegna_BoundaryHatchL(poli, 3, 5)

                    hatch.BoundaryPaths.Add(bp)
                    tavola.Entities.Add(hatch)

                    hatch = Nothing
                    bp = Nothing

                    dim_generica_aligned = Disegna_Quota_Aligned(poli.Vertices(5).X, poli.Vertices(5).Y, poli.Vertices(4).X, poli.Vertices(4).Y, x - Lfin, y + Lfin, stile)
                    dim_generica_aligned.Layer = tavola.Layers(1)
                    If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
                    dim_generica_aligned = Nothing
                Case PonteTermicoLombardo.E_TIPO_PONTE.COM_002

                    ' COM_002 puts an insulation layer of thickness Liso at the bottom, starting
                    ' at the same apex and with the same length.
                    poli = Disegna_COM(x, y, Liso, Lfin, alfa)
                    tavola.Entities.Add(poli)

                    hatch = Disegna_CreaHatchIsolante(Liso, alfa)
                    hatch.Layer = tavola.Layers(2)

                    bp = Disegna_BoundaryHatchL(poli, 0, 3)

                    hatch.BoundaryPaths.Add(bp)
                    tavola.Entities.Add(hatch)

                    hatch = Nothing
                    bp = Nothing

                    hatch = Disegna_CreaHatchIsolante(Liso, -alfa)
                    hatch.Layer = tavola.Layers(2)

                    bp = Disegna_BoundaryHatchL(poli, 3, 5)

                    hatch.BoundaryPaths.Add(bp)
                    tavola.Entities.Add(hatch)

                    hatch = Nothing
                    bp = Nothing

                    dim_generica_aligned = Disegna_Quota_Aligned(poli.Vertices(5).X, poli.Vertices(5).Y, poli.Vertices(4).X, poli.Vertices(4).Y, x - Lfin, y + Lfin, stile)
                    dim_generica_aligned.Layer = tavola.Layers(1)
                    If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
                    dim_generica_aligned = Nothing
            End Select
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x, y + LPar + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x, y - LPar, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)
    End Sub

    ''' <summary>
    ''' Mirrors COM by passing -alfa to Disegna_COM, so the free ends are lower than the apex.
    ''' Insulation is placed on top (DIS_001) or underneath (DIS_002).
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_DIS(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, alfa As Double, ByRef nomeFileDXF As String)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned
        Dim dim_generica_angular As DxfDimension.Radial

        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath

        Dim txth As Single

        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        x = 0
        y = 0

        Dim poli As DxfPolyline2D

        Lfin = 2 * LPar
        DeltaS = Lfin / 5

        Dim ltot1 As Double = LPar * 1.5
        Dim H1 As Double = LPar * 0.6

        Dim Lingresso As Double = Lfin / 2 - LPar

        Dim Inizio As Double = Lfin / 2

        Dim Differenza As Double = LPar - H1

        Dim offfset As Double = (LPar - H1) / 2

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        poli = Disegna_COM(x, y, LPar, Lfin, -alfa)

        tavola.Entities.Add(poli)
        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)
        stile.TextAlignment = TextAlignment.BottomLeft
        stile.ArrowsTextFit = ArrowsTextFitType.Text
        dim_generica_aligned = Disegna_Quota_Aligned(poli.Vertices(2).X, poli.Vertices(2).Y, poli.Vertices(1).X, poli.Vertices(1).Y, x + 2 * Lfin, y + 2 * Lfin, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        Dim angolo As Double = Math.PI / 180

        ' The radial dimension's first point is 5 drawing units from vertex 5, found from cos and
        ' sin of alfa. Its text is replaced by the rounded alfa.
        dim_generica_angular = Disegna_Quota_Angolo(poli.Vertices(5).X - 5 * Math.Cos(alfa * angolo), poli.Vertices(5).Y + 5 * Math.Sin(alfa * angolo), poli.Vertices(5).X, poli.Vertices(5).Y, stile)
        stile.AngularUnit = AngularUnit.Gradians
        dim_generica_angular.Layer = tavola.Layers(1)
        dim_generica_angular.Text = "α = " & Format(alfa, "0")
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_angular)
        dim_generica_angular = Nothing

        If Liso > 0 Then
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.DIS_001
                    Dim X_iso As Double = (LPar - Liso) / Math.Cos(alfa * Math.PI / 180)
                    ' Same vertical lift as COM_001. With -alfa the slope is negative, so the
                    ' length correction changes sign and the insulation is lengthened by X_iso·sin
                    ' α.
                    poli = Disegna_COM(x, y + X_iso, Liso, Lfin + X_iso * Math.Sin(alfa * Math.PI / 180), -alfa)
                    tavola.Entities.Add(poli)

                    hatch = Disegna_CreaHatchIsolante(Liso, alfa)
                    hatch.Layer = tavola.Layers(2)

                    bp = Disegna_BoundaryHatchL(poli, 0, 3)

                    hatch.BoundaryPaths.Add(bp)
                    tavola.Entities.Add(hatch)

                    hatch = Nothing
                    bp = Nothing

                    hatch = Disegna_CreaHatchIsolante(Liso, -alfa)
                    hatch.Layer = tavola.Layers(2)

                    bp = Disegna_BoundaryHatchL(poli, 3, 5)

                    hatch.BoundaryPaths.Add(bp)
                    tavola.Entities.Add(hatch)

                    hatch = Nothing
                    bp = Nothing

                    dim_generica_aligned = Disegna_Quota_Aligned(poli.Vertices(5).X, poli.Vertices(5).Y, poli.Vertices(4).X, poli.Vertices(4).Y, x - 1.75 * Lfin, y + Lfin, stile)
                    dim_generica_aligned.Layer = tavola.Layers(1)
                    If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
                    dim_generica_aligned = Nothing
                Case PonteTermicoLombardo.E_TIPO_PONTE.DIS_002

                    poli = Disegna_COM(x, y, Liso, Lfin, -alfa)
                    tavola.Entities.Add(poli)

                    hatch = Disegna_CreaHatchIsolante(Liso, alfa)
                    hatch.Layer = tavola.Layers(2)

                    bp = Disegna_BoundaryHatchL(poli, 0, 3)

                    hatch.BoundaryPaths.Add(bp)
                    tavola.Entities.Add(hatch)

                    hatch = Nothing
                    bp = Nothing

                    hatch = Disegna_CreaHatchIsolante(Liso, -alfa)
                    hatch.Layer = tavola.Layers(2)

                    bp = Disegna_BoundaryHatchL(poli, 3, 5)

                    hatch.BoundaryPaths.Add(bp)
                    tavola.Entities.Add(hatch)

                    hatch = Nothing
                    bp = Nothing

                    dim_generica_aligned = Disegna_Quota_Aligned(poli.Vertices(5).X, poli.Vertices(5).Y, poli.Vertices(4).X, poli.Vertices(4).Y, x - 1.75 * Lfin, y + Lfin, stile)
                    dim_generica_aligned.Layer = tavola.Layers(1)
                    If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
                    dim_generica_aligned = Nothing
            End Select
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x, y + LPar + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x, y - LPar, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)

    End Sub

    ''' <summary>
    ''' Mirrors ARI's corner layout. A square block of side LPar has its top-left at (x, y), the
    ''' horizontal arm runs to the left and the vertical arm rises above. An L of thickness lisopil
    ''' lines the block's bottom and right sides, and the rest of the block is cross hatched.
    ''' </summary>
    Public Shared Sub DisegnaPonteTermico_ARI_2(tipo As PonteTermicoLombardo.E_TIPO_PONTE, LPar As Double, Liso As Double, lisopil As Double, nomeFileDXF As String)
        On Error Resume Next

        Dim dim_generica_aligned As DxfDimension.Aligned

        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath
        Dim txth As Single
        Dim x As Double, y As Double, Lfin As Double, DeltaS As Double

        txth = 1
        LPar = LPar * 100
        Liso = Liso * 100
        lisopil = lisopil * 100

        x = 0
        y = 0

        Lfin = 5 * LPar
        DeltaS = Lfin / 5

        Dim tavola As New DxfModel(DxfVersion.Dxf15)

        Disegna_CreaLayers(tavola, Lfin)

        ' Inner square of the block, LPar - lisopil on each side, from (x, y) to (x + LPar -
        ' lisopil, y - (LPar - lisopil)).
        tavola.Entities.Add(Disegna_Rettangolo(x, y, LPar - lisopil, LPar - lisopil))
        ' Horizontal arm ending at x and vertical arm starting at y, so neither overlaps the
        ' block.
        tavola.Entities.Add(Disegna_Rettangolo(x - (Lfin - LPar), y, Lfin - LPar, LPar))
        tavola.Entities.Add(Disegna_Rettangolo(x, y + (Lfin - LPar), LPar, Lfin - LPar))

        Dim stile As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota1")

        If Not stile Is Nothing Then tavola.DimensionStyles.Add(stile)

        stile.TextAlignment = TextAlignment.BottomLeft
        dim_generica_aligned = Disegna_Quota_Aligned(x, y + (Lfin - LPar), x + LPar, y + (Lfin - LPar), x + LPar / 2, y + (Lfin - LPar) + DeltaS, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        dim_generica_aligned = Disegna_Quota_Aligned(x, y, x + LPar - lisopil, y - (LPar - lisopil), x + DeltaS, y + DeltaS, stile)
        dim_generica_aligned.Layer = tavola.Layers(1)
        If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
        dim_generica_aligned = Nothing

        hatch = Disegna_CreaHatchCross(LPar)
        hatch.Layer = tavola.Layers(2)

        ' The boundary origin is the inner square's bottom-left, one side length below y.
        bp = Disegna_BoundaryHatch(x, y - (LPar - lisopil), LPar - lisopil, LPar - lisopil)

        hatch.BoundaryPaths.Add(bp)
        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing


        Dim X_isolante, y_isolante As Double

        If Liso > 0 Then
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_003, PonteTermicoLombardo.E_TIPO_PONTE.ARI_007
                    ' y_isolante is the top edge of the strip in the left arm and X_isolante the
                    ' left edge of the strip in the upper arm. ARI_002/006 use the top and left
                    ' faces, ARI_001/005 the opposite faces, and ARI_003/007 centre them.
                    X_isolante = x + LPar / 2 - Liso / 2
                    y_isolante = y - LPar / 2 + Liso / 2
                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_002, PonteTermicoLombardo.E_TIPO_PONTE.ARI_006
                    X_isolante = x
                    y_isolante = y
                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_001, PonteTermicoLombardo.E_TIPO_PONTE.ARI_005
                    X_isolante = x + LPar - Liso
                    y_isolante = y - LPar + Liso
            End Select

            tavola.Entities.Add(Disegna_Rettangolo(x - (Lfin - LPar), y_isolante, Lfin - LPar, Liso))
            tavola.Entities.Add(Disegna_Rettangolo(X_isolante, y + (Lfin - LPar), Liso, Lfin - LPar))

            hatch = Disegna_CreaHatchIsolante(Liso, 0)
            hatch.Layer = tavola.Layers(2)

            bp = Disegna_BoundaryHatch(x - (Lfin - LPar), y_isolante - Liso, Lfin - LPar, Liso)

            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            hatch = Disegna_CreaHatchIsolante(Liso, 90)
            hatch.Layer = tavola.Layers(2)

            ' The upper arm's boundary starts at y and grows upward to y + (Lfin - LPar), matching
            ' the outline drawn with that top.
            bp = Disegna_BoundaryHatch(X_isolante, y, Liso, Lfin - LPar)

            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            Dim stile1 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota2")

            If Not stile1 Is Nothing Then tavola.DimensionStyles.Add(stile1)
            stile1.TextInsideExtensions = False
            stile1.TextAlignment = TextAlignment.MiddleRight
            stile1.ArrowsTextFit = ArrowsTextFitType.Both

            ' Vertical dimension of the strip thickness at the left arm's free end, placed DeltaS
            ' further left.
            dim_generica_aligned = Disegna_Quota_Aligned(x - (Lfin - LPar), y_isolante, x - (Lfin - LPar), y_isolante - Liso, x - (Lfin - LPar) - DeltaS, y_isolante + Liso / 2, stile1)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        If Not lisopil = 0 Then
            Dim x_isolante1, y_isolante1 As Double
            Select Case tipo
                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_003, PonteTermicoLombardo.E_TIPO_PONTE.ARI_007
                    x_isolante1 = x + LPar / 2 - lisopil / 2
                    y_isolante1 = y - LPar / 2 + lisopil / 2

                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_002, PonteTermicoLombardo.E_TIPO_PONTE.ARI_006
                    x_isolante1 = x
                    y_isolante1 = y
                Case PonteTermicoLombardo.E_TIPO_PONTE.ARI_001, PonteTermicoLombardo.E_TIPO_PONTE.ARI_005
                    x_isolante1 = x + LPar - lisopil
                    y_isolante1 = y - LPar + lisopil
            End Select

            ' Disegna_L4 puts its corner at (x + LPar, y - LPar), the block's bottom-right. The
            ' arms run left along the bottom and up along the right side, exactly where the inner
            ' square ends.
            Dim poligono As DxfPolyline2D = Disegna_L4(x + LPar, y - LPar, LPar, lisopil)
            tavola.Entities.Add(poligono)

            hatch = Disegna_CreaHatchIsolante(lisopil, 0)
            hatch.Layer = tavola.Layers(2)

            bp = Disegna_BoundaryHatchL(poligono, 0, 3)

            hatch.BoundaryPaths.Add(bp)

            tavola.Entities.Add(hatch)

            hatch = Nothing
            bp = Nothing

            hatch = Disegna_CreaHatchIsolante(lisopil, 90)
            hatch.Layer = tavola.Layers(2)

            bp = Disegna_BoundaryHatchL(poligono, 3, 5)

            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)
            hatch = Nothing
            bp = Nothing

            Dim stile2 As DxfDimensionStyle = CreaStile(tavola, txth, 15, Lfin, "Quota3")

            If Not stile2 Is Nothing Then tavola.DimensionStyles.Add(stile2)
            stile2.TextInsideExtensions = True

            ' Aligned dimension from the inner square's bottom-right corner to the block's outer
            ' corner, the diagonal span of the lining.
            dim_generica_aligned = Disegna_Quota_Aligned(x + LPar - lisopil, y - LPar + lisopil, x + LPar, y - LPar, x - DeltaS, y - DeltaS, stile)
            dim_generica_aligned.Layer = tavola.Layers(1)
            If LayerQuoteVisibile = True Then tavola.Entities.Add(dim_generica_aligned)
            dim_generica_aligned = Nothing
        End If

        tavola.Entities.Add(Disegna_Testo("Esterno", x - (Lfin - LPar) - DeltaS, y + (Lfin - LPar) + DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))
        tavola.Entities.Add(Disegna_Testo("Interno", x + LPar + DeltaS, y - LPar - DeltaS, Lfin / 15, tavola.TextStyles(0), tavola.Layers(3)))

        DxfWriter.Write(nomeFileDXF, tavola, False)
    End Sub

    ''' <summary>
    ''' Adds the layers Quote, Retini, Testi and Strutture plus one text style. Callers address
    ''' layers by index: 1 for dimensions, 2 for hatches and 3 for labels. Labels use TextStyles(0).
    ''' The Add order here therefore fixes which layer each kind of entity ends up on.
    ''' </summary>
    Public Shared Function Disegna_CreaLayers(ByVal tavola As WW.Cad.Model.DxfModel, ByVal Ltot As Double)
        On Error Resume Next

        ' These four layers are added after the model's existing layer at index 0, which is why
        ' Quote lands at index 1. The order of these Adds must not change.
        tavola.Layers.Add(New DxfLayer("Quote"))
        tavola.Layers.Add(New DxfLayer("Retini"))
        tavola.Layers.Add(New DxfLayer("Testi"))
        tavola.Layers.Add(New DxfLayer("Strutture"))
        tavola.Layers(0).Color = Colors.Black
        tavola.Layers(1).Color = Colors.Black
        tavola.Layers(1).Enabled = LayerQuoteVisibile
        tavola.Layers(2).Color = Colors.Gray
        tavola.Layers(3).Color = Colors.Black

        ' The labels' text style has a fixed height of one tenth of the drawing size: 15 for a
        ' size of 150.
        Dim stile As New DxfTextStyle("MYSTYLE", "arial.ttf")
        stile.FixedHeight = Ltot / 10
        tavola.TextStyles.Add(stile)

    End Function

    ''' <summary>
    ''' Closed rectangle with (ox, oy) as the top-left corner, drawn clockwise: right by l, then
    ''' down by h. Example (0, 10, 5, 4) gives corners from y 10 down to 6. Disegna_BoundaryHatch
    ''' grows upward instead, so matching boundaries pass oy - h.
    ''' </summary>
    Public Shared Function Disegna_Rettangolo(ox As Double, oy As Double, l As Double, h As Double) As DxfPolyline2D
        'punti terminali linea
        Dim polmuro As New DxfPolyline2D

        polmuro.Vertices.Add(New Point2D(ox, oy))
        polmuro.Vertices.Add(New Point2D(ox + l, oy))
        polmuro.Vertices.Add(New Point2D(ox + l, oy - h))
        polmuro.Vertices.Add(New Point2D(ox, oy - h))

        polmuro.Color = EntityColors.Black
        polmuro.Closed = True

        Return polmuro
    End Function

    ''' <summary>
    ''' Same rectangle, but added to tavola directly. When Campito is True it also gets a honeycomb
    ''' hatch turned by Angolo degrees over the same area. It always returns True.
    ''' </summary>
    Public Shared Function Disegna_Rettangolo(tavola As DxfModel, ox As Double, oy As Double, l As Double, h As Double, Optional Campito As Boolean = False, Optional Angolo As Single = 0) As Boolean
        Dim polmuro As New DxfPolyline2D

        polmuro.Vertices.Add(New Point2D(ox, oy))
        polmuro.Vertices.Add(New Point2D(ox + l, oy))
        polmuro.Vertices.Add(New Point2D(ox + l, oy - h))
        polmuro.Vertices.Add(New Point2D(ox, oy - h))

        polmuro.Color = EntityColors.Black
        polmuro.Closed = True

        tavola.Entities.Add(polmuro)

        If Campito = True Then
            ' The hatch scale is the shorter side, so a long thin strip gets cells sized by its
            ' thickness: a 140 × 10 strip uses 10.
            Dim hatch As DxfHatch = Disegna_CreaHatchIsolante(Math.Min(h, l), Angolo)
            Dim bp As DxfHatch.BoundaryPath = Disegna_BoundaryHatch(ox, oy - h, l, h)
            hatch.BoundaryPaths.Add(bp)
            tavola.Entities.Add(hatch)
        End If

        Return True
    End Function

    ''' <summary>
    ''' L outline with its outer corner at (ox, oy), arm length l and thickness s. Vertex 0 is the
    ''' corner, 1 and 2 the free end of the top arm, 3 the inner corner, and 4 and 5 the free end of
    ''' the left arm. That order lets the hatch helpers split it at vertex 3.
    ''' </summary>
    Public Shared Function Disegna_L1(ox As Double, oy As Double, l As Double, s As Double) As DxfPolyline2D
        Dim ErroreQuota As New DxfPolyline2D
        ErroreQuota.Vertices.Add(New Point2D(ox, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox + l, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox + l, oy - s))
        ErroreQuota.Vertices.Add(New Point2D(ox + s, oy - s))
        ErroreQuota.Vertices.Add(New Point2D(ox + s, oy - l))
        ErroreQuota.Vertices.Add(New Point2D(ox, oy - l))

        ErroreQuota.Color = EntityColors.Black
        ErroreQuota.Closed = True

        Return ErroreQuota

    End Function

    ''' <summary>
    ''' L outline with its origin at the free end of the bottom arm. Vertex 1 is the outer corner at
    ''' bottom right, 2 and 3 the top of the right arm, and 4 the inner corner.
    ''' </summary>
    Public Shared Function Disegna_L2(ox As Double, oy As Double, l As Double, s As Double) As DxfPolyline2D
        Dim ErroreQuota As New DxfPolyline2D
        ErroreQuota.Vertices.Add(New Point2D(ox, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox + l, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox + l, oy + l))
        ErroreQuota.Vertices.Add(New Point2D(ox + l - s, oy + l))
        ErroreQuota.Vertices.Add(New Point2D(ox + l - s, oy + s))
        ErroreQuota.Vertices.Add(New Point2D(ox, oy + s))

        ErroreQuota.Color = EntityColors.Black
        ErroreQuota.Closed = True

        Return ErroreQuota

    End Function

    ''' <summary>
    ''' Vertex layout identical to Disegna_L1.
    ''' </summary>
    Public Shared Function Disegna_L3(ox As Double, oy As Double, l As Double, s As Double) As DxfPolyline2D
        Dim ErroreQuota As New DxfPolyline2D
        ErroreQuota.Vertices.Add(New Point2D(ox, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox + l, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox + l, oy - s))
        ErroreQuota.Vertices.Add(New Point2D(ox + s, oy - s))
        ErroreQuota.Vertices.Add(New Point2D(ox + s, oy - l))
        ErroreQuota.Vertices.Add(New Point2D(ox, oy - l))

        ErroreQuota.Color = EntityColors.Black
        ErroreQuota.Closed = True

        Return ErroreQuota

    End Function

    ''' <summary>
    ''' L outline with its outer corner at (ox, oy), arms running left and up. Vertex 3 is the inner
    ''' corner, so index ranges 0 to 3 and 3 to 5 split it along the diagonal.
    ''' </summary>
    Public Shared Function Disegna_L4(ox As Double, oy As Double, l As Double, s As Double) As DxfPolyline2D
        Dim ErroreQuota As New DxfPolyline2D
        ErroreQuota.Vertices.Add(New Point2D(ox, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox - l, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox - l, oy + s))
        ErroreQuota.Vertices.Add(New Point2D(ox - s, oy + s))
        ErroreQuota.Vertices.Add(New Point2D(ox - s, oy + l))
        ErroreQuota.Vertices.Add(New Point2D(ox, oy + l))

        ErroreQuota.Color = EntityColors.Black
        ErroreQuota.Closed = True

        Return ErroreQuota

    End Function

    ''' <summary>
    ''' Like Disegna_L1, but the top arm has length l2 and the left arm length l, so the two arms
    ''' can differ in length.
    ''' </summary>
    Public Shared Function Disegna_L5(ox As Double, oy As Double, l As Double, l2 As Double, s As Double) As DxfPolyline2D
        Dim ErroreQuota As New DxfPolyline2D
        ErroreQuota.Vertices.Add(New Point2D(ox, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox + l2, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox + l2, oy - s))
        ErroreQuota.Vertices.Add(New Point2D(ox + s, oy - s))
        ErroreQuota.Vertices.Add(New Point2D(ox + s, oy - l))
        ErroreQuota.Vertices.Add(New Point2D(ox, oy - l))

        ErroreQuota.Color = EntityColors.Black
        ErroreQuota.Closed = True

        Return ErroreQuota

    End Function

    ''' <summary>
    ''' L outline with its corner at the bottom right (ox, oy): a leg rising l2 and a bottom arm
    ''' running left l, both s thick. Unlike the other L helpers it adds both hatches and the
    ''' outline to tavola itself before returning it.
    ''' </summary>
    Public Shared Function Disegna_L6(tavola As DxfModel, ox As Double, oy As Double, l As Double, l2 As Double, s As Double) As DxfPolyline2D
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath


        Dim ErroreQuota As New DxfPolyline2D
        ErroreQuota.Vertices.Add(New Point2D(ox, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox, oy + l2))
        ErroreQuota.Vertices.Add(New Point2D(ox - s, oy + l2))
        ErroreQuota.Vertices.Add(New Point2D(ox - s, oy + s))
        ErroreQuota.Vertices.Add(New Point2D(ox - l, oy + s))
        ErroreQuota.Vertices.Add(New Point2D(ox - l, oy))

        ErroreQuota.Color = EntityColors.Black
        ErroreQuota.Closed = True

        ' Indices 0 to 3 give the rising leg, cut at the inner corner, hatched at 90 degrees. The
        ' 3 to 5 range plus vertex 0 gives the horizontal arm, hatched at 0 degrees.
        hatch = Disegna_CreaHatchIsolante(s, 90)
        hatch.Layer = tavola.Layers(2)

        bp = Disegna_BoundaryHatchL(ErroreQuota, 0, 3)

        hatch.BoundaryPaths.Add(bp)
        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing

        hatch = Disegna_CreaHatchIsolante(s, 0)
        hatch.Layer = tavola.Layers(2)

        bp = Disegna_BoundaryHatchL(ErroreQuota, 3, 5)

        hatch.BoundaryPaths.Add(bp)

        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing
        tavola.Entities.Add(ErroreQuota)

        Return ErroreQuota

    End Function

    ''' <summary>
    ''' The same shape as Disegna_L6 flipped vertically, with the leg hanging down from (ox, oy). It
    ''' adds only the two hatches, so the caller must add the returned outline itself.
    ''' </summary>
    Public Shared Function Disegna_L7(tavola As DxfModel, ox As Double, oy As Double, l As Double, l2 As Double, s As Double) As DxfPolyline2D
        Dim hatch As DxfHatch
        Dim bp As DxfHatch.BoundaryPath


        Dim ErroreQuota As New DxfPolyline2D
        ErroreQuota.Vertices.Add(New Point2D(ox, oy))
        ErroreQuota.Vertices.Add(New Point2D(ox, oy - l2))
        ErroreQuota.Vertices.Add(New Point2D(ox - s, oy - l2))
        ErroreQuota.Vertices.Add(New Point2D(ox - s, oy - s))
        ErroreQuota.Vertices.Add(New Point2D(ox - l, oy - s))
        ErroreQuota.Vertices.Add(New Point2D(ox - l, oy))

        ErroreQuota.Color = EntityColors.Black
        ErroreQuota.Closed = True

        hatch = Disegna_CreaHatchIsolante(s, 90)
        hatch.Layer = tavola.Layers(2)

        bp = Disegna_BoundaryHatchL(ErroreQuota, 0, 3)

        hatch.BoundaryPaths.Add(bp)
        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing

        hatch = Disegna_CreaHatchIsolante(s, 0)
        hatch.Layer = tavola.Layers(2)

        bp = Disegna_BoundaryHatchL(ErroreQuota, 3, 5)

        hatch.BoundaryPaths.Add(bp)

        tavola.Entities.Add(hatch)

        hatch = Nothing
        bp = Nothing


        Return ErroreQuota

    End Function

    ''' <summary>
    ''' Six-vertex outline of two slabs of thickness s and length l meeting at (ox, oy), each sloped
    ''' by alfa degrees. Vertex 1 is the right free end, vertex 2 is that end raised perpendicular
    ''' to the slope by s, and vertices 4 and 5 mirror 2 and 1 about x = ox.
    ''' </summary>
    Public Shared Function Disegna_COM(ox As Double, oy As Double, s As Double, l As Double, alfa As Double) As DxfPolyline2D
        ' Converted to radians in place. The parameter is ByVal, so the caller's degrees are
        ' unchanged.
        alfa = alfa * Math.PI / 180

        'punti terminali linea
        Dim poligono As New DxfPolyline2D

        poligono.Vertices.Add(New Point2D(ox, oy))
        poligono.Vertices.Add(New Point2D(ox + l * Math.Cos(alfa), oy + l * Math.Sin(alfa)))
        poligono.Vertices.Add(New Point2D(ox + l * Math.Cos(alfa) - s * Math.Sin(alfa), oy + l * Math.Sin(alfa) + s * Math.Cos(alfa)))
        ' The apex thickness measured vertically is s/cos α: 30/cos 30° ≈ 34.64. This is why
        ' callers lift an inner layer by thickness/cos α.
        poligono.Vertices.Add(New Point2D(ox, oy + s / Math.Cos(alfa)))

        poligono.Vertices.Add(New Point2D(ox - (l * Math.Cos(alfa) - s * Math.Sin(alfa)), oy + l * Math.Sin(alfa) + s * Math.Cos(alfa)))
        poligono.Vertices.Add(New Point2D(ox - l * Math.Cos(alfa), oy + l * Math.Sin(alfa)))
        poligono.Color = EntityColors.Black
        poligono.Closed = True

        Return poligono
    End Function

    ''' <summary>
    ''' T outline: a column of width lpar from oy down h1 + lpar + h2, with an arm of thickness lpar
    ''' running to ox + ltot, whose top is h1 below oy. Callers pass Lingresso and Inizio, which
    ''' makes the column exactly Lfin tall.
    ''' </summary>
    Public Shared Function Disegna_COP(ox As Double, oy As Double, lpar As Double, ltot As Double, h1 As Double, h2 As Double) As DxfPolyline2D
        'punti terminali linea
        Dim poligono As New DxfPolyline2D

        poligono.Vertices.Add(New Point2D(ox, oy))
        poligono.Vertices.Add(New Point2D(ox + lpar, oy))
        poligono.Vertices.Add(New Point2D(ox + lpar, oy - h1))
        poligono.Vertices.Add(New Point2D(ox + ltot, oy - h1))
        poligono.Vertices.Add(New Point2D(ox + ltot, oy - h1 - lpar))
        poligono.Vertices.Add(New Point2D(ox + lpar, oy - h1 - lpar))
        poligono.Vertices.Add(New Point2D(ox + lpar, oy - h1 - lpar - h2))
        poligono.Vertices.Add(New Point2D(ox, oy - h1 - lpar - h2))

        poligono.Color = EntityColors.Black
        poligono.Closed = True

        Return poligono
    End Function

    ''' <summary>
    ''' Text centred horizontally on (ox, oy) and sitting on it. Both alignment points are set to
    ''' that point because the centre and bottom alignment place text by them rather than by the
    ''' insertion point.
    ''' </summary>
    Public Shared Function Disegna_Testo(Testo As String, ox As Double, oy As Double, hTesto As Double, stile As DxfTextStyle, layer As DxfLayer) As DxfText
        Dim txt As New DxfText(Testo, New Point2D(ox, oy), hTesto)

        txt.AlignmentPoint1 = New Point2D(ox, oy)
        txt.AlignmentPoint2 = New Point2D(ox, oy)
        txt.HorizontalAlignment = TextHorizontalAlignment.Center
        txt.VerticalAlignment = TextVerticalAlignment.Bottom
        txt.Color = EntityColors.Black

        txt.Style = stile
        txt.Layer = layer

        Return txt
    End Function

    ''' <summary>
    ''' Aligned dimension: it measures the true distance between the two points, parallel to them,
    ''' with its dimension line through (xp, yp). The declared return type is the base DxfDimension.
    ''' </summary>
    Public Shared Function Disegna_Quota_Aligned(x1 As Double, y1 As Double, x2 As Double, y2 As Double, xp As Double, yp As Double, stile As DxfDimensionStyle) As DxfDimension
        'punti terminali linea
        Dim errq As New DxfDimension.Aligned(stile)

        errq.DimensionLineLocation = New Point2D(xp, yp)
        errq.ExtensionLine1StartPoint = New Point2D(x1, y1)
        errq.ExtensionLine2StartPoint = New Point2D(x2, y2)
        errq.Color = EntityColors.Black

        Return errq
    End Function

    ''' <summary>
    ''' Radial dimension with its centre at the first point and its arc point at the second.
    ''' </summary>
    Public Shared Function Disegna_Quota_Angolo(x1 As Double, y1 As Double, x2 As Double, y2 As Double, stile As DxfDimensionStyle) As DxfDimension.Radial
        'punti terminali linea
        Dim errq As New DxfDimension.Radial(stile)

        errq.Center = New Point2D(x1, y1)
        errq.ArcLineIntersectionPoint = New Point2D(x2, y2)
        errq.Color = EntityColors.Black

        Return errq
    End Function

    ''' <summary>
    ''' Linear dimension between the two points, with its dimension line through (xp, yp).
    ''' </summary>
    Public Shared Function Disegna_Quota_Lineare(x1 As Double, y1 As Double, x2 As Double, y2 As Double, xp As Double, yp As Double, stile As DxfDimensionStyle) As DxfDimension
        'punti terminali linea
        Dim errq As New DxfDimension.Linear(stile)

        errq.DimensionLineLocation = New Point2D(xp, yp)
        errq.ExtensionLine1StartPoint = New Point2D(x1, y1)
        errq.ExtensionLine2StartPoint = New Point2D(x2, y2)
        errq.Color = EntityColors.Black

        Return errq
    End Function

    ''' <summary>
    ''' Closed rectangular hatch path with (ox, oy) as the bottom-left, growing up by h. This is the
    ''' opposite direction to Disegna_Rettangolo, so a matching pair uses oy - h here.
    ''' </summary>
    Public Shared Function Disegna_BoundaryHatch(ox As Double, oy As Double, l As Double, h As Double) As DxfHatch.BoundaryPath
        Dim bp As New DxfHatch.BoundaryPath

        bp.Type = BoundaryPathType.Polyline
        bp.PolylineData = New DxfHatch.BoundaryPath.Polyline

        bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(ox, oy))
        bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(ox + l, oy))
        bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(ox + l, oy + h))
        bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(ox, oy + h))

        bp.PolylineData.Closed = True

        Return bp
    End Function

    ''' <summary>
    ''' Copies vertices da through a, inclusive, from an outline into a closed hatch path. When a is
    ''' the last index, vertex 0 is appended, so (3, 5) on a six-vertex L yields 3, 4, 5, 0. An
    ''' index past the vertex count fails.
    ''' </summary>
    Public Shared Function Disegna_BoundaryHatchL(poligono As DxfPolyline2D, da As Integer, a As Integer) As DxfHatch.BoundaryPath
        Dim bp As New DxfHatch.BoundaryPath

        bp.Type = BoundaryPathType.Polyline
        bp.PolylineData = New DxfHatch.BoundaryPath.Polyline


        For i As Integer = da To a
            bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(poligono.Vertices(i).X, poligono.Vertices(i).Y))
        Next

        If a = poligono.Vertices.Count - 1 Then
            bp.PolylineData.Vertices.Add(New DxfHatch.BoundaryPath.Polyline.Vertex(poligono.Vertices(0).X, poligono.Vertices(0).Y))
        End If

        bp.PolylineData.Closed = True

        Return bp
    End Function

    ''' <summary>
    ''' Cross hatch made of two line families at +45 and -45 degrees. The dash length and spacing
    ''' are one tenth of l: LPar 30 gives 3.
    ''' </summary>
    Public Shared Function Disegna_CreaHatchCross(ByVal l As Double) As DxfHatch
        Dim h As DxfHatch = New DxfHatch
        Dim p As DxfPattern = New DxfPattern
        Dim l1 As DxfPattern.Line = New DxfPattern.Line

        l = l / 10

        l1.Angle = Math.PI / 4 '45°
        l1.Offset = New Vector2D(l, -l)
        l1.DashLengths.Add(l)
        ' The 0.01 gap keeps each family a dashed pattern while it looks continuous.
        l1.DashLengths.Add(-0.01)
        p.Lines.Add(l1)
        l1 = New DxfPattern.Line
        l1.Angle = -Math.PI / 4 '-45°
        l1.Offset = New Vector2D(-l, -l)
        l1.DashLengths.Add(l)
        l1.DashLengths.Add(-0.01)
        p.Lines.Add(l1)
        h.Pattern = p
        h.Color = EntityColors.Gray
        Return h
    End Function

    ''' <summary>
    ''' Every insulation hatch in this class goes through here, so changing this delegate changes
    ''' all of them at once.
    ''' </summary>
    Public Shared Function Disegna_CreaHatchIsolante(ByVal h As Double, ByVal deltaAngle As Single) As DxfHatch
        Return Disegna_CreaHatchIsolanteHoney(h, deltaAngle)

    End Function


    ''' <summary>
    ''' Honeycomb made of three line families at 60°, -60° and 0°, all turned by deltaAngle. Each has a dash of h/4 followed
    ''' by a gap twice as long. The factor 0.8660254 is sin 60°, so each offset rises by the height
    ''' of a 60° dash. With h = 12, dashes are 3 and gaps 6.
    ''' </summary>
    Public Shared Function Disegna_CreaHatchIsolanteHoney(ByVal h As Double, ByVal deltaAngle As Single) As DxfHatch
        Dim hatch As DxfHatch = New DxfHatch
        Dim pattern As DxfPattern = New DxfPattern
        Dim ln As DxfPattern.Line = New DxfPattern.Line

        ' The dash length is a quarter of h, and the angle is converted from degrees to radians
        ' before it is added to each family's base angle.
        h = h / 4
        deltaAngle = Math.PI * deltaAngle / 180


        ln.Angle = Math.PI / 3 + deltaAngle
        ln.Offset = Ruota(New Vector2D(h / 2 + h, h * 0.8660254), deltaAngle)  'start from here
        ln.DashLengths.Add(h)
        ln.DashLengths.Add(-2 * h)
        pattern.Lines.Add(ln)

        ln = New DxfPattern.Line
        ln.Angle = -Math.PI / 3 + deltaAngle
        ln.Offset = Ruota(New Vector2D(h / 2 + h, -h * 0.8660254), deltaAngle)
        ln.DashLengths.Add(h)
        ln.DashLengths.Add(-2 * h)
        pattern.Lines.Add(ln)
        ln = New DxfPattern.Line
        ln.Angle = deltaAngle
        ' The 0° family lists its gap before its dash, which shifts its dashes by 2h along the
        ' line.
        ln.Offset = Ruota(New Vector2D(h / 2 + h, h * 0.8660254), deltaAngle)
        ln.DashLengths.Add(-2 * h)
        ln.DashLengths.Add(h)
        pattern.Lines.Add(ln)

        hatch.Pattern = pattern
        Return hatch
    End Function

    ''' <summary>
    ''' Turns v counterclockwise by a radians: (1, 0) turned by π/2 gives (0, 1). Offsets are turned
    ''' with it so the whole pattern rotates rigidly with deltaAngle.
    ''' </summary>
    Private Shared Function Ruota(v As Vector2D, a As Double) As Vector2D
        Return New Vector2D(v.X * Math.Cos(a) - v.Y * Math.Sin(a), v.X * Math.Sin(a) + v.Y * Math.Cos(a))
    End Function
    ''' <summary>
    ''' Two line families at -108 and +108 degrees, turned in opposite directions by deltaAngle.
    ''' Each is offset by h/2 along the deltaAngle direction and has a long dash with a negligible
    ''' gap. The hatch is gray.
    ''' </summary>
    Public Shared Function Disegna_CreaHatchIsolanteOnda(ByVal h As Double, ByVal deltaAngle As Single) As DxfHatch
        Dim hatch As DxfHatch = New DxfHatch
        Dim pattern As DxfPattern = New DxfPattern
        Dim ln As DxfPattern.Line = New DxfPattern.Line

        deltaAngle = Math.PI * deltaAngle / 180

        'lines
        ln.Angle = -(Math.PI - Math.PI / 2.5) + deltaAngle
        ln.Offset = New Vector2D(h * 0.5 * Math.Cos(deltaAngle), h * 0.5 * Math.Sin(deltaAngle))
        ln.DashLengths.Add(h / 0.877)
        ln.DashLengths.Add(-0.001)
        pattern.Lines.Add(ln)

        ln = New DxfPattern.Line
        ln.Angle = (Math.PI - Math.PI / 2.5) - deltaAngle
        ln.Offset = New Vector2D(h * 0.5 * Math.Cos(deltaAngle), h * 0.5 * Math.Sin(deltaAngle))
        ln.DashLengths.Add(h / 0.877)
        ln.DashLengths.Add(-0.001)
        pattern.Lines.Add(ln)

        hatch.Pattern = pattern
        hatch.Color = EntityColors.Gray
        Return hatch
    End Function


    ''' <summary>
    ''' Builds a dimension style whose sizes follow the drawing size Ltot. It returns Nothing only
    ''' when scala is 0, and callers add the style to the model only when it is not Nothing.
    ''' </summary>
    Public Shared Function CreaStile(model As DxfModel, scala As Double, DxfVersion As Short, Ltot As Single, nome As String) As DxfDimensionStyle
        'Gestione dello stile di quotatura
        If scala = 0 Then Return Nothing
        Dim stile_qL = New DxfDimensionStyle(model)
        stile_qL.Name = nome

        stile_qL.LinearUnitFormat = LinearUnitFormat.Decimal
        ' Every call in this class passes 15, so this block is skipped. TickSize and both
        ' extensions are reassigned below in any case.
        If DxfVersion >= 21 Then
            stile_qL.TickSize = 4 / scala
            stile_qL.DimensionLineExtension = 4 / scala
            stile_qL.ExtensionLineExtension = 4 / scala
        End If
        stile_qL.DecimalPlaces = 1
        stile_qL.TextColor = Colors.Black
        ' Text height is Ltot/25, the extension offset Ltot/10 and the arrow size Ltot/30. For
        ' Ltot 150 these are 6, 15 and 5.
        stile_qL.TextHeight = Ltot / 25
        stile_qL.TextStyle.FixedHeight = Ltot / 25
        stile_qL.ExtensionLineOffset = Ltot / 10
        stile_qL.ArrowSize = Ltot / 30
        stile_qL.TextInsideExtensions = True
        stile_qL.TextAboveDimensionLine = True
        ' Ticks and both line extensions share Ltot/60, which is 2.5 for Ltot 150.
        stile_qL.TickSize = Ltot / 60
        stile_qL.DimensionLineExtension = stile_qL.TickSize
        stile_qL.ExtensionLineExtension = stile_qL.TickSize

        Return stile_qL
    End Function

End Class
End Namespace
