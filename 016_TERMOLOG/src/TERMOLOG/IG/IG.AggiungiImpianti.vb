' Places new heating-plant elements into the drawing. These are fan coils, radiant panels, bends,
' tees, taps, valves, link markers, pipes and supply lines, each added to pImpianto.collOggetti.
' Most methods follow the same order: push an undo snapshot, build the object at the clicked point
' or along the points in pListaCLIC, copy line width and colour from a Primitiva of matching type,
' add it, make it OggettoImpiantoCorrente, recompute codes, raise an Add_ event carrying
' chkformins.Checked, recompute connections and show its properties. Every method runs under On
' Error Resume Next, so a failing statement is skipped and the rest still runs.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Drawing2D
Imports WW.Cad.Drawing
Imports WW.Cad.Model
Imports WW.Cad.IO
Imports WW.Math
Imports TERMOLOG.Strumenti
Imports System.Math
Imports WW.Math.Geometry
Imports Bralerex.XCAD2D
Imports WW.Cad.Drawing.GDI
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiGrafici.Tubo
Imports TERMOLOG.Archivi.ElementiGrafici.Primitiva
Imports TERMOLOG.Archivi
Imports devDept.Eyeshot.Control
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Translators
Imports WW.Cad.Base
Imports TERMOLOG.Archivi.ElementiGrafici.Primitiva.colori
Imports TERMOLOG.Archivi.XCAD
Imports System.Net.Mail
Imports devDept.Eyeshot.Labels
Imports TERMOLOG.Archivi.clgrafico
Imports WW.Cad.Drawing.Conditional
Imports TERMOLOG.Archivi.clgrafico.XCAD
Imports TERMOLOG.Strumenti.Mat
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms.Design.AxImporter
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.Collections
Imports Syncfusion.Windows.Forms.Tools.XPMenus
Imports Kaliko.ImageLibrary
Imports TERMOLOG.IG
Imports windows_forms = System.Windows.Forms
Imports System.Data.SqlServerCe
Imports SystemColors = System.Drawing.SystemColors
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports Syncfusion.Windows.Forms
Imports devDept.Serialization

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' aggiunge un ventilconvettore dinamico
    ''' </summary>
    Public Sub Aggiungi_Impianto_Ventilconvettore(x As Single, y As Single)
        ' Any runtime error from here on is skipped and execution resumes at the next statement,
        ' so a failed step can leave the new object only partly set up.
        On Error Resume Next

        ' The snapshot is taken before anything is created, so undoing returns the plant to its
        ' state without the new fan coil.
        Undo_Push(True)

        Dim VentilConvettore1 As New Archivi.clVentilconvettore
        VentilConvettore1 = New Archivi.clVentilconvettore
        ' Only a positive default id triggers a database read; with zero or a negative id the fan
        ' coil keeps the values its constructor gave it.
        VentilConvettore1.idDB = pImpianto.default_id_ventilo
        If VentilConvettore1.idDB > 0 Then VentilConvettore1.readFromDB(VentilConvettore1.idDB, Nothing)

        ' The primitive is built only to borrow its line width and colour, so the new object's
        ' drawing style matches the dynamic fan coil primitive.
        Dim elem As New Archivi.ElementiGrafici.Primitiva(Primitiva.ETIPO.E_VENTILCONVETTORE_DINAMICO, False, False)

        VentilConvettore1.istanzaDisegno.SpessoreLinea = elem.Linea.Width
        VentilConvettore1.istanzaDisegno.ColoreFill = Color.Transparent
        VentilConvettore1.istanzaDisegno.Colore = elem.Linea.Color
        VentilConvettore1.istanzaDisegno.TipoFill = HatchStyle.BackwardDiagonal

        ' A new fan coil starts with no increment and at 100 percent.
        VentilConvettore1.Maggiorazione = 0
        VentilConvettore1.Percentuale = 100


        VentilConvettore1.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.TO_VENTILCONVETTORE_DINAMICO

        ' The level name comes from the building's current level index; if that lookup fails, the
        ' error is skipped and Livello stays unassigned.
        VentilConvettore1.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        ' The bracketed tokens are stored literally as the label template; nothing in this method
        ' replaces them.
        VentilConvettore1.istanzaDisegno.Commento = "P=[potenza] W" & vbCrLf & "G=[g] ; H=[h]"
        VentilConvettore1.istanzaDisegno.x = x
        VentilConvettore1.istanzaDisegno.y = y
        ' Punti holds the single insertion point, the same coordinates as x and y.
        VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(x, y))

        ' The object is added before RicalcolaCodici runs further down, so the new fan coil is
        ' already in collOggetti when codes are recomputed.
        pImpianto.collOggetti.Add(VentilConvettore1)
        VentilConvettore1.istanzaDisegno.Spessore = 10
        VentilConvettore1.istanzaDisegno.LayerName = "Ventilconvettori"

        OggettoImpiantoCorrente = VentilConvettore1


        pImpianto.RicalcolaCodici()
        Dim GUID_Locale = ""
        ' The code relies on the hit test filling GUID_Locale with the room under the point; if it
        ' stays empty, the fan coil is left without a room.
        hitTest_SonoSuLocale(x, y, GUID_Locale, 0, -1)
        If GUID_Locale <> "" Then
            VentilConvettore1.GUID_Locale = GUID_Locale
            ' The room is also told that a dynamic fan coil now serves it, keeping the room and
            ' the fan coil linked in both directions.
            pImpianto.SetCaricoLocale(GUID_Locale, Archivi.clClasseBase.E_TIPO_OGGETTO.TO_VENTILCONVETTORE_DINAMICO)
        Else
            VentilConvettore1.GUID_Locale = ""
        End If

        ' Event handlers receive the room GUID, which is empty when the point is outside every
        ' room, and the state of chkformins.
        RaiseEvent Add_VentilConvettore(VentilConvettore1.GUID, VentilConvettore1.idDB, GUID_Locale, chkformins.Checked)

        ' The rotation is read only after the event is raised, so handlers see the object before
        ' its angle is set.
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()

        ' Connections are recomputed after the object is fully placed, so the new fan coil takes
        ' part in them.
        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)

        ' The right-hand group bar switches to the properties page that Impianti_MostraProprietà
        ' has just filled.
        GroupBarDestra.SelectedItem = GROUP_PROPRIETA

    End Sub

    ' permette di aggiungere un pannello radiante
    Public Sub Aggiungi_Impianto_Pannello(x As Single, y As Single)
        ' Errors are skipped as in the other insertion methods.
        On Error Resume Next

        Undo_Push(True)

        ' Creating the panel is left entirely to Impianti_CreaNuovoPannello; the False argument is
        ' passed through unchanged.
        Dim oPannello = Impianti_CreaNuovoPannello(x, y, False)


        ' Unlike the fan coil, an empty room GUID is always sent with this event.
        RaiseEvent Add_Pannello(oPannello.GUID, oPannello.idDB, "", chkformins.Checked)

        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(oPannello)

        GroupBarDestra.SelectedItem = GROUP_PROPRIETA
    End Sub

    ' permette di aggiungere un pannello
    Public Sub Aggiungi_Impianto_Pannello()

        On Error Resume Next

        ' TryCast yields Nothing when GUID_PannelloDaDisegnare points to no object or to one that
        ' is not a panel; both cases leave the method before any undo snapshot is taken.
        Dim oPannello = TryCast(pImpianto.collOggetti.Find(GUID_PannelloDaDisegnare), Archivi.clPannello)
        If oPannello IsNot Nothing Then
            If TypeOf oPannello Is Archivi.clPannello Then
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' The snapshot is pushed only after the panel is known to exist, so a failed lookup adds
        ' no undo step.
        Undo_Push(True)

        ' Redrawing the outline discards every existing circuit of the panel.
        oPannello.Tubi.Clear()

        ' pulisce il disegno dei punti nel pannello
        oPannello.istanzaDisegno.PuntiPannello.Clear()

        ' The outline is replaced by the clicked points in click order.
        For i = 0 To pListaCLIC.Count - 1

            oPannello.istanzaDisegno.PuntiPannello.Add(New System.Drawing.PointF(pListaCLIC.Item(i).X, pListaCLIC.Item(i).Y))

        Next
        ' This overload raises no event and recomputes neither codes nor connections; it only
        ' changes the outline and returns to selection mode.
        Modo_Cambia(E_MODO.E_SELEZIONA)
    End Sub

    ' permette di aggiungere un pannello radiante serpentina
    Public Sub Aggiungi_Impianto_Pannello2(x As Single, y As Single, solocircuito As Boolean, spirale As Boolean, serpentina As Boolean)
        ' Errors are skipped as in the other insertion methods.
        On Error Resume Next

        Undo_Push(True)

        Dim oPannello = Impianti_CreaNuovoPannello(x, y, False)

        ' caso pannello serpentina
        If solocircuito Then

            ' The circuit list is created on demand, so both branches below can add to it.
            If oPannello.Tubi Is Nothing Then
                oPannello.Tubi = New List(Of Archivi.clPannelloSerpentina)
            End If

            ' Spiral or serpentine layouts are generated from a dialog; otherwise a single circuit
            ' is built directly from the two click lists.
            If spirale Or serpentina Then

                ' Without a room, or when the room has no snap distance, the edge distance stays
                ' 0.
                Dim distbordo As Double
                If oPannello.GUID_Locale <> "" Then
                    If pImpianto.collLocali.Find(oPannello.GUID_Locale) IsNot Nothing Then
                        If pImpianto.collLocali.Find(oPannello.GUID_Locale).HaDistanzaSnap Then
                            ' The snap distance is divided by 100 before it reaches the dialog,
                            ' e.g. a snap distance of 50 becomes 0.5.
                            distbordo = (pImpianto.collLocali.Find(oPannello.GUID_Locale).DistanzaSnap / 100)
                        End If
                    End If
                End If

                Dim f As frmPannello
                f = New frmPannello
                f.Passi = oPannello.Passi
                ' The dialog is pre-filled with the imposed pitch when one is set; otherwise it
                ' gets the calculated pitch.
                If oPannello.ImponiPasso Then
                    f.Passo = oPannello.PassoImposto
                Else
                    f.Passo = oPannello.PassoDiCalcolo
                End If
                f.DistanzaBordo = distbordo

                ' If the dialog is cancelled, no circuit is generated, but the outline and flags
                ' below are still applied.
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The edge distance comes back from the dialog unscaled, while the pitch below
                    ' is divided by 100, e.g. a pitch of 20 becomes 0.2.
                    distbordo = f.DistanzaBordo
                    ' The pitch is stored on the plant itself, not on this panel, so it persists
                    ' for later panels.
                    pImpianto.Passo = (f.Passo / 100)


                    ' The clicked points become the polygon that bounds the generated circuit.
                    Dim p As New WW.Math.Geometry.Polygon2D
                    For i = 0 To pListaCLIC.Count - 1
                        p.Add(New WW.Math.Point2D(pListaCLIC(i).X, pListaCLIC(i).Y))
                    Next

                    ' disegna il poligono
                    If spirale Then
                        oPannello.CreaSpirale(p, pImpianto.Passo, distbordo)
                    Else
                        oPannello.CreaSerpentina(p, pImpianto.Passo, distbordo)
                    End If


                End If
                ' The dialog is disposed whether or not the user confirmed.
                f.Dispose()


            Else

                ' In this branch, flow and return points are paired by index. pListaCLIC2 needs at
                ' least as many points as pListaCLIC; otherwise the failing adds are skipped and
                ' the return path ends up shorter.
                Dim ptube = New Archivi.clPannelloSerpentina

                For i = 0 To pListaCLIC.Count - 1
                    ptube.PuntiMandata.Add(New WW.Math.Point2D(pListaCLIC(i).X, pListaCLIC(i).Y))
                    ptube.PuntiRitorno.Add(New WW.Math.Point2D(pListaCLIC2(i).X, pListaCLIC2(i).Y))
                Next

                oPannello.Tubi.Add(ptube)

            End If

        End If

        ' pulisce il disegno dei punti nel pannello
        oPannello.istanzaDisegno.PuntiPannello.Clear()

        For i = 0 To pListaCLIC.Count - 1

            oPannello.istanzaDisegno.PuntiPannello.Add(New System.Drawing.PointF(pListaCLIC.Item(i).X, pListaCLIC.Item(i).Y))

        Next

        ' Both flags are set on every path, including when no circuit was generated.
        oPannello.DisegnoComePannello = True
        oPannello.ImponiPasso = True

        ' This event also carries an empty room GUID.
        RaiseEvent Add_Pannello2(oPannello.GUID, oPannello.idDB, "", chkformins.Checked)

        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(oPannello)

        GroupBarDestra.SelectedItem = GROUP_PROPRIETA
    End Sub




    ''' <summary>
    '''  permette di aggiungere una curva
    ''' </summary>
    Public Sub Aggiungi_Impianto_Curva(x As Single, y As Single)

        On Error Resume Next

        Undo_Push(True)

        ' The variable name is reused from the fan coil code, but the object is a bend.
        Dim VentilConvettore1 As New Archivi.clCurva

        VentilConvettore1.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.CURVA
        VentilConvettore1.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        VentilConvettore1.istanzaDisegno.Commento = ""
        VentilConvettore1.istanzaDisegno.x = x
        VentilConvettore1.istanzaDisegno.y = y
        VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(x, y))

        pImpianto.collOggetti.Add(VentilConvettore1)
        VentilConvettore1.istanzaDisegno.Spessore = 10
        VentilConvettore1.istanzaDisegno.LayerName = "Altro"
        ' The rotation is read here and read again after the event, so Input_TrattaAngolo is
        ' called twice.
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()


        ' The bend borrows its style from the dynamic tee primitive, as do the tee, tap and valve
        ' below.
        Dim elem As New Archivi.ElementiGrafici.Primitiva(Primitiva.ETIPO.E_T_DINAMICO, False, False)
        VentilConvettore1.istanzaDisegno.SpessoreLinea = elem.Linea.Width
        VentilConvettore1.istanzaDisegno.ColoreFill = Color.Transparent
        VentilConvettore1.istanzaDisegno.Colore = elem.Linea.Color
        VentilConvettore1.istanzaDisegno.TipoFill = HatchStyle.BackwardDiagonal


        OggettoImpiantoCorrente = VentilConvettore1
        ' The recomputation runs after the Add, so the bend receives its code with the rest of the
        ' collection.
        pImpianto.RicalcolaCodici()

        RaiseEvent Add_Curva(VentilConvettore1.GUID, VentilConvettore1.idDB, chkformins.Checked)

        ' The angle is read a second time, so handlers of Add_Curva see the first reading.
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()
        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)

        GroupBarDestra.SelectedItem = GROUP_PROPRIETA
    End Sub

    ''' <summary>
    ''' permette di aggiungere una t
    ''' </summary>
    Public Sub Aggiungi_Impianto_T(x As Single, y As Single)

        On Error Resume Next

        Undo_Push(True)

        ' Same sequence as the bend, with a tee object and the T type.
        Dim VentilConvettore1 As New Archivi.clT

        VentilConvettore1.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.T
        VentilConvettore1.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        VentilConvettore1.istanzaDisegno.Commento = ""
        VentilConvettore1.istanzaDisegno.x = x
        VentilConvettore1.istanzaDisegno.y = y
        VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(x, y))

        pImpianto.collOggetti.Add(VentilConvettore1)
        VentilConvettore1.istanzaDisegno.Spessore = 10
        VentilConvettore1.istanzaDisegno.LayerName = "Altro"
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()

        Dim elem As New Archivi.ElementiGrafici.Primitiva(Primitiva.ETIPO.E_T_DINAMICO, False, False)
        VentilConvettore1.istanzaDisegno.SpessoreLinea = elem.Linea.Width
        VentilConvettore1.istanzaDisegno.ColoreFill = Color.Transparent
        VentilConvettore1.istanzaDisegno.Colore = elem.Linea.Color
        VentilConvettore1.istanzaDisegno.TipoFill = HatchStyle.BackwardDiagonal

        OggettoImpiantoCorrente = VentilConvettore1
        ' The recomputation covers the tee because it is already in collOggetti.
        pImpianto.RicalcolaCodici()

        RaiseEvent Add_T(VentilConvettore1.GUID, VentilConvettore1.idDB, chkformins.Checked)

        ' Input_TrattaAngolo is called a second time after the event.
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()
        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)


        GroupBarDestra.SelectedItem = GROUP_PROPRIETA

    End Sub

    ''' <summary>
    ''' permette di aggiungere un rubinetto
    ''' </summary>
    Public Sub Aggiungi_Impianto_Rubinetto(x As Single, y As Single)

        On Error Resume Next


        Undo_Push(True)

        ' Same sequence as the tee, with a tap object and the RUBINETTO type.
        Dim VentilConvettore1 As New Archivi.clRubinetto

        VentilConvettore1.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.RUBINETTO
        VentilConvettore1.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        VentilConvettore1.istanzaDisegno.Commento = ""
        VentilConvettore1.istanzaDisegno.x = x
        VentilConvettore1.istanzaDisegno.y = y
        VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(x, y))

        pImpianto.collOggetti.Add(VentilConvettore1)
        VentilConvettore1.istanzaDisegno.Spessore = 10
        VentilConvettore1.istanzaDisegno.LayerName = "Altro"
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()

        ' The tap uses the dynamic tee primitive's line style.
        Dim elem As New Archivi.ElementiGrafici.Primitiva(Primitiva.ETIPO.E_T_DINAMICO, False, False)
        VentilConvettore1.istanzaDisegno.SpessoreLinea = elem.Linea.Width
        VentilConvettore1.istanzaDisegno.ColoreFill = Color.Transparent
        VentilConvettore1.istanzaDisegno.Colore = elem.Linea.Color
        VentilConvettore1.istanzaDisegno.TipoFill = HatchStyle.BackwardDiagonal

        OggettoImpiantoCorrente = VentilConvettore1

        pImpianto.RicalcolaCodici()
        RaiseEvent Add_Rubinetto(VentilConvettore1.GUID, VentilConvettore1.idDB, chkformins.Checked)

        ' The rotation is read again after Add_Rubinetto is raised.
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()
        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)

        GroupBarDestra.SelectedItem = GROUP_PROPRIETA

    End Sub

    ''' <summary>
    ''' permette di aggiungere una valvola
    ''' </summary>
    Public Sub Aggiungi_Impianto_Valvola(x As Single, y As Single)

        On Error Resume Next


        Undo_Push(True)

        ' Same sequence as the tee, with a valve object and the VALVOLA type.
        Dim VentilConvettore1 As New Archivi.clValvola

        VentilConvettore1.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.VALVOLA

        VentilConvettore1.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        VentilConvettore1.istanzaDisegno.Commento = ""
        VentilConvettore1.istanzaDisegno.x = x
        VentilConvettore1.istanzaDisegno.y = y
        VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(x, y))

        pImpianto.collOggetti.Add(VentilConvettore1)
        VentilConvettore1.istanzaDisegno.Spessore = 10
        VentilConvettore1.istanzaDisegno.LayerName = "Altro"
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()


        ' The valve also takes its line style from the dynamic tee primitive.
        Dim elem As New Archivi.ElementiGrafici.Primitiva(Primitiva.ETIPO.E_T_DINAMICO, False, False)
        VentilConvettore1.istanzaDisegno.SpessoreLinea = elem.Linea.Width
        VentilConvettore1.istanzaDisegno.ColoreFill = Color.Transparent
        VentilConvettore1.istanzaDisegno.Colore = elem.Linea.Color
        VentilConvettore1.istanzaDisegno.TipoFill = HatchStyle.BackwardDiagonal

        OggettoImpiantoCorrente = VentilConvettore1
        pImpianto.RicalcolaCodici()

        RaiseEvent Add_Valvola(VentilConvettore1.GUID, VentilConvettore1.idDB, chkformins.Checked)

        ' The angle is read again after the event, as in the other fixed fittings.
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()
        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)

        GroupBarDestra.SelectedItem = GROUP_PROPRIETA
    End Sub

    ''' <summary>
    ''' permette di aggiungere un collega
    ''' </summary>
    Public Sub Aggiungi_Impianto_Collega(x As Single, y As Single)

        On Error Resume Next

        Undo_Push(True)

        ' A link marker, labelled with the same flow and head template as the fan coil but without
        ' the power line.
        Dim VentilConvettore1 As New Archivi.clCollega

        VentilConvettore1.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.COLLEGA
        VentilConvettore1.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        VentilConvettore1.istanzaDisegno.Commento = "G=[g] ; H=[h]"
        VentilConvettore1.istanzaDisegno.x = x
        VentilConvettore1.istanzaDisegno.y = y
        VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(x, y))


        pImpianto.collOggetti.Add(VentilConvettore1)
        VentilConvettore1.istanzaDisegno.Spessore = 10
        VentilConvettore1.istanzaDisegno.LayerName = "Altro"
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()


        ' Its style comes from the COLLEGA primitive rather than the tee primitive.
        Dim elem As New Archivi.ElementiGrafici.Primitiva(Primitiva.ETIPO.COLLEGA, False, False)

        VentilConvettore1.istanzaDisegno.SpessoreLinea = elem.Linea.Width
        VentilConvettore1.istanzaDisegno.ColoreFill = Color.Transparent
        VentilConvettore1.istanzaDisegno.Colore = elem.Linea.Color
        VentilConvettore1.istanzaDisegno.TipoFill = HatchStyle.BackwardDiagonal

        OggettoImpiantoCorrente = VentilConvettore1
        ' A fresh link id is requested from the plant and also used as the description, so the
        ' marker displays its own id.
        VentilConvettore1.IDCollega_Proviene = pImpianto.calcolaNuovoCollegaProviene()
        VentilConvettore1.Descrizione = VentilConvettore1.IDCollega_Proviene
        pImpianto.RicalcolaCodici()


        RaiseEvent Add_Collega(VentilConvettore1.GUID, VentilConvettore1.idDB, chkformins.Checked)

        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()
        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)

        GroupBarDestra.SelectedItem = GROUP_PROPRIETA

    End Sub

    ''' <summary>
    ''' permette di aggiungere un proviene
    ''' </summary>
    Public Sub Aggiungi_Impianto_Proviene(x As Single, y As Single)

        On Error Resume Next


        Undo_Push(True)

        ' The counterpart of the link marker, with the same label template.
        Dim VentilConvettore1 As New Archivi.clProviene

        VentilConvettore1.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.PROVIENE
        VentilConvettore1.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        VentilConvettore1.istanzaDisegno.Commento = "G=[g] ; H=[h]"
        VentilConvettore1.istanzaDisegno.x = x
        VentilConvettore1.istanzaDisegno.y = y
        VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(x, y))

        pImpianto.collOggetti.Add(VentilConvettore1)
        VentilConvettore1.istanzaDisegno.Spessore = 10
        VentilConvettore1.istanzaDisegno.LayerName = "Altro"
        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()

        ' Its style comes from the PROVIENE primitive.
        Dim elem As New Archivi.ElementiGrafici.Primitiva(Primitiva.ETIPO.PROVIENE, False, False)

        VentilConvettore1.istanzaDisegno.SpessoreLinea = elem.Linea.Width
        VentilConvettore1.istanzaDisegno.ColoreFill = Color.Transparent
        VentilConvettore1.istanzaDisegno.Colore = elem.Linea.Color
        VentilConvettore1.istanzaDisegno.TipoFill = HatchStyle.BackwardDiagonal

        ' Instead of a fresh id, the link id is obtained from the insertion point through
        ' getCollegaProviene.
        VentilConvettore1.IDCollega_Proviene = pImpianto.getCollegaProviene(x, y)
        OggettoImpiantoCorrente = VentilConvettore1
        pImpianto.RicalcolaCodici()

        RaiseEvent Add_Proviene(VentilConvettore1.GUID, VentilConvettore1.idDB, chkformins.Checked)

        VentilConvettore1.istanzaDisegno.Rotazione = Input_TrattaAngolo()
        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)


        GroupBarDestra.SelectedItem = GROUP_PROPRIETA

    End Sub

    ''' <summary>
    ''' permette di aggiungere un tubo
    ''' </summary>
    Public Sub Aggiungi_Impianto_Tubo(x As Single, y As Single)

        On Error Resume Next

        ' If the connection check fails, the method leaves before the undo snapshot, so the plant
        ' is unchanged.
        If Impianti_AnalizzaCollegamento(True) = False Then Exit Sub

        Undo_Push(True)

        ' The helper creates and positions the pipe; its points are then replaced by the clicked
        ' route.
        Dim VentilConvettore1 As Archivi.clTubo = Impianti_CreaNuovoTubo(x, y)

        VentilConvettore1.istanzaDisegno.Punti.Clear()
        Dim lunghezza As Single
        For i = 0 To pListaCLIC.Count - 1

            VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(pListaCLIC.Item(i).X, pListaCLIC.Item(i).Y))

            If i < pListaCLIC.Count - 1 Then
                ' The length is the sum of segment lengths between consecutive clicks, e.g. (0,0),
                ' (3,4), (3,10) gives 5 + 6 = 11 drawing units.
                lunghezza += Math.Sqrt((pListaCLIC.Item(i + 1).X - pListaCLIC.Item(i).X) ^ 2 + (pListaCLIC.Item(i + 1).Y - pListaCLIC.Item(i).Y) ^ 2)
            End If
        Next
        ' The drawn route length becomes the pipe's calculation length.
        VentilConvettore1.istanzaCalcolo.LunghezzaDiCalcolo = lunghezza

        OggettoImpiantoCorrente = VentilConvettore1


        ' Existing pipes are split at both ends of the new route, with the new pipe's GUID passed
        ' along. With no clicked points, Item(0) fails and the step is skipped.
        Impianti_SpezzaESdoppiaTubo(pListaCLIC.Item(0).X, pListaCLIC.Item(0).Y, False, VentilConvettore1.GUID)
        Impianti_SpezzaESdoppiaTubo(pListaCLIC.Item(pListaCLIC.Count - 1).X, pListaCLIC.Item(pListaCLIC.Count - 1).Y, False, VentilConvettore1.GUID)

        pImpianto.RicalcolaCodici()


        RaiseEvent Add_Tubo(VentilConvettore1.GUID, VentilConvettore1.idDB, chkformins.Checked)

        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)

        GroupBarDestra.SelectedItem = GROUP_PROPRIETA

    End Sub

    ''' <summary>
    ''' permette di aggiungere un'adduzione
    ''' </summary>
    Public Sub Aggiungi_Impianto_Adduzione(x As Single, y As Single)

        On Error Resume Next

        Undo_Push(True)

        ' Unlike the pipe, Punti is not cleared first, so the clicked points are appended to
        ' whatever points the helper already set.
        Dim VentilConvettore1 As Archivi.clAdduzione = Impianti_CreaNuovaAdduzione(x, y)


        Dim lunghezza As Single
        For i = 0 To pListaCLIC.Count - 1

            VentilConvettore1.istanzaDisegno.Punti.Add(New System.Drawing.PointF(pListaCLIC.Item(i).X, pListaCLIC.Item(i).Y))

            If i < pListaCLIC.Count - 1 Then
                ' The length is computed the same way as for the pipe, by summing the segment
                ' lengths between consecutive clicks.
                lunghezza += Math.Sqrt((pListaCLIC.Item(i + 1).X - pListaCLIC.Item(i).X) ^ 2 + (pListaCLIC.Item(i + 1).Y - pListaCLIC.Item(i).Y) ^ 2)
            End If
        Next

        VentilConvettore1.istanzaCalcolo.LunghezzaDiCalcolo = lunghezza

        OggettoImpiantoCorrente = VentilConvettore1
        pImpianto.RicalcolaCodici()


        RaiseEvent Add_Adduzione(VentilConvettore1.GUID, VentilConvettore1.idDB, chkformins.Checked)

        ' The rotation is fixed at 0; no angle is read for a supply line.
        VentilConvettore1.istanzaDisegno.Rotazione = 0
        Impianti_RicalcolaConnessioni()
        Impianti_MostraProprietà(VentilConvettore1)

        GroupBarDestra.SelectedItem = GROUP_PROPRIETA
    End Sub

End Class
End Namespace
