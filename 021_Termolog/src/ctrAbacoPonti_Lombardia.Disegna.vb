' Adapts the thermal bridge editor to the selected bridge type and writes a drawing of that bridge
' to disk. SistemaForm reads pCasoScelto to choose which input panel group is visible and whether
' the pillar thickness box and its labels appear. Each Disegna_ method follows the same steps. It
' picks a folder (Programma.Folder_Immagini for the general archive, otherwise FolderTemp) and
' builds a DXF and a BMP path keyed by pPonte.Id. It lets PonteTermicoLombardoDraw write the DXF
' for the matching types, then stores both paths in pDXF and pBMP. pCasoScelto must be set before
' either step runs, since both read it.
Imports System.IO
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardo
Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardoDraw
Imports RensaTra.Controlli
Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

#Region "Variabili"
#End Region

    ''' <summary>
    ''' Resets the six main panels to hidden and the pillar thickness box with its two labels to
    ''' visible, so every call starts from the same base and only the chosen case turns things on.
    ''' Panel_PIL_1, Panel_COP_1, Panel_BAL_1 and the two beam insulation boxes are not reset here,
    ''' so they keep what the previous case left unless the new case sets them. A type matched by no
    ''' Case, such as CAR9, leaves all six panels hidden.
    ''' </summary>
    Private Sub SistemaForm()
        Panel_PIL.Visible = False
        Panel_COP.Visible = False
        Panel_PIN.Visible = False
        Panel_BAL.Visible = False
        Panel_COM.Visible = False
        Panel_SER.Visible = False

        txt_PIL_Spil.Visible = True
        Label15.Visible = True
        Label18.Visible = True




        Select Case pCasoScelto
            ' CAR8, CAR10, CAR11 and CAR12 use Panel_PIL without Panel_PIL_1 and keep the pillar
            ' thickness box shown.
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR8, PonteTermicoLombardo.E_TIPO_PONTE.CAR10,
                 PonteTermicoLombardo.E_TIPO_PONTE.CAR11, PonteTermicoLombardo.E_TIPO_PONTE.CAR12
                Panel_PIL.Visible = True
                Panel_PIL_1.Visible = False

            ' The PIL9 variants show both Panel_PIL and Panel_PIL_1 and, like CAR8 to CAR12, keep
            ' the pillar thickness box.
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIL9_INT, PonteTermicoLombardo.E_TIPO_PONTE.PIL9_INT_SPORG,
                 PonteTermicoLombardo.E_TIPO_PONTE.PIL9_MED, PonteTermicoLombardo.E_TIPO_PONTE.PIL9_MED_SPORG

                Panel_PIL.Visible = True
                Panel_PIL_1.Visible = True

            ' DIS22 to DIS25, and DIS26 to DIS29 in the next Case, show none of the six panels.
            ' Their only effect is hiding the pillar thickness box and its two labels.
            Case PonteTermicoLombardo.E_TIPO_PONTE.DIS22, PonteTermicoLombardo.E_TIPO_PONTE.DIS23,
                   PonteTermicoLombardo.E_TIPO_PONTE.DIS24, PonteTermicoLombardo.E_TIPO_PONTE.DIS25
                Panel_PIL.Visible = False
                Panel_PIL_1.Visible = False

                'ENABLE= PIL
                txt_PIL_Spil.Visible = False
                Label15.Visible = False

                Label18.Visible = False
            Case PonteTermicoLombardo.E_TIPO_PONTE.DIS26, PonteTermicoLombardo.E_TIPO_PONTE.DIS27,
                    PonteTermicoLombardo.E_TIPO_PONTE.DIS28, PonteTermicoLombardo.E_TIPO_PONTE.DIS29
                Panel_PIL.Visible = False
                Panel_PIL_1.Visible = False

                'ENABLE= PIL
                txt_PIL_Spil.Visible = False
                Label15.Visible = False

                Label18.Visible = False
            ' The PIL1, PIL3, PIL4, PIL5 and PIL6 groups all show Panel_PIL and hide the pillar
            ' thickness box. They differ only in Panel_PIL_1, which PIL4, PIL5 and PIL6 show and
            ' PIL1 and PIL3 hide.
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIL1_INT, PonteTermicoLombardo.E_TIPO_PONTE.PIL1_INT_SPORG,
                 PonteTermicoLombardo.E_TIPO_PONTE.PIL1_MED, PonteTermicoLombardo.E_TIPO_PONTE.PIL1_MED_SPORG
                Panel_PIL.Visible = True
                Panel_PIL_1.Visible = False

                'ENABLE= PIL
                txt_PIL_Spil.Visible = False
                Label15.Visible = False
                Label18.Visible = False

            Case PonteTermicoLombardo.E_TIPO_PONTE.PIL5_MED, PonteTermicoLombardo.E_TIPO_PONTE.PIL5_MED_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.PIL6_INT_SPORG
                Panel_PIL.Visible = True
                Panel_PIL_1.Visible = True

                'ENABLE= PIL
                txt_PIL_Spil.Visible = False
                Label15.Visible = False
                Label18.Visible = False
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIL3_INT, PonteTermicoLombardo.E_TIPO_PONTE.PIL3_INT_SPORG,
                 PonteTermicoLombardo.E_TIPO_PONTE.PIL3_MED, PonteTermicoLombardo.E_TIPO_PONTE.PIL3_MED_SPORG
                Panel_PIL.Visible = True
                Panel_PIL_1.Visible = False

                'ENABLE= PIL
                txt_PIL_Spil.Visible = False
                Label15.Visible = False
                Label18.Visible = False
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIL4_INT, PonteTermicoLombardo.E_TIPO_PONTE.PIL4_INT_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.PIL4_MED
                Panel_PIL.Visible = True
                Panel_PIL_1.Visible = True

                'ENABLE= PIL
                txt_PIL_Spil.Visible = False
                Label15.Visible = False
                Label18.Visible = False
            ' This mixed group of PIL2 and CAR types uses Panel_COP without Panel_COP_1. The beam
            ' insulation boxes keep the Enabled state set by an earlier choice.
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIL2_INT, PonteTermicoLombardo.E_TIPO_PONTE.PIL2_MED, PonteTermicoLombardo.E_TIPO_PONTE.PIL2_INT_SPORG,
                 PonteTermicoLombardo.E_TIPO_PONTE.CAR20, PonteTermicoLombardo.E_TIPO_PONTE.CAR97,
                 PonteTermicoLombardo.E_TIPO_PONTE.CAR98, PonteTermicoLombardo.E_TIPO_PONTE.CAR99, PonteTermicoLombardo.E_TIPO_PONTE.CAR92,
                 PonteTermicoLombardo.E_TIPO_PONTE.CAR47, PonteTermicoLombardo.E_TIPO_PONTE.CAR54,
                 PonteTermicoLombardo.E_TIPO_PONTE.CAR55, PonteTermicoLombardo.E_TIPO_PONTE.CAR56

                Panel_COP.Visible = True
                Panel_COP_1.Visible = False
                'NEW NEW NEW
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR48, PonteTermicoLombardo.E_TIPO_PONTE.CAR49, PonteTermicoLombardo.E_TIPO_PONTE.CAR50,
                 PonteTermicoLombardo.E_TIPO_PONTE.CAR51, PonteTermicoLombardo.E_TIPO_PONTE.CAR52, PonteTermicoLombardo.E_TIPO_PONTE.CAR53

                Panel_COP.Visible = True
                Panel_COP_1.Visible = True

                ' Only CAR48 to CAR53 reach this test, so it holds for CAR51, CAR52 and CAR53,
                ' which disable both beam insulation boxes. CAR48, CAR49 and CAR50 enable them.
                If pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.CAR47 Or pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.CAR51 _
                 Or pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.CAR52 Or pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.CAR53 Then
                    txt_TRAVE_Lambda_iso_trave.Enabled = False
                    txt_TRAVE_Liso_Tr.Enabled = False
                Else
                    txt_TRAVE_Lambda_iso_trave.Enabled = True
                    txt_TRAVE_Liso_Tr.Enabled = True
                End If

            ' These CAR12 variants show Panel_COP alone and do not touch the beam boxes' Enabled
            ' state.
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR12_BIS, PonteTermicoLombardo.E_TIPO_PONTE.CAR12_BIS_, PonteTermicoLombardo.E_TIPO_PONTE.CAR12_QUATER_, PonteTermicoLombardo.E_TIPO_PONTE.CAR12_QUATER_SPORG
                Panel_COP.Visible = True
                Panel_COP_1.Visible = False
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR11_BIS, PonteTermicoLombardo.E_TIPO_PONTE.CAR11_BIS_, PonteTermicoLombardo.E_TIPO_PONTE.CAR11_QUATER_
                Panel_COP.Visible = True
                Panel_COP_1.Visible = True
                ' Both beam insulation fields are set here, because nothing resets their Enabled
                ' state at the start and the last CAR48 to CAR53 choice may have disabled them.
                txt_TRAVE_Lambda_iso_trave.Enabled = True
                txt_TRAVE_Liso_Tr.Enabled = True
            ' PIN6 to PIN9 have their own panel with no second part to toggle.
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIN6, PonteTermicoLombardo.E_TIPO_PONTE.PIN7, PonteTermicoLombardo.E_TIPO_PONTE.PIN8, PonteTermicoLombardo.E_TIPO_PONTE.PIN9
                Panel_PIN.Visible = True
            ' BAL9 variants show Panel_BAL without Panel_BAL_1, while the BAL10 variants below
            ' show both.
            Case PonteTermicoLombardo.E_TIPO_PONTE.BAL9_INT, PonteTermicoLombardo.E_TIPO_PONTE.BAL9_INT_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.BAL9_MED, PonteTermicoLombardo.E_TIPO_PONTE.BAL9_MED_SPORG
                Panel_BAL.Visible = True
                Panel_BAL_1.Visible = False
            Case PonteTermicoLombardo.E_TIPO_PONTE.BAL10_INT, PonteTermicoLombardo.E_TIPO_PONTE.BAL10_INT_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.BAL10_MED
                Panel_BAL.Visible = True
                Panel_BAL_1.Visible = True
            ' COM11 to COM13 and COM7 to COM9 both show Panel_COM, although Disegna_COM draws only
            ' COM7 to COM9.
            Case PonteTermicoLombardo.E_TIPO_PONTE.COM11, PonteTermicoLombardo.E_TIPO_PONTE.COM12, PonteTermicoLombardo.E_TIPO_PONTE.COM13
                Panel_COM.Visible = True
            Case PonteTermicoLombardo.E_TIPO_PONTE.COM7, PonteTermicoLombardo.E_TIPO_PONTE.COM8, PonteTermicoLombardo.E_TIPO_PONTE.COM9
                Panel_COM.Visible = True
                'New
            Case PonteTermicoLombardo.E_TIPO_PONTE.SERR1_, PonteTermicoLombardo.E_TIPO_PONTE.SERR1_INT, PonteTermicoLombardo.E_TIPO_PONTE.SERR2_INT,
                 PonteTermicoLombardo.E_TIPO_PONTE.SERR1_INT_, PonteTermicoLombardo.E_TIPO_PONTE.SERR1_INT_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.SERR2_MED,
                 PonteTermicoLombardo.E_TIPO_PONTE.SERR2_MED_, PonteTermicoLombardo.E_TIPO_PONTE.SERR2_MED_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.SERR2_INT_, PonteTermicoLombardo.E_TIPO_PONTE.SERR2_INT_SPORG
                ' Every SERR type, across this Case and the next, shows Panel_SER, which matches
                ' Disegna_SER drawing any type without a filter.
                Panel_SER.Visible = True
            Case PonteTermicoLombardo.E_TIPO_PONTE.SERR3_INT_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.SERR3_MED,
                    PonteTermicoLombardo.E_TIPO_PONTE.SERR3_MED_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.SERR4_INT,
                    PonteTermicoLombardo.E_TIPO_PONTE.SERR4_INT_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.SERR4_MED,
                    PonteTermicoLombardo.E_TIPO_PONTE.SERR4_MED_SPORG, PonteTermicoLombardo.E_TIPO_PONTE.SERR3_INT
                'PONTE SERRAMENTO
                Panel_SER.Visible = True
        End Select

    End Sub

#Region "versione con ics"

    ''' <summary>
    ''' Writes the DXF only when pCasoScelto is COM7, COM8 or COM9. For any other type nothing is
    ''' drawn, yet pBMP and pDXF are still set to the paths below, which may then name a file from
    ''' an earlier drawing or no file.
    ''' </summary>
    Public Sub Disegna_COM(ByVal lPar As Double, ByVal liso As Double,
                           ByVal alfa As Double)
        ' Any runtime error, including one raised inside the draw routine, moves on to the next
        ' statement. The method therefore never raises and still assigns pBMP and pDXF after a
        ' failed drawing, so a caller cannot tell from it whether the file was written.
        On Error Resume Next
        Dim fname As String
        Dim pngName As String
        Dim folder As String
        ' Drawings for the general archive go to Programma.Folder_Immagini, and those for any
        ' other archive go to FolderTemp.
        If isArchivioGenerale() Then
            folder = Programma.Folder_Immagini
        Else
            folder = FolderTemp
        End If


        ' Id 42 gives PonteTermico_42.dxf and PonteTermico_42.bmp in the chosen folder. Without a
        ' bridge both names use 0, so every such case shares one pair of files. Every Disegna_
        ' method builds these same names, so all of them target one DXF path for a given Id.
        If Me.pPonte IsNot Nothing Then
            fname = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".dxf")
            pngName = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".bmp")
        Else
            fname = Path.Combine(folder, "PonteTermico_0.dxf")
            pngName = Path.Combine(folder, "PonteTermico_0.bmp")
        End If

        Select Case pCasoScelto
            Case PonteTermicoLombardo.E_TIPO_PONTE.COM7, PonteTermicoLombardo.E_TIPO_PONTE.COM8, PonteTermicoLombardo.E_TIPO_PONTE.COM9
                PonteTermicoLombardoDraw.DisegnaPonteTermico_COM(Me.pCasoScelto, lPar,
                                                        liso, alfa, fname)
        End Select
        ' Only the DXF path goes to the draw routine; the BMP path is just stored for whoever
        ' reads pBMP.
        Me.pBMP = pngName
        Me.pDXF = fname
    End Sub

    ''' <summary>
    ''' Unlike the other Disegna_ methods, this one draws for whatever pCasoScelto holds, passing
    ''' lPar, ltel and liso straight through. Folder choice, file names and error handling match
    ''' Disegna_COM.
    ''' </summary>
    Public Sub Disegna_SER(ByVal lPar As Double, ByVal ltel As Double, ByVal liso As Double)
        On Error Resume Next
        Dim fname As String
        Dim pngName As String
        Dim folder As String
        If isArchivioGenerale() Then
            folder = Programma.Folder_Immagini
        Else
            folder = FolderTemp
        End If


        If Me.pPonte IsNot Nothing Then
            fname = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".dxf")
            pngName = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".bmp")
        Else
            fname = Path.Combine(folder, "PonteTermico_0.dxf")
            pngName = Path.Combine(folder, "PonteTermico_0.bmp")
        End If
        ' With no Select, a non-window type still reaches DisegnaPonteTermico_SER with that type.
        PonteTermicoLombardoDraw.DisegnaPonteTermico_SER(Me.pCasoScelto, lPar, ltel, liso, fname)
        Me.pBMP = pngName
        Me.pDXF = fname
    End Sub

    ''' <summary>
    ''' Draws only DIS22 to DIS25. DIS26 to DIS29, which SistemaForm treats the same way, reach no
    ''' draw call here and only get the paths stored.
    ''' </summary>
    Public Sub Disegna_DIS(ByVal Lpar As Double, ByVal liso As Double, ByVal alfa As Double)
        On Error Resume Next
        Dim fname As String
        Dim pngName As String
        Dim folder As String
        If isArchivioGenerale() Then
            folder = Programma.Folder_Immagini
        Else
            folder = FolderTemp
        End If


        If Me.pPonte IsNot Nothing Then
            fname = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".dxf")
            pngName = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".bmp")
        Else
            fname = Path.Combine(folder, "PonteTermico_0.dxf")
            pngName = Path.Combine(folder, "PonteTermico_0.bmp")
        End If

        Select Case pCasoScelto
            Case PonteTermicoLombardo.E_TIPO_PONTE.DIS22, PonteTermicoLombardo.E_TIPO_PONTE.DIS23, PonteTermicoLombardo.E_TIPO_PONTE.DIS24, PonteTermicoLombardo.E_TIPO_PONTE.DIS25
                PonteTermicoLombardoDraw.DisegnaPonteTermico_DIS(Me.pCasoScelto, Lpar,
                                                        liso, alfa, fname)
        End Select
        Me.pBMP = pngName
        Me.pDXF = fname
    End Sub

    ''' <summary>
    ''' The bridge type decides the insulation position passed to the draw routine. CAR8 and CAR12
    ''' use SOTTO, CAR9 and CAR95 use SOPRA, and CAR10, CAR11 and CAR121 use CENTRALE.
    ''' </summary>
    Public Sub Disegna_PIL(ByVal LPil As Double, ByVal spil As Double,
                         ByVal liso As Double,
                         ByVal lisopil As Double)
        On Error Resume Next
        Dim fname As String
        Dim pngName As String
        Dim folder As String
        If isArchivioGenerale() Then
            folder = Programma.Folder_Immagini
        Else
            folder = FolderTemp
        End If


        If Me.pPonte IsNot Nothing Then
            fname = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".dxf")
            pngName = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".bmp")
        Else
            fname = Path.Combine(folder, "PonteTermico_0.dxf")
            pngName = Path.Combine(folder, "PonteTermico_0.bmp")
        End If

        ' CAR9, CAR95 and CAR121 are drawn here even though SistemaForm has no Case for them and
        ' so shows no panel.
        Select Case pCasoScelto
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR8, PonteTermicoLombardo.E_TIPO_PONTE.CAR12
                PonteTermicoLombardoDraw.DisegnaPonteTermico_PIL(Me.pCasoScelto, LPil, spil,
                                                        liso, lisopil, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOTTO, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR9, PonteTermicoLombardo.E_TIPO_PONTE.CAR95
                PonteTermicoLombardoDraw.DisegnaPonteTermico_PIL(Me.pCasoScelto, LPil, spil,
                                                        liso, lisopil, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR10, PonteTermicoLombardo.E_TIPO_PONTE.CAR11, PonteTermicoLombardo.E_TIPO_PONTE.CAR121
                PonteTermicoLombardoDraw.DisegnaPonteTermico_PIL(Me.pCasoScelto, LPil, spil,
                                                        liso, lisopil, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.CENTRALE, fname)
            ' Every other type, for example PIL9_INT, is drawn with SOPRA and with both insulation
            ' thicknesses forced to 0. For those types liso and lisopil never reach the drawing.
            Case Else
                PonteTermicoLombardoDraw.DisegnaPonteTermico_PIL(Me.pCasoScelto, LPil, spil, 0, 0, PonteTermicoLombardoDraw.E_POSIZIONE_ISOLANTE.SOPRA, fname)
        End Select
        Me.pBMP = pngName
        Me.pDXF = fname
    End Sub

    ''' <summary>
    ''' Only PIN6 to PIN9 are drawn, each with the same three sizes. The Select serves only to skip
    ''' other types, which get the paths stored without a drawing.
    ''' </summary>
    Public Sub Disegna_PIN(ByVal Lpar As Double, ByVal liso As Double,
                            ByVal lpin As Double)
        On Error Resume Next
        Dim fname As String
        Dim pngName As String
        Dim folder As String
        If isArchivioGenerale() Then
            folder = Programma.Folder_Immagini
        Else
            folder = FolderTemp
        End If


        If Me.pPonte IsNot Nothing Then
            fname = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".dxf")
            pngName = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".bmp")
        Else
            fname = Path.Combine(folder, "PonteTermico_0.dxf")
            pngName = Path.Combine(folder, "PonteTermico_0.bmp")
        End If

        Select Case pCasoScelto
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIN6

                PonteTermicoLombardoDraw.DisegnaPonteTermico_PIN(Me.pCasoScelto, Lpar, liso, lpin, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIN7
                PonteTermicoLombardoDraw.DisegnaPonteTermico_PIN(Me.pCasoScelto, Lpar, liso, lpin, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIN8
                PonteTermicoLombardoDraw.DisegnaPonteTermico_PIN(Me.pCasoScelto, Lpar, liso, lpin, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.PIN9
                PonteTermicoLombardoDraw.DisegnaPonteTermico_PIN(Me.pCasoScelto, Lpar, liso, lpin, fname)
        End Select
        Me.pBMP = pngName
        Me.pDXF = fname
    End Sub
    ''' <summary>
    ''' lisopil defaults to 0.0 when omitted and is passed only in the DisegnaPonteTermico_ASP_2
    ''' cases.
    ''' </summary>
    Public Sub Disegna_ASP(ByVal LPil As Double,
                            ByVal liso As Double, Optional ByVal lisopil As Double = 0.0)
        On Error Resume Next
        Dim fname As String
        Dim pngName As String
        Dim folder As String
        If isArchivioGenerale() Then
            folder = Programma.Folder_Immagini
        Else
            folder = FolderTemp
        End If


        If Me.pPonte IsNot Nothing Then
            fname = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".dxf")
            pngName = Path.Combine(folder, "PonteTermico_" & Me.pPonte.Id & ".bmp")
        Else
            fname = Path.Combine(folder, "PonteTermico_0.dxf")
            pngName = Path.Combine(folder, "PonteTermico_0.bmp")
        End If
        Select Case pCasoScelto
            ' CAR13, CAR14, CAR152, CAR153, CAR96 and CAR92 use DisegnaPonteTermico_ASP_2, the
            ' only routine here that receives lisopil.
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR13
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP_2(Me.pCasoScelto, LPil, liso, lisopil, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR14
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP_2(Me.pCasoScelto, LPil, liso, lisopil, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR152
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP_2(Me.pCasoScelto, LPil, liso, lisopil, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR153
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP_2(Me.pCasoScelto, LPil, liso, lisopil, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR96
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP_2(Me.pCasoScelto, LPil, liso, lisopil, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR92
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP_2(Me.pCasoScelto, LPil, liso, lisopil, fname)
            ' CAR81, CAR82 and CAR83 use DisegnaPonteTermico_ASP with liso and ignore lisopil.
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR81
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP(Me.pCasoScelto, LPil, liso, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR82
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP(Me.pCasoScelto, LPil, liso, fname)
            Case PonteTermicoLombardo.E_TIPO_PONTE.CAR83
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP(Me.pCasoScelto, LPil, liso, fname)

            ' Any other type goes to DisegnaPonteTermico_ASP with liso forced to 0, so LPil is the
            ' only size passed for it.
            Case Else
                PonteTermicoLombardoDraw.DisegnaPonteTermico_ASP(Me.pCasoScelto, LPil, 0, fname)
        End Select
        ' Reached on every path, including after an error, so pBMP and pDXF always reflect this
        ' call's Id even when no file was produced.
        Me.pBMP = pngName
        Me.pDXF = fname
    End Sub
#End Region

End Class
