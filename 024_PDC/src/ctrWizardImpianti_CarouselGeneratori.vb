' Shows the project's generators as up to five fixed icon slots in a scrolling panel, plus an add
' box. New_Load reads the collection from the main form's current project each time. It hides and
' clears every slot, then fills slot n with the n-th generator and a caption built from its panel
' count or power. Clicks, duplicate, delete, rename and drag-and-drop on the slots are turned into
' this control's own events, with the zero-based slot index (or an "index|value" string) passed as
' sender. The host then changes the collection and calls New_Load again to redraw.
Imports ArchiviUI.clWizardImpianti_Helper
Imports PDC.ProgettoPDC

Public Class ctrWizardImpianti_CarouselGeneratori
    ''' <summary>
    ''' Public flag reset to False by both Registra and New_Load; no code in this control ever sets
    ''' it to True.
    ''' </summary>
    Public Modificato As Boolean
    Public Event Chiudi(sender As Object, e As EventArgs)
    Public Event Aggiungi(sender As Object, e As EventArgs)
    Public Event Selezionato(sender As Object, e As EventArgs)
    Public Event Delete(sender As Object, e As EventArgs)
    Public Event Duplicate(sender As Object, e As EventArgs)
    Public Event EditingComplete(sender As Object, e As EventArgs)
    Public Event MoveIcon(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Holds the collection last returned by EstraiElenco; Vuoto, New_Load and ControllaLimite each
    ''' declare a local of the same name that shadows this field.
    ''' </summary>
    Private elenco As clWizardImpianti_Generatori

    ''' <summary>
    ''' Has no field of its own: the value is the visibility of SymbolBox1, so hiding the add box
    ''' also makes SymbolBox1_Click exit early for clicks on Label1 and Panel2.
    ''' </summary>
    Public Property AllowAggiungi As Boolean
        Get
            Return SymbolBox1.Visible
        End Get
        Set(value As Boolean)
            SymbolBox1.Visible = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initForm()

    End Sub


    ''' <summary>
    ''' Sets the caption shown next to the add box.
    ''' </summary>
    Public Sub settaTestoNuovoElemento(testo As String)
        Label1.Text = testo

    End Sub

    ''' <summary>
    ''' Returns True when the current project's generator collection has no items, and False as soon
    ''' as it holds at least one.
    ''' </summary>
    Public Function Vuoto() As Boolean
        On Error Resume Next
        Dim elenco As clWizardImpianti_Generatori = Nothing

        elenco = EstraiElenco()
        If elenco.Count > 0 Then

            Return False

        End If

        Return True

    End Function
    ''' <summary>
    ''' Every slot accepts drops, because each slot is both a drag source and a drop target when the
    ''' user reorders icons.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        CtrWizardImpianti_IconaGeneratore1.AllowDrop = True
        CtrWizardImpianti_IconaGeneratore2.AllowDrop = True
        CtrWizardImpianti_IconaGeneratore3.AllowDrop = True
        CtrWizardImpianti_IconaGeneratore4.AllowDrop = True
        CtrWizardImpianti_IconaGeneratore5.AllowDrop = True

        SymbolBox1.settaIconaPersonalizzata(My.Resources.icoAggiungi)

    End Sub

    ''' <summary>
    ''' Marks the current state as saved by clearing Modificato; nothing else is written.
    ''' </summary>
    Public Sub Registra()
        Modificato = False

    End Sub

    ''' <summary>
    ''' Starts name editing on each slot whose Selezionato is True; the click handler clears the
    ''' others first, so normally only one slot reacts.
    ''' </summary>
    Public Sub EditaNomeGeneratore()
        If CtrWizardImpianti_IconaGeneratore1.Selezionato Then CtrWizardImpianti_IconaGeneratore1.EditaNome()
        If CtrWizardImpianti_IconaGeneratore2.Selezionato Then CtrWizardImpianti_IconaGeneratore2.EditaNome()
        If CtrWizardImpianti_IconaGeneratore3.Selezionato Then CtrWizardImpianti_IconaGeneratore3.EditaNome()
        If CtrWizardImpianti_IconaGeneratore4.Selezionato Then CtrWizardImpianti_IconaGeneratore4.EditaNome()
        If CtrWizardImpianti_IconaGeneratore5.Selezionato Then CtrWizardImpianti_IconaGeneratore5.EditaNome()

    End Sub

    ''' <summary>
    ''' Redraws only the selected slot(s) from the given generator, using the same caption rules as
    ''' New_Load; if no slot is selected nothing changes, and the caller must pass the generator
    ''' that matches the selected slot.
    ''' </summary>
    Public Sub AggiornaIcona(elemento As clWizardImpianti_Generatore)
        On Error Resume Next
        Dim testoPotenza As String
        ' Solar thermal items show a panel count instead of power, and a zero count or power gives
        ' an empty caption rather than "0 kW".
        If elemento.Tipo = clWizardImpianti_Generatori.E_GENERATORI.SolareTermico Then
            If elemento.numero = 0 Then
                testoPotenza = ""
            Else
                testoPotenza = String.Format("{0} pannell", elemento.numero.ToString)
                ' IIf picks the Italian singular or plural ending, so numero 1 gives "1 pannello"
                ' and numero 3 gives "3 pannelli".
                testoPotenza = testoPotenza & IIf(elemento.numero = 1, "o", "i")
            End If
        Else
            ' When Servizi is C the caption uses PotenzaFreddo, otherwise Potenza; "N2" gives two
            ' decimals in the current culture, so 12.5 becomes "12.50 kW" with a dot separator.
            If elemento.Servizi = clWizardImpianti_Generatore.E_SERVIZI.C Then
                If elemento.PotenzaFreddo = 0 Then
                    testoPotenza = ""
                Else
                    testoPotenza = String.Format("{0} kW", elemento.PotenzaFreddo.ToString("N2"))
                End If
            Else
                If elemento.Potenza = 0 Then
                    testoPotenza = ""
                Else
                    testoPotenza = String.Format("{0} kW", elemento.Potenza.ToString("N2"))
                End If
            End If
        End If
        ' The caption and the generator's fields reach the slot only through New_Load, which is
        ' the same call used when the whole list is reloaded.
        If CtrWizardImpianti_IconaGeneratore1.Selezionato Then CtrWizardImpianti_IconaGeneratore1.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
        If CtrWizardImpianti_IconaGeneratore2.Selezionato Then CtrWizardImpianti_IconaGeneratore2.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
        If CtrWizardImpianti_IconaGeneratore3.Selezionato Then CtrWizardImpianti_IconaGeneratore3.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
        If CtrWizardImpianti_IconaGeneratore4.Selezionato Then CtrWizardImpianti_IconaGeneratore4.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
        If CtrWizardImpianti_IconaGeneratore5.Selezionato Then CtrWizardImpianti_IconaGeneratore5.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
    End Sub

    ''' <summary>
    ''' Acts on slot 1 whether or not it is currently visible.
    ''' </summary>
    Public Sub SelezionaPrimo()
        On Error Resume Next
        CtrWizardImpianti_IconaGeneratore1.SelezionaRunTime()
    End Sub

    ''' <summary>
    ''' Rebuilds all slots from the project's collection. With selezionaUltimo True, the last filled
    ''' slot is selected through the click handler, so Selezionato is raised. Otherwise
    ''' idDaSelezionare 0 to 4 only marks that slot, and the default -1 marks none.
    ''' </summary>
    Public Sub New_Load(selezionaUltimo As Boolean, Optional idDaSelezionare As Integer = -1)
        On Error Resume Next
        Modificato = False

        ' Every slot is hidden and deselected first, so after a delete no leftover icon from the
        ' earlier load stays on screen.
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

        Dim numElementi As Integer
        Dim elenco As clWizardImpianti_Generatori = Nothing

        elenco = EstraiElenco()

        Dim testoPotenza As String
        ' numElementi is the 1-based position of each item and decides its slot. Items after the
        ' fifth are still counted but match no Case, so they are not shown.
        For Each elemento In elenco
            numElementi += 1
            If elemento.Tipo = clWizardImpianti_Generatori.E_GENERATORI.SolareTermico Then
                If elemento.numero = 0 Then
                    testoPotenza = ""
                Else
                    testoPotenza = String.Format("{0} pannell", elemento.numero.ToString)
                    testoPotenza = testoPotenza & IIf(elemento.numero = 1, "o", "i")
                End If
            Else
                If elemento.Servizi = clWizardImpianti_Generatore.E_SERVIZI.C Then
                    If elemento.PotenzaFreddo = 0 Then
                        testoPotenza = ""
                    Else
                        testoPotenza = String.Format("{0} kW", elemento.PotenzaFreddo.ToString("N2"))
                    End If
                ElseIf elemento.Potenza = 0 Then
                    testoPotenza = ""
                Else
                    testoPotenza = String.Format("{0} kW", elemento.Potenza.ToString("N2"))
                End If
            End If

            ' Slot n is made visible only when an n-th item exists, so visible slots always form
            ' an unbroken run starting at slot 1.
            Select Case numElementi
                Case 1
                    CtrWizardImpianti_IconaGeneratore1.Visible = True
                    CtrWizardImpianti_IconaGeneratore1.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
                Case 2
                    CtrWizardImpianti_IconaGeneratore2.Visible = True
                    CtrWizardImpianti_IconaGeneratore2.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
                Case 3
                    CtrWizardImpianti_IconaGeneratore3.Visible = True
                    CtrWizardImpianti_IconaGeneratore3.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
                Case 4
                    CtrWizardImpianti_IconaGeneratore4.Visible = True
                    CtrWizardImpianti_IconaGeneratore4.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)
                Case 5
                    CtrWizardImpianti_IconaGeneratore5.Visible = True
                    CtrWizardImpianti_IconaGeneratore5.New_Load(elemento.Nome, elemento.Text, elemento.Descrizione, testoPotenza, elemento.Servizi)



            End Select

        Next


        ' numElementi now equals the item count, so it points at the last filled slot; with an
        ' empty collection no Case matches and nothing is selected.
        If selezionaUltimo Then

            Dim elementoDaSeleizonare As ctrWizardImpianti_IconaGeneratore = Nothing
            Select Case numElementi
                Case 1
                    elementoDaSeleizonare = CtrWizardImpianti_IconaGeneratore1
                Case 2
                    elementoDaSeleizonare = CtrWizardImpianti_IconaGeneratore2
                Case 3
                    elementoDaSeleizonare = CtrWizardImpianti_IconaGeneratore3
                Case 4
                    elementoDaSeleizonare = CtrWizardImpianti_IconaGeneratore4
                Case 5
                    elementoDaSeleizonare = CtrWizardImpianti_IconaGeneratore5
            End Select
            If elementoDaSeleizonare IsNot Nothing Then

                FlowLayoutPanel1.ScrollControlIntoView(elementoDaSeleizonare)

                ' Reusing the click handler keeps the selection flags, Label2, scrolling and the
                ' Selezionato event the same as for a real user click.
                CtrWizardImpianti_IconaGeneratore1_Click(elementoDaSeleizonare, EventArgs.Empty)
            End If
        Else
            ' controllo se devo selezionarne uno

            If idDaSelezionare = 0 Then
                ' These branches only set the flag: Label2 keeps its text and no Selezionato event
                ' is raised. An index for a hidden slot marks a slot that cannot be seen.
                CtrWizardImpianti_IconaGeneratore1.Selezionato = True
            End If
            If idDaSelezionare = 1 Then
                CtrWizardImpianti_IconaGeneratore2.Selezionato = True
            End If
            If idDaSelezionare = 2 Then
                CtrWizardImpianti_IconaGeneratore3.Selezionato = True
            End If
            If idDaSelezionare = 3 Then
                CtrWizardImpianti_IconaGeneratore4.Selezionato = True
            End If
            If idDaSelezionare = 4 Then
                CtrWizardImpianti_IconaGeneratore5.Selezionato = True
            End If

        End If

        ' Must run after the visibility loop, because the panel height depends on how many slots
        ' are visible.
        controlla()
    End Sub

    ''' <summary>
    ''' Reads the collection from the main form's current project on every call, so each caller sees
    ''' the project's present state rather than an earlier snapshot.
    ''' </summary>
    Private Function EstraiElenco() As clWizardImpianti_Generatori

        elenco = frmMAIN.ilProgetto.generatori

        Return elenco

    End Function
    ''' <summary>
    ''' Five visible slots keep the panel 204 pixels high; with fewer, the vertical scroll bar width
    ''' is subtracted, so a 17-pixel width gives 187.
    ''' </summary>
    Private Sub controlla()
        Dim countVisible As Integer
        If CtrWizardImpianti_IconaGeneratore1.Visible Then countVisible += 1
        If CtrWizardImpianti_IconaGeneratore2.Visible Then countVisible += 1
        If CtrWizardImpianti_IconaGeneratore3.Visible Then countVisible += 1
        If CtrWizardImpianti_IconaGeneratore4.Visible Then countVisible += 1
        If CtrWizardImpianti_IconaGeneratore5.Visible Then countVisible += 1

        If countVisible > 4 Then
            Me.FlowLayoutPanel1.Height = 204
        Else
            Me.FlowLayoutPanel1.Height = 204 - SystemInformation.VerticalScrollBarWidth
        End If
    End Sub

    ''' <summary>
    ''' The add box, its label and its panel all start an add. The host is expected to add the item
    ''' while handling Aggiungi, because New_Load(True) right after reloads the list and selects the
    ''' new last slot.
    ''' </summary>
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click, Label1.Click, Panel2.Click
        On Error Resume Next

        If Not AllowAggiungi Then Exit Sub
        If Not ControllaLimite() Then Exit Sub

        RaiseEvent Aggiungi(Me, New EventArgs)

        New_Load(True)
    End Sub

    ''' <summary>
    ''' Shared by all five slots. It clears every selection, selects the sender, copies its name
    ''' into Label2 and scrolls it into view. It then raises Selezionato with the zero-based index
    ''' as sender, so slot 3 is reported as 2. A sender that is not one of the slots would be
    ''' reported as -1.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_Click(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore2.Click, CtrWizardImpianti_IconaGeneratore5.Click, CtrWizardImpianti_IconaGeneratore4.Click, CtrWizardImpianti_IconaGeneratore3.Click, CtrWizardImpianti_IconaGeneratore1.Click
        On Error Resume Next
        sender.Focus()

        CtrWizardImpianti_IconaGeneratore1.Selezionato = False
        CtrWizardImpianti_IconaGeneratore2.Selezionato = False
        CtrWizardImpianti_IconaGeneratore3.Selezionato = False
        CtrWizardImpianti_IconaGeneratore4.Selezionato = False
        CtrWizardImpianti_IconaGeneratore5.Selezionato = False

        Dim numElementi As Integer
        Select Case True
            Case sender Is CtrWizardImpianti_IconaGeneratore1
                numElementi = 1
                CtrWizardImpianti_IconaGeneratore1.Selezionato = True

                Label2.Text = CtrWizardImpianti_IconaGeneratore1.NomeGeneratore
            Case sender Is CtrWizardImpianti_IconaGeneratore2
                CtrWizardImpianti_IconaGeneratore2.Selezionato = True
                Label2.Text = CtrWizardImpianti_IconaGeneratore2.NomeGeneratore
                numElementi = 2
            Case sender Is CtrWizardImpianti_IconaGeneratore3
                CtrWizardImpianti_IconaGeneratore3.Selezionato = True
                Label2.Text = CtrWizardImpianti_IconaGeneratore3.NomeGeneratore
                numElementi = 3
            Case sender Is CtrWizardImpianti_IconaGeneratore4
                Label2.Text = CtrWizardImpianti_IconaGeneratore4.NomeGeneratore
                CtrWizardImpianti_IconaGeneratore4.Selezionato = True
                numElementi = 4
            Case sender Is CtrWizardImpianti_IconaGeneratore5
                Label2.Text = CtrWizardImpianti_IconaGeneratore5.NomeGeneratore
                CtrWizardImpianti_IconaGeneratore5.Selezionato = True
                numElementi = 5
        End Select
        FlowLayoutPanel1.ScrollControlIntoView(sender)

        numElementi -= 1
        RaiseEvent Selezionato(numElementi, New EventArgs)

    End Sub

    ''' <summary>
    ''' Returns False and warns the user when the collection already holds five items, the number of
    ''' slots. A missing collection lets the action go ahead.
    ''' </summary>
    Private Function ControllaLimite() As Boolean
        On Error Resume Next
        Dim elenco As clWizardImpianti_Generatori = Nothing
        elenco = EstraiElenco()

        If elenco IsNot Nothing Then
            If elenco.Count = 5 Then
                Avverti("Hai raggiunto il numero massimo di centrali")
                Return False
            End If

        End If
        Return True

    End Function

    ''' <summary>
    ''' Each duplicate handler checks the limit and then reports its fixed zero-based slot index;
    ''' the host does the duplicating and reloading.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore1.Duplicate
        If Not ControllaLimite() Then Exit Sub
        RaiseEvent Duplicate(0, New EventArgs)
    End Sub

    Private Sub CtrWizardImpianti_IconaGeneratore2_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore2.Duplicate
        If Not ControllaLimite() Then Exit Sub
        RaiseEvent Duplicate(1, New EventArgs)
    End Sub

    Private Sub CtrWizardImpianti_IconaGeneratore3_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore3.Duplicate
        If Not ControllaLimite() Then Exit Sub
        RaiseEvent Duplicate(2, New EventArgs)
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore4_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore4.Duplicate
        If Not ControllaLimite() Then Exit Sub
        RaiseEvent Duplicate(3, New EventArgs)
    End Sub

    Private Sub CtrWizardImpianti_IconaGeneratore5_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore5.Duplicate
        If Not ControllaLimite() Then Exit Sub
        RaiseEvent Duplicate(4, New EventArgs)
    End Sub

    ''' <summary>
    ''' Deletes are reported without any limit check or reload; the host must remove the item and
    ''' call New_Load to redraw the slots.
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
    ''' The payload is "index|text", where text is the sender's ToString, so a first-slot value
    ''' "Caldaia" is sent as "0|Caldaia"; Label2 is then set to the same text.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore1.EditingComplete
        On Error Resume Next

        RaiseEvent EditingComplete(String.Concat("0", "|", sender.ToString), New EventArgs)
        Label2.Text = sender.ToString

    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore2_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore2.EditingComplete

        RaiseEvent EditingComplete("1" & "|" & sender.ToString, New EventArgs)
        Label2.Text = sender.ToString

    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore3_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore3.EditingComplete

        RaiseEvent EditingComplete("2" & "|" & sender.ToString, New EventArgs)
        Label2.Text = sender.ToString

    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore4_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore4.EditingComplete

        RaiseEvent EditingComplete("3" & "|" & sender.ToString, New EventArgs)
        Label2.Text = sender.ToString

    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore5_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_IconaGeneratore5.EditingComplete

        RaiseEvent EditingComplete("4" & "|" & sender.ToString, New EventArgs)
        Label2.Text = sender.ToString

    End Sub

    ''' <summary>
    ''' A drag starts only while the left button is held and the pointer has moved more than 5
    ''' pixels on either axis from the MouseDown point saved in Tag. The drag data is the slot's
    ''' index in FlowLayoutPanel1, as text.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_MouseMove(sender As Object, e As MouseEventArgs) Handles CtrWizardImpianti_IconaGeneratore5.MouseMove, CtrWizardImpianti_IconaGeneratore4.MouseMove, CtrWizardImpianti_IconaGeneratore3.MouseMove, CtrWizardImpianti_IconaGeneratore2.MouseMove, CtrWizardImpianti_IconaGeneratore1.MouseMove
        On Error Resume Next

        Dim KDControl As ctrWizardImpianti_IconaGeneratore = sender
        If KDControl.Tag IsNot Nothing Then
            Dim mouse As Object
            mouse = KDControl.Tag
            Dim mouseDown As Point = mouse
            Dim posizione As Integer

            If e.Button = MouseButtons.Left Then

                If Math.Abs(e.X - mouseDown.X) > 5 OrElse Math.Abs(e.Y - mouseDown.Y) > 5 Then
                    ' su quale indice stà
                    posizione = FlowLayoutPanel1.Controls.IndexOf(KDControl)
                    KDControl.DoDragDrop(posizione.ToString, DragDropEffects.Move)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the press point in the slot's Tag so MouseMove can measure how far the pointer has
    ''' moved before starting a drag.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_MouseDown(sender As Object, e As MouseEventArgs) Handles CtrWizardImpianti_IconaGeneratore5.MouseDown, CtrWizardImpianti_IconaGeneratore4.MouseDown, CtrWizardImpianti_IconaGeneratore3.MouseDown, CtrWizardImpianti_IconaGeneratore2.MouseDown, CtrWizardImpianti_IconaGeneratore1.MouseDown
        On Error Resume Next

        sender.Tag = New Point(e.X, e.Y)

    End Sub
    ''' <summary>
    ''' Any drag over a slot is offered Move; checking the data is left to the DragDrop handler.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles CtrWizardImpianti_IconaGeneratore5.DragEnter, CtrWizardImpianti_IconaGeneratore4.DragEnter, CtrWizardImpianti_IconaGeneratore3.DragEnter, CtrWizardImpianti_IconaGeneratore2.DragEnter, CtrWizardImpianti_IconaGeneratore1.DragEnter

        e.Effect = DragDropEffects.Move
    End Sub
    Private Sub CtrWizardImpianti_IconaGeneratore1_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles CtrWizardImpianti_IconaGeneratore5.DragOver, CtrWizardImpianti_IconaGeneratore4.DragOver, CtrWizardImpianti_IconaGeneratore3.DragOver, CtrWizardImpianti_IconaGeneratore2.DragOver, CtrWizardImpianti_IconaGeneratore1.DragOver

        e.Effect = DragDropEffects.Move

    End Sub
    ''' <summary>
    ''' Reads the source index from the drag text and exits when it does not parse as an integer. It
    ''' takes the target's index in the same panel and raises MoveIcon as "from|to", so dropping the
    ''' first slot onto the third sends "0|2". The host does the reordering.
    ''' </summary>
    Private Sub CtrWizardImpianti_IconaGeneratore1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles CtrWizardImpianti_IconaGeneratore5.DragDrop, CtrWizardImpianti_IconaGeneratore4.DragDrop, CtrWizardImpianti_IconaGeneratore3.DragDrop, CtrWizardImpianti_IconaGeneratore2.DragDrop, CtrWizardImpianti_IconaGeneratore1.DragDrop
        On Error Resume Next
        Dim posizioneOriginale As Integer
        If Not Integer.TryParse(TryCast(e.Data.GetData(DataFormats.Text), String), posizioneOriginale) Then Exit Sub
        Dim nuovaPosizione As Integer = posizioneOriginale

        ' per sapere in quale posizione stà nella FlowLayoutPanel
        nuovaPosizione = FlowLayoutPanel1.Controls.IndexOf(sender)

        RaiseEvent MoveIcon(String.Format("{0}|{1}", posizioneOriginale.ToString, nuovaPosizione.ToString), New EventArgs)


    End Sub

    ''' <summary>
    ''' Clicking the name label starts renaming the selected slot, just as EditaNomeGeneratore does
    ''' when called from outside.
    ''' </summary>
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        EditaNomeGeneratore()
    End Sub

End Class
