' Stores a spreadsheet path and a code, then shows the matching news through a NovitàHandler
' created on first show with the path set at that time. SetMsgNovità must come first.
Imports RensaTra.Novità

Namespace Controlli
Public Class LogicalNovità
    Private _xls As String = String.Empty
    Private _codice As String = String.Empty
    Private _reload As Boolean = False
    Private _novitàHandler As NovitàHandler = Nothing


    Public Sub SetMsgNovità(ByVal filePath As String, ByVal codice As String)
        _xls = filePath
        _codice = codice
        _reload = True
    End Sub

    Public Sub ShowTipNovità(Optional ByVal parent As Object = Nothing)
        On Error Resume Next
        If _novitàHandler Is Nothing Then
            _novitàHandler = New NovitàHandler(_xls)
        End If
        ' The code is reread when none is set yet or after SetMsgNovità.
        If Not _novitàHandler.IsCodiceSettato OrElse _reload Then
            _novitàHandler.ReadCodice(_codice)
            _reload = False
        End If
        _novitàHandler.ShowNovità(parent)
    End Sub

End Class
End Namespace
