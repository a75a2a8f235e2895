' Gives the tab buttons a hover effect, draws borders and a shadowed frame on several panels, and
' provides a handler that can stop wheel scrolling on any control it is attached to. The
' MouseEnter and MouseLeave handlers work as a pair: entering tints a button light grey and shows
' its panel, and leaving turns it white and hides the panel again.
Imports DevComponents
Imports TERMOLOG.Termolog.clsLicenze
Imports TERMOLOG.Strumenti

Imports System.Xml.XPath

Imports System.Web.HttpUtility
Imports TERMOLOG.ArchiviUI

Imports Modulo_Analisi
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
Imports System.Windows.Forms.DataVisualization


Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' One handler serves all six tab buttons. Select Case True picks the first branch whose button
    ''' is the same object as sender, and shows the panel paired with that button.
    ''' </summary>
    Private Sub btnTabTerminali_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTabGeometria.MouseEnter, btnTabComputo.MouseEnter, btnTabProfili.MouseEnter, btnTabVerifiche.MouseEnter, btnTabCassoPonti.MouseEnter, btnTabVetroScherm.MouseEnter 'Cambia colore al pulsante quando è sopra con il mouse
        ' sender is typed Object, so Tag and BackColor are late-bound; any error they raise is
        ' skipped and the handler carries on.
        On Error Resume Next

        ' A button whose Tag converts to True is left as it is on hover, keeping its colour and
        ' panel state.
        If sender.tag Then Exit Sub

        sender.BackColor = Color.FromArgb(238, 238, 238)

        Select Case True
            Case sender Is btnTabGeometria
                panelTabGeometria.Visible = True

            Case sender Is btnTabVetroScherm
                panelTabVetroScherm.Visible = True

            Case sender Is btnTabCassoPonti
                panelTabCassoPonti.Visible = True

            Case sender Is btnTabVerifiche
                panelTabVerifiche.Visible = True

            Case sender Is btnTabProfili
                panelTabProfili.Visible = True

            Case sender Is btnTabComputo
                panelTabComputo.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the MouseEnter handler with the same button-to-panel pairs, so a panel shown on
    ''' enter is hidden on leave.
    ''' </summary>
    Private Sub btnTabTerminali_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTabGeometria.MouseLeave, btnTabComputo.MouseLeave, btnTabProfili.MouseLeave, btnTabVerifiche.MouseLeave, btnTabCassoPonti.MouseLeave, btnTabVetroScherm.MouseLeave
        On Error Resume Next

        If sender.tag Then Exit Sub

        sender.BackColor = Color.White

        Select Case True
            Case sender Is btnTabGeometria
                panelTabGeometria.Visible = False

            Case sender Is btnTabVetroScherm
                panelTabVetroScherm.Visible = False

            Case sender Is btnTabCassoPonti
                panelTabCassoPonti.Visible = False

            Case sender Is btnTabVerifiche
                panelTabVerifiche.Visible = False

            Case sender Is btnTabProfili
                panelTabProfili.Visible = False

            Case sender Is btnTabComputo
                panelTabComputo.Visible = False
        End Select
    End Sub


    Private Sub pnlProfiloUso_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlVerifiche.Paint, pnlProfiloUso.Paint, pnlComputo.Paint
        ' Insets the outline 9 px on every side. A 200 px wide panel gets a rectangle from x=9
        ' that is 182 px wide, ending near x=191.
        e.Graphics.DrawRectangle(Pens.Silver, 9, 9, sender.width - 18, sender.height - 18)
    End Sub

    Private Sub PanelUCalcolata_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelUCalcolata.Paint

        ' The shadow is drawn first, so the frame below is painted over it.
        shadow.DrawShadow(e.Graphics, Me.TableLayoutPanel4, 5, 5)
        Using p As New Pen(Color.FromArgb(240, 240, 240))
            ' Starting one pixel up and left with size +1 makes the outline surround
            ' TableLayoutPanel4 just outside its bounds, because DrawRectangle covers width+1
            ' pixels.
            e.Graphics.DrawRectangle(p, Me.TableLayoutPanel4.Location.X - 1, Me.TableLayoutPanel4.Location.Y - 1, Me.TableLayoutPanel4.Width + 1, Me.TableLayoutPanel4.Height + 1)
        End Using

    End Sub

    ''' <summary>
    ''' Not tied to any control with Handles; add it with AddHandler to each control whose wheel
    ''' should be ignored. Windows Forms raises MouseWheel with HandledMouseEventArgs, so setting
    ''' Handled stops the control's own wheel scrolling (Mono passes a plain MouseEventArgs: left as it is).
    ''' </summary>
    Private Sub disabilitaMouseWheel_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim h = TryCast(e, Windows.Forms.HandledMouseEventArgs)
        If h IsNot Nothing Then h.Handled = True
    End Sub


End Class
