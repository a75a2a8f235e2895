' Extends the standard print preview dialog by reshaping its toolbar when it loads. A custom print
' button that first asks for a printer replaces the built-in one. Drop-downs for orientation and
' preset margins are added, along with a page setup button. Each menu handler goes through
' SetOrientamento or SetMargine, which write the choice into Document.DefaultPageSettings and keep
' the check marks and drop-down caption in step; RefreshAnteprima then redraws the preview.
' Document must be assigned before the dialog loads, the two public properties set beforehand
' choose the initial state, and the click handlers attached at load are detached on closing.
Imports System.ComponentModel

Public Class PrintPreviewDialogSelectPrinter

    Private WithEvents btnStampa As ToolStripButton

    ''' <summary>
    ''' NonDefinito is never kept: SetOrientamento replaces it with the orientation read from the
    ''' document's Landscape setting.
    ''' </summary>
    Public Enum Orientamento As Integer
        Verticale = 0
        Orizzontale = 1
        NonDefinito = 2
    End Enum
    Public Property OrientamentoDocumento As Orientamento = Orientamento.NonDefinito
    Private btnOrientamento As ToolStripDropDownButton
    Private WithEvents btnVerticale As ToolStripMenuItem
    Private WithEvents btnOrizzontale As ToolStripMenuItem

    ''' <summary>
    ''' Personalizzato gets the implicit value 3; it marks margins set through the page setup
    ''' dialog, and it is the only choice for which SetMargine leaves the document's margins as they
    ''' are.
    ''' </summary>
    Public Enum Margini As Integer
        Normale = 0
        Largo = 1
        Stretto = 2
        Personalizzato
    End Enum
    ''' <summary>
    ''' With the default Personalizzato the dialog opens without changing the document's margins;
    ''' set another value before showing the dialog to apply a preset at load.
    ''' </summary>
    Public Property MarginiDocumento As Margini = Margini.Personalizzato
    Private btnMargini As ToolStripDropDownButton
    Private WithEvents btnMargineNormale As ToolStripMenuItem
    Private WithEvents btnMargineLargo As ToolStripMenuItem
    Private WithEvents btnMargineStretto As ToolStripMenuItem
    Private WithEvents btnMarginePersonalizzato As ToolStripMenuItem

    Private WithEvents btnOpzioni As ToolStripButton

    ''' <summary>
    ''' The toolbar changes wait for Load, when the dialog's own controls already exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ShowIcon = False
        WindowState = FormWindowState.Maximized
    End Sub

    Private Sub PrintPreviewDialogSelectPrinter_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' Takes the toolbar by its position in the dialog's Controls collection; under On Error
        ' Resume Next a failing step is skipped and the next statement still runs.
        Dim myToolBar As ToolStrip = Controls(1)

        myToolBar.Renderer = New MyRendererToolbarPiatta

        ' inserisco un bottone personalizzato per la stampa
        btnStampa = New ToolStripButton("Stampa", My.Resources.stampa_24, AddressOf Stampa_Clicked)
        btnStampa.DisplayStyle = ToolStripItemDisplayStyle.Image
        myToolBar.Items.Insert(0, btnStampa)

        ' The custom button takes the first slot and the built-in one is removed by its key, so
        ' printing from the toolbar goes through the printer choice in Stampa_Clicked.
        myToolBar.Items.RemoveByKey("printToolStripButton")

        ' cambio le icone dei bottoni di default
        myToolBar.Items("zoomToolStripSplitButton").Image = My.Resources.zoom_16
        myToolBar.Items("onepageToolStripButton").Image = My.Resources.anteprima1_16
        myToolBar.Items("twopagesToolStripButton").Image = My.Resources.anteprima2_16
        myToolBar.Items("threepagesToolStripButton").Image = My.Resources.anteprima3_16
        myToolBar.Items("fourpagesToolStripButton").Image = My.Resources.anteprima4_16
        myToolBar.Items("sixpagesToolStripButton").Image = My.Resources.anteprima6_16

        ' aggiungo un bottone per scegliere l'orientamento della pagina
        btnOrientamento = New ToolStripDropDownButton
        btnOrientamento.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        btnOrientamento.ToolTipText = My.Resources.Seleziona_l_orientamento_del_d

        btnVerticale = New ToolStripMenuItem(My.Resources.Orientamento_verticale, My.Resources.orientamento_vert_16, AddressOf Orientamento_Clicked)
        btnVerticale.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        btnOrientamento.DropDownItems.Add(btnVerticale)

        btnOrizzontale = New ToolStripMenuItem(My.Resources.Orientamento_orizzontale, My.Resources.orientamento_orizz_16, AddressOf Orientamento_Clicked)
        btnOrizzontale.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        btnOrientamento.DropDownItems.Add(btnOrizzontale)

        ' Called only after both menu items and the drop-down exist, since it sets their check
        ' marks and copies the chosen item's text and image onto the drop-down; it also writes the
        ' orientation into the document.
        SetOrientamento(OrientamentoDocumento)

        ' Positions 8 to 11 are counted on the item list as it stands after the print button swap,
        ' so the new items sit together; changing the built-in items would shift them.
        myToolBar.Items.Insert(8, btnOrientamento)

        ' aggiungo un bottone per scegliere il margine della pagina
        btnMargini = New ToolStripDropDownButton("", My.Resources.margini_16)
        btnMargini.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        btnMargini.ToolTipText = My.Resources.Seleziona_i_margini_del_docume

        btnMargineNormale = New ToolStripMenuItem(My.Resources.Normale_1_7_cm, Nothing, AddressOf Margine_Clicked)
        btnMargineNormale.DisplayStyle = ToolStripItemDisplayStyle.Text
        btnMargini.DropDownItems.Add(btnMargineNormale)

        btnMargineLargo = New ToolStripMenuItem(My.Resources.Largo_2_5_cm, Nothing, AddressOf Margine_Clicked)
        btnMargineLargo.DisplayStyle = ToolStripItemDisplayStyle.Text
        btnMargini.DropDownItems.Add(btnMargineLargo)

        btnMargineStretto = New ToolStripMenuItem(My.Resources.Stretto_0_6_cm, Nothing, AddressOf Margine_Clicked)
        btnMargineStretto.DisplayStyle = ToolStripItemDisplayStyle.Text
        btnMargini.DropDownItems.Add(btnMargineStretto)

        btnMargini.DropDownItems.Add(New ToolStripSeparator)

        ' The custom margins entry opens the same page setup dialog as the page setup button
        ' instead of applying a preset.
        btnMarginePersonalizzato = New ToolStripMenuItem(My.Resources.Margini_personalizzati, Nothing, AddressOf Opzioni_Clicked)
        btnMarginePersonalizzato.DisplayStyle = ToolStripItemDisplayStyle.Text
        btnMargini.DropDownItems.Add(btnMarginePersonalizzato)

        ' Same ordering need as for orientation: every margin item must exist before its check
        ' mark is set.
        SetMargine(MarginiDocumento)

        myToolBar.Items.Insert(9, btnMargini)

        myToolBar.Items.Insert(10, New ToolStripSeparator)

        ' aggiungo un bottone per l'impostazione della pagina
        btnOpzioni = New ToolStripButton(My.Resources.Imposta_pagina, Nothing, AddressOf Opzioni_Clicked)
        btnOpzioni.DisplayStyle = ToolStripItemDisplayStyle.Text
        myToolBar.Items.Insert(11, btnOpzioni)
    End Sub

    Private Sub PrintPreviewDialogSelectPrinter_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        On Error Resume Next

        ' rimuovo il bottone di stampa perso dalla user interface management
        RemoveHandler btnStampa.Click, AddressOf Stampa_Clicked
        btnStampa = Nothing

        RemoveHandler btnVerticale.Click, AddressOf Orientamento_Clicked
        btnVerticale = Nothing

        RemoveHandler btnOrizzontale.Click, AddressOf Orientamento_Clicked
        btnOrizzontale = Nothing

        btnOrientamento = Nothing

        RemoveHandler btnMargineNormale.Click, AddressOf Margine_Clicked
        btnMargineNormale = Nothing

        RemoveHandler btnMargineLargo.Click, AddressOf Margine_Clicked
        btnMargineLargo = Nothing

        RemoveHandler btnMargineStretto.Click, AddressOf Margine_Clicked
        btnMargineStretto = Nothing

        RemoveHandler btnMarginePersonalizzato.Click, AddressOf Opzioni_Clicked
        btnMarginePersonalizzato = Nothing

        btnMargini = Nothing

        RemoveHandler btnOpzioni.Click, AddressOf Opzioni_Clicked
        btnOpzioni = Nothing
    End Sub

    Private Sub Stampa_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Using dlgStampa As New PrintDialog
                dlgStampa.AllowSelection = True
                dlgStampa.ShowNetwork = True
                ' Assigning Document lets the printer picked in the dialog be stored in the
                ' document's printer settings before Print runs; Cancel prints nothing.
                dlgStampa.Document = Document
                If dlgStampa.ShowDialog() = DialogResult.OK Then
                    Document.Print()
                End If
            End Using
        Catch ex As Exception
            MsgBox(My.Resources.Print_Error & ex.Message)
        End Try
    End Sub

    Private Sub Orientamento_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Select Case True runs the first branch whose condition holds, matching the sender
            ' against each item; clicking an item that is already checked does nothing, so the
            ' preview is not rebuilt for no change.
            Select Case True
                Case sender Is btnVerticale
                    If btnVerticale.Checked = False Then
                        SetOrientamento(Orientamento.Verticale)
                        RefreshAnteprima()
                    End If
                Case sender Is btnOrizzontale
                    If btnOrizzontale.Checked = False Then
                        SetOrientamento(Orientamento.Orizzontale)
                        RefreshAnteprima()
                    End If
            End Select
        Catch ex As Exception
            MsgBox(My.Resources.Orientation_Error & ex.Message)
        End Try
    End Sub

    Private Sub Margine_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Same pattern as Orientamento_Clicked; the custom entry is not handled here because
            ' it is wired to Opzioni_Clicked.
            Select Case True
                Case sender Is btnMargineNormale
                    If btnMargineNormale.Checked = False Then
                        SetMargine(Margini.Normale)
                        RefreshAnteprima()
                    End If
                Case sender Is btnMargineLargo
                    If btnMargineLargo.Checked = False Then
                        SetMargine(Margini.Largo)
                        RefreshAnteprima()
                    End If
                Case sender Is btnMargineStretto
                    If btnMargineStretto.Checked = False Then
                        SetMargine(Margini.Stretto)
                        RefreshAnteprima()
                    End If
            End Select
        Catch ex As Exception
            MsgBox(My.Resources.Margin_Error & ex.Message)
        End Try
    End Sub

    Private Sub Opzioni_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Using dlgImpostaPagina As New PageSetupDialog
                dlgImpostaPagina.ShowNetwork = False
                dlgImpostaPagina.Document = Document
                If dlgImpostaPagina.ShowDialog = DialogResult.OK Then
                    ' The dialog may have changed orientation and margins directly in the
                    ' document, so orientation is read back to resync the menu, and margins are
                    ' marked custom, whose branch in SetMargine keeps the values just chosen.
                    SetOrientamento(If(Document.DefaultPageSettings.Landscape, Orientamento.Orizzontale, Orientamento.Verticale))
                    SetMargine(Margini.Personalizzato)
                    RefreshAnteprima()
                End If
            End Using
        Catch ex As Exception
            MsgBox(My.Resources.Option_Error & ex.Message)
        End Try
    End Sub

    Private Sub RefreshAnteprima()
        On Error Resume Next
        ' InvalidatePreview makes the preview control render the pages again from Document with
        ' the current page settings.
        PrintPreviewControl.InvalidatePreview()
    End Sub

    Private Sub SetOrientamento(ByVal nuovoOrientamento As Orientamento)
        On Error Resume Next

        OrientamentoDocumento = nuovoOrientamento

        ' Example: with NonDefinito and a document whose Landscape is True, the value becomes
        ' Orizzontale and is then written back unchanged on the next line.
        If OrientamentoDocumento = Orientamento.NonDefinito Then
            OrientamentoDocumento = IIf(Document.DefaultPageSettings.Landscape, Orientamento.Orizzontale, Orientamento.Verticale)
        End If

        Document.DefaultPageSettings.Landscape = (OrientamentoDocumento = Orientamento.Orizzontale)

        btnOrizzontale.Checked = (OrientamentoDocumento = Orientamento.Orizzontale)
        btnVerticale.Checked = (OrientamentoDocumento = Orientamento.Verticale)

        ' The drop-down shows the chosen item's caption and icon, so its face tells the current
        ' orientation.
        If (OrientamentoDocumento = Orientamento.Orizzontale) Then
            btnOrientamento.Text = btnOrizzontale.Text
            btnOrientamento.Image = btnOrizzontale.Image
        Else
            btnOrientamento.Text = btnVerticale.Text
            btnOrientamento.Image = btnVerticale.Image
        End If
    End Sub

    Private Sub SetMargine(ByVal margine As Margini)
        On Error Resume Next

        MarginiDocumento = margine

        ' Each item compares against the same value, so exactly one of the four ends up checked.
        btnMargineNormale.Checked = (margine = Margini.Normale)
        btnMargineLargo.Checked = (margine = Margini.Largo)
        btnMargineStretto.Checked = (margine = Margini.Stretto)
        btnMarginePersonalizzato.Checked = (margine = Margini.Personalizzato)

        Select Case margine
            Case Margini.Normale
                btnMargini.Text = My.Resources.Margini_normali_1_7_cm
                ' Margins takes left, right, top, bottom in millimetres; here top and bottom stay at
                ' 19 while the sides change.
                Document.DefaultPageSettings.Margins = MarginiMm(17, 17, 19, 19)
            Case Margini.Largo
                btnMargini.Text = My.Resources.Margini_larghi_2_5_cm
                Document.DefaultPageSettings.Margins = MarginiMm(25, 25, 25, 25)
            Case Margini.Stretto
                btnMargini.Text = My.Resources.Margini_stretti_0_6_cm
                Document.DefaultPageSettings.Margins = MarginiMm(6, 6, 19, 19)
            ' Only the caption changes; the margins already in the document stay as they are.
            Case Margini.Personalizzato
                btnMargini.Text = My.Resources.Margini_personalizzati0
        End Select
    End Sub

    ''' <summary>
    ''' Builds margins given in millimetres, converted to the hundredths of an inch that Margins uses.
    ''' </summary>
    Private Shared Function MarginiMm(ByVal sinistro As Integer, ByVal destro As Integer, ByVal superiore As Integer, ByVal inferiore As Integer) As Printing.Margins
        ' Example: 17 mm becomes 170 tenths of a millimetre, about 0.67 inch, so that side is
        ' stored as about 67 hundredths of an inch.
        Return Printing.PrinterUnitConvert.Convert(New Printing.Margins(sinistro * 10, destro * 10, superiore * 10, inferiore * 10), Printing.PrinterUnit.TenthsOfAMillimeter, Printing.PrinterUnit.Display)
    End Function
End Class
