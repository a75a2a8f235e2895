' Exposes several labels and one text box of this user control as public fields, so code outside
' the class can read or change them.
Imports Termolog.Archivi
Imports Termolog.ArchiviUI
Imports Termolog.Computi
Imports Newtonsoft.Json
Partial Public Class ctrLOCALE_CARICOESTIVO
 Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Because these fields are WithEvents, any method with a matching Handles clause receives
    ''' their events. Until a control is assigned they hold Nothing, so they must be set before use.
    ''' </summary>
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents Label45 As System.Windows.Forms.Label
    Public WithEvents Label48 As System.Windows.Forms.Label
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents Label47 As System.Windows.Forms.Label
    Public WithEvents Label127 As System.Windows.Forms.Label

    Public WithEvents Label56 As System.Windows.Forms.Label
    Public WithEvents Label73 As System.Windows.Forms.Label
    Public WithEvents Label74 As System.Windows.Forms.Label
    Public WithEvents Label72 As System.Windows.Forms.Label
    ''' <summary>
    ''' Assigning a new control to a WithEvents field moves its Handles-bound handlers from the old
    ''' control to the new one.
    ''' </summary>
    Public WithEvents txtUmidita_C_PreUm As RensaTra.Controlli.LogicalTextBox
End Class
