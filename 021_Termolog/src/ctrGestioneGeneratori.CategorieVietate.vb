' Declares, for this part of the user control, a private two-value enum and the delegate
' signatures for handlers, most taking one guid string.
Imports TERMOLOG.Archivi


Partial Public Class ctrGestioneGeneratori

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Values are set explicitly, so 0 and 1 stay fixed if members are reordered.
    ''' </summary>
    Private Enum E_CONTROLLO_CATEGORIE_VIETATE As Integer
        SUL_NUOVO = 0
        CAMBIAMENTO_PRIORITA = 1
    End Enum

    Public Delegate Sub ev_giuEventHandler(ByVal guid As String)
    Public Delegate Sub ev_suEventHandler(ByVal guid As String)
#Region "centrale"
    Public Delegate Sub ev_nuovaCentraleEventHandler()
    Public Delegate Sub ev_eliminaCentraleEventHandler(ByVal guid As String)
    Public Delegate Sub ev_duplicaCentraleEventHandler(ByVal guid As String)
#End Region
#Region "generatore"
    ''' <summary>
    ''' Unlike the other delegates, this takes two Boolean flags and the centrale guid.
    ''' </summary>
    Public Delegate Sub ev_nuovoGeneratoreEventHandler(ByVal h As Boolean, ByVal c As Boolean, ByVal guidcentrale As String)
    Public Delegate Sub ev_eliminaGeneratoreEventHandler(ByVal guid As String)
#End Region

End Class
