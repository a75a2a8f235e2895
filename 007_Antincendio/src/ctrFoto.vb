' Edits one photographic attachment in a user control. New_Load stores the attachment and starts
' the base load; ReLoad fills the category list and copies the attachment's category, title,
' description and image into the inputs; Controlla copies the inputs back before the base
' validation runs. Categories come from the Categorie property, or, when it is empty, from the
' distinct categories of all stored photographic attachments, and the current attachment's
' category is added to them. MostraInForm shows the control in a dialog with its own save button
' hidden and disposes it afterwards.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports LOGICAL_ControlliBase
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_Strumenti.Utility.Processi

Partial Public Class ctrFoto
    Inherits LogicalUserControl
    Public Overloads Shared Function MostraInForm(ByRef allegato As TERMOLOG.Archivi.Antincendio.AllegatoFotografico) As System.Windows.Forms.DialogResult
        ' Errors are skipped rather than raised; if the dialog call itself fails, the function
        ' returns the default DialogResult, None.
        On Error Resume Next
        Using c As New ctrFoto
            ' With the save button hidden, the embedded control has no own trigger for
            ' RaisePerformOk.
            c.SalvaVisible = False
            c.New_Load(allegato)
            Return MostraInForm(c, "Allegato fotografico", False)
        End Using
    End Function

    Public Sub New()
        InitializeComponent()
        Me.Size = New System.Drawing.Size(500, 500)
        Me.MinimumSize = New System.Drawing.Size(300, 400)
    End Sub

    Private _categorie As System.Collections.Generic.List(Of String)

    <ComponentModel.Browsable(False)> <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Categorie As System.Collections.Generic.List(Of String)
        Get
            ' Lazily creates an empty list, so this getter never returns Nothing.
            If _categorie Is Nothing Then _categorie = New System.Collections.Generic.List(Of String)
            Return _categorie
        End Get
        Set(value As System.Collections.Generic.List(Of String))
            _categorie = value
        End Set
    End Property

    Private Foto As TERMOLOG.Archivi.Antincendio.AllegatoFotografico

#Region "Proprieta esposte"
    <ComponentModel.Browsable(False)> <ComponentModel.DefaultValue(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SalvaVisible As Boolean
        Get
            Return btnSalva.Visible
        End Get
        Set(value As Boolean)
            btnSalva.Visible = value
        End Set
    End Property
#End Region

#Region " Init "
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        txtCategoria.MaxLength = 255
        txtCategoria.ValueMember = "Categoria"
        txtCategoria.DisplayMember = "Categoria"
        txtCategoria.IsRequired = True
        txtTitolo.MaxLength = 255
        txtTitolo.IsRequired = True
        txtDescrizione.MaxLength = 1000
        txtDescrizione.Multiline = True
        txtDescrizione.ScrollBars = ScrollBars.Vertical
    End Sub

    Public Overloads Sub New_Load(ByRef allegato As TERMOLOG.Archivi.Antincendio.AllegatoFotografico)
        ' Foto is assigned before MyBase.New_Load so it is already set for any ReLoad the base
        ' load triggers.
        Foto = allegato
        MyBase.New_Load()
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        PopolaCategorie()
        ' Categories are loaded before the category value is written, so the combo already holds
        ' an entry matching the attachment's category.
        ScriviCampiNelControllo()
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Inputs are copied into Foto before base validation, so the attachment is updated even
        ' when validation then fails.
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
#End Region

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        ' Without an attachment the inputs keep their current contents; On Error Resume Next lets
        ' each remaining assignment run if one fails.
        If Foto Is Nothing Then Exit Sub
        With Foto
            txtCategoria.Value = .Categoria
            txtTitolo.Text = .Nome
            txtDescrizione.Text = .Descrizione
            PicAllegato.ByteImmagine = .Immagine
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        If Foto Is Nothing Then Exit Sub
        With Foto
            .Categoria = CStr(txtCategoria.Value)
            .Nome = txtTitolo.Text
            .Descrizione = txtDescrizione.Text
            .Immagine = PicAllegato.ByteImmagine
        End With
    End Sub

    Private Sub PopolaCategorie()
        Try
            ' The old source is detached first, so an early exit below leaves the combo empty
            ' rather than showing a stale table.
            txtCategoria.DataSource = Nothing
            If Categorie Is Nothing OrElse Categorie.Count = 0 Then
                ' Distinct is applied to the ordered categories, e.g. stored B, A, B yield A, B;
                ' this query runs only when no list was supplied.
                Dim qVOfCat = (From c In TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.TabelleRelazione.AllegatiFotografici Order By c.Categoria Select c.Categoria).Distinct
                If (qVOfCat Is Nothing) OrElse (qVOfCat.Count = 0) Then
                    ' With no stored categories the combo stays without a source, even if Foto has
                    ' a category of its own.
                    Exit Sub
                End If
                Categorie = qVOfCat.ToList
            End If

            If Foto IsNot Nothing Then
                ' E.g. a supplied list {Esterni} and a photo in Interni become {Esterni, Interni}
                ' after sorting; the added entry remains in the list object, including one
                ' assigned from outside.
                If Not Categorie.Contains(Foto.Categoria) Then
                    Categorie.Add(Foto.Categoria)
                End If
            End If
            Categorie.Sort()

            Dim t As New System.Data.DataTable
            t.Columns.Add("ID")
            t.Columns.Add("Categoria")

            For Each catStr In Categorie
                Dim r As System.Data.DataRow = t.NewRow
                ' ID is 0 on every row; only Categoria is bound, as both value and display member.
                r.Item("ID") = 0
                r.Item("Categoria") = catStr
                t.Rows.Add(r)
            Next

            txtCategoria.DataSource = t
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub PicAllegato_SearchOnline(sender As Object, e As System.EventArgs) Handles PicAllegato.SearchOnline
        ' The image search uses the current title text as its query.
        Processi.ApriPaginaWeb_RicercaImmagini(txtTitolo.Text)
    End Sub

    Private Sub btnSalva_Click(sender As Object, e As System.EventArgs) Handles btnSalva.Click
        ' Saving reports completion through the base RaisePerformOk.
        RaisePerformOk()
    End Sub

End Class
