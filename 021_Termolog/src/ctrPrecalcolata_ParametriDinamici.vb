''' <summary>
''' A user control with five buttons and thirteen input boxes. Each button stores its own class
''' value in the public Classe field and then raises Calcola, so a host handling that event reads
''' Classe to learn which calculation was requested. The input boxes share one Enter handler and one
''' Leave handler, which tint a matching background control while a box has focus and restore it
''' afterwards. The five color fields are public and nothing here assigns them, so the host must set
''' them before the boxes receive focus.
''' </summary>
Public Class ctrPrecalcolata_ParametriDinamici
    ''' <summary>
    ''' The event carries no data of its own, so subscribers must read Classe from the sender.
    ''' </summary>
    Public Event Calcola(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Enter tints: ColorBlu for the hre/hce backgrounds, ColorViola for hri/hci, ColorArancio for
    ''' Heli1–4 and ColorVerde for KEli1–5.
    ''' </summary>
    Public ColorBlu As Drawing.Color
    Public ColorViola As Drawing.Color
    Public ColorArancio As Drawing.Color
    Public ColorVerde As Drawing.Color
    ''' <summary>
    ''' Every background gets this color on Leave, whatever group its box belongs to.
    ''' </summary>
    Public ColorTrasparente As Drawing.Color

    ''' <summary>
    ''' Holds the value of the last button pressed and keeps it after the event has been handled.
    ''' </summary>
    Public Classe As Archivi.Elementi.Base.E_CLASS2

    ''' <summary>
    ''' RaiseEvent runs handlers synchronously, so Classe must be assigned first. For example, a
    ''' click here sets CLASSI_I, and every Calcola handler then sees CLASSI_I.
    ''' </summary>
    Private Sub btnCalcolaRC_Interna_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_Interna.Click
        Classe = Archivi.Elementi.Base.E_CLASS2.CLASSI_I
        RaiseEvent Calcola(Me, New EventArgs())
    End Sub

    Private Sub btnCalcolaRC_esterna_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_esterna.Click
        Classe = Archivi.Elementi.Base.E_CLASS2.CLASS_E
        RaiseEvent Calcola(Me, New EventArgs())
    End Sub

    Private Sub btnCalcolaRC_distribuita_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_distribuita.Click
        Classe = Archivi.Elementi.Base.E_CLASS2.CLASS_D
        RaiseEvent Calcola(Me, New EventArgs())
    End Sub

    Private Sub btnCalcolaRC_centrale_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_centrale.Click
        Classe = Archivi.Elementi.Base.E_CLASS2.CLASS_M
        RaiseEvent Calcola(Me, New EventArgs())
    End Sub

    Private Sub btnCalcolaRC_ie_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_ie.Click
        Classe = Archivi.Elementi.Base.E_CLASS2.CLASS_IE
        RaiseEvent Calcola(Me, New EventArgs())
    End Sub


#Region "Parametri dinamici, gestione focus e sfondi"
    ''' <summary>
    ''' Select Case True tests each branch in order and compares the sender to each box by
    ''' reference. Only one box matches, so exactly one background changes, and a sender that is not
    ''' listed leaves everything unchanged.
    ''' </summary>
    Private Sub txtRC_Enter(sender As Object, e As EventArgs) Handles txthre.Enter, txthce.Enter, txthci.Enter, txthri.Enter, txtKEli1.Enter, txtKEli2.Enter, txtKEli3.Enter, txtKEli4.Enter, txtKEli5.Enter, txtHeli1.Enter, txtHeli2.Enter, txtHeli3.Enter, txtHeli4.Enter
        Select Case True
            Case sender Is txthre
                sfondo_hre.BackColor = ColorBlu
            Case sender Is txthce
                sfondo_hce.BackColor = ColorBlu
            Case sender Is txthri
                sfondo_hri.BackColor = ColorViola
            Case sender Is txthci
                sfondo_hci.BackColor = ColorViola
            Case sender Is txtHeli4
                sfondo_Heli4.BackColor = ColorArancio
            Case sender Is txtHeli3
                sfondo_Heli3.BackColor = ColorArancio
            Case sender Is txtHeli2
                sfondo_Heli2.BackColor = ColorArancio
            Case sender Is txtHeli1
                sfondo_Heli1.BackColor = ColorArancio


            Case sender Is txtKEli5
                sfondo_KEli5.BackColor = ColorVerde
            Case sender Is txtKEli4
                sfondo_KEli4.BackColor = ColorVerde
            Case sender Is txtKEli3
                sfondo_KEli3.BackColor = ColorVerde
            Case sender Is txtKEli2
                sfondo_KEli2.BackColor = ColorVerde
            Case sender Is txtKEli1
                sfondo_KEli1.BackColor = ColorVerde

        End Select
    End Sub

    ''' <summary>
    ''' Mirrors txtRC_Enter for the same thirteen boxes, so each Enter/Leave pair returns its
    ''' background to ColorTrasparente.
    ''' </summary>
    Private Sub txtRC_Leave(sender As Object, e As EventArgs) Handles txthre.Leave, txthce.Leave, txthci.Leave, txthri.Leave, txtKEli1.Leave, txtKEli2.Leave, txtKEli3.Leave, txtKEli4.Leave, txtKEli5.Leave, txtHeli1.Leave, txtHeli2.Leave, txtHeli3.Leave, txtHeli4.Leave
        Select Case True
            Case sender Is txthre
                sfondo_hre.BackColor = ColorTrasparente
            Case sender Is txthce
                sfondo_hce.BackColor = ColorTrasparente
            Case sender Is txthri
                sfondo_hri.BackColor = ColorTrasparente
            Case sender Is txthci
                sfondo_hci.BackColor = ColorTrasparente
            Case sender Is txtHeli4
                sfondo_Heli4.BackColor = ColorTrasparente
            Case sender Is txtHeli3
                sfondo_Heli3.BackColor = ColorTrasparente
            Case sender Is txtHeli2
                sfondo_Heli2.BackColor = ColorTrasparente
            Case sender Is txtHeli1
                sfondo_Heli1.BackColor = ColorTrasparente


            Case sender Is txtKEli5
                sfondo_KEli5.BackColor = ColorTrasparente
            Case sender Is txtKEli4
                sfondo_KEli4.BackColor = ColorTrasparente
            Case sender Is txtKEli3
                sfondo_KEli3.BackColor = ColorTrasparente
            Case sender Is txtKEli2
                sfondo_KEli2.BackColor = ColorTrasparente
            Case sender Is txtKEli1
                sfondo_KEli1.BackColor = ColorTrasparente

        End Select
    End Sub
#End Region

End Class
