' Members of the main window that the pieces call or the designer declares and no piece holds: the building the pieces read,
' the ribbon-button maker they call, handlers of ribbon and menu buttons; written from their callers and names and from the
' neighbouring code that does the same for sibling buttons.
Partial Public Class frmTermolog

    ''' <summary>
    ''' The project's building, read by the pieces as pEdificio and never assigned by them: the one 008 keeps in
    ''' ClGlobal.edificio, which opening or creating a project sets.
    ''' </summary>
    Private ReadOnly Property pEdificio As TERMOLOG.Archivi.Edificio.Edificio
        Get
            Return TERMOLOG.Archivi.ClGlobal.edificio
        End Get
    End Property

#Region "PULSANTI"

    ''' <summary>A ribbon button made as 029's clStrumenti.creaPulsante makes it, its tooltip on the form's SuperTooltip1.</summary>
    Private Function creaPulsante(testo As String, name As String, img As Image, autocheck As Boolean, begingroup As Boolean, tooltip As String) As DevComponents.DotNetBar.ButtonItem
        Return TERMOLOG.Strumenti.clStrumenti.creaPulsante(testo, name, img, autocheck, begingroup, tooltip, SuperTooltip1)
    End Function

    ''' <summary>The same button, put into the ribbon bar at the given place (-1: at the end).</summary>
    Private Function creaPulsante(testo As String, name As String, img As Image, autocheck As Boolean, begingroup As Boolean, tooltip As String, ribbonBar As DevComponents.DotNetBar.RibbonBar, posizione As Integer) As DevComponents.DotNetBar.ButtonItem
        Dim b = creaPulsante(testo, name, img, autocheck, begingroup, tooltip)
        Inserisci(ribbonBar.Items, b, posizione)
        Return b
    End Function

    ''' <summary>The same button, put among the sub-items of a button at the given place (-1: at the end).</summary>
    Private Function creaPulsante(testo As String, name As String, img As Image, autocheck As Boolean, begingroup As Boolean, tooltip As String, bottone As DevComponents.DotNetBar.ButtonItem, posizione As Integer) As DevComponents.DotNetBar.ButtonItem
        Dim b = creaPulsante(testo, name, img, autocheck, begingroup, tooltip)
        Inserisci(bottone.SubItems, b, posizione)
        Return b
    End Function

    Private Shared Sub Inserisci(elementi As DevComponents.DotNetBar.SubItemsCollection, b As DevComponents.DotNetBar.BaseItem, posizione As Integer)
        If posizione < 0 OrElse posizione > elementi.Count Then
            elementi.Add(b)
        Else
            elementi.Insert(posizione, b)
        End If
    End Sub

#End Region

#Region "BARRA APPLICATION"

    Private Sub btnSuperTab_Esci_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTab_Esci.Click
        ApplicationButton1.Expanded = False
        ' Closing the main window ends the program (ShutdownMode AfterMainFormCloses); the form's own closing code asks
        ' about unsaved work.
        Me.Close()
    End Sub

    Private Sub btnSuperTab_Opzioni_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTab_Opzioni.Click
        ApplicationButton1.Expanded = False
        btnHome_Opzioni_Click(sender, e)
    End Sub

#End Region

#Region "HOME"

    ''' <summary>The general options, on their first tab (the quick bar's autosave label opens them too).</summary>
    Private Sub btnHome_Opzioni_Click(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Using form As New frmImpostazioniGenerali()
            form.ShowDialog()
        End Using
    End Sub

    ''' <summary>Opens a project chosen by the user, as the application menu's Apri.</summary>
    Private Sub btnHome_Apri_Click(ByVal sender As Object, ByVal e As EventArgs)
        IO_ApriFile("")
    End Sub

#End Region

#Region "TRASPORTO"

    Private Sub btnTrasporto_Nuovo_Ascen_Click(sender As Object, e As EventArgs) Handles btnTrasporto_Nuovo_Ascen.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.Nuovo_Ascensore()
    End Sub

    Private Sub btnTrasporto_Nuovo_MontaC_Click(sender As Object, e As EventArgs) Handles btnTrasporto_Nuovo_MontaC.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.Nuovo_Montacarico()
    End Sub

    Private Sub btnTrasporto_Nuovo_MontaS_Click(sender As Object, e As EventArgs) Handles btnTrasporto_Nuovo_MontaS.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.Nuovo_Montascale()
    End Sub

    ''' <summary>Deletes the lift, goods lift or escalator selected in the transport tree (or all of a group).</summary>
    Private Sub btnTrasporto_Elimina_Click(sender As Object, e As EventArgs) Handles btnTrasporto_Elimina.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Elimina()
    End Sub

#End Region

#Region "BACS"

    ''' <summary>Saves the transport/BACS data and, when saved, shows and runs the BACS calculation.</summary>
    Private Sub btnBACS_Calcolo_Click(sender As Object, e As EventArgs) Handles btnBACS_Calcolo.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.Calcola_BACS()
    End Sub

#End Region

End Class
