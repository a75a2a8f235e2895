' Creates new building elements on the current level from the points clicked in pListaCLIC:
' photovoltaic and solar thermal panels, obstacles and trees, images, callouts, heating plants and
' columns. Each method builds a Struttura with a Primitiva of the matching type, applies the
' current graphic settings through Interfaccia_LeggiImpostazioniGrafiche, turns the click list
' into the primitive's points, and fills in type, size, layer and level. Methods that open a
' dialog go on only when it returns OK, and they call Undo_Push(True) right after that, before the
' building is changed; the others call it unconditionally. Every path that adds a structure then
' calls Strutture.Add and GeneraCodice on the current level, makes the new structure
' StrutturaCorrente and raises an Add_ event, which all but the two panel methods suppress while
' Silenzia is True. Every method runs under On Error Resume Next, so a failing statement is
' skipped and the method carries on.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Bralerex.XCAD2D
Imports TERMOLOG.Archivi.ElementiGrafici
Imports WW
Imports WW.Math
Imports WW.Geometry
Imports WW.Cad.Model
Imports WW.Cad.Base
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl


    ''' <summary>
    ''' Adds a photovoltaic panel outlined by the clicked points and linked to the element found
    ''' under the first click.
    ''' </summary>
    Public Sub Aggiungi_Impianto_PannelloFotovoltaico()
        ' If pListaCLIC is empty, Item(0) fails and is skipped and the point loop runs zero times,
        ' so a panel with no points and no parent is still added.
        On Error Resume Next
        Dim nuovaStruttura As Struttura
        Dim NomeElemento As String

        'Disegno manualmente la solare!
        NomeElemento = ""
        Dim dTipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI
        ' NomeElemento and dTipo are read after this hit test at the first click; an empty
        ' NomeElemento means nothing was found there, and the panel is then added without a parent
        ' or an inherited orientation.
        hitTest_SonoSuUnaOpacaSuperficialeAtXY(pListaCLIC.Item(0).X, pListaCLIC.Item(0).Y, NomeElemento, dTipo, -1)
        ' The undo snapshot is taken before the level changes; with no dialog to cancel, the panel
        ' is always added afterwards.
        Undo_Push(True)

        nuovaStruttura = New Struttura

        nuovaStruttura.Grafica = New Primitiva(ARCHIVI.elementiGrafici.Primitiva.ETIPO._16_PANNELLO_FOTOVOLTAICO, False, False)

        Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

        ' Every clicked point becomes a vertex of the panel outline, in click order.
        For j = 0 To pListaCLIC.Count - 1
            Dim P1 As New PointF(pListaCLIC.Item(j).X, pListaCLIC.Item(j).Y)
            nuovaStruttura.Grafica.Punti.Add(P1)
        Next


        nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO
        nuovaStruttura.TabellaDB = ""
        nuovaStruttura.Altezza = 0
        nuovaStruttura.Verso = "Esterno"

        If NomeElemento <> "" Then
            ' Only a host of type CAMERA_NON_RISCALDATA_ORIZZONTALE or
            ' CAMERA_NON_RISCALDATA_VERTICALE passes on its rotation, Beta and Gamma; on any other
            ' host the panel keeps only the parent link.
            If dTipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.CAMERA_NON_RISCALDATA_ORIZZONTALE Or _
                dTipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.CAMERA_NON_RISCALDATA_VERTICALE Then

                ' A Nothing from Find leaves the rotation unchanged; if a GetStruttura call below
                ' fails, resume-next skips that assignment and Beta or Gamma keeps its initial
                ' value.
                Dim Parete As Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(NomeElemento)
                If Not Parete Is Nothing Then
                    nuovaStruttura.Grafica.AngoloRotazione = Parete.Grafica.GetAngoloSuOrizzontale
                End If

                nuovaStruttura.Beta = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(NomeElemento).Beta
                nuovaStruttura.Gamma = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(NomeElemento).Gamma

            End If
        End If

        nuovaStruttura.Grafica.Layer = "PannelliFotovoltaici"
        ' GUIDMadre stores the hit element's name, or an empty string when nothing was hit, and
        ' that tie is what links the panel to its host.
        nuovaStruttura.GUIDMadre = NomeElemento
        nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        ' StrutturaCorrente is set before the azimuth step, so it holds this reference, while the
        ' structure returned by Modifica_CalcolaAzimuthStruttura is the one that gets added and
        ' reported.
        StrutturaCorrente = nuovaStruttura

        'calcola azimuth e restituisce solare modificata
        nuovaStruttura = Modifica_CalcolaAzimuthStruttura(nuovaStruttura)

        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)


        ' GeneraCodice runs after Add, so it sees the new panel in the level's collection.
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

        ' Raised regardless of Silenzia, carrying the GUID, idDb converted with CInt, True, and
        ' the host name (empty when there is no host).
        RaiseEvent Add_PannelloFotovoltaico(nuovaStruttura.GUID, CInt(nuovaStruttura.idDb), True, NomeElemento)

    End Sub
        ''' <summary>
        ''' Follows the same steps as the photovoltaic method, differing only in primitive type,
        ''' Tipo, the PannelliTermici layer and the event raised.
        ''' </summary>
        Public Sub Aggiungi_Impianto_PannelloSolareTermico()

        On Error Resume Next

        Dim nuovaStruttura As Struttura
        Dim NomeElemento As String

        'Disegno manualmente la solare!
        NomeElemento = ""
        Dim dTipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI
        hitTest_SonoSuUnaOpacaSuperficialeAtXY(pListaCLIC.Item(0).X, pListaCLIC.Item(0).Y, NomeElemento, dTipo, -1)
        Undo_Push(True)

        nuovaStruttura = New Struttura

        nuovaStruttura.Grafica = New Primitiva(Primitiva.ETIPO._17_PANNELLO_SOLARE_TERMICO, False, False)

        Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

        For j = 0 To pListaCLIC.Count - 1
            Dim P1 As New PointF(pListaCLIC.Item(j).X, pListaCLIC.Item(j).Y)
            nuovaStruttura.Grafica.Punti.Add(P1)
        Next


        nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_SOLARE_TERMICO
        nuovaStruttura.TabellaDB = ""
        nuovaStruttura.Altezza = 0
        nuovaStruttura.Verso = "Esterno"

        If NomeElemento <> "" Then
            If dTipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.CAMERA_NON_RISCALDATA_ORIZZONTALE Or _
                dTipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.CAMERA_NON_RISCALDATA_VERTICALE Then

                Dim Parete As Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(NomeElemento)
                If Not Parete Is Nothing Then
                    nuovaStruttura.Grafica.AngoloRotazione = Parete.Grafica.GetAngoloSuOrizzontale
                End If

                nuovaStruttura.Beta = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(NomeElemento).Beta
                nuovaStruttura.Gamma = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(NomeElemento).Gamma

            End If
        End If

        nuovaStruttura.Grafica.Layer = "PannelliTermici"
        nuovaStruttura.GUIDMadre = NomeElemento
        nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        StrutturaCorrente = nuovaStruttura

        'calcola azimuth e restituisce solare modificata
        nuovaStruttura = Modifica_CalcolaAzimuthStruttura(nuovaStruttura)

        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)


        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

        RaiseEvent Add_PannelloTermico(nuovaStruttura.GUID, CInt(nuovaStruttura.idDb), True, NomeElemento)

    End Sub

    ''' <summary>
    ''' Adds an obstacle, or a tree when albero is True: (x1, y1) is passed to the dialog and, for a
    ''' tree, also stored as its centre, and nothing is added if frmOstacolo is cancelled.
    ''' </summary>
    Public Sub Aggiungi_Involucro_Ostacolo(ByVal x1 As Single, ByVal y1 As Single, Optional ByVal Rettangolare As Boolean = True, Optional albero As Boolean = False)

        On Error Resume Next

        ' Plain obstacles are accepted only on level 0; trees skip this check and can go on any
        ' level.
        If Livelli_LivelloCorrente() <> 0 Then
            If albero = False Then
                MsgBox(My.Resources.Gli_ostacoli_devono_essere_dis, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
        End If

        Dim nuovaStruttura As New Struttura
        If albero Then
            nuovaStruttura.Grafica = New Primitiva(ARCHIVI.elementiGrafici.Primitiva.ETIPO._0023_ALBERO, False, False)
            nuovaStruttura.centroAlbero = New Point2D(x1, y1)
            nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERO
            nuovaStruttura.Nome = My.Resources.Nuovo_albero
            ' Trees start with diametroAlbero 5 and obstacles with 0; Rettangolare is stored now,
            ' before the dialog is built, and stored again after OK.
            nuovaStruttura.diametroAlbero = 5
        Else
            nuovaStruttura.Grafica = New Primitiva(ARCHIVI.elementiGrafici.Primitiva.ETIPO._0022_OSTACOLO, False, False)
            nuovaStruttura.Nome = My.Resources.Nuovo_ostacolo
            nuovaStruttura.diametroAlbero = 0
        End If
        nuovaStruttura.Rettangolare = Rettangolare


        Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

        For j = 0 To pListaCLIC.Count - 1
            Dim P1 As New PointF(pListaCLIC.Item(j).X, pListaCLIC.Item(j).Y)
            nuovaStruttura.Grafica.Punti.Add(P1)
        Next

        ' The dialog mode follows albero, and it is prefilled with x1, y1 and default sizes of 5
        ' by 5 by 10; Struttura is assigned before New_Load is called.
        Dim F As New frmOstacolo(IIf(albero, frmOstacolo.E_MODO_FRMOSTACOLO.ALBERO, frmOstacolo.E_MODO_FRMOSTACOLO.OSTACOLO), False)

        F.txtBarX.Text = x1
        F.txtBarY.Text = y1
        F.txtL.Text = 5
        F.txtP.Text = 5
        F.txtH.Text = 10
        F.Struttura = nuovaStruttura
        F.New_Load()

        F.indexConsideraOstacolo = frmOstacolo.E_CONSIDERA_OSTACOLO.TUTTO_ANNO

        If F.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Undo is recorded only on OK, so a cancelled dialog leaves neither a new element nor
            ' an undo entry.
            Undo_Push(True)

            ' The text boxes are converted to numbers implicitly; a non-numeric entry makes its
            ' conversion fail, and under resume-next that field keeps its previous value.
            nuovaStruttura.Altezza = F.txtH.Text
            nuovaStruttura.Larghezza = F.txtL.Text
            nuovaStruttura.Profondita = F.txtP.Text
            nuovaStruttura.Angolo = F.txtAngolo.Text
            nuovaStruttura.Rettangolare = Rettangolare

            ' If txtAngolo is not numeric, angolo stays at its initial 0 and the outline is not
            ' turned; trees are never rotated here.
            Dim angolo As Single = F.txtAngolo.Text
            If albero = False Then
                nuovaStruttura.Grafica.Ruota(angolo)
            End If
            If albero Then
                nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERO
            Else
                nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.OSTACOLO
            End If
            nuovaStruttura.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.Esterno_esterno
            ' idDb and TabellaDB take whatever pInputIDStruttura and pInputTabellaDB hold when the
            ' dialog closes.
            nuovaStruttura.idDb = pInputIDStruttura
            nuovaStruttura.TabellaDB = pInputTabellaDB

            nuovaStruttura.Proprietà.Schermo = pColoreStruttura
            nuovaStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            nuovaStruttura.Spessore = 1

            If albero Then
                nuovaStruttura.Grafica.Layer = "Alberi"
            Else
                nuovaStruttura.Grafica.Layer = "Ostacoli"
            End If
            nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            ' EscludiSole is set after Add; because the collection holds this same object
            ' (Struttura is a reference type), the flag still reaches the stored structure.
            nuovaStruttura.Proprietà.EscludiSole = True

            StrutturaCorrente = nuovaStruttura


            ' With Silenzia True the obstacle is still added, but no event is raised.
            If Silenzia = False Then
                RaiseEvent Add_Ostacolo(nuovaStruttura.GUID)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds an image element picked in frmImmagine; it reuses the obstacle primitive but gets Tipo
    ''' IMMAGINE and a fixed 1 by 1 size, and it keeps the image value in TabellaDB, which is also
    ''' what its event carries.
    ''' </summary>
    Public Sub Aggiungi_Involucro_Immagine()

        On Error Resume Next

        Dim nuovaStruttura As New Struttura
            nuovaStruttura.Grafica = New Primitiva(ARCHIVI.elementiGrafici.Primitiva.ETIPO._0022_OSTACOLO, False, False)
            nuovaStruttura.Nome = "Immagine"


        Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

        For j = 0 To pListaCLIC.Count - 1
            Dim P1 As New PointF(pListaCLIC.Item(j).X, pListaCLIC.Item(j).Y)
            nuovaStruttura.Grafica.Punti.Add(P1)
        Next

        ' The dialog gets no prefilled values; on Cancel nothing is added and no undo is recorded.
        Dim F As New frmImmagine

        If F.ShowDialog = Windows.Forms.DialogResult.OK Then

            Undo_Push(True)

            nuovaStruttura.Altezza = 1
            nuovaStruttura.Larghezza = 1
            nuovaStruttura.Profondita = 0
            nuovaStruttura.Angolo = 0

            ' Rotating by the angle just set to 0 leaves the clicked points where they are.
            nuovaStruttura.Grafica.Ruota(nuovaStruttura.Angolo)

            nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.IMMAGINE
            nuovaStruttura.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.Esterno_esterno
            nuovaStruttura.idDb = 0
            nuovaStruttura.TabellaDB = F.immagine

            nuovaStruttura.Proprietà.Schermo = pColoreStruttura
            nuovaStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            nuovaStruttura.Spessore = 1

                nuovaStruttura.Grafica.Layer = "Ostacoli"
            nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            nuovaStruttura.Proprietà.EscludiSole = True

            StrutturaCorrente = nuovaStruttura

            If Silenzia = False Then
                RaiseEvent Add_Immagine(nuovaStruttura.TabellaDB)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds a text callout; frmCommento is prefilled with the primitive's current font, pen width
    ''' and colour and with the default text.
    ''' </summary>
    Public Sub Aggiungi_Involucro_CallOut()

        On Error Resume Next

        Dim nuovaStruttura As New Struttura
            nuovaStruttura.Grafica = New Primitiva(ARCHIVI.elementiGrafici.Primitiva.ETIPO._0053_CALLOUT, False, True)
            nuovaStruttura.Nome = "Commento"


        Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

        For j = 0 To pListaCLIC.Count - 1
            Dim P1 As New PointF(pListaCLIC.Item(j).X, pListaCLIC.Item(j).Y)
            nuovaStruttura.Grafica.Punti.Add(P1)
        Next

        Dim F As New frmCommento
        F.FontDialog1.Font = nuovaStruttura.Grafica.Font
        F.Spessore = nuovaStruttura.Grafica.Linea.Width
        F.Colore = nuovaStruttura.Grafica.Linea.Color
        F.Commento = nuovaStruttura.Nome

        If F.ShowDialog = Windows.Forms.DialogResult.OK Then

            Undo_Push(True)

            ' The comment text is kept in Nome, and the line is replaced by a new Pen built from
            ' the chosen colour and width rather than edited in place.
            nuovaStruttura.Nome = F.Commento
            nuovaStruttura.Grafica.Linea = New Pen(F.Colore, F.Spessore)
            nuovaStruttura.Grafica.Font = F.FontDialog1.Font


            nuovaStruttura.Altezza = 1
            nuovaStruttura.Larghezza = 1
            nuovaStruttura.Profondita = 0
            nuovaStruttura.Angolo = 0

            nuovaStruttura.Grafica.Ruota(nuovaStruttura.Angolo)

            nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.CALLOUT
            nuovaStruttura.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.Esterno_esterno
            nuovaStruttura.idDb = 0
            nuovaStruttura.TabellaDB = ""

            nuovaStruttura.Proprietà.Schermo = pColoreStruttura
            nuovaStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            nuovaStruttura.Spessore = 1

            nuovaStruttura.Grafica.Layer = "0"
            nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            nuovaStruttura.Proprietà.EscludiSole = True

            StrutturaCorrente = nuovaStruttura

            If Silenzia = False Then
                RaiseEvent Add_Callout(nuovaStruttura.TabellaDB)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds a heating plant whose outline is generated around the first click from the shape and
    ''' sizes chosen in frmPoligonoAssegnato, then rotated by the chosen angle.
    ''' </summary>
    Public Sub Aggiungi_Involucro_Centrale()

        On Error Resume Next

        Dim nuovaStruttura As New Struttura
            nuovaStruttura.Grafica = New Primitiva(ARCHIVI.elementiGrafici.Primitiva.ETIPO._0042_CENTRALE_TERMICA, False, False)
            ' A non-empty preset_Nome overrides the default name, and the dialog can still change
            ' it, since Nome is read back from F on OK.
            nuovaStruttura.Nome = IIf(preset_Nome <> "", preset_Nome, "Centrale termica")


        Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

        Dim F As New frmPoligonoAssegnato

        ' Dialog defaults are height 1.5, width 0.3, depth 0.4, and a recess of 0.25 by 0.25 that
        ' only the L shapes use.
        F.Altezza = 1.5
        F.Larghezza = 0.3
        F.Profondita = 0.4
        F.Nome = nuovaStruttura.Nome
        F.RientranzaX = 0.25
        F.RientranzaY = 0.25
        F.RimuoviGenerico()

        If F.ShowDialog = Windows.Forms.DialogResult.OK Then

            Undo_Push(True)

            Dim x, y As Single
            x = pListaCLIC.Item(0).X
            y = pListaCLIC.Item(0).Y

            Dim xTranslateTemp As Single = F.Larghezza / 2 'centricaggio in fase di creazione per contenere lo sfondo nel pountBox
            Dim yTranslateTemp As Single = F.Profondita / 2

            ' The L shape keeps the half-size shift set above; the square and round cases reset it
            ' to 0 because their vertices are already placed around the click.
            Select Case F.Tipo
                Case frmPoligonoAssegnato.eTipoPolCentrali.Centrale_quadrato
                    ' The square treats Larghezza and Profondita as half-sizes: with the defaults
                    ' it runs from x-0.3 to x+0.3 and from y-0.4 to y+0.4, a 0.6 by 0.8 box
                    ' centred on the click.
                    pListaCLIC.Add(New PointF(x - F.Larghezza, y + F.Profondita))
                    pListaCLIC.Add(New PointF(x + F.Larghezza, y + F.Profondita))
                    pListaCLIC.Add(New PointF(x + F.Larghezza, y - F.Profondita))
                    pListaCLIC.Add(New PointF(x - F.Larghezza, y - F.Profondita))
                    xTranslateTemp = 0
                    yTranslateTemp = 0
                Case frmPoligonoAssegnato.eTipoPolCentrali.Centrale_ell
                    ' The L starts at the click, steps right by RientranzaX and down by
                    ' RientranzaY to form the notch, then closes at width Larghezza and depth
                    ' Profondita; with the defaults it spans x to x+0.3 and y-0.4 to y, and after
                    ' the shift x+0.15 to x+0.45 and y-0.2 to y+0.2.
                    pListaCLIC.Add(New PointF(x, y))
                    pListaCLIC.Add(New PointF(x + F.RientranzaX, y))
                    pListaCLIC.Add(New PointF(x + F.RientranzaX, y - F.RientranzaY))
                    pListaCLIC.Add(New PointF(x + F.Larghezza, y - F.RientranzaY))
                    pListaCLIC.Add(New PointF(x + F.Larghezza, y - F.Profondita))
                    pListaCLIC.Add(New PointF(x, y - F.Profondita))
                Case frmPoligonoAssegnato.eTipoPolCentrali.Centrale_ell_rovesciato
                    ' The reversed L keeps the full top edge and cuts the recess into the bottom
                    ' edge, with its corners at x+RientranzaX and x+Larghezza-RientranzaX, rising
                    ' RientranzaY above the bottom.
                    pListaCLIC.Add(New PointF(x, y))
                    pListaCLIC.Add(New PointF(x + F.Larghezza, y))
                    pListaCLIC.Add(New PointF(x + F.Larghezza, y - F.Profondita))
                    pListaCLIC.Add(New PointF(x + F.Larghezza - F.RientranzaX, y - F.Profondita))
                    pListaCLIC.Add(New PointF(x + F.Larghezza - F.RientranzaX, y - F.Profondita + F.RientranzaY))
                    pListaCLIC.Add(New PointF(x + F.RientranzaX, y - F.Profondita + F.RientranzaY))
                    pListaCLIC.Add(New PointF(x + F.RientranzaX, y - F.Profondita))
                    pListaCLIC.Add(New PointF(x, y - F.Profondita))
                    ' The reversed L gets the same half-size shift as the L-shape. With the
                    ' defaults its outline spans x+0.15 to x+0.45 and y-0.2 to y+0.2.
                    xTranslateTemp = F.Larghezza / 2
                    yTranslateTemp = F.Profondita / 2
                Case frmPoligonoAssegnato.eTipoPolCentrali.Centrale_tondeggiante
                    ' Twenty steps of Delta, about π/10, add up to one full turn, giving a
                    ' 20-sided polygon of radius Larghezza centred on the click; Profondita plays
                    ' no part, and with the default width of 0.3 the first vertex is at (x+0.3,
                    ' y).
                    Dim Delta As Single = 0.31415927
                    Dim Falpha As Single = 0
                    For i = 1 To 20
                        pListaCLIC.Add(New PointF(x + Cos(Falpha) * F.Larghezza, y + Sin(Falpha) * F.Larghezza))
                        Falpha = Falpha + Delta
                    Next
                    xTranslateTemp = 0
                    yTranslateTemp = 0
            End Select
            ' Dropping the click at index 0 means the vertices copied below are only those
            ' appended by the chosen shape, each moved by the shift.
            pListaCLIC.RemoveAt(0)
            For j = 0 To pListaCLIC.Count - 1
                Dim P1 As New PointF(pListaCLIC.Item(j).X + xTranslateTemp, pListaCLIC.Item(j).Y + yTranslateTemp)
                nuovaStruttura.Grafica.Punti.Add(P1)
            Next

            nuovaStruttura.Nome = F.Nome
            nuovaStruttura.Altezza = F.Altezza
            nuovaStruttura.Larghezza = F.Larghezza
            nuovaStruttura.Profondita = F.Profondita
            nuovaStruttura.Angolo = F.Angolo

            ' Sizes and angle are read back from the dialog after the outline is built, and Ruota
            ' then turns the finished outline by F.Angolo.
            nuovaStruttura.Grafica.Ruota(nuovaStruttura.Angolo)

            nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.CENTRALE_TERMICA
            nuovaStruttura.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.Esterno_esterno
            nuovaStruttura.idDb = 0
            nuovaStruttura.TabellaDB = ""

            nuovaStruttura.Proprietà.Schermo = pColoreStruttura
            nuovaStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            nuovaStruttura.Spessore = 1

            nuovaStruttura.Grafica.Layer = "Geotermia"
            nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            nuovaStruttura.Proprietà.EscludiSole = True

            StrutturaCorrente = nuovaStruttura

            If Silenzia = False Then
                RaiseEvent Add_CentraleGenerazione(nuovaStruttura.GUID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a column of fixed size with no dialog; x1 and y1 go only to centroAlbero, while the
    ''' outline is built around pListaCLIC.Item(0).
    ''' </summary>
    Public Sub Aggiungi_Involucro_Colonnina(ByVal x1 As Single, ByVal y1 As Single)

        On Error Resume Next

        Dim DEFAULT_Larghezza_Colonnina As Single = 0.2
        Dim DEFAULT_Profondita_Colonnina As Single = 0.2
        Dim DEFAULT_Altezza_Colonnina As Single = 0.5

        Dim nuovaStruttura As New Struttura
        nuovaStruttura.Grafica = New Primitiva(Primitiva.ETIPO._0010_COLONNINA, False, False)
        nuovaStruttura.centroAlbero = New Point2D(x1, y1) 'riutilizzo variabile di alberi
        nuovaStruttura.diametroAlbero = 0.2 'riutilizzo variabile di alberi
        nuovaStruttura.Nome = IIf(preset_Nome <> "", preset_Nome, "Colonnina")

        Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

        ' Undo is recorded unconditionally, since there is no dialog to cancel.
        Undo_Push(True)

        Dim x, y As Single
        x = pListaCLIC.Item(0).X
        y = pListaCLIC.Item(0).Y

        Dim xTranslateTemp As Single = DEFAULT_Larghezza_Colonnina / 2 'centricaggio in fase di creazione per contenere lo sfondo nel pountBox
        Dim yTranslateTemp As Single = DEFAULT_Profondita_Colonnina / 2


        ' The corners lie 0.2 on either side of the click, a 0.4 by 0.4 square; the half-size
        ' shift set above is reset to 0 just below, so the square stays centred on the click.
        pListaCLIC.Add(New PointF(x - DEFAULT_Larghezza_Colonnina, y + DEFAULT_Profondita_Colonnina))
        pListaCLIC.Add(New PointF(x + DEFAULT_Larghezza_Colonnina, y + DEFAULT_Profondita_Colonnina))
        pListaCLIC.Add(New PointF(x + DEFAULT_Larghezza_Colonnina, y - DEFAULT_Profondita_Colonnina))
        pListaCLIC.Add(New PointF(x - DEFAULT_Larghezza_Colonnina, y - DEFAULT_Profondita_Colonnina))
            xTranslateTemp = 0
            yTranslateTemp = 0


        ' As with the heating plant, removing the click leaves only the four corners as vertices.
        pListaCLIC.RemoveAt(0)
        For j = 0 To pListaCLIC.Count - 1
            Dim P1 As New PointF(pListaCLIC.Item(j).X + xTranslateTemp, pListaCLIC.Item(j).Y + yTranslateTemp)
            nuovaStruttura.Grafica.Punti.Add(P1)
        Next


        ' The outline uses 0.2 as a half-side, giving a 0.4 wide square, while Larghezza and
        ' Profondita store 0.2.
        nuovaStruttura.Altezza = DEFAULT_Altezza_Colonnina
        nuovaStruttura.Larghezza = DEFAULT_Larghezza_Colonnina
        nuovaStruttura.Profondita = DEFAULT_Profondita_Colonnina
        ' Angolo is not assigned in this method, so the rotation uses the new structure's own
        ' Angolo value.
        nuovaStruttura.Grafica.Ruota(nuovaStruttura.Angolo)

        nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.COLONNINA
        nuovaStruttura.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.Esterno_esterno
        nuovaStruttura.idDb = 0
        nuovaStruttura.TabellaDB = ""

        nuovaStruttura.Proprietà.Schermo = pColoreStruttura
        nuovaStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
        nuovaStruttura.Spessore = 1

        nuovaStruttura.Grafica.Layer = "0"
        nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
        ' Set after Add on the same object held by the collection, so the stored column carries
        ' the flag.
        nuovaStruttura.Proprietà.EscludiSole = True

        StrutturaCorrente = nuovaStruttura

        ' With Silenzia True the column is still added, but no event is raised.
        If Silenzia = False Then
            RaiseEvent Add_Colonnina(nuovaStruttura.GUID)
        End If

    End Sub

End Class
End Namespace
