' Builds envelope structures and adds them to the current level of pEdificio: pitched and glazed
' roofs, ceilings and floors from an outline of points, and windows hosted on an opaque wall. Each
' routine creates a Struttura with a Primitiva pattern, copies the outline, takes type,
' transmittance, database id and table from the control's pending input fields, adds it to the
' level, regenerates codes, makes it current and raises an add event unless Silenzia is set. The
' roof routines may first run the slope dialog, which can replace pListaCLIC3D with computed 3D
' vertices that are then checked by building a planar mesh. Modifica_CalcolaAzimuthStruttura
' derives Gamma from the first edge's outward normal and the building orientation.
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports TERMOLOG.Archivi.ElementiGrafici
Imports WW.Math.Geometry
Imports WW.Math


Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    Public Sub Aggiungi_Involucro_Copertura(ByVal lPunti As List(Of PointF), ByVal idDb As Long, ByVal spessore As Single)
        ' Errors are skipped instead of thrown; the Err.Number test after CreatePlanar below
        ' depends on this mode.
        On Error Resume Next

        Dim oStruttura As New Struttura
        oStruttura.Grafica = New Primitiva(Primitiva.ETIPO.PATTERN_COPERTURA, False, False)
        Interfaccia_LeggiImpostazioniGrafiche(oStruttura.Grafica)

        Dim oPoligonoStruttura2d As New Polygon2D
        Dim p As PointF
        For i As Integer = 0 To lPunti.Count - 1
            p = New PointF(lPunti(i).X, lPunti(i).Y)
            oStruttura.Grafica.Punti.Add(p)
            oPoligonoStruttura2d.Add(New Point2D(p.X, p.Y))
        Next

        ' Only the angle-roof mode asks for a slope; in any other mode the 3D points already in
        ' pListaCLIC3D are used as they are.
        If p_Modo = E_MODO.E_INSERT_COPERTURA_ANGOLO Then

            Dim frmPendenza As New frmCopertura_Angolo
            ' User coordinates are preselected only when at least three 3D clicks exist and
            ' hitTest_Punti3DNonBanali accepts them.
            frmPendenza.CtrFalda1.coordinateUtente = pListaCLIC3D.Count >= 3 AndAlso Me.hitTest_Punti3DNonBanali()
            ' The dialog is shown when chkformins is unchecked or Silenzia is set; otherwise
            ' default roof parameters are stored without asking.
            If chkformins.Checked = False OrElse Silenzia Then
                ' Cancelling without HoDefault disposes the form and leaves before Undo_Push, so
                ' nothing is added or recorded.
                If frmPendenza.ShowDialog() = vbOK OrElse frmPendenza.CtrFalda1.HoDefault Then

                    ' The first two outline points form the starting edge passed to
                    ' Coperture_CreaDaPoligono, so the outline needs at least two points.
                    Dim PoligonoPartenza As New Polygon2D
                    PoligonoPartenza.Add(New Point2D(lPunti(0).X, lPunti(0).Y))
                    PoligonoPartenza.Add(New Point2D(lPunti(1).X, lPunti(1).Y))

                    Dim lPP2D As New List(Of Polygon2D)
                    lPP2D.Add(PoligonoPartenza)

                    Dim lListaPunti3D As List(Of Point3D) = Coperture_CreaDaPoligono(oStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False), frmPendenza.Pendenza, frmPendenza.altezzaMinima, lPP2D, spessore, Livelli_LivelloCorrente)

                    ' The computed vertices replace the clicked 3D points only when the user did
                    ' not choose own coordinates; an empty result leaves pListaCLIC3D and
                    ' ParametriCopertura untouched.
                    If lListaPunti3D.Count > 0 AndAlso frmPendenza.CtrFalda1.coordinateUtente = False Then
                        pListaCLIC3D.Clear()
                        For i As Integer = 0 To lListaPunti3D.Count - 1
                            pListaCLIC3D.Add(New Archivi.Punto3D(lListaPunti3D(i).X, lListaPunti3D(i).Y, lListaPunti3D(i).Z))
                        Next
                        oStruttura.ParametriCopertura = frmPendenza.CtrFalda1.GetParametri
                    End If

                    ' The manual-coordinates flag is stored whether or not computed vertices were
                    ' applied.
                    oStruttura.Grafica.coordinateCoperturaManuali = frmPendenza.CtrFalda1.coordinateUtente
                Else
                    frmPendenza.Dispose()
                    Exit Sub
                End If
            Else

                oStruttura.ParametriCopertura = frmPendenza.CtrFalda1.GetDefault

            End If
            frmPendenza.Dispose()


        End If

        ' The undo snapshot is taken before any 3D point or structure is attached to the level.
        Undo_Push(True)
        Dim lPunti3D As New List(Of devDept.Geometry.Point3D)
        ' Each 3D point goes both into Grafica.Punti3D and into an Eyeshot list used only for the
        ' planarity check.
        For i As Integer = 0 To pListaCLIC3D.Count - 1
            Dim pn As New Archivi.Punto3D(pListaCLIC3D(i).X, pListaCLIC3D(i).Y, pListaCLIC3D(i).Z)
            oStruttura.Grafica.Punti3D.Add(pn)
            lPunti3D.Add(New devDept.Geometry.Point3D(CDbl(pListaCLIC3D(i).X), CDbl(pListaCLIC3D(i).Y), CDbl(pListaCLIC3D(i).Z)))
        Next
        ' The ring is closed for the mesh: if the last vertex differs from the first by more than
        ' 0.01 on X, Y or Z, the first is appended. E.g. first (0,0,300) and last (500,0,300)
        ' differ by 500 on X, so (0,0,300) is added; Punti3D itself stays open.
        If Math.Abs(CType(lPunti3D(lPunti3D.Count - 1), devDept.Geometry.Point2D).X - CType(lPunti3D(0), devDept.Geometry.Point2D).X) > 0.01 _
          Or Math.Abs(CType(lPunti3D(lPunti3D.Count - 1), devDept.Geometry.Point2D).Y - CType(lPunti3D(0), devDept.Geometry.Point2D).Y) > 0.01 _
          Or Math.Abs(lPunti3D(lPunti3D.Count - 1).Z - lPunti3D(0).Z) > 0.01 Then
            lPunti3D.Add(lPunti3D(0))
        End If

        Dim oMesh As Mesh
        oMesh = Mesh.CreateBox(40, 40, 30)
        ' Clearing Err here makes the following test reflect only a failure inside CreatePlanar.
        Err.Clear()
        oMesh = Mesh.CreatePlanar(lPunti3D, Mesh.natureType.Plain)
        ' A raised error or an invalid mesh shows a message and leaves without adding the roof;
        ' the undo snapshot has already been pushed.
        If Err.Number <> 0 OrElse oMesh.IsValid.Equals(False) Then
            MsgBox(My.Resources.I_punti_che_hai_definito_non_a, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        oStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
        oStruttura.U = pInputTrasmittanza
        oStruttura.Verso = InputVersoStruttura
        oStruttura.idDb = pInputIDStruttura
        oStruttura.TabellaDB = pInputTabellaDB
        oStruttura.Proprietà.Schermo = pColoreStruttura
        oStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
        oStruttura.Spessore = spessore
        oStruttura.Grafica.Layer = "Coperture"
        oStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        ' GeneraCodice runs after Add so the new structure is included in the level's regenerated
        ' codes.
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(oStruttura)
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
        StrutturaCorrente = oStruttura

        ' Orientation is derived after the structure is in the level and set as StrutturaCorrente.
        Dispersioni_RicavaOrientamento()

        If Silenzia = False Then
            RaiseEvent Add_Copetrura(oStruttura.GUID, oStruttura.idDb, chkformins.Checked)
        End If


    End Sub

    ''' <summary>
    ''' Same flow as Aggiungi_Involucro_Copertura but without the mode check, so the slope dialog or
    ''' the defaults apply on every call; computed vertices replace pListaCLIC3D even when user
    ''' coordinates are chosen, and the mesh check tests only for a raised error, not IsValid.
    ''' </summary>
    Public Sub Aggiungi_Involucro_CoperturaVetrata(ByVal lPunti As List(Of PointF), ByVal idDb As Long, ByVal spessore As Single)
        On Error Resume Next

        Dim oStruttura As New Struttura
        oStruttura.Grafica = New Primitiva(Primitiva.ETIPO.PATTERN_COPERTURAVETRATA, False, False)
        Interfaccia_LeggiImpostazioniGrafiche(oStruttura.Grafica)

        Dim oPoligonoStruttura2d As New Polygon2D
        Dim p As PointF
        For i As Integer = 0 To lPunti.Count - 1
            p = New PointF(lPunti(i).X, lPunti(i).Y)
            oStruttura.Grafica.Punti.Add(p)
            oPoligonoStruttura2d.Add(New Point2D(p.X, p.Y))
        Next

        Dim frmPendenza As New frmCopertura_Angolo
        ' With chkformins checked and Silenzia off, default parameters are used and the existing
        ' pListaCLIC3D becomes the outline.
        If chkformins.Checked = False OrElse Silenzia Then
            frmPendenza.CtrFalda1.coordinateUtente = pListaCLIC3D.Count >= 3 AndAlso Me.hitTest_Punti3DNonBanali()
            If frmPendenza.ShowDialog() = vbOK OrElse frmPendenza.CtrFalda1.HoDefault Then

                Dim PoligonoPartenza As New Polygon2D
                PoligonoPartenza.Add(New Point2D(lPunti(0).X, lPunti(0).Y))
                PoligonoPartenza.Add(New Point2D(lPunti(1).X, lPunti(1).Y))

                Dim lPP2D As New List(Of Polygon2D)
                lPP2D.Add(PoligonoPartenza)

                Dim lListaPunti3D As List(Of Point3D) = Coperture_CreaDaPoligono(oStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False), frmPendenza.Pendenza, frmPendenza.altezzaMinima, lPP2D, spessore, Livelli_LivelloCorrente)

                If lListaPunti3D.Count > 0 Then
                    pListaCLIC3D.Clear()
                    For i As Integer = 0 To lListaPunti3D.Count - 1
                        pListaCLIC3D.Add(New Archivi.Punto3D(lListaPunti3D(i).X, lListaPunti3D(i).Y, lListaPunti3D(i).Z))
                    Next
                    oStruttura.ParametriCopertura = frmPendenza.CtrFalda1.GetParametri
                End If

                oStruttura.Grafica.coordinateCoperturaManuali = frmPendenza.CtrFalda1.coordinateUtente
            Else
                frmPendenza.Dispose()
                Exit Sub
            End If
        Else
            oStruttura.ParametriCopertura = frmPendenza.CtrFalda1.GetDefault
        End If
        frmPendenza.Dispose()

        Undo_Push(True)
        Dim lPunti3D As New List(Of devDept.Geometry.Point3D)
        For i As Integer = 0 To pListaCLIC3D.Count - 1
            Dim pn As New Archivi.Punto3D(pListaCLIC3D(i).X, pListaCLIC3D(i).Y, pListaCLIC3D(i).Z)
            oStruttura.Grafica.Punti3D.Add(pn)
            lPunti3D.Add(New devDept.Geometry.Point3D(CDbl(pListaCLIC3D(i).X), CDbl(pListaCLIC3D(i).Y), CDbl(pListaCLIC3D(i).Z)))
        Next
        If Math.Abs(CType(lPunti3D(lPunti3D.Count - 1), devDept.Geometry.Point2D).X - CType(lPunti3D(0), devDept.Geometry.Point2D).X) > 0.01 _
          Or Math.Abs(CType(lPunti3D(lPunti3D.Count - 1), devDept.Geometry.Point2D).Y - CType(lPunti3D(0), devDept.Geometry.Point2D).Y) > 0.01 _
          Or Math.Abs(lPunti3D(lPunti3D.Count - 1).Z - lPunti3D(0).Z) > 0.01 Then
            lPunti3D.Add(lPunti3D(0))
        End If

        Dim oMesh As Mesh
        Err.Clear()
        oMesh = Mesh.CreatePlanar(lPunti3D, Mesh.natureType.Plain)
        If Err.Number <> 0 Then
            MsgBox(My.Resources.I_punti_che_hai_definito_non_a, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        oStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_VETRATA
        oStruttura.U = pInputTrasmittanza
        oStruttura.Verso = InputVersoStruttura
        oStruttura.idDb = pInputIDStruttura
        oStruttura.TabellaDB = pInputTabellaDB
        oStruttura.Proprietà.Schermo = pColoreStruttura
        oStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
        oStruttura.Spessore = spessore
        oStruttura.Grafica.Layer = "Coperture"
        oStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(oStruttura)
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
        StrutturaCorrente = oStruttura

        Dispersioni_RicavaOrientamento()

        If Silenzia = False Then
            RaiseEvent Add_CopetruraVetrata(oStruttura.GUID, oStruttura.idDb, chkformins.Checked)
        End If

    End Sub

    ''' <summary>
    ''' Maps the pending table code, lowercased, to a project structure type and fetches that entry
    ''' by pInputIDStruttura; "ks" and "ka" both mean a wall, and any other code leaves tpg at its
    ''' default zero value.
    ''' </summary>
    Public Function Input_GetStrutturaCorrente() As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        On Error Resume Next

        Dim tpg As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
        Select Case pInputTabellaDB.ToLower
            Case "ks", "ka"
                tpg = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PARETE
            Case "kf"
                tpg = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
            Case "kp"
                tpg = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO
            Case "kt"
                tpg = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.COPERTURA
            Case "kz"
                tpg = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.SOFFITTO
        End Select


        Return Archivi.ClGlobal.prog.IstanzaProprieta.GetStruttura(tpg, pInputIDStruttura, False)

    End Function
    ''' <summary>
    ''' Ceilings come from the ceiling mode or the Soffitto flag; the green-roof mode also gets the
    ''' ceiling pattern and type but falls to the "Pavimenti" layer and the floor event, since those
    ''' checks test only the ceiling mode and flag. No 3D points or mesh check are involved.
    ''' </summary>
    Public Sub Aggiungi_Involucro_Soffitto_Pavimento(ByVal lPunti As List(Of PointF), ByVal idDb As Long, ByVal spessore As Single, Optional Soffitto As Boolean = False, Optional Evento As Boolean = True)
        On Error Resume Next

        Undo_Push(True)
        Dim oStruttura As New Struttura
        If p_Modo = E_MODO.E_INSERT_SOFFITTO Or Soffitto Then
            oStruttura.Grafica = New Primitiva(Primitiva.ETIPO.PATTERN_SOFFITTO, False, False)
            oStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO

        Else
            If p_Modo = E_MODO.E_INSERT_TETTOVERDE Then
                oStruttura.Grafica = New Primitiva(Primitiva.ETIPO.PATTERN_SOFFITTO, False, False)
                oStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO
            Else
                oStruttura.Grafica = New Primitiva(Primitiva.ETIPO.PATTERN_PAVIMENTO, False, False)
                oStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO

                ' A floor from table "kp" gets the PAVIMENTO_SX_FLUSSO type instead of the plain
                ' floor type.
                If pInputTabellaDB.ToLower = "kp" Then oStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_SX_FLUSSO


            End If
        End If

        Interfaccia_LeggiImpostazioniGrafiche(oStruttura.Grafica)

        Dim oPoligonoStruttura2d As New Polygon2D
        For i As Integer = 0 To lPunti.Count - 1
            Dim p As New PointF(lPunti(i).X, lPunti(i).Y)
            oStruttura.Grafica.Punti.Add(p)
            oPoligonoStruttura2d.Add(New Point2D(p.X, p.Y))
        Next

        oStruttura.idDb = pInputIDStruttura
        oStruttura.TabellaDB = pInputTabellaDB
        oStruttura.Proprietà.Schermo = pColoreStruttura
        oStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
        If p_Modo = E_MODO.E_INSERT_SOFFITTO Or Soffitto Then

            ' Ceilings are excluded from sun exposure when the pending database structure is not
            ' external.
            oStruttura.Proprietà.EscludiSole = Not (Me.Input_GetStrutturaCorrente.isEsterno)
        End If
        oStruttura.Spessore = spessore
        If p_Modo = E_MODO.E_INSERT_SOFFITTO Or Soffitto Then
            oStruttura.Grafica.Layer = "Soffitti"
        Else
            oStruttura.Grafica.Layer = "Pavimenti"
        End If
        oStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(oStruttura)
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
        StrutturaCorrente = oStruttura

        Dispersioni_RicavaOrientamento()

        ' Evento False suppresses both events and also skips forcing EscludiSole on floors.
        If Evento Then
            If p_Modo = E_MODO.E_INSERT_SOFFITTO Or Soffitto Then
                If Silenzia = False Then
                    RaiseEvent Add_Soffitto(oStruttura.GUID, oStruttura.idDb, chkformins.Checked)
                End If
            Else
                ' Floors get EscludiSole only on the event path, after the structure is already in
                ' the level.
                oStruttura.Proprietà.EscludiSole = True
                If Silenzia = False Then
                    RaiseEvent Add_Pavimento(oStruttura.GUID, oStruttura.idDb, chkformins.Checked)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a window on the wall identified by GUIDMuro, positioned along it by distanzaDaP1;
    ''' vaiSenzaTest skips the hit test and takes id, table "KF" and length from the arguments
    ''' instead of the pending inputs.
    ''' </summary>
    Public Sub Aggiungi_Involucro_Finestra(ByVal x As Single, ByVal y As Single, ByVal distanzaDaP1 As Single, LunghezzaFinestra As Single, ByRef GUIDMuro As String, ByVal idDb As Long, Optional ByVal faiclicdestro As Boolean = False, Optional ByVal skipevento As Boolean = False, Optional ByVal vaiSenzaTest As Boolean = False)
        On Error Resume Next


        ' Without vaiSenzaTest the point x, y must lie on an opaque structure according to
        ' hitTest_SonoSuUnaOpacaAtXY; otherwise a message asks to click the host wall.
        If vaiSenzaTest OrElse hitTest_SonoSuUnaOpacaAtXY(x, y, GUIDMuro, distanzaDaP1, faiclicdestro, False, True) Then

            Undo_Push(True)

            Dim oStruttura As New Struttura
            oStruttura.Grafica = New Primitiva(Primitiva.ETIPO.PATTERN_FINESTRA, False, False)
            Interfaccia_LeggiImpostazioniGrafiche(oStruttura.Grafica)

            oStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA

            ' U is assigned again further down from the same field, so both assignments give the
            ' same value.
            oStruttura.U = pInputTrasmittanza
            oStruttura.Verso = InputVersoStruttura

            If vaiSenzaTest Then
                oStruttura.idDb = idDb
                oStruttura.TabellaDB = "KF"
            Else
                oStruttura.idDb = pInputIDStruttura
                oStruttura.TabellaDB = pInputTabellaDB
            End If

            oStruttura.Proprietà.Schermo = pColoreStruttura
            oStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            oStruttura.Grafica.Layer = "Finestre"


            oStruttura.U = pInputTrasmittanza
            oStruttura.GUIDMadre = GUIDMuro
            oStruttura.HDaTerra = p_LastHDaTerra


            oStruttura.Finestra_Allineamento = pEdificio.default_finestra_AllineaVetro

            If vaiSenzaTest Then
                oStruttura.Lunghezza = LunghezzaFinestra
            Else
                oStruttura.Lunghezza = pInputBfinestra
            End If
            oStruttura.H = pInputHfinestra
            oStruttura.AreaFinestra = pInputAreaFinestra
            oStruttura.FinestraNonRettangolare = pInputFinestraNonRettangolare

            ' The window inherits Beta and Gamma from its host wall, looked up by GUIDMuro on the
            ' current level.
            oStruttura.Beta = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUIDMuro).Beta
            oStruttura.Gamma = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUIDMuro).Gamma

            ' DistanzadaP1 follows the insertion setting. E.g. distanzaDaP1 200 and Lunghezza 120
            ' give 200 at wall start, 260 at wall centre and 140 for mouse-to-limits; any other
            ' setting leaves PuntoInserimento and DistanzadaP1 unset.
            Select Case pEdificio.default_finestra_PuntoInserimento
                Case prog.PUNTO_INSERIMENTO_OGGETTI.A_INIZIO_PARETE
                    oStruttura.PuntoInserimento = Struttura.E_PUNTO_INSERIMENTO.INIZIO
                    oStruttura.DistanzadaP1 = distanzaDaP1

                Case prog.PUNTO_INSERIMENTO_OGGETTI.A_CENTRO_PARETE
                    oStruttura.PuntoInserimento = Struttura.E_PUNTO_INSERIMENTO.CENTRO
                    oStruttura.DistanzadaP1 = distanzaDaP1 + (oStruttura.Lunghezza / 2)

                Case prog.PUNTO_INSERIMENTO_OGGETTI.AL_MOUSE_FINO_A_CONFINI
                    oStruttura.PuntoInserimento = Struttura.E_PUNTO_INSERIMENTO.FINE
                    oStruttura.DistanzadaP1 = distanzaDaP1 - (oStruttura.Lunghezza / 2)

            End Select
            oStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
            ' Here StrutturaCorrente is set before Add, unlike the other routines; both happen
            ' before the event.
            StrutturaCorrente = oStruttura

            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(oStruttura)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

            ' The event needs both Silenzia and skipevento off.
            If Silenzia = False And skipevento = False Then
                RaiseEvent Add_Finestra(oStruttura.GUID, oStruttura.idDb, chkformins.Checked)
            End If


        Else

            MsgBox(My.Resources.Clicca_sulla_parete_a_cui_appa, MsgBoxStyle.Information, My.Resources.Attenzione)

        End If


        ' Button refresh runs for Termopad objects whether or not a window was added.
        If pDaOggettoTermopad Then
            Disegna_AggiornaBottoniUsati()
        End If

    End Sub

    ''' <summary>
    ''' Mutates and returns the same Struttura, setting Gamma in degrees as the angle between the
    ''' first edge's outward normal and north. Needs at least two points in Grafica.Punti.
    ''' </summary>
    Public Shared Function Modifica_CalcolaAzimuthStruttura(ByVal struttura As Struttura) As Struttura
        On Error Resume Next
        Dim pmin As Point2D, nord As Vector2D


        ' Midpoint of the first edge; it is nudged 0.01 along the normal to test which side is
        ' inside.
        pmin = New Point2D((struttura.Grafica.Punti(0).X + struttura.Grafica.Punti(1).X) * 0.5, (struttura.Grafica.Punti(0).Y + struttura.Grafica.Punti(1).Y) * 0.5)

        Dim pvettDir As Point2D
        pvettDir.X = struttura.Grafica.Punti(1).X - struttura.Grafica.Punti(0).X
        pvettDir.Y = struttura.Grafica.Punti(1).Y - struttura.Grafica.Punti(0).Y

        ' Edge direction (dx, dy) turned to (dy, -dx). E.g. edge (0,0) to (100,0) gives (0,-100),
        ' normalized to (0,-1), moving the midpoint to (50,-0.01).
        Dim norm As New Vector2D(pvettDir.Y, -pvettDir.X)


        norm.Normalize()
        pmin.X += norm.X * 0.01
        pmin.Y += norm.Y * 0.01
        ' If the nudged point falls inside the outline the normal points inward, so it is flipped
        ' to face outward.
        If struttura.Grafica.GetPoligono(0, 0, Nothing, False, False).IsInside(pmin) Then
            norm *= -1
        End If

        Dim x As Double

        ' North starts as (0,-1) and is rotated by AngoloOrientamento degrees. E.g. 90 degrees
        ' gives xx = 0*0 - (-1)*1 = 1 and yy = 0*1 + (-1)*0 = 0, so north becomes (1,0).
        x = Archivi.ClGlobal.edificio.AngoloOrientamento * Math.PI / 180
        pvettDir.X = 0
        pvettDir.Y = -1
        Dim xx = pvettDir.X * Math.Cos(x) - pvettDir.Y * Math.Sin(x)
        Dim yy = pvettDir.X * Math.Sin(x) + pvettDir.Y * Math.Cos(x)

        nord = New Vector2D(xx, yy)
        ' GetAngle returns radians, converted here to degrees.
        struttura.Gamma = Vector2D.GetAngle(norm, nord) * 180 / Math.PI

        Return struttura

    End Function


End Class

End Namespace
