' Edits the name of a structure object, which is treated as a room only when its late-bound
' islocale flag is true. Assigning Struttura either shows the CtrNoSelezione1 overlay or loads
' Codice into txtNome. Typing sets Modificato, and leaving the box calls Registra, which writes
' the name back and hands the object to ig1.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici

Public Class ctrInvolucro_Locale
    Public Event Chiudi(sender As Object, e As EventArgs)

    Public Modificato As Boolean

    Private pOggetto As Object

    Public Property Struttura As Object
        Get
            Return pOggetto
        End Get

        Set(value As Object)

            pOggetto = value

            ' OrElse short-circuits, so islocale is read only on a non-null object.
            If pOggetto Is Nothing OrElse pOggetto.islocale = False Then
                Me.CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            Else
                CtrNoSelezione1.Visible = False
                Mostra()
            End If
        End Set
    End Property


    Public Sub New()
        ' Chiamata necessaria per Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()
        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill
    End Sub

    Public Sub Registra()

        On Error Resume Next

        If Me.Struttura Is Nothing OrElse Me.Struttura.islocale = False Then
            Exit Sub
        End If

        Me.Struttura.Codice = Me.txtNome.Text

        ' ig1 must be assigned before Registra runs, and it receives the structure before its
        ' Modifica and intersection routines use it.
        ig1.StrutturaCorrente = Me.Struttura

        ig1.Modifica_CostruisciElencoSelezionate()

        ig1.Modifica_RipetiSuCollezione()

        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        Modificato = False

    End Sub

    Public Sub New_Load()
        Mostra()
        ' Setting txtNome.Text inside Mostra raises TextChanged, which sets Modificato to True, so
        ' the flag is cleared afterwards.
        Modificato = False

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        If Me.Struttura Is Nothing Then
            Exit Sub
        End If

        Me.txtNome.Text = Me.Struttura.Codice

    End Sub


    Public Function hafocus() As Boolean
        If txtNome.Focused Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub Reset()
        Me.txtNome.Text = ""
    End Sub

    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        Modificato = True
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus

        ' Leaving the text box commits the name, so no separate save call is needed.
        Registra()

    End Sub

    Public ig1 As TERMOLOG.IG.IG

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles MyBase.BackColorChanged
        Me.CtrNoSelezione1.BackColor = Me.BackColor
    End Sub
End Class
