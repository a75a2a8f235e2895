' Handles how the user works with the solar chart canvas D2DF. It switches between selection, zoom
' window, pan, callout, obstacle insertion and background moving, and tells the host which ribbon
' buttons to show as checked and which hint to display through the aggiornaBottoniRibbon and
' aggiornaMessaggio events. Before each switch it records the current mode in p_OldModo, and
' Modo_Resume puts that mode back. The rest of the code rebuilds and redraws the canvas on load
' and resize, maps keys to commands, toggles the side panel and shows obstacle descriptions as
' tooltips.
Imports LOGICAL.SAFE.Import
Imports TERMOLOG.Strumenti.Utility
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Base
Imports TERMOLOG.Strumenti
Imports LOGICAL.Strumenti.Services
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Solare

Namespace TERMOLOG.Solare
Partial Public Class ctrCartaSolare
    Inherits System.Windows.Forms.UserControl









    Private WithEvents SuperToolTip2 As DevComponents.DotNetBar.SuperTooltip


    ''' <summary>
    ''' With On Error Resume Next, any step that fails is skipped and the rest of the mode switch
    ''' still runs. Both values of Trasparente end with the current mode stored in p_OldModo.
    ''' </summary>
    Public Sub Modo_Cambia(ByVal nuovoModo As E_STATI, ByVal Trasparente As Boolean)
        On Error Resume Next

        If Trasparente Then
            Modo_Push()
        Else
            p_OldModo = Modo
        End If

        Modo = nuovoModo

        'B-14-06-2018
        If nuovoModo = E_STATI.E_SELEZIONE Then


            D2DF.Width = Me.Width

            ' The offsets and scale are saved here and written back after initD2D, so the user's
            ' current pan and zoom are kept when selection mode rebuilds the canvas.
            Dim deltax As Single = p_DeltaX
            Dim deltaY As Single = p_DeltaY
            Dim pscala As Single = p_Scala

            initD2D(D2DF)

            ' The null-conditional call clears any polygon being drawn and does nothing when
            ' p_Poligono is Nothing.
            p_Poligono?.clear()

            p_DeltaX = deltax
            p_DeltaY = deltaY
            p_Scala = pscala

        End If
        'E-14-06-2018

        D2DF.PosizioneMouse_Mostra = False
        D2DF.MostraTestoGENERICO = False

        ' Each case sets the three button flags before raising the event, so at most one ribbon
        ' button is reported as checked.
        Select Case nuovoModo
            Case E_STATI.E_SELEZIONE
                pButZoomChecked = False
                pButtonPanChecked = False
                pButtonSelezionaChecked = True
                RaiseEvent aggiornaBottoniRibbon(pButZoomChecked, pButtonPanChecked, pButtonSelezionaChecked)
                RaiseEvent aggiornaMessaggio(My.Resources.CLIC_SINISTRO_per_selezionare_)

            Case E_STATI.E_ZOOMWINDOW
                pButtonSelezionaChecked = False
                pButtonPanChecked = False
                pButZoomChecked = True
                RaiseEvent aggiornaBottoniRibbon(pButZoomChecked, pButtonPanChecked, pButtonSelezionaChecked)
                RaiseEvent aggiornaMessaggio(My.Resources.CLIC_SINISTRO_e_trascina_per_d)

            Case E_STATI.E_PAN
                pButtonSelezionaChecked = False
                pButZoomChecked = False
                pButtonPanChecked = True
                RaiseEvent aggiornaBottoniRibbon(pButZoomChecked, pButtonPanChecked, pButtonSelezionaChecked)
                RaiseEvent aggiornaMessaggio(My.Resources.CLIC_SINISTRO_o_CLIC_ROTELLA_o)

            ' Callout, obstacle insertion and background moving have no ribbon toggle, so all
            ' three flags are cleared.
            Case E_STATI.E_CALLOUT

                pButZoomChecked = False
                pButtonPanChecked = False
                pButtonSelezionaChecked = False
                RaiseEvent aggiornaBottoniRibbon(pButZoomChecked, pButtonPanChecked, pButtonSelezionaChecked)
                RaiseEvent aggiornaMessaggio(My.Resources.CLIC_SINISTRO_per_definire_l_o)

            Case E_STATI.E_INSERTOSTACOLO, E_STATI.E_INSERTOSTACOLO_RETTANGOLO, E_STATI.E_INSERTOSTACOLO_EDIFICIO

                pButZoomChecked = False
                pButtonSelezionaChecked = False
                pButtonPanChecked = False
                RaiseEvent aggiornaBottoniRibbon(pButZoomChecked, pButtonPanChecked, pButtonSelezionaChecked)
                RaiseEvent aggiornaMessaggio(My.Resources.CLIC_SINISTRO_per_definire_un_)
                ' The obstacle modes rebuild the canvas without restoring pan and zoom, unlike the
                ' selection branch.
                initD2D(D2DF)


            Case E_STATI.E_SPOSTA_SFONDO
                pButZoomChecked = False
                pButtonPanChecked = False
                pButtonSelezionaChecked = False
                RaiseEvent aggiornaBottoniRibbon(pButZoomChecked, pButtonPanChecked, pButtonSelezionaChecked)
                RaiseEvent aggiornaMessaggio(My.Resources.CLIC_SINISTRO_per_definire_l_o)
                ' Only background moving turns back on the generic text and the mouse position
                ' readout, which were switched off just before this Select.
                D2DF.MostraTestoGENERICO = True
                D2DF.TestoGenerico = "CLIC sul CENTRO del pannello"
                D2DF.PosizioneMouse_Mostra = True

        End Select

        'B-08-02-2018
        'non devo disegnare niente mentre faccio zoom e pan
        If nuovoModo = E_STATI.E_SELEZIONE Or nuovoModo = E_STATI.E_INSERTOSTACOLO Or nuovoModo = E_STATI.E_INSERTOSTACOLO_RETTANGOLO Or nuovoModo = E_STATI.E_INSERTOSTACOLO_EDIFICIO Then Disegna(D2DF)
        'E-08-02-2018


    End Sub

    ''' <summary>
    ''' Only one earlier mode is stored, so a second push before a resume overwrites the first.
    ''' </summary>
    Public Sub Modo_Resume()

        Modo = p_OldModo

    End Sub

    Public Sub Modo_Push()

        p_OldModo = Modo

    End Sub

    Private Sub frmCartaSolare_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        On Error Resume Next

        ' The side panel starts collapsed, and Panel1_Click opens and closes it.
        SplitContainer1.Panel2Collapsed = True
        initD2D(D2DF)

        Disegna(D2DF)


        Panel1.BackgroundImage = My.Resources.Resources.apriechiudi
        Panel1.BackgroundImageLayout = ImageLayout.Center

    End Sub

    ''' <summary>
    ''' Any size change rebuilds the canvas for the new size and then draws it again.
    ''' </summary>
    Private Sub frmCartaSolare_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        initD2D(D2DF)
        Disegna(D2DF)
    End Sub

    Public Sub dokeydown(sender As Object, e As KeyEventArgs)

        On Error Resume Next

        ' Escape returns to selection mode. Ctrl+Z undoes, a plain Z zooms to fit everything, and
        ' A has no action.
        Select Case e.KeyCode
            Case Keys.Escape
                'esce dal modo attivo
                Modo_Cambia(E_STATI.E_SELEZIONE, False)
                Disegna(D2DF)
            Case Keys.A
            Case Keys.Z
                If e.Control Then Undo() Else ZoomTutto()
            Case Keys.Delete
                elimina()
        End Select

    End Sub

    Private Sub D2DF_DoubleClick(sender As Object, e As EventArgs) Handles D2DF.DoubleClick
        Selezione_MostraProprietà()
    End Sub

    Private Sub Panel1_Click(sender As Object, e As EventArgs) Handles Panel1.Click
        SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed

        ' CtrDXFDWG1 is refreshed only the first time the panel is toggled, because pAggiornato
        ' then stays True.
        If Not pAggiornato Then
            CtrDXFDWG1.Aggiorna()
        End If
        pAggiornato = True

    End Sub

    Private Sub D2DF_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles D2DF.DragOver
        ' Permetto il drop e l'esecuzione delle istruzioni successive
        On Error Resume Next
        ' Every drop effect is allowed, so any dragged data can be dropped on the canvas.
        e.Effect = DragDropEffects.All

    End Sub

    Private Sub D2DF_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles D2DF.DragEnter
        ' Permetto il drop e l'esecuzione delle istruzioni successive
        On Error Resume Next
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub D2DF_eMouseEnterObject(ByVal e As Bralerex.XCAD2D.D2D.Entities.SelectedObjectEventArgs) Handles D2DF.eMouseEnterObject
        On Error Resume Next

        Dim sp() As String
        Dim txt As String = ""

        'inzio layer sfondo
        Select Case e.ObjectType
            Case SelectedObjectEventArgs.nmObjectType.Background
                D2DF.SetToolTip("")

            Case SelectedObjectEventArgs.nmObjectType.Shape
                ' The lookup uses p_LastShape, the object saved by the previous enter event,
                ' because the current guid is stored only at the end of this handler.
                If p_LastShape <> "" Then
                    Dim pLayer As Bralerex.XCAD2D.D2D.Entities.Layer = D2DF.LayerCollection.GetLayerByShapeBase(p_LastShape)
                    If pLayer IsNot Nothing Then

                        Dim pShape As Bralerex.XCAD2D.D2D.Entities.Shape = pLayer.GetShapeByBaseShape(p_LastShape)
                        If pShape IsNot Nothing Then
                            ' Shape Ids are split on "|". For example, "ost|3" gives the
                            ' description of Ostacoli.Ostacoli(3). Any other prefix leaves txt
                            ' empty, so the tooltip is cleared.
                            sp = Split(pShape.Id, "|")

                            Select Case sp(0).ToLower
                                Case "ost"
                                    txt = Ostacoli.Ostacoli(CInt(sp(1))).Descrizione

                            End Select
                        End If
                    End If
                End If
                D2DF.SetToolTip(txt)

            Case Else
                D2DF.SetToolTip("")
        End Select

        ' The guid of the object just entered is kept for the next call of this handler.
        p_LastShape = e.ObjectGuid
    End Sub


End Class
End Namespace
