' A base user control that holds a PIN value and a content panel of sheet controls. Derived
' controls supply the PIN through the protected constructor. ReLoad reloads every
' LogicalUserControl in the panel. Stampa gets a file path from the overridable StampaPIN, copies
' that file to a temporary name and opens the copy. The panel's layout handler only ever widens
' its minimum width to fit the sheets, and a paint handler draws a border around it.
Imports LOGICAL_Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class ctrPINBase

#Region "Variabili"

  Private _PIN As Pratica.TIPO_PIN

#End Region

#Region "Costruttore"

  ''' <summary>
  ''' Chains to the parameterless constructor first, so InitializeComponent runs before the PIN is
  ''' stored.
  ''' </summary>
  Protected Sub New(pin As Pratica.TIPO_PIN)
    Me.New


    _PIN = pin
  End Sub

  Public Sub New()
    InitializeComponent()
  End Sub

  Protected Overloads Overrides Sub Init_Controllo()
    MyBase.Init_Controllo()

    Me.BackColor = LOGICAL_Strumenti.clGlobal.Colori.BIANCO_FUMO
    TableLayoutPanel1.BackColor = LOGICAL_Strumenti.clGlobal.Colori.BIANCO_FUMO

    LineTop.ForeColor = LOGICAL_Strumenti.clGlobal.Colori.BORDER
    LineTop.Height = 1
    LineLeft.ForeColor = LOGICAL_Strumenti.clGlobal.Colori.BORDER
    LineLeft.VerticalLine = True
    LineLeft.Width = 1
  End Sub

#End Region

  Protected Overrides Sub ReLoad()
    MyBase.ReLoad()

    ' Layout is held until ResumeLayout, so the reloads of the sheets are laid out once instead of
    ' after each change.
    PanelContenuto.SuspendLayout()
    For Each c As Control In PanelContenuto.Controls
      If TypeOf c Is LOGICAL_ControlliBase.Controlli.LogicalUserControl Then
        Dim y As LOGICAL_ControlliBase.Controlli.LogicalUserControl = DirectCast(c, LOGICAL_ControlliBase.Controlli.LogicalUserControl)
        y.New_Load()

        y = Nothing
      End If
    Next

    PanelContenuto.ResumeLayout()
  End Sub

#Region "Interfaccia Pubblica"

#Region "Proprietà"

  Public ReadOnly Property PIN As Pratica.TIPO_PIN
    Get
      PIN = _PIN
    End Get
  End Property

#End Region

#Region "Metodi"


  Public Sub Stampa()
    Dim ultimoLog As String
    Dim FileNameTemporaneo As String

    Try
      Me.Cursor = Cursors.WaitCursor

      Using st As New RensaTra.frmStatusX(True, False)
        st.Text = "Stampa " & Pratica.DescrizionePIN(PIN, True)
        st.Maximum = 1
        st.Value = 0
        st.Refresh()
        st.Show(Me)
        System.Windows.Forms.Application.DoEvents()

        ' The returned path must name an existing file, because it is copied and the copy, not the
        ' original, is opened.
        ultimoLog = StampaPIN()

        st.Avanza(0, "")

        st.Close()
      End Using

      FileNameTemporaneo = LOGICAL_Strumenti.Programma.FileName.NomeFileTemporaneo(IO.Path.GetFileName(ultimoLog))
      IO.File.Copy(ultimoLog, FileNameTemporaneo)

      StampaGenerica.ApriFile(FileNameTemporaneo)
    Catch ex As Exception                         'per ogni errore
      TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
    Finally
      Me.Cursor = Cursors.Default
    End Try

  End Sub

  ''' <summary>
  ''' Derived controls can override this to compile a different document, as long as they return a
  ''' file path.
  ''' </summary>
  Public Overridable Function StampaPIN() As String
    Return LoggerAntincendio.LoggerAntincendio.CompilaPIN(PIN)
  End Function

#End Region

#End Region

#Region "Interfaccia Privata"

  ''' <summary>
  ''' The holder is as wide as the sheets' fields reach: the font scales the sheets, not the holder's minimum width.
  ''' </summary>
  Private Sub PanelContenuto_Layout(sender As Object, e As LayoutEventArgs) Handles PanelContenuto.Layout
    ' Starting from the current minimum means the width never shrinks: with minimum 400, a field
    ' ending at 450 with right margin 3 sets 453, while one ending at 380 changes nothing.
    Dim larghezza As Integer = PanelContenuto.MinimumSize.Width
    For Each foglio As Control In PanelContenuto.Controls
      For Each c As Control In foglio.Controls
        larghezza = Math.Max(larghezza, c.Right + c.Margin.Right)
      Next
    Next
    If larghezza > PanelContenuto.MinimumSize.Width Then PanelContenuto.MinimumSize = New Size(larghezza, 0)
  End Sub

  ''' <summary>
  ''' Handles the table's Paint, drawing one pixel outside the panel's bounds; any drawing error is
  ''' skipped.
  ''' </summary>
  Private Sub PanelContenuto_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel1.Paint
    On Error Resume Next

    e.Graphics.DrawRectangle(LOGICAL_Strumenti.clGlobal.Colori.PenBorder, PanelContenuto.Left - 1, PanelContenuto.Top - 1, PanelContenuto.Width + 1, PanelContenuto.Height + 1)
  End Sub

#End Region

End Class
