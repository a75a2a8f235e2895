' Holds a tip source (file name, code and image folder) and, on click or by an explicit call,
' shows the tip through a Tip.TipHandler that is built lazily and then reused. SetMsgTip must run
' before ShowMsgTip has anything to show. Any error is reported in a message box, not thrown.
Imports System.ComponentModel

Namespace Controlli
<ToolboxItem(True)>
Public Class LogicalTipBox

    Private _xls       As String = String.Empty
    Private _codice    As String = String.Empty
    Private _folderImmagini As String = String.Empty
    Private _reload As Boolean = False

    Private _tipHandler As Tip.TipHandler = Nothing

    Public Sub SetMsgTip(ByVal fileName As String, ByVal codice As String, ByVal cartellaImmagini As String)
        ' A change of code alone keeps the handler; only a new file or image folder discards it,
        ' so the next show builds a fresh one.
        If fileName <> Me._xls OrElse cartellaImmagini <> Me._folderImmagini Then Me._tipHandler = Nothing
        Me._xls = fileName
        Me._codice = codice
        Me._folderImmagini = cartellaImmagini
        Me._reload = True
    End Sub

    Public Sub ShowMsgTip()

        Try
        If String.IsNullOrEmpty(Me._xls) OrElse String.IsNullOrEmpty(Me._codice) Then
            ' With no file or no code set, an information message is shown and no handler is
            ' created.
            MsgBox(My.Resources.Nessun_suggerimento_disponibil0, MsgBoxStyle.Information, My.Resources.Attenzione0)
        Else
            If Me._tipHandler Is Nothing Then
                Me._tipHandler = New Tip.TipHandler(Me._xls, Me._folderImmagini)
            End If

            ' The code is read again after every SetMsgTip call, even when it is unchanged, and
            ' also when the handler reports no code set yet.
            If (Not Me._tipHandler.IsCodiceSettato OrElse Me._reload) Then
                Me._tipHandler.ReadCodice(Me._codice)
                Me._reload = False
            End If
            Me._tipHandler.ShowTip()
        End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
        End Try

    End Sub

    Private Sub LogicalTipBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ShowMsgTip()
    End Sub

End Class
End Namespace
