''' <summary>
''' Declares ctrNoSelezione with no members or event handlers of its own.
''' </summary>
Public Class ctrNoSelezione

End Class
