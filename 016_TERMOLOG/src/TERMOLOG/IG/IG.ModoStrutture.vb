' Ties the control's current editing mode (p_Modo) to what the user sees and types while placing
' building elements. Each mode makes its layers visible and gets a style template handed to the
' style control. It also recalls the structure last used for that kind of element. A
' pipe-separated structure record from the combo is unpacked into the shared input fields (table,
' ID, thickness, window size, transmittance, colour) that insertion reads. The per-mode remembered
' IDs are written by Modo_Cambia_SettaIdUltimaStruttura and read back by
' Modo_SistemaComboStrutture, so a mode reopens on the structure chosen the last time it was used.
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiNodali
Imports Bralerex.XCAD2D.LineUtils2D
Imports System.Math
Imports WW.Math
Imports WW.Math.Point
Imports WW.Math.Vector3D
Imports System.Drawing.Drawing2D
Imports WW.Math.Circle
Imports WW.Math.Circle2D
Imports WW.Math.Line
Imports WW.Math.Plane
Imports WW.Math.Polyline
Imports WW.Math.Polygon
Imports WW.Math.Polygon2D
Imports WW.Math.Vector2D
Imports TERMOLOG.Archivi.ElementiGrafici.Primitiva
Imports TERMOLOG.Archivi.ElementiNodali.Conduttore
Imports TERMOLOG.Archivi.ElementiNodali.GasCanna
Imports TERMOLOG.Archivi.ElementiNodali.GasNodo
Imports TERMOLOG.Archivi.ElementiNodali.GasRete
Imports TERMOLOG.Archivi.ElementiNodali.Nodo
Imports TERMOLOG.Archivi.ElementiNodali.Ramo
Imports TERMOLOG.Archivi.ElementiNodali.Rete
Imports TERMOLOG.Archivi.ElementiGrafici.ElementoGrafico
Imports TERMOLOG.Archivi
Imports TERMOLOG.Viewer
Imports TERMOLOG.IG.TGeometriaPianoGiaccitura
Imports TERMOLOG.IG.VolumeUtils
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Formattazione
Imports TERMOLOG.Strumenti.DisegnoCAD
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Utility
Imports TERMOLOG.Strumenti.CalcoloGeometrico
Imports TERMOLOG.Strumenti.CAD
Imports TERMOLOG.Strumenti.Grafica
Imports TERMOLOG.Strumenti.GestioneDB

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Makes the layers the current mode draws on visible. It only ever turns layers on, never off,
    ''' so repeated calls are harmless. Modes not listed, and the empty cases such as E_MISURA_L,
    ''' leave every layer as it is. With On Error Resume Next, a failing SetLayerVisibile call is
    ''' skipped and the next one still runs.
    ''' </summary>
    Public Sub Modo_AssicuraLayerAcceso()
        On Error Resume Next

        Select Case p_Modo
            Case E_MODO.E_MISURA_L
            Case E_MODO.E_CALLOUT
                pEdificio.Layers.SetLayerVisibile("0", True)
            Case E_MODO.E_IMMAGINE
                pEdificio.Layers.SetLayerVisibile("Ostacoli", True)
            Case E_MODO.E_INSERT_POLILINEA
                pEdificio.Layers.SetLayerVisibile("Linee", True)
            Case E_MODO.E_INSERT_TERMINALE_EMISSIONE_h
                pEdificio.Layers.SetLayerVisibile("Impianto", True)


            ' Editing polygon vertices or erasing an area turns on no layer; visibility stays as
            ' the user left it.
            Case E_MODO.E_POLIGONO_INSERT_PUNTO, E_MODO.E_POLIGONO_ERASE_PUNTO, E_MODO.E_POLIGONO_ERASE_AREA
            Case E_MODO.E_SPEZZA_MURO
                pEdificio.Layers.SetLayerVisibile("Pareti", True)
            Case E_MODO.E_INSERT_GUIDA_V, E_MODO.E_INSERT_GUIDA_H, E_MODO.E_INSERT_SEZIONE
                pEdificio.Layers.SetLayerVisibile("Guide", True)
                '================================STRUTTURE OPACHE===============================================
            Case E_MODO.E_INSERT_MURO
                pEdificio.Layers.SetLayerVisibile("Pareti", True)
            Case E_MODO.E_INSERT_MURO_VETRATO
                pEdificio.Layers.SetLayerVisibile("Pareti", True)
            Case E_MODO.E_INSERT_PORTA
                pEdificio.Layers.SetLayerVisibile("Porte", True)
            Case E_MODO.E_INSERT_TRAMEZZO
                pEdificio.Layers.SetLayerVisibile("Pareti", True)
            Case E_MODO.E_ALLINEA_STRUTTURE_SFONDO, E_MODO.E_ALLINEA_STRUTTURE_SFONDO2
                pEdificio.Layers.SetLayerVisibile("Pareti", True)
            Case E_MODO.E_INSERT_OSTACOLO, E_MODO.E_INSERT_OSTACOLO_POLIGONALE
                pEdificio.Layers.SetLayerVisibile("Ostacoli", True)
            Case E_MODO.E_INSERT_AGGETTOH
                pEdificio.Layers.SetLayerVisibile("AggettiH", True)
            Case E_MODO.E_INSERT_AGGETTOV
                pEdificio.Layers.SetLayerVisibile("AggettiV", True)
            Case E_MODO.E_INSERT_AGGETTOINCLINATO
                pEdificio.Layers.SetLayerVisibile("AggettiH", True)
            Case E_MODO.E_INSERT_SOFFITTO
                pEdificio.Layers.SetLayerVisibile("Soffitti", True)
            Case E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO
                pEdificio.Layers.SetLayerVisibile("Coperture", True)
            Case E_MODO.E_INSERT_COPERTURA_VETRATA
                pEdificio.Layers.SetLayerVisibile("Coperture", True)
            Case E_MODO.E_INSERT_PAVIMENTIO
                pEdificio.Layers.SetLayerVisibile("Pavimenti", True)
            ' Horizontal thermal bridges turn on six layers: both horizontal bridge layers plus
            ' walls, ceilings, floors and roofs, so the bounding structures are drawn together
            ' with the bridges.
            Case E_MODO.E_INSERT_PONTEH
                pEdificio.Layers.SetLayerVisibile("PontiTermici_OrizzontaliS", True)
                pEdificio.Layers.SetLayerVisibile("PontiTermici_Orizzontali", True)
                pEdificio.Layers.SetLayerVisibile("Pareti", True)
                pEdificio.Layers.SetLayerVisibile("Soffitti", True)
                pEdificio.Layers.SetLayerVisibile("Pavimenti", True)
                pEdificio.Layers.SetLayerVisibile("Coperture", True)
            ' Vertical bridges need only the wall layer and their own layer, unlike the horizontal
            ' case above.
            Case E_MODO.E_INSERT_PONTEV
                pEdificio.Layers.SetLayerVisibile("Pareti", True)
                pEdificio.Layers.SetLayerVisibile("PontiTermici_Verticali", True)
                '================================STRUTTURE TRASPARENTI===============================================
            Case E_MODO.E_INSERT_FINESTRA
                pEdificio.Layers.SetLayerVisibile("Finestre", True)
            Case E_MODO.E_INSERT_FINESTRASUP
                pEdificio.Layers.SetLayerVisibile("Finestre", True)
            Case E_MODO.E_INSERT_LOCALE
                pEdificio.Layers.SetLayerVisibile("Locali", True)
            Case E_MODO.E_DIVIDI_LOCALE_A_2
                pEdificio.Layers.SetLayerVisibile("Linee", True)
            Case E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_RICONOSCI_LOCALE_DAPUNTI
                pEdificio.Layers.SetLayerVisibile("Locali", True)
            Case E_MODO.E_RICONOSCI_LOCALE_DADXF
                pEdificio.Layers.SetLayerVisibile("Locali", True)
            Case E_MODO.E_RICONOSCI_ZNR_DAPUNTO, E_MODO.E_RICONOSCI_ZNR_DAPUNTI
                pEdificio.Layers.SetLayerVisibile("Zone_non_riscaldate", True)
            Case E_MODO.E_RICONOSCI_ZNR_DADXF
                pEdificio.Layers.SetLayerVisibile("Zone_non_riscaldate", True)

            Case E_MODO.E_INSERISCI_SONDA
                pEdificio.Layers.SetLayerVisibile("Sonde", True)

            Case E_MODO.E_INSERT_PANNELLO_FOTOVOLTAICO
                pEdificio.Layers.SetLayerVisibile("PannelliFotovoltaici", True)
            Case E_MODO.E_INSERT_PANNELLO_TERMICO
                pEdificio.Layers.SetLayerVisibile("PannelliTermici", True)
            Case E_MODO.E_INSERT_ALBERO
                pEdificio.Layers.SetLayerVisibile("Alberi", True)
            Case E_MODO.E_INSERT_PILASTRO
                pEdificio.Layers.SetLayerVisibile("Pilastri", True)
            Case E_MODO.E_INSERT_PARAPETTO
                pEdificio.Layers.SetLayerVisibile("Parapetti", True)
            Case E_MODO.E_INSERT_CAMPO_GEOTERMICO
                pEdificio.Layers.SetLayerVisibile("Geotermia", True)



        End Select
    End Sub
    ''' <summary>
    ''' Chooses the Primitiva type whose colours and style match the element about to be inserted
    ''' and hands it to the style control, which then reloads. The initial opaque-wall Primitiva is
    ''' the fallback for any mode not listed, e.g. E_SPEZZA_MURO. E_SELEZIONA leaves early, so the
    ''' style control keeps whatever it last showed.
    ''' </summary>
    Public Sub Modo_MostraColoriStrutture()
        On Error Resume Next
        Dim c_prim As New Primitiva(Primitiva.ETIPO.STRUTTURA_OPACA_MURO, False, False)
        Select Case p_Modo
            Case E_MODO.E_SELEZIONA
                Exit Sub
            Case E_MODO.E_CALLOUT
                c_prim = New Primitiva(Primitiva.ETIPO.CALLOUT, False, False)
            Case E_MODO.E_IMMAGINE
                c_prim = New Primitiva(Primitiva.ETIPO.IMAGE, False, False)
            Case E_MODO.E_INSERT_POLILINEA
                c_prim = New Primitiva(Primitiva.ETIPO.linea, False, False)
            Case E_MODO.E_INSERT_TERMINALE_EMISSIONE_h
                c_prim = New Primitiva(Primitiva.ETIPO.TIP_CIRCLE, False, False)


            Case E_MODO.E_INSERT_GUIDA_V, E_MODO.E_INSERT_GUIDA_H, E_MODO.E_INSERT_SEZIONE
                c_prim = New Primitiva(Primitiva.ETIPO.GUIDA, False, False)

                '================================STRUTTURE OPACHE===============================================
            Case E_MODO.E_INSERT_MURO
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_OPACA_MURO, False, False)
            Case E_MODO.E_INSERT_MURO_VETRATO
                ' Glazed walls and glazed roofs (below) both use the STRUTTURA_TRASPARENTE_M type,
                ' so they share one style.
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE_M, False, False)

            ' Manual room insertion and the three room-recognition modes all use the LOCALE style.
            Case E_MODO.E_INSERT_LOCALE, E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_RICONOSCI_LOCALE_DAPUNTI, E_MODO.E_RICONOSCI_LOCALE_DADXF
                c_prim = New Primitiva(Primitiva.ETIPO.LOCALE, False, False)
            Case E_MODO.E_INSERT_PAVIMENTIO
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_OPACA_PAVIMENTO, False, False)

            Case E_MODO.E_INSERT_PONTEH
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_OPACA_PONTE_TERMICO_H, False, False)

            Case E_MODO.E_INSERT_PONTEV
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_OPACA_PONTE_TERMICO_V, False, False)

            Case E_MODO.E_INSERT_PORTA
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE_PORTA, False, False)

            Case E_MODO.E_INSERT_OSTACOLO, E_MODO.E_INSERT_OSTACOLO_POLIGONALE
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE_OSTACOLO, False, False)

            Case E_MODO.E_INSERT_AGGETTOH
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE_AGGETTO_h, False, False)
            Case E_MODO.E_INSERT_AGGETTOV
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE_AGGETTO_V, False, False)

            Case E_MODO.E_INSERT_AGGETTOINCLINATO
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE_AGGETTO_H_inclinato, False, False)


            Case E_MODO.E_INSERT_SOFFITTO
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_OPACA_SOFFITTO, False, False)
            Case E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_OPACA_COPERTURA, False, False)
            Case E_MODO.E_INSERT_COPERTURA_VETRATA
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE_M, False, False)
            Case E_MODO.E_INSERT_TRAMEZZO
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_OPACA_TRAMEZZO, False, False)

                '=============================STRUTTURE TRASPARENTI===============================================
            Case E_MODO.E_INSERT_FINESTRA
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE, False, False)
            Case E_MODO.E_INSERT_FINESTRASUP
                c_prim = New Primitiva(Primitiva.ETIPO.STRUTTURA_TRASPARENTE, False, False)

            Case E_MODO.E_INSERT_PANNELLO_FOTOVOLTAICO
                c_prim = New Primitiva(Primitiva.ETIPO.PannelloFotovoltaico, False, False)
            Case E_MODO.E_INSERT_PANNELLO_TERMICO
                c_prim = New Primitiva(Primitiva.ETIPO.PannelloTermico, False, False)
        End Select

        ' The style control may not exist; then the choice above is simply discarded. The template
        ' is assigned before New_Load so the reload reads the new type.
        If Not ctrStileStruttura1 Is Nothing Then
            ctrStileStruttura1.dove = c_prim
            ctrStileStruttura1.New_Load()
            '------------------------------------------------------------------------------------------------
        End If
    End Sub
    ''' <summary>
    ''' Puts a structure name into the combo's text; any error from the assignment is ignored.
    ''' </summary>
    Public Sub Modo_Cambia_SettaStrutturaCombo(ByVal nome As String)
        On Error Resume Next
        Me.cmbStrutturaInInserimento.Text = nome
    End Sub
    ''' <summary>
    ''' Unpacks one pipe-separated structure record into the shared insertion inputs, then shows
    ''' only the input boxes that record needs. Fields read: 0 table code, 1 ID, 3 thickness in mm,
    ''' 4 and 5 height and width, 6 transmittance, 8 area, 9 non-rectangular flag, 10 orientation
    ''' text, 11 colour. Because of On Error Resume Next, reading a field the record lacks skips
    ''' that assignment, and the target keeps its previous value.
    ''' </summary>
    Public Sub Modo_Cambia_SettaStrutturaInInserimento(ByVal nome As String)
        Dim necessita_s As Boolean
        Dim necessita_hfin As Boolean
        On Error Resume Next
        Dim u As Double
        Dim infoVerso As String

        'viene chiamata quando: 
        '1) selzioni modo inserimento oppure da riconosci strutture 
        '2) seleziono struttura da lista mentre stai inserendo: mostra valori...ma chi lo decide se mostrare o meno 
        '3) quando si seleziona una struttura da riconoscere opache/trasp in modo AllineaSfondo
        '\\\\\\  Selezione da LISTA STRUTTURE AL'INTERNO DEL MODO DI INSERIMENTO/SELEZIONE
        '\\\\\\  riconosci strutture opache/trasp in modo AllineaSfondo
        txtU.DecimalPlaces = NrDecimali(Formattazione.FormatU)
        ' Example: "ks|12|x|300|..." gives table "ks", ID 12 and, after the division below, a
        ' thickness of 0.3 m.
        Dim n() As String = Split(nome, "|")
        pInputTabellaDB = n(0)
        pInputIDStruttura = n(1)
        InputSpessoreStruttura = n(3) / 1000
        ' Both window-shape inputs are reset here so values from a previously chosen structure
        ' cannot carry over when the new record omits fields 8 and 9.
        pInputFinestraNonRettangolare = False
        pInputAreaFinestra = 0 'inizializza 
        ' A building default of 3 takes the colour from the record's field 11; any other value
        ' uses the building-wide default itself.
        If pEdificio.default_parete_coloreEsterno = 3 Then
            pColoreStruttura = n(11)
        Else
            pColoreStruttura = pEdificio.default_parete_coloreEsterno
        End If
        ' For doors, height and width are used as stored, with no scaling, and fall back to 2.1
        ' and 0.9 when zero or negative. Every other mode divides by 100 with no fallback, e.g.
        ' 150 becomes 1.5.
        If p_Modo = E_MODO.E_INSERT_PORTA Then
            pInputHfinestra = n(4)
            pInputBfinestra = n(5)
            If pInputHfinestra <= 0 Then pInputHfinestra = 2.1
            If pInputBfinestra <= 0 Then pInputBfinestra = 0.9
            InputSpessoreStruttura = n(3) / 1000 'perchè su db è in mm.
        Else
            pInputHfinestra = n(4) / 100
            pInputBfinestra = n(5) / 100
            ' Fields 8 and 9 are read only when the record has more than eight fields. A
            ' non-numeric area becomes 0. The non-rectangular flag is True only when field 9 is
            ' exactly "1"; otherwise it keeps the False set above.
            If n.Length > 8 Then
                If IsNumeric(n(8)) Then
                    pInputAreaFinestra = n(8)
                Else
                    pInputAreaFinestra = 0
                End If
                pInputFinestraNonRettangolare = (n(9) = "1")
            End If

        End If
        ' Zeroing both sizes for glazed roofs makes the window-size check further down fail, which
        ' keeps the height, width and sill boxes hidden even though the record carries dimensions.
        If p_Modo = E_MODO.E_INSERT_COPERTURA_VETRATA Then
            pInputHfinestra = 0
            pInputBfinestra = 0
        End If
        ' LFinestra receives half the width, e.g. a width of 1.2 gives 0.6.
        D2DImpianto.LFinestra = pInputBfinestra / 2
        chkAnteprima.Visible = True 'di default è visibile, poi lo nascondo se non richiesto
        pctStrutturaInInserimento.Image = Nothing 'cancella eventuale precedente anteprima
        ' The table code is matched case-insensitively. "ks" and "ka" request an opaque preview.
        ' "kf" zeroes the thickness, which hides the thickness box, and requests a window preview.
        ' "kp", "kt" and "kz" hide the preview checkbox. Any other code leaves the checkbox
        ' visible but requests no preview, so the picture stays empty after the clear above.
        Select Case pInputTabellaDB.ToLower
            Case "ks", "ka"
                RaiseEvent AnteprimaOpaca(pInputIDStruttura, pctStrutturaInInserimento)
            Case "kf"
                InputSpessoreStruttura = 0
                RaiseEvent AnteprimaFinestra(pInputIDStruttura, pctStrutturaInInserimento)
            Case "kp"
                chkAnteprima.Visible = False
            Case "kt"
                chkAnteprima.Visible = False
            Case "kz"
                chkAnteprima.Visible = False
            Case Else
        End Select
        ' The preview picture shows only when its checkbox is both visible and ticked.
        pctStrutturaInInserimento.Visible = chkAnteprima.Visible AndAlso chkAnteprima.Checked
        PanelElementi_ElementoDaInserire_Preview.Visible = pInputIDStruttura > 0
        '
        necessita_s = False
        '-----------------------------------------------------------------------------------------------------------------------------------
        If InputSpessoreStruttura <> 0 Then
            txtS.Value = CDec(InputSpessoreStruttura)
            txtS.Enabled = (pInputIDStruttura = 0)
            necessita_s = True
        End If
        necessita_hfin = False
        ' Window dimensions appear only when both height and width are positive. pEsciPerValori
        ' stays raised while the boxes are enabled and filled; the two DoEvents calls let pending
        ' messages run during that span. The boxes are then locked again unless the ID is 0. The
        ' sill height comes from p_LastHDaTerra, not from the record.
        If pInputHfinestra > 0 AndAlso pInputBfinestra > 0 Then
            pEsciPerValori = True : txtHfin.Enabled = True : txtLfin.Enabled = True
            System.Windows.Forms.Application.DoEvents()
            txtHfin.Value = CDec(pInputHfinestra)
            txtLfin.Value = CDec(pInputBfinestra)
            txtHPav.Value = CDec(p_LastHDaTerra)
            System.Windows.Forms.Application.DoEvents()
            txtHfin.Enabled = (pInputIDStruttura = 0)
            txtLfin.Enabled = (pInputIDStruttura = 0)

            pEsciPerValori = False : necessita_hfin = True
        End If
        ' Each label pair follows the box it describes, so the thickness group and the window
        ' group show or hide as units.
        txtS.Visible = necessita_s
        lblIns_S.Visible = necessita_s
        lblIns_S_m.Visible = necessita_s
        txtHfin.Visible = necessita_hfin
        lblIns_H.Visible = necessita_hfin
        lblinsH_m.Visible = necessita_hfin
        txtLfin.Visible = necessita_hfin
        lblIns_L.Visible = necessita_hfin
        lblIns_L_m.Visible = necessita_hfin
        txtHPav.Visible = necessita_hfin
        lblIns_Hpav.Visible = necessita_hfin
        lblIns_Hpav_m.Visible = necessita_hfin
        ' Transmittance from field 6 goes both to the display box, whose decimal places were set
        ' from FormatU at the start, and to pInputTrasmittanza.
        u = n(6)
        txtU.Value = CDec(u) : pInputTrasmittanza = u
        '-----------------------------------------------------------------------------------------------------------------------------------
        Select Case n(10)
            Case ""
            Case Else
                chkformins.Checked = (Strumenti.Programma.opzioniGenerali.IG.FinestraProprieta = 0)
                Select Case n(10).ToLower
                    Case "esterno", "locale interno alla zona"
                    Case "vs est"
                        infoVerso = "Verso ESTERNO"
                    Case "vs ter"
                        infoVerso = "Verso TERRENO"
                    Case "vs znr", "zona non riscaldata"
                        infoVerso = "Verso ZONA NON RISCALDATA"
                        If Strumenti.Programma.opzioniGenerali.IG.FinestraProprieta = 1 Then chkformins.Checked = True
                    Case "vs ed conf", "edificio confinante riscaldato"
                        infoVerso = "Verso EDIFICIO CONFINANTE"
                        If Strumenti.Programma.opzioniGenerali.IG.FinestraProprieta = 1 Then chkformins.Checked = True
                    Case "znr vs est"
                        infoVerso = "Verso ESTERNO DA ZONA NON RISCALDATA"
                    Case "vs interno"
                        infoVerso = "Verso INTERNO"
                End Select
        End Select
        ' Final visibility of all three insertion panels follows whether the combo is enabled,
        ' which Modo_SistemaComboStrutture decides per mode.
        PanelElementi_ElementoDaInserire_Preview.Visible = Me.cmbStrutturaInInserimento.Enabled
        PanelElementi_ElementoDaInserire_Dim.Visible = Me.cmbStrutturaInInserimento.Enabled
        PanelElementi_ElementoDaInserire.Visible = Me.cmbStrutturaInInserimento.Enabled
    End Sub
    ''' <summary>
    ''' Stores the current structure ID as the one last used for the current mode. An ID of 0 exits
    ''' first, so a free-entry element never erases a remembered choice. Glazed walls and windows
    ''' share p_LastFinestra, and every roof mode shares p_LastCopertura. The remaining listed modes
    ''' store nothing.
    ''' </summary>
    Public Sub Modo_Cambia_SettaIdUltimaStruttura()
        '/////////////////////////////////////////////////////////////////////////////////////////////
        'imposta l'id dell'ultima struttura selezionata (senza uscire dalla modalita di inserimento)
        '/////////////////////////////////////////////////////////////////////////////////////////////
        If pInputIDStruttura = 0 Then Exit Sub
        Select Case p_Modo
            Case E_MODO.E_SELEZIONA
            '================================STRUTTURE OPACHE===============================================
            Case E_MODO.E_INSERT_MURO
                p_LastMuro = pInputIDStruttura
            Case E_MODO.E_INSERT_MURO_VETRATO
                p_LastFinestra = pInputIDStruttura
            Case E_MODO.E_INSERT_PORTA
                p_LastPorta = pInputIDStruttura
            Case E_MODO.E_INSERT_TRAMEZZO
                p_LastTramezzo = pInputIDStruttura
            Case E_MODO.E_INSERT_FINESTRA
                p_LastFinestra = pInputIDStruttura

            Case E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO
                p_LastCopertura = pInputIDStruttura
            Case E_MODO.E_INSERT_COPERTURA_VETRATA
                p_LastCopertura = pInputIDStruttura
            Case E_MODO.E_INSERT_SOFFITTO
                p_LastSoffitto = pInputIDStruttura
            Case E_MODO.E_INSERT_PAVIMENTIO
                p_LastPavimento = pInputIDStruttura
            Case E_MODO.E_INSERT_PONTEV
                p_LastPonteV = pInputIDStruttura
            Case E_MODO.E_INSERT_PONTEH
                p_LastPonteH = pInputIDStruttura
            Case E_MODO.E_INSERT_COLMO

            '================================STRUTTURE TRASPARENTI===============================================
            Case E_MODO.E_INSERT_FINESTRASUP


            Case E_MODO.E_INSERT_OPACASUP_DETRAZIONE

            Case E_MODO.E_RICONOSCI_LOCALE_DADXF

            Case E_MODO.E_INSERT_OSTACOLO
            Case E_MODO.E_INSERT_AGGETTOH
            Case E_MODO.E_INSERT_AGGETTOV
            Case E_MODO.E_INSERT_SOFFITTO_VETRATO
        End Select
    End Sub
    ''' <summary>
    ''' Enables the combo and, when an ID is already set, swaps in the ID remembered for the current
    ''' mode. Modes with no remembered ID disable the combo and hide the insertion panels. With an
    ''' ID of 0, the panels are hidden but the combo stays enabled. The combo item whose ID matches
    ''' is then selected.
    ''' </summary>
    Private Sub Modo_SistemaComboStrutture()
        On Error Resume Next

        Me.cmbStrutturaInInserimento.Enabled = True

        If pInputIDStruttura <> 0 Then
            Select Case p_Modo
                Case E_MODO.E_SELEZIONA
                    '================================STRUTTURE OPACHE===============================================
                Case E_MODO.E_INSERT_MURO
                    pInputIDStruttura = p_LastMuro
                Case E_MODO.E_INSERT_MURO_VETRATO
                    pInputIDStruttura = p_LastFinestra
                Case E_MODO.E_INSERT_PORTA
                    pInputIDStruttura = p_LastPorta
                Case E_MODO.E_INSERT_TRAMEZZO
                    pInputIDStruttura = p_LastTramezzo
                Case E_MODO.E_INSERT_FINESTRA
                    pInputIDStruttura = p_LastFinestra
                    '================================STRUTTURE TRASPARENTI===============================================
                Case E_MODO.E_INSERT_FINESTRASUP
                    pInputIDStruttura = p_LastFinestra
                Case E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO, E_MODO.E_INSERT_COPERTURA_VETRATA
                    pInputIDStruttura = p_LastCopertura
                Case E_MODO.E_INSERT_SOFFITTO
                    pInputIDStruttura = p_LastSoffitto
                Case E_MODO.E_INSERT_PAVIMENTIO
                    pInputIDStruttura = p_LastPavimento
                Case E_MODO.E_INSERT_PONTEV
                    pInputIDStruttura = p_LastPonteV
                Case E_MODO.E_INSERT_PONTEH
                    pInputIDStruttura = p_LastPonteH
                Case Else
                    Me.cmbStrutturaInInserimento.Enabled = False
                    Me.PanelElementi_ElementoDaInserire.Visible = False
                    Me.PanelElementi_ElementoDaInserire_Dim.Visible = False
                    Me.PanelElementi_ElementoDaInserire_Preview.Visible = False
            End Select
        Else
            Me.PanelElementi_ElementoDaInserire.Visible = False
            Me.PanelElementi_ElementoDaInserire_Dim.Visible = False
            Me.PanelElementi_ElementoDaInserire_Preview.Visible = False
        End If
        ' The Tag holds "A" only while this method changes the selection and is reset to an empty
        ' string once it is done.
        Me.cmbStrutturaInInserimento.Tag = "A"
        For i = 0 To Me.cmbStrutturaInInserimento.Items.Count - 1
            ' Each item is a TreeNode whose Name is a pipe-separated record; field 1 is compared
            ' with the ID. For example, ID 12 matches a node named "ks|12|...", and the loop stops
            ' at the first match.
            Dim T() As String = Split(CType(Me.cmbStrutturaInInserimento.Items(i), System.Windows.Forms.TreeNode).Name, "|")
            If T(1) = pInputIDStruttura Then Me.cmbStrutturaInInserimento.SelectedIndex = i : Exit For
        Next
        ' When no item matches, the first item is selected if the list is not empty; an empty list
        ' leaves nothing selected.
        If cmbStrutturaInInserimento.SelectedIndex = -1 And Me.cmbStrutturaInInserimento.Items.Count > 0 Then Me.cmbStrutturaInInserimento.SelectedIndex = 0
        Me.cmbStrutturaInInserimento.Tag = ""
    End Sub
    ''' <summary>
    ''' Tells whether two direction vectors are parallel, without regard to their length or sense.
    ''' It uses no control state. After normalizing, the cross product equals the sine of the angle
    ''' between the vectors, so the 0.001 limit accepts angles below about 0.057 degrees, or within
    ''' that margin of 180 degrees.
    ''' </summary>
    Private Shared Function Modifica_Pareti_SpezzaPareti_SegmentiParalleli(ByVal v1 As Vector2D, ByVal v2 As Vector2D) As Boolean
        On Error Resume Next
        v1.Normalize()
        v2.Normalize()
        ' The cross product is compared by absolute value, so opposite directions count as parallel. For
        ' example, (1,0) and (-2,0) normalize to (1,0) and (-1,0), giving 1 * 0 - 0 * (-1) = 0,
        ' so the result is True. The 0.001 margin absorbs rounding after normalizing.
        Modifica_Pareti_SpezzaPareti_SegmentiParalleli = (Abs(v1.X * v2.Y - v1.Y * v2.X) < 0.001)
    End Function
End Class
End Namespace
