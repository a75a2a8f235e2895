' Builds the form's designer controls on construction and, on explicit disposal only, frees the
' components container before the base form finishes disposing.
Partial Public Class frm_Materiale
    Inherits RensaTra.LogicalForm

    Dim pNorma As String = ""

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
