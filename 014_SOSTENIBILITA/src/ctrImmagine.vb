' A user control that edits the image name stored in the tabelladb of a graphic structure held in
' Oggetto. Setting Oggetto shows a no-selection panel when the object is absent or not an image;
' otherwise Mostra loads its name into the inner image control. Changes go back through Registra,
' called on lost focus or image change, which writes the name, hands the structure to ig1 and
' raises Aggiorna.
Imports TERMOLOG.Archivi

Public Class ctrImmagine
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Modificato As Boolean
    Private pOggetto As TERMOLOG.Archivi.ElementiGrafici.Struttura
    Public ig1 As TERMOLOG.IG.IG
    Private pEsci As Boolean

    Public Property Oggetto() As Object
        Get
            Return pOggetto
        End Get
        Set(ByVal value As Object)
            pOggetto = value
            ' OrElse keeps IsImmagine from being read when the object is Nothing.
            If pOggetto Is Nothing OrElse Not pOggetto.IsImmagine Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            Else
                CtrNoSelezione1.Visible = False
                Mostra()
            End If
        End Set
    End Property


    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    Private Sub initForm()
        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill
    End Sub

    Public Sub Registra()
        ' A failing step is skipped and the rest still runs, so Modificato is cleared and Aggiorna
        ' raised even if ig1 is unset or its calls fail.
        On Error Resume Next
        If Oggetto Is Nothing Then Exit Sub
        ig1.StrutturaCorrente = Oggetto
        Oggetto.tabelladb = CtrImmagine1.NomeImmagine
        pOggetto.Proprietà.Dizionario = ""
        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Modificato = False
        RaiseEvent Aggiorna(Me, New System.EventArgs)
    End Sub

    Public Sub New_Load()
        Mostra()
        Modificato = False
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        If Oggetto Is Nothing Then Exit Sub
        ' If setting NomeImmagine raises CambiataImmagine, this flag stops that handler from
        ' writing back while the name is only being loaded.
        pEsci = True
        CtrImmagine1.NomeImmagine = Oggetto.tabelladb
        pEsci = False
    End Sub

    Public Function hafocus() As Boolean
        If CtrImmagine1.Focused Then Return True Else Return False
    End Function

    Public Sub Reset()
        CtrImmagine1.NomeImmagine = ""
    End Sub

    Private Sub txtNome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrImmagine1.LostFocus
        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BackColorChanged
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    Private Sub CtrImmagine1_CambiataImmagine() Handles CtrImmagine1.CambiataImmagine
        If pEsci Then Exit Sub
        Registra()
        RaiseEvent Aggiorna(Me, New System.EventArgs)
    End Sub
End Class
