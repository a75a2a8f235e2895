' Shows the heating-system parameters of ilCondo in text boxes, checks them and writes them back.
' A DataChangeListener registered on the control tracks user edits. It is suspended while the code
' fills the boxes itself and reset after loading and after saving, so Modificato reports only
' changes made since the last load or save. New_Load must be called to fill the boxes. Registra
' validates the values, stores them, pushes them down to every distribution and riser, and then
' raises Registrato.
Imports RensaTra.Controlli
Imports RensaTra.Controlli.DataChangeListener

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' Classe legata al controllo interfaccia utente di
''' mostrazione e modifica dei parametri relativi al mezzo termico.
''' </summary>
Public Class ctrTermoregolazione

    ''' <summary>
    ''' Raised with an empty string after a successful save.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)
    Private WithEvents dataListener As DataChangeListener

    ''' <summary>
    ''' True only when the user has edited a registered control since the last load or save; a
    ''' design-time instance has no listener, so it reports False.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property

    ''' <summary>
    ''' Costruttore
    ''' </summary>
    Public Sub New()

        InitializeComponent()


        ' Outside the designer the listener is created before initForm, because initForm suspends
        ' and reactivates it.
        If Not DesignMode Then
            dataListener = New DataChangeListener
            dataListener.RegistraControllo(Me)

            initForm()
        End If
    End Sub

    ''' <summary>
    ''' Gestausce solo valori numerici ma può accettare al suo interno
    ''' il separatore decimale (Punto o Virgola)
    ''' </summary>
    Private Sub txtLunghezza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCsiTubo.KeyPress, txtDeltaT.KeyPress, txtCsi.KeyPress, txtDeltaPMedio.KeyPress, txtHMax.KeyPress, txtKvGen.KeyPress, txtKvCont.KeyPress, txtKvagg.KeyPress, txtCsiTubo2.KeyPress
        ' Key codes 46 and 44 are the point and the comma. Either one becomes the decimal
        ' separator of the current culture. Mid(1.1, 2, 1) formats 1.1 as text and takes its
        ' second character: "1,1" under a comma culture gives ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            Dim nuovoValore As String = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString().Equals(nuovoValore) Then
                e.KeyChar = CChar(nuovoValore)
            End If
        End If

        ' A True result sets Handled and discards the keystroke, so only digits and the separator
        ' get through.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Strumenti.Programma.Sep_Dec)))
    End Sub

    ''' <summary>
    ''' Inizializzazione stringhe controllo
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        ' Suspended so that changing the labels does not count as an edit.
        dataListener.SospendiListener()

        Me.BackColor = Color.White

        Label22.Text = "ξ"

        Label9.Text = "ξ"
        Label10.Text = "ΔΤ"

        Label12.Text = "ξ"


        Label2.Text = "ΔΡ"

        ' All three tip boxes show the same help entry.
        LogicalTipBox3.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000045_Contabilizzazione_TermoregolazionePerdite", Strumenti.Programma.Folder_ImmaginiHelp)
        LogicalTipBox1.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000045_Contabilizzazione_TermoregolazionePerdite", Strumenti.Programma.Folder_ImmaginiHelp)

        LogicalTipBox2.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000045_Contabilizzazione_TermoregolazionePerdite", Strumenti.Programma.Folder_ImmaginiHelp)

        dataListener.AttivaListener()
    End Sub

    Public Sub New_Load()

        Mostra()

    End Sub

    ''' <summary>
    ''' Caricamento dati nel controllo
    ''' </summary>
    Private Sub Mostra()
        ' Filling the boxes runs with the listener suspended, then activates and resets it, so
        ' loading is not reported as a modification.
        On Error Resume Next

        dataListener.SospendiListener()

        txtCsi.Text = ilCondo.CsiRadiatore
        txtCsiTubo.Text = ilCondo.CsiTubo
        txtCsiTubo2.Text = ilCondo.CsiTuboDistribuzione
        txtDeltaPMedio.Text = ilCondo.DeltaPDisp
        txtDeltaT.Text = ilCondo.DeltaT

        txtHMax.Text = ilCondo.HMaxRumore
        txtKvGen.Text = ilCondo.KvGeneratore
        txtKvCont.Text = ilCondo.KvContatore
        txtKvagg.Text = ilCondo.KvAltro

        dataListener.AttivaListener()
        dataListener.ResetListener()
    End Sub

    ''' <summary>
    ''' Registrazione dati
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        ' Nothing is written unless both checks pass.
        If Not Controlla() Then Return False

        ilCondo.CsiRadiatore = CDbl(txtCsi.Text)
        ilCondo.CsiTubo = CDbl(txtCsiTubo.Text)
        ilCondo.CsiTuboDistribuzione = CDbl(txtCsiTubo2.Text)
        ilCondo.DeltaPDisp = CDbl(txtDeltaPMedio.Text)
        ilCondo.DeltaT = CDbl(txtDeltaT.Text)

        ilCondo.HMaxRumore = CDbl(txtHMax.Text)
        ilCondo.KvGeneratore = CDbl(txtKvGen.Text)
        ilCondo.KvContatore = CDbl(txtKvCont.Text)
        ilCondo.KvAltro = CDbl(txtKvagg.Text)
        ' Copies the building-wide values to each distribution and its risers. Distributions
        ' receive CsiTuboDistribuzione, while risers receive CsiTubo.
        For Each unEdificio In ilCondo.Edifici
            For Each unaDistribuzione In unEdificio.Distribuzioni
                With unaDistribuzione
                    .DeltaT = ilCondo.DeltaT
                    .DeltaPDisp = ilCondo.DeltaPDisp
                    .CsiTubo = ilCondo.CsiTuboDistribuzione
                    For Each mont In unaDistribuzione.Montanti
                        mont.CsiRadiatore = ilCondo.CsiRadiatore
                        mont.CsiTubo = ilCondo.CsiTubo
                        mont.DeltaT = ilCondo.DeltaT
                    Next
                End With
            Next
        Next

        dataListener.ResetListener()

        RaiseEvent Registrato("")

        Return True

    End Function

    ''' <summary>
    ''' Controlla i dati da registrare
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next

        ' Under On Error Resume Next, text that fails to convert leaves dato unchanged. For the
        ' first check dato is still 0, so the value fails the minimum of 800.
        Dim dato As Double

        dato = txtDeltaPMedio.Text
        If dato < 800 Then
            MsgBox("Il valore della prevalenza minima al radiatore è inferiore a 800 mm c.a. Correggi", MsgBoxStyle.Information, "Attenzione")
            txtDeltaPMedio.Focus()
            Return (False)
        End If

        ' Resetting to 0 makes unconvertible text fail the ΔT check. Otherwise dato would still
        ' hold the ΔP value, for example 1000, and the check would pass.
        dato = 0
        dato = txtDeltaT.Text
        If dato <= 0 Then
            MsgBox("Il valore del salto di temperatura di progetto è nullo o negativo. Correggi", MsgBoxStyle.Information, "Attenzione")
            txtDeltaT.Focus()
            Return (False)
        End If

        Return True
    End Function

    Public Sub SetFocus()
        txtDeltaT.Focus()
    End Sub
End Class
End Namespace
