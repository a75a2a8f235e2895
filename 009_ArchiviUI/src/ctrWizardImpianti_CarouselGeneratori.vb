' Shows up to five generator icons for the one generator category chosen by tipo, taking the list
' from Impianti, and forwards the user's actions on them to the host as events. New_Load rebuilds
' the icons from the list that EstraiElenco picks, and decides which icon is selected. Add,
' duplicate, delete, rename, select and drag-to-reorder only raise events carrying slot indices.
' The control never edits the list itself, so the host must change it and then call New_Load
' again. Impianti and tipo must be set before New_Load, Vuoto or any add or duplicate.
Imports System.Drawing
Imports System.Windows.Forms

Public Class ctrWizardImpianti_CarouselGeneratori


    ''' <summary>
    ''' Dirty flag for the host. The code here only resets it to False, in New_Load and Registra.
    ''' </summary>
    Public Modificato As Boolean

    Public Event Chiudi(sender As Object, e As EventArgs)
    Public Event Aggiungi(sender As Object, e As EventArgs)
    Public Event Selezionato(sender As Object, e As EventArgs)
    Public Event Delete(sender As Object, e As EventArgs)
    Public Event Duplicate(sender As Object, e As EventArgs)
    Public Event EditingComplete(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised on drop with a "from|to" string as sender instead of a control, so subscribers must
    ''' parse that text.
    ''' </summary>
    Public Event MoveIcon(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Holds every generator list. EstraiElenco reads it on each call, so it must be assigned
    ''' before the first load.
    ''' </summary>
    Public Impianti As clWizardImpianti
    ''' <summary>
    ''' Chooses which list of Impianti this carousel shows. Changing it has no effect until New_Load
    ''' runs again.
    ''' </summary>
    Public tipo As clWizardImpianti_Generatori.E_GENERATORI
    ''' <summary>
    ''' Written by EstraiElenco as a side effect. Vuoto, New_Load and ControllaLimite shadow it with
    ''' locals of the same name, but they still get the reference through EstraiElenco's return
    ''' value.
    ''' </summary>
    Dim elenco As clWizardImpianti_Generatori

    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub


    ''' <summary>
    ''' Sets the caption of the add button area, whose clicks are all handled by SymbolBox1_Click.
    ''' </summary>
    Public Sub settaTestoNuovoElemento(testo As String)
        Label1.Text = testo
    End Sub


    ''' <summary>
    ''' True when the current category's list has no elements.
    ''' </summary>
    Public Function Vuoto() As Boolean
        On Error Resume Next
        Dim elenco As clWizardImpianti_Generatori = Nothing
        elenco = EstraiElenco()
        ' Depends on EstraiElenco returning a list. Under On Error Resume Next, a failure on Count
        ' does not propagate to the caller.
        If elenco.Count > 0 Then Return False
        Return True

    End Function
    ''' <summary>
    ''' Called once from the constructor, after InitializeComponent, because the designer controls
    ''' must exist first.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        ' Each icon must accept drops to be a drag target. Without this, the DragEnter, DragOver
        ' and DragDrop handlers below never fire.
        Me.CtrWizardImpianti_IconaGeneratore1.AllowDrop = True
        Me.CtrWizardImpianti_IconaGeneratore2.AllowDrop = True
        Me.CtrWizardImpianti_IconaGeneratore3.AllowDrop = True
        Me.CtrWizardImpianti_IconaGeneratore4.AllowDrop = True
        Me.CtrWizardImpianti_IconaGeneratore5.AllowDrop = True
        SymbolBox1.settaIconaPersonalizzata(My.Resources.icoAggiungi)
    End Sub
    ''' <summary>
    ''' Marks the current state as saved by clearing the dirty flag. Nothing is persisted here.
    ''' </summary>
    Public Sub Registra()
        Me.Modificato = False
    End Sub
    ''' <summary>
    ''' Asks every icon whose Selezionato is set to start name editing. Selection is normally
    ''' exclusive, so usually only one icon responds.
    ''' </summary>
    Public Sub EditaNomeGeneratore()
        If CtrWizardImpianti_IconaGeneratore1.Selezionato Then CtrWizardImpianti_IconaGeneratore1.EditaNome()
        If CtrWizardImpianti_IconaGeneratore2.Selezionato Then CtrWizardImpianti_IconaGeneratore2.EditaNome()
        If CtrWizardImpianti_IconaGeneratore3.Selezionato Then CtrWizardImpianti_IconaGeneratore3.EditaNome()
        If CtrWizardImpianti_IconaGeneratore4.Selezionato Then CtrWizardImpianti_IconaGeneratore4.EditaNome()
        If CtrWizardImpianti_IconaGeneratore5.Selezionato Then CtrWizardImpianti_IconaGeneratore5.EditaNome()

    End Sub
    ''' <summary>
    ''' Refreshes only the currently selected icon with the data of elemento. The right-hand text is
    ''' built with the same rules as in New_Load, so the two must be kept in step.
    ''' </summary>
    Public Sub AggiornaIcona(elemento As clWizardImpianti_Generatore)
        On Error Resume Next
        Dim stringaDx As String
        ' Solar thermal shows a panel count; every other type shows power. A zero value leaves the
        ' right-hand text empty.
        If elemento.Tipo = clWizardImpianti_Generatori.E_GENERATORI.SolareTermico Then
            If elemento.numero = 0 Then
                stringaDx = ""
            Else
                ' Builds the Italian singular or plural. For example, numero 1 gives "1 pannello"
                ' and numero 3 gives "3 pannelli".
                stringaDx = String.Format("{0} pannell", elemento.numero.ToString)
                stringaDx = stringaDx & IIf(elemento.numero = 1, "o", "i")
            End If
        Else
            If elemento.Potenza = 0 Then
                stringaDx = ""
            Else
                ' "N2" uses the current culture. Potenza 12.5 gives "12.50 kW", or "12,50 kW"
                ' under an Italian culture.
                stringaDx = String.Format("{0} kW", elemento.Potenza.ToString("N2"))
            End If
        End If
        If CtrWizardImpianti_IconaGeneratore1.Selezionato Then CtrWizardImpianti_IconaGeneratore1.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)
        If CtrWizardImpianti_IconaGeneratore2.Selezionato Then CtrWizardImpianti_IconaGeneratore2.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)
        If CtrWizardImpianti_IconaGeneratore3.Selezionato Then CtrWizardImpianti_IconaGeneratore3.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)
        If CtrWizardImpianti_IconaGeneratore4.Selezionato Then CtrWizardImpianti_IconaGeneratore4.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)
        If CtrWizardImpianti_IconaGeneratore5.Selezionato Then CtrWizardImpianti_IconaGeneratore5.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)
    End Sub

    ''' <summary>
    ''' Selects the first slot through the icon's own SelezionaRunTime, not through the Selezionato
    ''' flag that the other methods set.
    ''' </summary>
    Public Sub SelezionaPrimo()
        On Error Resume Next
        CtrWizardImpianti_IconaGeneratore1.SelezionaRunTime()

    End Sub

    ''' <summary>
    ''' Rebuilds the carousel from the current list. It hides and deselects all five icons, fills
    ''' and shows one slot per list element in list order, then picks the selection. selezionaUltimo
    ''' selects the last filled slot; otherwise idDaSelezionare is a 0-based slot index, where -1
    ''' selects nothing.
    ''' </summary>
    Public Sub New_Load(Optional selezionaUltimo As Boolean = False, Optional idDaSelezionare As Integer = -1)
        On Error Resume Next
        ' Reloading counts as a clean state, so the dirty flag is cleared here.
        Modificato = False
        CtrWizardImpianti_IconaGeneratore1.Visible = False
        CtrWizardImpianti_IconaGeneratore2.Visible = False
        CtrWizardImpianti_IconaGeneratore3.Visible = False
        CtrWizardImpianti_IconaGeneratore4.Visible = False
        CtrWizardImpianti_IconaGeneratore5.Visible = False
        CtrWizardImpianti_IconaGeneratore1.Selezionato = False
        CtrWizardImpianti_IconaGeneratore2.Selezionato = False
        CtrWizardImpianti_IconaGeneratore3.Selezionato = False
        CtrWizardImpianti_IconaGeneratore4.Selezionato = False
        CtrWizardImpianti_IconaGeneratore5.Selezionato = False
        ' Counts the elements seen, 1-based. After the loop it equals the number of elements,
        ' which is what selezionaUltimo relies on.
        Dim indice As Integer
        Dim elenco As clWizardImpianti_Generatori = Nothing
        elenco = EstraiElenco()

        ' Only the first five elements get a slot. A sixth or later element still increments
        ' indice but matches no Case, so it is not displayed.
        For Each elemento As clWizardImpianti_Generatore In elenco
            indice = indice + 1
            Dim stringaDx As String
            If elemento.Tipo = clWizardImpianti_Generatori.E_GENERATORI.SolareTermico Then
                If elemento.numero = 0 Then
                    stringaDx = ""
                Else
                    stringaDx = String.Format("{0} pannell", elemento.numero.ToString)
                    stringaDx = stringaDx & IIf(elemento.numero = 1, "o", "i")
                End If
            Else
                If elemento.Potenza = 0 Then
                    stringaDx = ""
                Else
                    stringaDx = String.Format("{0} kW", elemento.Potenza.ToString("N2"))
                End If
            End If
            ' Slots map to list positions. The first element goes to icon 1, the second to icon 2,
            ' and so on; this is why the event indices elsewhere equal list positions.
            Select Case indice
                Case 1
                    CtrWizardImpianti_IconaGeneratore1.Visible = True
                    CtrWizardImpianti_IconaGeneratore1.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)

                Case 2
                    CtrWizardImpianti_IconaGeneratore2.Visible = True
                    CtrWizardImpianti_IconaGeneratore2.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)

                Case 3
                    CtrWizardImpianti_IconaGeneratore3.Visible = True
                    CtrWizardImpianti_IconaGeneratore3.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)

                Case 4
                    CtrWizardImpianti_IconaGeneratore4.Visible = True
                    CtrWizardImpianti_IconaGeneratore4.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)

                Case 5
                    CtrWizardImpianti_IconaGeneratore5.Visible = True
                    CtrWizardImpianti_IconaGeneratore5.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, stringaDx, elemento.Servizi)

            End Select

        Next
        ' Used after an add. With three elements, indice is 3, so icon 3 is selected and scrolled
        ' into view.
        If selezionaUltimo Then
            Dim ctrNuovo As ctrWizardImpianti_IconaGeneratore = Nothing
            Select Case indice
                Case 1
                    ctrNuovo = CtrWizardImpianti_IconaGeneratore1
                Case 2
                    ctrNuovo = CtrWizardImpianti_IconaGeneratore2
                Case 3
                    ctrNuovo = CtrWizardImpianti_IconaGeneratore3
                Case 4
                    ctrNuovo = CtrWizardImpianti_IconaGeneratore4
                Case 5
                    ctrNuovo = CtrWizardImpianti_IconaGeneratore5
            End Select
            ' When the list is empty, indice is 0 and ctrNuovo stays Nothing. The error this
            ' raises is swallowed by On Error Resume Next.
            ctrNuovo.Selezionato = True
            Me.FlowLayoutPanel1.ScrollControlIntoView(ctrNuovo)
        Else
            ' Slot numbers here are 0-based, matching the indices this control sends in
            ' Selezionato, Delete and Duplicate.
            If idDaSelezionare = 0 Then CtrWizardImpianti_IconaGeneratore1.Selezionato = True
            If idDaSelezionare = 1 Then CtrWizardImpianti_IconaGeneratore2.Selezionato = True
            If idDaSelezionare = 2 Then CtrWizardImpianti_IconaGeneratore3.Selezionato = True
            If idDaSelezionare = 3 Then CtrWizardImpianti_IconaGeneratore4.Selezionato = True
            If idDaSelezionare = 4 Then CtrWizardImpianti_IconaGeneratore5.Selezionato = True
        End If
        ' Must run after the Visible flags are final, because it sizes the panel from how many
        ' icons are shown.
        controlla()
    End Sub

    ''' <summary>
    ''' Maps tipo to the matching list of Impianti and stores it in the class field before returning
    ''' it. If tipo matches no Case, the field keeps whatever list an earlier call left there.
    ''' </summary>
    Private Function EstraiElenco() As clWizardImpianti_Generatori

        Select Case tipo
            Case clWizardImpianti_Generatori.E_GENERATORI.Caldaia
                elenco = Impianti.generatori_Caldaie
            Case clWizardImpianti_Generatori.E_GENERATORI.Tuttaria
                elenco = Impianti.generatori_TuttaAria
            Case clWizardImpianti_Generatori.E_GENERATORI.PDC
                elenco = Impianti.generatori_PDC
            Case clWizardImpianti_Generatori.E_GENERATORI.Geotermia
                elenco = Impianti.generatori_PDCGEO
            Case clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa
                elenco = Impianti.generatori_CaminoStufa
            Case clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas
                elenco = Impianti.generatori_termoconvettori
            Case clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico
                elenco = Impianti.generatori_radiatioriEl
            Case clWizardImpianti_Generatori.E_GENERATORI.AriaCalda
                elenco = Impianti.generatori_AriaCalda
            Case clWizardImpianti_Generatori.E_GENERATORI.Biomassa
                elenco = Impianti.generatori_Biomassa
            Case clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento
                elenco = Impianti.generatori_Teleriscaldamenti
            Case clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico
                elenco = Impianti.generatori_Boiler
            Case clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC
                elenco = Impianti.generatori_ScaldaAcqua_pdc
            Case clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio
                elenco = Impianti.generatori_ScaldaAcqua_GasGasolio
            Case clWizardImpianti_Generatori.E_GENERATORI.VRFVRV
                elenco = Impianti.generatori_VRFVRV
            Case clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione
                elenco = Impianti.generatori_Cogeneratori

            Case clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria
                elenco = Impianti.generatori_AriaPrimaria
            Case clWizardImpianti_Generatori.E_GENERATORI.Split
                elenco = Impianti.generatori_Split

            Case clWizardImpianti_Generatori.E_GENERATORI.SolareTermico
                elenco = Impianti.generatori_SolareTermico
            Case clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico
                elenco = Impianti.generatori_SolareFotovoltaico
            Case clWizardImpianti_Generatori.E_GENERATORI.Ibrido
                elenco = Impianti.generatori_ibridi
            Case clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo
                elenco = Impianti.generatori_MacchineFrigo
        End Select
        Return elenco
    End Function
    ''' <summary>
    ''' Sets the panel height from the number of visible icons. This leaves room for a horizontal
    ''' scroll bar only when fewer than five icons are visible.
    ''' </summary>
    Private Sub controlla()
        Dim indice As Integer
        If CtrWizardImpianti_IconaGeneratore1.Visible Then indice = indice + 1
        If CtrWizardImpianti_IconaGeneratore2.Visible Then indice = indice + 1
        If CtrWizardImpianti_IconaGeneratore3.Visible Then indice = indice + 1
        If CtrWizardImpianti_IconaGeneratore4.Visible Then indice = indice + 1
        If CtrWizardImpianti_IconaGeneratore5.Visible Then indice = indice + 1

        ' indice can reach at most 5, so this branch means all five icons are visible. Four or
        ' fewer give 204 minus the system vertical scroll bar width.
        If indice > 4 Then
            Me.FlowLayoutPanel1.Height = 204
        Else
            Me.FlowLayoutPanel1.Height = 204 - SystemInformation.VerticalScrollBarWidth
        End If


    End Sub

    ''' <summary>
    ''' One handler covers the add symbol, its panel and its caption, so a click anywhere on the add
    ''' area adds an element.
    ''' </summary>
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click, Panel2.Click, Label1.Click
        On Error Resume Next
        ' Stops at the five-element cap before the host is told to add anything.
        If ControllaLimite() = False Then Exit Sub
        RaiseEvent Aggiungi(Me, New EventArgs)
        ' Reloads and selects the last slot. The new element ends up selected only if the Aggiungi
        ' handler has appended it to the list synchronously.
        New_Load(True, -1)
    End Sub

    ''' <summary>
    ''' Shared click handler for all five icons. It makes the selection exclusive, copies the
    ''' clicked generator's name into Label2 and reports the slot.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_Click(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore2.Click, CtrWizardImpianti_IconaGeneratore1.Click, CtrWizardImpianti_IconaGeneratore3.Click, CtrWizardImpianti_IconaGeneratore4.Click, CtrWizardImpianti_IconaGeneratore5.Click
        On Error Resume Next
        ' Moves keyboard focus to the clicked icon before the selection flags change.
        sender.Focus()
        CtrWizardImpianti_IconaGeneratore1.Selezionato = False
        CtrWizardImpianti_IconaGeneratore2.Selezionato = False
        CtrWizardImpianti_IconaGeneratore3.Selezionato = False
        CtrWizardImpianti_IconaGeneratore4.Selezionato = False
        CtrWizardImpianti_IconaGeneratore5.Selezionato = False
        Dim indice As Integer
        ' Select Case True compares references, so only the five known icons match. Any other
        ' sender leaves indice at 0, which becomes -1 below.
        Select Case True
            Case sender Is CtrWizardImpianti_IconaGeneratore1
                indice = 1
                CtrWizardImpianti_IconaGeneratore1.Selezionato = True
                Label2.Text = CtrWizardImpianti_IconaGeneratore1.NomeGeneratore
            Case sender Is CtrWizardImpianti_IconaGeneratore2
                CtrWizardImpianti_IconaGeneratore2.Selezionato = True
                Label2.Text = CtrWizardImpianti_IconaGeneratore2.NomeGeneratore
                indice = 2
            Case sender Is CtrWizardImpianti_IconaGeneratore3
                CtrWizardImpianti_IconaGeneratore3.Selezionato = True
                Label2.Text = CtrWizardImpianti_IconaGeneratore3.NomeGeneratore
                indice = 3
            Case sender Is CtrWizardImpianti_IconaGeneratore4
                Label2.Text = CtrWizardImpianti_IconaGeneratore4.NomeGeneratore
                CtrWizardImpianti_IconaGeneratore4.Selezionato = True
                indice = 4
            Case sender Is CtrWizardImpianti_IconaGeneratore5
                Label2.Text = CtrWizardImpianti_IconaGeneratore5.NomeGeneratore
                CtrWizardImpianti_IconaGeneratore5.Selezionato = True
                indice = 5
        End Select

        Me.FlowLayoutPanel1.ScrollControlIntoView(sender)
        ' Converts the 1-based slot to the 0-based index used by every event here. Icon 2 is
        ' reported as 1.
        indice = indice - 1
        RaiseEvent Selezionato(indice, New EventArgs)
    End Sub
    ''' <summary>
    ''' Returns False and warns the user when the current list already holds five elements, the most
    ''' the carousel can show. Otherwise it returns True, including when there is no list.
    ''' </summary>
    Private Function ControllaLimite() As Boolean
        ' Limite
        On Error Resume Next
        Dim elenco As clWizardImpianti_Generatori = Nothing
        elenco = EstraiElenco()
        If elenco Is Nothing = False Then
            ' Checks for exactly 5 and not 5 or more. Counting assumes the list is only ever grown
            ' through the add and duplicate paths guarded here.
            If elenco.Count = 5 Then
                Call clWizardImpianti_Helper.Avverti("Hai raggiunto il numero massimo di centrali")
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Duplicate requests go through the same five-element cap as adds. Only the 0-based slot index
    ''' is passed as sender, so the host looks up the element itself.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore1.Duplicate

        If ControllaLimite() = False Then Exit Sub
        RaiseEvent Duplicate(0, New EventArgs)

    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore2_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore2.Duplicate

        If ControllaLimite() = False Then Exit Sub
        RaiseEvent Duplicate(1, New EventArgs)
    End Sub

    Private Sub CtrWizardImpianti_IconaGeneratore3_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore3.Duplicate
        If ControllaLimite() = False Then Exit Sub
        RaiseEvent Duplicate(2, New EventArgs)
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore4_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore4.Duplicate
        If ControllaLimite() = False Then Exit Sub
        RaiseEvent Duplicate(3, New EventArgs)
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore5_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore5.Duplicate
        If ControllaLimite() = False Then Exit Sub
        RaiseEvent Duplicate(4, New EventArgs)
    End Sub
    ''' <summary>
    ''' Forwards the icon's delete request as slot 0 with no confirmation and no change to the list.
    ''' The host removes the element and reloads.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore1.Delete

        RaiseEvent Delete(0, New EventArgs)

    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore2_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore2.Delete
        RaiseEvent Delete(1, New EventArgs)
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore3_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore3.Delete

        RaiseEvent Delete(2, New EventArgs)
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore4_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore4.Delete

        RaiseEvent Delete(3, New EventArgs)
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore5_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore5.Delete

        RaiseEvent Delete(4, New EventArgs)
    End Sub
    ''' <summary>
    ''' Reports a finished rename as "slot|value", for example "0|Caldaia A", where the value is the
    ''' icon's sender turned into text. Label2 then shows that same value.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore1.EditingComplete
        On Error Resume Next
        ' The host splits on the first "|" to get the slot. A name that itself contains "|" still
        ' follows the first separator.
        RaiseEvent EditingComplete("0|" + sender.ToString, New EventArgs)
        Label2.Text = sender.ToString
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore2_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore2.EditingComplete

        RaiseEvent EditingComplete("1|" + sender.ToString, New EventArgs)
        Label2.Text = sender.ToString
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore3_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore3.EditingComplete

        RaiseEvent EditingComplete("2|" + sender.ToString, New EventArgs)
        Label2.Text = sender.ToString
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore4_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore4.EditingComplete

        RaiseEvent EditingComplete("3|" + sender.ToString, New EventArgs)
        Label2.Text = sender.ToString
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore5_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore5.EditingComplete

        RaiseEvent EditingComplete("4|" + sender.ToString, New EventArgs)
        Label2.Text = sender.ToString
    End Sub


    ''' <summary>
    ''' Starts a drag when the left button moves more than 5 pixels on either axis from the point
    ''' saved on MouseDown. This keeps plain clicks from becoming drags.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CtrWizardImpianti_IconaGeneratore2.MouseMove, CtrWizardImpianti_IconaGeneratore1.MouseMove, CtrWizardImpianti_IconaGeneratore3.MouseMove, CtrWizardImpianti_IconaGeneratore4.MouseMove, CtrWizardImpianti_IconaGeneratore5.MouseMove
        ' Draggare

        On Error Resume Next

        Dim oggetto As ctrWizardImpianti_IconaGeneratore = DirectCast(sender, ctrWizardImpianti_IconaGeneratore)
        ' With no MouseDown recorded in Tag, there is no start point to measure from.
        If oggetto.Tag Is Nothing Then
            Return
        End If
        Dim iniziale As Point = CType(oggetto.Tag, Point)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Math.Abs(e.X - iniziale.X) > 5 OrElse Math.Abs(e.Y - iniziale.Y) > 5 Then
                ' The payload is the icon's position among the panel's child controls, sent as
                ' text so DragDrop can parse it back.
                Dim indice As Integer = Me.FlowLayoutPanel1.Controls.IndexOf(oggetto)
                oggetto.DoDragDrop(indice.ToString(), DragDropEffects.Move)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the press point in the icon's Tag for MouseMove's drag threshold. Tag is overwritten
    ''' on every press.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CtrWizardImpianti_IconaGeneratore2.MouseDown, CtrWizardImpianti_IconaGeneratore1.MouseDown, CtrWizardImpianti_IconaGeneratore3.MouseDown, CtrWizardImpianti_IconaGeneratore4.MouseDown, CtrWizardImpianti_IconaGeneratore5.MouseDown
        On Error Resume Next
        sender.Tag = New Point(e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Accepting Move on entry and on every DragOver keeps the drop cursor enabled over every icon.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles CtrWizardImpianti_IconaGeneratore2.DragEnter, CtrWizardImpianti_IconaGeneratore1.DragEnter, CtrWizardImpianti_IconaGeneratore3.DragEnter, CtrWizardImpianti_IconaGeneratore4.DragEnter, CtrWizardImpianti_IconaGeneratore5.DragEnter
        'DRAGGARE
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub CtrWizardImpianti_IconaGeneratore1_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles CtrWizardImpianti_IconaGeneratore2.DragOver, CtrWizardImpianti_IconaGeneratore1.DragOver, CtrWizardImpianti_IconaGeneratore3.DragOver, CtrWizardImpianti_IconaGeneratore4.DragOver, CtrWizardImpianti_IconaGeneratore5.DragOver
        'DRAGGARE
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Reports a reorder as "from|to" panel indices, for example "0|3" when the first icon is
    ''' dropped on the fourth. The icons are not moved here; the host is expected to reorder its
    ''' list and reload.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles CtrWizardImpianti_IconaGeneratore2.DragDrop, CtrWizardImpianti_IconaGeneratore1.DragDrop, CtrWizardImpianti_IconaGeneratore3.DragDrop, CtrWizardImpianti_IconaGeneratore4.DragDrop, CtrWizardImpianti_IconaGeneratore5.DragDrop
        On Error Resume Next

        ' PRIMO
        Dim indicePrimo As Integer
        ' Drops whose data is not text holding an integer, such as drops from other sources, are
        ' ignored.
        If Not Integer.TryParse(TryCast(e.Data.GetData(DataFormats.Text), String), indicePrimo) Then Exit Sub
        Dim indiceUltimo As Integer = indicePrimo
        ' The target index is the position of the icon dropped onto, which replaces the default
        ' copied from indicePrimo. Dropping an icon on itself gives equal values.
        indiceUltimo = Me.FlowLayoutPanel1.Controls.IndexOf(sender)
        RaiseEvent MoveIcon(String.Format("{0}|{1}", indicePrimo.ToString, indiceUltimo.ToString), New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Clicking the name label starts editing the name of the selected generator.
    ''' </summary>
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        EditaNomeGeneratore()
    End Sub
End Class
