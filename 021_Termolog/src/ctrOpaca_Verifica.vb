' Draws a traffic-light panel of regulatory checks for one structure onto PicTrasmittanza and sets
' the hover tooltips that explain each row. The host form fills the public fields (structure,
' year, zone index, orientation, check-box states) and then calls New_Load; after that, each Paint
' event redraws through Struttura_DisegnaVerifica. That routine asks the two limit calculators for
' the allowed transmittance and compares the structure's U, surface and interstitial condensation,
' and mass/YIE values against them. It stacks up to five 50-pixel rows, moving later rows up when
' earlier ones are skipped. The mouse-move handler rebuilds the same row geometry to choose which
' explanatory tooltip to show.
Imports Termolog.Archivi
Imports Syncfusion.Windows.Forms.Tools

''' <summary>
''' The control keeps no computed results of its own; every value is recomputed from the public
''' fields on each draw, so a changed field takes effect at the next Paint or New_Load.
''' </summary>
Public Class ctrOpaca_Verifica
    'From form


    Public LavoroSuArchivioGenerale As Boolean
    ''' <summary>
    ''' All five check rows require this to be False, so a glazed element gets only the cleared
    ''' background and the refreshed general tooltip.
    ''' </summary>
    Public isVetro As Boolean
    ''' <summary>
    ''' Converted with VERSO_DaStringaAEnum; a string that maps to NON_DEFINITO stops drawing right
    ''' after the canvas is cleared.
    ''' </summary>
    Public VersoDispersione As String = "Esterno"
    ''' <summary>
    ''' Converted with CInt to build the archive-mode reference date, and shown as text in the
    ''' transmittance label.
    ''' </summary>
    Public Anno As String
    ''' <summary>
    ''' Selects the structure category in both limit calculators; "Vetro" also ends drawing after
    ''' the first transmittance row.
    ''' </summary>
    Public Tipo As String
    ''' <summary>
    ''' Turned into a limits file name in archive mode and passed to the general tooltip text.
    ''' </summary>
    Public Limiti As String
    ''' <summary>
    ''' In archive mode, -1 stops drawing before any row.
    ''' </summary>
    Public IndiceZonaComune As Integer
    ''' <summary>
    ''' Supplies U, FrsiMin/frsiMax, the monthly table Valori, the layer list, the total mass and
    ''' the YIE modulus read by the drawing routine.
    ''' </summary>
    Public Struttura As Archivi.Elementi.Opaca
    ''' <summary>
    ''' Compared case-insensitively with "orizzontale" and "inclinata" to treat a wall or element as
    ''' a roof.
    ''' </summary>
    Public Disposizione As String
    Public chkIgro_Checked As Boolean
    Public chkSfasa_Checked As Boolean
    Public chkTrasmittanza_Checked As Boolean
    ''' <summary>
    ''' Divides the transmittance limit, but only while PanelPavimento_btrg_Enabled is True.
    ''' </summary>
    Public txtBtrg_11300 As Double
    Public PanelPavimento_btrg_Enabled As Boolean
    ''' <summary>
    ''' Index 2 or 3 raises the transmittance limit by 30 percent in
    ''' Calcolo_CalcolaULimiteRispettoAllaForm.
    ''' </summary>
    Public CmbIsolamento_SelectedIndex As Integer
    ''' <summary>
    ''' Tooltip component attached to this control; both tooltip routines reuse it for
    ''' PicTrasmittanza.
    ''' </summary>
    Dim SuperToolTip1 As New SuperToolTip(Me)
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Draws once through a temporary Graphics object. Such drawing is not kept, so the Paint
    ''' handler must redraw the same content whenever the picture box is invalidated.
    ''' </summary>
    Public Sub New_Load()
        Using g As Graphics = PicTrasmittanza.CreateGraphics
            Call Struttura_DisegnaVerifica(g)
        End Using
    End Sub
    ''' <summary>
    ''' Clears the canvas, checks the preconditions, then draws up to five rows in a fixed order:
    ''' superbonus U, law U, surface condensation, interstitial condensation, mass/YIE. Each row has
    ''' an icon, a coloured label and a separator line. All exits go through the label fine so the
    ''' brushes, pen and format are disposed.
    ''' </summary>
    Private Sub Struttura_DisegnaVerifica(ByVal canvas As Graphics)
        ' Any runtime error skips only the failing statement, so later rows may still be drawn
        ' after one step fails.
        On Error Resume Next

        canvas.Clear(Color.White)

        If Archivi.ClGlobal.VERSO_DaStringaAEnum(Me.VersoDispersione) = ClGlobal.E_VERSO.NON_DEFINITO Then Exit Sub

        Const sngPadding As Single = 6
        Dim sngTop As Single
        Dim sngLeft As Single

        ' Text is left-aligned and vertically centred inside each 50-pixel row rectangle, so two-
        ' and three-line labels sit in the middle of their row.
        Dim fmt As New StringFormat()
        fmt.Alignment = StringAlignment.Near 'Horizontal
        fmt.LineAlignment = StringAlignment.Center 'Vertivcal

        Dim font10 As Font = Strumenti.Programma.fontNuovoPiccolo
        Dim s As String
        Dim b As SolidBrush = Nothing
        Dim VerificaTrasmittanza As Double
        Dim padd As Single = 6
        ' In archive mode, an empty year or zone index -1 ends drawing with a blank white canvas.
        If Me.LavoroSuArchivioGenerale Then
            If Me.Anno = "" Then GoTo fine
            If Me.IndiceZonaComune = -1 Then GoTo fine
        End If

        ' A structure with zero or negative thickness has no meaningful U, so nothing past the
        ' background is drawn.
        If Me.Struttura.Spessore <= 0 Then GoTo fine

        ' Resets the general tooltip on every draw, replacing any row-specific tooltip set by the
        ' mouse-move handler.
        Call Struttura_AggiornaToolTipVerificaU()

        '================================
        Dim ULimite As Double
        ' Computed once before any row; only the law transmittance row uses it.
        ULimite = Calcolo_CalcolaULimiteRispettoAllaForm()

        ' Row centres are 52 pixels apart (height 50 plus a 2-pixel gap): 35, 87, 139, 191, 243.
        Dim ycentro(4) As Single
        Dim h As Single = 50
        ycentro(0) = 10 + h / 2
        ycentro(1) = ycentro(0) + h + 2
        ycentro(2) = ycentro(1) + h + 2
        ycentro(3) = ycentro(2) + h + 2
        ycentro(4) = ycentro(3) + h + 2

        Dim RectangleVerd(4) As Rectangle 'lascio 20 pixel per la rappresentazione del semaforo
        ' Each row starts at x 30 and y = centre - 25 (10, 62, 114, 166, 218) and is 50 tall and
        ' canvas width - 50 wide; the 30 pixels on the left hold the status icon.
        RectangleVerd(0) = New Rectangle(h - 20, ycentro(0) - h / 2, canvas.VisibleClipBounds.Width - h, h)
        RectangleVerd(1) = New Rectangle(h - 20, ycentro(1) - h / 2, canvas.VisibleClipBounds.Width - h, h)
        RectangleVerd(2) = New Rectangle(h - 20, ycentro(2) - h / 2, canvas.VisibleClipBounds.Width - h, h)
        RectangleVerd(3) = New Rectangle(h - 20, ycentro(3) - h / 2, canvas.VisibleClipBounds.Width - h, h)
        RectangleVerd(4) = New Rectangle(h - 20, ycentro(4) - h / 2, canvas.VisibleClipBounds.Width - h, h)

        ' The gradient runs from WhiteSmoke at the left to Silver at the right of the canvas, so
        ' the separator lines drawn with this pen fade from light to darker grey.
        Dim lgBrush As New System.Drawing.Drawing2D.LinearGradientBrush(canvas.VisibleClipBounds, Color.WhiteSmoke, Color.Silver, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Dim pen As New Pen(lgBrush)

        ' Row offset: a section is drawn at ycentro(n - indice). It starts at 1 so the law row
        ' takes row 0 when the superbonus row is absent, and it grows by one for every skipped
        ' section so later rows move up.
        Dim indice As Byte = 1 'se sbas è verificato allora questo sarà 0, altrimneti 1
        Dim Frsi As Single
        Dim flagCondensaSuperf As Boolean
        Dim massimaDifferenzaFrsi As Single
        Dim MassRis As Single
        Dim L As Single

        ' The superbonus row appears only for non-glazed elements when a project is loaded and has
        ' SuperBonus set.
        If isVetro = False AndAlso ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.SuperBonus Then
            indice = 0
            ' The superbonus limit is compared with the same U as the law row but comes from a
            ' separate calculation.
            VerificaTrasmittanza = Me.Calcolo_CalcolaULimiteRispettoAllaFormSB()
            ' In demo mode a fixed text with a green icon replaces the comparison.
            If Strumenti.Programma.VersioneDEMO Then
                s = My.Resources.Trasmittanza_Demo
                canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(0) - 16, 16, 16))
                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop = 12
                b = New SolidBrush(Color.Black)
                canvas.DrawString(s, font10, b, RectangleVerd(0), fmt)
            Else

                Dim sOpzXml As String = "(" & My.Resources.requisiti_ecobonus__Zona & Archivi.Elementi.Comune.DaIndexAZona(Me.IndiceZonaComune) & ")"
                ' Only a U strictly above the limit fails: U 0.28 against 0.27 is red, and U equal
                ' to the limit is black/green.
                If Me.Struttura.U > VerificaTrasmittanza Then
                    s = My.Resources.trasmittanza_oltre_i_limiti_di_legge & vbNewLine
                    s = s & Format(Me.Struttura.U, Strumenti.Formattazione.FormatU) & " > " & Format(VerificaTrasmittanza, Strumenti.Formattazione.FormatU) & " W/m²K"
                    s = s & vbNewLine & sOpzXml
                    b = New SolidBrush(Color.Red)
                    ' The 16-pixel icon sits at x 6, spanning from centre - 16 to the centre, in
                    ' the upper half of the row.
                    canvas.DrawImage(My.Resources.rosso, New System.Drawing.Rectangle(padd, ycentro(0) - 16, 16, 16))
                Else
                    s = My.Resources.Trasmittanza_superbonus_OK & vbNewLine
                    s = s & Format(Me.Struttura.U, Strumenti.Formattazione.FormatU) & " <= " & Format(VerificaTrasmittanza, Strumenti.Formattazione.FormatU) & " W/m²K"
                    s = s & vbNewLine & sOpzXml
                    b = New SolidBrush(Color.Black)
                    canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(0) - 16, 16, 16))
                End If
                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop = 12
                canvas.DrawString(s, font10, b, RectangleVerd(0), fmt)
                sngTop += 10 'left
            End If

            ' For Tipo "Vetro" no further rows are drawn, and the separator under this row is
            ' skipped.
            If Me.Tipo = "Vetro" Then
                GoTo fine
            Else
                sngTop -= 5  ' 30 left 
                ' The separator lies at centre + 23, 2 pixels above the row's bottom edge; for row
                ' 0 that is y 58, from x 30 to 10 pixels short of the right edge.
                canvas.DrawLine(pen, 30, ycentro(0) + h / 2 - 2, canvas.VisibleClipBounds.Width - 10, ycentro(0) + h / 2 - 2)
            End If
        Else
            sngTop -= 40
        End If
        '============================================
        '============================================
        '============================================
        'TRASMITTANZA
        '============================================
        '============================================
        '============================================
        If Not isVetro AndAlso Me.chkTrasmittanza_Checked Then
            ' The brush from the previous row is released before a new one is assigned.
            If b IsNot Nothing Then b.Dispose()

            If Strumenti.Programma.VersioneDEMO Then
                s = My.Resources.Trasmittanza_Demo
                ' With the superbonus row present (indice 0) this is row 1; without it (indice 1)
                ' it is row 0.
                canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(1 - indice) - 16, 16, 16))
                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop = 12
                b = New SolidBrush(Color.Black)
                canvas.DrawString(s, font10, b, RectangleVerd(1 - indice), fmt)
            Else

                ' The label names the climatic zone and the year used for the law limit.
                Dim sOpzXml As String = "(" & My.Resources.Legge_10__Zona & Archivi.Elementi.Comune.DaIndexAZona(Me.IndiceZonaComune) & ", " & Me.Anno & ")"
                ' Uses ULimite, which already includes the insulation factor and btr divisor; as
                ' above, equality passes.
                If Me.Struttura.U > ULimite Then
                    s = My.Resources.trasmittanza_oltre_i_limiti_di_legge & vbNewLine
                    s = s & Format(Me.Struttura.U, Strumenti.Formattazione.FormatU) & " > " & Format(ULimite, Strumenti.Formattazione.FormatU) & " W/m²K"
                    s = s & vbNewLine & sOpzXml
                    b = New SolidBrush(Color.Red)
                    canvas.DrawImage(My.Resources.rosso, New System.Drawing.Rectangle(padd, ycentro(1 - indice) - 16, 16, 16))
                Else
                    s = My.Resources.Trasmittanza_OK & vbNewLine
                    s = s & Format(Me.Struttura.U, Strumenti.Formattazione.FormatU) & " <= " & Format(ULimite, Strumenti.Formattazione.FormatU) & " W/m²K"
                    s = s & vbNewLine & sOpzXml
                    b = New SolidBrush(Color.Black)
                    canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(1 - indice) - 16, 16, 16))
                End If
                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop = 12
                canvas.DrawString(s, font10, b, RectangleVerd(1 - indice), fmt)
                sngTop += 10 'left
            End If

            If Me.Tipo = "Vetro" Then
                GoTo fine
            Else
                sngTop -= 5  ' 30 left 
                canvas.DrawLine(pen, 30, ycentro(1 - indice) + h / 2 - 2, canvas.VisibleClipBounds.Width - 10, ycentro(1 - indice) + h / 2 - 2)
            End If
        Else
            sngTop -= 40
            ' Skipping this row moves every following row up by one.
            indice += 1
        End If
        '============================================
        '============================================
        '============================================
        'CONDENSA SUPERFICIALE
        '============================================
        '============================================
        '============================================

        If Not isVetro AndAlso Me.chkIgro_Checked Then
            If b IsNot Nothing Then b.Dispose()
            If Strumenti.Programma.VersioneDEMO Then
                s = My.Resources.Condensa_superficiale_Demo
                b = New SolidBrush(Color.Black)
                canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(2 - indice) - 16, 16, 16))
                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop += 50
                canvas.DrawString(s, font10, b, RectangleVerd(2 - indice), fmt)
            Else
                ' When either factor is zero or negative, no label or icon is drawn, but the
                ' separator below is still drawn.
                If Me.Struttura.FrsiMin > 0 And Me.Struttura.frsiMax > 0 Then
                    ' Red when the required factor exceeds the minimum: frsiMax 0.720 and FrsiMin
                    ' 0.650 give "0.720 > 0.650" in red, with the critical month in brackets.
                    If Me.Struttura.FrsiMin < Me.Struttura.frsiMax Then
                        s = My.Resources.Condensa_superficiale0 & vbNewLine
                        s = s & Format(Me.Struttura.frsiMax, "0.000") & " > " & Format(Me.Struttura.FrsiMin, "0.000") & " (" & Me.Struttura.MeseCritico & ")"
                        b = New SolidBrush(Color.Red)
                        canvas.DrawImage(My.Resources.rosso, New System.Drawing.Rectangle(padd, ycentro(2 - indice) - 16, 16, 16))

                    Else
                        s = My.Resources.Condensa_superficiale_assente & vbNewLine & "Frsi max < Frsi " & vbNewLine
                        s = s & Format(Me.Struttura.frsiMax, "0.000") & " < " & Format(Me.Struttura.FrsiMin, "0.000") & " (" & Me.Struttura.MeseCritico & ")"
                        b = New SolidBrush(Color.Black)
                        canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(2 - indice) - 16, 16, 16))
                    End If
                    sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                    sngTop += 50
                    canvas.DrawString(s, font10, b, RectangleVerd(2 - indice), fmt)
                End If
            End If
            canvas.DrawLine(pen, 30, ycentro(2 - indice) + h / 2 - 2, canvas.VisibleClipBounds.Width - 10, ycentro(2 - indice) + h / 2 - 2)
        Else
            ' Skipping surface condensation moves the later rows up by one more.
            indice += 1
        End If
        '============================================
        '============================================
        '============================================
        'CONDENSA INTERSTIZIALE
        '============================================
        '============================================
        '============================================

        Dim tabile As Object = Me.Struttura.Valori
        ' Default label, kept when no layer in any month reports condensation.
        s = My.Resources.Condensa_assente
        ' The null-conditional call yields Nothing when no project is loaded, which becomes False
        ' here.
        Dim isLombardia As Boolean = ClGlobal.prog?.IsLombardia


        ' The scan runs even when the interstitial row will not be drawn, and its result is used
        ' only by that row.
        For mese As Integer = 1 To 12

            For strato As Integer = 0 To Me.Struttura.Materiali.Count - 1
                Dim ro As Single = 0
                ro = Me.Struttura.Materiali(strato).Ro
                Dim spessore As Single = 0
                spessore = Me.Struttura.Materiali(strato).Spessore
                Dim Lambda As Single = 0
                Lambda = Me.Struttura.Materiali(strato).Lambda
                ' Exit For leaves only the layer loop, so with no table the month loop still runs
                ' all 12 passes without doing anything.
                If tabile Is Nothing Then Exit For
                'ripulisco la condensa
                Frsi = 0
                Frsi = tabile(mese - 1, strato)
                ' The first month/layer that CondensaAccettabile rejects is reported with its
                ' value against MassRis, and the scan stops by jumping straight to the drawing
                ' step.
                If Not ClGlobal.CondensaAccettabile(Frsi, MassRis, ro, Lambda, Me.Struttura.Materiali(strato).Tipo, spessore, True, isLombardia) Then
                    ' Layers are named by letters from 'A': layer index 2 gives "A-B" and index 3
                    ' gives "B-C".
                    Dim interfaccia As String = Chr(64 + strato - 1) & "-" & Chr(64 + strato)
                    s = My.Resources.Interfaccia & interfaccia & vbNewLine & My.Resources.Condensa_eccessiva & vbNewLine & Format(Frsi, "N4") & " > " & Format(MassRis, "N4") & " kg/m²"
                    flagCondensaSuperf = True
                    GoTo itsOver
                Else
                    ' For accepted, nonzero values, the largest value and the layer where it first
                    ' appears are kept for the summary label.
                    If Frsi <> 0 Then
                        If massimaDifferenzaFrsi < Frsi Then L = strato
                        massimaDifferenzaFrsi = Math.Max(Frsi, massimaDifferenzaFrsi)
                        flagCondensaSuperf = False
                    End If
                End If
            Next

        Next
        ' Reached only when no layer was rejected; an accepted but nonzero amount is reported as
        ' condensation forming at interface L.
        If flagCondensaSuperf = False And massimaDifferenzaFrsi > 0 Then
            Dim newDiffFrsi As String = Format(massimaDifferenzaFrsi, "N4")
            ' The value is rounded to four decimals first, so 0.00004 becomes "0.0000" and the
            ' "absent" label stays.
            If CSng(newDiffFrsi) <> 0 Then
                Dim interfaccia As String = Chr(64 + L - 1) & "-" & Chr(64 + L)
                s = My.Resources.Interfaccia & interfaccia & vbNewLine & My.Resources.Formazione_di_condensa & vbNewLine & Format(massimaDifferenzaFrsi, "N4") & " kg/m²"
            End If
        End If
itsOver:
        ' Uses the same check box as surface condensation, so both rows appear or vanish together.
        If Not isVetro AndAlso Me.chkIgro_Checked Then
            If b IsNot Nothing Then b.Dispose()
            If Strumenti.Programma.VersioneDEMO Then
                s = My.Resources.Condensa_interst_Demo
                b = New SolidBrush(Color.Black)
                canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(3 - indice) - 16, 16, 16))

                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop += 60
                canvas.DrawString(s, font10, b, RectangleVerd(3 - indice), fmt)
            Else
                ' Only the colour is chosen here; the label text s was already set by the scan
                ' above.
                If flagCondensaSuperf Then
                    b = New SolidBrush(Color.Red)
                    canvas.DrawImage(My.Resources.rosso, New System.Drawing.Rectangle(padd, ycentro(3 - indice) - 16, 16, 16))
                Else
                    b = New SolidBrush(Color.Black)
                    canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(3 - indice) - 16, 16, 16))
                End If

                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop += 60
                canvas.DrawString(s, font10, b, RectangleVerd(3 - indice), fmt)
            End If
            canvas.DrawLine(pen, 30, ycentro(3 - indice) + h / 2 - 2, canvas.VisibleClipBounds.Width - 10, ycentro(3 - indice) + h / 2 - 2)
        Else
            ' Skipping interstitial condensation moves the mass row up by one more.
            indice += 1
        End If

        '============================================
        '============================================
        '============================================
        'MASSA fronttale
        '============================================
        '============================================
        '============================================
        If Not isVetro AndAlso Me.chkSfasa_Checked Then

            ' The demo branch draws with whatever brush the previous row left in b.
            If Strumenti.Programma.VersioneDEMO Then
                s = My.Resources.Massa_frontale_Demo
                canvas.DrawImage(My.Resources.verde, padd, ycentro(4 - indice) - 16)
                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop += 60
                canvas.DrawString(s, font10, b, RectangleVerd(4 - indice), fmt)
            Else
                ' The label shows the mass rounded to whole kg/m² with =, < or > against the legal
                ' surface-mass limit.
                If Me.Struttura.MassaTotale(False) = Archivi.md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale Then
                    s = My.Resources.Massa_frontale & vbNewLine
                    s = s & Format(Me.Struttura.MassaTotale(False), "#,##0") & " = " & Archivi.md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale.ToString & " kg/m²"
                Else
                    If Me.Struttura.MassaTotale(False) < Archivi.md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale Then
                        s = My.Resources.Massa_frontale & vbNewLine
                        s = s & Format(Me.Struttura.MassaTotale(False), "#,##0") & " < " & Archivi.md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale.ToString & " kg/m²"
                    Else
                        s = My.Resources.Massa_frontale & vbNewLine
                        s = s & Format(Me.Struttura.MassaTotale(False), "#,##0") & " > " & Archivi.md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale.ToString & " kg/m²"
                    End If
                End If
                Dim isCopertura As Boolean = Me.Disposizione.ToLower = "orizzontale" Or Me.Disposizione.ToLower = "inclinata"

                Dim Ylimite As Double = 0
                ' YIE is appended only when the structure has a numeric value; for NaN, Ylimite
                ' stays 0.
                If Double.IsNaN(Me.Struttura.Sfasamento_Y12_Modulo) = False Then
                    s = s & vbNewLine & My.Resources.Trasmittanza_termica_periodica
                    s = s & vbNewLine & "YIE = " & Format(Me.Struttura.Sfasamento_Y12_Modulo, "N2") & " W/m²K"
                    ' In archive mode the YIE limit is chosen but not written into the label.
                    If LavoroSuArchivioGenerale Then
                        'Non visualizzo
                        If isCopertura Then
                            Ylimite = ElencoStrutturePerVerifica.Ylimite_Copertura_Legge90
                        Else
                            Ylimite = ElencoStrutturePerVerifica.Ylimite_AltreStrutture_Legge90
                        End If
                    Else
                        If isCopertura Then
                            Ylimite = ElencoStrutturePerVerifica.Ylimite_Copertura_Legge90
                        Else
                            Ylimite = ElencoStrutturePerVerifica.Ylimite_AltreStrutture_Legge90
                        End If
                        If Me.Struttura.Sfasamento_Y12_Modulo <= Ylimite Then
                            s = s & " <= " & Ylimite
                        Else
                            s = s & " > " & Ylimite
                        End If
                    End If
                End If

                If b IsNot Nothing Then b.Dispose()
                ' Green when either criterion holds. A mass below the limit still passes if YIE is
                ' below Ylimite. With NaN YIE the comparison is False, so only the mass decides.
                If Me.Struttura.MassaTotale(False) >= md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale Or Me.Struttura.Sfasamento_Y12_Modulo < Ylimite Then
                    canvas.DrawImage(My.Resources.verde, New System.Drawing.Rectangle(padd, ycentro(4 - indice) - 16, 16, 16))
                    b = New SolidBrush(Color.Black)
                Else
                    canvas.DrawImage(My.Resources.rosso, New System.Drawing.Rectangle(padd, ycentro(4 - indice) - 16, 16, 16))
                    b = New SolidBrush(Color.Red)
                End If

                sngLeft = sngPadding * 8 'pensavo che questo padding fosse per i bordi immagine ma non so
                sngTop += 50
                canvas.DrawString(s, font10, b, RectangleVerd(4 - indice), fmt)
            End If
        End If
fine:
        ' Shared cleanup for early exits and the normal end; b holds only the last brush created.
        If b IsNot Nothing Then b.Dispose()
        If pen IsNot Nothing Then pen.Dispose()
        If lgBrush IsNot Nothing Then lgBrush.Dispose()
        fmt.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the superbonus transmittance limit. Walls laid horizontally or inclined count as
    ''' roofs. For roofs and ceilings, a boundary toward a space inside the zone is treated as
    ''' external. A Tipo outside the listed cases leaves the category at its default.
    ''' </summary>
    Private Function Calcolo_CalcolaULimiteRispettoAllaFormSB() As Double
        On Error Resume Next
        Dim ulim As New ULimiteStruttura(Archivi.ClGlobal.folderTemp)
        Select Case Me.Tipo
            Case "Vetro"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Finestra
            Case "Parete"
                If Me.Disposizione.ToLower = "orizzontale" Or Me.Disposizione.ToLower = "inclinata" Then
                    ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                Else
                    ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                End If
            Case "Pavimento"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
            Case "Soffitto"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
            Case "Copertura"
                'non si applica più detto che copertura la codifico come struttura verticale (in realtà è verticale??)
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
            Case "Porta"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
            Case "Cassonetto"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
        End Select

        ulim.Verso = Archivi.ClGlobal.VERSO_DaStringaAEnum(Me.VersoDispersione)
        If ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura Or ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto Then
            ' This remapping exists only in the superbonus calculation; the law calculation keeps
            ' the original boundary.
            If ulim.Verso = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then ulim.Verso = ClGlobal.E_VERSO.Esterno
        End If

        If LavoroSuArchivioGenerale Then
            ' The date passed is 15 June of Anno.
            Dim d As Date = DateSerial(CInt(Me.Anno), 6, 15)
            ' The normative key "Detrazioni superbonus" is fixed here, unlike the law calculation,
            ' which derives it from Limiti.
            Call ulim.E_UnaStruttura_Archivio(d, Me.IndiceZonaComune, "Detrazioni superbonus")
        Else
            ' Outside archive mode the project and its DataDIA date decide the reference rules.
            Call ulim.E_UnaStruttura_Relazione(Archivi.ClGlobal.prog, Archivi.ClGlobal.prog.DataDIA, "Detrazioni superbonus")
        End If

        Calcolo_CalcolaULimiteRispettoAllaFormSB = ulim.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        ulim = Nothing
    End Function

    ''' <summary>
    ''' Maps Tipo and Disposizione to a category as the superbonus version does, then takes the
    ''' limit from the limits file named by Limiti (archive mode) or from the project. It then
    ''' applies the insulation factor and the btr divisor in that order.
    ''' </summary>
    Public Function Calcolo_CalcolaULimiteRispettoAllaForm() As Double
        On Error Resume Next
        Dim ulim As New ULimiteStruttura(Archivi.ClGlobal.folderTemp)
        Select Case Me.Tipo
            Case "Vetro"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Finestra
            Case "Parete"
                If Me.Disposizione.ToLower = "orizzontale" Or Me.Disposizione.ToLower = "inclinata" Then
                    ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                Else
                    ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                End If
            Case "Pavimento"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
            Case "Soffitto"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
            Case "Copertura"
                'non si applica più detto che copertura la codifico come struttura verticale (in realtà è verticale??)
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
            Case "Porta"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
            Case "Cassonetto"
                ulim.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
        End Select

        ulim.Verso = Archivi.ClGlobal.VERSO_DaStringaAEnum(Me.VersoDispersione)
        If LavoroSuArchivioGenerale Then
            Dim d As Date = DateSerial(CInt(Me.Anno), 6, 15)
            Call ulim.E_UnaStruttura_Archivio(d, Me.IndiceZonaComune, LimitiENormative.GETNomeXML_DaTesto(Me.Limiti))
        Else
            ' Passes an empty normative key in project mode, so the project alone determines which
            ' rules apply.
            Call ulim.E_UnaStruttura_Relazione(Archivi.ClGlobal.prog, Archivi.ClGlobal.prog.DataDIA, "")
        End If

        Calcolo_CalcolaULimiteRispettoAllaForm = ulim.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        ' Example: a base limit of 0.30 with index 2 becomes 0.39.
        If CmbIsolamento_SelectedIndex = 2 OrElse CmbIsolamento_SelectedIndex = 3 Then
            Calcolo_CalcolaULimiteRispettoAllaForm *= 1.3
        End If

        ' Continuing the example, a btr of 0.5 gives 0.39 / 0.5 = 0.78. A btr of 0 gives an
        ' infinite Double limit, so the U row always shows as passed.
        If PanelPavimento_btrg_Enabled AndAlso IsNumeric(txtBtrg_11300) Then Calcolo_CalcolaULimiteRispettoAllaForm /= txtBtrg_11300

        ulim = Nothing

    End Function

    ''' <summary>
    ''' Redraws with the paint event's Graphics so the output is redrawn whenever the box is
    ''' repainted.
    ''' </summary>
    Private Sub PicTrasmittanza_Paint(sender As Object, e As PaintEventArgs) Handles PicTrasmittanza.Paint
        Call Struttura_DisegnaVerifica(e.Graphics)
    End Sub

    ''' <summary>
    ''' Rebuilds the row rectangles with a fixed width of 200 instead of the canvas width, works out
    ''' each row's position from the same flags, and sets a tooltip naming the check under the
    ''' pointer.
    ''' </summary>
    Private Sub PicTrasmittanza_MouseMove(sender As Object, e As MouseEventArgs) Handles PicTrasmittanza.MouseMove
        On Error Resume Next
        Dim VetroBool As Boolean = Me.isVetro
        Dim ycentro(4) As Single
        Dim h As Single = 50
        ycentro(0) = 10 + h / 2
        ycentro(1) = ycentro(0) + h + 2
        ycentro(2) = ycentro(1) + h + 2
        ycentro(3) = ycentro(2) + h + 2
        ycentro(4) = ycentro(3) + h + 2

        Dim RectangleVerd(4) As Rectangle 'lascio 20 pixel per la rappresentazione del semaforo
        RectangleVerd(0) = New Rectangle(h - 20, ycentro(0) - h / 2, 200 - h, h)
        RectangleVerd(1) = New Rectangle(h - 20, ycentro(1) - h / 2, 200 - h, h)
        RectangleVerd(2) = New Rectangle(h - 20, ycentro(2) - h / 2, 200 - h, h)
        RectangleVerd(3) = New Rectangle(h - 20, ycentro(3) - h / 2, 200 - h, h)
        RectangleVerd(4) = New Rectangle(h - 20, ycentro(4) - h / 2, 200 - h, h)

        ' Same starting offset as the drawing routine: 0 only when the superbonus row is shown.
        Dim indice As Byte = 1

        If Not VetroBool AndAlso Archivi.ClGlobal.prog IsNot Nothing AndAlso Archivi.ClGlobal.prog.SuperBonus Then
            indice = 0
        End If


        ' Select Case True runs the first case whose condition is True, so overlapping rectangles
        ' resolve in the order listed.
        Select Case True
            Case RectangleVerd(0).Contains(e.Location) AndAlso indice = 0
                Call Struttura_AggiornaToolTipVerificaU("", "Confronto con il limite di trasmittanza del Decreto Requisiti Ecobonus")
            ' One extra row is subtracted when the transmittance check is off or the element is
            ' glazed.
            Case RectangleVerd(1 - indice - IIf(Me.chkTrasmittanza_Checked AndAlso Not VetroBool, 0, 1)).Contains(e.Location)
                Call Struttura_AggiornaToolTipVerificaU("", "Confronto con il limite di trasmittanza del Decreto Requisiti Minimi")
            ' Subtracts a further row when the condensation check is off or the element is glazed.
            Case RectangleVerd(2 - indice - IIf(Me.chkTrasmittanza_Checked AndAlso Not VetroBool, 0, 1) - IIf(chkIgro_Checked AndAlso Not VetroBool, 0, 1)).Contains(e.Location)
                Call Struttura_AggiornaToolTipVerificaU("", "Verifica di formazione di condensa superficiale ")
            ' When the condensation check is off, 2 is subtracted here instead of 1.
            Case RectangleVerd(3 - indice - IIf(Me.chkTrasmittanza_Checked AndAlso Not VetroBool, 0, 1) - IIf(Me.chkIgro_Checked AndAlso Not VetroBool, 0, 2)).Contains(e.Location)
                Call Struttura_AggiornaToolTipVerificaU("", "Verifica di formazione di condensa interstiziale")
            ' Adds the mass check to the same offsets used for the earlier rows.
            Case RectangleVerd(4 - indice - IIf(Me.chkTrasmittanza_Checked AndAlso Not VetroBool, 0, 1) - IIf(Me.chkIgro_Checked AndAlso Not VetroBool, 0, 2) - IIf(Me.chkSfasa_Checked AndAlso Not VetroBool, 0, 1)).Contains(e.Location)
                Call Struttura_AggiornaToolTipVerificaU("", "Verifica di inerzia della struttura")
        End Select

    End Sub

    ''' <summary>
    ''' General tooltip: a fixed header plus a body built by LimitiENormative from Limiti, the
    ''' archive-mode flag and whether Tipo is "Vetro".
    ''' </summary>
    Public Sub Struttura_AggiornaToolTipVerificaU()
        On Error Resume Next
        Dim TTIsott As New ToolTipInfo()
        TTIsott.Header.Font = Strumenti.Programma.fontNuovoBold
        TTIsott.Header.Text = My.Resources.Trasmittanza_limite
        TTIsott.BackColor = Color.WhiteSmoke
        TTIsott.Body.Font = Strumenti.Programma.fontNuovoPiccolo
        TTIsott.Body.Text = Archivi.LimitiENormative.ToolTipVerificaU(Me.Limiti, Me.LavoroSuArchivioGenerale, Me.Tipo = "Vetro")
        SuperToolTip1.SetToolTip(Me.PicTrasmittanza, TTIsott)
        SuperToolTip1.ToolTipDuration = 10
    End Sub
    ''' <summary>
    ''' Replaces the picture box tooltip with the given header and body; the mouse-move handler
    ''' passes an empty header.
    ''' </summary>
    Public Sub Struttura_AggiornaToolTipVerificaU(testo As String, sottotesto As String)
        On Error Resume Next
        Dim TTIsott As New ToolTipInfo()
        TTIsott.Header.Font = Strumenti.Programma.fontNuovoBold
        TTIsott.Header.Text = testo
        TTIsott.BackColor = Color.WhiteSmoke
        TTIsott.Body.Font = Strumenti.Programma.fontNuovoPiccolo
        TTIsott.Body.Text = sottotesto
        SuperToolTip1.SetToolTip(Me.PicTrasmittanza, TTIsott)
        SuperToolTip1.ToolTipDuration = 10
    End Sub

End Class
