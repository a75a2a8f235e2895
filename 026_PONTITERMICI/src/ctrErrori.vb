' Shows a list of error and warning messages for a thermal-bridge model and turns each message's
' suggested remedies into clickable buttons. Each string in Errori is split on "|" into message
' text, an error code (a number or "a-b") and a remedy number. Mostra builds a label from these
' parts, asks Soluzione for the remedy lines and adds one button per line. Clicking a button runs
' ElaboraEvento, which maps the button's Tag to one of the public events for the host to handle.
' Errori must be filled before New_Load is called.
Imports System.Text

Public Class ctrErrori

    ''' <summary>
    ''' The control carries out no action itself; every user action leaves it through these events,
    ''' and the host form does the work.
    ''' </summary>
    Public Event Chiudi()
    Public Event MostraStrato(ByVal id As Integer)
    Public Event ModificaStrato(ByVal id As Integer)
    Public Event MostraMateriali()
    Public Event MostraOpzioniCalcolo()
    Public Event MostraOpzioniCalcoloArea()
    Public Event MostraStratiSenzaMateriali()
    Public Event RisolviStrati(ByVal id1 As Integer, ByVal id2 As Integer)
    Public Event EstendiLinea(ByVal id1 As Integer)
    Public Event SpostaLinea(ByVal id1 As Integer)
    Public Event AvviaWizard()
    Public Event AvviaImportaDXF()

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RaiseEvent Chiudi()
    End Sub

    ''' <summary>
    ''' Each entry reads "text|code|remedy". A leading "-" on the text marks a warning rather than
    ''' an error, and the second and third parts are optional.
    ''' </summary>
    Public Property Errori As List(Of String)

    ''' <summary>
    ''' Created on the first Mostra call and reused on later calls, so refreshing the list does not
    ''' create a new font each time.
    ''' </summary>
    Private fontEtichette As Font

    Private Sub ListViewEx1_DoubleClick(sender As Object, e As EventArgs) Handles ListViewEx1.DoubleClick
        On Error Resume Next

        If ListViewEx1.SelectedItems.Count = 0 Then Exit Sub

        ' Tag holds the raw code string from the message and is converted to Integer here.
        ' Negative codes mean there is nothing to select.
        Dim id As Integer = ListViewEx1.SelectedItems(0).Tag
        If id < 0 Then Exit Sub

        RaiseEvent MostraStrato(id)

    End Sub

    ''' <summary>
    ''' Returns the remedy lines for a remedy number, one per line. Each line may end in "|n", where
    ''' n becomes the button Tag and so picks the case in ElaboraEvento. Unknown numbers give an
    ''' empty string.
    ''' </summary>
    Private Function Soluzione(ByVal iderrore As Integer) As String
        On Error Resume Next

        Dim testo As New StringBuilder

        Select Case iderrore
            Case 1
                testo.AppendLine(My.Resources.Puoi_eliminare_lo_strato_sotti)
                testo.AppendLine(My.Resources.Puoi_unire_lo_strato_sottile_c)
                testo.AppendLine(My.Resources.Seleziona_lo_strato_5)
            Case 2
                testo.AppendLine(My.Resources.Puoi_disegnare_il_ponte_termic)
                testo.AppendLine(My.Resources.Puoi_disegnare_il_ponte_termic0)
            Case 3
                testo.AppendLine(My.Resources.Assegna_allo_strato_un_materia)
                testo.AppendLine(My.Resources.Seleziona_un_materiale_dall_el)
                testo.AppendLine(My.Resources.Colora_tutti_gli_strati_a_cui_)
                testo.AppendLine(My.Resources.Seleziona_lo_strato_5)
            Case 4
                testo.AppendLine(My.Resources.Seleziona_lo_strato_5)
            Case 5
                testo.AppendLine(My.Resources.Seleziona_gli_strati_e_risolvi)
            Case 7
                testo.AppendLine(My.Resources.specifica_calcolo & "|7")
            Case 8
                testo.AppendLine("Clicca qui per cambiare l'area massima della mesh|8")
            Case 9
                testo.AppendLine("Clicca qui per estendere la linea|9")
            Case 10
                testo.AppendLine("Clicca qui per spostare la linea|10")
        End Select

        Return testo.ToString

    End Function

    ''' <summary>
    ''' Public entry point; call it after setting Errori.
    ''' </summary>
    Public Sub New_Load()

        Mostra()

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        ItemPanel1.Items.Clear()
        ItemPanel1.BeginUpdate()


        If fontEtichette Is Nothing Then fontEtichette = New Font("Segoe UI", 10)
        Dim font As Font = fontEtichette


        For Each txt As String In Errori

            Dim itm As New DevComponents.DotNetBar.LabelItem
            itm.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
            itm.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
            itm.BackColor = Color.WhiteSmoke
            itm.ImageTextSpacing = 10
            itm.Font = font
            itm.FontBold = True

            ' For example, "-Strato sottile|3-12|1" gives warning text, iderrore 3, idstrato 12
            ' and remedy 1.
            Dim testo() As String = txt.Split(CChar("|"))

            Dim iderrore As Integer = -1
            Dim idstrato As Integer = -1
            If testo.Length > 1 Then
                If IsNumeric(testo(1)) Then
                    iderrore = CInt(testo(1))
                Else
                    'errore e 1-3
                    If testo(1).Contains("-") Then
                        iderrore = CInt(testo(1).Split(CChar("-"))(0))
                        idstrato = CInt(testo(1).Split(CChar("-"))(1))
                    End If
                End If
                ' Tag keeps the raw code string, not the parsed numbers.
                itm.Tag = testo(1)
            End If

            itm.Text = testo(0)
            ' The leading "-" selects the warning icon and is replaced by two spaces in the
            ' displayed text.
            If testo(0).StartsWith("-") Then
                itm.Image = My.Resources.warning_n
                itm.Text = "  " & itm.Text.Substring(1)
            Else
                itm.Image = My.Resources.errore_n
            End If

            If iderrore >= 0 Then
                itm.Tooltip = My.Resources.Doppio_clic_per_selezionare
            End If

            ItemPanel1.Items.Add(itm)


            Dim idsoluzione As Integer
            If testo.Length > 2 Then
                ' A third part that is not a number makes CInt fail; under On Error Resume Next,
                ' execution continues with the next statement.
                idsoluzione = CInt(testo(2))
            Else
                idsoluzione = 0
            End If
            Dim sluzzz As String = Soluzione(idsoluzione)


            If idsoluzione > 0 AndAlso sluzzz <> "" Then


                ' AppendLine ends each line with CrLf, so splitting on Cr leaves an Lf at the
                ' start of every later piece and an empty last piece. The Replace removes the Lf,
                ' and the empty piece is skipped. For example, "A" CrLf "B|9" CrLf gives "A", Lf
                ' "B|9" and "".
                Dim arrsol() As String = sluzzz.Split(CChar(vbCr))
                For Each sol As String In arrsol

                    Dim xxx() As String = sol.Split(CChar("|"))
                    xxx(0) = xxx(0).Replace(vbLf, "")

                    If xxx(0) = "" Then Continue For

                    Dim buttonItem1 As New DevComponents.DotNetBar.ButtonItem
                    buttonItem1.Text = xxx(0)
                    If xxx.Length > 1 Then
                        buttonItem1.Tag = xxx(1)
                    End If
                    ' The Name carries the parsed code pair, so the click handler can read both
                    ' numbers back with one Split.
                    buttonItem1.Name = iderrore.ToString & "|" & idstrato.ToString
                    buttonItem1.Image = My.Resources.info_161
                    buttonItem1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                    buttonItem1.ImagePaddingHorizontal = 40
                    AddHandler buttonItem1.Click, AddressOf ElaboraEvento
                    ItemPanel1.Items.Add(buttonItem1)

                Next
            End If


        Next

        ItemPanel1.EndUpdate()

    End Sub

    Private Sub ElaboraEvento(sender As Object, e As EventArgs)
        On Error Resume Next

        ' A button with no Tag also exits here, because VB compares Nothing as equal to "".
        If sender.tag = "" Then Exit Sub

        Dim iderrore As Integer = sender.tag

        ' Both parts of the Name are passed on to the events; the second part is used only by case
        ' 6.
        Dim idstrato As Integer = CInt(sender.name.ToString.Split("|"c)(0))
        Dim action As Integer = CInt(sender.name.ToString.Split("|"c)(1))


        ' Cases 7 to 10 come from the "|n" suffixes that Soluzione appends. The other cases fire
        ' only if the remedy line text itself ends in such a suffix.
        Select Case iderrore
            Case 0
                RaiseEvent AvviaWizard()
            Case 1
                RaiseEvent AvviaImportaDXF()
            Case 2
                RaiseEvent MostraStrato(idstrato)
                RaiseEvent ModificaStrato(idstrato)
            Case 3
                RaiseEvent MostraStrato(idstrato)
                RaiseEvent MostraMateriali()
            Case 4
                RaiseEvent MostraStratiSenzaMateriali()
            Case 5
                RaiseEvent MostraStrato(idstrato)
            Case 6
                RaiseEvent RisolviStrati(idstrato, CInt(action))
            Case 7
                RaiseEvent MostraOpzioniCalcolo()
            Case 8
                RaiseEvent MostraOpzioniCalcoloArea()
            Case 9
                RaiseEvent EstendiLinea(idstrato)
            Case 10
                RaiseEvent SpostaLinea(idstrato)

        End Select


    End Sub

    ''' <summary>
    ''' Fills the list view instead of the item panel, using the same parsing of text and code but
    ''' adding no remedy buttons. Double-clicking one of its rows is handled by
    ''' ListViewEx1_DoubleClick.
    ''' </summary>
    Private Sub Mostra2()
        On Error Resume Next

        ListViewEx1.BeginUpdate()
        ListViewEx1.Items.Clear()

        Dim itm As ListViewItem
        Dim itms As New List(Of ListViewItem)

        For Each txt As String In Errori

            Dim testo() As String = txt.Split(CChar("|"))

            itm = New ListViewItem(testo(0))

            Dim iderrore As Integer = -1
            If testo.Length > 1 Then
                If IsNumeric(testo(1)) Then
                    iderrore = CInt(testo(1))
                End If
                itm.Tag = testo(1)
            End If

            If testo(0).StartsWith("-") Then
                itm.ImageIndex = 1
                itm.Text = itm.Text.Substring(1)
            Else
                itm.ImageIndex = 0
            End If

            If iderrore >= 0 Then
                itm.ToolTipText = My.Resources.Doppio_clic_per_selezionare
            End If

            itms.Add(itm)
        Next


        ' Each column gets half the width left beside the vertical scrollbar. A 420-pixel view
        ' with a 17-pixel bar leaves 403, and CInt(201.5) rounds to the even 202, giving columns
        ' of 202 and 201.
        Dim w As Integer = ListViewEx1.Width - SystemInformation.VerticalScrollBarWidth
        w = CInt(w / 2)
        ListViewEx1.Columns(0).Width = w
        ListViewEx1.Columns(1).Width = w - 1
        ListViewEx1.Items.AddRange(itms.ToArray)

        ListViewEx1.EndUpdate()


    End Sub


End Class
