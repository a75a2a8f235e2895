''' <summary>
''' Wraps a structure-selection control, sets it up from the owning form, and re-raises its archive
''' and relation selection changes as this control's own events.
''' </summary>
Public Class ctrHOME_DatiGenerali_Strutture
   ''' <summary>
   ''' Must be assigned before New_Load, which reads it and its CtrDispersioni1.
   ''' </summary>
   Public owner As Termolog.frmTermolog
   Public Event CambiataSelezione_Archivio()
   Public Event CambiataSelezione_Relazione()
   Public Sub New()

      ' This call is required by the Windows Form Designer.
      InitializeComponent()
      ' Add any initialization after the InitializeComponent() call.
      Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
      ' With double buffering, these styles reduce flicker; UpdateStyles applies them.
      Me.SetStyle(ControlStyles.UserPaint, True)
      Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
      Me.UpdateStyles()
   End Sub

   Public Sub New_Load(ByVal _progettoCorrente As TERMOLOG.Archivi.clProgetto,
                       ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                       ByVal _folderTemp As String)
      ' The three parameters go unused; setup depends only on owner, with the E_PARETE structure
      ' kind.
      CtrSELEZIONE_Strutture1.New_Load(owner, owner.CtrDispersioni1, Termolog.frmTermolog.E_QUALE_STRUTTURA.E_PARETE)

   End Sub

   ''' <summary>
   ''' Re-raised so containers handle this control's event instead of the inner one's.
   ''' </summary>
   Private Sub CtrSELEZIONE_Strutture1_CambiataSelezione_Archivio() Handles CtrSELEZIONE_Strutture1.CambiataSelezione_Archivio
      RaiseEvent CambiataSelezione_Archivio()
   End Sub

   Private Sub CtrSELEZIONE_Strutture1_CambiataSelezione_Relazione() Handles CtrSELEZIONE_Strutture1.CambiataSelezione_Relazione
      RaiseEvent CambiataSelezione_Relazione()
   End Sub
End Class
