' Turns clicks on its buttons and on the embedded CtrProgettiNew1 list into public events, so the
' hosting form carries out the new, open, save, save-as, recent and export commands. Only the
' hide, licence and exit buttons act directly here.
Imports TERMOLOG.Strumenti

Public Class ctrComandiFile

#Region " EVENTI "
Public Event Nuovo(ByVal sender As Object, ByVal e As System.EventArgs)
Public Event Salva(ByVal sender As Object, ByVal e As System.EventArgs)
Public Event Apri(ByVal sender As Object, ByVal e As System.EventArgs)
Public Event Esporta(ByVal sender As Object, ByVal e As System.EventArgs)
Public Event ApriRecente(ByVal sender As Object, ByVal e As System.EventArgs)
Public Event SalvaConNome(ByVal sender As Object, ByVal e As System.EventArgs)
Public Event Recenti(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region " NEW "
Public Sub New()
  ' Chiamata richiesta da Progettazione Windows Form.
  InitializeComponent()
  ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
  initForm()
End Sub
#End Region

#Region " initForm "
Private Sub initForm()

End Sub
#End Region

#Region " New_Load "
''' <summary>
''' The host must call this to load the embedded list, since the constructor does not.
''' </summary>
Public Sub New_Load()
  CtrProgettiNew1.New_Load()
End Sub
#End Region

#Region " ButtonX1_Click, ButtonX2_Click, ecc. "
Private Sub ButtonX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
  Handles ButtonX1.Click, ButtonX2.Click, ButtonX3.Click, ButtonX4.Click, ButtonX5.Click
  ' Select Case True runs the first case whose sender test holds, so each of the five buttons
  ' raises exactly one event, with Me rather than the button as sender.
  Select Case True
    Case sender Is ButtonX1
      RaiseEvent Nuovo(Me, e)
    Case sender Is ButtonX2
      RaiseEvent Apri(Me, e)
    Case sender Is ButtonX3
      RaiseEvent Salva(Me, e)
    Case sender Is ButtonX4
      RaiseEvent SalvaConNome(Me, e)
    Case sender Is ButtonX5
      RaiseEvent Recenti(Me, e)
  End Select
End Sub
#End Region

#Region " CtrProgettiNew1_Click "
''' <summary>
''' Apre il file predefinito del percorso: è però il comando del main_form ad aprirlo
''' </summary>
Private Sub CtrProgettiNew1_Apri(ByVal sender As Object, ByVal e As System.EventArgs) _
  Handles CtrProgettiNew1.Apri
  ' The sender is replaced by its ToString() text, so ApriRecente handlers receive a String, and
  ' any error while raising is silently skipped.
  On Error Resume Next
  RaiseEvent ApriRecente(sender.ToString(), e)
End Sub
#End Region

#Region " ButtonX6_Click "
Private Sub ButtonX6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX6.Click
  ' Hides the whole control instead of raising an event.
  Me.Visible = False
End Sub
#End Region

#Region " ButtonX7_Click "
Private Sub ButtonX7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX7.Click
  ' As with ApriRecente, Esporta handlers get the button's text form as sender.
  On Error Resume Next
  RaiseEvent Esporta(sender.ToString(), e)
End Sub
#End Region

#Region " ButtonX9_Click "
Private Sub ButtonX9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX9.Click
  Me.Cursor = Cursors.WaitCursor
  ' The application exits only when Abilitazione.Licenza() returns True; otherwise the wait cursor
  ' is put back.
  If Abilitazione.Licenza() Then Application.Exit()
  Me.Cursor = Cursors.Default
End Sub
#End Region

#Region " ButtonX8_Click "
Private Sub ButtonX8_Click(sender As Object, e As EventArgs) Handles ButtonX8.Click
  ' Exits without the licence check used by ButtonX9.
  Application.Exit()
End Sub
#End Region

End Class
