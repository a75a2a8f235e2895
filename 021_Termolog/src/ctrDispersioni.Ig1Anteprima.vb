' Event handlers and helpers in this part of ctrDispersioni serve the Ig1 drawing control and the
' structure tree. Two handlers edit the selected element through modal dialogs and write the
' results back onto it: one rebuilds a roof-corner outline, the other edits an unheated-zone area.
' One preview handler draws an opaque element from the project database into a PictureBox. A pair
' of helpers builds the folders under a tree node that sort structures by where they lose heat,
' then files each structure node into the right folder. The folder keys must match between those
' two helpers.
Imports Termolog.Archivi
Imports Termolog.Strumenti
Imports Termolog.Archivi.OggettoDb
Imports System.Data.SqlServerCe
Imports System.Windows.Forms

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Keys of the folder nodes created by MostraStrutture_CreaCartelle; MostraStrutture_Add looks
    ''' folders up by these same keys, so a key changed in one place must change in both.
    ''' </summary>
    Private Const chiaveESTERNO As String = "&&&SE1"
    Private Const chiaveTERRENO As String = "&&&ST2"
    Private Const chiaveZNR As String = "&&&SI3"
    Private Const chiaveEDCONFRISC As String = "&&&SC4"
    Private Const chiaveDAZNRVERSOESTERNO As String = "&&&SV5"
    Private Const chiaveLOCALEINTERNOALLAZONA As String = "&&&SV6"

    ''' <summary>
    ''' On Error Resume Next skips any failing line and runs the rest. For example, a GUID not found
    ''' on the current level leaves str as Nothing, and every step that uses it is skipped.
    ''' </summary>
    Private Sub Ig1_Modifica_AggettoI(GUID As String, idDB As Integer) Handles Ig1.Modifica_AggettoI
        On Error Resume Next

        Dim dialogo As New IG.frmCopertura_Angolo(True)
        Dim str As ElementiGrafici.Struttura
        str = Ig1.pEdificio.Livelli(Ig1.Livelli_LivelloCorrente).Strutture.Find(GUID)
        ' popola
        dialogo.SetParametri(str.ParametriCopertura, str.Grafica.coordinateCoperturaManuali)
        dialogo.Spessore = str.Spessore
        dialogo.Nome = str.Nome
        If dialogo.ShowDialog() = DialogResult.OK Then
            str.Spessore = dialogo.Spessore
            str.Nome = dialogo.Nome

            Dim polConPendenza As New WW.Math.Geometry.Polygon2D
            ' The first two outline points form a two-point polygon, which is passed as the only
            ' entry of the polygon list given to Coperture_CreaDaPoligono.
            polConPendenza.Add(New WW.Math.Point2D(str.Grafica.Punti(0).X, str.Grafica.Punti(0).Y))
            polConPendenza.Add(New WW.Math.Point2D(str.Grafica.Punti(1).X, str.Grafica.Punti(1).Y))
            Dim listapoligoni As New List(Of WW.Math.Geometry.Polygon2D)
            listapoligoni.Add(polConPendenza)
            Dim punti3d As List(Of WW.Math.Point3D) = IG.IG.Coperture_CreaDaPoligono(str.Grafica.GetPoligono, _
                                                                              dialogo.Pendenza, dialogo.altezzaMinima, _
                                                                              listapoligoni, _
                                                                              str.Spessore, Ig1.Livelli_LivelloCorrente)
            ' Points and roof parameters are replaced only when a non-empty point list comes back.
            ' Thickness and name were already written above, so they stay changed even when this
            ' block is skipped.
            If punti3d IsNot Nothing AndAlso punti3d.Count > 0 Then
                str.Grafica.Punti = New List(Of PointF)
                str.Grafica.Punti3D = New List(Of Punto3D)
                ' Each returned 3D point adds one entry to both lists, the 2D one keeping only X
                ' and Y. Points and Punti3D therefore stay the same length and aligned by index.
                For i As Integer = 0 To punti3d.Count - 1
                    str.Grafica.Punti.Add(New PointF(punti3d(i).X, punti3d(i).Y))
                    str.Grafica.Punti3D.Add(New Punto3D(punti3d(i).X, punti3d(i).Y, punti3d(i).Z))
                Next
                str.ParametriCopertura = dialogo.GetParametri
                str.Grafica.coordinateCoperturaManuali = dialogo.coordinateUtente
            End If
            Ig1.Modifica_RipetiSuCollezione()
        Else
            ' On cancel, Undo_KillLast removes the most recent undo entry, presumably the one
            ' recorded when the edit began, since nothing was changed.
            Ig1.Undo_KillLast()
        End If
        ' The control is refreshed on both the OK and cancel paths.
        Ig1.Aggiorna()
    End Sub

    Private Sub Ig1_Modifica_ZonaNON(GUID As String, idDB As Integer) Handles Ig1.Modifica_ZonaNON
        On Error Resume Next
        Dim dialogo As New frmQualeZonaNON
        dialogo.Colore = Ig1.StrutturaCorrente.Grafica.Linea.Color
        dialogo.Spessore = Ig1.StrutturaCorrente.Grafica.Linea.Width

        ' The area box and its labels are hidden because this dialog is used here only to pick the
        ' zone and its appearance.
        dialogo.txtArea.Visible = False
        dialogo.Label2.Visible = False
        dialogo.Label4.Visible = False

        ' Any brush that is not a SolidBrush is read as a HatchBrush. For a solid fill, style 53 is
        ' the colour control's solid marker, which the dialog reads on Load.
        If TypeOf Ig1.StrutturaCorrente.Grafica.BrushInterno Is System.Drawing.SolidBrush Then
            dialogo.ColoreFill = DirectCast(Ig1.StrutturaCorrente.Grafica.BrushInterno, SolidBrush).Color
            dialogo.TipoFill = CType(53, Drawing2D.HatchStyle)
            dialogo.CtrColore1.Solido = True
        Else
            dialogo.ColoreFill = DirectCast(Ig1.StrutturaCorrente.Grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor
            dialogo.TipoFill = DirectCast(Ig1.StrutturaCorrente.Grafica.BrushInterno, Drawing2D.HatchBrush).HatchStyle
        End If
        ' Preselects the combo entry whose ID equals the structure's current idZona. If no entry
        ' matches, the combo keeps its default selection.
        For i As Integer = 0 To dialogo.cmbZoneNon.Items.Count - 1
            If DirectCast(dialogo.cmbZoneNon.Items(i), clElementoComboZona).ID = Ig1.StrutturaCorrente.idZona Then
                dialogo.cmbZoneNon.SelectedIndex = i
                Exit For
            End If
        Next
        dialogo.SetGruppo(Ig1.StrutturaCorrente.Grafica.Gruppo)
        If dialogo.ShowDialog(Me.FindForm) = DialogResult.OK Then
            ' The zone link is updated by GUID first; the code, pen, idZona, group and brush are
            ' then set on StrutturaCorrente.
            Ig1.Modifica_Update_ZonaNON(GUID, dialogo.GUIDZona)
            Ig1.StrutturaCorrente.Codice = "IG_ZNR"

            Ig1.StrutturaCorrente.Grafica.Linea = New Pen(dialogo.Colore, dialogo.Spessore)
            Ig1.StrutturaCorrente.idZona = dialogo.idZona

            Ig1.StrutturaCorrente.Grafica.Gruppo = dialogo.GetGruppo()

            ' The dialog's solid flag decides the brush type. A solid choice ignores TipoFill,
            ' while a hatch uses ColoreFill as the foreground colour.
            If dialogo.CtrColore1.Solido Then
                Ig1.StrutturaCorrente.Grafica.CreaBrushSolido(dialogo.ColoreFill)
            Else
                Ig1.StrutturaCorrente.Grafica.CreaBrushHatch(dialogo.ColoreFill, dialogo.TipoFill)
            End If
        End If
    End Sub
 
    Private Sub Ig1_AnteprimaOpaca(id As Integer, picture As PictureBox) Handles Ig1.AnteprimaOpaca
        On Error Resume Next
        ' An id of 0 means no element, so the picture is left as it was.
        If id = 0 Then Exit Sub
        ' The element is loaded by id from the current relation database inside foldertemp, for
        ' the current project.
        Dim item As New Archivi.Elementi.OpacaPerDisegno(id, Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), _
                                                         progettoCorrente, foldertemp)


        item.NoFill = False
        ' The bitmap matches the PictureBox size, so the element is drawn to fill the whole
        ' control area.
        Dim bm As Bitmap = New Bitmap(picture.Width, picture.Height, Imaging.PixelFormat.Format32bppArgb)

        Dim g As Graphics = Graphics.FromImage(bm)


        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault

        g.Clear(Color.White)
        g.Clear(Color.White)
        item.DisegnaPerStampa(g, New Rectangle(0, 0, picture.Width, picture.Height), 0.6, , False)
        ' The Graphics is released once drawing ends; the bitmap itself is handed to the
        ' PictureBox below.
        g.Dispose()

        item = Nothing

        picture.Image = bm

    End Sub

    Private Sub Ig1_AnteprimaPavimentoTerreno(id As Integer, picture As PictureBox) Handles Ig1.AnteprimaPavimentoTerreno
        If id = 0 Then Exit Sub
    End Sub

    Private Sub Ig1_AnteprimaPonteTermico(id As Integer, picture As PictureBox) Handles Ig1.AnteprimaPonteTermico
        If id = 0 Then Exit Sub
    End Sub

    Private Sub Ig1_AnteprimaPrecalcolata(id As Integer, picture As PictureBox) Handles Ig1.AnteprimaPrecalcolata
        If id = 0 Then Exit Sub
    End Sub


    Private Sub MostraStrutture_CreaCartelle(nodo As TreeNode, offset As Integer)
        On Error Resume Next
        Dim node As TreeNode = Nothing
        Dim FontEvidenzia As New Font("Segoe ui", 8, FontStyle.Regular)

        Dim imageindex As Integer
        ' A top-level call (offset 0) uses the fld_schermo image; nested calls use image 34.
        imageindex = IIf(offset = 0, fld_schermo, 34)

        node = nodo.Nodes.Add(chiaveESTERNO, "Esterno")
        node.NodeFont = FontEvidenzia
        node.ImageIndex = imageindex
        node.SelectedImageIndex = imageindex

        ' Roof, glass, "&&&SF" and door nodes get no Terreno folder, so they end up with five
        ' folders instead of six.
        If nodo.Name <> chiaveCOPERTURA And nodo.Name <> chiaveVETRO And nodo.Name <> "&&&SF" And nodo.Name <> chiavePORTA Then
            node = nodo.Nodes.Add(chiaveTERRENO, "Terreno")
            node.NodeFont = FontEvidenzia
            node.ImageIndex = imageindex
            node.SelectedImageIndex = imageindex
        End If


        node = nodo.Nodes.Add(chiaveZNR, "Zona non riscaldata")
        node.NodeFont = FontEvidenzia
        node.ImageIndex = imageindex
        node.SelectedImageIndex = imageindex

        node = nodo.Nodes.Add(chiaveEDCONFRISC, "Edificio confinante riscaldato")
        node.NodeFont = FontEvidenzia
        node.ImageIndex = imageindex
        node.SelectedImageIndex = imageindex

        node = nodo.Nodes.Add(chiaveDAZNRVERSOESTERNO, "Da ZNR verso esterno")
        node.NodeFont = FontEvidenzia
        node.ImageIndex = imageindex
        node.SelectedImageIndex = imageindex

        node = nodo.Nodes.Add(chiaveLOCALEINTERNOALLAZONA, "Locale interno alla zona")
        node.NodeFont = FontEvidenzia
        node.ImageIndex = imageindex
        node.SelectedImageIndex = imageindex

    End Sub

    ''' <summary>
    ''' Files nodostru under the folder of nodo that matches the reader's DoveDisperdo value. A null
    ''' value adds nothing, and so does a value matching no Case.
    ''' </summary>
    Private Sub MostraStrutture_Add(rs As SqlCeDataReader, nodo As TreeNode, nodostru As TreeNode)
        On Error Resume Next
        If rs("DoveDisperdo") Is DBNull.Value Then Exit Sub
        Select Case ClGlobal.VERSO_DaStringaAEnum(rs("DoveDisperdo"))
            Case ClGlobal.E_VERSO.ESTERNO
                nodo.Nodes(chiaveESTERNO).Nodes.Add(nodostru)
            Case ClGlobal.E_VERSO.TERRENO
                ' If nodo has no Terreno folder, for example a glass node, Nodes(key) returns
                ' Nothing. The Add then fails and is skipped under On Error Resume Next, so the
                ' structure is not shown.
                nodo.Nodes(chiaveTERRENO).Nodes.Add(nodostru)
            ' Both the unheated-zone value and the from-ZNR-to-outside value go to the ZNR folder
            ' here, because Select Case takes the first Case that matches.
            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                nodo.Nodes(chiaveZNR).Nodes.Add(nodostru)
            Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                nodo.Nodes(chiaveEDCONFRISC).Nodes.Add(nodostru)
            Case ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                nodo.Nodes(chiaveDAZNRVERSOESTERNO).Nodes.Add(nodostru)
            Case ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                nodo.Nodes(chiaveLOCALEINTERNOALLAZONA).Nodes.Add(nodostru)
        End Select
    End Sub

End Class
