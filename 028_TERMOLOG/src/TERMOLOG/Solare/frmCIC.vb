' Dialog that opens the CtrCIC1 control once it is shown, and closes with OK when the control
' raises CifraSelezionata, copying its TotalePreventivo for the caller.
Imports System.Web.Services


Namespace TERMOLOG.Solare
Public Class frmCIC
    Public TotalePreventivo As Double

    Private Sub frmCIC_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' Processing pending messages first lets the form finish painting before ApriCIC starts.
        Application.DoEvents()
        CtrCIC1.ApriCIC()
    End Sub


    Private Sub CtrCIC1_CifraSelezionata(sender As Object, e As EventArgs) Handles CtrCIC1.CifraSelezionata
        On Error Resume Next
        TotalePreventivo = CtrCIC1.TotalePreventivo
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class

End Namespace
